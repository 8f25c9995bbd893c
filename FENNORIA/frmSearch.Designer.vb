<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSearch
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSearch))
        Me.txtSearchCanID = New System.Windows.Forms.TextBox
        Me.lblSearchCanID = New System.Windows.Forms.Label
        Me.lblSearchIDFormat = New System.Windows.Forms.Label
        Me.lblSearchChannel = New System.Windows.Forms.Label
        Me.cmbSearchIDFormat = New System.Windows.Forms.ComboBox
        Me.cmbSearchChannel = New System.Windows.Forms.ComboBox
        Me.lblSearchTxRx = New System.Windows.Forms.Label
        Me.cmbSearchTxRx = New System.Windows.Forms.ComboBox
        Me.cmbSearchMessageType = New System.Windows.Forms.ComboBox
        Me.lblSearchMessageType = New System.Windows.Forms.Label
        Me.lblSearchCanData = New System.Windows.Forms.Label
        Me.txtSearchCanData = New System.Windows.Forms.TextBox
        Me.btnSearchNext = New System.Windows.Forms.Button
        Me.btnSearchPrev = New System.Windows.Forms.Button
        Me.btnSearchCancel = New System.Windows.Forms.Button
        Me.lblSearchIDMask = New System.Windows.Forms.Label
        Me.txtSearchIDMask = New System.Windows.Forms.TextBox
        Me.lblSearchCanDataMask = New System.Windows.Forms.Label
        Me.txtSearchCanDataMask = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'txtSearchCanID
        '
        Me.txtSearchCanID.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSearchCanID.Location = New System.Drawing.Point(87, 66)
        Me.txtSearchCanID.MaxLength = 8
        Me.txtSearchCanID.Name = "txtSearchCanID"
        Me.txtSearchCanID.Size = New System.Drawing.Size(206, 21)
        Me.txtSearchCanID.TabIndex = 3
        '
        'lblSearchCanID
        '
        Me.lblSearchCanID.AutoSize = True
        Me.lblSearchCanID.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSearchCanID.Location = New System.Drawing.Point(12, 69)
        Me.lblSearchCanID.Name = "lblSearchCanID"
        Me.lblSearchCanID.Size = New System.Drawing.Size(16, 12)
        Me.lblSearchCanID.TabIndex = 14
        Me.lblSearchCanID.Text = "ID"
        '
        'lblSearchIDFormat
        '
        Me.lblSearchIDFormat.AutoSize = True
        Me.lblSearchIDFormat.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSearchIDFormat.Location = New System.Drawing.Point(12, 43)
        Me.lblSearchIDFormat.Name = "lblSearchIDFormat"
        Me.lblSearchIDFormat.Size = New System.Drawing.Size(53, 12)
        Me.lblSearchIDFormat.TabIndex = 13
        Me.lblSearchIDFormat.Text = "ID format"
        '
        'lblSearchChannel
        '
        Me.lblSearchChannel.AutoSize = True
        Me.lblSearchChannel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSearchChannel.Location = New System.Drawing.Point(12, 17)
        Me.lblSearchChannel.Name = "lblSearchChannel"
        Me.lblSearchChannel.Size = New System.Drawing.Size(46, 12)
        Me.lblSearchChannel.TabIndex = 12
        Me.lblSearchChannel.Text = "Channel"
        '
        'cmbSearchIDFormat
        '
        Me.cmbSearchIDFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchIDFormat.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSearchIDFormat.FormattingEnabled = True
        Me.cmbSearchIDFormat.Location = New System.Drawing.Point(87, 40)
        Me.cmbSearchIDFormat.Name = "cmbSearchIDFormat"
        Me.cmbSearchIDFormat.Size = New System.Drawing.Size(206, 20)
        Me.cmbSearchIDFormat.TabIndex = 2
        '
        'cmbSearchChannel
        '
        Me.cmbSearchChannel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchChannel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSearchChannel.FormattingEnabled = True
        Me.cmbSearchChannel.Location = New System.Drawing.Point(88, 14)
        Me.cmbSearchChannel.Name = "cmbSearchChannel"
        Me.cmbSearchChannel.Size = New System.Drawing.Size(205, 20)
        Me.cmbSearchChannel.TabIndex = 1
        '
        'lblSearchTxRx
        '
        Me.lblSearchTxRx.AutoSize = True
        Me.lblSearchTxRx.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSearchTxRx.Location = New System.Drawing.Point(12, 119)
        Me.lblSearchTxRx.Name = "lblSearchTxRx"
        Me.lblSearchTxRx.Size = New System.Drawing.Size(38, 12)
        Me.lblSearchTxRx.TabIndex = 16
        Me.lblSearchTxRx.Text = "Tx/Rx"
        '
        'cmbSearchTxRx
        '
        Me.cmbSearchTxRx.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchTxRx.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSearchTxRx.FormattingEnabled = True
        Me.cmbSearchTxRx.Location = New System.Drawing.Point(87, 116)
        Me.cmbSearchTxRx.Name = "cmbSearchTxRx"
        Me.cmbSearchTxRx.Size = New System.Drawing.Size(206, 20)
        Me.cmbSearchTxRx.TabIndex = 5
        '
        'cmbSearchMessageType
        '
        Me.cmbSearchMessageType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSearchMessageType.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmbSearchMessageType.FormattingEnabled = True
        Me.cmbSearchMessageType.Location = New System.Drawing.Point(87, 142)
        Me.cmbSearchMessageType.Name = "cmbSearchMessageType"
        Me.cmbSearchMessageType.Size = New System.Drawing.Size(206, 20)
        Me.cmbSearchMessageType.TabIndex = 6
        '
        'lblSearchMessageType
        '
        Me.lblSearchMessageType.AutoSize = True
        Me.lblSearchMessageType.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSearchMessageType.Location = New System.Drawing.Point(12, 145)
        Me.lblSearchMessageType.Name = "lblSearchMessageType"
        Me.lblSearchMessageType.Size = New System.Drawing.Size(30, 12)
        Me.lblSearchMessageType.TabIndex = 17
        Me.lblSearchMessageType.Text = "Type"
        '
        'lblSearchCanData
        '
        Me.lblSearchCanData.AutoSize = True
        Me.lblSearchCanData.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSearchCanData.Location = New System.Drawing.Point(12, 171)
        Me.lblSearchCanData.Name = "lblSearchCanData"
        Me.lblSearchCanData.Size = New System.Drawing.Size(29, 12)
        Me.lblSearchCanData.TabIndex = 18
        Me.lblSearchCanData.Text = "Data"
        '
        'txtSearchCanData
        '
        Me.txtSearchCanData.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSearchCanData.Location = New System.Drawing.Point(87, 168)
        Me.txtSearchCanData.Name = "txtSearchCanData"
        Me.txtSearchCanData.Size = New System.Drawing.Size(206, 21)
        Me.txtSearchCanData.TabIndex = 7
        '
        'btnSearchNext
        '
        Me.btnSearchNext.Location = New System.Drawing.Point(315, 12)
        Me.btnSearchNext.Name = "btnSearchNext"
        Me.btnSearchNext.Size = New System.Drawing.Size(103, 23)
        Me.btnSearchNext.TabIndex = 9
        Me.btnSearchNext.Text = "Search(Next)"
        Me.btnSearchNext.UseVisualStyleBackColor = True
        '
        'btnSearchPrev
        '
        Me.btnSearchPrev.Location = New System.Drawing.Point(315, 41)
        Me.btnSearchPrev.Name = "btnSearchPrev"
        Me.btnSearchPrev.Size = New System.Drawing.Size(103, 23)
        Me.btnSearchPrev.TabIndex = 10
        Me.btnSearchPrev.Text = "Search(Prev)"
        Me.btnSearchPrev.UseVisualStyleBackColor = True
        '
        'btnSearchCancel
        '
        Me.btnSearchCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSearchCancel.Location = New System.Drawing.Point(315, 70)
        Me.btnSearchCancel.Name = "btnSearchCancel"
        Me.btnSearchCancel.Size = New System.Drawing.Size(103, 23)
        Me.btnSearchCancel.TabIndex = 11
        Me.btnSearchCancel.Text = "Cancel"
        Me.btnSearchCancel.UseVisualStyleBackColor = True
        '
        'lblSearchIDMask
        '
        Me.lblSearchIDMask.AutoSize = True
        Me.lblSearchIDMask.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSearchIDMask.Location = New System.Drawing.Point(12, 94)
        Me.lblSearchIDMask.Name = "lblSearchIDMask"
        Me.lblSearchIDMask.Size = New System.Drawing.Size(47, 12)
        Me.lblSearchIDMask.TabIndex = 15
        Me.lblSearchIDMask.Text = "ID Mask"
        '
        'txtSearchIDMask
        '
        Me.txtSearchIDMask.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSearchIDMask.Location = New System.Drawing.Point(88, 91)
        Me.txtSearchIDMask.MaxLength = 8
        Me.txtSearchIDMask.Name = "txtSearchIDMask"
        Me.txtSearchIDMask.Size = New System.Drawing.Size(206, 21)
        Me.txtSearchIDMask.TabIndex = 4
        '
        'lblSearchCanDataMask
        '
        Me.lblSearchCanDataMask.AutoSize = True
        Me.lblSearchCanDataMask.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSearchCanDataMask.Location = New System.Drawing.Point(12, 196)
        Me.lblSearchCanDataMask.Name = "lblSearchCanDataMask"
        Me.lblSearchCanDataMask.Size = New System.Drawing.Size(60, 12)
        Me.lblSearchCanDataMask.TabIndex = 19
        Me.lblSearchCanDataMask.Text = "Data Mask"
        '
        'txtSearchCanDataMask
        '
        Me.txtSearchCanDataMask.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtSearchCanDataMask.Location = New System.Drawing.Point(87, 193)
        Me.txtSearchCanDataMask.Name = "txtSearchCanDataMask"
        Me.txtSearchCanDataMask.Size = New System.Drawing.Size(206, 21)
        Me.txtSearchCanDataMask.TabIndex = 8
        '
        'frmSearch
        '
        Me.AcceptButton = Me.btnSearchNext
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnSearchCancel
        Me.ClientSize = New System.Drawing.Size(430, 224)
        Me.Controls.Add(Me.btnSearchCancel)
        Me.Controls.Add(Me.btnSearchPrev)
        Me.Controls.Add(Me.btnSearchNext)
        Me.Controls.Add(Me.lblSearchMessageType)
        Me.Controls.Add(Me.lblSearchTxRx)
        Me.Controls.Add(Me.txtSearchCanDataMask)
        Me.Controls.Add(Me.txtSearchCanData)
        Me.Controls.Add(Me.lblSearchCanDataMask)
        Me.Controls.Add(Me.lblSearchCanData)
        Me.Controls.Add(Me.txtSearchIDMask)
        Me.Controls.Add(Me.lblSearchIDMask)
        Me.Controls.Add(Me.txtSearchCanID)
        Me.Controls.Add(Me.lblSearchCanID)
        Me.Controls.Add(Me.lblSearchIDFormat)
        Me.Controls.Add(Me.cmbSearchMessageType)
        Me.Controls.Add(Me.lblSearchChannel)
        Me.Controls.Add(Me.cmbSearchTxRx)
        Me.Controls.Add(Me.cmbSearchIDFormat)
        Me.Controls.Add(Me.cmbSearchChannel)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSearch"
        Me.Text = "Search"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtSearchCanID As System.Windows.Forms.TextBox
    Friend WithEvents lblSearchCanID As System.Windows.Forms.Label
    Friend WithEvents lblSearchIDFormat As System.Windows.Forms.Label
    Friend WithEvents lblSearchChannel As System.Windows.Forms.Label
    Friend WithEvents cmbSearchIDFormat As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSearchChannel As System.Windows.Forms.ComboBox
    Friend WithEvents lblSearchTxRx As System.Windows.Forms.Label
    Friend WithEvents cmbSearchTxRx As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSearchMessageType As System.Windows.Forms.ComboBox
    Friend WithEvents lblSearchMessageType As System.Windows.Forms.Label
    Friend WithEvents lblSearchCanData As System.Windows.Forms.Label
    Friend WithEvents txtSearchCanData As System.Windows.Forms.TextBox
    Friend WithEvents btnSearchNext As System.Windows.Forms.Button
    Friend WithEvents btnSearchPrev As System.Windows.Forms.Button
    Friend WithEvents btnSearchCancel As System.Windows.Forms.Button
    Friend WithEvents lblSearchIDMask As System.Windows.Forms.Label
    Friend WithEvents txtSearchIDMask As System.Windows.Forms.TextBox
    Friend WithEvents lblSearchCanDataMask As System.Windows.Forms.Label
    Friend WithEvents txtSearchCanDataMask As System.Windows.Forms.TextBox
End Class
