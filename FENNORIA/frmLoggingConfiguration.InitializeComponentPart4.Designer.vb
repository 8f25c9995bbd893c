Partial Public Class frmLoggingConfiguration
    Inherits System.Windows.Forms.Form

    '*************************************************************************************************************************
    '   Function   : Initialize GUI components(Sub-routine)
    '   Parameters : none
    '   Remarks    : Sets up controls and locates them within the form.
    '   Return     : none
    '*************************************************************************************************************************
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLoggingConfiguration))
        Me.grbLoggingConfigurationLoggingStart.Controls.Add(Me.lblLoggingConfigurationLoggingStartCanReceiveIDFormat)
        Me.grbLoggingConfigurationLoggingStart.Controls.Add(Me.lblLoggingConfigurationLoggingStartBefore)
        Me.grbLoggingConfigurationLoggingStart.Controls.Add(Me.lblLoggingConfigurationLoggingStartNoiseFilter)
        Me.grbLoggingConfigurationLoggingStart.Controls.Add(Me.lblLoggingConfigurationLoggingStartCanReceiveChannel)
        Me.grbLoggingConfigurationLoggingStart.Controls.Add(Me.lblLoggingConfigurationLoggingStartTriggerINMode)
        Me.grbLoggingConfigurationLoggingStart.Controls.Add(Me.cmbLoggingConfigurationLoggingStartCanReceiveIDFormat)
        Me.grbLoggingConfigurationLoggingStart.Controls.Add(Me.cmbLoggingConfigurationLoggingStartCanReceiveChannel)
        Me.grbLoggingConfigurationLoggingStart.Controls.Add(Me.cmbLoggingConfigurationLoggingStartTriggerINMode)
        Me.grbLoggingConfigurationLoggingStart.Controls.Add(Me.radLoggingConfigurationLoggingStartCanReceive)
        Me.grbLoggingConfigurationLoggingStart.Controls.Add(Me.radLoggingConfigurationLoggingStartTriggerIN)
        Me.grbLoggingConfigurationLoggingStart.Controls.Add(Me.radLoggingConfigurationLoggingStartEXTkey)
        Me.grbLoggingConfigurationLoggingStart.Location = New System.Drawing.Point(3, 3)
        Me.grbLoggingConfigurationLoggingStart.Name = "grbLoggingConfigurationLoggingStart"
        Me.grbLoggingConfigurationLoggingStart.Size = New System.Drawing.Size(525, 464)
        Me.grbLoggingConfigurationLoggingStart.TabIndex = 48
        Me.grbLoggingConfigurationLoggingStart.TabStop = False
        Me.grbLoggingConfigurationLoggingStart.Text = "Logging Start"
        '
        'pctLoggingConfigurationLoggingStartBefore
        '
        Me.pctLoggingConfigurationLoggingStartBefore.Image = CType(resources.GetObject("pctLoggingConfigurationLoggingStartBefore.Image"), System.Drawing.Image)
        Me.pctLoggingConfigurationLoggingStartBefore.Location = New System.Drawing.Point(204, 206)
        Me.pctLoggingConfigurationLoggingStartBefore.Name = "pctLoggingConfigurationLoggingStartBefore"
        Me.pctLoggingConfigurationLoggingStartBefore.Size = New System.Drawing.Size(286, 119)
        Me.pctLoggingConfigurationLoggingStartBefore.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pctLoggingConfigurationLoggingStartBefore.TabIndex = 8
        Me.pctLoggingConfigurationLoggingStartBefore.TabStop = False
        '
        'txtLoggingConfigurationLoggingStartNoiseFilter
        '
        Me.txtLoggingConfigurationLoggingStartNoiseFilter.Location = New System.Drawing.Point(79, 264)
        Me.txtLoggingConfigurationLoggingStartNoiseFilter.MaxLength = 3
        Me.txtLoggingConfigurationLoggingStartNoiseFilter.Name = "txtLoggingConfigurationLoggingStartNoiseFilter"
        Me.txtLoggingConfigurationLoggingStartNoiseFilter.Size = New System.Drawing.Size(50, 21)
        Me.txtLoggingConfigurationLoggingStartNoiseFilter.TabIndex = 57
        '
        'txtLoggingConfigurationLoggingStartBefore
        '
        Me.txtLoggingConfigurationLoggingStartBefore.Location = New System.Drawing.Point(79, 222)
        Me.txtLoggingConfigurationLoggingStartBefore.MaxLength = 1
        Me.txtLoggingConfigurationLoggingStartBefore.Name = "txtLoggingConfigurationLoggingStartBefore"
        Me.txtLoggingConfigurationLoggingStartBefore.Size = New System.Drawing.Size(50, 21)
        Me.txtLoggingConfigurationLoggingStartBefore.TabIndex = 56
        '
        'lblLoggingConfigurationLoggingStartNoiseFilterMsec
        '
        Me.lblLoggingConfigurationLoggingStartNoiseFilterMsec.AutoSize = True
        Me.lblLoggingConfigurationLoggingStartNoiseFilterMsec.Location = New System.Drawing.Point(135, 267)
        Me.lblLoggingConfigurationLoggingStartNoiseFilterMsec.Name = "lblLoggingConfigurationLoggingStartNoiseFilterMsec"
        Me.lblLoggingConfigurationLoggingStartNoiseFilterMsec.Size = New System.Drawing.Size(32, 12)
        Me.lblLoggingConfigurationLoggingStartNoiseFilterMsec.TabIndex = 65
        Me.lblLoggingConfigurationLoggingStartNoiseFilterMsec.Text = "msec"
        '
        'lblLoggingConfigurationLoggingStartBeforeSec
        '
        Me.lblLoggingConfigurationLoggingStartBeforeSec.AutoSize = True
        Me.lblLoggingConfigurationLoggingStartBeforeSec.Location = New System.Drawing.Point(135, 224)
        Me.lblLoggingConfigurationLoggingStartBeforeSec.Name = "lblLoggingConfigurationLoggingStartBeforeSec"
        Me.lblLoggingConfigurationLoggingStartBeforeSec.Size = New System.Drawing.Size(23, 12)
        Me.lblLoggingConfigurationLoggingStartBeforeSec.TabIndex = 63
        Me.lblLoggingConfigurationLoggingStartBeforeSec.Text = "sec"
        '
        'txtLoggingConfigurationLoggingStartCanReceiveCanID
        '
        Me.txtLoggingConfigurationLoggingStartCanReceiveCanID.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtLoggingConfigurationLoggingStartCanReceiveCanID.Location = New System.Drawing.Point(89, 174)
        Me.txtLoggingConfigurationLoggingStartCanReceiveCanID.MaxLength = 8
        Me.txtLoggingConfigurationLoggingStartCanReceiveCanID.Name = "txtLoggingConfigurationLoggingStartCanReceiveCanID"
        Me.txtLoggingConfigurationLoggingStartCanReceiveCanID.Size = New System.Drawing.Size(170, 21)
        Me.txtLoggingConfigurationLoggingStartCanReceiveCanID.TabIndex = 55
        '
        'lblLoggingConfigurationLoggingStartCanReceiveCanID
        '
        Me.lblLoggingConfigurationLoggingStartCanReceiveCanID.AutoSize = True
        Me.lblLoggingConfigurationLoggingStartCanReceiveCanID.Location = New System.Drawing.Point(30, 177)
        Me.lblLoggingConfigurationLoggingStartCanReceiveCanID.Name = "lblLoggingConfigurationLoggingStartCanReceiveCanID"
        Me.lblLoggingConfigurationLoggingStartCanReceiveCanID.Size = New System.Drawing.Size(16, 12)
        Me.lblLoggingConfigurationLoggingStartCanReceiveCanID.TabIndex = 61
        Me.lblLoggingConfigurationLoggingStartCanReceiveCanID.Text = "ID"
        '
        'lblLoggingConfigurationLoggingStartCanReceiveIDFormat
        '
        Me.lblLoggingConfigurationLoggingStartCanReceiveIDFormat.AutoSize = True
        Me.lblLoggingConfigurationLoggingStartCanReceiveIDFormat.Location = New System.Drawing.Point(30, 151)
        Me.lblLoggingConfigurationLoggingStartCanReceiveIDFormat.Name = "lblLoggingConfigurationLoggingStartCanReceiveIDFormat"
        Me.lblLoggingConfigurationLoggingStartCanReceiveIDFormat.Size = New System.Drawing.Size(53, 12)
        Me.lblLoggingConfigurationLoggingStartCanReceiveIDFormat.TabIndex = 60
        Me.lblLoggingConfigurationLoggingStartCanReceiveIDFormat.Text = "ID format"
        '
        'lblLoggingConfigurationLoggingStartBefore
        '
        Me.lblLoggingConfigurationLoggingStartBefore.AutoSize = True
        Me.lblLoggingConfigurationLoggingStartBefore.Location = New System.Drawing.Point(13, 224)
        Me.lblLoggingConfigurationLoggingStartBefore.Name = "lblLoggingConfigurationLoggingStartBefore"
        Me.lblLoggingConfigurationLoggingStartBefore.Size = New System.Drawing.Size(39, 12)
        Me.lblLoggingConfigurationLoggingStartBefore.TabIndex = 62
        Me.lblLoggingConfigurationLoggingStartBefore.Text = "Before"
        '
        'lblLoggingConfigurationLoggingStartNoiseFilter
        '
        Me.lblLoggingConfigurationLoggingStartNoiseFilter.AutoSize = True
        Me.lblLoggingConfigurationLoggingStartNoiseFilter.Location = New System.Drawing.Point(13, 267)
        Me.lblLoggingConfigurationLoggingStartNoiseFilter.Name = "lblLoggingConfigurationLoggingStartNoiseFilter"
        Me.lblLoggingConfigurationLoggingStartNoiseFilter.Size = New System.Drawing.Size(65, 12)
        Me.lblLoggingConfigurationLoggingStartNoiseFilter.TabIndex = 64
        Me.lblLoggingConfigurationLoggingStartNoiseFilter.Text = "Noise Filter"
        '
        'lblLoggingConfigurationLoggingStartCanReceiveChannel
        '
        Me.lblLoggingConfigurationLoggingStartCanReceiveChannel.AutoSize = True
        Me.lblLoggingConfigurationLoggingStartCanReceiveChannel.Location = New System.Drawing.Point(30, 122)
        Me.lblLoggingConfigurationLoggingStartCanReceiveChannel.Name = "lblLoggingConfigurationLoggingStartCanReceiveChannel"
        Me.lblLoggingConfigurationLoggingStartCanReceiveChannel.Size = New System.Drawing.Size(46, 12)
        Me.lblLoggingConfigurationLoggingStartCanReceiveChannel.TabIndex = 59
        Me.lblLoggingConfigurationLoggingStartCanReceiveChannel.Text = "Channel"
        '
        'lblLoggingConfigurationLoggingStartTriggerINMode
        '
        Me.lblLoggingConfigurationLoggingStartTriggerINMode.AutoSize = True
        Me.lblLoggingConfigurationLoggingStartTriggerINMode.Location = New System.Drawing.Point(30, 70)
        Me.lblLoggingConfigurationLoggingStartTriggerINMode.Name = "lblLoggingConfigurationLoggingStartTriggerINMode"
        Me.lblLoggingConfigurationLoggingStartTriggerINMode.Size = New System.Drawing.Size(32, 12)
        Me.lblLoggingConfigurationLoggingStartTriggerINMode.TabIndex = 58
        Me.lblLoggingConfigurationLoggingStartTriggerINMode.Text = "Mode"
        '
        'cmbLoggingConfigurationLoggingStartCanReceiveIDFormat
        '
        Me.cmbLoggingConfigurationLoggingStartCanReceiveIDFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoggingConfigurationLoggingStartCanReceiveIDFormat.FormattingEnabled = True
        Me.cmbLoggingConfigurationLoggingStartCanReceiveIDFormat.Location = New System.Drawing.Point(89, 148)
        Me.cmbLoggingConfigurationLoggingStartCanReceiveIDFormat.Name = "cmbLoggingConfigurationLoggingStartCanReceiveIDFormat"
        Me.cmbLoggingConfigurationLoggingStartCanReceiveIDFormat.Size = New System.Drawing.Size(170, 20)
        Me.cmbLoggingConfigurationLoggingStartCanReceiveIDFormat.TabIndex = 54
        '
        'cmbLoggingConfigurationLoggingStartCanReceiveChannel
        '
        Me.cmbLoggingConfigurationLoggingStartCanReceiveChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoggingConfigurationLoggingStartCanReceiveChannel.FormattingEnabled = True
        Me.cmbLoggingConfigurationLoggingStartCanReceiveChannel.Location = New System.Drawing.Point(90, 119)
        Me.cmbLoggingConfigurationLoggingStartCanReceiveChannel.Name = "cmbLoggingConfigurationLoggingStartCanReceiveChannel"
        Me.cmbLoggingConfigurationLoggingStartCanReceiveChannel.Size = New System.Drawing.Size(170, 20)
        Me.cmbLoggingConfigurationLoggingStartCanReceiveChannel.TabIndex = 53
        '
        'cmbLoggingConfigurationLoggingStartTriggerINMode
        '
        Me.cmbLoggingConfigurationLoggingStartTriggerINMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoggingConfigurationLoggingStartTriggerINMode.FormattingEnabled = True
        Me.cmbLoggingConfigurationLoggingStartTriggerINMode.Location = New System.Drawing.Point(90, 67)
        Me.cmbLoggingConfigurationLoggingStartTriggerINMode.Name = "cmbLoggingConfigurationLoggingStartTriggerINMode"
        Me.cmbLoggingConfigurationLoggingStartTriggerINMode.Size = New System.Drawing.Size(170, 20)
        Me.cmbLoggingConfigurationLoggingStartTriggerINMode.TabIndex = 51
        '
        'radLoggingConfigurationLoggingStartCanReceive
        '
        Me.radLoggingConfigurationLoggingStartCanReceive.AutoSize = True
        Me.radLoggingConfigurationLoggingStartCanReceive.Location = New System.Drawing.Point(11, 97)
        Me.radLoggingConfigurationLoggingStartCanReceive.Name = "radLoggingConfigurationLoggingStartCanReceive"
        Me.radLoggingConfigurationLoggingStartCanReceive.Size = New System.Drawing.Size(88, 16)
        Me.radLoggingConfigurationLoggingStartCanReceive.TabIndex = 52
        Me.radLoggingConfigurationLoggingStartCanReceive.TabStop = True
        Me.radLoggingConfigurationLoggingStartCanReceive.Text = "CAN receive"
        Me.radLoggingConfigurationLoggingStartCanReceive.UseVisualStyleBackColor = True
        '
        'radLoggingConfigurationLoggingStartTriggerIN
        '
        Me.radLoggingConfigurationLoggingStartTriggerIN.AutoSize = True
        Me.radLoggingConfigurationLoggingStartTriggerIN.Location = New System.Drawing.Point(11, 44)
        Me.radLoggingConfigurationLoggingStartTriggerIN.Name = "radLoggingConfigurationLoggingStartTriggerIN"
        Me.radLoggingConfigurationLoggingStartTriggerIN.Size = New System.Drawing.Size(74, 16)
        Me.radLoggingConfigurationLoggingStartTriggerIN.TabIndex = 50
        Me.radLoggingConfigurationLoggingStartTriggerIN.TabStop = True
        Me.radLoggingConfigurationLoggingStartTriggerIN.Text = "Trigger IN"
        Me.radLoggingConfigurationLoggingStartTriggerIN.UseVisualStyleBackColor = True
        '
        'radLoggingConfigurationLoggingStartEXTkey
        '
        Me.radLoggingConfigurationLoggingStartEXTkey.AutoSize = True
        Me.radLoggingConfigurationLoggingStartEXTkey.Location = New System.Drawing.Point(11, 18)
        Me.radLoggingConfigurationLoggingStartEXTkey.Name = "radLoggingConfigurationLoggingStartEXTkey"
        Me.radLoggingConfigurationLoggingStartEXTkey.Size = New System.Drawing.Size(138, 16)
        Me.radLoggingConfigurationLoggingStartEXTkey.TabIndex = 49
        Me.radLoggingConfigurationLoggingStartEXTkey.TabStop = True
        Me.radLoggingConfigurationLoggingStartEXTkey.Text = "EXT Key(Start Button)"
        Me.radLoggingConfigurationLoggingStartEXTkey.UseVisualStyleBackColor = True
        '
        'pnlLoggingConfigurationLoggingEnd
        '
        Me.pnlLoggingConfigurationLoggingEnd.Controls.Add(Me.grbLoggingConfigurationLoggingEnd)
        Me.pnlLoggingConfigurationLoggingEnd.Location = New System.Drawing.Point(199, 14)
        Me.pnlLoggingConfigurationLoggingEnd.Name = "pnlLoggingConfigurationLoggingEnd"
        Me.pnlLoggingConfigurationLoggingEnd.Size = New System.Drawing.Size(531, 470)
        Me.pnlLoggingConfigurationLoggingEnd.TabIndex = 3
        '
        'grbLoggingConfigurationLoggingEnd
        '
        Me.grbLoggingConfigurationLoggingEnd.Controls.Add(Me.txtLoggingConfigurationLoggingEndTimeElapsed)
        Me.grbLoggingConfigurationLoggingEnd.Controls.Add(Me.txtLoggingConfigurationLoggingEndCanReceiveCanID)
        Me.grbLoggingConfigurationLoggingEnd.Controls.Add(Me.lblLoggingConfigurationLoggingEndTimeElapsedSec)
        Me.grbLoggingConfigurationLoggingEnd.Controls.Add(Me.lblLoggingConfigurationLoggingEndTimeElapsed)
        Me.grbLoggingConfigurationLoggingEnd.Controls.Add(Me.lblLoggingConfigurationLoggingEndCanReceiveCanID)
        Me.grbLoggingConfigurationLoggingEnd.Controls.Add(Me.lblLoggingConfigurationLoggingEndTriggerINMode)
        Me.grbLoggingConfigurationLoggingEnd.Controls.Add(Me.lblLoggingConfigurationLoggingEndCanReceiveIDFormat)
        Me.grbLoggingConfigurationLoggingEnd.Controls.Add(Me.lblLoggingConfigurationLoggingEndCanReceiveChannel)
        Me.grbLoggingConfigurationLoggingEnd.Controls.Add(Me.cmbLoggingConfigurationLoggingEndTriggerINMode)
        Me.grbLoggingConfigurationLoggingEnd.Controls.Add(Me.cmbLoggingConfigurationLoggingEndCanReceiveIDFormat)
        Me.grbLoggingConfigurationLoggingEnd.Controls.Add(Me.cmbLoggingConfigurationLoggingEndCanReceiveChannel)
        Me.grbLoggingConfigurationLoggingEnd.Controls.Add(Me.radLoggingConfigurationLoggingEndTime)
        Me.grbLoggingConfigurationLoggingEnd.Controls.Add(Me.radLoggingConfigurationLoggingEndCanReceive)
        Me.grbLoggingConfigurationLoggingEnd.Controls.Add(Me.radLoggingConfigurationLoggingEndEXTkey)
        Me.grbLoggingConfigurationLoggingEnd.Controls.Add(Me.radLoggingConfigurationLoggingEndTriggerIN)
        Me.grbLoggingConfigurationLoggingEnd.Location = New System.Drawing.Point(3, 3)
        Me.grbLoggingConfigurationLoggingEnd.Name = "grbLoggingConfigurationLoggingEnd"
        Me.grbLoggingConfigurationLoggingEnd.Size = New System.Drawing.Size(525, 464)
        Me.grbLoggingConfigurationLoggingEnd.TabIndex = 66
        Me.grbLoggingConfigurationLoggingEnd.TabStop = False
        Me.grbLoggingConfigurationLoggingEnd.Text = "Logging End"
        '
        'txtLoggingConfigurationLoggingEndTimeElapsed
        '
        Me.txtLoggingConfigurationLoggingEndTimeElapsed.Location = New System.Drawing.Point(120, 233)
        Me.txtLoggingConfigurationLoggingEndTimeElapsed.MaxLength = 4
        Me.txtLoggingConfigurationLoggingEndTimeElapsed.Name = "txtLoggingConfigurationLoggingEndTimeElapsed"
        Me.txtLoggingConfigurationLoggingEndTimeElapsed.Size = New System.Drawing.Size(139, 21)
        Me.txtLoggingConfigurationLoggingEndTimeElapsed.TabIndex = 75
        '
        'txtLoggingConfigurationLoggingEndCanReceiveCanID
        '
        Me.txtLoggingConfigurationLoggingEndCanReceiveCanID.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtLoggingConfigurationLoggingEndCanReceiveCanID.Location = New System.Drawing.Point(120, 189)
        Me.txtLoggingConfigurationLoggingEndCanReceiveCanID.MaxLength = 8
        Me.txtLoggingConfigurationLoggingEndCanReceiveCanID.Name = "txtLoggingConfigurationLoggingEndCanReceiveCanID"
        Me.txtLoggingConfigurationLoggingEndCanReceiveCanID.Size = New System.Drawing.Size(139, 21)
        Me.txtLoggingConfigurationLoggingEndCanReceiveCanID.TabIndex = 73
        '
        'lblLoggingConfigurationLoggingEndTimeElapsedSec
        '
        Me.lblLoggingConfigurationLoggingEndTimeElapsedSec.AutoSize = True
        Me.lblLoggingConfigurationLoggingEndTimeElapsedSec.Location = New System.Drawing.Point(266, 236)
        Me.lblLoggingConfigurationLoggingEndTimeElapsedSec.Name = "lblLoggingConfigurationLoggingEndTimeElapsedSec"
        Me.lblLoggingConfigurationLoggingEndTimeElapsedSec.Size = New System.Drawing.Size(23, 12)
        Me.lblLoggingConfigurationLoggingEndTimeElapsedSec.TabIndex = 81
        Me.lblLoggingConfigurationLoggingEndTimeElapsedSec.Text = "sec"
        '
        'lblLoggingConfigurationLoggingEndTimeElapsed
        '
        Me.lblLoggingConfigurationLoggingEndTimeElapsed.AutoSize = True
        Me.lblLoggingConfigurationLoggingEndTimeElapsed.Location = New System.Drawing.Point(30, 236)
        Me.lblLoggingConfigurationLoggingEndTimeElapsed.Name = "lblLoggingConfigurationLoggingEndTimeElapsed"
        Me.lblLoggingConfigurationLoggingEndTimeElapsed.Size = New System.Drawing.Size(74, 12)
        Me.lblLoggingConfigurationLoggingEndTimeElapsed.TabIndex = 80
        Me.lblLoggingConfigurationLoggingEndTimeElapsed.Text = "Elapsed Time"
        '
        'lblLoggingConfigurationLoggingEndCanReceiveCanID
        '
        Me.lblLoggingConfigurationLoggingEndCanReceiveCanID.AutoSize = True
        Me.lblLoggingConfigurationLoggingEndCanReceiveCanID.Location = New System.Drawing.Point(30, 192)
        Me.lblLoggingConfigurationLoggingEndCanReceiveCanID.Name = "lblLoggingConfigurationLoggingEndCanReceiveCanID"
        Me.lblLoggingConfigurationLoggingEndCanReceiveCanID.Size = New System.Drawing.Size(16, 12)
        Me.lblLoggingConfigurationLoggingEndCanReceiveCanID.TabIndex = 79
        Me.lblLoggingConfigurationLoggingEndCanReceiveCanID.Text = "ID"
        '
        'lblLoggingConfigurationLoggingEndTriggerINMode
        '
        Me.lblLoggingConfigurationLoggingEndTriggerINMode.AutoSize = True
        Me.lblLoggingConfigurationLoggingEndTriggerINMode.Location = New System.Drawing.Point(31, 73)
        Me.lblLoggingConfigurationLoggingEndTriggerINMode.Name = "lblLoggingConfigurationLoggingEndTriggerINMode"
        Me.lblLoggingConfigurationLoggingEndTriggerINMode.Size = New System.Drawing.Size(32, 12)
        Me.lblLoggingConfigurationLoggingEndTriggerINMode.TabIndex = 76
        Me.lblLoggingConfigurationLoggingEndTriggerINMode.Text = "Mode"
        '
        'lblLoggingConfigurationLoggingEndCanReceiveIDFormat
        '
        Me.lblLoggingConfigurationLoggingEndCanReceiveIDFormat.AutoSize = True
        Me.lblLoggingConfigurationLoggingEndCanReceiveIDFormat.Location = New System.Drawing.Point(30, 166)
        Me.lblLoggingConfigurationLoggingEndCanReceiveIDFormat.Name = "lblLoggingConfigurationLoggingEndCanReceiveIDFormat"
        Me.lblLoggingConfigurationLoggingEndCanReceiveIDFormat.Size = New System.Drawing.Size(53, 12)
        Me.lblLoggingConfigurationLoggingEndCanReceiveIDFormat.TabIndex = 78
        Me.lblLoggingConfigurationLoggingEndCanReceiveIDFormat.Text = "ID format"
        '
        'lblLoggingConfigurationLoggingEndCanReceiveChannel
        '
        Me.lblLoggingConfigurationLoggingEndCanReceiveChannel.AutoSize = True
        Me.lblLoggingConfigurationLoggingEndCanReceiveChannel.Location = New System.Drawing.Point(30, 137)
        Me.lblLoggingConfigurationLoggingEndCanReceiveChannel.Name = "lblLoggingConfigurationLoggingEndCanReceiveChannel"
        Me.lblLoggingConfigurationLoggingEndCanReceiveChannel.Size = New System.Drawing.Size(46, 12)
        Me.lblLoggingConfigurationLoggingEndCanReceiveChannel.TabIndex = 77
        Me.lblLoggingConfigurationLoggingEndCanReceiveChannel.Text = "Channel"
        '
        'cmbLoggingConfigurationLoggingEndTriggerINMode
        '
        Me.cmbLoggingConfigurationLoggingEndTriggerINMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoggingConfigurationLoggingEndTriggerINMode.FormattingEnabled = True
        Me.cmbLoggingConfigurationLoggingEndTriggerINMode.Location = New System.Drawing.Point(121, 70)
        Me.cmbLoggingConfigurationLoggingEndTriggerINMode.Name = "cmbLoggingConfigurationLoggingEndTriggerINMode"
        Me.cmbLoggingConfigurationLoggingEndTriggerINMode.Size = New System.Drawing.Size(139, 20)
        Me.cmbLoggingConfigurationLoggingEndTriggerINMode.TabIndex = 69
        '
        'cmbLoggingConfigurationLoggingEndCanReceiveIDFormat
        '
        Me.cmbLoggingConfigurationLoggingEndCanReceiveIDFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoggingConfigurationLoggingEndCanReceiveIDFormat.FormattingEnabled = True
        Me.cmbLoggingConfigurationLoggingEndCanReceiveIDFormat.Location = New System.Drawing.Point(120, 163)
        Me.cmbLoggingConfigurationLoggingEndCanReceiveIDFormat.Name = "cmbLoggingConfigurationLoggingEndCanReceiveIDFormat"
        Me.cmbLoggingConfigurationLoggingEndCanReceiveIDFormat.Size = New System.Drawing.Size(139, 20)
        Me.cmbLoggingConfigurationLoggingEndCanReceiveIDFormat.TabIndex = 72
        '
        'cmbLoggingConfigurationLoggingEndCanReceiveChannel
        '
        Me.cmbLoggingConfigurationLoggingEndCanReceiveChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoggingConfigurationLoggingEndCanReceiveChannel.FormattingEnabled = True
        Me.cmbLoggingConfigurationLoggingEndCanReceiveChannel.Location = New System.Drawing.Point(121, 134)
        Me.cmbLoggingConfigurationLoggingEndCanReceiveChannel.Name = "cmbLoggingConfigurationLoggingEndCanReceiveChannel"
        Me.cmbLoggingConfigurationLoggingEndCanReceiveChannel.Size = New System.Drawing.Size(139, 20)
        Me.cmbLoggingConfigurationLoggingEndCanReceiveChannel.TabIndex = 71
        '
        'radLoggingConfigurationLoggingEndTime
        '
        Me.radLoggingConfigurationLoggingEndTime.AutoSize = True
        Me.radLoggingConfigurationLoggingEndTime.Location = New System.Drawing.Point(11, 214)
        Me.radLoggingConfigurationLoggingEndTime.Name = "radLoggingConfigurationLoggingEndTime"
        Me.radLoggingConfigurationLoggingEndTime.Size = New System.Drawing.Size(48, 16)
        Me.radLoggingConfigurationLoggingEndTime.TabIndex = 74
        Me.radLoggingConfigurationLoggingEndTime.TabStop = True
        Me.radLoggingConfigurationLoggingEndTime.Text = "Time"
        Me.radLoggingConfigurationLoggingEndTime.UseVisualStyleBackColor = True
        '
        'radLoggingConfigurationLoggingEndCanReceive
        '
        Me.radLoggingConfigurationLoggingEndCanReceive.AutoSize = True
        Me.radLoggingConfigurationLoggingEndCanReceive.Location = New System.Drawing.Point(11, 112)
        Me.radLoggingConfigurationLoggingEndCanReceive.Name = "radLoggingConfigurationLoggingEndCanReceive"
        Me.radLoggingConfigurationLoggingEndCanReceive.Size = New System.Drawing.Size(88, 16)
        Me.radLoggingConfigurationLoggingEndCanReceive.TabIndex = 70
        Me.radLoggingConfigurationLoggingEndCanReceive.TabStop = True
        Me.radLoggingConfigurationLoggingEndCanReceive.Text = "CAN receive"
        Me.radLoggingConfigurationLoggingEndCanReceive.UseVisualStyleBackColor = True
        '
        'radLoggingConfigurationLoggingEndEXTkey
        '
        Me.radLoggingConfigurationLoggingEndEXTkey.AutoSize = True
        Me.radLoggingConfigurationLoggingEndEXTkey.Location = New System.Drawing.Point(11, 18)
        Me.radLoggingConfigurationLoggingEndEXTkey.Name = "radLoggingConfigurationLoggingEndEXTkey"
        Me.radLoggingConfigurationLoggingEndEXTkey.Size = New System.Drawing.Size(136, 16)
        Me.radLoggingConfigurationLoggingEndEXTkey.TabIndex = 67
        Me.radLoggingConfigurationLoggingEndEXTkey.TabStop = True
        Me.radLoggingConfigurationLoggingEndEXTkey.Text = "EXT Key(Stop Button)"
        Me.radLoggingConfigurationLoggingEndEXTkey.UseVisualStyleBackColor = True
        '
        'radLoggingConfigurationLoggingEndTriggerIN
        '
        Me.radLoggingConfigurationLoggingEndTriggerIN.AutoSize = True
        Me.radLoggingConfigurationLoggingEndTriggerIN.Location = New System.Drawing.Point(11, 44)
        Me.radLoggingConfigurationLoggingEndTriggerIN.Name = "radLoggingConfigurationLoggingEndTriggerIN"
        Me.radLoggingConfigurationLoggingEndTriggerIN.Size = New System.Drawing.Size(74, 16)
        Me.radLoggingConfigurationLoggingEndTriggerIN.TabIndex = 68
        Me.radLoggingConfigurationLoggingEndTriggerIN.TabStop = True
        Me.radLoggingConfigurationLoggingEndTriggerIN.Text = "Trigger IN"
        Me.radLoggingConfigurationLoggingEndTriggerIN.UseVisualStyleBackColor = True
        '
        'pnlLoggingConfigurationLoggingSleep
        '
        Me.pnlLoggingConfigurationLoggingSleep.Controls.Add(Me.grbLoggingConfigurationLoggingSleep)
        Me.pnlLoggingConfigurationLoggingSleep.Location = New System.Drawing.Point(199, 14)
        Me.pnlLoggingConfigurationLoggingSleep.Name = "pnlLoggingConfigurationLoggingSleep"
        Me.pnlLoggingConfigurationLoggingSleep.Size = New System.Drawing.Size(531, 470)
        Me.pnlLoggingConfigurationLoggingSleep.TabIndex = 4
        '
        'grbLoggingConfigurationLoggingSleep
        '
        Me.grbLoggingConfigurationLoggingSleep.Controls.Add(Me.chkLoggingConfigurationLoggingSleepEnable)
        Me.grbLoggingConfigurationLoggingSleep.Controls.Add(Me.txtLoggingConfigurationLoggingSleepTime)
        Me.grbLoggingConfigurationLoggingSleep.Controls.Add(Me.lblLoggingConfigurationLoggingSleepTime)
        Me.grbLoggingConfigurationLoggingSleep.Controls.Add(Me.lblLoggingConfigurationLoggingSleepTimeSec)
        Me.grbLoggingConfigurationLoggingSleep.Location = New System.Drawing.Point(3, 3)
        Me.grbLoggingConfigurationLoggingSleep.Name = "grbLoggingConfigurationLoggingSleep"
        Me.grbLoggingConfigurationLoggingSleep.Size = New System.Drawing.Size(525, 464)
        Me.grbLoggingConfigurationLoggingSleep.TabIndex = 91
        Me.grbLoggingConfigurationLoggingSleep.TabStop = False
        Me.grbLoggingConfigurationLoggingSleep.Text = "Sleep"
        '
        'chkLoggingConfigurationLoggingSleepEnable
        '
        Me.chkLoggingConfigurationLoggingSleepEnable.AutoSize = True
        Me.chkLoggingConfigurationLoggingSleepEnable.Location = New System.Drawing.Point(11, 18)
        Me.chkLoggingConfigurationLoggingSleepEnable.Name = "chkLoggingConfigurationLoggingSleepEnable"
        Me.chkLoggingConfigurationLoggingSleepEnable.Size = New System.Drawing.Size(58, 16)
        Me.chkLoggingConfigurationLoggingSleepEnable.TabIndex = 92
        Me.chkLoggingConfigurationLoggingSleepEnable.Text = "Enable"
        Me.chkLoggingConfigurationLoggingSleepEnable.UseVisualStyleBackColor = True
        '
        'txtLoggingConfigurationLoggingSleepTime
        '
        Me.txtLoggingConfigurationLoggingSleepTime.Location = New System.Drawing.Point(94, 48)
        Me.txtLoggingConfigurationLoggingSleepTime.MaxLength = 4
        Me.txtLoggingConfigurationLoggingSleepTime.Name = "txtLoggingConfigurationLoggingSleepTime"
        Me.txtLoggingConfigurationLoggingSleepTime.Size = New System.Drawing.Size(117, 21)
        Me.txtLoggingConfigurationLoggingSleepTime.TabIndex = 93
        '
        'lblLoggingConfigurationLoggingSleepTime
        '
        Me.lblLoggingConfigurationLoggingSleepTime.AutoSize = True
        Me.lblLoggingConfigurationLoggingSleepTime.Location = New System.Drawing.Point(14, 51)
        Me.lblLoggingConfigurationLoggingSleepTime.Name = "lblLoggingConfigurationLoggingSleepTime"
        Me.lblLoggingConfigurationLoggingSleepTime.Size = New System.Drawing.Size(74, 12)
        Me.lblLoggingConfigurationLoggingSleepTime.TabIndex = 94
        Me.lblLoggingConfigurationLoggingSleepTime.Text = "Elapsed Time"
        '
        'lblLoggingConfigurationLoggingSleepTimeSec
        '
        Me.lblLoggingConfigurationLoggingSleepTimeSec.AutoSize = True
        Me.lblLoggingConfigurationLoggingSleepTimeSec.Location = New System.Drawing.Point(217, 51)
        Me.lblLoggingConfigurationLoggingSleepTimeSec.Name = "lblLoggingConfigurationLoggingSleepTimeSec"
        Me.lblLoggingConfigurationLoggingSleepTimeSec.Size = New System.Drawing.Size(23, 12)
        Me.lblLoggingConfigurationLoggingSleepTimeSec.TabIndex = 95
        Me.lblLoggingConfigurationLoggingSleepTimeSec.Text = "sec"
        '
        'pnlLoggingConfigurationLogFile
        '
        Me.pnlLoggingConfigurationLogFile.Controls.Add(Me.grbLoggingConfigurationLogFile)
        Me.pnlLoggingConfigurationLogFile.Location = New System.Drawing.Point(199, 14)
        Me.pnlLoggingConfigurationLogFile.Name = "pnlLoggingConfigurationLogFile"
        Me.pnlLoggingConfigurationLogFile.Size = New System.Drawing.Size(545, 470)
        Me.pnlLoggingConfigurationLogFile.TabIndex = 5
        '
        'grbLoggingConfigurationLogFile
        '
        Me.grbLoggingConfigurationLogFile.Controls.Add(Me.lblLoggingConfigurationLogFileSaveMode)
        Me.grbLoggingConfigurationLogFile.Controls.Add(Me.cmbLoggingConfigurationLogFileSaveMode)
        Me.grbLoggingConfigurationLogFile.Controls.Add(Me.cmbLoggingConfigurationLogFileSplit)
        Me.grbLoggingConfigurationLogFile.Controls.Add(Me.lblLoggingConfigurationLogFileSplit)
        Me.grbLoggingConfigurationLogFile.Location = New System.Drawing.Point(3, 3)
        Me.grbLoggingConfigurationLogFile.Name = "grbLoggingConfigurationLogFile"
        Me.grbLoggingConfigurationLogFile.Size = New System.Drawing.Size(539, 464)
        Me.grbLoggingConfigurationLogFile.TabIndex = 96
        Me.grbLoggingConfigurationLogFile.TabStop = False
        Me.grbLoggingConfigurationLogFile.Text = "Log File"
        '
        'cmbLoggingConfigurationLogFileSplit
        '
        Me.cmbLoggingConfigurationLogFileSplit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoggingConfigurationLogFileSplit.FormattingEnabled = True
        Me.cmbLoggingConfigurationLogFileSplit.Location = New System.Drawing.Point(94, 19)
        Me.cmbLoggingConfigurationLogFileSplit.Name = "cmbLoggingConfigurationLogFileSplit"
        Me.cmbLoggingConfigurationLogFileSplit.Size = New System.Drawing.Size(126, 20)
        Me.cmbLoggingConfigurationLogFileSplit.TabIndex = 97
        '
        'lblLoggingConfigurationLogFileSplit
        '
        Me.lblLoggingConfigurationLogFileSplit.AutoSize = True
        Me.lblLoggingConfigurationLogFileSplit.Location = New System.Drawing.Point(10, 23)
        Me.lblLoggingConfigurationLogFileSplit.Name = "lblLoggingConfigurationLogFileSplit"
        Me.lblLoggingConfigurationLogFileSplit.Size = New System.Drawing.Size(73, 12)
        Me.lblLoggingConfigurationLogFileSplit.TabIndex = 98
        Me.lblLoggingConfigurationLogFileSplit.Text = "Log File Split"
        '
        'btnLoggingConfigurationSet
        '
        Me.btnLoggingConfigurationSet.Location = New System.Drawing.Point(458, 493)
        Me.btnLoggingConfigurationSet.Name = "btnLoggingConfigurationSet"
        Me.btnLoggingConfigurationSet.Size = New System.Drawing.Size(133, 23)
        Me.btnLoggingConfigurationSet.TabIndex = 103
        Me.btnLoggingConfigurationSet.Text = "Set"
        Me.btnLoggingConfigurationSet.UseVisualStyleBackColor = True
        '
        'pnlLoggingConfigurationTriggerOut
        '
        Me.pnlLoggingConfigurationTriggerOut.Controls.Add(Me.grbLoggingConfigurationTriggerOut)
        Me.pnlLoggingConfigurationTriggerOut.Location = New System.Drawing.Point(199, 14)
        Me.pnlLoggingConfigurationTriggerOut.Name = "pnlLoggingConfigurationTriggerOut"
        Me.pnlLoggingConfigurationTriggerOut.Size = New System.Drawing.Size(531, 470)
        Me.pnlLoggingConfigurationTriggerOut.TabIndex = 6
        '
        'grbLoggingConfigurationTriggerOut
        '
        Me.grbLoggingConfigurationTriggerOut.Controls.Add(Me.radLoggingConfigurationTriggerOutTrigIN)
        Me.grbLoggingConfigurationTriggerOut.Controls.Add(Me.radLoggingConfigurationTriggerOutAccTrigIN)
        Me.grbLoggingConfigurationTriggerOut.Controls.Add(Me.radLoggingConfigurationTriggerOutNone)
        Me.grbLoggingConfigurationTriggerOut.Controls.Add(Me.radLoggingConfigurationTriggerOutStartHi)
        Me.grbLoggingConfigurationTriggerOut.Location = New System.Drawing.Point(3, 3)
        Me.grbLoggingConfigurationTriggerOut.Name = "grbLoggingConfigurationTriggerOut"
        Me.grbLoggingConfigurationTriggerOut.Size = New System.Drawing.Size(525, 464)
        Me.grbLoggingConfigurationTriggerOut.TabIndex = 86
        Me.grbLoggingConfigurationTriggerOut.TabStop = False
        Me.grbLoggingConfigurationTriggerOut.Text = "Trigger Out"
        '
        'radLoggingConfigurationTriggerOutTrigIN
        '
        Me.radLoggingConfigurationTriggerOutTrigIN.AutoSize = True
        Me.radLoggingConfigurationTriggerOutTrigIN.Location = New System.Drawing.Point(11, 102)
        Me.radLoggingConfigurationTriggerOutTrigIN.Name = "radLoggingConfigurationTriggerOutTrigIN"
        Me.radLoggingConfigurationTriggerOutTrigIN.Size = New System.Drawing.Size(61, 16)
        Me.radLoggingConfigurationTriggerOutTrigIN.TabIndex = 90
        Me.radLoggingConfigurationTriggerOutTrigIN.TabStop = True
        Me.radLoggingConfigurationTriggerOutTrigIN.Text = "TRG_IN"
        Me.radLoggingConfigurationTriggerOutTrigIN.UseVisualStyleBackColor = True
        '
        'radLoggingConfigurationTriggerOutAccTrigIN
        '
        Me.radLoggingConfigurationTriggerOutAccTrigIN.AutoSize = True
        Me.radLoggingConfigurationTriggerOutAccTrigIN.Location = New System.Drawing.Point(11, 77)
        Me.radLoggingConfigurationTriggerOutAccTrigIN.Name = "radLoggingConfigurationTriggerOutAccTrigIN"
        Me.radLoggingConfigurationTriggerOutAccTrigIN.Size = New System.Drawing.Size(89, 16)
        Me.radLoggingConfigurationTriggerOutAccTrigIN.TabIndex = 89
        Me.radLoggingConfigurationTriggerOutAccTrigIN.TabStop = True
        Me.radLoggingConfigurationTriggerOutAccTrigIN.Text = "ACC_TRG_IN"
        Me.radLoggingConfigurationTriggerOutAccTrigIN.UseVisualStyleBackColor = True
        '
        'radLoggingConfigurationTriggerOutNone
        '
        Me.radLoggingConfigurationTriggerOutNone.AutoSize = True
        Me.radLoggingConfigurationTriggerOutNone.Location = New System.Drawing.Point(11, 26)
        Me.radLoggingConfigurationTriggerOutNone.Name = "radLoggingConfigurationTriggerOutNone"
        Me.radLoggingConfigurationTriggerOutNone.Size = New System.Drawing.Size(49, 16)
        Me.radLoggingConfigurationTriggerOutNone.TabIndex = 87
        Me.radLoggingConfigurationTriggerOutNone.TabStop = True
        Me.radLoggingConfigurationTriggerOutNone.Text = "None"
        Me.radLoggingConfigurationTriggerOutNone.UseVisualStyleBackColor = True
        '
        'radLoggingConfigurationTriggerOutStartHi
        '
        Me.radLoggingConfigurationTriggerOutStartHi.AutoSize = True
        Me.radLoggingConfigurationTriggerOutStartHi.Location = New System.Drawing.Point(11, 51)
        Me.radLoggingConfigurationTriggerOutStartHi.Name = "radLoggingConfigurationTriggerOutStartHi"
        Me.radLoggingConfigurationTriggerOutStartHi.Size = New System.Drawing.Size(214, 16)
        Me.radLoggingConfigurationTriggerOutStartHi.TabIndex = 88
        Me.radLoggingConfigurationTriggerOutStartHi.TabStop = True
        Me.radLoggingConfigurationTriggerOutStartHi.Text = "Logging Start->Hi / Logging End->Lo"
        Me.radLoggingConfigurationTriggerOutStartHi.UseVisualStyleBackColor = True
        '
        'pnlLoggingConfigurationCycleSampling
        '
        Me.pnlLoggingConfigurationCycleSampling.Controls.Add(Me.grbLoggingConfigurationCycleSampling)
        Me.pnlLoggingConfigurationCycleSampling.Location = New System.Drawing.Point(199, 14)
        Me.pnlLoggingConfigurationCycleSampling.Name = "pnlLoggingConfigurationCycleSampling"
        Me.pnlLoggingConfigurationCycleSampling.Size = New System.Drawing.Size(531, 470)
        Me.pnlLoggingConfigurationCycleSampling.TabIndex = 2
        '
        'grbLoggingConfigurationCycleSampling
        '
        Me.grbLoggingConfigurationCycleSampling.Controls.Add(Me.txtLoggingConfigurationCycleSamplingTime)
        Me.grbLoggingConfigurationCycleSampling.Controls.Add(Me.lblLoggingConfigurationCycleSamplingTime)
        Me.grbLoggingConfigurationCycleSampling.Controls.Add(Me.lblLoggingConfigurationCycleSamplingTimeSec)
        Me.grbLoggingConfigurationCycleSampling.Location = New System.Drawing.Point(3, 3)
        Me.grbLoggingConfigurationCycleSampling.Name = "grbLoggingConfigurationCycleSampling"
        Me.grbLoggingConfigurationCycleSampling.Size = New System.Drawing.Size(525, 464)
        Me.grbLoggingConfigurationCycleSampling.TabIndex = 82
        Me.grbLoggingConfigurationCycleSampling.TabStop = False
        Me.grbLoggingConfigurationCycleSampling.Text = "Cycle Sampling"
        '
        'txtLoggingConfigurationCycleSamplingTime
        '
        Me.txtLoggingConfigurationCycleSamplingTime.Location = New System.Drawing.Point(118, 21)
        Me.txtLoggingConfigurationCycleSamplingTime.MaxLength = 1
        Me.txtLoggingConfigurationCycleSamplingTime.Name = "txtLoggingConfigurationCycleSamplingTime"
        Me.txtLoggingConfigurationCycleSamplingTime.Size = New System.Drawing.Size(76, 21)
        Me.txtLoggingConfigurationCycleSamplingTime.TabIndex = 83
        '
        'lblLoggingConfigurationCycleSamplingTime
        '
        Me.lblLoggingConfigurationCycleSamplingTime.AutoSize = True
        Me.lblLoggingConfigurationCycleSamplingTime.Location = New System.Drawing.Point(15, 24)
        Me.lblLoggingConfigurationCycleSamplingTime.Name = "lblLoggingConfigurationCycleSamplingTime"
        Me.lblLoggingConfigurationCycleSamplingTime.Size = New System.Drawing.Size(84, 12)
        Me.lblLoggingConfigurationCycleSamplingTime.TabIndex = 84
        Me.lblLoggingConfigurationCycleSamplingTime.Text = "Cycle Sampling"
        '
        'lblLoggingConfigurationCycleSamplingTimeSec
        '
        Me.lblLoggingConfigurationCycleSamplingTimeSec.AutoSize = True
        Me.lblLoggingConfigurationCycleSamplingTimeSec.Location = New System.Drawing.Point(200, 25)
        Me.lblLoggingConfigurationCycleSamplingTimeSec.Name = "lblLoggingConfigurationCycleSamplingTimeSec"
        Me.lblLoggingConfigurationCycleSamplingTimeSec.Size = New System.Drawing.Size(23, 12)
        Me.lblLoggingConfigurationCycleSamplingTimeSec.TabIndex = 85
        Me.lblLoggingConfigurationCycleSamplingTimeSec.Text = "sec"
        '
        'pnlLoggingConfigurationStartEndTrigger
        '
        Me.pnlLoggingConfigurationStartEndTrigger.Controls.Add(Me.grbLoggingConfigurationStartEndTrigger)
        Me.pnlLoggingConfigurationStartEndTrigger.Location = New System.Drawing.Point(199, 14)
        Me.pnlLoggingConfigurationStartEndTrigger.Name = "pnlLoggingConfigurationStartEndTrigger"
        Me.pnlLoggingConfigurationStartEndTrigger.Size = New System.Drawing.Size(531, 470)
        Me.pnlLoggingConfigurationStartEndTrigger.TabIndex = 2
        '
        'grbLoggingConfigurationStartEndTrigger
        '
        Me.grbLoggingConfigurationStartEndTrigger.Controls.Add(Me.radLoggingConfigurationStartEndTriggerTrigHi)
        Me.grbLoggingConfigurationStartEndTrigger.Controls.Add(Me.radLoggingConfigurationStartEndTriggerAccTrigHi)
        Me.grbLoggingConfigurationStartEndTrigger.Controls.Add(Me.radLoggingConfigurationStartEndTriggerTrigEdge)
        Me.grbLoggingConfigurationStartEndTrigger.Controls.Add(Me.radLoggingConfigurationStartEndTriggerAccTrigEdge)
        Me.grbLoggingConfigurationStartEndTrigger.Controls.Add(Me.radLoggingConfigurationStartEndTriggerEXTkey)
        Me.grbLoggingConfigurationStartEndTrigger.Controls.Add(Me.radLoggingConfigurationStartEndTriggerNone)
        Me.grbLoggingConfigurationStartEndTrigger.Location = New System.Drawing.Point(3, 3)
        Me.grbLoggingConfigurationStartEndTrigger.Name = "grbLoggingConfigurationStartEndTrigger"
        Me.grbLoggingConfigurationStartEndTrigger.Size = New System.Drawing.Size(525, 464)
        Me.grbLoggingConfigurationStartEndTrigger.TabIndex = 41
        Me.grbLoggingConfigurationStartEndTrigger.TabStop = False
        Me.grbLoggingConfigurationStartEndTrigger.Text = "Start/End Trigger"
        '
        'radLoggingConfigurationStartEndTriggerTrigHi
        '
        Me.radLoggingConfigurationStartEndTriggerTrigHi.AutoSize = True
        Me.radLoggingConfigurationStartEndTriggerTrigHi.Location = New System.Drawing.Point(11, 182)
        Me.radLoggingConfigurationStartEndTriggerTrigHi.Name = "radLoggingConfigurationStartEndTriggerTrigHi"
        Me.radLoggingConfigurationStartEndTriggerTrigHi.Size = New System.Drawing.Size(210, 16)
        Me.radLoggingConfigurationStartEndTriggerTrigHi.TabIndex = 47
        Me.radLoggingConfigurationStartEndTriggerTrigHi.TabStop = True
        Me.radLoggingConfigurationStartEndTriggerTrigHi.Text = "Start : TRG_IN HI / End : TRG_IN LO"
        Me.radLoggingConfigurationStartEndTriggerTrigHi.UseVisualStyleBackColor = True
        '
        'radLoggingConfigurationStartEndTriggerAccTrigHi
        '
        Me.radLoggingConfigurationStartEndTriggerAccTrigHi.AutoSize = True
        Me.radLoggingConfigurationStartEndTriggerAccTrigHi.Location = New System.Drawing.Point(11, 113)
        Me.radLoggingConfigurationStartEndTriggerAccTrigHi.Name = "radLoggingConfigurationStartEndTriggerAccTrigHi"
        Me.radLoggingConfigurationStartEndTriggerAccTrigHi.Size = New System.Drawing.Size(266, 16)
        Me.radLoggingConfigurationStartEndTriggerAccTrigHi.TabIndex = 45
        Me.radLoggingConfigurationStartEndTriggerAccTrigHi.TabStop = True
        Me.radLoggingConfigurationStartEndTriggerAccTrigHi.Text = "Start : ACC_TRG_IN HI / End : ACC_TRG_IN LO"
        Me.radLoggingConfigurationStartEndTriggerAccTrigHi.UseVisualStyleBackColor = True
        '
        'radLoggingConfigurationStartEndTriggerTrigEdge
        '
        Me.radLoggingConfigurationStartEndTriggerTrigEdge.AutoSize = True
        Me.radLoggingConfigurationStartEndTriggerTrigEdge.Location = New System.Drawing.Point(11, 147)
        Me.radLoggingConfigurationStartEndTriggerTrigEdge.Name = "radLoggingConfigurationStartEndTriggerTrigEdge"
        Me.radLoggingConfigurationStartEndTriggerTrigEdge.Size = New System.Drawing.Size(186, 16)
        Me.radLoggingConfigurationStartEndTriggerTrigEdge.TabIndex = 46
        Me.radLoggingConfigurationStartEndTriggerTrigEdge.TabStop = True
        Me.radLoggingConfigurationStartEndTriggerTrigEdge.Text = "Start && End : TRG_IN Rise Edge"
        Me.radLoggingConfigurationStartEndTriggerTrigEdge.UseVisualStyleBackColor = True
        '
        'radLoggingConfigurationStartEndTriggerAccTrigEdge
        '
        Me.radLoggingConfigurationStartEndTriggerAccTrigEdge.AutoSize = True
        Me.radLoggingConfigurationStartEndTriggerAccTrigEdge.Location = New System.Drawing.Point(11, 78)
        Me.radLoggingConfigurationStartEndTriggerAccTrigEdge.Name = "radLoggingConfigurationStartEndTriggerAccTrigEdge"
        Me.radLoggingConfigurationStartEndTriggerAccTrigEdge.Size = New System.Drawing.Size(214, 16)
        Me.radLoggingConfigurationStartEndTriggerAccTrigEdge.TabIndex = 44
        Me.radLoggingConfigurationStartEndTriggerAccTrigEdge.TabStop = True
        Me.radLoggingConfigurationStartEndTriggerAccTrigEdge.Text = "Start && End : ACC_TRG_IN Rise Edge"
    End Sub

End Class
