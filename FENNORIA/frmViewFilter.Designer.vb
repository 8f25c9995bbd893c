<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewFilter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmViewFilter))
        Me.dgvViewFilter = New System.Windows.Forms.DataGridView
        Me.clmViewFilterItemEnable = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clmViewFilterChannel = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.clmViewFilterCanIDFormat = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.clmViewFilterCanID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clmViewFilterCanIDMask = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnViewFilterCancel = New System.Windows.Forms.Button
        Me.btnViewFilterOK = New System.Windows.Forms.Button
        Me.grbViewFilter = New System.Windows.Forms.GroupBox
        Me.radViewFilterHide = New System.Windows.Forms.RadioButton
        Me.radViewFilterView = New System.Windows.Forms.RadioButton
        Me.btnViewFilterLoadFilter = New System.Windows.Forms.Button
        Me.btnViewFilterSaveFilter = New System.Windows.Forms.Button
        Me.dlgFileSave = New System.Windows.Forms.SaveFileDialog
        Me.dlgFileOpen = New System.Windows.Forms.OpenFileDialog
        Me.btnViewFilterAddFilter = New System.Windows.Forms.Button
        Me.btnViewFilterDeleteFilter = New System.Windows.Forms.Button
        CType(Me.dgvViewFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbViewFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvViewFilter
        '
        Me.dgvViewFilter.AllowUserToAddRows = False
        Me.dgvViewFilter.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvViewFilter.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmViewFilterItemEnable, Me.clmViewFilterChannel, Me.clmViewFilterCanIDFormat, Me.clmViewFilterCanID, Me.clmViewFilterCanIDMask})
        Me.dgvViewFilter.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvViewFilter.Location = New System.Drawing.Point(12, 66)
        Me.dgvViewFilter.MultiSelect = False
        Me.dgvViewFilter.Name = "dgvViewFilter"
        Me.dgvViewFilter.RowTemplate.Height = 21
        Me.dgvViewFilter.Size = New System.Drawing.Size(458, 160)
        Me.dgvViewFilter.TabIndex = 100
        '
        'clmViewFilterItemEnable
        '
        Me.clmViewFilterItemEnable.HeaderText = "Enable"
        Me.clmViewFilterItemEnable.Name = "clmViewFilterItemEnable"
        Me.clmViewFilterItemEnable.Width = 50
        '
        'clmViewFilterChannel
        '
        Me.clmViewFilterChannel.HeaderText = "Ch"
        Me.clmViewFilterChannel.Name = "clmViewFilterChannel"
        Me.clmViewFilterChannel.Width = 60
        '
        'clmViewFilterCanIDFormat
        '
        Me.clmViewFilterCanIDFormat.HeaderText = "ID format"
        Me.clmViewFilterCanIDFormat.Name = "clmViewFilterCanIDFormat"
        Me.clmViewFilterCanIDFormat.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'clmViewFilterCanID
        '
        Me.clmViewFilterCanID.HeaderText = "ID"
        Me.clmViewFilterCanID.MaxInputLength = 8
        Me.clmViewFilterCanID.Name = "clmViewFilterCanID"
        Me.clmViewFilterCanID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'clmViewFilterCanIDMask
        '
        Me.clmViewFilterCanIDMask.HeaderText = "ID Mask"
        Me.clmViewFilterCanIDMask.MaxInputLength = 8
        Me.clmViewFilterCanIDMask.Name = "clmViewFilterCanIDMask"
        Me.clmViewFilterCanIDMask.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'btnViewFilterCancel
        '
        Me.btnViewFilterCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnViewFilterCancel.Location = New System.Drawing.Point(558, 202)
        Me.btnViewFilterCancel.Name = "btnViewFilterCancel"
        Me.btnViewFilterCancel.Size = New System.Drawing.Size(75, 24)
        Me.btnViewFilterCancel.TabIndex = 9
        Me.btnViewFilterCancel.Text = "Cancel"
        Me.btnViewFilterCancel.UseVisualStyleBackColor = True
        '
        'btnViewFilterOK
        '
        Me.btnViewFilterOK.Location = New System.Drawing.Point(558, 172)
        Me.btnViewFilterOK.Name = "btnViewFilterOK"
        Me.btnViewFilterOK.Size = New System.Drawing.Size(75, 24)
        Me.btnViewFilterOK.TabIndex = 8
        Me.btnViewFilterOK.Text = "OK"
        Me.btnViewFilterOK.UseVisualStyleBackColor = True
        '
        'grbViewFilter
        '
        Me.grbViewFilter.Controls.Add(Me.radViewFilterHide)
        Me.grbViewFilter.Controls.Add(Me.radViewFilterView)
        Me.grbViewFilter.Location = New System.Drawing.Point(12, 12)
        Me.grbViewFilter.Name = "grbViewFilter"
        Me.grbViewFilter.Size = New System.Drawing.Size(125, 48)
        Me.grbViewFilter.TabIndex = 1
        Me.grbViewFilter.TabStop = False
        Me.grbViewFilter.Text = "View/Hide"
        '
        'radViewFilterHide
        '
        Me.radViewFilterHide.AutoSize = True
        Me.radViewFilterHide.Location = New System.Drawing.Point(60, 18)
        Me.radViewFilterHide.Name = "radViewFilterHide"
        Me.radViewFilterHide.Size = New System.Drawing.Size(46, 16)
        Me.radViewFilterHide.TabIndex = 3
        Me.radViewFilterHide.TabStop = True
        Me.radViewFilterHide.Text = "Hide"
        Me.radViewFilterHide.UseVisualStyleBackColor = True
        '
        'radViewFilterView
        '
        Me.radViewFilterView.AutoSize = True
        Me.radViewFilterView.Location = New System.Drawing.Point(6, 18)
        Me.radViewFilterView.Name = "radViewFilterView"
        Me.radViewFilterView.Size = New System.Drawing.Size(48, 16)
        Me.radViewFilterView.TabIndex = 2
        Me.radViewFilterView.TabStop = True
        Me.radViewFilterView.Text = "View"
        Me.radViewFilterView.UseVisualStyleBackColor = True
        '
        'btnViewFilterLoadFilter
        '
        Me.btnViewFilterLoadFilter.Location = New System.Drawing.Point(558, 66)
        Me.btnViewFilterLoadFilter.Name = "btnViewFilterLoadFilter"
        Me.btnViewFilterLoadFilter.Size = New System.Drawing.Size(75, 24)
        Me.btnViewFilterLoadFilter.TabIndex = 6
        Me.btnViewFilterLoadFilter.Text = "Load Filter..."
        Me.btnViewFilterLoadFilter.UseVisualStyleBackColor = True
        '
        'btnViewFilterSaveFilter
        '
        Me.btnViewFilterSaveFilter.Location = New System.Drawing.Point(558, 96)
        Me.btnViewFilterSaveFilter.Name = "btnViewFilterSaveFilter"
        Me.btnViewFilterSaveFilter.Size = New System.Drawing.Size(75, 24)
        Me.btnViewFilterSaveFilter.TabIndex = 7
        Me.btnViewFilterSaveFilter.Text = "Save Filter..."
        Me.btnViewFilterSaveFilter.UseVisualStyleBackColor = True
        '
        'dlgFileOpen
        '
        Me.dlgFileOpen.FileName = "OpenFileDialog1"
        '
        'btnViewFilterAddFilter
        '
        Me.btnViewFilterAddFilter.Location = New System.Drawing.Point(476, 66)
        Me.btnViewFilterAddFilter.Name = "btnViewFilterAddFilter"
        Me.btnViewFilterAddFilter.Size = New System.Drawing.Size(54, 24)
        Me.btnViewFilterAddFilter.TabIndex = 4
        Me.btnViewFilterAddFilter.Text = "Add"
        Me.btnViewFilterAddFilter.UseVisualStyleBackColor = True
        '
        'btnViewFilterDeleteFilter
        '
        Me.btnViewFilterDeleteFilter.Location = New System.Drawing.Point(476, 96)
        Me.btnViewFilterDeleteFilter.Name = "btnViewFilterDeleteFilter"
        Me.btnViewFilterDeleteFilter.Size = New System.Drawing.Size(54, 24)
        Me.btnViewFilterDeleteFilter.TabIndex = 5
        Me.btnViewFilterDeleteFilter.Text = "Delete"
        Me.btnViewFilterDeleteFilter.UseVisualStyleBackColor = True
        '
        'frmViewFilter
        '
        Me.AcceptButton = Me.btnViewFilterOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnViewFilterCancel
        Me.ClientSize = New System.Drawing.Size(645, 238)
        Me.Controls.Add(Me.grbViewFilter)
        Me.Controls.Add(Me.btnViewFilterCancel)
        Me.Controls.Add(Me.btnViewFilterSaveFilter)
        Me.Controls.Add(Me.btnViewFilterDeleteFilter)
        Me.Controls.Add(Me.btnViewFilterAddFilter)
        Me.Controls.Add(Me.btnViewFilterLoadFilter)
        Me.Controls.Add(Me.btnViewFilterOK)
        Me.Controls.Add(Me.dgvViewFilter)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmViewFilter"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "View Filter"
        CType(Me.dgvViewFilter, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbViewFilter.ResumeLayout(False)
        Me.grbViewFilter.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvViewFilter As System.Windows.Forms.DataGridView
    Friend WithEvents btnViewFilterCancel As System.Windows.Forms.Button
    Friend WithEvents btnViewFilterOK As System.Windows.Forms.Button
    Friend WithEvents grbViewFilter As System.Windows.Forms.GroupBox
    Friend WithEvents radViewFilterHide As System.Windows.Forms.RadioButton
    Friend WithEvents radViewFilterView As System.Windows.Forms.RadioButton
    Friend WithEvents btnViewFilterLoadFilter As System.Windows.Forms.Button
    Friend WithEvents btnViewFilterSaveFilter As System.Windows.Forms.Button
    Friend WithEvents dlgFileSave As System.Windows.Forms.SaveFileDialog
    Friend WithEvents dlgFileOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents clmViewFilterItemEnable As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmViewFilterChannel As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clmViewFilterCanIDFormat As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clmViewFilterCanID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmViewFilterCanIDMask As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnViewFilterAddFilter As System.Windows.Forms.Button
    Friend WithEvents btnViewFilterDeleteFilter As System.Windows.Forms.Button
End Class
