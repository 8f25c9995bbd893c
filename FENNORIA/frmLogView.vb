''' <summary>
''' Shows a CAN message log in a virtual-mode ListView whose rows sit partly in memory and partly in
''' numbered temp block files. Each batch passed to addLogData is run through the view filter, so
''' two stores with the same layout grow side by side: one with every row and one with only the rows
''' the filter keeps. Once a store's in-memory list reaches 1,000,000 rows, its oldest 50,000 rows
''' are written to a block file. A row lookup checks the in-memory tail first, then a one-block
''' cache, and otherwise reloads that row's block from disk. The mode given at construction decides
''' whether rows are read back as binary records or as comma-separated text.
''' </summary>
Public Class frmLogView

    ''' <summary>
    ''' In-memory tail of the unfiltered binary log. _intReceiveListStart is the overall row index
    ''' of its first element. _cacheLogData holds one 50,000-row block read back from disk, starting
    ''' at row _intCacheListStart. _intLogCount counts every row ever added, whether it is in memory
    ''' or on disk.
    ''' </summary>
    Private _receiveLogData As List(Of LogData)
    Private _cacheLogData As List(Of LogData)
    Private _intLogCount As Integer
    Private _intReceiveListStart As Integer
    Private _intCacheListStart As Integer

    ''' <summary>
    ''' Same layout as the binary fields above, but for rows kept as comma-separated text lines;
    ''' these are the stores read back when _viewModeFirst is VIEW.
    ''' </summary>
    Private _receiveStrLogData As List(Of String)
    Private _cacheStrLogData As List(Of String)
    Private _intStrLogCount As Integer
    Private _intReceiveStrListStart As Integer
    Private _intCacheStrListStart As Integer

    ''' <summary>
    ''' Number of block files written so far, which is also the number the next block gets. The
    ''' binary and text append paths both advance it and both write the same file names.
    ''' </summary>
    Private _intBlanchNumber As Integer

    ''' <summary>
    ''' Filtered copies of the stores above, holding only the rows execViewFilter keeps. Their
    ''' blocks go to files with a VF_ prefix, so they never share a name with unfiltered blocks.
    ''' </summary>
    Private _receiveLogDataWithViewFilter As List(Of LogData)
    Private _cacheLogDataWithViewFilter As List(Of LogData)
    Private _intLogCountWithViewFilter As Integer
    Private _intReceiveListStartWithViewFilter As Integer
    Private _intCacheListStartWithViewFilter As Integer

    Private _receiveStrLogDataWithViewFilter As List(Of String)
    Private _cacheStrLogDataWithViewFilter As List(Of String)
    Private _intStrLogCountWithViewFilter As Integer
    Private _intReceiveStrListStartWithViewFilter As Integer
    Private _intCacheStrListStartWithViewFilter As Integer

    Private _intBlanchNumberWithViewFilter As Integer

    ''' <summary>
    ''' Window number from the constructor; it names this window's temp subfolder.
    ''' </summary>
    Private _intNumber As Integer

    Public Enum windowViewMode As Integer
        MONITOR = 0
        VIEW = 1
    End Enum
    ''' <summary>
    ''' _viewMode is the current mode and changes only in switchToViewMode. _viewModeFirst keeps the
    ''' mode given at construction and selects binary or text storage for lookups, searches and
    ''' filter rebuilds.
    ''' </summary>
    Private _viewMode As windowViewMode
    Private _viewModeFirst As windowViewMode

    ''' <summary>
    ''' Per-window temp folder ending in a backslash, so block file names are appended to it
    ''' directly.
    ''' </summary>
    Private _strTmpFilePath As String

    ''' <summary>
    ''' Last selected row, or -1 until a row has been selected.
    ''' </summary>
    Private _intSelected As Integer
    Private _strTitle As String
    Private _viewFilter As ViewFilter
    Private _viewFilterEnable As Boolean
    ''' <summary>
    ''' Created and configured in the constructor. Because the view is virtual, rows are produced on
    ''' demand by lstLogView_RetrieveVirtualItem.
    ''' </summary>
    Private WithEvents lstLogView As DoubleBufferedListView
    Public Property Configration As String

    ''' <summary>
    ''' Size of one binary record on disk: record i of a block starts at byte 23 * i, so a full
    ''' block of 50,000 records is 1,150,000 bytes.
    ''' </summary>
    Private Const BIN_LOGDATA_BYTES As Integer = 23

