<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurgeLogFile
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurgeLogFile))
        Me.btnPurgeLogFileCancel = New System.Windows.Forms.Button()
        Me.btnPurgeLogFilePurge = New System.Windows.Forms.Button()
        Me.tvPurgeLogFile = New System.Windows.Forms.TreeView()
        Me.ilstPurgeLogFileOne = New System.Windows.Forms.ImageList(Me.components)
        Me.lblPurgeLogFilefileList = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnPurgeLogFileCancel
        '
        Me.btnPurgeLogFileCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPurgeLogFileCancel.Location = New System.Drawing.Point(333, 397)
        Me.btnPurgeLogFileCancel.Name = "btnPurgeLogFileCancel"
        Me.btnPurgeLogFileCancel.Size = New System.Drawing.Size(97, 28)
        Me.btnPurgeLogFileCancel.TabIndex = 3
        Me.btnPurgeLogFileCancel.Text = "Cancel"
        Me.btnPurgeLogFileCancel.UseVisualStyleBackColor = True
        '
        'btnPurgeLogFilePurge
        '
        Me.btnPurgeLogFilePurge.Location = New System.Drawing.Point(230, 397)
        Me.btnPurgeLogFilePurge.Name = "btnPurgeLogFilePurge"
        Me.btnPurgeLogFilePurge.Size = New System.Drawing.Size(97, 28)
        Me.btnPurgeLogFilePurge.TabIndex = 2
        Me.btnPurgeLogFilePurge.Text = "Purge"
        Me.btnPurgeLogFilePurge.UseVisualStyleBackColor = True
        '
        'tvPurgeLogFile
        '
        Me.tvPurgeLogFile.CheckBoxes = True
        Me.tvPurgeLogFile.ImageIndex = 0
        Me.tvPurgeLogFile.ImageList = Me.ilstPurgeLogFileOne
        Me.tvPurgeLogFile.Location = New System.Drawing.Point(12, 28)
        Me.tvPurgeLogFile.Name = "tvPurgeLogFile"
        Me.tvPurgeLogFile.SelectedImageIndex = 0
        Me.tvPurgeLogFile.Size = New System.Drawing.Size(418, 360)
        Me.tvPurgeLogFile.TabIndex = 1
        '
        'ilstPurgeLogFileOne
        '
        Me.ilstPurgeLogFileOne.ImageStream = CType(resources.GetObject("ilstPurgeLogFileOne.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilstPurgeLogFileOne.TransparentColor = System.Drawing.Color.Transparent
        Me.ilstPurgeLogFileOne.Images.SetKeyName(0, "close.ico")
        Me.ilstPurgeLogFileOne.Images.SetKeyName(1, "open.ico")
        Me.ilstPurgeLogFileOne.Images.SetKeyName(2, "text.ico")
        Me.ilstPurgeLogFileOne.Images.SetKeyName(3, "netimpress_air.ico")
        '
        'lblPurgeLogFilefileList
        '
        Me.lblPurgeLogFilefileList.AutoSize = True
        Me.lblPurgeLogFilefileList.Location = New System.Drawing.Point(10, 13)
        Me.lblPurgeLogFilefileList.Name = "lblPurgeLogFilefileList"
        Me.lblPurgeLogFilefileList.Size = New System.Drawing.Size(69, 12)
        Me.lblPurgeLogFilefileList.TabIndex = 4
        Me.lblPurgeLogFilefileList.Text = "Log File List"
        '
        'frmPurgeLogFile
        '
        Me.AcceptButton = Me.btnPurgeLogFilePurge
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnPurgeLogFileCancel
        Me.ClientSize = New System.Drawing.Size(442, 437)
        Me.Controls.Add(Me.lblPurgeLogFilefileList)
        Me.Controls.Add(Me.btnPurgeLogFileCancel)
        Me.Controls.Add(Me.btnPurgeLogFilePurge)
        Me.Controls.Add(Me.tvPurgeLogFile)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPurgeLogFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Purge Log File"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnPurgeLogFileCancel As System.Windows.Forms.Button
    Friend WithEvents btnPurgeLogFilePurge As System.Windows.Forms.Button
    Friend WithEvents tvPurgeLogFile As System.Windows.Forms.TreeView
    Friend WithEvents ilstPurgeLogFileOne As System.Windows.Forms.ImageList
    Friend WithEvents lblPurgeLogFilefileList As System.Windows.Forms.Label
End Class
