' Switches the main window's menus, buttons, one-shot send inputs and MDI log-view children
' between whole-form enable states: a monitoring lockout, everything on and everything off. The
' monitoring routine hands the one-shot send button to ControlEnableOneshotSend, which reads the
' shared _commState field and the input fields' background colours, so _commState must already be
' MONITORING when it runs. The MDI activation handler keeps the View Filter button in step with
' the active log view, records _blnHasChildWindow and calls ControlEnableIfHasChild. Helpers also
' build the status label text, open the support page and create numbered log views.
Option Strict On
Option Explicit On

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Values compared against _commState; only MONITORING is tested in this file, where it both
    ''' gates the one-shot send button and stops MDI activation from re-enabling controls.
    ''' </summary>
    Private Enum CommunicationState As Integer
        DISCONNECT = 0
        CONNECT = 1
        MONITORING = 2
    End Enum

    ''' <summary>
    ''' コントロールの有効無効を制御する(MONITORING)
    ''' </summary>
    Private Sub ControlEnableModeMonitoring()
        ' During monitoring almost everything is locked: only stopping the log, the status label
        ' and the one-shot send inputs stay usable. The user can send frames but cannot reconnect,
        ' change files or configuration, or exit from the menu until logging stops.
        Me.mnuFileMenu.Enabled = False
        Me.mnuLogFile.Enabled = False
        Me.mnuOpenLogFileFromPC.Enabled = False
        Me.mnuOpenLogFileFromAir.Enabled = False
        Me.mnuSaveLogFile.Enabled = False
        Me.mnuUploadLogFiles.Enabled = False
        Me.mnuPurgeLogFileOneFile.Enabled = False
        Me.mnuPurgeAllLogFileAllFiles.Enabled = False
        Me.mnuConfigurationFile.Enabled = False
        Me.mnuLoadConfigurationFileFromPC.Enabled = False
        Me.mnuLoadConfigurationFileFromAir.Enabled = False
        Me.mnuSaveConfigurationFileToPC.Enabled = False
        Me.mnuSaveConfigurationFileToAir.Enabled = False
        Me.mnuPurgeConfigurationFile.Enabled = False
        Me.mnuToolFiletoair.Enabled = False
        Me.mnuExit.Enabled = False
        ' The top-level Logger menu stays enabled because a disabled parent item would make its
        ' Logging Stop child unreachable, even though every other item under it is off.
        Me.mnuLoggerMenu.Enabled = True
        Me.mnuConnect.Enabled = False
        Me.mnuDisconnect.Enabled = False
        Me.mnuConnectionConfiguration.Enabled = False
        Me.mnuLoggingStart.Enabled = False
        Me.mnuLoggingStop.Enabled = True
        Me.mnuLoggingConfiguration.Enabled = False
        Me.mnuSelectCurrentConfigurationFile.Enabled = False
        Me.mnuSelectCurrentSenarioFile.Enabled = False
        Me.mnuMaintenance.Enabled = False
        Me.mnuAddLoggerLicense.Enabled = False
        Me.mnuReadLoggerLicense.Enabled = False
        Me.mnuUpdateAirFirmware.Enabled = False
        Me.mnuUpdateLoggerFirmware.Enabled = False
        Me.mnuViewMenu.Enabled = False
        Me.mnuViewFilter.Enabled = False
        Me.mnuSearchMenu.Enabled = False
        Me.mnuSearch.Enabled = False
        Me.mnuSearchNext.Enabled = False
        Me.mnuSearchPrev.Enabled = False
        Me.mnuWindowMenu.Enabled = False
        Me.mnuWindowCascade.Enabled = False
        Me.mnuWindowHorizontal.Enabled = False
        Me.mnuWindowVertical.Enabled = False
        Me.mnuHelpMenu.Enabled = False
        Me.mnuVersion.Enabled = False
        Me.mnuWebPage.Enabled = False
        Me.btnConnect.Enabled = False
        Me.btnDisconnect.Enabled = False
        Me.btnLoggingStart.Enabled = False
        Me.btnLoggingStop.Enabled = True
        Me.btnSearch.Enabled = False
        Me.btnSearchNext.Enabled = False
        Me.btnSearchPrev.Enabled = False
        Me.btnViewFilterEnable.Enabled = False
        Me.lblLoggerFirmwareVersion.Enabled = True
        Me.lblOneshotSend.Enabled = True
        Me.lblOneshotSendChannel.Enabled = True
        Me.lblOneshotSendData.Enabled = True
        Me.lblOneshotSendID.Enabled = True
        Me.lblOneshotSendIDFormat.Enabled = True
        Me.txtOneshotSendID.Enabled = True
        Me.txtOneshotSendData.Enabled = True
        Me.cmbOneshotSendChannel.Enabled = True
        Me.cmbOneshotSendIDFormat.Enabled = True

        ' The send button is set by the helper, not here, so it also reflects the validation
        ' colours; if this runs before _commState becomes MONITORING, the button is left disabled.
        ControlEnableOneshotSend()

        Dim frm As Form
        For Each frm In Me.MdiChildren
            ' Each MDI child is cast to frmLogView, so any other form type opened as a child would
            ' throw InvalidCastException here and in the two methods below.
            CType(frm, frmLogView).Enabled = True
        Next
    End Sub

    ''' <summary>
    ''' コントロールの有効無効を制御する(OneshotSend)
    ''' </summary>
    Private Sub ControlEnableOneshotSend()
        ' Enabled only when monitoring and none of the ID, data and channel inputs has a Pink
        ' background; for example a Pink ID box alone disables it. The ID format combo's colour is
        ' not checked.
        If _commState = CommunicationState.MONITORING Then
            If Me.txtOneshotSendID.BackColor <> Color.Pink AndAlso _
                Me.txtOneshotSendData.BackColor <> Color.Pink AndAlso _
                Me.cmbOneshotSendChannel.BackColor <> Color.Pink Then
                Me.btnOneshotSend.Enabled = True
            Else
                Me.btnOneshotSend.Enabled = False
            End If
        Else
            Me.btnOneshotSend.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' コントロールの有効無効を制御する(すべてEnable)
    ''' </summary>
    Private Sub ControlEnableModeAllEnable()
        ' Every control is switched on regardless of connection state, including both Connect and
        ' Disconnect and both logging buttons; the one-shot send button is set directly, without
        ' the Pink checks in ControlEnableOneshotSend.
        Me.mnuFileMenu.Enabled = True
        Me.mnuLogFile.Enabled = True
        Me.mnuOpenLogFileFromPC.Enabled = True
        Me.mnuOpenLogFileFromAir.Enabled = True
        Me.mnuSaveLogFile.Enabled = True
        Me.mnuUploadLogFiles.Enabled = True
        Me.mnuPurgeLogFileOneFile.Enabled = True
        Me.mnuPurgeAllLogFileAllFiles.Enabled = True
        Me.mnuConfigurationFile.Enabled = True
        Me.mnuLoadConfigurationFileFromPC.Enabled = True
        Me.mnuLoadConfigurationFileFromAir.Enabled = True
        Me.mnuSaveConfigurationFileToPC.Enabled = True
        Me.mnuSaveConfigurationFileToAir.Enabled = True
        Me.mnuPurgeConfigurationFile.Enabled = True
        Me.mnuToolFiletoair.Enabled = True
        Me.mnuExit.Enabled = True
        Me.mnuLoggerMenu.Enabled = True
        Me.mnuConnect.Enabled = True
        Me.mnuDisconnect.Enabled = True
        Me.mnuConnectionConfiguration.Enabled = True
        Me.mnuLoggingStart.Enabled = True
        Me.mnuLoggingStop.Enabled = True
        Me.mnuLoggingConfiguration.Enabled = True
        Me.mnuSelectCurrentConfigurationFile.Enabled = True
        Me.mnuSelectCurrentSenarioFile.Enabled = True
        Me.mnuMaintenance.Enabled = True
        Me.mnuAddLoggerLicense.Enabled = True
        Me.mnuReadLoggerLicense.Enabled = True
        Me.mnuUpdateAirFirmware.Enabled = True
        Me.mnuUpdateLoggerFirmware.Enabled = True
        Me.mnuViewMenu.Enabled = True
        Me.mnuViewFilter.Enabled = True
        Me.mnuSearchMenu.Enabled = True
        Me.mnuSearch.Enabled = True
        Me.mnuSearchNext.Enabled = True
        Me.mnuSearchPrev.Enabled = True
        Me.mnuWindowMenu.Enabled = True
        Me.mnuWindowCascade.Enabled = True
        Me.mnuWindowHorizontal.Enabled = True
        Me.mnuWindowVertical.Enabled = True
        Me.mnuHelpMenu.Enabled = True
        Me.mnuVersion.Enabled = True
        Me.mnuWebPage.Enabled = True
        Me.btnConnect.Enabled = True
        Me.btnDisconnect.Enabled = True
        Me.btnLoggingStart.Enabled = True
        Me.btnLoggingStop.Enabled = True
        Me.btnSearch.Enabled = True
        Me.btnSearchNext.Enabled = True
        Me.btnSearchPrev.Enabled = True
        Me.btnViewFilterEnable.Enabled = True
        Me.lblLoggerFirmwareVersion.Enabled = True
        Me.lblOneshotSend.Enabled = True
        Me.lblOneshotSendChannel.Enabled = True
        Me.lblOneshotSendData.Enabled = True
        Me.lblOneshotSendID.Enabled = True
        Me.lblOneshotSendIDFormat.Enabled = True
        Me.txtOneshotSendID.Enabled = True
        Me.txtOneshotSendData.Enabled = True
        Me.cmbOneshotSendChannel.Enabled = True
        Me.cmbOneshotSendIDFormat.Enabled = True
        Me.btnOneshotSend.Enabled = True

        Dim frm As Form
        For Each frm In Me.MdiChildren
            CType(frm, frmLogView).Enabled = True
        Next
    End Sub

    ''' <summary>
    ''' コントロールの有効無効を制御する(すべてDisable)
    ''' </summary>
    Private Sub ControlEnableModeAllDisable()
        ' Disables exactly the controls that ControlEnableModeAllEnable enables, including the
        ' Logger menu and the status label, and disables the log-view children below as well. The
        ' mnuBar separators are not part of any of these three lists.
        Me.mnuFileMenu.Enabled = False
        Me.mnuLogFile.Enabled = False
        Me.mnuOpenLogFileFromPC.Enabled = False
        Me.mnuOpenLogFileFromAir.Enabled = False
        Me.mnuSaveLogFile.Enabled = False
        Me.mnuUploadLogFiles.Enabled = False
        Me.mnuPurgeLogFileOneFile.Enabled = False
        Me.mnuPurgeAllLogFileAllFiles.Enabled = False
        Me.mnuConfigurationFile.Enabled = False
        Me.mnuLoadConfigurationFileFromPC.Enabled = False
        Me.mnuLoadConfigurationFileFromAir.Enabled = False
        Me.mnuSaveConfigurationFileToPC.Enabled = False
        Me.mnuSaveConfigurationFileToAir.Enabled = False
        Me.mnuPurgeConfigurationFile.Enabled = False
        Me.mnuToolFiletoair.Enabled = False
        Me.mnuExit.Enabled = False
        Me.mnuLoggerMenu.Enabled = False
        Me.mnuConnect.Enabled = False
        Me.mnuDisconnect.Enabled = False
        Me.mnuConnectionConfiguration.Enabled = False
        Me.mnuLoggingStart.Enabled = False
        Me.mnuLoggingStop.Enabled = False
        Me.mnuLoggingConfiguration.Enabled = False
        Me.mnuSelectCurrentConfigurationFile.Enabled = False
        Me.mnuSelectCurrentSenarioFile.Enabled = False
        Me.mnuMaintenance.Enabled = False
        Me.mnuAddLoggerLicense.Enabled = False
        Me.mnuReadLoggerLicense.Enabled = False
        Me.mnuUpdateAirFirmware.Enabled = False
        Me.mnuUpdateLoggerFirmware.Enabled = False
        Me.mnuViewMenu.Enabled = False
        Me.mnuViewFilter.Enabled = False
        Me.mnuSearchMenu.Enabled = False
        Me.mnuSearch.Enabled = False
        Me.mnuSearchNext.Enabled = False
        Me.mnuSearchPrev.Enabled = False
        Me.mnuWindowMenu.Enabled = False
        Me.mnuWindowCascade.Enabled = False
        Me.mnuWindowHorizontal.Enabled = False
        Me.mnuWindowVertical.Enabled = False
        Me.mnuHelpMenu.Enabled = False
        Me.mnuVersion.Enabled = False
        Me.mnuWebPage.Enabled = False
        Me.btnConnect.Enabled = False
        Me.btnDisconnect.Enabled = False
        Me.btnLoggingStart.Enabled = False
        Me.btnLoggingStop.Enabled = False
        Me.btnSearch.Enabled = False
        Me.btnSearchNext.Enabled = False
        Me.btnSearchPrev.Enabled = False
        Me.btnViewFilterEnable.Enabled = False
        Me.lblLoggerFirmwareVersion.Enabled = False
        Me.lblOneshotSend.Enabled = False
        Me.lblOneshotSendChannel.Enabled = False
        Me.lblOneshotSendData.Enabled = False
        Me.lblOneshotSendID.Enabled = False
        Me.lblOneshotSendIDFormat.Enabled = False
        Me.txtOneshotSendID.Enabled = False
        Me.txtOneshotSendData.Enabled = False
        Me.cmbOneshotSendChannel.Enabled = False
        Me.cmbOneshotSendIDFormat.Enabled = False
        Me.btnOneshotSend.Enabled = False

        Dim frm As Form
        For Each frm In Me.MdiChildren
            CType(frm, frmLogView).Enabled = False
        Next
    End Sub

    ''' <summary>
    ''' メニューの中に、縦線が表わされないようにする。
    ''' </summary>
    Private Sub disableMenuSeparator()
        ' Only the ten separator items are touched; none of the mode methods above changes them,
        ' so their disabled state persists across mode switches.
        Me.mnuBar1.Enabled = False
        Me.mnuBar2.Enabled = False
        Me.mnuBar3.Enabled = False
        Me.mnuBar4.Enabled = False
        Me.mnuBar5.Enabled = False
        Me.mnuBar6.Enabled = False
        Me.mnuBar7.Enabled = False
        Me.mnuBar8.Enabled = False
        Me.mnuBar9.Enabled = False
        Me.mnuBar10.Enabled = False
    End Sub

    ''' <summary>
    ''' 子ウィンドウが選択された時のイベント
    ''' </summary>
    Private Sub frmMain_MdiChildActivate(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles Me.MdiChildActivate

        ' ActiveMdiChild is Nothing when the last child has closed or no child is active, which
        ' takes the Else branch.
        If MyBase.ActiveMdiChild IsNot Nothing Then

            Dim frm As frmLogView = CType(MyBase.ActiveMdiChild, frmLogView)
            ' The View Filter button shows the per-window filter flag of whichever log view is now
            ' active, so switching windows toggles its caption and colour.
            If frm.ViewFilterEnable = True Then
                setBtnViewFilterEnableToEnable()
            Else
                setBtnViewFilterEnableToDisable()
            End If

            _blnHasChildWindow = True

            ' While monitoring, the lockout set by ControlEnableModeMonitoring is left in place;
            ' ControlEnableIfHasChild runs only in the other states.
            If _commState <> CommunicationState.MONITORING Then
                ControlEnableIfHasChild()
            End If
        Else
            ' With no active child the button is shown as disabled and ControlEnableIfHasChild
            ' runs whatever _commState is, including during monitoring.
            setBtnViewFilterEnableToDisable()
            _blnHasChildWindow = False
            ControlEnableIfHasChild()
        End If

    End Sub

    ''' <summary>
    ''' btnViewFilterEnableをEnableの色にする
    ''' </summary>
    Private Sub setBtnViewFilterEnableToEnable()

        Me.btnViewFilterEnable.Text = "View Filter" & vbNewLine & "Enable"
        ' LimeGreen marks the filter as on; the vbNewLine splits the caption over two lines on the
        ' button.
        Me.btnViewFilterEnable.BackColor = Color.LimeGreen
    End Sub

    ''' <summary>
    ''' btnViewFilterEnableをDisableの色にする
    ''' </summary>
    Private Sub setBtnViewFilterEnableToDisable()

        Me.btnViewFilterEnable.Text = "View Filter" & vbNewLine & "Disable"
        ' SystemColors.Control returns the button to the standard face colour, undoing the
        ' LimeGreen.
        Me.btnViewFilterEnable.BackColor = SystemColors.Control
    End Sub

    ''' <summary>
    ''' WebPageのメニュー
    ''' </summary>
    Private Sub mnuWebPage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuWebPage.Click
        ' Process.Start with a web address hands it to the default browser through the shell.
        ' Mono has no such shell on Linux, so there the address goes to the desktop's xdg-open.
        If Environment.OSVersion.Platform = PlatformID.Unix Then
            System.Diagnostics.Process.Start("xdg-open", "https://www.vendor.example/support/?m=Login")
        Else
            System.Diagnostics.Process.Start("https://www.vendor.example/support/?m=Login")
        End If
    End Sub

    ''' <summary>
    ''' Builds the five-line status label from fields set elsewhere: state, hardware serial,
    ''' version, the configuration file name after a fixed prefix, and the scenario file name, the
    ''' last without a trailing line break.
    ''' </summary>
    Private Sub showVersionLabel()
        Dim strText As String = _labelState & vbNewLine
        strText &= _labelHardSerial & vbNewLine
        strText &= _labelVersion & vbNewLine
        strText &= "Configuration File" & " : " & _labelConfigFilename & vbNewLine
        strText &= _labelSenarioFilename

        Me.lblLoggerFirmwareVersion.Text = strText
    End Sub

    ''' <summary>
    ''' Each call gives the new log view the current _intChildWindowNumber and then increments it,
    ''' so if the counter is 3 this window gets 3 and the next gets 4. The shared _viewFilter is
    ''' passed in; the form is returned without setting MdiParent or calling Show, which is left to
    ''' the caller.
    ''' </summary>
    Private Function createLogView(ByVal viewMode As frmLogView.windowViewMode, ByVal windowText As String) As frmLogView
        Dim frm As New frmLogView(_intChildWindowNumber, viewMode, _viewFilter, windowText)
        _intChildWindowNumber += 1
        Return frm
    End Function
End Class
