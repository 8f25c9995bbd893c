<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelectCurrentConfigurationFile
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSelectCurrentConfigurationFile))
        Me.lstSelectCurrentConfigurationFile = New System.Windows.Forms.ListBox
        Me.btnSelectCurrentConfigurationFileSelect = New System.Windows.Forms.Button
        Me.btnSelectCurrentConfigurationFileCancel = New System.Windows.Forms.Button
        Me.lblSelectCurrentConfigurationFileCurrent = New System.Windows.Forms.Label
        Me.txtSelectCurrentConfigurationFileName = New System.Windows.Forms.TextBox
        Me.lblSelectCurrentConfigurationFileList = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lstSelectCurrentConfigurationFile
        '
        Me.lstSelectCurrentConfigurationFile.FormattingEnabled = True
        Me.lstSelectCurrentConfigurationFile.ItemHeight = 12
        Me.lstSelectCurrentConfigurationFile.Location = New System.Drawing.Point(12, 72)
        Me.lstSelectCurrentConfigurationFile.Name = "lstSelectCurrentConfigurationFile"
        Me.lstSelectCurrentConfigurationFile.Size = New System.Drawing.Size(305, 232)
        Me.lstSelectCurrentConfigurationFile.TabIndex = 1
        '
        'btnSelectCurrentConfigurationFileSelect
        '
        Me.btnSelectCurrentConfigurationFileSelect.Location = New System.Drawing.Point(117, 313)
        Me.btnSelectCurrentConfigurationFileSelect.Name = "btnSelectCurrentConfigurationFileSelect"
        Me.btnSelectCurrentConfigurationFileSelect.Size = New System.Drawing.Size(97, 28)
        Me.btnSelectCurrentConfigurationFileSelect.TabIndex = 2
        Me.btnSelectCurrentConfigurationFileSelect.Text = "Select"
        Me.btnSelectCurrentConfigurationFileSelect.UseVisualStyleBackColor = True
        '
        'btnSelectCurrentConfigurationFileCancel
        '
        Me.btnSelectCurrentConfigurationFileCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSelectCurrentConfigurationFileCancel.Location = New System.Drawing.Point(220, 313)
        Me.btnSelectCurrentConfigurationFileCancel.Name = "btnSelectCurrentConfigurationFileCancel"
        Me.btnSelectCurrentConfigurationFileCancel.Size = New System.Drawing.Size(97, 28)
        Me.btnSelectCurrentConfigurationFileCancel.TabIndex = 3
        Me.btnSelectCurrentConfigurationFileCancel.Text = "Cancel"
        Me.btnSelectCurrentConfigurationFileCancel.UseVisualStyleBackColor = True
        '
        'lblSelectCurrentConfigurationFileCurrent
        '
        Me.lblSelectCurrentConfigurationFileCurrent.AutoSize = True
        Me.lblSelectCurrentConfigurationFileCurrent.Location = New System.Drawing.Point(10, 11)
        Me.lblSelectCurrentConfigurationFileCurrent.Name = "lblSelectCurrentConfigurationFileCurrent"
        Me.lblSelectCurrentConfigurationFileCurrent.Size = New System.Drawing.Size(138, 12)
        Me.lblSelectCurrentConfigurationFileCurrent.TabIndex = 4
        Me.lblSelectCurrentConfigurationFileCurrent.Text = "Current Configuration File"
        '
        'txtSelectCurrentConfigurationFileName
        '
        Me.txtSelectCurrentConfigurationFileName.Location = New System.Drawing.Point(12, 27)
        Me.txtSelectCurrentConfigurationFileName.Name = "txtSelectCurrentConfigurationFileName"
        Me.txtSelectCurrentConfigurationFileName.ReadOnly = True
        Me.txtSelectCurrentConfigurationFileName.Size = New System.Drawing.Size(305, 21)
        Me.txtSelectCurrentConfigurationFileName.TabIndex = 5
        '
        'lblSelectCurrentConfigurationFileList
        '
        Me.lblSelectCurrentConfigurationFileList.AutoSize = True
        Me.lblSelectCurrentConfigurationFileList.Location = New System.Drawing.Point(12, 56)
        Me.lblSelectCurrentConfigurationFileList.Name = "lblSelectCurrentConfigurationFileList"
        Me.lblSelectCurrentConfigurationFileList.Size = New System.Drawing.Size(119, 12)
        Me.lblSelectCurrentConfigurationFileList.TabIndex = 6
        Me.lblSelectCurrentConfigurationFileList.Text = "Configuration File List"
        '
        'frmSelectCurrentConfigurationFile
        '
        Me.AcceptButton = Me.btnSelectCurrentConfigurationFileSelect
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnSelectCurrentConfigurationFileCancel
        Me.ClientSize = New System.Drawing.Size(329, 353)
        Me.Controls.Add(Me.txtSelectCurrentConfigurationFileName)
        Me.Controls.Add(Me.lblSelectCurrentConfigurationFileList)
        Me.Controls.Add(Me.lblSelectCurrentConfigurationFileCurrent)
        Me.Controls.Add(Me.lstSelectCurrentConfigurationFile)
        Me.Controls.Add(Me.btnSelectCurrentConfigurationFileCancel)
        Me.Controls.Add(Me.btnSelectCurrentConfigurationFileSelect)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSelectCurrentConfigurationFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Current Configuration File"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstSelectCurrentConfigurationFile As System.Windows.Forms.ListBox
    Friend WithEvents btnSelectCurrentConfigurationFileSelect As System.Windows.Forms.Button
    Friend WithEvents btnSelectCurrentConfigurationFileCancel As System.Windows.Forms.Button
    Friend WithEvents lblSelectCurrentConfigurationFileCurrent As System.Windows.Forms.Label
    Friend WithEvents txtSelectCurrentConfigurationFileName As System.Windows.Forms.TextBox
    Friend WithEvents lblSelectCurrentConfigurationFileList As System.Windows.Forms.Label
End Class
