<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLoadConfigurationFile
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLoadConfigurationFile))
        Me.btnLoadConfigurationFileLoad = New System.Windows.Forms.Button()
        Me.lstLoadConfigurationFile = New System.Windows.Forms.ListBox()
        Me.btnLoadConfigurationFileCancel = New System.Windows.Forms.Button()
        Me.lblLoadConfigurationFileFileList = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnLoadConfigurationFileLoad
        '
        Me.btnLoadConfigurationFileLoad.Location = New System.Drawing.Point(117, 313)
        Me.btnLoadConfigurationFileLoad.Name = "btnLoadConfigurationFileLoad"
        Me.btnLoadConfigurationFileLoad.Size = New System.Drawing.Size(97, 28)
        Me.btnLoadConfigurationFileLoad.TabIndex = 2
        Me.btnLoadConfigurationFileLoad.Text = "Load"
        Me.btnLoadConfigurationFileLoad.UseVisualStyleBackColor = True
        '
        'lstLoadConfigurationFile
        '
        Me.lstLoadConfigurationFile.FormattingEnabled = True
        Me.lstLoadConfigurationFile.ItemHeight = 12
        Me.lstLoadConfigurationFile.Location = New System.Drawing.Point(12, 24)
        Me.lstLoadConfigurationFile.Name = "lstLoadConfigurationFile"
        Me.lstLoadConfigurationFile.Size = New System.Drawing.Size(305, 280)
        Me.lstLoadConfigurationFile.TabIndex = 1
        '
        'btnLoadConfigurationFileCancel
        '
        Me.btnLoadConfigurationFileCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnLoadConfigurationFileCancel.Location = New System.Drawing.Point(220, 313)
        Me.btnLoadConfigurationFileCancel.Name = "btnLoadConfigurationFileCancel"
        Me.btnLoadConfigurationFileCancel.Size = New System.Drawing.Size(97, 28)
        Me.btnLoadConfigurationFileCancel.TabIndex = 3
        Me.btnLoadConfigurationFileCancel.Text = "Cancel"
        Me.btnLoadConfigurationFileCancel.UseVisualStyleBackColor = True
        '
        'lblLoadConfigurationFileFileList
        '
        Me.lblLoadConfigurationFileFileList.AutoSize = True
        Me.lblLoadConfigurationFileFileList.Location = New System.Drawing.Point(12, 9)
        Me.lblLoadConfigurationFileFileList.Name = "lblLoadConfigurationFileFileList"
        Me.lblLoadConfigurationFileFileList.Size = New System.Drawing.Size(119, 12)
        Me.lblLoadConfigurationFileFileList.TabIndex = 4
        Me.lblLoadConfigurationFileFileList.Text = "Configuration File List"
        '
        'frmLoadConfigurationFile
        '
        Me.AcceptButton = Me.btnLoadConfigurationFileLoad
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnLoadConfigurationFileCancel
        Me.ClientSize = New System.Drawing.Size(329, 353)
        Me.Controls.Add(Me.lblLoadConfigurationFileFileList)
        Me.Controls.Add(Me.lstLoadConfigurationFile)
        Me.Controls.Add(Me.btnLoadConfigurationFileCancel)
        Me.Controls.Add(Me.btnLoadConfigurationFileLoad)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLoadConfigurationFile"
        Me.Text = "Load Configuration File"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnLoadConfigurationFileLoad As System.Windows.Forms.Button
    Friend WithEvents lstLoadConfigurationFile As System.Windows.Forms.ListBox
    Friend WithEvents btnLoadConfigurationFileCancel As System.Windows.Forms.Button
    Friend WithEvents lblLoadConfigurationFileFileList As System.Windows.Forms.Label
End Class
