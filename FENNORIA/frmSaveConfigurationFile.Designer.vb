<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaveConfigurationFile
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSaveConfigurationFile))
        Me.btnSaveConfigurationFileSave = New System.Windows.Forms.Button
        Me.txtSaveConfigurationFileName = New System.Windows.Forms.TextBox
        Me.btnSaveConfigurationFileCancel = New System.Windows.Forms.Button
        Me.lstSaveConfigurationFile = New System.Windows.Forms.ListBox
        Me.lblSaveConfigurationFileFileList = New System.Windows.Forms.Label
        Me.lblSaveConfigurationFileFileName = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'btnSaveConfigurationFileSave
        '
        Me.btnSaveConfigurationFileSave.Location = New System.Drawing.Point(117, 345)
        Me.btnSaveConfigurationFileSave.Name = "btnSaveConfigurationFileSave"
        Me.btnSaveConfigurationFileSave.Size = New System.Drawing.Size(97, 28)
        Me.btnSaveConfigurationFileSave.TabIndex = 3
        Me.btnSaveConfigurationFileSave.Text = "Save"
        Me.btnSaveConfigurationFileSave.UseVisualStyleBackColor = True
        '
        'txtSaveConfigurationFileName
        '
        Me.txtSaveConfigurationFileName.Location = New System.Drawing.Point(10, 24)
        Me.txtSaveConfigurationFileName.Name = "txtSaveConfigurationFileName"
        Me.txtSaveConfigurationFileName.Size = New System.Drawing.Size(307, 21)
        Me.txtSaveConfigurationFileName.TabIndex = 1
        '
        'btnSaveConfigurationFileCancel
        '
        Me.btnSaveConfigurationFileCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSaveConfigurationFileCancel.Location = New System.Drawing.Point(220, 345)
        Me.btnSaveConfigurationFileCancel.Name = "btnSaveConfigurationFileCancel"
        Me.btnSaveConfigurationFileCancel.Size = New System.Drawing.Size(97, 28)
        Me.btnSaveConfigurationFileCancel.TabIndex = 4
        Me.btnSaveConfigurationFileCancel.Text = "Cancel"
        Me.btnSaveConfigurationFileCancel.UseVisualStyleBackColor = True
        '
        'lstSaveConfigurationFile
        '
        Me.lstSaveConfigurationFile.FormattingEnabled = True
        Me.lstSaveConfigurationFile.ItemHeight = 12
        Me.lstSaveConfigurationFile.Location = New System.Drawing.Point(12, 64)
        Me.lstSaveConfigurationFile.Name = "lstSaveConfigurationFile"
        Me.lstSaveConfigurationFile.Size = New System.Drawing.Size(305, 268)
        Me.lstSaveConfigurationFile.TabIndex = 2
        '
        'lblSaveConfigurationFileFileList
        '
        Me.lblSaveConfigurationFileFileList.AutoSize = True
        Me.lblSaveConfigurationFileFileList.Location = New System.Drawing.Point(12, 49)
        Me.lblSaveConfigurationFileFileList.Name = "lblSaveConfigurationFileFileList"
        Me.lblSaveConfigurationFileFileList.Size = New System.Drawing.Size(119, 12)
        Me.lblSaveConfigurationFileFileList.TabIndex = 6
        Me.lblSaveConfigurationFileFileList.Text = "Configuration File List"
        '
        'lblSaveConfigurationFileFileName
        '
        Me.lblSaveConfigurationFileFileName.AutoSize = True
        Me.lblSaveConfigurationFileFileName.Location = New System.Drawing.Point(12, 9)
        Me.lblSaveConfigurationFileFileName.Name = "lblSaveConfigurationFileFileName"
        Me.lblSaveConfigurationFileFileName.Size = New System.Drawing.Size(57, 12)
        Me.lblSaveConfigurationFileFileName.TabIndex = 5
        Me.lblSaveConfigurationFileFileName.Text = "File Name"
        '
        'frmSaveConfigurationFile
        '
        Me.AcceptButton = Me.btnSaveConfigurationFileSave
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnSaveConfigurationFileCancel
        Me.ClientSize = New System.Drawing.Size(329, 385)
        Me.Controls.Add(Me.lblSaveConfigurationFileFileName)
        Me.Controls.Add(Me.lblSaveConfigurationFileFileList)
        Me.Controls.Add(Me.lstSaveConfigurationFile)
        Me.Controls.Add(Me.txtSaveConfigurationFileName)
        Me.Controls.Add(Me.btnSaveConfigurationFileCancel)
        Me.Controls.Add(Me.btnSaveConfigurationFileSave)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSaveConfigurationFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Save Configuration File"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnSaveConfigurationFileSave As System.Windows.Forms.Button
    Friend WithEvents txtSaveConfigurationFileName As System.Windows.Forms.TextBox
    Friend WithEvents btnSaveConfigurationFileCancel As System.Windows.Forms.Button
    Friend WithEvents lstSaveConfigurationFile As System.Windows.Forms.ListBox
    Friend WithEvents lblSaveConfigurationFileFileList As System.Windows.Forms.Label
    Friend WithEvents lblSaveConfigurationFileFileName As System.Windows.Forms.Label
End Class
