Partial Class frmLoggingConfiguration
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        '
        'lblLoggingConfigurationCAN2LoggingSamplePoint
        '
        Me.lblLoggingConfigurationCAN2LoggingSamplePoint.AutoSize = True
        Me.lblLoggingConfigurationCAN2LoggingSamplePoint.Location = New System.Drawing.Point(8, 83)
        Me.lblLoggingConfigurationCAN2LoggingSamplePoint.Name = "lblLoggingConfigurationCAN2LoggingSamplePoint"
        Me.lblLoggingConfigurationCAN2LoggingSamplePoint.Size = New System.Drawing.Size(67, 12)
        Me.lblLoggingConfigurationCAN2LoggingSamplePoint.TabIndex = 28
        Me.lblLoggingConfigurationCAN2LoggingSamplePoint.Text = "Samplepoint"
        '
        'lblLoggingConfigurationCAN2LoggingBaud
        '
        Me.lblLoggingConfigurationCAN2LoggingBaud.AutoSize = True
        Me.lblLoggingConfigurationCAN2LoggingBaud.Location = New System.Drawing.Point(8, 56)
        Me.lblLoggingConfigurationCAN2LoggingBaud.Name = "lblLoggingConfigurationCAN2LoggingBaud"
        Me.lblLoggingConfigurationCAN2LoggingBaud.Size = New System.Drawing.Size(51, 12)
        Me.lblLoggingConfigurationCAN2LoggingBaud.TabIndex = 27
        Me.lblLoggingConfigurationCAN2LoggingBaud.Text = "Baudrate"
        '
        'cmbLoggingConfigurationCAN2LoggingReceiveACK
        '
        Me.cmbLoggingConfigurationCAN2LoggingReceiveACK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoggingConfigurationCAN2LoggingReceiveACK.FormattingEnabled = True
        Me.cmbLoggingConfigurationCAN2LoggingReceiveACK.Location = New System.Drawing.Point(115, 106)
        Me.cmbLoggingConfigurationCAN2LoggingReceiveACK.Name = "cmbLoggingConfigurationCAN2LoggingReceiveACK"
        Me.cmbLoggingConfigurationCAN2LoggingReceiveACK.Size = New System.Drawing.Size(153, 20)
        Me.cmbLoggingConfigurationCAN2LoggingReceiveACK.TabIndex = 26
        '
        'cmbLoggingConfigurationCAN2LoggingSamplePoint
        '
        Me.cmbLoggingConfigurationCAN2LoggingSamplePoint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoggingConfigurationCAN2LoggingSamplePoint.FormattingEnabled = True
        Me.cmbLoggingConfigurationCAN2LoggingSamplePoint.Location = New System.Drawing.Point(115, 80)
        Me.cmbLoggingConfigurationCAN2LoggingSamplePoint.Name = "cmbLoggingConfigurationCAN2LoggingSamplePoint"
        Me.cmbLoggingConfigurationCAN2LoggingSamplePoint.Size = New System.Drawing.Size(153, 20)
        Me.cmbLoggingConfigurationCAN2LoggingSamplePoint.TabIndex = 25
        '
        'cmbLoggingConfigurationCAN2LoggingBaud
        '
        Me.cmbLoggingConfigurationCAN2LoggingBaud.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLoggingConfigurationCAN2LoggingBaud.FormattingEnabled = True
        Me.cmbLoggingConfigurationCAN2LoggingBaud.Location = New System.Drawing.Point(115, 53)
        Me.cmbLoggingConfigurationCAN2LoggingBaud.Name = "cmbLoggingConfigurationCAN2LoggingBaud"
        Me.cmbLoggingConfigurationCAN2LoggingBaud.Size = New System.Drawing.Size(153, 20)
        Me.cmbLoggingConfigurationCAN2LoggingBaud.TabIndex = 24
        '
        'pnlLoggingConfigurationCAN2ReceiveFilter
        '
        Me.pnlLoggingConfigurationCAN2ReceiveFilter.Controls.Add(Me.grbLoggingConfigurationCAN2ReceiveFilter)
        Me.pnlLoggingConfigurationCAN2ReceiveFilter.Location = New System.Drawing.Point(199, 14)
        Me.pnlLoggingConfigurationCAN2ReceiveFilter.Name = "pnlLoggingConfigurationCAN2ReceiveFilter"
        Me.pnlLoggingConfigurationCAN2ReceiveFilter.Size = New System.Drawing.Size(548, 470)
        Me.pnlLoggingConfigurationCAN2ReceiveFilter.TabIndex = 2
        '
        'grbLoggingConfigurationCAN2ReceiveFilter
        '
        Me.grbLoggingConfigurationCAN2ReceiveFilter.Controls.Add(Me.lblLoggingConfigurationCAN2DataFilter)
        Me.grbLoggingConfigurationCAN2ReceiveFilter.Controls.Add(Me.btnLoggingConfigurationCAN2DataFilterDelete)
        Me.grbLoggingConfigurationCAN2ReceiveFilter.Controls.Add(Me.TabLoggingConfigurationCAN2dataFilter)
        Me.grbLoggingConfigurationCAN2ReceiveFilter.Controls.Add(Me.btnLoggingConfigurationCAN2DataFilterAdd)
        Me.grbLoggingConfigurationCAN2ReceiveFilter.Controls.Add(Me.btnLoggingConfigurationCAN2ReceiveFilterAdd)
        Me.grbLoggingConfigurationCAN2ReceiveFilter.Controls.Add(Me.btnLoggingConfigurationCAN2ReceiveFilterDelete)
        Me.grbLoggingConfigurationCAN2ReceiveFilter.Controls.Add(Me.chkLoggingConfigurationCAN2ReceiveFilterEnable)
        Me.grbLoggingConfigurationCAN2ReceiveFilter.Controls.Add(Me.lblLoggingConfigurationCAN2ReceiveFilter)
        Me.grbLoggingConfigurationCAN2ReceiveFilter.Controls.Add(Me.dgvLoggingConfigurationCAN2ReceiveFilter)
        Me.grbLoggingConfigurationCAN2ReceiveFilter.Location = New System.Drawing.Point(3, 3)
        Me.grbLoggingConfigurationCAN2ReceiveFilter.Name = "grbLoggingConfigurationCAN2ReceiveFilter"
        Me.grbLoggingConfigurationCAN2ReceiveFilter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grbLoggingConfigurationCAN2ReceiveFilter.Size = New System.Drawing.Size(540, 464)
        Me.grbLoggingConfigurationCAN2ReceiveFilter.TabIndex = 30
        Me.grbLoggingConfigurationCAN2ReceiveFilter.TabStop = False
        Me.grbLoggingConfigurationCAN2ReceiveFilter.Text = "CAN2 Receive Filter"
        '
        'lblLoggingConfigurationCAN2DataFilter
        '
        Me.lblLoggingConfigurationCAN2DataFilter.AutoSize = True
        Me.lblLoggingConfigurationCAN2DataFilter.Location = New System.Drawing.Point(15, 309)
        Me.lblLoggingConfigurationCAN2DataFilter.Name = "lblLoggingConfigurationCAN2DataFilter"
        Me.lblLoggingConfigurationCAN2DataFilter.Size = New System.Drawing.Size(60, 12)
        Me.lblLoggingConfigurationCAN2DataFilter.TabIndex = 205
        Me.lblLoggingConfigurationCAN2DataFilter.Text = "Data Filter"
        '
        'btnLoggingConfigurationCAN2DataFilterDelete
        '
        Me.btnLoggingConfigurationCAN2DataFilterDelete.Location = New System.Drawing.Point(501, 374)
        Me.btnLoggingConfigurationCAN2DataFilterDelete.Name = "btnLoggingConfigurationCAN2DataFilterDelete"
        Me.btnLoggingConfigurationCAN2DataFilterDelete.Size = New System.Drawing.Size(34, 23)
        Me.btnLoggingConfigurationCAN2DataFilterDelete.TabIndex = 203
        Me.btnLoggingConfigurationCAN2DataFilterDelete.Text = "Del"
        Me.btnLoggingConfigurationCAN2DataFilterDelete.UseVisualStyleBackColor = True
        '
        'TabLoggingConfigurationCAN2dataFilter
        '
        Me.TabLoggingConfigurationCAN2dataFilter.Controls.Add(Me.TabPage09)
        Me.TabLoggingConfigurationCAN2dataFilter.Controls.Add(Me.TabPage10)
        Me.TabLoggingConfigurationCAN2dataFilter.Controls.Add(Me.TabPage11)
        Me.TabLoggingConfigurationCAN2dataFilter.Controls.Add(Me.TabPage12)
        Me.TabLoggingConfigurationCAN2dataFilter.Controls.Add(Me.TabPage13)
        Me.TabLoggingConfigurationCAN2dataFilter.Controls.Add(Me.TabPage14)
        Me.TabLoggingConfigurationCAN2dataFilter.Controls.Add(Me.TabPage15)
        Me.TabLoggingConfigurationCAN2dataFilter.Controls.Add(Me.TabPage16)
        Me.TabLoggingConfigurationCAN2dataFilter.ItemSize = New System.Drawing.Size(50, 18)
        Me.TabLoggingConfigurationCAN2dataFilter.Location = New System.Drawing.Point(11, 323)
        Me.TabLoggingConfigurationCAN2dataFilter.Name = "TabLoggingConfigurationCAN2dataFilter"
        Me.TabLoggingConfigurationCAN2dataFilter.SelectedIndex = 0
        Me.TabLoggingConfigurationCAN2dataFilter.Size = New System.Drawing.Size(490, 135)
        Me.TabLoggingConfigurationCAN2dataFilter.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabLoggingConfigurationCAN2dataFilter.TabIndex = 206
        '
        'TabPage09
        '
        Me.TabPage09.Controls.Add(Me.dgvLoggingConfigurationCAN2dataFilter01)
        Me.TabPage09.Location = New System.Drawing.Point(4, 22)
        Me.TabPage09.Name = "TabPage09"
        Me.TabPage09.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage09.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TabPage09.Size = New System.Drawing.Size(482, 109)
        Me.TabPage09.TabIndex = 0
        Me.TabPage09.Text = "0"
        Me.TabPage09.UseVisualStyleBackColor = True
        '
        'dgvLoggingConfigurationCAN2dataFilter01
        '
        Me.dgvLoggingConfigurationCAN2dataFilter01.AllowUserToAddRows = False
        Me.dgvLoggingConfigurationCAN2dataFilter01.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN2dataFilter01.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN2DataFilterconditional1, Me.clmLoggingConfigurationCAN2DataFilterByte1, Me.clmLoggingConfigurationCAN2DataFilterBit1, Me.clmLoggingConfigurationCAN2DataFilterSize1, Me.clmLoggingConfigurationCAN2DataFilterDataA1, Me.clmLoggingConfigurationCAN2DataFilterDataB1})
        Me.dgvLoggingConfigurationCAN2dataFilter01.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN2dataFilter01.Location = New System.Drawing.Point(-1, -1)
        Me.dgvLoggingConfigurationCAN2dataFilter01.MultiSelect = False
        Me.dgvLoggingConfigurationCAN2dataFilter01.Name = "dgvLoggingConfigurationCAN2dataFilter01"
        Me.dgvLoggingConfigurationCAN2dataFilter01.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN2dataFilter01.Size = New System.Drawing.Size(485, 113)
        Me.dgvLoggingConfigurationCAN2dataFilter01.TabIndex = 202
        '
        'clmLoggingConfigurationCAN2DataFilterconditional1
        '
        Me.clmLoggingConfigurationCAN2DataFilterconditional1.HeaderText = "conditional expression"
        Me.clmLoggingConfigurationCAN2DataFilterconditional1.Name = "clmLoggingConfigurationCAN2DataFilterconditional1"
        Me.clmLoggingConfigurationCAN2DataFilterconditional1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterconditional1.Width = 160
        '
        'clmLoggingConfigurationCAN2DataFilterByte1
        '
        Me.clmLoggingConfigurationCAN2DataFilterByte1.HeaderText = "Byte"
        Me.clmLoggingConfigurationCAN2DataFilterByte1.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN2DataFilterByte1.Name = "clmLoggingConfigurationCAN2DataFilterByte1"
        Me.clmLoggingConfigurationCAN2DataFilterByte1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterByte1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterByte1.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterBit1
        '
        Me.clmLoggingConfigurationCAN2DataFilterBit1.HeaderText = "Bit"
        Me.clmLoggingConfigurationCAN2DataFilterBit1.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN2DataFilterBit1.Name = "clmLoggingConfigurationCAN2DataFilterBit1"
        Me.clmLoggingConfigurationCAN2DataFilterBit1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterBit1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterBit1.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterSize1
        '
        Me.clmLoggingConfigurationCAN2DataFilterSize1.HeaderText = "Size"
        Me.clmLoggingConfigurationCAN2DataFilterSize1.MaxInputLength = 2
        Me.clmLoggingConfigurationCAN2DataFilterSize1.Name = "clmLoggingConfigurationCAN2DataFilterSize1"
        Me.clmLoggingConfigurationCAN2DataFilterSize1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterSize1.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterDataA1
        '
        Me.clmLoggingConfigurationCAN2DataFilterDataA1.HeaderText = "Data1"
        Me.clmLoggingConfigurationCAN2DataFilterDataA1.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN2DataFilterDataA1.Name = "clmLoggingConfigurationCAN2DataFilterDataA1"
        Me.clmLoggingConfigurationCAN2DataFilterDataA1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterDataA1.Width = 80
        '
        'clmLoggingConfigurationCAN2DataFilterDataB1
        '
        Me.clmLoggingConfigurationCAN2DataFilterDataB1.HeaderText = "Data2"
        Me.clmLoggingConfigurationCAN2DataFilterDataB1.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN2DataFilterDataB1.Name = "clmLoggingConfigurationCAN2DataFilterDataB1"
        Me.clmLoggingConfigurationCAN2DataFilterDataB1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterDataB1.Width = 80
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.dgvLoggingConfigurationCAN2dataFilter02)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(482, 109)
        Me.TabPage10.TabIndex = 1
        Me.TabPage10.Text = "1"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'dgvLoggingConfigurationCAN2dataFilter02
        '
        Me.dgvLoggingConfigurationCAN2dataFilter02.AllowUserToAddRows = False
        Me.dgvLoggingConfigurationCAN2dataFilter02.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN2dataFilter02.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN2DataFilterconditional2, Me.clmLoggingConfigurationCAN2DataFilterByte2, Me.clmLoggingConfigurationCAN2DataFilterBit2, Me.clmLoggingConfigurationCAN2DataFilterSize2, Me.clmLoggingConfigurationCAN2DataFilterDataA2, Me.clmLoggingConfigurationCAN2DataFilterDataB2})
        Me.dgvLoggingConfigurationCAN2dataFilter02.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN2dataFilter02.Location = New System.Drawing.Point(-1, -1)
        Me.dgvLoggingConfigurationCAN2dataFilter02.MultiSelect = False
        Me.dgvLoggingConfigurationCAN2dataFilter02.Name = "dgvLoggingConfigurationCAN2dataFilter02"
        Me.dgvLoggingConfigurationCAN2dataFilter02.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN2dataFilter02.Size = New System.Drawing.Size(485, 113)
        Me.dgvLoggingConfigurationCAN2dataFilter02.TabIndex = 202
        '
        'clmLoggingConfigurationCAN2DataFilterconditional2
        '
        Me.clmLoggingConfigurationCAN2DataFilterconditional2.HeaderText = "conditional expression"
        Me.clmLoggingConfigurationCAN2DataFilterconditional2.Name = "clmLoggingConfigurationCAN2DataFilterconditional2"
        Me.clmLoggingConfigurationCAN2DataFilterconditional2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterconditional2.Width = 160
        '
        'clmLoggingConfigurationCAN2DataFilterByte2
        '
        Me.clmLoggingConfigurationCAN2DataFilterByte2.HeaderText = "Byte"
        Me.clmLoggingConfigurationCAN2DataFilterByte2.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN2DataFilterByte2.Name = "clmLoggingConfigurationCAN2DataFilterByte2"
        Me.clmLoggingConfigurationCAN2DataFilterByte2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterByte2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterByte2.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterBit2
        '
        Me.clmLoggingConfigurationCAN2DataFilterBit2.HeaderText = "Bit"
        Me.clmLoggingConfigurationCAN2DataFilterBit2.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN2DataFilterBit2.Name = "clmLoggingConfigurationCAN2DataFilterBit2"
        Me.clmLoggingConfigurationCAN2DataFilterBit2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterBit2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterBit2.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterSize2
        '
        Me.clmLoggingConfigurationCAN2DataFilterSize2.HeaderText = "Size"
        Me.clmLoggingConfigurationCAN2DataFilterSize2.MaxInputLength = 2
        Me.clmLoggingConfigurationCAN2DataFilterSize2.Name = "clmLoggingConfigurationCAN2DataFilterSize2"
        Me.clmLoggingConfigurationCAN2DataFilterSize2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterSize2.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterDataA2
        '
        Me.clmLoggingConfigurationCAN2DataFilterDataA2.HeaderText = "Data1"
        Me.clmLoggingConfigurationCAN2DataFilterDataA2.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN2DataFilterDataA2.Name = "clmLoggingConfigurationCAN2DataFilterDataA2"
        Me.clmLoggingConfigurationCAN2DataFilterDataA2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterDataA2.Width = 80
        '
        'clmLoggingConfigurationCAN2DataFilterDataB2
        '
        Me.clmLoggingConfigurationCAN2DataFilterDataB2.HeaderText = "Data2"
        Me.clmLoggingConfigurationCAN2DataFilterDataB2.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN2DataFilterDataB2.Name = "clmLoggingConfigurationCAN2DataFilterDataB2"
        Me.clmLoggingConfigurationCAN2DataFilterDataB2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterDataB2.Width = 80
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.dgvLoggingConfigurationCAN2dataFilter03)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(482, 109)
        Me.TabPage11.TabIndex = 2
        Me.TabPage11.Text = "2"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'dgvLoggingConfigurationCAN2dataFilter03
        '
        Me.dgvLoggingConfigurationCAN2dataFilter03.AllowUserToAddRows = False
        Me.dgvLoggingConfigurationCAN2dataFilter03.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN2dataFilter03.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN2DataFilterconditional3, Me.clmLoggingConfigurationCAN2DataFilterByte3, Me.clmLoggingConfigurationCAN2DataFilterBit3, Me.clmLoggingConfigurationCAN2DataFilterSize3, Me.clmLoggingConfigurationCAN2DataFilterDataA3, Me.clmLoggingConfigurationCAN2DataFilterDataB3})
        Me.dgvLoggingConfigurationCAN2dataFilter03.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN2dataFilter03.Location = New System.Drawing.Point(-1, -1)
        Me.dgvLoggingConfigurationCAN2dataFilter03.MultiSelect = False
        Me.dgvLoggingConfigurationCAN2dataFilter03.Name = "dgvLoggingConfigurationCAN2dataFilter03"
        Me.dgvLoggingConfigurationCAN2dataFilter03.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN2dataFilter03.Size = New System.Drawing.Size(485, 113)
        Me.dgvLoggingConfigurationCAN2dataFilter03.TabIndex = 202
        '
        'clmLoggingConfigurationCAN2DataFilterconditional3
        '
        Me.clmLoggingConfigurationCAN2DataFilterconditional3.HeaderText = "conditional expression"
        Me.clmLoggingConfigurationCAN2DataFilterconditional3.Name = "clmLoggingConfigurationCAN2DataFilterconditional3"
        Me.clmLoggingConfigurationCAN2DataFilterconditional3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterconditional3.Width = 160
        '
        'clmLoggingConfigurationCAN2DataFilterByte3
        '
        Me.clmLoggingConfigurationCAN2DataFilterByte3.HeaderText = "Byte"
        Me.clmLoggingConfigurationCAN2DataFilterByte3.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN2DataFilterByte3.Name = "clmLoggingConfigurationCAN2DataFilterByte3"
        Me.clmLoggingConfigurationCAN2DataFilterByte3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterByte3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterByte3.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterBit3
        '
        Me.clmLoggingConfigurationCAN2DataFilterBit3.HeaderText = "Bit"
        Me.clmLoggingConfigurationCAN2DataFilterBit3.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN2DataFilterBit3.Name = "clmLoggingConfigurationCAN2DataFilterBit3"
        Me.clmLoggingConfigurationCAN2DataFilterBit3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterBit3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterBit3.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterSize3
        '
        Me.clmLoggingConfigurationCAN2DataFilterSize3.HeaderText = "Size"
        Me.clmLoggingConfigurationCAN2DataFilterSize3.MaxInputLength = 2
        Me.clmLoggingConfigurationCAN2DataFilterSize3.Name = "clmLoggingConfigurationCAN2DataFilterSize3"
        Me.clmLoggingConfigurationCAN2DataFilterSize3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterSize3.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterDataA3
        '
        Me.clmLoggingConfigurationCAN2DataFilterDataA3.HeaderText = "Data1"
        Me.clmLoggingConfigurationCAN2DataFilterDataA3.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN2DataFilterDataA3.Name = "clmLoggingConfigurationCAN2DataFilterDataA3"
        Me.clmLoggingConfigurationCAN2DataFilterDataA3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterDataA3.Width = 80
        '
        'clmLoggingConfigurationCAN2DataFilterDataB3
        '
        Me.clmLoggingConfigurationCAN2DataFilterDataB3.HeaderText = "Data2"
        Me.clmLoggingConfigurationCAN2DataFilterDataB3.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN2DataFilterDataB3.Name = "clmLoggingConfigurationCAN2DataFilterDataB3"
        Me.clmLoggingConfigurationCAN2DataFilterDataB3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterDataB3.Width = 80
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.dgvLoggingConfigurationCAN2dataFilter04)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(482, 109)
        Me.TabPage12.TabIndex = 3
        Me.TabPage12.Text = "3"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'dgvLoggingConfigurationCAN2dataFilter04
        '
        Me.dgvLoggingConfigurationCAN2dataFilter04.AllowUserToAddRows = False
        Me.dgvLoggingConfigurationCAN2dataFilter04.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN2dataFilter04.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN2DataFilterconditional4, Me.clmLoggingConfigurationCAN2DataFilterByte4, Me.clmLoggingConfigurationCAN2DataFilterBit4, Me.clmLoggingConfigurationCAN2DataFilterSize4, Me.clmLoggingConfigurationCAN2DataFilterDataA4, Me.clmLoggingConfigurationCAN2DataFilterDataB4})
        Me.dgvLoggingConfigurationCAN2dataFilter04.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN2dataFilter04.Location = New System.Drawing.Point(-1, -1)
        Me.dgvLoggingConfigurationCAN2dataFilter04.MultiSelect = False
        Me.dgvLoggingConfigurationCAN2dataFilter04.Name = "dgvLoggingConfigurationCAN2dataFilter04"
        Me.dgvLoggingConfigurationCAN2dataFilter04.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN2dataFilter04.Size = New System.Drawing.Size(485, 113)
        Me.dgvLoggingConfigurationCAN2dataFilter04.TabIndex = 202
        '
        'clmLoggingConfigurationCAN2DataFilterconditional4
        '
        Me.clmLoggingConfigurationCAN2DataFilterconditional4.HeaderText = "conditional expression"
        Me.clmLoggingConfigurationCAN2DataFilterconditional4.Name = "clmLoggingConfigurationCAN2DataFilterconditional4"
        Me.clmLoggingConfigurationCAN2DataFilterconditional4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterconditional4.Width = 160
        '
        'clmLoggingConfigurationCAN2DataFilterByte4
        '
        Me.clmLoggingConfigurationCAN2DataFilterByte4.HeaderText = "Byte"
        Me.clmLoggingConfigurationCAN2DataFilterByte4.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN2DataFilterByte4.Name = "clmLoggingConfigurationCAN2DataFilterByte4"
        Me.clmLoggingConfigurationCAN2DataFilterByte4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterByte4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterByte4.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterBit4
        '
        Me.clmLoggingConfigurationCAN2DataFilterBit4.HeaderText = "Bit"
        Me.clmLoggingConfigurationCAN2DataFilterBit4.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN2DataFilterBit4.Name = "clmLoggingConfigurationCAN2DataFilterBit4"
        Me.clmLoggingConfigurationCAN2DataFilterBit4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterBit4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterBit4.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterSize4
        '
        Me.clmLoggingConfigurationCAN2DataFilterSize4.HeaderText = "Size"
        Me.clmLoggingConfigurationCAN2DataFilterSize4.MaxInputLength = 2
        Me.clmLoggingConfigurationCAN2DataFilterSize4.Name = "clmLoggingConfigurationCAN2DataFilterSize4"
        Me.clmLoggingConfigurationCAN2DataFilterSize4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterSize4.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterDataA4
        '
        Me.clmLoggingConfigurationCAN2DataFilterDataA4.HeaderText = "Data1"
        Me.clmLoggingConfigurationCAN2DataFilterDataA4.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN2DataFilterDataA4.Name = "clmLoggingConfigurationCAN2DataFilterDataA4"
        Me.clmLoggingConfigurationCAN2DataFilterDataA4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterDataA4.Width = 80
        '
        'clmLoggingConfigurationCAN2DataFilterDataB4
        '
        Me.clmLoggingConfigurationCAN2DataFilterDataB4.HeaderText = "Data2"
        Me.clmLoggingConfigurationCAN2DataFilterDataB4.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN2DataFilterDataB4.Name = "clmLoggingConfigurationCAN2DataFilterDataB4"
        Me.clmLoggingConfigurationCAN2DataFilterDataB4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterDataB4.Width = 80
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.dgvLoggingConfigurationCAN2dataFilter05)
        Me.TabPage13.Location = New System.Drawing.Point(4, 22)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage13.Size = New System.Drawing.Size(482, 109)
        Me.TabPage13.TabIndex = 4
        Me.TabPage13.Text = "4"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'dgvLoggingConfigurationCAN2dataFilter05
        '
        Me.dgvLoggingConfigurationCAN2dataFilter05.AllowUserToAddRows = False
        Me.dgvLoggingConfigurationCAN2dataFilter05.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN2dataFilter05.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN2DataFilterconditional5, Me.clmLoggingConfigurationCAN2DataFilterByte5, Me.clmLoggingConfigurationCAN2DataFilterBit5, Me.clmLoggingConfigurationCAN2DataFilterSize5, Me.clmLoggingConfigurationCAN2DataFilterDataA5, Me.clmLoggingConfigurationCAN2DataFilterDataB5})
        Me.dgvLoggingConfigurationCAN2dataFilter05.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN2dataFilter05.Location = New System.Drawing.Point(-1, -1)
        Me.dgvLoggingConfigurationCAN2dataFilter05.MultiSelect = False
        Me.dgvLoggingConfigurationCAN2dataFilter05.Name = "dgvLoggingConfigurationCAN2dataFilter05"
        Me.dgvLoggingConfigurationCAN2dataFilter05.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN2dataFilter05.Size = New System.Drawing.Size(485, 113)
        Me.dgvLoggingConfigurationCAN2dataFilter05.TabIndex = 202
        '
        'clmLoggingConfigurationCAN2DataFilterconditional5
        '
        Me.clmLoggingConfigurationCAN2DataFilterconditional5.HeaderText = "conditional expression"
        Me.clmLoggingConfigurationCAN2DataFilterconditional5.Name = "clmLoggingConfigurationCAN2DataFilterconditional5"
        Me.clmLoggingConfigurationCAN2DataFilterconditional5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterconditional5.Width = 160
        '
        'clmLoggingConfigurationCAN2DataFilterByte5
        '
        Me.clmLoggingConfigurationCAN2DataFilterByte5.HeaderText = "Byte"
        Me.clmLoggingConfigurationCAN2DataFilterByte5.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN2DataFilterByte5.Name = "clmLoggingConfigurationCAN2DataFilterByte5"
        Me.clmLoggingConfigurationCAN2DataFilterByte5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterByte5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterByte5.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterBit5
        '
        Me.clmLoggingConfigurationCAN2DataFilterBit5.HeaderText = "Bit"
        Me.clmLoggingConfigurationCAN2DataFilterBit5.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN2DataFilterBit5.Name = "clmLoggingConfigurationCAN2DataFilterBit5"
        Me.clmLoggingConfigurationCAN2DataFilterBit5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterBit5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterBit5.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterSize5
        '
        Me.clmLoggingConfigurationCAN2DataFilterSize5.HeaderText = "Size"
        Me.clmLoggingConfigurationCAN2DataFilterSize5.MaxInputLength = 2
        Me.clmLoggingConfigurationCAN2DataFilterSize5.Name = "clmLoggingConfigurationCAN2DataFilterSize5"
        Me.clmLoggingConfigurationCAN2DataFilterSize5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterSize5.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterDataA5
        '
        Me.clmLoggingConfigurationCAN2DataFilterDataA5.HeaderText = "Data1"
        Me.clmLoggingConfigurationCAN2DataFilterDataA5.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN2DataFilterDataA5.Name = "clmLoggingConfigurationCAN2DataFilterDataA5"
        Me.clmLoggingConfigurationCAN2DataFilterDataA5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterDataA5.Width = 80
        '
        'clmLoggingConfigurationCAN2DataFilterDataB5
        '
        Me.clmLoggingConfigurationCAN2DataFilterDataB5.HeaderText = "Data2"
        Me.clmLoggingConfigurationCAN2DataFilterDataB5.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN2DataFilterDataB5.Name = "clmLoggingConfigurationCAN2DataFilterDataB5"
        Me.clmLoggingConfigurationCAN2DataFilterDataB5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterDataB5.Width = 80
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.dgvLoggingConfigurationCAN2dataFilter06)
        Me.TabPage14.Location = New System.Drawing.Point(4, 22)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage14.Size = New System.Drawing.Size(482, 109)
        Me.TabPage14.TabIndex = 5
        Me.TabPage14.Text = "5"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'dgvLoggingConfigurationCAN2dataFilter06
        '
        Me.dgvLoggingConfigurationCAN2dataFilter06.AllowUserToAddRows = False
        Me.dgvLoggingConfigurationCAN2dataFilter06.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN2dataFilter06.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN2DataFilterconditional6, Me.clmLoggingConfigurationCAN2DataFilterByte6, Me.clmLoggingConfigurationCAN2DataFilterBit6, Me.clmLoggingConfigurationCAN2DataFilterSize6, Me.clmLoggingConfigurationCAN2DataFilterDataA6, Me.clmLoggingConfigurationCAN2DataFilterDataB6})
        Me.dgvLoggingConfigurationCAN2dataFilter06.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN2dataFilter06.Location = New System.Drawing.Point(-1, -1)
        Me.dgvLoggingConfigurationCAN2dataFilter06.MultiSelect = False
        Me.dgvLoggingConfigurationCAN2dataFilter06.Name = "dgvLoggingConfigurationCAN2dataFilter06"
        Me.dgvLoggingConfigurationCAN2dataFilter06.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN2dataFilter06.Size = New System.Drawing.Size(485, 113)
        Me.dgvLoggingConfigurationCAN2dataFilter06.TabIndex = 203
        '
        'clmLoggingConfigurationCAN2DataFilterconditional6
        '
        Me.clmLoggingConfigurationCAN2DataFilterconditional6.HeaderText = "conditional expression"
        Me.clmLoggingConfigurationCAN2DataFilterconditional6.Name = "clmLoggingConfigurationCAN2DataFilterconditional6"
        Me.clmLoggingConfigurationCAN2DataFilterconditional6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterconditional6.Width = 160
        '
        'clmLoggingConfigurationCAN2DataFilterByte6
        '
        Me.clmLoggingConfigurationCAN2DataFilterByte6.HeaderText = "Byte"
        Me.clmLoggingConfigurationCAN2DataFilterByte6.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN2DataFilterByte6.Name = "clmLoggingConfigurationCAN2DataFilterByte6"
        Me.clmLoggingConfigurationCAN2DataFilterByte6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterByte6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterByte6.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterBit6
        '
        Me.clmLoggingConfigurationCAN2DataFilterBit6.HeaderText = "Bit"
        Me.clmLoggingConfigurationCAN2DataFilterBit6.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN2DataFilterBit6.Name = "clmLoggingConfigurationCAN2DataFilterBit6"
        Me.clmLoggingConfigurationCAN2DataFilterBit6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterBit6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterBit6.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterSize6
        '
        Me.clmLoggingConfigurationCAN2DataFilterSize6.HeaderText = "Size"
        Me.clmLoggingConfigurationCAN2DataFilterSize6.MaxInputLength = 2
        Me.clmLoggingConfigurationCAN2DataFilterSize6.Name = "clmLoggingConfigurationCAN2DataFilterSize6"
        Me.clmLoggingConfigurationCAN2DataFilterSize6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterSize6.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterDataA6
        '
        Me.clmLoggingConfigurationCAN2DataFilterDataA6.HeaderText = "Data1"
        Me.clmLoggingConfigurationCAN2DataFilterDataA6.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN2DataFilterDataA6.Name = "clmLoggingConfigurationCAN2DataFilterDataA6"
        Me.clmLoggingConfigurationCAN2DataFilterDataA6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterDataA6.Width = 80
        '
        'clmLoggingConfigurationCAN2DataFilterDataB6
        '
        Me.clmLoggingConfigurationCAN2DataFilterDataB6.HeaderText = "Data2"
        Me.clmLoggingConfigurationCAN2DataFilterDataB6.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN2DataFilterDataB6.Name = "clmLoggingConfigurationCAN2DataFilterDataB6"
        Me.clmLoggingConfigurationCAN2DataFilterDataB6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterDataB6.Width = 80
        '
        'TabPage15
        '
        Me.TabPage15.Controls.Add(Me.dgvLoggingConfigurationCAN2dataFilter07)
        Me.TabPage15.Location = New System.Drawing.Point(4, 22)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage15.Size = New System.Drawing.Size(482, 109)
        Me.TabPage15.TabIndex = 6
        Me.TabPage15.Text = "6"
        Me.TabPage15.UseVisualStyleBackColor = True
        '
        'dgvLoggingConfigurationCAN2dataFilter07
        '
        Me.dgvLoggingConfigurationCAN2dataFilter07.AllowUserToAddRows = False
        Me.dgvLoggingConfigurationCAN2dataFilter07.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN2dataFilter07.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN2DataFilterconditional7, Me.clmLoggingConfigurationCAN2DataFilterByte7, Me.clmLoggingConfigurationCAN2DataFilterBit7, Me.clmLoggingConfigurationCAN2DataFilterSize7, Me.clmLoggingConfigurationCAN2DataFilterDataA7, Me.clmLoggingConfigurationCAN2DataFilterDataB7})
        Me.dgvLoggingConfigurationCAN2dataFilter07.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN2dataFilter07.Location = New System.Drawing.Point(-1, -1)
        Me.dgvLoggingConfigurationCAN2dataFilter07.MultiSelect = False
        Me.dgvLoggingConfigurationCAN2dataFilter07.Name = "dgvLoggingConfigurationCAN2dataFilter07"
        Me.dgvLoggingConfigurationCAN2dataFilter07.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN2dataFilter07.Size = New System.Drawing.Size(485, 113)
        Me.dgvLoggingConfigurationCAN2dataFilter07.TabIndex = 203
        '
        'clmLoggingConfigurationCAN2DataFilterconditional7
        '
        Me.clmLoggingConfigurationCAN2DataFilterconditional7.HeaderText = "conditional expression"
        Me.clmLoggingConfigurationCAN2DataFilterconditional7.Name = "clmLoggingConfigurationCAN2DataFilterconditional7"
        Me.clmLoggingConfigurationCAN2DataFilterconditional7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterconditional7.Width = 160
        '
        'clmLoggingConfigurationCAN2DataFilterByte7
        '
        Me.clmLoggingConfigurationCAN2DataFilterByte7.HeaderText = "Byte"
        Me.clmLoggingConfigurationCAN2DataFilterByte7.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN2DataFilterByte7.Name = "clmLoggingConfigurationCAN2DataFilterByte7"
        Me.clmLoggingConfigurationCAN2DataFilterByte7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterByte7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterByte7.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterBit7
        '
        Me.clmLoggingConfigurationCAN2DataFilterBit7.HeaderText = "Bit"
        Me.clmLoggingConfigurationCAN2DataFilterBit7.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN2DataFilterBit7.Name = "clmLoggingConfigurationCAN2DataFilterBit7"
        Me.clmLoggingConfigurationCAN2DataFilterBit7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterBit7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterBit7.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterSize7
        '
        Me.clmLoggingConfigurationCAN2DataFilterSize7.HeaderText = "Size"
        Me.clmLoggingConfigurationCAN2DataFilterSize7.MaxInputLength = 2
        Me.clmLoggingConfigurationCAN2DataFilterSize7.Name = "clmLoggingConfigurationCAN2DataFilterSize7"
        Me.clmLoggingConfigurationCAN2DataFilterSize7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterSize7.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterDataA7
        '
        Me.clmLoggingConfigurationCAN2DataFilterDataA7.HeaderText = "Data1"
        Me.clmLoggingConfigurationCAN2DataFilterDataA7.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN2DataFilterDataA7.Name = "clmLoggingConfigurationCAN2DataFilterDataA7"
        Me.clmLoggingConfigurationCAN2DataFilterDataA7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterDataA7.Width = 80
        '
        'clmLoggingConfigurationCAN2DataFilterDataB7
        '
        Me.clmLoggingConfigurationCAN2DataFilterDataB7.HeaderText = "Data2"
        Me.clmLoggingConfigurationCAN2DataFilterDataB7.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN2DataFilterDataB7.Name = "clmLoggingConfigurationCAN2DataFilterDataB7"
        Me.clmLoggingConfigurationCAN2DataFilterDataB7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterDataB7.Width = 80
        '
        'TabPage16
        '
        Me.TabPage16.Controls.Add(Me.dgvLoggingConfigurationCAN2dataFilter08)
        Me.TabPage16.Location = New System.Drawing.Point(4, 22)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage16.Size = New System.Drawing.Size(482, 109)
        Me.TabPage16.TabIndex = 7
        Me.TabPage16.Text = "7"
        Me.TabPage16.UseVisualStyleBackColor = True
        '
        'dgvLoggingConfigurationCAN2dataFilter08
        '
        Me.dgvLoggingConfigurationCAN2dataFilter08.AllowUserToAddRows = False
        Me.dgvLoggingConfigurationCAN2dataFilter08.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN2dataFilter08.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN2DataFilterconditional8, Me.clmLoggingConfigurationCAN2DataFilterByte8, Me.clmLoggingConfigurationCAN2DataFilterBit8, Me.clmLoggingConfigurationCAN2DataFilterSize8, Me.clmLoggingConfigurationCAN2DataFilterDataA8, Me.clmLoggingConfigurationCAN2DataFilterDataB8})
        Me.dgvLoggingConfigurationCAN2dataFilter08.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN2dataFilter08.Location = New System.Drawing.Point(-1, -1)
        Me.dgvLoggingConfigurationCAN2dataFilter08.MultiSelect = False
        Me.dgvLoggingConfigurationCAN2dataFilter08.Name = "dgvLoggingConfigurationCAN2dataFilter08"
        Me.dgvLoggingConfigurationCAN2dataFilter08.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN2dataFilter08.Size = New System.Drawing.Size(485, 113)
        Me.dgvLoggingConfigurationCAN2dataFilter08.TabIndex = 204
        '
        'clmLoggingConfigurationCAN2DataFilterconditional8
        '
        Me.clmLoggingConfigurationCAN2DataFilterconditional8.HeaderText = "conditional expression"
        Me.clmLoggingConfigurationCAN2DataFilterconditional8.Name = "clmLoggingConfigurationCAN2DataFilterconditional8"
        Me.clmLoggingConfigurationCAN2DataFilterconditional8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterconditional8.Width = 160
        '
        'clmLoggingConfigurationCAN2DataFilterByte8
        '
        Me.clmLoggingConfigurationCAN2DataFilterByte8.HeaderText = "Byte"
        Me.clmLoggingConfigurationCAN2DataFilterByte8.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN2DataFilterByte8.Name = "clmLoggingConfigurationCAN2DataFilterByte8"
        Me.clmLoggingConfigurationCAN2DataFilterByte8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterByte8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterByte8.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterBit8
        '
        Me.clmLoggingConfigurationCAN2DataFilterBit8.HeaderText = "Bit"
        Me.clmLoggingConfigurationCAN2DataFilterBit8.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN2DataFilterBit8.Name = "clmLoggingConfigurationCAN2DataFilterBit8"
        Me.clmLoggingConfigurationCAN2DataFilterBit8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2DataFilterBit8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterBit8.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterSize8
        '
        Me.clmLoggingConfigurationCAN2DataFilterSize8.HeaderText = "Size"
        Me.clmLoggingConfigurationCAN2DataFilterSize8.MaxInputLength = 2
        Me.clmLoggingConfigurationCAN2DataFilterSize8.Name = "clmLoggingConfigurationCAN2DataFilterSize8"
        Me.clmLoggingConfigurationCAN2DataFilterSize8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterSize8.Width = 40
        '
        'clmLoggingConfigurationCAN2DataFilterDataA8
        '
        Me.clmLoggingConfigurationCAN2DataFilterDataA8.HeaderText = "Data1"
        Me.clmLoggingConfigurationCAN2DataFilterDataA8.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN2DataFilterDataA8.Name = "clmLoggingConfigurationCAN2DataFilterDataA8"
        Me.clmLoggingConfigurationCAN2DataFilterDataA8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterDataA8.Width = 80
        '
        'clmLoggingConfigurationCAN2DataFilterDataB8
        '
        Me.clmLoggingConfigurationCAN2DataFilterDataB8.HeaderText = "Data2"
        Me.clmLoggingConfigurationCAN2DataFilterDataB8.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN2DataFilterDataB8.Name = "clmLoggingConfigurationCAN2DataFilterDataB8"
        Me.clmLoggingConfigurationCAN2DataFilterDataB8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2DataFilterDataB8.Width = 80
        '
        'btnLoggingConfigurationCAN2DataFilterAdd
        '
        Me.btnLoggingConfigurationCAN2DataFilterAdd.BackColor = System.Drawing.Color.Transparent
        Me.btnLoggingConfigurationCAN2DataFilterAdd.Location = New System.Drawing.Point(501, 345)
        Me.btnLoggingConfigurationCAN2DataFilterAdd.Name = "btnLoggingConfigurationCAN2DataFilterAdd"
        Me.btnLoggingConfigurationCAN2DataFilterAdd.Size = New System.Drawing.Size(34, 23)
        Me.btnLoggingConfigurationCAN2DataFilterAdd.TabIndex = 202
        Me.btnLoggingConfigurationCAN2DataFilterAdd.Text = "Add"
        Me.btnLoggingConfigurationCAN2DataFilterAdd.UseVisualStyleBackColor = False
        '
        'btnLoggingConfigurationCAN2ReceiveFilterAdd
        '
        Me.btnLoggingConfigurationCAN2ReceiveFilterAdd.Location = New System.Drawing.Point(395, 29)
        Me.btnLoggingConfigurationCAN2ReceiveFilterAdd.Name = "btnLoggingConfigurationCAN2ReceiveFilterAdd"
        Me.btnLoggingConfigurationCAN2ReceiveFilterAdd.Size = New System.Drawing.Size(56, 23)
        Me.btnLoggingConfigurationCAN2ReceiveFilterAdd.TabIndex = 106
        Me.btnLoggingConfigurationCAN2ReceiveFilterAdd.Text = "Add"
        Me.btnLoggingConfigurationCAN2ReceiveFilterAdd.UseVisualStyleBackColor = True
        '
        'btnLoggingConfigurationCAN2ReceiveFilterDelete
        '
        Me.btnLoggingConfigurationCAN2ReceiveFilterDelete.Location = New System.Drawing.Point(458, 29)
        Me.btnLoggingConfigurationCAN2ReceiveFilterDelete.Name = "btnLoggingConfigurationCAN2ReceiveFilterDelete"
        Me.btnLoggingConfigurationCAN2ReceiveFilterDelete.Size = New System.Drawing.Size(56, 23)
        Me.btnLoggingConfigurationCAN2ReceiveFilterDelete.TabIndex = 107
        Me.btnLoggingConfigurationCAN2ReceiveFilterDelete.Text = "Delete"
        Me.btnLoggingConfigurationCAN2ReceiveFilterDelete.UseVisualStyleBackColor = True
        '
        'chkLoggingConfigurationCAN2ReceiveFilterEnable
        '
        Me.chkLoggingConfigurationCAN2ReceiveFilterEnable.AutoSize = True
        Me.chkLoggingConfigurationCAN2ReceiveFilterEnable.Location = New System.Drawing.Point(11, 18)
        Me.chkLoggingConfigurationCAN2ReceiveFilterEnable.Name = "chkLoggingConfigurationCAN2ReceiveFilterEnable"
        Me.chkLoggingConfigurationCAN2ReceiveFilterEnable.Size = New System.Drawing.Size(58, 16)
        Me.chkLoggingConfigurationCAN2ReceiveFilterEnable.TabIndex = 31
        Me.chkLoggingConfigurationCAN2ReceiveFilterEnable.Text = "Enable"
        Me.chkLoggingConfigurationCAN2ReceiveFilterEnable.UseVisualStyleBackColor = True
        '
        'lblLoggingConfigurationCAN2ReceiveFilter
        '
        Me.lblLoggingConfigurationCAN2ReceiveFilter.AutoSize = True
        Me.lblLoggingConfigurationCAN2ReceiveFilter.Location = New System.Drawing.Point(10, 40)
        Me.lblLoggingConfigurationCAN2ReceiveFilter.Name = "lblLoggingConfigurationCAN2ReceiveFilter"
        Me.lblLoggingConfigurationCAN2ReceiveFilter.Size = New System.Drawing.Size(32, 12)
        Me.lblLoggingConfigurationCAN2ReceiveFilter.TabIndex = 33
        Me.lblLoggingConfigurationCAN2ReceiveFilter.Text = "Filter"
        '
        'dgvLoggingConfigurationCAN2ReceiveFilter
        '
        Me.dgvLoggingConfigurationCAN2ReceiveFilter.AllowUserToAddRows = False
        Me.dgvLoggingConfigurationCAN2ReceiveFilter.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN2ReceiveFilter.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN2ReceiveFilterEnable, Me.clmLoggingConfigurationCAN2ReceiveFilterReceiveDiscard, Me.clmLoggingConfigurationCAN2ReceiveFilterIDFormat, Me.clmLoggingConfigurationCAN2ReceiveFilterCanID, Me.clmLoggingConfigurationCAN2ReceiveFilterCanIDMask, Me.clmLoggingConfigurationCAN2ReceiveFilterDataFilter})
        Me.dgvLoggingConfigurationCAN2ReceiveFilter.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN2ReceiveFilter.Location = New System.Drawing.Point(14, 56)
        Me.dgvLoggingConfigurationCAN2ReceiveFilter.MultiSelect = False
        Me.dgvLoggingConfigurationCAN2ReceiveFilter.Name = "dgvLoggingConfigurationCAN2ReceiveFilter"
        Me.dgvLoggingConfigurationCAN2ReceiveFilter.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN2ReceiveFilter.Size = New System.Drawing.Size(514, 246)
        Me.dgvLoggingConfigurationCAN2ReceiveFilter.TabIndex = 202
        '
        'clmLoggingConfigurationCAN2ReceiveFilterEnable
        '
        Me.clmLoggingConfigurationCAN2ReceiveFilterEnable.HeaderText = "Enable"
        Me.clmLoggingConfigurationCAN2ReceiveFilterEnable.Name = "clmLoggingConfigurationCAN2ReceiveFilterEnable"
        Me.clmLoggingConfigurationCAN2ReceiveFilterEnable.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2ReceiveFilterEnable.Width = 50
        '
        'clmLoggingConfigurationCAN2ReceiveFilterReceiveDiscard
        '
        Me.clmLoggingConfigurationCAN2ReceiveFilterReceiveDiscard.HeaderText = "Filter type"
        Me.clmLoggingConfigurationCAN2ReceiveFilterReceiveDiscard.Name = "clmLoggingConfigurationCAN2ReceiveFilterReceiveDiscard"
        Me.clmLoggingConfigurationCAN2ReceiveFilterReceiveDiscard.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2ReceiveFilterReceiveDiscard.Width = 120
        '
        'clmLoggingConfigurationCAN2ReceiveFilterIDFormat
        '
        Me.clmLoggingConfigurationCAN2ReceiveFilterIDFormat.HeaderText = "ID format"
        Me.clmLoggingConfigurationCAN2ReceiveFilterIDFormat.Name = "clmLoggingConfigurationCAN2ReceiveFilterIDFormat"
        Me.clmLoggingConfigurationCAN2ReceiveFilterIDFormat.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2ReceiveFilterIDFormat.Width = 80
        '
        'clmLoggingConfigurationCAN2ReceiveFilterCanID
        '
        Me.clmLoggingConfigurationCAN2ReceiveFilterCanID.HeaderText = "ID"
        Me.clmLoggingConfigurationCAN2ReceiveFilterCanID.MaxInputLength = 8
        Me.clmLoggingConfigurationCAN2ReceiveFilterCanID.Name = "clmLoggingConfigurationCAN2ReceiveFilterCanID"
        Me.clmLoggingConfigurationCAN2ReceiveFilterCanID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2ReceiveFilterCanID.Width = 70
        '
        'clmLoggingConfigurationCAN2ReceiveFilterCanIDMask
        '
        Me.clmLoggingConfigurationCAN2ReceiveFilterCanIDMask.HeaderText = "ID Mask"
        Me.clmLoggingConfigurationCAN2ReceiveFilterCanIDMask.MaxInputLength = 8
        Me.clmLoggingConfigurationCAN2ReceiveFilterCanIDMask.Name = "clmLoggingConfigurationCAN2ReceiveFilterCanIDMask"
        Me.clmLoggingConfigurationCAN2ReceiveFilterCanIDMask.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2ReceiveFilterCanIDMask.Width = 70
        '
        'clmLoggingConfigurationCAN2ReceiveFilterDataFilter
        '
        Me.clmLoggingConfigurationCAN2ReceiveFilterDataFilter.HeaderText = "DataFilter"
        Me.clmLoggingConfigurationCAN2ReceiveFilterDataFilter.Name = "clmLoggingConfigurationCAN2ReceiveFilterDataFilter"
        Me.clmLoggingConfigurationCAN2ReceiveFilterDataFilter.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2ReceiveFilterDataFilter.Width = 70
        '
        'pnlLoggingConfigurationLoggingStart
        '
        Me.pnlLoggingConfigurationLoggingStart.Controls.Add(Me.grbLoggingConfigurationLoggingStart)
        Me.pnlLoggingConfigurationLoggingStart.Location = New System.Drawing.Point(199, 14)
        Me.pnlLoggingConfigurationLoggingStart.Name = "pnlLoggingConfigurationLoggingStart"
        Me.pnlLoggingConfigurationLoggingStart.Size = New System.Drawing.Size(531, 470)
        Me.pnlLoggingConfigurationLoggingStart.TabIndex = 2
        '
        'grbLoggingConfigurationLoggingStart
        '
        Me.grbLoggingConfigurationLoggingStart.Controls.Add(Me.pctLoggingConfigurationLoggingStartBefore)
        Me.grbLoggingConfigurationLoggingStart.Controls.Add(Me.txtLoggingConfigurationLoggingStartNoiseFilter)
        Me.grbLoggingConfigurationLoggingStart.Controls.Add(Me.txtLoggingConfigurationLoggingStartBefore)
        Me.grbLoggingConfigurationLoggingStart.Controls.Add(Me.lblLoggingConfigurationLoggingStartNoiseFilterMsec)
        Me.grbLoggingConfigurationLoggingStart.Controls.Add(Me.lblLoggingConfigurationLoggingStartBeforeSec)
        Me.grbLoggingConfigurationLoggingStart.Controls.Add(Me.txtLoggingConfigurationLoggingStartCanReceiveCanID)
        Me.grbLoggingConfigurationLoggingStart.Controls.Add(Me.lblLoggingConfigurationLoggingStartCanReceiveCanID)
    End Sub

End Class
