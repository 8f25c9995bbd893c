<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReadLoggerLicense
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmReadLoggerLicense))
        Me.btnReadLoggerLicenseSaveTextfile = New System.Windows.Forms.Button
        Me.btnReadLoggerLicenseOK = New System.Windows.Forms.Button
        Me.dlgSaveLicense = New System.Windows.Forms.SaveFileDialog
        Me.lstReadLoggerLicense = New System.Windows.Forms.ListView
        Me.lstReadLoggerLicenseLiscense = New System.Windows.Forms.ColumnHeader
        Me.lstReadLoggerLicenseSerialNumber = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'btnReadLoggerLicenseSaveTextfile
        '
        Me.btnReadLoggerLicenseSaveTextfile.Location = New System.Drawing.Point(12, 202)
        Me.btnReadLoggerLicenseSaveTextfile.Name = "btnReadLoggerLicenseSaveTextfile"
        Me.btnReadLoggerLicenseSaveTextfile.Size = New System.Drawing.Size(245, 30)
        Me.btnReadLoggerLicenseSaveTextfile.TabIndex = 2
        Me.btnReadLoggerLicenseSaveTextfile.Text = "Save Textfile"
        Me.btnReadLoggerLicenseSaveTextfile.UseVisualStyleBackColor = True
        '
        'btnReadLoggerLicenseOK
        '
        Me.btnReadLoggerLicenseOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnReadLoggerLicenseOK.Location = New System.Drawing.Point(12, 238)
        Me.btnReadLoggerLicenseOK.Name = "btnReadLoggerLicenseOK"
        Me.btnReadLoggerLicenseOK.Size = New System.Drawing.Size(245, 30)
        Me.btnReadLoggerLicenseOK.TabIndex = 3
        Me.btnReadLoggerLicenseOK.Text = "OK"
        Me.btnReadLoggerLicenseOK.UseVisualStyleBackColor = True
        '
        'lstReadLoggerLicense
        '
        Me.lstReadLoggerLicense.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.lstReadLoggerLicenseLiscense, Me.lstReadLoggerLicenseSerialNumber})
        Me.lstReadLoggerLicense.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstReadLoggerLicense.FullRowSelect = True
        Me.lstReadLoggerLicense.Location = New System.Drawing.Point(12, 12)
        Me.lstReadLoggerLicense.Name = "lstReadLoggerLicense"
        Me.lstReadLoggerLicense.Size = New System.Drawing.Size(245, 184)
        Me.lstReadLoggerLicense.TabIndex = 1
        Me.lstReadLoggerLicense.UseCompatibleStateImageBehavior = False
        Me.lstReadLoggerLicense.View = System.Windows.Forms.View.Details
        '
        'lstReadLoggerLicenseLiscense
        '
        Me.lstReadLoggerLicenseLiscense.Text = "License"
        Me.lstReadLoggerLicenseLiscense.Width = 100
        '
        'lstReadLoggerLicenseSerialNumber
        '
        Me.lstReadLoggerLicenseSerialNumber.Text = "Serial No."
        Me.lstReadLoggerLicenseSerialNumber.Width = 100
        '
        'frmReadLoggerLicense
        '
        Me.AcceptButton = Me.btnReadLoggerLicenseOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnReadLoggerLicenseOK
        Me.ClientSize = New System.Drawing.Size(269, 278)
        Me.Controls.Add(Me.lstReadLoggerLicense)
        Me.Controls.Add(Me.btnReadLoggerLicenseOK)
        Me.Controls.Add(Me.btnReadLoggerLicenseSaveTextfile)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmReadLoggerLicense"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Read Logger License"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnReadLoggerLicenseSaveTextfile As System.Windows.Forms.Button
    Friend WithEvents btnReadLoggerLicenseOK As System.Windows.Forms.Button
    Friend WithEvents dlgSaveLicense As System.Windows.Forms.SaveFileDialog
    Friend WithEvents lstReadLoggerLicense As System.Windows.Forms.ListView
    Friend WithEvents lstReadLoggerLicenseLiscense As System.Windows.Forms.ColumnHeader
    Friend WithEvents lstReadLoggerLicenseSerialNumber As System.Windows.Forms.ColumnHeader
End Class
