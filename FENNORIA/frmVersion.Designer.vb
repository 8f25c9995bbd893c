<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVersion
    Inherits System.Windows.Forms.Form

    'form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVersion))
        Me.lblAZ992Version = New System.Windows.Forms.Label
        Me.btnAZ992VersionOK = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblAZ992Version
        '
        Me.lblAZ992Version.AutoSize = True
        Me.lblAZ992Version.Location = New System.Drawing.Point(38, 31)
        Me.lblAZ992Version.Name = "lblAZ992Version"
        Me.lblAZ992Version.Size = New System.Drawing.Size(176, 36)
        Me.lblAZ992Version.TabIndex = 2
        Me.lblAZ992Version.Text = "FENNORIA Version X.xx" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Copyright(c) 2015" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "SYVAREL CORPORATION."
        '
        'btnAZ992VersionOK
        '
        Me.btnAZ992VersionOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAZ992VersionOK.Location = New System.Drawing.Point(279, 99)
        Me.btnAZ992VersionOK.Name = "btnAZ992VersionOK"
        Me.btnAZ992VersionOK.Size = New System.Drawing.Size(75, 23)
        Me.btnAZ992VersionOK.TabIndex = 1
        Me.btnAZ992VersionOK.Text = "OK"
        Me.btnAZ992VersionOK.UseVisualStyleBackColor = True
        '
        'frmVersion
        '
        Me.AcceptButton = Me.btnAZ992VersionOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnAZ992VersionOK
        Me.ClientSize = New System.Drawing.Size(366, 134)
        Me.Controls.Add(Me.btnAZ992VersionOK)
        Me.Controls.Add(Me.lblAZ992Version)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVersion"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FENNORIA Version"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblAZ992Version As System.Windows.Forms.Label
    Friend WithEvents btnAZ992VersionOK As System.Windows.Forms.Button
End Class
