<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmConnectionConfiguration
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmConnectionConfiguration))
        Me.btnConnectionConfigurationOK = New System.Windows.Forms.Button
        Me.btnConnectionConfigurationCancel = New System.Windows.Forms.Button
        Me.grbConnectionConfiguration = New System.Windows.Forms.GroupBox
        Me.cmbConnectionConfigurationIPAddress = New System.Windows.Forms.ComboBox
        Me.txtConnectionConfigurationMemo = New System.Windows.Forms.TextBox
        Me.txtConnectionConfigurationPortNum = New System.Windows.Forms.TextBox
        Me.lblConnectionConfigurationMemo = New System.Windows.Forms.Label
        Me.lblConnectionConfigurationPortNum = New System.Windows.Forms.Label
        Me.lblConnectionConfigurationIPAddress = New System.Windows.Forms.Label
        Me.radConnectionConfigurationWLAN = New System.Windows.Forms.RadioButton
        Me.radConnectionConfigurationUSB = New System.Windows.Forms.RadioButton
        Me.grbConnectionConfiguration.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnConnectionConfigurationOK
        '
        Me.btnConnectionConfigurationOK.Location = New System.Drawing.Point(260, 102)
        Me.btnConnectionConfigurationOK.Name = "btnConnectionConfigurationOK"
        Me.btnConnectionConfigurationOK.Size = New System.Drawing.Size(75, 23)
        Me.btnConnectionConfigurationOK.TabIndex = 6
        Me.btnConnectionConfigurationOK.Text = "OK"
        Me.btnConnectionConfigurationOK.UseVisualStyleBackColor = True
        '
        'btnConnectionConfigurationCancel
        '
        Me.btnConnectionConfigurationCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnConnectionConfigurationCancel.Location = New System.Drawing.Point(260, 131)
        Me.btnConnectionConfigurationCancel.Name = "btnConnectionConfigurationCancel"
        Me.btnConnectionConfigurationCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnConnectionConfigurationCancel.TabIndex = 7
        Me.btnConnectionConfigurationCancel.Text = "Cancel"
        Me.btnConnectionConfigurationCancel.UseVisualStyleBackColor = True
        '
        'grbConnectionConfiguration
        '
        Me.grbConnectionConfiguration.Controls.Add(Me.cmbConnectionConfigurationIPAddress)
        Me.grbConnectionConfiguration.Controls.Add(Me.txtConnectionConfigurationMemo)
        Me.grbConnectionConfiguration.Controls.Add(Me.txtConnectionConfigurationPortNum)
        Me.grbConnectionConfiguration.Controls.Add(Me.lblConnectionConfigurationMemo)
        Me.grbConnectionConfiguration.Controls.Add(Me.lblConnectionConfigurationPortNum)
        Me.grbConnectionConfiguration.Controls.Add(Me.lblConnectionConfigurationIPAddress)
        Me.grbConnectionConfiguration.Controls.Add(Me.radConnectionConfigurationWLAN)
        Me.grbConnectionConfiguration.Controls.Add(Me.radConnectionConfigurationUSB)
        Me.grbConnectionConfiguration.Location = New System.Drawing.Point(16, 12)
        Me.grbConnectionConfiguration.Name = "grbConnectionConfiguration"
        Me.grbConnectionConfiguration.Size = New System.Drawing.Size(238, 142)
        Me.grbConnectionConfiguration.TabIndex = 8
        Me.grbConnectionConfiguration.TabStop = False
        Me.grbConnectionConfiguration.Text = "Connection"
        '
        'cmbConnectionConfigurationIPAddress
        '
        Me.cmbConnectionConfigurationIPAddress.FormattingEnabled = True
        Me.cmbConnectionConfigurationIPAddress.Location = New System.Drawing.Point(95, 66)
        Me.cmbConnectionConfigurationIPAddress.Name = "cmbConnectionConfigurationIPAddress"
        Me.cmbConnectionConfigurationIPAddress.Size = New System.Drawing.Size(121, 20)
        Me.cmbConnectionConfigurationIPAddress.TabIndex = 3
        '
        'txtConnectionConfigurationMemo
        '
        Me.txtConnectionConfigurationMemo.Location = New System.Drawing.Point(96, 109)
        Me.txtConnectionConfigurationMemo.Name = "txtConnectionConfigurationMemo"
        Me.txtConnectionConfigurationMemo.Size = New System.Drawing.Size(121, 21)
        Me.txtConnectionConfigurationMemo.TabIndex = 5
        '
        'txtConnectionConfigurationPortNum
        '
        Me.txtConnectionConfigurationPortNum.Location = New System.Drawing.Point(96, 87)
        Me.txtConnectionConfigurationPortNum.MaxLength = 4
        Me.txtConnectionConfigurationPortNum.Name = "txtConnectionConfigurationPortNum"
        Me.txtConnectionConfigurationPortNum.Size = New System.Drawing.Size(121, 21)
        Me.txtConnectionConfigurationPortNum.TabIndex = 4
        '
        'lblConnectionConfigurationMemo
        '
        Me.lblConnectionConfigurationMemo.AutoSize = True
        Me.lblConnectionConfigurationMemo.Location = New System.Drawing.Point(28, 112)
        Me.lblConnectionConfigurationMemo.Name = "lblConnectionConfigurationMemo"
        Me.lblConnectionConfigurationMemo.Size = New System.Drawing.Size(35, 12)
        Me.lblConnectionConfigurationMemo.TabIndex = 11
        Me.lblConnectionConfigurationMemo.Text = "Memo"
        '
        'lblConnectionConfigurationPortNum
        '
        Me.lblConnectionConfigurationPortNum.AutoSize = True
        Me.lblConnectionConfigurationPortNum.Location = New System.Drawing.Point(28, 90)
        Me.lblConnectionConfigurationPortNum.Name = "lblConnectionConfigurationPortNum"
        Me.lblConnectionConfigurationPortNum.Size = New System.Drawing.Size(26, 12)
        Me.lblConnectionConfigurationPortNum.TabIndex = 10
        Me.lblConnectionConfigurationPortNum.Text = "Port"
        '
        'lblConnectionConfigurationIPAddress
        '
        Me.lblConnectionConfigurationIPAddress.AutoSize = True
        Me.lblConnectionConfigurationIPAddress.Location = New System.Drawing.Point(28, 69)
        Me.lblConnectionConfigurationIPAddress.Name = "lblConnectionConfigurationIPAddress"
        Me.lblConnectionConfigurationIPAddress.Size = New System.Drawing.Size(61, 12)
        Me.lblConnectionConfigurationIPAddress.TabIndex = 9
        Me.lblConnectionConfigurationIPAddress.Text = "IP Address"
        '
        'radConnectionConfigurationWLAN
        '
        Me.radConnectionConfigurationWLAN.AutoSize = True
        Me.radConnectionConfigurationWLAN.Location = New System.Drawing.Point(14, 41)
        Me.radConnectionConfigurationWLAN.Name = "radConnectionConfigurationWLAN"
        Me.radConnectionConfigurationWLAN.Size = New System.Drawing.Size(54, 16)
        Me.radConnectionConfigurationWLAN.TabIndex = 2
        Me.radConnectionConfigurationWLAN.TabStop = True
        Me.radConnectionConfigurationWLAN.Text = "WLAN"
        Me.radConnectionConfigurationWLAN.UseVisualStyleBackColor = True
        '
        'radConnectionConfigurationUSB
        '
        Me.radConnectionConfigurationUSB.AutoSize = True
        Me.radConnectionConfigurationUSB.Location = New System.Drawing.Point(14, 19)
        Me.radConnectionConfigurationUSB.Name = "radConnectionConfigurationUSB"
        Me.radConnectionConfigurationUSB.Size = New System.Drawing.Size(46, 16)
        Me.radConnectionConfigurationUSB.TabIndex = 1
        Me.radConnectionConfigurationUSB.TabStop = True
        Me.radConnectionConfigurationUSB.Text = "USB"
        Me.radConnectionConfigurationUSB.UseVisualStyleBackColor = True
        '
        'frmConnectionConfiguration
        '
        Me.AcceptButton = Me.btnConnectionConfigurationOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnConnectionConfigurationCancel
        Me.ClientSize = New System.Drawing.Size(345, 166)
        Me.Controls.Add(Me.grbConnectionConfiguration)
        Me.Controls.Add(Me.btnConnectionConfigurationCancel)
        Me.Controls.Add(Me.btnConnectionConfigurationOK)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmConnectionConfiguration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Connection Configuration"
        Me.grbConnectionConfiguration.ResumeLayout(False)
        Me.grbConnectionConfiguration.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnConnectionConfigurationOK As System.Windows.Forms.Button
    Friend WithEvents btnConnectionConfigurationCancel As System.Windows.Forms.Button
    Friend WithEvents grbConnectionConfiguration As System.Windows.Forms.GroupBox
    Friend WithEvents cmbConnectionConfigurationIPAddress As System.Windows.Forms.ComboBox
    Friend WithEvents txtConnectionConfigurationMemo As System.Windows.Forms.TextBox
    Friend WithEvents txtConnectionConfigurationPortNum As System.Windows.Forms.TextBox
    Friend WithEvents lblConnectionConfigurationMemo As System.Windows.Forms.Label
    Friend WithEvents lblConnectionConfigurationPortNum As System.Windows.Forms.Label
    Friend WithEvents lblConnectionConfigurationIPAddress As System.Windows.Forms.Label
    Friend WithEvents radConnectionConfigurationWLAN As System.Windows.Forms.RadioButton
    Friend WithEvents radConnectionConfigurationUSB As System.Windows.Forms.RadioButton
End Class
