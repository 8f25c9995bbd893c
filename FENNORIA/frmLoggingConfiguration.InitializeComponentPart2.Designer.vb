Partial Class frmLoggingConfiguration
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        '
        'clmLoggingConfigurationCAN1DataFilterconditional3
        '
        Me.clmLoggingConfigurationCAN1DataFilterconditional3.Width = 160
        '
        'clmLoggingConfigurationCAN1DataFilterByte3
        '
        Me.clmLoggingConfigurationCAN1DataFilterByte3.HeaderText = "Byte"
        Me.clmLoggingConfigurationCAN1DataFilterByte3.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN1DataFilterByte3.Name = "clmLoggingConfigurationCAN1DataFilterByte3"
        Me.clmLoggingConfigurationCAN1DataFilterByte3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterByte3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterByte3.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterBit3
        '
        Me.clmLoggingConfigurationCAN1DataFilterBit3.HeaderText = "Bit"
        Me.clmLoggingConfigurationCAN1DataFilterBit3.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN1DataFilterBit3.Name = "clmLoggingConfigurationCAN1DataFilterBit3"
        Me.clmLoggingConfigurationCAN1DataFilterBit3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterBit3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterBit3.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterSize3
        '
        Me.clmLoggingConfigurationCAN1DataFilterSize3.HeaderText = "Size"
        Me.clmLoggingConfigurationCAN1DataFilterSize3.MaxInputLength = 2
        Me.clmLoggingConfigurationCAN1DataFilterSize3.Name = "clmLoggingConfigurationCAN1DataFilterSize3"
        Me.clmLoggingConfigurationCAN1DataFilterSize3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterSize3.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterDataA3
        '
        Me.clmLoggingConfigurationCAN1DataFilterDataA3.HeaderText = "Data1"
        Me.clmLoggingConfigurationCAN1DataFilterDataA3.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN1DataFilterDataA3.Name = "clmLoggingConfigurationCAN1DataFilterDataA3"
        Me.clmLoggingConfigurationCAN1DataFilterDataA3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterDataA3.Width = 80
        '
        'clmLoggingConfigurationCAN1DataFilterDataB3
        '
        Me.clmLoggingConfigurationCAN1DataFilterDataB3.HeaderText = "Data2"
        Me.clmLoggingConfigurationCAN1DataFilterDataB3.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN1DataFilterDataB3.Name = "clmLoggingConfigurationCAN1DataFilterDataB3"
        Me.clmLoggingConfigurationCAN1DataFilterDataB3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterDataB3.Width = 80
        '
        'TabPage04
        '
        Me.TabPage04.Controls.Add(Me.dgvLoggingConfigurationCAN1dataFilter04)
        Me.TabPage04.Location = New System.Drawing.Point(4, 22)
        Me.TabPage04.Name = "TabPage04"
        Me.TabPage04.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage04.Size = New System.Drawing.Size(482, 109)
        Me.TabPage04.TabIndex = 3
        Me.TabPage04.Text = "3"
        Me.TabPage04.UseVisualStyleBackColor = True
        '
        'dgvLoggingConfigurationCAN1dataFilter04
        '
        Me.dgvLoggingConfigurationCAN1dataFilter04.AllowUserToAddRows = False
        Me.dgvLoggingConfigurationCAN1dataFilter04.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN1dataFilter04.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN1DataFilterconditional4, Me.clmLoggingConfigurationCAN1DataFilterByte4, Me.clmLoggingConfigurationCAN1DataFilterBit4, Me.clmLoggingConfigurationCAN1DataFilterSize4, Me.clmLoggingConfigurationCAN1DataFilterDataA4, Me.clmLoggingConfigurationCAN1DataFilterDataB4})
        Me.dgvLoggingConfigurationCAN1dataFilter04.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN1dataFilter04.Location = New System.Drawing.Point(-1, -1)
        Me.dgvLoggingConfigurationCAN1dataFilter04.MultiSelect = False
        Me.dgvLoggingConfigurationCAN1dataFilter04.Name = "dgvLoggingConfigurationCAN1dataFilter04"
        Me.dgvLoggingConfigurationCAN1dataFilter04.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN1dataFilter04.Size = New System.Drawing.Size(485, 113)
        Me.dgvLoggingConfigurationCAN1dataFilter04.TabIndex = 202
        '
        'clmLoggingConfigurationCAN1DataFilterconditional4
        '
        Me.clmLoggingConfigurationCAN1DataFilterconditional4.HeaderText = "conditional expression"
        Me.clmLoggingConfigurationCAN1DataFilterconditional4.Name = "clmLoggingConfigurationCAN1DataFilterconditional4"
        Me.clmLoggingConfigurationCAN1DataFilterconditional4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterconditional4.Width = 160
        '
        'clmLoggingConfigurationCAN1DataFilterByte4
        '
        Me.clmLoggingConfigurationCAN1DataFilterByte4.HeaderText = "Byte"
        Me.clmLoggingConfigurationCAN1DataFilterByte4.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN1DataFilterByte4.Name = "clmLoggingConfigurationCAN1DataFilterByte4"
        Me.clmLoggingConfigurationCAN1DataFilterByte4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterByte4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterByte4.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterBit4
        '
        Me.clmLoggingConfigurationCAN1DataFilterBit4.HeaderText = "Bit"
        Me.clmLoggingConfigurationCAN1DataFilterBit4.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN1DataFilterBit4.Name = "clmLoggingConfigurationCAN1DataFilterBit4"
        Me.clmLoggingConfigurationCAN1DataFilterBit4.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterBit4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterBit4.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterSize4
        '
        Me.clmLoggingConfigurationCAN1DataFilterSize4.HeaderText = "Size"
        Me.clmLoggingConfigurationCAN1DataFilterSize4.MaxInputLength = 2
        Me.clmLoggingConfigurationCAN1DataFilterSize4.Name = "clmLoggingConfigurationCAN1DataFilterSize4"
        Me.clmLoggingConfigurationCAN1DataFilterSize4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterSize4.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterDataA4
        '
        Me.clmLoggingConfigurationCAN1DataFilterDataA4.HeaderText = "Data1"
        Me.clmLoggingConfigurationCAN1DataFilterDataA4.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN1DataFilterDataA4.Name = "clmLoggingConfigurationCAN1DataFilterDataA4"
        Me.clmLoggingConfigurationCAN1DataFilterDataA4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterDataA4.Width = 80
        '
        'clmLoggingConfigurationCAN1DataFilterDataB4
        '
        Me.clmLoggingConfigurationCAN1DataFilterDataB4.HeaderText = "Data2"
        Me.clmLoggingConfigurationCAN1DataFilterDataB4.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN1DataFilterDataB4.Name = "clmLoggingConfigurationCAN1DataFilterDataB4"
        Me.clmLoggingConfigurationCAN1DataFilterDataB4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterDataB4.Width = 80
        '
        'TabPage05
        '
        Me.TabPage05.Controls.Add(Me.dgvLoggingConfigurationCAN1dataFilter05)
        Me.TabPage05.Location = New System.Drawing.Point(4, 22)
        Me.TabPage05.Name = "TabPage05"
        Me.TabPage05.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage05.Size = New System.Drawing.Size(482, 109)
        Me.TabPage05.TabIndex = 4
        Me.TabPage05.Text = "4"
        Me.TabPage05.UseVisualStyleBackColor = True
        '
        'dgvLoggingConfigurationCAN1dataFilter05
        '
        Me.dgvLoggingConfigurationCAN1dataFilter05.AllowUserToAddRows = False
        Me.dgvLoggingConfigurationCAN1dataFilter05.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN1dataFilter05.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN1DataFilterconditional5, Me.clmLoggingConfigurationCAN1DataFilterByte5, Me.clmLoggingConfigurationCAN1DataFilterBit5, Me.clmLoggingConfigurationCAN1DataFilterSize5, Me.clmLoggingConfigurationCAN1DataFilterDataA5, Me.clmLoggingConfigurationCAN1DataFilterDataB5})
        Me.dgvLoggingConfigurationCAN1dataFilter05.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN1dataFilter05.Location = New System.Drawing.Point(-1, -1)
        Me.dgvLoggingConfigurationCAN1dataFilter05.MultiSelect = False
        Me.dgvLoggingConfigurationCAN1dataFilter05.Name = "dgvLoggingConfigurationCAN1dataFilter05"
        Me.dgvLoggingConfigurationCAN1dataFilter05.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN1dataFilter05.Size = New System.Drawing.Size(485, 113)
        Me.dgvLoggingConfigurationCAN1dataFilter05.TabIndex = 202
        '
        'clmLoggingConfigurationCAN1DataFilterconditional5
        '
        Me.clmLoggingConfigurationCAN1DataFilterconditional5.HeaderText = "conditional expression"
        Me.clmLoggingConfigurationCAN1DataFilterconditional5.Name = "clmLoggingConfigurationCAN1DataFilterconditional5"
        Me.clmLoggingConfigurationCAN1DataFilterconditional5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterconditional5.Width = 160
        '
        'clmLoggingConfigurationCAN1DataFilterByte5
        '
        Me.clmLoggingConfigurationCAN1DataFilterByte5.HeaderText = "Byte"
        Me.clmLoggingConfigurationCAN1DataFilterByte5.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN1DataFilterByte5.Name = "clmLoggingConfigurationCAN1DataFilterByte5"
        Me.clmLoggingConfigurationCAN1DataFilterByte5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterByte5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterByte5.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterBit5
        '
        Me.clmLoggingConfigurationCAN1DataFilterBit5.HeaderText = "Bit"
        Me.clmLoggingConfigurationCAN1DataFilterBit5.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN1DataFilterBit5.Name = "clmLoggingConfigurationCAN1DataFilterBit5"
        Me.clmLoggingConfigurationCAN1DataFilterBit5.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterBit5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterBit5.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterSize5
        '
        Me.clmLoggingConfigurationCAN1DataFilterSize5.HeaderText = "Size"
        Me.clmLoggingConfigurationCAN1DataFilterSize5.MaxInputLength = 2
        Me.clmLoggingConfigurationCAN1DataFilterSize5.Name = "clmLoggingConfigurationCAN1DataFilterSize5"
        Me.clmLoggingConfigurationCAN1DataFilterSize5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterSize5.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterDataA5
        '
        Me.clmLoggingConfigurationCAN1DataFilterDataA5.HeaderText = "Data1"
        Me.clmLoggingConfigurationCAN1DataFilterDataA5.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN1DataFilterDataA5.Name = "clmLoggingConfigurationCAN1DataFilterDataA5"
        Me.clmLoggingConfigurationCAN1DataFilterDataA5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterDataA5.Width = 80
        '
        'clmLoggingConfigurationCAN1DataFilterDataB5
        '
        Me.clmLoggingConfigurationCAN1DataFilterDataB5.HeaderText = "Data2"
        Me.clmLoggingConfigurationCAN1DataFilterDataB5.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN1DataFilterDataB5.Name = "clmLoggingConfigurationCAN1DataFilterDataB5"
        Me.clmLoggingConfigurationCAN1DataFilterDataB5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterDataB5.Width = 80
        '
        'TabPage06
        '
        Me.TabPage06.Controls.Add(Me.dgvLoggingConfigurationCAN1dataFilter06)
        Me.TabPage06.Location = New System.Drawing.Point(4, 22)
        Me.TabPage06.Name = "TabPage06"
        Me.TabPage06.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage06.Size = New System.Drawing.Size(482, 109)
        Me.TabPage06.TabIndex = 5
        Me.TabPage06.Text = "5"
        Me.TabPage06.UseVisualStyleBackColor = True
        '
        'dgvLoggingConfigurationCAN1dataFilter06
        '
        Me.dgvLoggingConfigurationCAN1dataFilter06.AllowUserToAddRows = False
        Me.dgvLoggingConfigurationCAN1dataFilter06.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN1dataFilter06.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN1DataFilterconditional6, Me.clmLoggingConfigurationCAN1DataFilterByte6, Me.clmLoggingConfigurationCAN1DataFilterBit6, Me.clmLoggingConfigurationCAN1DataFilterSize6, Me.clmLoggingConfigurationCAN1DataFilterDataA6, Me.clmLoggingConfigurationCAN1DataFilterDataB6})
        Me.dgvLoggingConfigurationCAN1dataFilter06.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN1dataFilter06.Location = New System.Drawing.Point(-1, -1)
        Me.dgvLoggingConfigurationCAN1dataFilter06.MultiSelect = False
        Me.dgvLoggingConfigurationCAN1dataFilter06.Name = "dgvLoggingConfigurationCAN1dataFilter06"
        Me.dgvLoggingConfigurationCAN1dataFilter06.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN1dataFilter06.Size = New System.Drawing.Size(485, 113)
        Me.dgvLoggingConfigurationCAN1dataFilter06.TabIndex = 203
        '
        'clmLoggingConfigurationCAN1DataFilterconditional6
        '
        Me.clmLoggingConfigurationCAN1DataFilterconditional6.HeaderText = "conditional expression"
        Me.clmLoggingConfigurationCAN1DataFilterconditional6.Name = "clmLoggingConfigurationCAN1DataFilterconditional6"
        Me.clmLoggingConfigurationCAN1DataFilterconditional6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterconditional6.Width = 160
        '
        'clmLoggingConfigurationCAN1DataFilterByte6
        '
        Me.clmLoggingConfigurationCAN1DataFilterByte6.HeaderText = "Byte"
        Me.clmLoggingConfigurationCAN1DataFilterByte6.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN1DataFilterByte6.Name = "clmLoggingConfigurationCAN1DataFilterByte6"
        Me.clmLoggingConfigurationCAN1DataFilterByte6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterByte6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterByte6.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterBit6
        '
        Me.clmLoggingConfigurationCAN1DataFilterBit6.HeaderText = "Bit"
        Me.clmLoggingConfigurationCAN1DataFilterBit6.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN1DataFilterBit6.Name = "clmLoggingConfigurationCAN1DataFilterBit6"
        Me.clmLoggingConfigurationCAN1DataFilterBit6.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterBit6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterBit6.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterSize6
        '
        Me.clmLoggingConfigurationCAN1DataFilterSize6.HeaderText = "Size"
        Me.clmLoggingConfigurationCAN1DataFilterSize6.MaxInputLength = 2
        Me.clmLoggingConfigurationCAN1DataFilterSize6.Name = "clmLoggingConfigurationCAN1DataFilterSize6"
        Me.clmLoggingConfigurationCAN1DataFilterSize6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterSize6.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterDataA6
        '
        Me.clmLoggingConfigurationCAN1DataFilterDataA6.HeaderText = "Data1"
        Me.clmLoggingConfigurationCAN1DataFilterDataA6.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN1DataFilterDataA6.Name = "clmLoggingConfigurationCAN1DataFilterDataA6"
        Me.clmLoggingConfigurationCAN1DataFilterDataA6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterDataA6.Width = 80
        '
        'clmLoggingConfigurationCAN1DataFilterDataB6
        '
        Me.clmLoggingConfigurationCAN1DataFilterDataB6.HeaderText = "Data2"
        Me.clmLoggingConfigurationCAN1DataFilterDataB6.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN1DataFilterDataB6.Name = "clmLoggingConfigurationCAN1DataFilterDataB6"
        Me.clmLoggingConfigurationCAN1DataFilterDataB6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterDataB6.Width = 80
        '
        'TabPage07
        '
        Me.TabPage07.Controls.Add(Me.dgvLoggingConfigurationCAN1dataFilter07)
        Me.TabPage07.Location = New System.Drawing.Point(4, 22)
        Me.TabPage07.Name = "TabPage07"
        Me.TabPage07.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage07.Size = New System.Drawing.Size(482, 109)
        Me.TabPage07.TabIndex = 6
        Me.TabPage07.Text = "6"
        Me.TabPage07.UseVisualStyleBackColor = True
        '
        'dgvLoggingConfigurationCAN1dataFilter07
        '
        Me.dgvLoggingConfigurationCAN1dataFilter07.AllowUserToAddRows = False
        Me.dgvLoggingConfigurationCAN1dataFilter07.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN1dataFilter07.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN1DataFilterconditional7, Me.clmLoggingConfigurationCAN1DataFilterByte7, Me.clmLoggingConfigurationCAN1DataFilterBit7, Me.clmLoggingConfigurationCAN1DataFilterSize7, Me.clmLoggingConfigurationCAN1DataFilterDataA7, Me.clmLoggingConfigurationCAN1DataFilterDataB7})
        Me.dgvLoggingConfigurationCAN1dataFilter07.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN1dataFilter07.Location = New System.Drawing.Point(-1, -1)
        Me.dgvLoggingConfigurationCAN1dataFilter07.MultiSelect = False
        Me.dgvLoggingConfigurationCAN1dataFilter07.Name = "dgvLoggingConfigurationCAN1dataFilter07"
        Me.dgvLoggingConfigurationCAN1dataFilter07.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN1dataFilter07.Size = New System.Drawing.Size(485, 113)
        Me.dgvLoggingConfigurationCAN1dataFilter07.TabIndex = 203
        '
        'clmLoggingConfigurationCAN1DataFilterconditional7
        '
        Me.clmLoggingConfigurationCAN1DataFilterconditional7.HeaderText = "conditional expression"
        Me.clmLoggingConfigurationCAN1DataFilterconditional7.Name = "clmLoggingConfigurationCAN1DataFilterconditional7"
        Me.clmLoggingConfigurationCAN1DataFilterconditional7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterconditional7.Width = 160
        '
        'clmLoggingConfigurationCAN1DataFilterByte7
        '
        Me.clmLoggingConfigurationCAN1DataFilterByte7.HeaderText = "Byte"
        Me.clmLoggingConfigurationCAN1DataFilterByte7.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN1DataFilterByte7.Name = "clmLoggingConfigurationCAN1DataFilterByte7"
        Me.clmLoggingConfigurationCAN1DataFilterByte7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterByte7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterByte7.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterBit7
        '
        Me.clmLoggingConfigurationCAN1DataFilterBit7.HeaderText = "Bit"
        Me.clmLoggingConfigurationCAN1DataFilterBit7.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN1DataFilterBit7.Name = "clmLoggingConfigurationCAN1DataFilterBit7"
        Me.clmLoggingConfigurationCAN1DataFilterBit7.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterBit7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterBit7.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterSize7
        '
        Me.clmLoggingConfigurationCAN1DataFilterSize7.HeaderText = "Size"
        Me.clmLoggingConfigurationCAN1DataFilterSize7.MaxInputLength = 2
        Me.clmLoggingConfigurationCAN1DataFilterSize7.Name = "clmLoggingConfigurationCAN1DataFilterSize7"
        Me.clmLoggingConfigurationCAN1DataFilterSize7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterSize7.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterDataA7
        '
        Me.clmLoggingConfigurationCAN1DataFilterDataA7.HeaderText = "Data1"
        Me.clmLoggingConfigurationCAN1DataFilterDataA7.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN1DataFilterDataA7.Name = "clmLoggingConfigurationCAN1DataFilterDataA7"
        Me.clmLoggingConfigurationCAN1DataFilterDataA7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterDataA7.Width = 80
        '
        'clmLoggingConfigurationCAN1DataFilterDataB7
        '
        Me.clmLoggingConfigurationCAN1DataFilterDataB7.HeaderText = "Data2"
        Me.clmLoggingConfigurationCAN1DataFilterDataB7.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN1DataFilterDataB7.Name = "clmLoggingConfigurationCAN1DataFilterDataB7"
        Me.clmLoggingConfigurationCAN1DataFilterDataB7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterDataB7.Width = 80
        '
        'TabPage08
        '
        Me.TabPage08.Controls.Add(Me.dgvLoggingConfigurationCAN1dataFilter08)
        Me.TabPage08.Location = New System.Drawing.Point(4, 22)
        Me.TabPage08.Name = "TabPage08"
        Me.TabPage08.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage08.Size = New System.Drawing.Size(482, 109)
        Me.TabPage08.TabIndex = 7
        Me.TabPage08.Text = "7"
        Me.TabPage08.UseVisualStyleBackColor = True
        '
        'dgvLoggingConfigurationCAN1dataFilter08
        '
        Me.dgvLoggingConfigurationCAN1dataFilter08.AllowUserToAddRows = False
        Me.dgvLoggingConfigurationCAN1dataFilter08.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN1dataFilter08.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN1DataFilterconditional8, Me.clmLoggingConfigurationCAN1DataFilterByte8, Me.clmLoggingConfigurationCAN1DataFilterBit8, Me.clmLoggingConfigurationCAN1DataFilterSize8, Me.clmLoggingConfigurationCAN1DataFilterDataA8, Me.clmLoggingConfigurationCAN1DataFilterDataB8})
        Me.dgvLoggingConfigurationCAN1dataFilter08.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN1dataFilter08.Location = New System.Drawing.Point(-1, -1)
        Me.dgvLoggingConfigurationCAN1dataFilter08.MultiSelect = False
        Me.dgvLoggingConfigurationCAN1dataFilter08.Name = "dgvLoggingConfigurationCAN1dataFilter08"
        Me.dgvLoggingConfigurationCAN1dataFilter08.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN1dataFilter08.Size = New System.Drawing.Size(485, 113)
        Me.dgvLoggingConfigurationCAN1dataFilter08.TabIndex = 204
        '
        'clmLoggingConfigurationCAN1DataFilterconditional8
        '
        Me.clmLoggingConfigurationCAN1DataFilterconditional8.HeaderText = "conditional expression"
        Me.clmLoggingConfigurationCAN1DataFilterconditional8.Name = "clmLoggingConfigurationCAN1DataFilterconditional8"
        Me.clmLoggingConfigurationCAN1DataFilterconditional8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterconditional8.Width = 160
        '
        'clmLoggingConfigurationCAN1DataFilterByte8
        '
        Me.clmLoggingConfigurationCAN1DataFilterByte8.HeaderText = "Byte"
        Me.clmLoggingConfigurationCAN1DataFilterByte8.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN1DataFilterByte8.Name = "clmLoggingConfigurationCAN1DataFilterByte8"
        Me.clmLoggingConfigurationCAN1DataFilterByte8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterByte8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterByte8.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterBit8
        '
        Me.clmLoggingConfigurationCAN1DataFilterBit8.HeaderText = "Bit"
        Me.clmLoggingConfigurationCAN1DataFilterBit8.MaxInputLength = 1
        Me.clmLoggingConfigurationCAN1DataFilterBit8.Name = "clmLoggingConfigurationCAN1DataFilterBit8"
        Me.clmLoggingConfigurationCAN1DataFilterBit8.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1DataFilterBit8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterBit8.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterSize8
        '
        Me.clmLoggingConfigurationCAN1DataFilterSize8.HeaderText = "Size"
        Me.clmLoggingConfigurationCAN1DataFilterSize8.MaxInputLength = 2
        Me.clmLoggingConfigurationCAN1DataFilterSize8.Name = "clmLoggingConfigurationCAN1DataFilterSize8"
        Me.clmLoggingConfigurationCAN1DataFilterSize8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterSize8.Width = 40
        '
        'clmLoggingConfigurationCAN1DataFilterDataA8
        '
        Me.clmLoggingConfigurationCAN1DataFilterDataA8.HeaderText = "Data1"
        Me.clmLoggingConfigurationCAN1DataFilterDataA8.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN1DataFilterDataA8.Name = "clmLoggingConfigurationCAN1DataFilterDataA8"
        Me.clmLoggingConfigurationCAN1DataFilterDataA8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterDataA8.Width = 80
        '
        'clmLoggingConfigurationCAN1DataFilterDataB8
        '
        Me.clmLoggingConfigurationCAN1DataFilterDataB8.HeaderText = "Data2"
        Me.clmLoggingConfigurationCAN1DataFilterDataB8.MaxInputLength = 10
        Me.clmLoggingConfigurationCAN1DataFilterDataB8.Name = "clmLoggingConfigurationCAN1DataFilterDataB8"
        Me.clmLoggingConfigurationCAN1DataFilterDataB8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1DataFilterDataB8.Width = 80
        '
        'btnLoggingConfigurationCAN1DataFilterAdd
        '
        Me.btnLoggingConfigurationCAN1DataFilterAdd.BackColor = System.Drawing.Color.Transparent
        Me.btnLoggingConfigurationCAN1DataFilterAdd.Location = New System.Drawing.Point(501, 345)
        Me.btnLoggingConfigurationCAN1DataFilterAdd.Name = "btnLoggingConfigurationCAN1DataFilterAdd"
        Me.btnLoggingConfigurationCAN1DataFilterAdd.Size = New System.Drawing.Size(34, 23)
        Me.btnLoggingConfigurationCAN1DataFilterAdd.TabIndex = 202
        Me.btnLoggingConfigurationCAN1DataFilterAdd.Text = "Add"
        Me.btnLoggingConfigurationCAN1DataFilterAdd.UseVisualStyleBackColor = False
        '
        'lblLoggingConfigurationCAN1DataFilter
        '
        Me.lblLoggingConfigurationCAN1DataFilter.AutoSize = True
        Me.lblLoggingConfigurationCAN1DataFilter.Location = New System.Drawing.Point(15, 309)
        Me.lblLoggingConfigurationCAN1DataFilter.Name = "lblLoggingConfigurationCAN1DataFilter"
        Me.lblLoggingConfigurationCAN1DataFilter.Size = New System.Drawing.Size(60, 12)
        Me.lblLoggingConfigurationCAN1DataFilter.TabIndex = 205
        Me.lblLoggingConfigurationCAN1DataFilter.Text = "Data Filter"
        '
        'btnLoggingConfigurationCAN1ReceiveFilterAdd
        '
        Me.btnLoggingConfigurationCAN1ReceiveFilterAdd.Location = New System.Drawing.Point(395, 29)
        Me.btnLoggingConfigurationCAN1ReceiveFilterAdd.Name = "btnLoggingConfigurationCAN1ReceiveFilterAdd"
        Me.btnLoggingConfigurationCAN1ReceiveFilterAdd.Size = New System.Drawing.Size(56, 23)
        Me.btnLoggingConfigurationCAN1ReceiveFilterAdd.TabIndex = 105
        Me.btnLoggingConfigurationCAN1ReceiveFilterAdd.Text = "Add"
        Me.btnLoggingConfigurationCAN1ReceiveFilterAdd.UseVisualStyleBackColor = True
        '
        'btnLoggingConfigurationCAN1ReceiveFilterDelete
        '
        Me.btnLoggingConfigurationCAN1ReceiveFilterDelete.Location = New System.Drawing.Point(458, 29)
        Me.btnLoggingConfigurationCAN1ReceiveFilterDelete.Name = "btnLoggingConfigurationCAN1ReceiveFilterDelete"
        Me.btnLoggingConfigurationCAN1ReceiveFilterDelete.Size = New System.Drawing.Size(56, 23)
        Me.btnLoggingConfigurationCAN1ReceiveFilterDelete.TabIndex = 105
        Me.btnLoggingConfigurationCAN1ReceiveFilterDelete.Text = "Delete"
        Me.btnLoggingConfigurationCAN1ReceiveFilterDelete.UseVisualStyleBackColor = True
        '
        'chkLoggingConfigurationCAN1ReceiveFilterEnable
        '
        Me.chkLoggingConfigurationCAN1ReceiveFilterEnable.AutoSize = True
        Me.chkLoggingConfigurationCAN1ReceiveFilterEnable.Location = New System.Drawing.Point(11, 18)
        Me.chkLoggingConfigurationCAN1ReceiveFilterEnable.Name = "chkLoggingConfigurationCAN1ReceiveFilterEnable"
        Me.chkLoggingConfigurationCAN1ReceiveFilterEnable.Size = New System.Drawing.Size(58, 16)
        Me.chkLoggingConfigurationCAN1ReceiveFilterEnable.TabIndex = 11
        Me.chkLoggingConfigurationCAN1ReceiveFilterEnable.Text = "Enable"
        Me.chkLoggingConfigurationCAN1ReceiveFilterEnable.UseVisualStyleBackColor = True
        '
        'lblLoggingConfigurationCAN1ReceiveFilter
        '
        Me.lblLoggingConfigurationCAN1ReceiveFilter.AutoSize = True
        Me.lblLoggingConfigurationCAN1ReceiveFilter.Location = New System.Drawing.Point(10, 40)
        Me.lblLoggingConfigurationCAN1ReceiveFilter.Name = "lblLoggingConfigurationCAN1ReceiveFilter"
        Me.lblLoggingConfigurationCAN1ReceiveFilter.Size = New System.Drawing.Size(32, 12)
        Me.lblLoggingConfigurationCAN1ReceiveFilter.TabIndex = 14
        Me.lblLoggingConfigurationCAN1ReceiveFilter.Text = "Filter"
        '
        'dgvLoggingConfigurationCAN1ReceiveFilter
        '
        Me.dgvLoggingConfigurationCAN1ReceiveFilter.AllowUserToAddRows = False
        Me.dgvLoggingConfigurationCAN1ReceiveFilter.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN1ReceiveFilter.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN1ReceiveFilterEnable, Me.clmLoggingConfigurationCAN1ReceiveFilterReceiveDiscard, Me.clmLoggingConfigurationCAN1ReceiveFilterIDFormat, Me.clmLoggingConfigurationCAN1ReceiveFilterCanID, Me.clmLoggingConfigurationCAN1ReceiveFilterIDMask, Me.clmLoggingConfigurationCAN1ReceiveFilterDataFilter})
        Me.dgvLoggingConfigurationCAN1ReceiveFilter.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN1ReceiveFilter.Location = New System.Drawing.Point(14, 56)
        Me.dgvLoggingConfigurationCAN1ReceiveFilter.MultiSelect = False
        Me.dgvLoggingConfigurationCAN1ReceiveFilter.Name = "dgvLoggingConfigurationCAN1ReceiveFilter"
        Me.dgvLoggingConfigurationCAN1ReceiveFilter.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN1ReceiveFilter.Size = New System.Drawing.Size(514, 246)
        Me.dgvLoggingConfigurationCAN1ReceiveFilter.TabIndex = 200
        '
        'clmLoggingConfigurationCAN1ReceiveFilterEnable
        '
        Me.clmLoggingConfigurationCAN1ReceiveFilterEnable.HeaderText = "Enable"
        Me.clmLoggingConfigurationCAN1ReceiveFilterEnable.Name = "clmLoggingConfigurationCAN1ReceiveFilterEnable"
        Me.clmLoggingConfigurationCAN1ReceiveFilterEnable.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1ReceiveFilterEnable.Width = 50
        '
        'clmLoggingConfigurationCAN1ReceiveFilterReceiveDiscard
        '
        Me.clmLoggingConfigurationCAN1ReceiveFilterReceiveDiscard.HeaderText = "Filter type"
        Me.clmLoggingConfigurationCAN1ReceiveFilterReceiveDiscard.Name = "clmLoggingConfigurationCAN1ReceiveFilterReceiveDiscard"
        Me.clmLoggingConfigurationCAN1ReceiveFilterReceiveDiscard.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1ReceiveFilterReceiveDiscard.Width = 120
        '
        'clmLoggingConfigurationCAN1ReceiveFilterIDFormat
        '
        Me.clmLoggingConfigurationCAN1ReceiveFilterIDFormat.HeaderText = "ID format"
        Me.clmLoggingConfigurationCAN1ReceiveFilterIDFormat.Name = "clmLoggingConfigurationCAN1ReceiveFilterIDFormat"
        Me.clmLoggingConfigurationCAN1ReceiveFilterIDFormat.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1ReceiveFilterIDFormat.Width = 80
        '
        'clmLoggingConfigurationCAN1ReceiveFilterCanID
        '
        Me.clmLoggingConfigurationCAN1ReceiveFilterCanID.HeaderText = "ID"
        Me.clmLoggingConfigurationCAN1ReceiveFilterCanID.MaxInputLength = 8
        Me.clmLoggingConfigurationCAN1ReceiveFilterCanID.Name = "clmLoggingConfigurationCAN1ReceiveFilterCanID"
        Me.clmLoggingConfigurationCAN1ReceiveFilterCanID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1ReceiveFilterCanID.Width = 70
        '
        'clmLoggingConfigurationCAN1ReceiveFilterIDMask
        '
        Me.clmLoggingConfigurationCAN1ReceiveFilterIDMask.HeaderText = "ID Mask"
        Me.clmLoggingConfigurationCAN1ReceiveFilterIDMask.MaxInputLength = 8
        Me.clmLoggingConfigurationCAN1ReceiveFilterIDMask.Name = "clmLoggingConfigurationCAN1ReceiveFilterIDMask"
        Me.clmLoggingConfigurationCAN1ReceiveFilterIDMask.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1ReceiveFilterIDMask.Width = 70
        '
        'clmLoggingConfigurationCAN1ReceiveFilterDataFilter
        '
        Me.clmLoggingConfigurationCAN1ReceiveFilterDataFilter.HeaderText = "DataFilter"
        Me.clmLoggingConfigurationCAN1ReceiveFilterDataFilter.Name = "clmLoggingConfigurationCAN1ReceiveFilterDataFilter"
        Me.clmLoggingConfigurationCAN1ReceiveFilterDataFilter.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1ReceiveFilterDataFilter.Width = 70
        '
        'pnlLoggingConfigurationCAN1Send
        '
        Me.pnlLoggingConfigurationCAN1Send.Controls.Add(Me.grbLoggingConfigurationCAN1Send)
        Me.pnlLoggingConfigurationCAN1Send.Location = New System.Drawing.Point(199, 14)
        Me.pnlLoggingConfigurationCAN1Send.Name = "pnlLoggingConfigurationCAN1Send"
        Me.pnlLoggingConfigurationCAN1Send.Size = New System.Drawing.Size(531, 470)
        Me.pnlLoggingConfigurationCAN1Send.TabIndex = 2
        '
        'grbLoggingConfigurationCAN1Send
        '
        Me.grbLoggingConfigurationCAN1Send.Controls.Add(Me.btnLoggingConfigurationCAN1SendAdd)
        Me.grbLoggingConfigurationCAN1Send.Controls.Add(Me.btnLoggingConfigurationCAN1SendDelete)
        Me.grbLoggingConfigurationCAN1Send.Controls.Add(Me.lblLoggingConfigurationCAN1Send)
        Me.grbLoggingConfigurationCAN1Send.Controls.Add(Me.txtLoggingConfigurationCAN1SendCycle)
        Me.grbLoggingConfigurationCAN1Send.Controls.Add(Me.dgvLoggingConfigurationCAN1Send)
        Me.grbLoggingConfigurationCAN1Send.Controls.Add(Me.chkLoggingConfigurationCAN1SendEnable)
        Me.grbLoggingConfigurationCAN1Send.Controls.Add(Me.lblLoggingConfigurationCAN1SendCycleMsec)
        Me.grbLoggingConfigurationCAN1Send.Controls.Add(Me.lblLoggingConfigurationCAN1SendCycle)
        Me.grbLoggingConfigurationCAN1Send.Location = New System.Drawing.Point(3, 3)
        Me.grbLoggingConfigurationCAN1Send.Name = "grbLoggingConfigurationCAN1Send"
        Me.grbLoggingConfigurationCAN1Send.Size = New System.Drawing.Size(525, 464)
        Me.grbLoggingConfigurationCAN1Send.TabIndex = 15
        Me.grbLoggingConfigurationCAN1Send.TabStop = False
        Me.grbLoggingConfigurationCAN1Send.Text = "CAN1 Send"
        '
        'btnLoggingConfigurationCAN1SendAdd
        '
        Me.btnLoggingConfigurationCAN1SendAdd.Location = New System.Drawing.Point(395, 56)
        Me.btnLoggingConfigurationCAN1SendAdd.Name = "btnLoggingConfigurationCAN1SendAdd"
        Me.btnLoggingConfigurationCAN1SendAdd.Size = New System.Drawing.Size(56, 23)
        Me.btnLoggingConfigurationCAN1SendAdd.TabIndex = 108
        Me.btnLoggingConfigurationCAN1SendAdd.Text = "Add"
        Me.btnLoggingConfigurationCAN1SendAdd.UseVisualStyleBackColor = True
        '
        'btnLoggingConfigurationCAN1SendDelete
        '
        Me.btnLoggingConfigurationCAN1SendDelete.Location = New System.Drawing.Point(461, 56)
        Me.btnLoggingConfigurationCAN1SendDelete.Name = "btnLoggingConfigurationCAN1SendDelete"
        Me.btnLoggingConfigurationCAN1SendDelete.Size = New System.Drawing.Size(56, 23)
        Me.btnLoggingConfigurationCAN1SendDelete.TabIndex = 109
        Me.btnLoggingConfigurationCAN1SendDelete.Text = "Delete"
        Me.btnLoggingConfigurationCAN1SendDelete.UseVisualStyleBackColor = True
        '
        'lblLoggingConfigurationCAN1Send
        '
        Me.lblLoggingConfigurationCAN1Send.AutoSize = True
        Me.lblLoggingConfigurationCAN1Send.Location = New System.Drawing.Point(10, 71)
        Me.lblLoggingConfigurationCAN1Send.Name = "lblLoggingConfigurationCAN1Send"
        Me.lblLoggingConfigurationCAN1Send.Size = New System.Drawing.Size(58, 12)
        Me.lblLoggingConfigurationCAN1Send.TabIndex = 21
        Me.lblLoggingConfigurationCAN1Send.Text = "Send Data"
        '
        'txtLoggingConfigurationCAN1SendCycle
        '
        Me.txtLoggingConfigurationCAN1SendCycle.Location = New System.Drawing.Point(44, 42)
        Me.txtLoggingConfigurationCAN1SendCycle.MaxLength = 4
        Me.txtLoggingConfigurationCAN1SendCycle.Name = "txtLoggingConfigurationCAN1SendCycle"
        Me.txtLoggingConfigurationCAN1SendCycle.Size = New System.Drawing.Size(86, 21)
        Me.txtLoggingConfigurationCAN1SendCycle.TabIndex = 17
        '
        'dgvLoggingConfigurationCAN1Send
        '
        Me.dgvLoggingConfigurationCAN1Send.AllowUserToAddRows = False
        Me.dgvLoggingConfigurationCAN1Send.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN1Send.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN1SendItemEnable, Me.clmLoggingConfigurationCAN1SendIDFormat, Me.clmLoggingConfigurationCAN1SendCanID, Me.clmLoggingConfigurationCAN1SendDLC, Me.clmLoggingConfigurationCAN1SendData})
        Me.dgvLoggingConfigurationCAN1Send.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN1Send.Location = New System.Drawing.Point(12, 85)
        Me.dgvLoggingConfigurationCAN1Send.MultiSelect = False
        Me.dgvLoggingConfigurationCAN1Send.Name = "dgvLoggingConfigurationCAN1Send"
        Me.dgvLoggingConfigurationCAN1Send.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN1Send.Size = New System.Drawing.Size(505, 300)
        Me.dgvLoggingConfigurationCAN1Send.TabIndex = 201
        '
        'clmLoggingConfigurationCAN1SendItemEnable
        '
        Me.clmLoggingConfigurationCAN1SendItemEnable.Frozen = True
        Me.clmLoggingConfigurationCAN1SendItemEnable.HeaderText = "Enable"
        Me.clmLoggingConfigurationCAN1SendItemEnable.Name = "clmLoggingConfigurationCAN1SendItemEnable"
        Me.clmLoggingConfigurationCAN1SendItemEnable.Width = 50
        '
        'clmLoggingConfigurationCAN1SendIDFormat
        '
        Me.clmLoggingConfigurationCAN1SendIDFormat.Frozen = True
        Me.clmLoggingConfigurationCAN1SendIDFormat.HeaderText = "ID format"
        Me.clmLoggingConfigurationCAN1SendIDFormat.Name = "clmLoggingConfigurationCAN1SendIDFormat"
        Me.clmLoggingConfigurationCAN1SendIDFormat.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1SendIDFormat.Width = 80
        '
        'clmLoggingConfigurationCAN1SendCanID
        '
        Me.clmLoggingConfigurationCAN1SendCanID.Frozen = True
        Me.clmLoggingConfigurationCAN1SendCanID.HeaderText = "ID"
        Me.clmLoggingConfigurationCAN1SendCanID.MaxInputLength = 8
        Me.clmLoggingConfigurationCAN1SendCanID.Name = "clmLoggingConfigurationCAN1SendCanID"
        Me.clmLoggingConfigurationCAN1SendCanID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1SendCanID.Width = 80
        '
        'clmLoggingConfigurationCAN1SendDLC
        '
        Me.clmLoggingConfigurationCAN1SendDLC.Frozen = True
        Me.clmLoggingConfigurationCAN1SendDLC.HeaderText = "DLC"
        Me.clmLoggingConfigurationCAN1SendDLC.Name = "clmLoggingConfigurationCAN1SendDLC"
        Me.clmLoggingConfigurationCAN1SendDLC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN1SendDLC.Width = 50
        '
        'clmLoggingConfigurationCAN1SendData
        '
        Me.clmLoggingConfigurationCAN1SendData.HeaderText = "Data"
        Me.clmLoggingConfigurationCAN1SendData.Name = "clmLoggingConfigurationCAN1SendData"
        Me.clmLoggingConfigurationCAN1SendData.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN1SendData.Width = 180
        '
        'chkLoggingConfigurationCAN1SendEnable
        '
        Me.chkLoggingConfigurationCAN1SendEnable.AutoSize = True
        Me.chkLoggingConfigurationCAN1SendEnable.Location = New System.Drawing.Point(11, 18)
        Me.chkLoggingConfigurationCAN1SendEnable.Name = "chkLoggingConfigurationCAN1SendEnable"
        Me.chkLoggingConfigurationCAN1SendEnable.Size = New System.Drawing.Size(58, 16)
        Me.chkLoggingConfigurationCAN1SendEnable.TabIndex = 16
        Me.chkLoggingConfigurationCAN1SendEnable.Text = "Enable"
        Me.chkLoggingConfigurationCAN1SendEnable.UseVisualStyleBackColor = True
        '
        'lblLoggingConfigurationCAN1SendCycleMsec
        '
        Me.lblLoggingConfigurationCAN1SendCycleMsec.AutoSize = True
        Me.lblLoggingConfigurationCAN1SendCycleMsec.Location = New System.Drawing.Point(136, 45)
        Me.lblLoggingConfigurationCAN1SendCycleMsec.Name = "lblLoggingConfigurationCAN1SendCycleMsec"
        Me.lblLoggingConfigurationCAN1SendCycleMsec.Size = New System.Drawing.Size(32, 12)
        Me.lblLoggingConfigurationCAN1SendCycleMsec.TabIndex = 20
        Me.lblLoggingConfigurationCAN1SendCycleMsec.Text = "msec"
        '
        'lblLoggingConfigurationCAN1SendCycle
        '
        Me.lblLoggingConfigurationCAN1SendCycle.AutoSize = True
        Me.lblLoggingConfigurationCAN1SendCycle.Location = New System.Drawing.Point(10, 45)
        Me.lblLoggingConfigurationCAN1SendCycle.Name = "lblLoggingConfigurationCAN1SendCycle"
        Me.lblLoggingConfigurationCAN1SendCycle.Size = New System.Drawing.Size(34, 12)
        Me.lblLoggingConfigurationCAN1SendCycle.TabIndex = 19
        Me.lblLoggingConfigurationCAN1SendCycle.Text = "Cycle"
        '
        'pnlLoggingConfigurationCAN2Send
        '
        Me.pnlLoggingConfigurationCAN2Send.Controls.Add(Me.grbLoggingConfigurationCAN2Send)
        Me.pnlLoggingConfigurationCAN2Send.Location = New System.Drawing.Point(199, 14)
        Me.pnlLoggingConfigurationCAN2Send.Name = "pnlLoggingConfigurationCAN2Send"
        Me.pnlLoggingConfigurationCAN2Send.Size = New System.Drawing.Size(531, 470)
        Me.pnlLoggingConfigurationCAN2Send.TabIndex = 2
        '
        'grbLoggingConfigurationCAN2Send
        '
        Me.grbLoggingConfigurationCAN2Send.Controls.Add(Me.btnLoggingConfigurationCAN2SendAdd)
        Me.grbLoggingConfigurationCAN2Send.Controls.Add(Me.btnLoggingConfigurationCAN2SendDelete)
        Me.grbLoggingConfigurationCAN2Send.Controls.Add(Me.lblLoggingConfigurationCAN2Send)
        Me.grbLoggingConfigurationCAN2Send.Controls.Add(Me.txtLoggingConfigurationCAN2SendCycle)
        Me.grbLoggingConfigurationCAN2Send.Controls.Add(Me.dgvLoggingConfigurationCAN2Send)
        Me.grbLoggingConfigurationCAN2Send.Controls.Add(Me.lblLoggingConfigurationCAN2SendCycleMsec)
        Me.grbLoggingConfigurationCAN2Send.Controls.Add(Me.chkLoggingConfigurationCAN2SendEnable)
        Me.grbLoggingConfigurationCAN2Send.Controls.Add(Me.lblLoggingConfigurationCAN2SendCycle)
        Me.grbLoggingConfigurationCAN2Send.Location = New System.Drawing.Point(3, 3)
        Me.grbLoggingConfigurationCAN2Send.Name = "grbLoggingConfigurationCAN2Send"
        Me.grbLoggingConfigurationCAN2Send.Size = New System.Drawing.Size(525, 464)
        Me.grbLoggingConfigurationCAN2Send.TabIndex = 34
        Me.grbLoggingConfigurationCAN2Send.TabStop = False
        Me.grbLoggingConfigurationCAN2Send.Text = "CAN2 Send"
        '
        'btnLoggingConfigurationCAN2SendAdd
        '
        Me.btnLoggingConfigurationCAN2SendAdd.Location = New System.Drawing.Point(395, 56)
        Me.btnLoggingConfigurationCAN2SendAdd.Name = "btnLoggingConfigurationCAN2SendAdd"
        Me.btnLoggingConfigurationCAN2SendAdd.Size = New System.Drawing.Size(56, 23)
        Me.btnLoggingConfigurationCAN2SendAdd.TabIndex = 110
        Me.btnLoggingConfigurationCAN2SendAdd.Text = "Add"
        Me.btnLoggingConfigurationCAN2SendAdd.UseVisualStyleBackColor = True
        '
        'btnLoggingConfigurationCAN2SendDelete
        '
        Me.btnLoggingConfigurationCAN2SendDelete.Location = New System.Drawing.Point(461, 56)
        Me.btnLoggingConfigurationCAN2SendDelete.Name = "btnLoggingConfigurationCAN2SendDelete"
        Me.btnLoggingConfigurationCAN2SendDelete.Size = New System.Drawing.Size(56, 23)
        Me.btnLoggingConfigurationCAN2SendDelete.TabIndex = 111
        Me.btnLoggingConfigurationCAN2SendDelete.Text = "Delete"
        Me.btnLoggingConfigurationCAN2SendDelete.UseVisualStyleBackColor = True
        '
        'lblLoggingConfigurationCAN2Send
        '
        Me.lblLoggingConfigurationCAN2Send.AutoSize = True
        Me.lblLoggingConfigurationCAN2Send.Location = New System.Drawing.Point(10, 71)
        Me.lblLoggingConfigurationCAN2Send.Name = "lblLoggingConfigurationCAN2Send"
        Me.lblLoggingConfigurationCAN2Send.Size = New System.Drawing.Size(58, 12)
        Me.lblLoggingConfigurationCAN2Send.TabIndex = 40
        Me.lblLoggingConfigurationCAN2Send.Text = "Send Data"
        '
        'txtLoggingConfigurationCAN2SendCycle
        '
        Me.txtLoggingConfigurationCAN2SendCycle.Location = New System.Drawing.Point(44, 42)
        Me.txtLoggingConfigurationCAN2SendCycle.MaxLength = 4
        Me.txtLoggingConfigurationCAN2SendCycle.Name = "txtLoggingConfigurationCAN2SendCycle"
        Me.txtLoggingConfigurationCAN2SendCycle.Size = New System.Drawing.Size(86, 21)
        Me.txtLoggingConfigurationCAN2SendCycle.TabIndex = 36
        '
        'dgvLoggingConfigurationCAN2Send
        '
        Me.dgvLoggingConfigurationCAN2Send.AllowUserToAddRows = False
        Me.dgvLoggingConfigurationCAN2Send.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLoggingConfigurationCAN2Send.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmLoggingConfigurationCAN2SendItemEnable, Me.clmLoggingConfigurationCAN2SendIDFormat, Me.clmLoggingConfigurationCAN2SendCanID, Me.clmLoggingConfigurationCAN2SendDLC, Me.clmLoggingConfigurationCAN2SendData})
        Me.dgvLoggingConfigurationCAN2Send.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLoggingConfigurationCAN2Send.Location = New System.Drawing.Point(12, 85)
        Me.dgvLoggingConfigurationCAN2Send.MultiSelect = False
        Me.dgvLoggingConfigurationCAN2Send.Name = "dgvLoggingConfigurationCAN2Send"
        Me.dgvLoggingConfigurationCAN2Send.RowTemplate.Height = 21
        Me.dgvLoggingConfigurationCAN2Send.Size = New System.Drawing.Size(505, 300)
        Me.dgvLoggingConfigurationCAN2Send.TabIndex = 203
        '
        'clmLoggingConfigurationCAN2SendItemEnable
        '
        Me.clmLoggingConfigurationCAN2SendItemEnable.Frozen = True
        Me.clmLoggingConfigurationCAN2SendItemEnable.HeaderText = "Enable"
        Me.clmLoggingConfigurationCAN2SendItemEnable.Name = "clmLoggingConfigurationCAN2SendItemEnable"
        Me.clmLoggingConfigurationCAN2SendItemEnable.Width = 50
        '
        'clmLoggingConfigurationCAN2SendIDFormat
        '
        Me.clmLoggingConfigurationCAN2SendIDFormat.Frozen = True
        Me.clmLoggingConfigurationCAN2SendIDFormat.HeaderText = "ID format"
        Me.clmLoggingConfigurationCAN2SendIDFormat.Name = "clmLoggingConfigurationCAN2SendIDFormat"
        Me.clmLoggingConfigurationCAN2SendIDFormat.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2SendIDFormat.Width = 80
        '
        'clmLoggingConfigurationCAN2SendCanID
        '
        Me.clmLoggingConfigurationCAN2SendCanID.Frozen = True
        Me.clmLoggingConfigurationCAN2SendCanID.HeaderText = "ID"
        Me.clmLoggingConfigurationCAN2SendCanID.MaxInputLength = 8
        Me.clmLoggingConfigurationCAN2SendCanID.Name = "clmLoggingConfigurationCAN2SendCanID"
        Me.clmLoggingConfigurationCAN2SendCanID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2SendCanID.Width = 80
        '
        'clmLoggingConfigurationCAN2SendDLC
        '
        Me.clmLoggingConfigurationCAN2SendDLC.Frozen = True
        Me.clmLoggingConfigurationCAN2SendDLC.HeaderText = "DLC"
        Me.clmLoggingConfigurationCAN2SendDLC.Name = "clmLoggingConfigurationCAN2SendDLC"
        Me.clmLoggingConfigurationCAN2SendDLC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clmLoggingConfigurationCAN2SendDLC.Width = 50
        '
        'clmLoggingConfigurationCAN2SendData
        '
        Me.clmLoggingConfigurationCAN2SendData.HeaderText = "Data"
        Me.clmLoggingConfigurationCAN2SendData.Name = "clmLoggingConfigurationCAN2SendData"
        Me.clmLoggingConfigurationCAN2SendData.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.clmLoggingConfigurationCAN2SendData.Width = 180
        '
        'lblLoggingConfigurationCAN2SendCycleMsec
        '
        Me.lblLoggingConfigurationCAN2SendCycleMsec.AutoSize = True
        Me.lblLoggingConfigurationCAN2SendCycleMsec.Location = New System.Drawing.Point(136, 45)
        Me.lblLoggingConfigurationCAN2SendCycleMsec.Name = "lblLoggingConfigurationCAN2SendCycleMsec"
        Me.lblLoggingConfigurationCAN2SendCycleMsec.Size = New System.Drawing.Size(32, 12)
        Me.lblLoggingConfigurationCAN2SendCycleMsec.TabIndex = 39
        Me.lblLoggingConfigurationCAN2SendCycleMsec.Text = "msec"
        '
        'chkLoggingConfigurationCAN2SendEnable
        '
        Me.chkLoggingConfigurationCAN2SendEnable.AutoSize = True
        Me.chkLoggingConfigurationCAN2SendEnable.Location = New System.Drawing.Point(11, 18)
        Me.chkLoggingConfigurationCAN2SendEnable.Name = "chkLoggingConfigurationCAN2SendEnable"
        Me.chkLoggingConfigurationCAN2SendEnable.Size = New System.Drawing.Size(58, 16)
        Me.chkLoggingConfigurationCAN2SendEnable.TabIndex = 35
        Me.chkLoggingConfigurationCAN2SendEnable.Text = "Enable"
        Me.chkLoggingConfigurationCAN2SendEnable.UseVisualStyleBackColor = True
        '
        'lblLoggingConfigurationCAN2SendCycle
        '
        Me.lblLoggingConfigurationCAN2SendCycle.AutoSize = True
        Me.lblLoggingConfigurationCAN2SendCycle.Location = New System.Drawing.Point(10, 45)
        Me.lblLoggingConfigurationCAN2SendCycle.Name = "lblLoggingConfigurationCAN2SendCycle"
        Me.lblLoggingConfigurationCAN2SendCycle.Size = New System.Drawing.Size(34, 12)
        Me.lblLoggingConfigurationCAN2SendCycle.TabIndex = 38
        Me.lblLoggingConfigurationCAN2SendCycle.Text = "Cycle"
        '
        'pnlLoggingConfigurationCAN2Logging
        '
        Me.pnlLoggingConfigurationCAN2Logging.Controls.Add(Me.grbLoggingConfigurationCAN2Logging)
        Me.pnlLoggingConfigurationCAN2Logging.Location = New System.Drawing.Point(199, 14)
        Me.pnlLoggingConfigurationCAN2Logging.Name = "pnlLoggingConfigurationCAN2Logging"
        Me.pnlLoggingConfigurationCAN2Logging.Size = New System.Drawing.Size(531, 470)
        Me.pnlLoggingConfigurationCAN2Logging.TabIndex = 2
        '
        'grbLoggingConfigurationCAN2Logging
        '
        Me.grbLoggingConfigurationCAN2Logging.Controls.Add(Me.chkLoggingConfigurationCAN2LoggingEnable)
        Me.grbLoggingConfigurationCAN2Logging.Controls.Add(Me.lblLoggingConfigurationCAN2LoggingReceiveACK)
        Me.grbLoggingConfigurationCAN2Logging.Controls.Add(Me.lblLoggingConfigurationCAN2LoggingSamplePoint)
        Me.grbLoggingConfigurationCAN2Logging.Controls.Add(Me.lblLoggingConfigurationCAN2LoggingBaud)
        Me.grbLoggingConfigurationCAN2Logging.Controls.Add(Me.cmbLoggingConfigurationCAN2LoggingReceiveACK)
        Me.grbLoggingConfigurationCAN2Logging.Controls.Add(Me.cmbLoggingConfigurationCAN2LoggingSamplePoint)
        Me.grbLoggingConfigurationCAN2Logging.Controls.Add(Me.cmbLoggingConfigurationCAN2LoggingBaud)
        Me.grbLoggingConfigurationCAN2Logging.Location = New System.Drawing.Point(3, 3)
        Me.grbLoggingConfigurationCAN2Logging.Name = "grbLoggingConfigurationCAN2Logging"
        Me.grbLoggingConfigurationCAN2Logging.Size = New System.Drawing.Size(525, 464)
        Me.grbLoggingConfigurationCAN2Logging.TabIndex = 22
        Me.grbLoggingConfigurationCAN2Logging.TabStop = False
        Me.grbLoggingConfigurationCAN2Logging.Text = "CAN2 Logging"
        '
        'chkLoggingConfigurationCAN2LoggingEnable
        '
        Me.chkLoggingConfigurationCAN2LoggingEnable.AutoSize = True
        Me.chkLoggingConfigurationCAN2LoggingEnable.Location = New System.Drawing.Point(11, 18)
        Me.chkLoggingConfigurationCAN2LoggingEnable.Name = "chkLoggingConfigurationCAN2LoggingEnable"
        Me.chkLoggingConfigurationCAN2LoggingEnable.Size = New System.Drawing.Size(58, 16)
        Me.chkLoggingConfigurationCAN2LoggingEnable.TabIndex = 23
        Me.chkLoggingConfigurationCAN2LoggingEnable.Text = "Enable"
        Me.chkLoggingConfigurationCAN2LoggingEnable.UseVisualStyleBackColor = True
        '
        'lblLoggingConfigurationCAN2LoggingReceiveACK
        '
        Me.lblLoggingConfigurationCAN2LoggingReceiveACK.AutoSize = True
        Me.lblLoggingConfigurationCAN2LoggingReceiveACK.Location = New System.Drawing.Point(8, 109)
        Me.lblLoggingConfigurationCAN2LoggingReceiveACK.Name = "lblLoggingConfigurationCAN2LoggingReceiveACK"
        Me.lblLoggingConfigurationCAN2LoggingReceiveACK.Size = New System.Drawing.Size(73, 12)
        Me.lblLoggingConfigurationCAN2LoggingReceiveACK.TabIndex = 29
        Me.lblLoggingConfigurationCAN2LoggingReceiveACK.Text = "Receive ACK"
    End Sub


End Class
