''' <summary>
''' A modal dialog for editing a view filter of up to four CAN ID rows, each with enable, channel,
''' ID format, hex ID and hex mask, plus a show or hide mode. On load the grid is rebuilt from the
''' caller's ViewFilter. OK, Save and Load all go through saveViewFilter or setViewFilterItem to
''' move data between the grid and a ViewFilter. saveViewFilter validates the grid and rebuilds the
''' scratch filter `_tempFilter` from it. Only a successful OK hands that scratch filter to the
''' caller's object through load. Cancel, Save and Load never call load on `_viewFilter`.
''' </summary>
Public Class frmViewFilter

#Region "フィールド"
    ''' <summary>
    ''' These display strings serve both as combo box items and as the values saveViewFilter
    ''' compares against, so changing one changes both the display and the parsing.
    ''' </summary>
    Const STR_CH1 As String = "Ch1"
    Const STR_CH2 As String = "Ch2"
    Const STR_STANDARD As String = "Standard"
    Const STR_EXTENDED As String = "Extended"
    ''' <summary>
    ''' The caller's filter. It is handed the edited result only from execViewFilterOK, after
    ''' validation passes.
    ''' </summary>
    Private _viewFilter As ViewFilter
    ''' <summary>
    ''' Scratch filter that saveViewFilter clears and refills from the grid. OK and Save both read
    ''' it after a successful save.
    ''' </summary>
    Private _tempFilter As ViewFilter
#End Region

#Region "コンストラクタ"
    Public Sub New(ByVal viewFilter As ViewFilter)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _viewFilter = viewFilter
        _tempFilter = New ViewFilter()
    End Sub
#End Region

