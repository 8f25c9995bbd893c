<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurgeConfigurationFile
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurgeConfigurationFile))
        Me.lstPurgeConfigurationFile = New System.Windows.Forms.ListBox()
        Me.btnPurgeConfigurationFilePurge = New System.Windows.Forms.Button()
        Me.btnPurgeConfigurationFileCancel = New System.Windows.Forms.Button()
        Me.lblPurgeConfigurationFileFileList = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lstPurgeConfigurationFile
        '
        Me.lstPurgeConfigurationFile.FormattingEnabled = True
        Me.lstPurgeConfigurationFile.ItemHeight = 12
        Me.lstPurgeConfigurationFile.Location = New System.Drawing.Point(12, 24)
        Me.lstPurgeConfigurationFile.Name = "lstPurgeConfigurationFile"
        Me.lstPurgeConfigurationFile.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstPurgeConfigurationFile.Size = New System.Drawing.Size(305, 280)
        Me.lstPurgeConfigurationFile.TabIndex = 1
        '
        'btnPurgeConfigurationFilePurge
        '
        Me.btnPurgeConfigurationFilePurge.Location = New System.Drawing.Point(117, 313)
        Me.btnPurgeConfigurationFilePurge.Name = "btnPurgeConfigurationFilePurge"
        Me.btnPurgeConfigurationFilePurge.Size = New System.Drawing.Size(97, 28)
        Me.btnPurgeConfigurationFilePurge.TabIndex = 2
        Me.btnPurgeConfigurationFilePurge.Text = "Purge"
        Me.btnPurgeConfigurationFilePurge.UseVisualStyleBackColor = True
        '
        'btnPurgeConfigurationFileCancel
        '
        Me.btnPurgeConfigurationFileCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPurgeConfigurationFileCancel.Location = New System.Drawing.Point(220, 313)
        Me.btnPurgeConfigurationFileCancel.Name = "btnPurgeConfigurationFileCancel"
        Me.btnPurgeConfigurationFileCancel.Size = New System.Drawing.Size(97, 28)
        Me.btnPurgeConfigurationFileCancel.TabIndex = 3
        Me.btnPurgeConfigurationFileCancel.Text = "Cancel"
        Me.btnPurgeConfigurationFileCancel.UseVisualStyleBackColor = True
        '
        'lblPurgeConfigurationFileFileList
        '
        Me.lblPurgeConfigurationFileFileList.AutoSize = True
        Me.lblPurgeConfigurationFileFileList.Location = New System.Drawing.Point(12, 9)
        Me.lblPurgeConfigurationFileFileList.Name = "lblPurgeConfigurationFileFileList"
        Me.lblPurgeConfigurationFileFileList.Size = New System.Drawing.Size(119, 12)
        Me.lblPurgeConfigurationFileFileList.TabIndex = 4
        Me.lblPurgeConfigurationFileFileList.Text = "Configuration File List"
        '
        'frmPurgeConfigurationFile
        '
        Me.AcceptButton = Me.btnPurgeConfigurationFilePurge
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnPurgeConfigurationFileCancel
        Me.ClientSize = New System.Drawing.Size(329, 353)
        Me.Controls.Add(Me.lblPurgeConfigurationFileFileList)
        Me.Controls.Add(Me.lstPurgeConfigurationFile)
        Me.Controls.Add(Me.btnPurgeConfigurationFileCancel)
        Me.Controls.Add(Me.btnPurgeConfigurationFilePurge)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPurgeConfigurationFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Purge Configuration File"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstPurgeConfigurationFile As System.Windows.Forms.ListBox
    Friend WithEvents btnPurgeConfigurationFilePurge As System.Windows.Forms.Button
    Friend WithEvents btnPurgeConfigurationFileCancel As System.Windows.Forms.Button
    Friend WithEvents lblPurgeConfigurationFileFileList As System.Windows.Forms.Label
End Class
