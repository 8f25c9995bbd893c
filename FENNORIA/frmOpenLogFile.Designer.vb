<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOpenLogFile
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
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOpenLogFile))
        Me.btnOpenLogFileOpen = New System.Windows.Forms.Button()
        Me.btnOpenLogFileCancel = New System.Windows.Forms.Button()
        Me.tvOpenLogFileOne = New System.Windows.Forms.TreeView()
        Me.ilstOpenLogFileOne = New System.Windows.Forms.ImageList(Me.components)
        Me.lblOpenLogFilefileList = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'btnOpenLogFileOpen
        '
        Me.btnOpenLogFileOpen.Location = New System.Drawing.Point(230, 413)
        Me.btnOpenLogFileOpen.Name = "btnOpenLogFileOpen"
        Me.btnOpenLogFileOpen.Size = New System.Drawing.Size(97, 28)
        Me.btnOpenLogFileOpen.TabIndex = 4
        Me.btnOpenLogFileOpen.Text = "Open"
        Me.btnOpenLogFileOpen.UseVisualStyleBackColor = True
        '
        'btnOpenLogFileCancel
        '
        Me.btnOpenLogFileCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOpenLogFileCancel.Location = New System.Drawing.Point(333, 413)
        Me.btnOpenLogFileCancel.Name = "btnOpenLogFileCancel"
        Me.btnOpenLogFileCancel.Size = New System.Drawing.Size(97, 28)
        Me.btnOpenLogFileCancel.TabIndex = 5
        Me.btnOpenLogFileCancel.Text = "Cancel"
        Me.btnOpenLogFileCancel.UseVisualStyleBackColor = True
        '
        'tvOpenLogFileOne
        '
        Me.tvOpenLogFileOne.HideSelection = False
        Me.tvOpenLogFileOne.ImageIndex = 0
        Me.tvOpenLogFileOne.ImageList = Me.ilstOpenLogFileOne
        Me.tvOpenLogFileOne.Location = New System.Drawing.Point(12, 24)
        Me.tvOpenLogFileOne.Name = "tvOpenLogFileOne"
        Me.tvOpenLogFileOne.SelectedImageIndex = 0
        Me.tvOpenLogFileOne.Size = New System.Drawing.Size(418, 379)
        Me.tvOpenLogFileOne.TabIndex = 2
        '
        'ilstOpenLogFileOne
        '
        Me.ilstOpenLogFileOne.ImageStream = CType(resources.GetObject("ilstOpenLogFileOne.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ilstOpenLogFileOne.TransparentColor = System.Drawing.Color.Transparent
        Me.ilstOpenLogFileOne.Images.SetKeyName(0, "close.ico")
        Me.ilstOpenLogFileOne.Images.SetKeyName(1, "open.ico")
        Me.ilstOpenLogFileOne.Images.SetKeyName(2, "text.ico")
        Me.ilstOpenLogFileOne.Images.SetKeyName(3, "netimpress_air.ico")
        '
        'lblOpenLogFilefileList
        '
        Me.lblOpenLogFilefileList.AutoSize = True
        Me.lblOpenLogFilefileList.Location = New System.Drawing.Point(12, 9)
        Me.lblOpenLogFilefileList.Name = "lblOpenLogFilefileList"
        Me.lblOpenLogFilefileList.Size = New System.Drawing.Size(69, 12)
        Me.lblOpenLogFilefileList.TabIndex = 6
        Me.lblOpenLogFilefileList.Text = "Log File List"
        '
        'frmOpenLogFile
        '
        Me.AcceptButton = Me.btnOpenLogFileOpen
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnOpenLogFileCancel
        Me.ClientSize = New System.Drawing.Size(442, 453)
        Me.Controls.Add(Me.lblOpenLogFilefileList)
        Me.Controls.Add(Me.btnOpenLogFileCancel)
        Me.Controls.Add(Me.btnOpenLogFileOpen)
        Me.Controls.Add(Me.tvOpenLogFileOne)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOpenLogFile"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOpenLogFileOpen As System.Windows.Forms.Button
    Friend WithEvents btnOpenLogFileCancel As System.Windows.Forms.Button
    Friend WithEvents tvOpenLogFileOne As System.Windows.Forms.TreeView
    Friend WithEvents ilstOpenLogFileOne As System.Windows.Forms.ImageList
    Friend WithEvents lblOpenLogFilefileList As System.Windows.Forms.Label

End Class