#Region "Constructor"

    ''' <summary>
    ''' Sets up the temp folder, the empty stores and the 15-column list view. The temp folder is
    ''' deleted and recreated so that blocks left by an earlier window with the same number cannot
    ''' be read back as this window's rows; any file-system error here is swallowed.
    ''' </summary>
    Public Sub New(ByVal intNumber As Integer, ByVal mode As windowViewMode, ByVal viewFilter As ViewFilter, ByVal strText As String)

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _intNumber = intNumber
        _viewMode = mode
        _viewModeFirst = mode
        _viewFilter = viewFilter
        ' -1 is what SelectedIndex reports until the user picks a row.
        _intSelected = -1
        _viewFilterEnable = False
        Configration = ""

        ' Set through WindowTitle so the form text also reflects the current filter state.
        Me.WindowTitle = strText

        Try
            _strTmpFilePath = getAZ992TempFolder()
            ' Example: window number 3 appends "3\" to the folder returned by getAZ992TempFolder.
            _strTmpFilePath &= _intNumber.ToString + "\"

            If System.IO.Directory.Exists(_strTmpFilePath) Then
                My.Computer.FileSystem.DeleteDirectory(_strTmpFilePath, _
                                Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, _
                                Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, _
                                Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
            End If

            System.IO.Directory.CreateDirectory(_strTmpFilePath)
        Catch ex As Exception
        End Try

        _intLogCount = 0
        _intBlanchNumber = 0
        _intCacheListStart = 0
        _intReceiveListStart = 0

        _intCacheStrListStart = 0
        _intReceiveStrListStart = 0
        _intStrLogCount = 0

        _receiveLogData = New List(Of LogData)
        ' Receive lists are presized to 2,000,000, above the 1,000,000 rows at which blocks are
        ' swapped out, so appends never have to grow them. Cache lists are sized for exactly one
        ' 50,000-row block.
        _receiveLogData.Capacity = 2000000
        _receiveLogData.Clear()

        _cacheLogData = New List(Of LogData)
        _cacheLogData.Capacity = 50000
        _cacheLogData.Clear()

        _receiveStrLogData = New List(Of String)
        _receiveStrLogData.Capacity = 2000000
        _receiveStrLogData.Clear()

        _cacheStrLogData = New List(Of String)
        _cacheStrLogData.Capacity = 50000
        _cacheStrLogData.Clear()

        _intLogCountWithViewFilter = 0
        _intBlanchNumberWithViewFilter = 0
        _intCacheListStartWithViewFilter = 0
        _intReceiveListStartWithViewFilter = 0

        _intCacheStrListStartWithViewFilter = 0
        _intReceiveStrListStartWithViewFilter = 0
        _intStrLogCountWithViewFilter = 0

        _receiveLogDataWithViewFilter = New List(Of LogData)
        _receiveLogDataWithViewFilter.Capacity = 2000000
        _receiveLogDataWithViewFilter.Clear()

        _cacheLogDataWithViewFilter = New List(Of LogData)
        _cacheLogDataWithViewFilter.Capacity = 50000
        _cacheLogDataWithViewFilter.Clear()

        _receiveStrLogDataWithViewFilter = New List(Of String)
        _receiveStrLogDataWithViewFilter.Capacity = 2000000
        _receiveStrLogDataWithViewFilter.Clear()

        _cacheStrLogDataWithViewFilter = New List(Of String)
        _cacheStrLogDataWithViewFilter.Capacity = 50000
        _cacheStrLogDataWithViewFilter.Clear()


        ' Fifteen columns, indexes 0 to 14: Time, ch, Type, ID, T/R, DLC, D[0] to D[7] and st.
        ' Stored text lines must carry the same 15 fields in this order.
        lstLogView = New DoubleBufferedListView
        Me.Controls.Add(lstLogView)
        lstLogView.Dock = DockStyle.Fill

        lstLogView.Columns.Add("Time")
        lstLogView.Columns.Add("ch")
        lstLogView.Columns.Add("Type")
        lstLogView.Columns.Add("ID")
        lstLogView.Columns.Add("T/R")
        lstLogView.Columns.Add("DLC")
        For i As Integer = 0 To 7
            lstLogView.Columns.Add("D[" & i.ToString & "]")
        Next
        lstLogView.Columns.Add("st")
        lstLogView.Columns.Item(0).Width = 160
        lstLogView.Columns.Item(1).Width = 40
        lstLogView.Columns.Item(2).Width = 40
        lstLogView.Columns.Item(3).Width = 100
        lstLogView.Columns.Item(4).Width = 40
        lstLogView.Columns.Item(5).Width = 40
        For i As Integer = 0 To 7
            lstLogView.Columns.Item(6 + i).Width = 40
        Next
        lstLogView.Columns.Item(14).Width = 40

        lstLogView.View = View.Details
        lstLogView.Sorting = SortOrder.None
        lstLogView.FullRowSelect = True
        lstLogView.GridLines = True
        ' The list starts with size 0. Rows appear only when addLogData, ViewFilterEnable or
        ' switchToViewMode raise VirtualListSize, and each visible row is then fetched through
        ' RetrieveVirtualItem.
        lstLogView.VirtualMode = True
        lstLogView.VirtualListSize = 0
        lstLogView.MultiSelect = False
        lstLogView.Font = New System.Drawing.Font("Courier New", 9)

    End Sub


#End Region

#Region "Form event handler"

    Private Sub frmLogView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub frmLogView_FormClosing(ByVal sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Once switchToViewMode has run, the form closes normally and FormClosed then removes the
        ' temp folder.
        If _viewMode = windowViewMode.MONITOR Then
            ' monitor mode can't be closed by user.
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' post-closing function.
    ''' </summary>
    Private Sub frmLogView_FormClosed(ByVal sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Me.execFormClosed()
    End Sub

    ''' <summary>
    ''' processing in closing, at parent control form closing.
    ''' </summary>
    Public Sub execFormClosed()
        ' Deletes the whole temp folder with every block file. Errors are swallowed, including the
        ' one raised when an earlier call has already removed the folder, so a second call has no
        ' other effect.
        Try
            My.Computer.FileSystem.DeleteDirectory(_strTmpFilePath, _
                            Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, _
                            Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently, _
                            Microsoft.VisualBasic.FileIO.UICancelOption.DoNothing)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The event when ob ListView is retrieving virtual item.
    ''' </summary>
    Private Sub lstLogView_RetrieveVirtualItem(ByVal sender As Object, ByVal e As System.Windows.Forms.RetrieveVirtualItemEventArgs) Handles lstLogView.RetrieveVirtualItem
        Dim ms As UInt64
        Dim s As UInt64
        Dim ss As UInt64
        Dim time_2, minutes, hours, Seconds As UInt64
        Dim strb As New System.Text.StringBuilder("")

        ' Three row sources: the live in-memory list while monitoring, binary blocks for a window
        ' that started in MONITOR and is now browsing, and text lines for a window that started in
        ' VIEW.
        If _viewMode = windowViewMode.MONITOR Then
            e.Item = lstLogViewRetrieveMonitorMode(e.ItemIndex)
        Else
            If _viewModeFirst = windowViewMode.MONITOR Then
                e.Item = lstLogViewRetrieveViewModeM(e.ItemIndex)
            Else
                e.Item = lstLogViewRetrieveViewModeV(e.ItemIndex)
            End If
        End If

        ' format of time column should be HHh MMm SSs mmm.mms.
        time_2 = System.Convert.ToUInt64(e.Item.SubItems.Item(0).Text)
        ' Column 0 arrives as a raw count in microseconds and is rewritten as hours, minutes,
        ' seconds, milliseconds and the remaining microseconds. Example: 3723004005 gives s =
        ' 3723, so 01h02m03s, with ss = 4 and ms = 5, and is shown as 01h02m03s 004.005ms. Hours
        ' are not wrapped at 24.
        ms = time_2 Mod 1000
        ss = (time_2 \ 1000) Mod 1000
        s = time_2 \ 1000000
        Seconds = s Mod 60
        minutes = (s \ 60) Mod 60
        hours = (s \ 60) \ 60

        strb.Append(hours.ToString.PadLeft(2, "0"c))
        strb.Append("h")
        strb.Append(minutes.ToString.PadLeft(2, "0"c))
        strb.Append("m")
        strb.Append(Seconds.ToString.PadLeft(2, "0"c))
        strb.Append("s ")
        strb.Append(ss.ToString.PadLeft(3, "0"c))
        strb.Append(".")
        strb.Append(ms.ToString.PadLeft(3, "0"c))
        strb.Append("ms")
        e.Item.SubItems.Item(0).Text = strb.ToString
    End Sub

    ''' <summary>
    ''' Indexes the receive lists directly, with no offset. This works because in MONITOR mode
    ''' VirtualListSize is set to the in-memory count, so rows already swapped to disk are not
    ''' listed.
    ''' </summary>
    Private Function lstLogViewRetrieveMonitorMode(ByVal intIndex As Integer) As ListViewItem
        If Me.ViewFilterEnable Then
            Return _receiveLogDataWithViewFilter.Item(intIndex).getListViewItem()
        Else
            Return _receiveLogData.Item(intIndex).getListViewItem()
        End If
    End Function

    Private Function lstLogViewRetrieveViewModeM(ByVal intIndex As Integer) As ListViewItem
        If Me.ViewFilterEnable Then
            Return lstLogViewRetrieveViewModeM_FilterView(intIndex)
        Else
            Return lstLogViewRetrieveViewModeM_NormalView(intIndex)
        End If
    End Function

    Private Function lstLogViewRetrieveViewModeM_NormalView(ByVal intIndex As Integer) As ListViewItem
        Return _retrieve_m_normal(intIndex).getListViewItem()
    End Function
    ''' <summary>
    ''' Maps an overall row index to a record. It tries the in-memory tail first, then the cached
    ''' block, and otherwise loads the block containing the row, replacing the cache. Example: row
    ''' 123456 lies in block 2 (file 0000000002.tmp); the cache then starts at 100000, and the row
    ''' is entry 23456.
    ''' </summary>
    Private Function _retrieve_m_normal(ByVal intIndex As Integer) As LogData
        If _intReceiveListStart <= intIndex AndAlso intIndex < _intReceiveListStart + _receiveLogData.Count Then
            Return _receiveLogData.Item(intIndex - _intReceiveListStart)
        ElseIf _intCacheListStart <= intIndex AndAlso intIndex < _intCacheListStart + _cacheLogData.Count Then
            Return _cacheLogData.Item(intIndex - _intCacheListStart)
        Else
            Dim lstData As List(Of LogData)
            Dim intFileNumber As Integer
            Dim strFilename As String

            ' The division is floating-point, so Math.Floor is applied before the result is stored
            ' as an Integer block number.
            intFileNumber = Math.Floor(intIndex / 50000)

            strFilename = _strTmpFilePath + String.Format("{0:D10}", intFileNumber) + ".tmp"

            ' If the read fails, the cache ends up empty, and the Item lookup below then raises
            ' ArgumentOutOfRangeException for this row.
            lstData = getLogDataFromTempFile(strFilename)

            _cacheLogData.Clear()
            _cacheLogData.AddRange(lstData)
            _intCacheListStart = intFileNumber * 50000

            Return _cacheLogData.Item(intIndex - _intCacheListStart)
        End If

    End Function
    Private Function lstLogViewRetrieveViewModeM_FilterView(ByVal intIndex As Integer) As ListViewItem
        Return _retrieve_m_filter(intIndex).getListViewItem()
    End Function
    ''' <summary>
    ''' Same lookup as _retrieve_m_normal, but over the filtered store and its VF_ block files. Row
    ''' numbers here count filtered rows only.
    ''' </summary>
    Private Function _retrieve_m_filter(ByVal intIndex As Integer) As LogData
        If _intReceiveListStartWithViewFilter <= intIndex AndAlso intIndex < _intReceiveListStartWithViewFilter + _receiveLogDataWithViewFilter.Count Then
            Return _receiveLogDataWithViewFilter.Item(intIndex - _intReceiveListStartWithViewFilter)
        ElseIf _intCacheListStartWithViewFilter <= intIndex AndAlso intIndex < _intCacheListStartWithViewFilter + _cacheLogDataWithViewFilter.Count Then
            Return _cacheLogDataWithViewFilter.Item(intIndex - _intCacheListStartWithViewFilter)
        Else
            Dim lstData As List(Of LogData)
            Dim intFileNumber As Integer
            Dim strFilename As String

            intFileNumber = Math.Floor(intIndex / 50000)

            strFilename = _strTmpFilePath + "VF_" + String.Format("{0:D10}", intFileNumber) + ".tmp"

            lstData = getLogDataFromTempFile(strFilename)

            _cacheLogDataWithViewFilter.Clear()
            _cacheLogDataWithViewFilter.AddRange(lstData)
            _intCacheListStartWithViewFilter = intFileNumber * 50000

            Return _cacheLogDataWithViewFilter.Item(intIndex - _intCacheListStartWithViewFilter)
        End If
    End Function

    ''' <summary>
    ''' get log from temp file.
    ''' </summary>
    ''' <param name="strFilename">temp file name.</param>
    ''' <returns>logged data (error -> empty list)</returns>
    Private Function getLogDataFromTempFile(ByVal strFilename As String) As List(Of LogData)
        ' Slices the file into 50,000 records of 23 bytes each, copying each slice into a new
        ' LogData's LogDataArray. Any exception, including one from a file shorter than 50,000
        ' records, discards the partial list and returns an empty one.
        Dim bytesData As Byte()
        Dim lstLogData As List(Of LogData)

        Try
            bytesData = System.IO.File.ReadAllBytes(strFilename)
            lstLogData = New List(Of LogData)
            lstLogData.Clear()

            For i As Integer = 0 To 49999
                Dim item As New LogData
                Array.Copy(bytesData, BIN_LOGDATA_BYTES * i, item.LogDataArray, 0, BIN_LOGDATA_BYTES)
                lstLogData.Add(item)
            Next
        Catch ex As Exception
            lstLogData = New List(Of LogData)
            lstLogData.Clear()
        End Try

        Return lstLogData
    End Function


    Private Function lstLogViewRetrieveViewModeV(ByVal intIndex As Integer) As ListViewItem
        If Me.ViewFilterEnable Then
            Return lstLogViewRetrieveViewModeV_FilterView(intIndex)
        Else
            Return lstLogViewRetrieveViewModeV_NormalView(intIndex)
        End If
    End Function
    ''' <summary>
    ''' Rebuilds a ListViewItem from a stored text line. Field 0 becomes the item text and fields 1
    ''' to 14 become the subitems, so a line with fewer than 15 fields throws here.
    ''' </summary>
    Private Function lstLogViewRetrieveViewModeV_NormalView(ByVal intIndex As Integer) As ListViewItem
        Dim item As New ListViewItem
        Dim ret_str As String

        ret_str = _retrieve_v_normal(intIndex)
        Dim col() As String = ret_str.Split(","c)

        item.Text = col(0)

        For i As Integer = 1 To 14
            item.SubItems.Add(col(i))
        Next

        Return item
    End Function
    ''' <summary>
    ''' Text-line counterpart of _retrieve_m_normal: in-memory tail first, then the cached block,
    ''' and otherwise the block file is read with ReadAllLines, one line per row.
    ''' </summary>
    Private Function _retrieve_v_normal(ByVal intIndex As Integer) As String
        Dim strFilename As String
        Dim intFileNumber As Integer
        Dim lstLogData As List(Of String)

        If _intReceiveStrListStart <= intIndex AndAlso intIndex < _intReceiveStrListStart + _receiveStrLogData.Count Then
            Return _receiveStrLogData(intIndex - _intReceiveStrListStart)
        ElseIf _intCacheStrListStart <= intIndex AndAlso intIndex < _intCacheStrListStart + _cacheStrLogData.Count Then
            Return _cacheStrLogData(intIndex - _intCacheStrListStart)
        Else
            intFileNumber = Math.Floor(intIndex / 50000)

            strFilename = _strTmpFilePath + String.Format("{0:D10}", intFileNumber) + ".tmp"

            lstLogData = getStrLogDataFromTempFile(strFilename)

            _cacheStrLogData.Clear()
            _cacheStrLogData.AddRange(lstLogData)
            _intCacheStrListStart = intFileNumber * 50000

            Return _cacheStrLogData(intIndex - _intCacheStrListStart)
        End If
    End Function

    Private Function lstLogViewRetrieveViewModeV_FilterView(ByVal intIndex As Integer) As ListViewItem
        Dim item As New ListViewItem
        Dim ret_str As String

        ret_str = _retrieve_v_filter(intIndex)
        Dim col() As String = ret_str.Split(","c)

        item.Text = col(0)

        For i As Integer = 1 To 14
            item.SubItems.Add(col(i))
        Next

        Return item
    End Function
    ''' <summary>
    ''' Same as _retrieve_v_normal, but over the filtered text rows and their VF_ block files.
    ''' </summary>
    Private Function _retrieve_v_filter(ByVal intIndex As Integer) As String
        Dim strFilename As String
        Dim intFileNumber As Integer
        Dim lstLogData As List(Of String)

        If _intReceiveStrListStartWithViewFilter <= intIndex AndAlso intIndex < _intReceiveStrListStartWithViewFilter + _receiveStrLogDataWithViewFilter.Count Then
            Return _receiveStrLogDataWithViewFilter(intIndex - _intReceiveStrListStartWithViewFilter)
        ElseIf _intCacheStrListStartWithViewFilter <= intIndex AndAlso intIndex < _intCacheStrListStartWithViewFilter + _cacheStrLogDataWithViewFilter.Count Then
            Return _cacheStrLogDataWithViewFilter(intIndex - _intCacheStrListStartWithViewFilter)
        Else
            intFileNumber = Math.Floor(intIndex / 50000)

            strFilename = _strTmpFilePath + "VF_" + String.Format("{0:D10}", intFileNumber) + ".tmp"

            lstLogData = getStrLogDataFromTempFile(strFilename)

            _cacheStrLogDataWithViewFilter.Clear()
            _cacheStrLogDataWithViewFilter.AddRange(lstLogData)
            _intCacheStrListStartWithViewFilter = intFileNumber * 50000

            Return _cacheStrLogDataWithViewFilter(intIndex - _intCacheStrListStartWithViewFilter)
        End If
    End Function

    ''' <summary>
    ''' get log from temp file.
    ''' </summary>
    ''' <param name="strFilename">temp file name.</param>
    ''' <returns>logged data (error -> empty list)</returns>
    Public Function getStrLogDataFromTempFile(ByVal strFilename As String) As List(Of String)
        ' Returns the file's lines in order. The count is whatever the file holds, which is 50,000
        ' for blocks written by this class.
        Dim lstLogData As List(Of String)
        Dim buffer As String()

        Try
            buffer = System.IO.File.ReadAllLines(strFilename)
            lstLogData = New List(Of String)
            lstLogData.Clear()

            For Each line As String In buffer
                lstLogData.Add(line)
            Next

        Catch ex As Exception
            lstLogData = New List(Of String)
            lstLogData.Clear()
        End Try

        Return lstLogData
    End Function


    ''' <summary>
    ''' Entry point for new binary rows. The batch is filtered first; then the whole batch goes to
    ''' the unfiltered store and the kept rows go to the filtered store, so both stores keep arrival
    ''' order.
    ''' </summary>
    Public Sub addLogData(ByVal lstLogData As List(Of LogData))
        Dim lstLogDataWithViewFilter As List(Of LogData)

        lstLogDataWithViewFilter = execViewFilter(lstLogData)

        addLogData_NormalView(lstLogData)
        addLogData_FilterView(lstLogDataWithViewFilter)
    End Sub
    ''' <summary>
    ''' Appends rows, then swaps out the oldest 50,000 for as long as the in-memory list holds
    ''' 1,000,000 or more. Example: at 999,990 rows, adding 20 gives 1,000,010; rows 0 to 49,999 are
    ''' written to the next block file, 950,010 rows stay in memory, and _intReceiveListStart rises
    ''' by 50,000.
    ''' </summary>
    Private Sub addLogData_NormalView(ByVal lstLogData As List(Of LogData))
        If lstLogData.Count > 0 Then
            Dim intindex As Integer
            _receiveLogData.AddRange(lstLogData)
            _intLogCount = _intLogCount + lstLogData.Count

            While _receiveLogData.Count >= 1000000
                Dim strFilename As String

                strFilename = _strTmpFilePath & String.Format("{0:D10}", _intBlanchNumber) & ".tmp"

                ' FileMode.Create overwrites any existing file with the same block number. Each
                ' record is written as its raw LogDataArray bytes, which getLogDataFromTempFile
                ' reads back 23 bytes at a time.
                Using writefs As New System.IO.FileStream(strFilename, IO.FileMode.Create, System.IO.FileAccess.Write)
                    For intindex = 0 To 49999
                        writefs.Write(_receiveLogData.Item(intindex).LogDataArray, 0, _receiveLogData.Item(intindex).LogDataArray.Length)
                    Next
                End Using

                _intBlanchNumber += 1

                _receiveLogData.RemoveRange(0, 50000)
                _intReceiveListStart += 50000
            End While
        End If

        ' With the filter off, the list is sized to the rows still in memory, not to _intLogCount.
        If Not Me.ViewFilterEnable Then
            lstLogView.VirtualListSize = _receiveLogData.Count
        End If
    End Sub

    ''' <summary>
    ''' Same swap scheme as addLogData_NormalView, applied to the filtered rows; it writes VF_ block
    ''' files and advances _intBlanchNumberWithViewFilter.
    ''' </summary>
    Private Sub addLogData_FilterView(ByVal lstLogData As List(Of LogData))
        If lstLogData.Count > 0 Then
            Dim intindex As Integer
            _receiveLogDataWithViewFilter.AddRange(lstLogData)
            _intLogCountWithViewFilter = _intLogCountWithViewFilter + lstLogData.Count

            While _receiveLogDataWithViewFilter.Count >= 1000000
                Dim strFilename As String

                strFilename = _strTmpFilePath + "VF_" & String.Format("{0:D10}", _intBlanchNumberWithViewFilter) & ".tmp"

                Using writefs As New System.IO.FileStream(strFilename, IO.FileMode.Create, System.IO.FileAccess.Write)
                    For intindex = 0 To 49999
                        writefs.Write(_receiveLogDataWithViewFilter.Item(intindex).LogDataArray, 0, _receiveLogDataWithViewFilter.Item(intindex).LogDataArray.Length)
                    Next
                End Using

                _intBlanchNumberWithViewFilter += 1

                _receiveLogDataWithViewFilter.RemoveRange(0, 50000)
                _intReceiveListStartWithViewFilter += 50000
            End While
        End If

        ' In MONITOR mode the list length is the filtered in-memory count. Otherwise it is the
        ' total filtered count, because browsing reads swapped blocks back from the VF_ files.
        If Me.ViewFilterEnable Then
            If _viewMode = windowViewMode.MONITOR Then
                lstLogView.VirtualListSize = _receiveLogDataWithViewFilter.Count
            Else
                lstLogView.VirtualListSize = _intLogCountWithViewFilter
            End If
        End If
    End Sub

    ''' <summary>
    ''' OBD log addition for the class to copy intermediate file.
    ''' </summary>
    ''' <param name="lstLogData">OBD new log</param>
    Public Sub addLogData(ByVal lstLogData As List(Of String))
        ' Text-row counterpart of the binary addLogData, with the same order: filter first, then
        ' append to both stores.
        Dim lstLogDataWithViewFilter As List(Of String)

        lstLogDataWithViewFilter = execViewFilter(lstLogData)

        addLogData_NormalView(lstLogData)
        addLogData_FilterView(lstLogDataWithViewFilter)
    End Sub
    Private Sub addLogData_NormalView(ByVal lstLogData As List(Of String))
        If lstLogData.Count > 0 Then
            Dim intindex As Integer

            _receiveStrLogData.AddRange(lstLogData)
            _intStrLogCount = _intStrLogCount + lstLogData.Count

            While _receiveStrLogData.Count >= 1000000

                ' over 1000000 is swapped!!
                Dim strFilename As String

                strFilename = _strTmpFilePath & String.Format("{0:D10}", _intBlanchNumber) & ".tmp"

                ' One line is written per row, and ReadAllLines later returns these 50,000 lines
                ' in the same order.
                Using writefs As New System.IO.StreamWriter(strFilename, False)
                    For intindex = 0 To 49999
                        writefs.WriteLine(_receiveStrLogData.Item(intindex))
                    Next
                End Using

                _intBlanchNumber += 1

                _receiveStrLogData.RemoveRange(0, 50000)
                _intReceiveStrListStart += 50000
            End While
        End If

        ' Unlike the binary path, the text path sizes the list to the total count, since browsed
        ' text rows are read back from block files.
        If Not Me.ViewFilterEnable Then
            lstLogView.VirtualListSize = _intStrLogCount
        End If
    End Sub
    ''' <summary>
    ''' Same swap scheme for filtered text rows, writing VF_ block files.
    ''' </summary>
    Private Sub addLogData_FilterView(ByVal lstLogData As List(Of String))
        If lstLogData.Count > 0 Then
            Dim intindex As Integer
            _receiveStrLogDataWithViewFilter.AddRange(lstLogData)
            _intStrLogCountWithViewFilter = _intStrLogCountWithViewFilter + lstLogData.Count

            While _receiveStrLogDataWithViewFilter.Count >= 1000000
                ' over 1000000 is swapped!!
                Dim strFilename As String

                strFilename = _strTmpFilePath + "VF_" & String.Format("{0:D10}", _intBlanchNumberWithViewFilter) & ".tmp"

                Using writefs As New System.IO.StreamWriter(strFilename, False)
                    For intindex = 0 To 49999
                        writefs.WriteLine(_receiveStrLogDataWithViewFilter.Item(intindex))
                    Next
                End Using

                _intBlanchNumberWithViewFilter += 1

                _receiveStrLogDataWithViewFilter.RemoveRange(0, 50000)
                _intReceiveStrListStartWithViewFilter += 50000
            End While
        End If

        ' The filtered list is sized to the total filtered count, including rows already written
        ' to VF_ files.
        If Me.ViewFilterEnable Then
            lstLogView.VirtualListSize = _intStrLogCountWithViewFilter
        End If
    End Sub

    ''' <summary>
    ''' get log data.
    ''' </summary>
    ''' <param name="intLine">line no.</param>
    ''' <returns>logged data.</returns>
    Public Function getLogData(ByVal intLine As Integer) As String
        ' Returns one row as a comma-separated line with fixed widths: time zero-padded to 16
        ' digits, ID to 8, DLC to 2, and data bytes space-padded to 2. It works only in VIEW mode
        ' and returns an empty string otherwise. The time is the raw stored value, since the
        ' hour/minute format is applied only in RetrieveVirtualItem.
        Dim item As ListViewItem
        Dim ss As New System.Text.StringBuilder("")

        If _viewMode = windowViewMode.VIEW Then
            If _viewModeFirst = windowViewMode.MONITOR Then
                item = lstLogViewRetrieveViewModeM(intLine)
            Else
                item = lstLogViewRetrieveViewModeV(intLine)
            End If


            ss.Append(item.SubItems(0).Text.PadLeft(16, "0"c)).Append(",")
            ss.Append(item.SubItems(1).Text).Append(",")
            ss.Append(item.SubItems(2).Text).Append(",")
            ss.Append(item.SubItems(3).Text.PadLeft(8, "0"c)).Append(",")
            ss.Append(item.SubItems(4).Text).Append(",")
            ss.Append(item.SubItems(5).Text.PadLeft(2, "0"c)).Append(",")
            For index As Integer = 0 To 7
                ss.Append(item.SubItems(6 + index).Text.PadLeft(2, " "c))
                ss.Append(",")
            Next
            ss.Append(item.SubItems(14).Text.PadLeft(1, " "c))
        End If

        Return ss.ToString
    End Function

    ''' <summary>
    ''' view latest log data (monitoring mode).
    ''' </summary>
    Public Sub viewLastItem()
        ' Scrolls to the last listed row and does nothing on an empty list. At 1,000,000 rows or
        ' more it also forces an immediate repaint.
        If lstLogView.VirtualListSize > 0 Then
            lstLogView.EnsureVisible(lstLogView.VirtualListSize - 1)
            If lstLogView.VirtualListSize >= 1000000 Then
                lstLogView.Refresh()
            End If
        End If
    End Sub

    ''' <summary>
    ''' finish monitoring, processing end.
    ''' </summary>
    Public Sub switchToViewMode()
        ' One-way change: MONITOR becomes VIEW and never goes back. The list is resized to
        ' LogLineCount, which also counts rows on disk, and is scrolled to the end.
        If _viewMode = windowViewMode.MONITOR Then
            _viewMode = windowViewMode.VIEW

            lstLogView.VirtualListSize = Me.LogLineCount
            If lstLogView.VirtualListSize > 0 Then
                lstLogView.EnsureVisible(lstLogView.VirtualListSize - 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' search next condition of selected point (if end, turn up)
    ''' </summary>
    ''' <param name="intIndex">index for search start</param>
    ''' <param name="search">search condition</param>
    Public Sub searchNext(ByVal intIndex As Integer, ByVal search As SearchCondition)
        ' Searching runs only in VIEW mode. _viewModeFirst (storage format) and the filter flag
        ' together choose one of four search routines.
        If _viewMode = windowViewMode.VIEW Then
            If _viewModeFirst = windowViewMode.VIEW Then
                If Me.ViewFilterEnable Then
                    Me.search_V_Filter(intIndex, search, True)
                Else
                    Me.search_V_Normal(intIndex, search, True)
                End If
            Else
                If Me.ViewFilterEnable Then
                    Me.search_M_Filter(intIndex, search, True)
                Else
                    Me.search_M_Normal(intIndex, search, True)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' search prev condition of selected point (if end, turn down)
    ''' </summary>
    ''' <param name="intIndex">index for search start</param>
    ''' <param name="search">search condition</param>
    Public Sub searchPrev(ByVal intIndex As Integer, ByVal search As SearchCondition)
        If _viewMode = windowViewMode.VIEW Then
            If _viewModeFirst = windowViewMode.VIEW Then
                If Me.ViewFilterEnable Then
                    Me.search_V_Filter(intIndex, search, False)
                Else
                    Me.search_V_Normal(intIndex, search, False)
                End If
            Else
                If Me.ViewFilterEnable Then
                    Me.search_M_Filter(intIndex, search, False)
                Else
                    Me.search_M_Normal(intIndex, search, False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' execute search under view mode and view first mode.
    ''' </summary>
    ''' <param name="intStart">search start index</param>
    ''' <param name="search">search condition</param>
    ''' <param name="blnNext">search direction</param>
    Public Sub search_V_Normal(ByVal intStart As Integer, ByVal search As SearchCondition, ByVal blnNext As Boolean)
        ' Tests rows one by one starting at intStart, which is itself tested. The scan runs
        ' forward to the last row or backward to row 0 and stops at the first match; it does not
        ' wrap. A match selects the row and scrolls to it, while no match changes nothing. With no
        ' rows, the forward loop runs from 0 to -1 and the backward loop from -1 to 0, so neither
        ' loop body runs.
        Dim strLine As String
        Dim blnFound As Boolean
        Dim intLoop As Integer
        ' for loop end index.
        Dim intLoopMax As Integer
        ' for loop direction.
        Dim intLoopDirection As Integer

        ' initialize
        If blnNext Then
            intLoopMax = _intStrLogCount - 1
            intLoopDirection = 1

            If intStart < 0 Then
                intStart = 0
            End If

        Else
            intLoopMax = 0
            intLoopDirection = -1

            ' A start at or beyond the count is moved to the last row.
            If intStart >= _intStrLogCount Then
                intStart = _intStrLogCount - 1
            End If
        End If


        ' Each row is fetched through _retrieve_v_normal, so a long scan can load many block
        ' files, one after another, into the single cache.
        For intLoop = intStart To intLoopMax Step intLoopDirection
            strLine = _retrieve_v_normal(intLoop)

            blnFound = search_compare(search, strLine)
            If blnFound Then
                lstLogView.Items(intLoop).Selected = True
                lstLogView.EnsureVisible(intLoop)
                Exit For
            End If
        Next intLoop
    End Sub
    ''' <summary>
    ''' execute search in view filter under view mode and view first mode.
    ''' </summary>
    ''' <param name="intStart">search start index</param>
    ''' <param name="search">search condition</param>
    ''' <param name="blnNext">search direction</param>
    Public Sub search_V_Filter(ByVal intStart As Integer, ByVal search As SearchCondition, ByVal blnNext As Boolean)
        ' Same scan as search_V_Normal, but over filtered text rows, whose indexes match the rows
        ' listed while the filter is on.
        Dim strLine As String
        Dim blnFound As Boolean
        Dim intLoop As Integer
        ' for loop end index.
        Dim intLoopMax As Integer
        ' for loop direction.
        Dim intLoopDirection As Integer

        ' initialize
        If blnNext Then
            intLoopMax = _intStrLogCountWithViewFilter - 1
            intLoopDirection = 1

            If intStart < 0 Then
                intStart = 0
            End If

        Else
            intLoopMax = 0
            intLoopDirection = -1

            If intStart >= _intStrLogCountWithViewFilter Then
                intStart = _intStrLogCountWithViewFilter - 1
            End If
        End If


        For intLoop = intStart To intLoopMax Step intLoopDirection
            strLine = _retrieve_v_filter(intLoop)

            blnFound = search_compare(search, strLine)
            If blnFound Then
                lstLogView.Items(intLoop).Selected = True
                lstLogView.EnsureVisible(intLoop)
                Exit For
            End If
        Next intLoop
    End Sub
    ''' <summary>
    ''' execute search under monitor mode mode and monitor first mode.
    ''' </summary>
    ''' <param name="intStart">search start index</param>
    ''' <param name="search">search condition</param>
    ''' <param name="blnNext">search direction</param>
    Public Sub search_M_Normal(ByVal intStart As Integer, ByVal search As SearchCondition, ByVal blnNext As Boolean)
        ' Scans binary rows using the byte-wise search_compare. Indexes cover every row, in memory
        ' and on disk, as counted by _intLogCount.
        Dim logEntry As LogData
        Dim blnFound As Boolean
        Dim intLoop As Integer
        ' for loop end index.
        Dim intLoopMax As Integer
        ' for loop direction.
        Dim intLoopDirection As Integer

        ' initialize
        If blnNext Then
            intLoopMax = _intLogCount - 1
            intLoopDirection = 1

            If intStart < 0 Then
                intStart = 0
            End If

        Else
            intLoopMax = 0
            intLoopDirection = -1

            If intStart >= _intLogCount Then
                intStart = _intLogCount - 1
            End If
        End If


        For intLoop = intStart To intLoopMax Step intLoopDirection
            logEntry = _retrieve_m_normal(intLoop)

            blnFound = search_compare(search, logEntry)
            If blnFound Then
                lstLogView.Items(intLoop).Selected = True
                lstLogView.EnsureVisible(intLoop)
                Exit For
            End If
        Next intLoop
    End Sub
    ''' <summary>
    ''' execute search in view filter under monitor mode mode and monitor first mode.
    ''' </summary>
    ''' <param name="intStart">search start index</param>
    ''' <param name="search">search condition</param>
    ''' <param name="blnNext">search direction</param>
    Public Sub search_M_Filter(ByVal intStart As Integer, ByVal search As SearchCondition, ByVal blnNext As Boolean)
        ' Same scan over the filtered binary store, bounded by _intLogCountWithViewFilter.
        Dim logEntry As LogData
        Dim blnFound As Boolean
        Dim intLoop As Integer
        ' for loop end index.
        Dim intLoopMax As Integer
        ' for loop direction.
        Dim intLoopDirection As Integer

        ' initialize
        If blnNext Then
            intLoopMax = _intLogCountWithViewFilter - 1
            intLoopDirection = 1

            If intStart < 0 Then
                intStart = 0
            End If

        Else
            intLoopMax = 0
            intLoopDirection = -1

            If intStart >= _intLogCountWithViewFilter Then
                intStart = _intLogCountWithViewFilter - 1
            End If
        End If


        For intLoop = intStart To intLoopMax Step intLoopDirection
            logEntry = _retrieve_m_filter(intLoop)

            blnFound = search_compare(search, logEntry)
            If blnFound Then
                lstLogView.Items(intLoop).Selected = True
                lstLogView.EnsureVisible(intLoop)
                Exit For
            End If
        Next intLoop
    End Sub
    ''' <summary>
    ''' A row matches only when its DLC is at least SearchBin(14) and every other byte passes the
    ''' mask rule below. Byte 14 is used only for that DLC test.
    ''' </summary>
    Private Function search_compare(ByVal search As SearchCondition, ByVal logItem As LogData) As Boolean
        If search.SearchBin(14) > logItem.DLC Then
            Return False
        End If

        For intI As Integer = 0 To logItem.LogDataArray.Length - 1
            If intI <> 14 Then
                ' Per-byte rule: search.SearchBin must equal the row byte ORed with the mask byte.
                ' Example: mask 0x0F with row byte 0x37 gives 0x3F, so only a search byte of 0x3F
                ' matches.
                If (search.SearchBin(intI) Xor (logItem.LogDataArray(intI) Or search.SearchMaskBin(intI))) <> 0 Then
                    Return False
                End If
            End If
        Next

        Return True
    End Function
    ''' <summary>
    ''' Compares a text row field by field; the first failing field returns False. Any exception,
    ''' such as one from a data or ID field that is not hex, also counts as no match.
    ''' </summary>
    Private Function search_compare(ByVal search As SearchCondition, ByVal strItem As String) As Boolean
        Dim items() As String

        Try
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' check operator by using mask of each column.
            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            ' 項目数が規定と違ったら終了
            items = strItem.Split(","c)
            ' Fifteen fields, matching the list view's columns.
            If items.Length <> 15 Then
                Return False
            End If

            ' データ欄のチェック
            If search.DataInput Then
                ' DATA mask enabled.
                If search.DataMaskInput Then
                    ' Rule for each data byte: mask FF skips the byte, mask 0 requires the exact
                    ' text, and any other mask compares hex values with the masked bits forced to
                    ' 1. Example: with mask 0F, row text 37 and search value 30 both become 3F, so
                    ' they match.
                    Dim searchValueWidthoutMask As Integer
                    Dim searchValueWithMask As Integer
                    For intJ As Integer = 0 To search.DataLength - 1
                        If search.DataMask(intJ) <> &HFF Then
                            If search.DataMask(intJ) = &H0 Then
                                If items(6 + intJ) <> search.SearchStr(6 + intJ) Then
                                    Return False
                                End If
                            Else
                                searchValueWidthoutMask = Convert.ToInt32(items(6 + intJ), 16)
                                searchValueWidthoutMask = (searchValueWidthoutMask Or search.DataMask(intJ))
                                searchValueWithMask = search.Data(intJ) Or search.DataMask(intJ)

                                If searchValueWidthoutMask <> searchValueWithMask Then
                                    Return False
                                End If
                            End If
                        End If
                    Next
                Else
                    ' Without a mask, each of the first DataLength data fields must equal the
                    ' search text exactly, including case and padding.
                    For intJ As Integer = 0 To search.DataLength - 1
                        If items(6 + intJ) <> search.SearchStr(6 + intJ) Then
                            Return False
                        End If
                    Next
                End If
            End If

            ' CAN ID欄のチェック
            If search.CanIDInput Then
                ' CAN ID mask enabled.
                If search.CanIDMaskInput Then
                    ' A CAN ID mask of 0 falls back to an exact text comparison of the ID column.
                    If search.CanIDMask <> 0 Then
                        Dim searchValueWidthMask As Integer
                        Dim searchValueWithMask As Integer

                        searchValueWidthMask = Convert.ToInt32(items(3), 16)
                        searchValueWidthMask = searchValueWidthMask Or search.CanIDMask
                        searchValueWithMask = search.CanID Or search.CanIDMask

                        If searchValueWidthMask <> searchValueWithMask Then
                            Return False
                        End If

                    ElseIf items(3) <> search.SearchStr(3) Then
                        Return False
                    End If
                Else
                    If items(3) <> search.SearchStr(3) Then
                        Return False
                    End If
                End If

            End If

            ' CAN Channel欄のチェック
            If search.SearchMaskStr(1) <> "FF" Then
                ' The channel, Type and T/R columns are compared only when their SearchMaskStr
                ' entry is not FF.
                If items(1) <> search.SearchStr(1) Then
                    Return False
                End If
            End If
            ' Type欄のチェック
            If search.SearchMaskStr(2) <> "FF" Then
                ' A search type of D accepts rows of type S or X; any other search type must match
                ' exactly.
                If search.SearchStr(2) = "D" Then

                    If items(2) = "S" OrElse items(2) = "X" Then

                    Else
                        Return False
                    End If
                ElseIf items(2) <> search.SearchStr(2) Then
                    Return False
                End If
            End If
            ' T/R欄のチェック
            If search.SearchMaskStr(4) <> "FF" Then
                If items(4) <> search.SearchStr(4) Then
                    Return False
                End If
            End If

        Catch ex As Exception
            Return False
        End Try

        ' Reaching here means every enabled check passed, so with no checks enabled, every
        ' 15-field row matches.
        Return True
    End Function

    ''' <summary>
    ''' execute view filter assign.
    ''' </summary>
    ''' <param name="lstLog">logged data.</param>
    ''' <returns>logged data with view filter assign.</returns>
    Private Function execViewFilter(ByVal lstLog As List(Of LogData)) As List(Of LogData)
        ' Keeps rows according to up to four filter items. The starting result is False for SHOW
        ' and True otherwise. The first enabled item whose channel, ID format and masked ID all
        ' match the row flips that result, and later items are not tried. So SHOW keeps only
        ' matching rows, and the other setting drops them.
        Dim lstLogData As New List(Of LogData)
        Dim isChannelActive As Boolean
        Dim isIDFormatActive As Boolean
        Dim isIDActive As Boolean
        Dim logEntry As LogData
        Dim viewFilterResult As Boolean

        Dim intCanID As Integer
        Dim intFilterID As Integer

        lstLogData.Clear()
        lstLogData.Capacity = lstLog.Count

        For Each logEntry In lstLog
            If _viewFilter.ViewFilterShowHide = ViewFilter.ShowHide.SHOW Then
                viewFilterResult = False
            Else
                viewFilterResult = True
            End If

            ' Items 0 to 3 are tried in order, and disabled items are skipped.
            For intI As Integer = 0 To 3

                If _viewFilter.ViewFilterItemEnable(intI) = ViewFilter.En_Dis.ENABLE Then
                    isChannelActive = False
                    isIDFormatActive = False
                    isIDActive = False

                    ' can channel of view filter is active or not.
                    If _viewFilter.ViewFilterChannel(intI) = ViewFilter.CanChannel.CH1 Then
                        If logEntry.CanChannel = LogData.Channel.Ch1 Then
                            isChannelActive = True
                        End If
                    Else
                        ' Any filter channel other than CH1 selects Ch2 rows.
                        If logEntry.CanChannel = LogData.Channel.Ch2 Then
                            isChannelActive = True
                        End If
                    End If

                    ' id format of view filter is active or not.
                    If isChannelActive Then
                        If _viewFilter.ViewFilterCanIDFormat(intI) = ViewFilter.IdFormat.STANDARD Then
                            If logEntry.CanIdFormat = LogData.IdFormat.STANDARD Then
                                isIDFormatActive = True
                            End If
                        Else
                            If logEntry.CanIdFormat = LogData.IdFormat.EXTENDED Then
                                isIDFormatActive = True
                            End If
                        End If
                    End If


                    ' can id of view filter is active or not.
                    If isIDFormatActive Then
                        intCanID = logEntry.CanId
                        ' IDs are compared on their low 29 bits, with the mask bits forced to 1 on
                        ' both sides. Example: filter ID 100 with mask 0FF (hex) gives 1FF; row ID
                        ' 123 also gives 1FF and matches, while row ID 223 gives 2FF and does not.
                        intFilterID = _viewFilter.ViewFilterCanID(intI) Or _viewFilter.ViewFilterCanIDMask(intI)
                        intFilterID = intFilterID And 536870911
                        intCanID = intCanID And 536870911
                        intCanID = intCanID Or _viewFilter.ViewFilterCanIDMask(intI)

                        If intCanID = intFilterID Then
                            isIDActive = True
                        End If
                    End If


                    If isChannelActive AndAlso isIDFormatActive AndAlso isIDActive Then
                        ' invert flag of showing/hiding view.
                        viewFilterResult = Not (viewFilterResult)
                        Exit For
                    End If
                End If

            Next

            If viewFilterResult Then
                lstLogData.Add(logEntry)
            End If
        Next logEntry

        Return lstLogData
    End Function

    ''' <summary>
    ''' execute view filter assign.
    ''' </summary>
    ''' <param name="lstLog">logged data.</param>
    ''' <returns>logged data with view filter assign.</returns>
    Private Function execViewFilter(ByVal lstLog As List(Of String)) As List(Of String)
        ' Text-row version of the filter above, with the same SHOW/HIDE and first-match rules. The
        ' channel comes from field 1 (1 or 2), the format from field 2 (S or X) and the ID from
        ' hex field 3.
        Dim lstLogData As New List(Of String)
        Dim isChannelActive As Boolean
        Dim isIDFormatActive As Boolean
        Dim isIDActive As Boolean
        Dim strLogData As String
        Dim viewFilterDefault As Boolean
        Dim viewFilterResult As Boolean
        Dim strTextCols As String()
        Dim strTextCols_intCanId As Integer
        Dim intFilterID As Integer

        lstLogData.Clear()
        lstLogData.Capacity = lstLog.Count

        If _viewFilter.ViewFilterShowHide = ViewFilter.ShowHide.SHOW Then
            viewFilterDefault = False
        Else
            viewFilterDefault = True
        End If

        For Each strLogData In lstLog
            viewFilterResult = viewFilterDefault

            For intI As Integer = 0 To 3

                If _viewFilter.ViewFilterItemEnable(intI) = ViewFilter.En_Dis.ENABLE Then
                    isChannelActive = False
                    isIDFormatActive = False
                    isIDActive = False

                    ' The row is split again for each enabled item.
                    strTextCols = strLogData.Split(","c)

                    ' can channel of view filter is active or not.
                    If _viewFilter.ViewFilterChannel(intI) = ViewFilter.CanChannel.CH1 Then
                        If strTextCols(1) = "1" Then
                            isChannelActive = True
                        End If
                    Else
                        If strTextCols(1) = "2" Then
                            isChannelActive = True
                        End If
                    End If


                    ' Parsed as hex for every enabled item, before the format test; Int32.Parse
                    ' throws if field 3 is not hex.
                    strTextCols_intCanId = Int32.Parse(strTextCols(3), System.Globalization.NumberStyles.AllowHexSpecifier)
                    ' id format of view filter is active or not.
                    If _viewFilter.ViewFilterCanIDFormat(intI) = ViewFilter.IdFormat.STANDARD Then
                        If strTextCols(2) = "S" Then
                            isIDFormatActive = True
                        End If
                    Else
                        If strTextCols(2) = "X" Then
                            isIDFormatActive = True
                        End If
                    End If

                    If isIDFormatActive Then
                        intFilterID = _viewFilter.ViewFilterCanID(intI) Or _viewFilter.ViewFilterCanIDMask(intI)
                        intFilterID = intFilterID And 536870911
                        strTextCols_intCanId = strTextCols_intCanId And 536870911
                        strTextCols_intCanId = strTextCols_intCanId Or _viewFilter.ViewFilterCanIDMask(intI)

                        If strTextCols_intCanId = intFilterID Then
                            isIDActive = True
                        End If
                    End If


                    If isChannelActive AndAlso isIDFormatActive AndAlso isIDActive Then
                        ' invert flag of showing/hiding view.
                        viewFilterResult = Not (viewFilterResult)
                        Exit For
                    End If
                End If

            Next

            If viewFilterResult Then
                lstLogData.Add(strLogData)
            End If
        Next strLogData

        Return lstLogData
    End Function

    ''' <summary>
    ''' update view filter contents and rebuild the filtered log.
    ''' </summary>
    ''' <param name="viewFilter">view filter</param>
    Public Sub updateViewFilter(ByVal viewFilter As ViewFilter)
        ' Replaces the filter and rebuilds the whole filtered store. The VF_ counters are reset;
        ' then each unfiltered block file is read, filtered and appended oldest first, followed by
        ' the in-memory tail. VF_ block files are rewritten from number 0 as the rebuilt store
        ' passes 1,000,000 rows.
        _viewFilter = viewFilter

        If _viewModeFirst = windowViewMode.MONITOR Then
            Me._receiveLogDataWithViewFilter.Clear()
            Me._cacheLogDataWithViewFilter.Clear()

            Me._intReceiveListStartWithViewFilter = 0
            Me._intCacheListStartWithViewFilter = 0
            Me._intBlanchNumberWithViewFilter = 0
            Me._intLogCountWithViewFilter = 0

            Dim lstReadData As List(Of LogData)
            Dim lstCheckedData As List(Of LogData)
            Dim strFilename As String

            For i As Integer = 0 To Me._intBlanchNumber - 1
                strFilename = _strTmpFilePath + String.Format("{0:D10}", i) + ".tmp"
                lstReadData = getLogDataFromTempFile(strFilename)

                ' update the view.
                lstCheckedData = execViewFilter(lstReadData)
                addLogData_FilterView(lstCheckedData)
            Next

            ' Filtering the in-memory tail last keeps its rows after all block rows, preserving
            ' the original order.
            lstCheckedData = execViewFilter(Me._receiveLogData)
            addLogData_FilterView(lstCheckedData)
        Else
            Me._receiveStrLogDataWithViewFilter.Clear()
            Me._cacheStrLogDataWithViewFilter.Clear()

            Me._intReceiveStrListStartWithViewFilter = 0
            Me._intCacheStrListStartWithViewFilter = 0
            Me._intBlanchNumberWithViewFilter = 0
            Me._intStrLogCountWithViewFilter = 0

            Dim lstReadData As List(Of String)
            Dim lstCheckedData As List(Of String)
            Dim strFilename As String

            For i As Integer = 0 To Me._intBlanchNumber - 1
                strFilename = _strTmpFilePath + String.Format("{0:D10}", i) + ".tmp"
                lstReadData = getStrLogDataFromTempFile(strFilename)

                ' update the view.
                lstCheckedData = execViewFilter(lstReadData)
                addLogData_FilterView(lstCheckedData)
            Next

            lstCheckedData = execViewFilter(Me._receiveStrLogData)
            addLogData_FilterView(lstCheckedData)
        End If

        ' The row count may stay the same, which redraws nothing.
        lstLogView.Invalidate()
    End Sub

    ''' <summary>
    ''' focus selected point change event, and get focused point.
    ''' </summary>
    ''' <param name="sender">sender</param>
    ''' <param name="e">event information</param>
    Public Sub lstLogView_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstLogView.SelectedIndexChanged
        ' Only a non-empty selection updates _intSelected, so clearing the selection keeps the
        ' last selected row.
        If lstLogView.SelectedIndices.Count > 0 Then
            _intSelected = lstLogView.SelectedIndices.Item(0)
        End If
    End Sub

#End Region

#Region "Function"

    ''' <summary>
    ''' update window title according to view filter enabled/disabled.
    ''' </summary>
    Private Sub updateWindowText()
        ' The title always derives from _strTitle, so the suffix is never appended twice.
        If _viewFilterEnable Then
            ' view filter enabled.
            Me.Text = _strTitle & " (View Filter Enabled)"
        Else
            Me.Text = _strTitle
        End If
    End Sub

#End Region

#Region "Property"

    ''' <summary>
    ''' selected line no. (If not selected, initial value = -1)
    ''' </summary>
    ''' <value>selected line no. (If not selected, initial value = -1)</value>
    ''' <returns>selected line no. (If not selected, initial value = -1)</returns>
    Public ReadOnly Property SelectedIndex() As Integer
        Get
            Return _intSelected
        End Get
    End Property

    ''' <summary>
    ''' view/temp class No. (zero base)
    ''' </summary>
    ''' <value>view/temp class No. (zero base)</value>
    ''' <returns>view/temp class No. (zero base)</returns>
    Public ReadOnly Property Number() As Integer
        Get
            Return _intNumber
        End Get
    End Property


    ''' <summary>
    ''' view filter enabled or available.
    ''' </summary>
    ''' <value>enabled if True, disabled if False.</value>
    ''' <returns>view filter enabled or available.</returns>
    Public Property ViewFilterEnable() As Boolean
        Get
            Return _viewFilterEnable
        End Get
        Set(ByVal value As Boolean)
            ' Toggling the filter changes which store the list reads from, so the row count is
            ' reset. In MONITOR it becomes the in-memory count of the chosen store; otherwise it
            ' becomes LogLineCount, which already follows the new flag.
            _viewFilterEnable = value

            If _viewMode = windowViewMode.MONITOR Then
                If _viewFilterEnable Then
                    lstLogView.VirtualListSize = _receiveLogDataWithViewFilter.Count
                Else
                    lstLogView.VirtualListSize = _receiveLogData.Count
                End If
            Else
                lstLogView.VirtualListSize = Me.LogLineCount
            End If

            'also window title update
            updateWindowText()
        End Set
    End Property

    ''' <summary>
    ''' form string
    ''' </summary>
    ''' <value>form title</value>
    ''' <returns>form title</returns>
    Public Property WindowTitle() As String
        Get
            Return _strTitle
        End Get
        Set(ByVal value As String)
            ' Stores the plain title; updateWindowText adds the filter note when needed.
            _strTitle = value
            updateWindowText()
        End Set
    End Property

    ''' <summary>
    ''' log data count, view filter enabled -> count of view filter enabled logged data.
    ''' </summary>
    ''' <value>log data count</value>
    ''' <returns>log data count, view filter enabled -> count of view filter enabled logged data.</returns>
    Public ReadOnly Property LogLineCount() As Integer
        Get
            ' Counts every row, including swapped blocks, from the store selected by
            ' _viewModeFirst and the filter flag.
            If _viewModeFirst = windowViewMode.MONITOR Then
                If Me.ViewFilterEnable Then
                    Return _intLogCountWithViewFilter
                Else
                    Return _intLogCount
                End If
            Else
                If Me.ViewFilterEnable Then
                    Return _intStrLogCountWithViewFilter
                Else
                    Return _intStrLogCount
                End If
            End If
        End Get
    End Property
    Public ReadOnly Property LogList() As List(Of LogData)
        Get
            ' Returns the live in-memory tail list itself, which holds only rows not yet swapped
            ' to disk.
            Return _receiveLogData
        End Get
    End Property

    Public ReadOnly Property LogListWithViewFilter() As List(Of LogData)
        Get
            Return _receiveLogDataWithViewFilter
        End Get
    End Property
#End Region

End Class
