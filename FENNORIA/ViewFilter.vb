''' <summary>
''' Keeps up to four view-filter slots, each with an enable state, CAN channel, ID format, ID and ID
''' mask, plus one show/hide setting. getViewFilterString turns this state into a bracketed text
''' block. setViewFilterFromString clears the object and parses such a block back, returning "" on
''' success or an ERR_132 message. getViewFilterHeaderString lists only enabled slots as
''' comma-separated lines. clearAllViewFilter, which the constructor calls, marks unused slots with
''' En_Dis.NULL and an ID and mask of -1.
''' </summary>
Public Class ViewFilter
    Public Const VIEW_FILTER_ITEM_MAX As Integer = 4

    ''' <summary>
    ''' NULL (-1) marks an unused slot. The writer skips such slots but still writes DISABLE slots.
    ''' The parser accepts only 0 or 1, so a slot stays NULL only by being absent from the text.
    ''' </summary>
    Public Enum En_Dis As Integer
        DISABLE
        ENABLE
        NULL = -1
    End Enum
    Public Enum ShowHide As Integer
        SHOW
        HIDE
    End Enum
    Public Enum CanChannel As Integer
        CH1
        CH2
    End Enum
    Public Enum IdFormat
        STANDARD
        EXTENDED
    End Enum

    ''' <summary>
    ''' A marker must stand alone on its line; a key is followed by one space and a quoted value
    ''' with no spaces.
    ''' </summary>
    Private Const STR_VIEW_FILTER As String = "[VIEW_FILTER]"
    Private Const STR_END As String = "[END]"
    Private Const STR_SHOW_HIDE As String = "Show_Hide"
    Private Const STR_VIEW_FILTER_D As String = "View_Filter_d"

    ''' <summary>
    ''' Parallel arrays indexed by slot 0-3; the same index across all of them describes one item.
    ''' </summary>
    Private _ViewFilterItemEnable(VIEW_FILTER_ITEM_MAX - 1) As En_Dis
    Private _ViewFilterChannel(VIEW_FILTER_ITEM_MAX - 1) As CanChannel
    Private _ViewFilterCanIDFormat(VIEW_FILTER_ITEM_MAX - 1) As IdFormat
    Private _ViewFilterCanID(VIEW_FILTER_ITEM_MAX - 1) As Integer
    Private _ViewFilterCanIDMask(VIEW_FILTER_ITEM_MAX - 1) As Integer
    Private _ViewFilterShowHide As ShowHide

    Public Property ViewFilterShowHide() As ShowHide
        Get
            ViewFilterShowHide = _ViewFilterShowHide
        End Get
        Set(ByVal Value As ShowHide)
            _ViewFilterShowHide = Value
        End Set
    End Property
    Default Public Property ViewFilterItemEnable(ByVal index As Integer) As En_Dis
        Get
            ViewFilterItemEnable = _ViewFilterItemEnable(index)
        End Get
        Set(ByVal Value As En_Dis)
            _ViewFilterItemEnable(index) = Value
        End Set
    End Property
    Public Property ViewFilterChannel(ByVal index As Integer) As CanChannel
        Get
            ViewFilterChannel = _ViewFilterChannel(index)
        End Get
        Set(ByVal Value As CanChannel)
            _ViewFilterChannel(index) = Value
        End Set
    End Property
    Public Property ViewFilterCanIDFormat(ByVal index As Integer) As IdFormat
        Get
            ViewFilterCanIDFormat = _ViewFilterCanIDFormat(index)
        End Get
        Set(ByVal Value As IdFormat)
            _ViewFilterCanIDFormat(index) = Value
        End Set
    End Property
    Public Property ViewFilterCanID(ByVal index As Integer) As Integer
        Get
            ViewFilterCanID = _ViewFilterCanID(index)
        End Get
        Set(ByVal Value As Integer)
            _ViewFilterCanID(index) = Value
        End Set
    End Property
    Public Property ViewFilterCanIDMask(ByVal index As Integer) As Integer
        Get
            ViewFilterCanIDMask = _ViewFilterCanIDMask(index)
        End Get
        Set(ByVal Value As Integer)
            _ViewFilterCanIDMask(index) = Value
        End Set
    End Property

    Public Sub New()
        clearAllViewFilter()
    End Sub

    ''' <summary>
    ''' Tracks parser progress: STATE_NONE before [VIEW_FILTER], STATE_VIEW_FILTER while items may
    ''' be read, and STATE_END after [END]. Only the last marker seen counts.
    ''' </summary>
    Private Enum ViewFilterStringState As Integer
        STATE_NONE
        STATE_VIEW_FILTER
        STATE_END
    End Enum
    ''' <summary>
    ''' Writes the layout the parser reads: the marker, a Show_Hide line, and one View_Filter_d line
    ''' per non-NULL slot. Each slot line holds enable, channel, format, ID and mask,
    ''' comma-separated inside single quotes, and [END] closes the block. No value contains a space,
    ''' which matters because the parser splits lines on spaces.
    ''' </summary>
    Public Function getViewFilterString() As String
        Dim buf As New System.text.StringBuilder("")
        Dim i As Integer

        buf.AppendLine(STR_VIEW_FILTER)
        buf.Append(STR_SHOW_HIDE & " '").Append(ViewFilterShowHide).AppendLine("'")
        For i = 0 To VIEW_FILTER_ITEM_MAX - 1
            If (Me.ViewFilterItemEnable(i) <> En_Dis.NULL) Then
                buf.Append(STR_VIEW_FILTER_D & " '").Append(Me.ViewFilterItemEnable(i)).Append(",")
                buf.Append(Me.ViewFilterChannel(i)).Append(",")
                buf.Append(Me.ViewFilterCanIDFormat(i)).Append(",")
                ' Standard IDs use three hex digits, enough for the parser's &H7FF limit; extended
                ' IDs use eight, for &H1FFFFFFF. For example, ID &H123 with mask &H7FF gives
                ' 0x123,0x7FF as standard and 0x00000123,0x000007FF as extended. X3 is a minimum
                ' width, so a wider value is not cut.
                If (Me.ViewFilterCanIDFormat(i) = IdFormat.STANDARD) Then
                    buf.Append("0x").Append(String.Format("{0:X3}", Me.ViewFilterCanID(i))).Append(",")
                    buf.Append("0x").Append(String.Format("{0:X3}", Me.ViewFilterCanIDMask(i))).AppendLine("'")
                Else
                    buf.Append("0x").Append(String.Format("{0:X8}", Me.ViewFilterCanID(i))).Append(",")
                    buf.Append("0x").Append(String.Format("{0:X8}", Me.ViewFilterCanIDMask(i))).AppendLine("'")
                End If
            End If
        Next
        buf.AppendLine(STR_END)
        getViewFilterString = buf.ToString()
    End Function
    ''' <summary>
    ''' Emits the show/hide line, then one line per ENABLE slot, leaving out DISABLE and NULL slots.
    ''' Unknown enum values print question marks instead of raising an error.
    ''' </summary>
    Public Function getViewFilterHeaderString() As String
        Dim buf As New System.text.StringBuilder("")
        Dim i As Integer

        Select Case (Me.ViewFilterShowHide)
            Case ShowHide.SHOW
                buf.AppendLine("ViewFilter_ShowHide,Show")
            Case ShowHide.HIDE
                buf.AppendLine("ViewFilter_ShowHide,Hide")
            Case Else
                buf.AppendLine("ViewFilter_ShowHide,????")
        End Select
        For i = 0 To VIEW_FILTER_ITEM_MAX - 1
            If (Me.ViewFilterItemEnable(i) = En_Dis.ENABLE) Then
                buf.Append("ViewFilter_Item,")
                Select Case (Me.ViewFilterChannel(i))
                    Case CanChannel.CH1
                        buf.Append("Ch1,")
                    Case CanChannel.CH2
                        buf.Append("Ch2,")
                    Case Else
                        buf.Append("???,")
                End Select
                Select Case (Me.ViewFilterCanIDFormat(i))
                    Case IdFormat.STANDARD
                        buf.Append("S,")
                    Case IdFormat.EXTENDED
                        buf.Append("E,")
                    Case Else
                        buf.Append("?,")
                End Select
                ' The ID always prints as eight hex digits whatever the format, so standard &H123
                ' prints 00000123. A negative mask, such as the cleared -1, prints as a single
                ' space.
                buf.Append(String.Format("{0:X8}", Me.ViewFilterCanID(i))).Append(",")
                If (Me.ViewFilterCanIDMask(i) >= 0) Then
                    buf.AppendLine(String.Format("{0:X8}", Me.ViewFilterCanIDMask(i)))
                Else
                    buf.AppendLine(" ")
                End If
            End If
        Next
        getViewFilterHeaderString = buf.ToString()
    End Function
    ''' <summary>
    ''' State is cleared first. On failure, slots parsed before the bad line stay filled and the
    ''' rest stay cleared. Splitting on CR and LF with empty entries removed skips CRLF pairs and
    ''' blank lines.
    ''' </summary>
    Public Function setViewFilterFromString(ByVal strViewFilter As String) As String
        Dim bRes As Boolean
        Dim nDataLen As Integer
        Dim nData As Integer
        Dim nItem As Integer
        Dim stat As ViewFilterStringState
        Dim strItemData As String
        Dim strItemDatas() As String
        Dim strItem As String
        Dim strLine As String
        Dim strLines() As String
        Dim strSplit() As String
        Dim strError As String
        Dim ex As Exception

        strError = ""
        stat = ViewFilterStringState.STATE_NONE
        nItem = 0
        Call Me.clearAllViewFilter()
        Try
            strLines = strViewFilter.Split(New String() {ControlChars.Cr, ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries)
            For Each strLine In strLines
                ' After removing empty entries, a line is either one token (a marker) or two
                ' tokens (key and quoted value). Anything else, including a line of only spaces,
                ' fails with (Split).
                strSplit = strLine.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                If (strSplit.Length = 1) Then
                    Select Case (strSplit(0))
                        Case STR_VIEW_FILTER
                            stat = ViewFilterStringState.STATE_VIEW_FILTER
                        Case STR_END
                            stat = ViewFilterStringState.STATE_END
                        Case Else
                            strError = ERR_132_VIEWFILTER_FORMAT & "(Separator)"
                    End Select
                ElseIf (strSplit.Length = 2) Then
                    ' Three characters is the shortest quoted value, such as '1'; a pair of quotes
                    ' alone fails here.
                    If (strSplit(1).Length < 3) Then
                        strError = ERR_132_VIEWFILTER_FORMAT & "(Data Length)"
                    End If
                    If (strError.Length = 0) Then
                        If (strSplit(1).StartsWith("'") = False OrElse strSplit(1).EndsWith("'") = False) Then
                            strError = ERR_132_VIEWFILTER_FORMAT & "(Data)"
                        End If
                    End If
                    If (strError.Length = 0) Then
                        strItem = strSplit(0)
                        strItemData = strSplit(1).Trim("'"c)
                        Select Case (strItem)
                            Case STR_SHOW_HIDE                  '表示/非表示
                                bRes = Integer.TryParse(strItemData, nData)
                                ' Show_Hide must be 0 or 1 and is accepted only after
                                ' [VIEW_FILTER] and before [END]. For example, '2' returns the
                                ' format error with (Item:Show_Hide) appended.
                                If (bRes AndAlso (0 <= nData AndAlso nData <= 1)) Then
                                    If (stat = ViewFilterStringState.STATE_VIEW_FILTER) Then
                                        Me.ViewFilterShowHide = nData
                                    Else
                                        strError = ERR_132_VIEWFILTER_FORMAT
                                    End If
                                Else
                                    strError = ERR_132_VIEWFILTER_FORMAT
                                End If
                            Case STR_VIEW_FILTER_D              'ビューフィルタデータ
                                ' Items are read only inside the section. The nItem < 4 check
                                ' makes a fifth View_Filter_d line an error rather than an index
                                ' overflow.
                                If (stat = ViewFilterStringState.STATE_VIEW_FILTER AndAlso nItem < VIEW_FILTER_ITEM_MAX) Then
                                    strItemDatas = strItemData.Split(","c)
                                    ' Needs exactly five fields: enable, channel, format, ID and
                                    ' mask. Each field is checked only if the earlier ones passed.
                                    If (strItemDatas.Length = 5) Then
                                        'イネーブル
                                        bRes = Integer.TryParse(strItemDatas(0), nData)
                                        If (bRes AndAlso (0 <= nData AndAlso nData <= 1)) Then
                                            Me.ViewFilterItemEnable(nItem) = nData
                                        Else
                                            strError = ERR_132_VIEWFILTER_FORMAT
                                        End If
                                        'チャンネル
                                        If (strError.Length = 0) Then
                                            bRes = Integer.TryParse(strItemDatas(1), nData)
                                            If (bRes AndAlso (0 <= nData AndAlso nData <= 1)) Then
                                                Me.ViewFilterChannel(nItem) = nData
                                            Else
                                                strError = ERR_132_VIEWFILTER_FORMAT
                                            End If
                                        End If
                                        'フォーマット
                                        If (strError.Length = 0) Then
                                            bRes = Integer.TryParse(strItemDatas(2), nData)
                                            If (bRes AndAlso (0 <= nData AndAlso nData <= 1)) Then
                                                Me.ViewFilterCanIDFormat(nItem) = nData
                                            Else
                                                strError = ERR_132_VIEWFILTER_FORMAT
                                            End If
                                        End If
                                        'ID
                                        If (strError.Length = 0) Then
                                            ' Convert.ToInt32 with base 16 accepts an optional 0x
                                            ' prefix, so both 0x123 and 123 parse; non-hex text
                                            ' throws into the Catch. The limit comes from the
                                            ' format already stored for this slot, so the format
                                            ' field must come before the ID.
                                            nData = Convert.ToInt32(strItemDatas(3), 16)
                                            If (Me.ViewFilterCanIDFormat(nItem) = ViewFilter.IdFormat.STANDARD) Then
                                                nDataLen = &H7FF
                                            Else
                                                nDataLen = &H1FFFFFFF
                                            End If
                                            ' For example, 0x800 fails as a standard ID because it
                                            ' exceeds &H7FF, while the same value passes as
                                            ' extended.
                                            If (nData <= nDataLen) Then
                                                Me.ViewFilterCanID(nItem) = nData
                                            Else
                                                strError = ERR_132_VIEWFILTER_FORMAT
                                            End If
                                        End If
                                        'IDマスク
                                        If (strError.Length = 0) Then
                                            nData = Convert.ToInt32(strItemDatas(4), 16)
                                            If (Me.ViewFilterCanIDFormat(nItem) = IdFormat.STANDARD) Then
                                                nDataLen = &H7FF
                                            Else
                                                nDataLen = &H1FFFFFFF
                                            End If
                                            If (nData <= nDataLen) Then
                                                Me.ViewFilterCanIDMask(nItem) = nData
                                            Else
                                                strError = ERR_132_VIEWFILTER_FORMAT
                                            End If
                                        End If
                                        ' nItem advances only after all five fields pass, so slots
                                        ' fill from 0 in the order they appear in the text.
                                        If (strError.Length = 0) Then
                                            nItem += 1
                                        End If
                                    Else
                                        strError = ERR_132_VIEWFILTER_FORMAT
                                    End If
                                Else
                                    strError = ERR_132_VIEWFILTER_FORMAT
                                End If
                            Case Else
                                strError = ERR_132_VIEWFILTER_FORMAT
                        End Select
                        ' Only errors raised inside the item Select get the (Item:key) suffix; the
                        ' length and quote checks keep their own suffixes.
                        If (strError.Length <> 0) Then
                            strError = strError & "(Item:" & strItem & ")"
                        End If
                    End If
                Else
                    strError = ERR_132_VIEWFILTER_FORMAT & "(Split)"
                End If
                ' Parsing stops at the first error; later lines are never examined.
                If (strError.Length <> 0) Then
                    Exit For
                End If
            Next
        Catch ex
            ' Any exception, such as a Nothing input failing at Split or bad hex text, becomes the
            ' format error with no suffix.
            strError = ERR_132_VIEWFILTER_FORMAT
        End Try
        ' A block that does not end with [END] is rejected even if every line parsed. This
        ' includes empty text, where the state stays STATE_NONE.
        If (strError.Length = 0 AndAlso stat <> ViewFilterStringState.STATE_END) Then
            strError = ERR_132_VIEWFILTER_FORMAT
        End If
        setViewFilterFromString = strError
    End Function
    ''' <summary>
    ''' After this, each slot is NULL with CH1, STANDARD and an ID and mask of -1. The writer would
    ''' then emit only the marker, Show_Hide and [END] lines.
    ''' </summary>
    Public Sub clearAllViewFilter()
        Dim i As Integer
        Me.ViewFilterShowHide = ShowHide.SHOW
        For i = 0 To VIEW_FILTER_ITEM_MAX - 1
            Me.ViewFilterItemEnable(i) = En_Dis.NULL
            Me.ViewFilterChannel(i) = CanChannel.CH1
            Me.ViewFilterCanIDFormat(i) = IdFormat.STANDARD
            Me.ViewFilterCanID(i) = -1
            Me.ViewFilterCanIDMask(i) = -1
        Next
    End Sub
    ''' <summary>
    ''' Copies the show/hide setting and all four slots, NULL ones included. A Nothing source raises
    ''' NullReferenceException.
    ''' </summary>
    Public Overloads Sub load(ByVal source As ViewFilter)
        Dim i As Integer
        Me.ViewFilterShowHide = source.ViewFilterShowHide
        For i = 0 To VIEW_FILTER_ITEM_MAX - 1
            Me.ViewFilterItemEnable(i) = source.ViewFilterItemEnable(i)
            Me.ViewFilterChannel(i) = source.ViewFilterChannel(i)
            Me.ViewFilterCanIDFormat(i) = source.ViewFilterCanIDFormat(i)
            Me.ViewFilterCanID(i) = source.ViewFilterCanID(i)
            Me.ViewFilterCanIDMask(i) = source.ViewFilterCanIDMask(i)
        Next
    End Sub
End Class