#Region "イベントハンドラ"
    ''' <summary>
    ''' initViewFilterItem must run first. It fills the combo column item lists that
    ''' setViewFilterItem's "Ch1"/"Standard" style values must match.
    ''' </summary>
    Private Sub frmViewFilter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        initViewFilterItem()
        setViewFilterItem(_viewFilter)
    End Sub

    ''' <summary>
    ''' Entering a combo box cell opens its drop-down list at once.
    ''' </summary>
    Private Sub dgvViewFilter_CellEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvViewFilter.CellEnter
        dgvComboBoxSend(sender, e)
    End Sub
    Private Sub dgvViewFilter_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles dgvViewFilter.EditingControlShowing
        dgvTextBoxInputCheck(sender, e)
    End Sub
    ''' <summary>
    ''' The editing text box is reused from cell to cell. Removing the handler before adding it
    ''' keeps exactly one KeyPress handler attached, so each key is checked once. This applies to
    ''' every text box cell in the grid.
    ''' </summary>
    Private Sub dgvTextBoxInputCheck(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs)
        If TypeOf (e.Control) Is DataGridViewTextBoxEditingControl Then
            Dim DataGridView As DataGridView = CType(sender, DataGridView)


            Dim tb As DataGridViewTextBoxEditingControl = CType(e.Control, DataGridViewTextBoxEditingControl)
            RemoveHandler tb.KeyPress, AddressOf dataGridViewTextBox_KeyPress
            AddHandler tb.KeyPress, AddressOf dataGridViewTextBox_KeyPress

        End If
    End Sub
    ''' <summary>
    ''' A ChrW(0) result from checkHexCharOrBackSpace drops the key. Any other result replaces the
    ''' typed character, so the checker may also transform it.
    ''' </summary>
    Private Sub dataGridViewTextBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        Dim [Char] As Char = ChrW(0)
        [Char] = checkHexCharOrBackSpace(e.KeyChar)
        If [Char] = ChrW(0) Then
            e.Handled = True
        Else
            e.KeyChar = [Char]
        End If
    End Sub

    Private Sub dgvComboBoxSend(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        Dim DataGridView As DataGridView = CType(sender, DataGridView)

        If TypeOf (DataGridView.Columns(e.ColumnIndex)) Is DataGridViewComboBoxColumn Then
            ' F4 is the standard key that drops down a combo box. It is sent to whichever control
            ' has focus.
            SendKeys.Send("{F4}")
        End If


    End Sub

    ''' <summary>
    ''' Check box cells of the Enable column keep their value under Mono (see beginCheckBoxEdit).
    ''' </summary>
    Private Sub dgvViewFilter_CellBeginEdit(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles dgvViewFilter.CellBeginEdit
        beginCheckBoxEdit(dgvViewFilter, e)
    End Sub

    Private Sub btnViewFilterOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewFilterOK.Click
        execViewFilterOK()
    End Sub
    ''' <summary>
    ''' The caller's filter is updated and the dialog closed only when saveViewFilter returns an
    ''' empty message. Otherwise the dialog stays open with the grid unchanged so the user can
    ''' correct it.
    ''' </summary>
    Private Sub execViewFilterOK()
        Dim msgText As String = ""

        _tempFilter.clearAllViewFilter()
        msgText = saveViewFilter()
        If msgText.Length = 0 Then
            _viewFilter.load(_tempFilter)
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MsgBox(msgText, MsgBoxStyle.Critical, "FENNORIA")
        End If

    End Sub
    Private Sub btnViewFilterCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewFilterCancel.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnViewFilterLoadFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewFilterLoadFilter.Click
        execViewFilterLoadFilter()

    End Sub
    ''' <summary>
    ''' A file is parsed into a local filter first. The grid is cleared and refilled only if parsing
    ''' succeeds, so a bad file leaves the current rows in place.
    ''' </summary>
    Private Sub execViewFilterLoadFilter()
        Dim dr As System.Windows.Forms.DialogResult
        Dim msgText As String = ""

        Dim defaultFileName As String
        Dim loadData As String
        Dim tempViewFilter As New ViewFilter

        '初期フォルダ名を取得する
        defaultFileName = getDefaultDir()

        dlgFileOpen.Title = "Load View Filter"
        dlgFileOpen.CheckFileExists = True
        dlgFileOpen.Multiselect = False
        dlgFileOpen.Filter = "YVF File (*.yvf)|*.yvf"
        dlgFileOpen.InitialDirectory = defaultFileName
        dlgFileOpen.FileName = ""

        dr = dlgFileOpen.ShowDialog()

        If dr = DialogResult.OK Then

            Try
                loadData = System.IO.File.ReadAllText(dlgFileOpen.FileName)
                tempViewFilter.clearAllViewFilter()
                msgText = tempViewFilter.setViewFilterFromString(loadData)
            Catch ex As Exception
                ' Read failures and exceptions from the parser both collapse to this one message.
                msgText = "156:File Open Error."
            End Try
            If msgText.Length = 0 Then
                initViewFilterItem()
                setViewFilterItem(tempViewFilter)
            End If
            ' The folder is remembered whenever a file was chosen, even if reading or parsing
            ' failed.
            setDefaultDir(System.IO.Path.GetDirectoryName(dlgFileOpen.FileName))
        End If
        ' A nonzero length converts to True here, so any message is shown.
        If msgText.Length Then
            MsgBox(msgText, MsgBoxStyle.Critical, "FENNORIA")
        End If

    End Sub

    Private Sub btnViewFilterSaveFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewFilterSaveFilter.Click
        execViewFilterSaveFilter()
    End Sub
    ''' <summary>
    ''' The grid is validated before the dialog opens, so an invalid grid never reaches the save
    ''' dialog. The file is written from `_tempFilter`, which saveViewFilter has just rebuilt;
    ''' `_viewFilter` is not touched.
    ''' </summary>
    Private Sub execViewFilterSaveFilter()
        Dim dr As System.Windows.Forms.DialogResult
        Dim defaultFileName As String
        Dim msgText As String = ""

        msgText = saveViewFilter()

        If msgText.Length = 0 Then
            defaultFileName = getDefaultDir()

            dlgFileSave.Title = "Save View Filter"
            dlgFileSave.CheckPathExists = True
            dlgFileSave.OverwritePrompt = True
            dlgFileSave.Filter = "YVF File (*.yvf)|*.yvf"
            dlgFileSave.InitialDirectory = defaultFileName
            dlgFileSave.FileName = ""

            dr = dlgFileSave.ShowDialog()

            If dr = DialogResult.OK Then

                Try
                    Dim saveData As String = _tempFilter.getViewFilterString
                    System.IO.File.WriteAllText(dlgFileSave.FileName, saveData)

                Catch ex As Exception
                    msgText = "153:File Save Error."
                End Try
                setDefaultDir(System.IO.Path.GetDirectoryName(dlgFileSave.FileName))
            End If
        End If
        If msgText.Length Then
            MsgBox(msgText, MsgBoxStyle.Critical, "FENNORIA")
        End If

    End Sub

    Private Sub btnViewFilterAddFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewFilterAddFilter.Click
        execViewFilterAddFilter()
    End Sub
    Private Sub execViewFilterAddFilter()

        Dim cellItems(4) As Object
        Dim msgText As String = ""

        ' Four is the row limit, matching the four slots setViewFilterItem reads and
        ' saveViewFilter writes by row index.
        If dgvViewFilter.Rows.Count >= 4 Then
            msgText = "130:Too Many View Filter Items."
        End If
        If msgText.Length = 0 Then
            ' New rows start enabled on Ch1 with a standard ID, but with empty ID and mask, so
            ' saveViewFilter rejects them until both are filled in.
            cellItems(0) = True
            cellItems(1) = STR_CH1
            cellItems(2) = STR_STANDARD
            cellItems(3) = ""
            cellItems(4) = ""

            dgvViewFilter.Rows.Add(cellItems)
        End If
        If msgText.Length Then
            MsgBox(msgText, MsgBoxStyle.Critical, "FENNORIA")
        End If

    End Sub

    Private Sub btnViewFilterDeleteFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewFilterDeleteFilter.Click
        If Not (dgvViewFilter.CurrentRow Is Nothing) Then
            dgvViewFilter.Rows.Remove(dgvViewFilter.CurrentRow)
        End If

    End Sub

#End Region

#Region "プライベートメソッド"
    ''' <summary>
    ''' ENABLE maps to True. Every other value, NULL included, maps to False.
    ''' </summary>
    Private Function Enable_DisableToBool(ByVal enable As ViewFilter.En_Dis) As Boolean
        If enable = ViewFilter.En_Dis.ENABLE Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Never returns NULL, so every grid row saved counts as a present slot when reloaded by
    ''' setViewFilterItem.
    ''' </summary>
    Private Function BoolToEnable_Disable(ByVal bool As Boolean) As ViewFilter.En_Dis
        If bool = True Then
            Return ViewFilter.En_Dis.ENABLE
        Else
            Return ViewFilter.En_Dis.DISABLE
        End If

    End Function

    ''' <summary>
    ''' Clears both the rows and the combo item lists, then re-adds the items. A combo cell value
    ''' that is missing from its column's item list is rejected by the DataGridView, so this must
    ''' precede any row adds.
    ''' </summary>
    Private Sub initViewFilterItem()

        dgvViewFilter.Rows.Clear()
        clmViewFilterChannel.Items.Clear()
        clmViewFilterChannel.Items.Add(STR_CH1)
        clmViewFilterChannel.Items.Add(STR_CH2)
        clmViewFilterCanIDFormat.Items.Clear()
        clmViewFilterCanIDFormat.Items.Add(STR_STANDARD)
        clmViewFilterCanIDFormat.Items.Add(STR_EXTENDED)


        ' A monospaced font for the ID and mask columns lines up the zero-padded hex digits.
        dgvViewFilter.Columns(3).DefaultCellStyle.Font = New Font("Courier New", 9)
        dgvViewFilter.Columns(4).DefaultCellStyle.Font = New Font("Courier New", 9)


    End Sub

    ''' <summary>
    ''' Rows are only appended, so callers clear the grid first with initViewFilterItem. A slot
    ''' whose enable state is NULL is treated as empty and produces no row.
    ''' </summary>
    Private Sub setViewFilterItem(ByVal viewFilter As ViewFilter)
        Dim cellItems(4) As Object

        If viewFilter.ViewFilterShowHide = ViewFilter.ShowHide.SHOW Then
            radViewFilterView.Checked = True
        Else
            radViewFilterHide.Checked = True
        End If

        For i As Integer = 0 To 3
            If viewFilter.ViewFilterItemEnable(i) <> ViewFilter.En_Dis.NULL Then

                If viewFilter.ViewFilterItemEnable(i) = ViewFilter.En_Dis.ENABLE Then
                    cellItems(0) = True
                Else
                    cellItems(0) = False

                End If

                If viewFilter.ViewFilterChannel(i) = ViewFilter.CanChannel.CH1 Then
                    cellItems(1) = STR_CH1
                Else
                    cellItems(1) = STR_CH2
                End If

                ' Hex without a prefix. For example, ID 26 becomes "1A". Padding below widens it
                ' by format: a standard ID 26 shows as "01A", an extended one as "0000001A".
                cellItems(3) = String.Format("{0:X}", viewFilter.ViewFilterCanID(i))
                cellItems(4) = String.Format("{0:X}", viewFilter.ViewFilterCanIDMask(i))

                If viewFilter.ViewFilterCanIDFormat(i) = ViewFilter.IdFormat.STANDARD Then
                    cellItems(2) = STR_STANDARD
                    cellItems(3) = cellItems(3).ToString.PadLeft(3, "0"c)
                    cellItems(4) = cellItems(4).ToString.PadLeft(3, "0"c)
                Else
                    cellItems(2) = STR_EXTENDED
                    cellItems(3) = cellItems(3).ToString.PadLeft(8, "0"c)
                    cellItems(4) = cellItems(4).ToString.PadLeft(8, "0"c)
                End If

                dgvViewFilter.Rows.Add(cellItems)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Returns an empty string on success, otherwise an error text. Row i is written to slot i. An
    ''' empty ID or mask stops processing at once. An out-of-range value only sets the message and
    ''' keeps going, but the message is never cleared afterwards, so the result is still an error.
    ''' </summary>
    Private Function saveViewFilter() As String

        Dim msgText As String = ""
        Dim En As Boolean
        Dim ch As String
        Dim id As String
        Dim Mask As String
        Dim idFormat As String

        Try
            _tempFilter.clearAllViewFilter()

            If radViewFilterView.Checked Then
                _tempFilter.ViewFilterShowHide = ViewFilter.ShowHide.SHOW
            Else
                _tempFilter.ViewFilterShowHide = ViewFilter.ShowHide.HIDE
            End If

            For i As Integer = 0 To dgvViewFilter.RowCount - 1 Step 1

                ' CBool accepts both a real Boolean and Nothing. An unset checkbox cell converts
                ' to False.
                En = CBool(dgvViewFilter.Rows(i).Cells(0).Value)
                ch = CStr(dgvViewFilter.Rows(i).Cells(1).Value)
                idFormat = CStr(dgvViewFilter.Rows(i).Cells(2).Value)
                id = CStr(dgvViewFilter.Rows(i).Cells(3).Value)
                Mask = CStr(dgvViewFilter.Rows(i).Cells(4).Value)

                _tempFilter.ViewFilterItemEnable(i) = BoolToEnable_Disable(En)
                ' Anything other than "Ch1" counts as Ch2, and anything other than "Standard"
                ' counts as extended.
                If ch = STR_CH1 Then
                    _tempFilter.ViewFilterChannel(i) = ViewFilter.CanChannel.CH1
                Else
                    _tempFilter.ViewFilterChannel(i) = ViewFilter.CanChannel.CH2
                End If

                If idFormat = STR_STANDARD Then
                    _tempFilter.ViewFilterCanIDFormat(i) = ViewFilter.IdFormat.STANDARD
                Else
                    _tempFilter.ViewFilterCanIDFormat(i) = ViewFilter.IdFormat.EXTENDED
                End If

                If id.Length Then
                    ' Base-16 parsing of up to eight digits can produce a negative value; for
                    ' example "FFFFFFFF" gives -1, which the lower bound below rejects. Non-hex
                    ' text throws, and the Catch turns that into the input error.
                    _tempFilter.ViewFilterCanID(i) = Convert.ToInt32(id, 16)
                    If _tempFilter.ViewFilterCanIDFormat(i) = ViewFilter.IdFormat.STANDARD Then
                        ' 2047 is 0x7FF, the largest 11-bit standard CAN ID. 536870911 is
                        ' 0x1FFFFFFF, the largest 29-bit extended ID. So a standard row holding
                        ' "800" fails while an extended row holding it passes.
                        If _tempFilter.ViewFilterCanID(i) < 0 OrElse _tempFilter.ViewFilterCanID(i) > 2047 Then
                            msgText = "131:View Filter Input Error."
                        End If
                    Else
                        If _tempFilter.ViewFilterCanID(i) < 0 OrElse _tempFilter.ViewFilterCanID(i) > 536870911 Then
                            msgText = "131:View Filter Input Error."
                        End If
                    End If
                Else
                    msgText = "131:View Filter Input Error."
                    Exit Try
                End If
                If Mask.Length Then
                    ' The mask uses the same parsing and the same per-format ranges as the ID.
                    _tempFilter.ViewFilterCanIDMask(i) = Convert.ToInt32(Mask, 16)
                    If _tempFilter.ViewFilterCanIDFormat(i) = ViewFilter.IdFormat.STANDARD Then
                        If _tempFilter.ViewFilterCanIDMask(i) < 0 OrElse _tempFilter.ViewFilterCanIDMask(i) > 2047 Then
                            msgText = "131:View Filter Input Error."
                        End If
                    Else
                        If _tempFilter.ViewFilterCanIDMask(i) < 0 OrElse _tempFilter.ViewFilterCanIDMask(i) > 536870911 Then
                            msgText = "131:View Filter Input Error."
                        End If
                    End If
                Else
                    msgText = "131:View Filter Input Error."
                    Exit Try
                End If

            Next
        Catch ex As Exception
            msgText = "131:View Filter Input Error."
        End Try

        Return msgText

    End Function

#End Region

End Class
