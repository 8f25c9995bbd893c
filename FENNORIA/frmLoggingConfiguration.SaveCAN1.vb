' Reads the CAN1 receive-filter, data-filter and send grids on the logging-configuration form,
' checks them, and writes the results into channel 0 of the shared _tempConf object. Each function
' returns an empty string on success. On failure it returns a "110:" message naming the first
' field that failed. Every check is gated on msgErr still being empty, so the first failure wins
' and all later checks are skipped. Values are written into _tempConf row by row as they are
' parsed. Rows handled before a failure, and a value that was stored and then rejected, therefore
' stay in _tempConf. Any exception thrown while parsing is caught and turned into one generic
' message for the whole function.
Partial Public Class frmLoggingConfiguration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    '''    ロギングパラメータ保存処理
    '''  (CAN1Receive Filter)
    ''' </summary>
    Private Function saveCAN1ReceiveFilter() As String
        ' msgErr is the single result and gate for the whole function: it stays "" until a check
        ' fails, and every later step tests its length before doing anything.
        Dim msgErr As String = ""
        ' Parsing errors are not checked up front. Text such as "XYZ" in a hex cell makes Convert
        ' throw, and the Catch below turns that into the generic Receive Filter message.
        Try

            'ReceiveFilter設定
            '1.Num(ENABLE/DISABLE)
            _tempConf.CANxReceiveFilterEnable(0) = BoolToEnable_Disable(chkLoggingConfigurationCAN1ReceiveFilterEnable.Checked)

            ' Each grid row number is used directly as the second index of the _tempConf
            ' receive-filter arrays. The first index is always 0 here, which selects CAN1.
            For rowcnt As Integer = 0 To dgvLoggingConfigurationCAN1ReceiveFilter.RowCount - 1
                'CANx Receive Filter Item Parameter
                '2.Enable/Disable
                Dim filterEnable As Boolean = CType(dgvLoggingConfigurationCAN1ReceiveFilter.Rows(rowcnt).Cells(0).Value, Boolean)
                '3.Process
                Dim filterProcess As String = CType(dgvLoggingConfigurationCAN1ReceiveFilter.Rows(rowcnt).Cells(1).Value, String)
                '4.Id Format
                Dim filterIdFormat As String = CType(dgvLoggingConfigurationCAN1ReceiveFilter.Rows(rowcnt).Cells(2).Value, String)
                '5.CAN ID
                Dim filterCanID As String = CType(dgvLoggingConfigurationCAN1ReceiveFilter.Rows(rowcnt).Cells(3).Value, String)
                '6.CAN ID Mask
                Dim filterCanIDmask As String = CType(dgvLoggingConfigurationCAN1ReceiveFilter.Rows(rowcnt).Cells(4).Value, String)
                '7.A/D Data Filter
                Dim filterCanDataFilter As String = CType(dgvLoggingConfigurationCAN1ReceiveFilter.Rows(rowcnt).Cells(5).Value, String)

                ' An empty grid cell yields Nothing, so these checks reject rows whose CAN ID or
                ' mask was never typed. An empty string would pass them and then fail in the hex
                ' parse instead.
                If msgErr.Length = 0 Then
                    'チェック:ID
                    If filterCanID Is Nothing Then
                        msgErr = "110:Logging Configuration Set Error.(CAN1 Receive Filter CAN ID)"
                    End If
                End If
                If msgErr.Length = 0 Then
                    'チェック:Mask
                    If filterCanIDmask Is Nothing Then
                        msgErr = "110:Logging Configuration Set Error.(CAN1 Receive Filter CAN ID Mask)"
                    End If
                End If
                If msgErr.Length = 0 Then
                    '内部データ保存処理開始

                    '2.Enable/Disable
                    _tempConf.CANxReceiveFilterItemEnable(0, rowcnt) = BoolToEnable_Disable(filterEnable)

                    '3.Process
                    Select Case filterProcess
                        ' The cell text is matched against the three process constants. Text
                        ' matching none of them leaves this row's process entry in _tempConf
                        ' unchanged, and no error is raised.
                        Case STR_RECEIVE
                            _tempConf.CANxReceiveFilterProcess(0, rowcnt) = LoggingConfiguration.CanFilterReceive.RECEIVE
                        Case STR_DISCARD
                            _tempConf.CANxReceiveFilterProcess(0, rowcnt) = LoggingConfiguration.CanFilterReceive.DISCARD
                        Case STR_RECEIVE_DATA
                            _tempConf.CANxReceiveFilterProcess(0, rowcnt) = LoggingConfiguration.CanFilterReceive.RECEIVE_DATA
                    End Select

                End If
                If msgErr.Length = 0 Then
                    '4.Id Format
                    If (filterIdFormat = STR_STANDARD) = True Then
                        ' Only an exact match with STR_STANDARD selects the standard format. Any
                        ' other text, including an empty cell, is stored as EXTENDED and later
                        ' range-checked as an extended ID.
                        _tempConf.CANxReceiveFilterCanIDFormat(0, rowcnt) = LoggingConfiguration.CanIdFormat.STANDARD
                    Else
                        _tempConf.CANxReceiveFilterCanIDFormat(0, rowcnt) = LoggingConfiguration.CanIdFormat.EXTENDED
                    End If
                End If
                ' Both values are parsed as base-16 text. For example "7FF" becomes 2047 and
                ' "1FFFFFFF" becomes 536870911. Eight-digit text with the top bit set, such as
                ' "FFFFFFFF", parses to a negative Int32 (-1) rather than throwing.
                If msgErr.Length = 0 Then
                    '5.CAN ID
                    _tempConf.CANxReceiveFilterCanID(0, rowcnt) = Convert.ToInt32(filterCanID, 16)
                    '6.CAN IDmask
                    _tempConf.CANxReceiveFilterCanIDMask(0, rowcnt) = Convert.ToInt32(filterCanIDmask, 16)

                    ' The stored format chosen above decides which range check applies to both ID
                    ' and mask. The ID is checked first, so if both are out of range the message
                    ' names the CAN ID.
                    If _tempConf.CANxReceiveFilterCanIDFormat(0, rowcnt) = LoggingConfiguration.CanIdFormat.STANDARD Then
                        If isStdCanId(_tempConf.CANxReceiveFilterCanID(0, rowcnt)) = False Then
                            msgErr = "110:Logging Configuration Set Error.(CAN1 Receive Filter CAN ID)"
                        ElseIf isStdCanId(_tempConf.CANxReceiveFilterCanIDMask(0, rowcnt)) = False Then
                            msgErr = "110:Logging Configuration Set Error.(CAN1 Receive Filter CAN ID Mask)"
                        End If
                    Else
                        If isExtCanId(_tempConf.CANxReceiveFilterCanID(0, rowcnt)) = False Then
                            msgErr = "110:Logging Configuration Set Error.(CAN1 Receive Filter CAN ID)"
                        ElseIf isExtCanId(_tempConf.CANxReceiveFilterCanIDMask(0, rowcnt)) = False Then
                            msgErr = "110:Logging Configuration Set Error.(CAN1 Receive Filter CAN ID Mask)"
                        End If
                    End If

                End If
                '7.A/D Data Filter
                If msgErr.Length = 0 Then
                    ' A data-filter number is only taken from the grid for rows whose process is
                    ' STR_RECEIVE_DATA. All other rows get NULL regardless of what the cell holds.
                    If filterProcess = STR_RECEIVE_DATA Then
                        ' Cell text "0" to "7" maps one to one onto FILTER_0 to FILTER_7. Anything
                        ' else, such as "8" or an empty cell, becomes NULL, and isDataFilterNum
                        ' then decides whether that result is accepted.
                        Select Case filterCanDataFilter
                            Case "0"
                                _tempConf.CANxReceiveFilterCanDataFilter(0, rowcnt) = LoggingConfiguration.CanDataFilter.FILTER_0
                            Case "1"
                                _tempConf.CANxReceiveFilterCanDataFilter(0, rowcnt) = LoggingConfiguration.CanDataFilter.FILTER_1
                            Case "2"
                                _tempConf.CANxReceiveFilterCanDataFilter(0, rowcnt) = LoggingConfiguration.CanDataFilter.FILTER_2
                            Case "3"
                                _tempConf.CANxReceiveFilterCanDataFilter(0, rowcnt) = LoggingConfiguration.CanDataFilter.FILTER_3
                            Case "4"
                                _tempConf.CANxReceiveFilterCanDataFilter(0, rowcnt) = LoggingConfiguration.CanDataFilter.FILTER_4
                            Case "5"
                                _tempConf.CANxReceiveFilterCanDataFilter(0, rowcnt) = LoggingConfiguration.CanDataFilter.FILTER_5
                            Case "6"
                                _tempConf.CANxReceiveFilterCanDataFilter(0, rowcnt) = LoggingConfiguration.CanDataFilter.FILTER_6
                            Case "7"
                                _tempConf.CANxReceiveFilterCanDataFilter(0, rowcnt) = LoggingConfiguration.CanDataFilter.FILTER_7
                            ' NULL is also the value used for rows that are not RECEIVE_DATA, so
                            ' the check that follows is what separates a missing choice from a
                            ' valid one.
                            Case Else
                                '設定無
                                _tempConf.CANxReceiveFilterCanDataFilter(0, rowcnt) = LoggingConfiguration.CanDataFilter.NULL
                        End Select
                        ' The check runs on the stored enum value, not the cell text, so it sees
                        ' the NULL produced by Case Else.
                        If isDataFilterNum(_tempConf.CANxReceiveFilterCanDataFilter(0, rowcnt)) = False Then
                            msgErr = "110:Logging Configuration Set Error.(CAN1 Receive Filter DataFilter)"
                        End If
                    Else
                        '設定無
                        _tempConf.CANxReceiveFilterCanDataFilter(0, rowcnt) = LoggingConfiguration.CanDataFilter.NULL
                    End If
                End If

                ' The row loop stops at the first failing row. Later rows are neither checked nor
                ' written to _tempConf.
                If msgErr.Length <> 0 Then
                    Exit For
                End If

            Next

            ' This loop runs even when the receive-filter loop above already set msgErr. Its
            ' per-row checks are still gated on msgErr, but the count store below is not. The
            ' index 0 to 7 picks one of the eight grids dgv...dataFilter01 to dataFilter08 and is
            ' used as the second index of the _tempConf data-filter arrays.
            For dataFilternum As Integer = 0 To 7
                Dim datarowcnt As Integer = 0
                Select Case dataFilternum
                    Case 0
                        datarowcnt = dgvLoggingConfigurationCAN1dataFilter01.RowCount
                    Case 1
                        datarowcnt = dgvLoggingConfigurationCAN1dataFilter02.RowCount
                    Case 2
                        datarowcnt = dgvLoggingConfigurationCAN1dataFilter03.RowCount
                    Case 3
                        datarowcnt = dgvLoggingConfigurationCAN1dataFilter04.RowCount
                    Case 4
                        datarowcnt = dgvLoggingConfigurationCAN1dataFilter05.RowCount
                    Case 5
                        datarowcnt = dgvLoggingConfigurationCAN1dataFilter06.RowCount
                    Case 6
                        datarowcnt = dgvLoggingConfigurationCAN1dataFilter07.RowCount
                    Case 7
                        datarowcnt = dgvLoggingConfigurationCAN1dataFilter08.RowCount
                    Case Else
                        datarowcnt = 0
                End Select
                ' Only grids holding 1 to 4 rows are stored. An empty grid, or one with 5 rows, is
                ' skipped silently: its count and rows in _tempConf are left unchanged and no
                ' error is raised.
                If 1 <= datarowcnt AndAlso datarowcnt <= 4 Then
                    ' The row count is written before any of its rows are validated, so it stays
                    ' stored even if a row below fails.
                    _tempConf.CANxDataFilterCount(0, dataFilternum) = datarowcnt

                    ' Each row becomes condition slot rowcnt (0 to 3) under this data-filter
                    ' number, giving the third index of the data-filter arrays.
                    For rowcnt As Integer = 0 To datarowcnt - 1

                        'Data Filter Parameter
                        Dim conditional As String, filterBytePosition As String, filterBitPosition As String,
                            filterSize As String, filterData1 As String, filterData2 As String
                        ' Every grid has the same six columns: condition, byte position, bit
                        ' position, size, Data1 and Data2. Only the grid the values are read from
                        ' changes between cases.
                        Select Case dataFilternum
                            Case 0
                                conditional = CType(dgvLoggingConfigurationCAN1dataFilter01.Rows(rowcnt).Cells(0).Value, String)
                                filterBytePosition = CType(dgvLoggingConfigurationCAN1dataFilter01.Rows(rowcnt).Cells(1).Value, String)
                                filterBitPosition = CType(dgvLoggingConfigurationCAN1dataFilter01.Rows(rowcnt).Cells(2).Value, String)
                                filterSize = CType(dgvLoggingConfigurationCAN1dataFilter01.Rows(rowcnt).Cells(3).Value, String)
                                filterData1 = CType(dgvLoggingConfigurationCAN1dataFilter01.Rows(rowcnt).Cells(4).Value, String)
                                filterData2 = CType(dgvLoggingConfigurationCAN1dataFilter01.Rows(rowcnt).Cells(5).Value, String)
                            Case 1
                                conditional = CType(dgvLoggingConfigurationCAN1dataFilter02.Rows(rowcnt).Cells(0).Value, String)
                                filterBytePosition = CType(dgvLoggingConfigurationCAN1dataFilter02.Rows(rowcnt).Cells(1).Value, String)
                                filterBitPosition = CType(dgvLoggingConfigurationCAN1dataFilter02.Rows(rowcnt).Cells(2).Value, String)
                                filterSize = CType(dgvLoggingConfigurationCAN1dataFilter02.Rows(rowcnt).Cells(3).Value, String)
                                filterData1 = CType(dgvLoggingConfigurationCAN1dataFilter02.Rows(rowcnt).Cells(4).Value, String)
                                filterData2 = CType(dgvLoggingConfigurationCAN1dataFilter02.Rows(rowcnt).Cells(5).Value, String)
                            Case 2
                                conditional = CType(dgvLoggingConfigurationCAN1dataFilter03.Rows(rowcnt).Cells(0).Value, String)
                                filterBytePosition = CType(dgvLoggingConfigurationCAN1dataFilter03.Rows(rowcnt).Cells(1).Value, String)
                                filterBitPosition = CType(dgvLoggingConfigurationCAN1dataFilter03.Rows(rowcnt).Cells(2).Value, String)
                                filterSize = CType(dgvLoggingConfigurationCAN1dataFilter03.Rows(rowcnt).Cells(3).Value, String)
                                filterData1 = CType(dgvLoggingConfigurationCAN1dataFilter03.Rows(rowcnt).Cells(4).Value, String)
                                filterData2 = CType(dgvLoggingConfigurationCAN1dataFilter03.Rows(rowcnt).Cells(5).Value, String)
                            Case 3
                                conditional = CType(dgvLoggingConfigurationCAN1dataFilter04.Rows(rowcnt).Cells(0).Value, String)
                                filterBytePosition = CType(dgvLoggingConfigurationCAN1dataFilter04.Rows(rowcnt).Cells(1).Value, String)
                                filterBitPosition = CType(dgvLoggingConfigurationCAN1dataFilter04.Rows(rowcnt).Cells(2).Value, String)
                                filterSize = CType(dgvLoggingConfigurationCAN1dataFilter04.Rows(rowcnt).Cells(3).Value, String)
                                filterData1 = CType(dgvLoggingConfigurationCAN1dataFilter04.Rows(rowcnt).Cells(4).Value, String)
                                filterData2 = CType(dgvLoggingConfigurationCAN1dataFilter04.Rows(rowcnt).Cells(5).Value, String)
                            Case 4
                                conditional = CType(dgvLoggingConfigurationCAN1dataFilter05.Rows(rowcnt).Cells(0).Value, String)
                                filterBytePosition = CType(dgvLoggingConfigurationCAN1dataFilter05.Rows(rowcnt).Cells(1).Value, String)
                                filterBitPosition = CType(dgvLoggingConfigurationCAN1dataFilter05.Rows(rowcnt).Cells(2).Value, String)
                                filterSize = CType(dgvLoggingConfigurationCAN1dataFilter05.Rows(rowcnt).Cells(3).Value, String)
                                filterData1 = CType(dgvLoggingConfigurationCAN1dataFilter05.Rows(rowcnt).Cells(4).Value, String)
                                filterData2 = CType(dgvLoggingConfigurationCAN1dataFilter05.Rows(rowcnt).Cells(5).Value, String)
                            Case 5
                                conditional = CType(dgvLoggingConfigurationCAN1dataFilter06.Rows(rowcnt).Cells(0).Value, String)
                                filterBytePosition = CType(dgvLoggingConfigurationCAN1dataFilter06.Rows(rowcnt).Cells(1).Value, String)
                                filterBitPosition = CType(dgvLoggingConfigurationCAN1dataFilter06.Rows(rowcnt).Cells(2).Value, String)
                                filterSize = CType(dgvLoggingConfigurationCAN1dataFilter06.Rows(rowcnt).Cells(3).Value, String)
                                filterData1 = CType(dgvLoggingConfigurationCAN1dataFilter06.Rows(rowcnt).Cells(4).Value, String)
                                filterData2 = CType(dgvLoggingConfigurationCAN1dataFilter06.Rows(rowcnt).Cells(5).Value, String)
                            Case 6
                                conditional = CType(dgvLoggingConfigurationCAN1dataFilter07.Rows(rowcnt).Cells(0).Value, String)
                                filterBytePosition = CType(dgvLoggingConfigurationCAN1dataFilter07.Rows(rowcnt).Cells(1).Value, String)
                                filterBitPosition = CType(dgvLoggingConfigurationCAN1dataFilter07.Rows(rowcnt).Cells(2).Value, String)
                                filterSize = CType(dgvLoggingConfigurationCAN1dataFilter07.Rows(rowcnt).Cells(3).Value, String)
                                filterData1 = CType(dgvLoggingConfigurationCAN1dataFilter07.Rows(rowcnt).Cells(4).Value, String)
                                filterData2 = CType(dgvLoggingConfigurationCAN1dataFilter07.Rows(rowcnt).Cells(5).Value, String)
                            Case 7
                                conditional = CType(dgvLoggingConfigurationCAN1dataFilter08.Rows(rowcnt).Cells(0).Value, String)
                                filterBytePosition = CType(dgvLoggingConfigurationCAN1dataFilter08.Rows(rowcnt).Cells(1).Value, String)
                                filterBitPosition = CType(dgvLoggingConfigurationCAN1dataFilter08.Rows(rowcnt).Cells(2).Value, String)
                                filterSize = CType(dgvLoggingConfigurationCAN1dataFilter08.Rows(rowcnt).Cells(3).Value, String)
                                filterData1 = CType(dgvLoggingConfigurationCAN1dataFilter08.Rows(rowcnt).Cells(4).Value, String)
                                filterData2 = CType(dgvLoggingConfigurationCAN1dataFilter08.Rows(rowcnt).Cells(5).Value, String)
                            Case Else
                                datarowcnt = 0
                                conditional = CType(0, String)
                                filterBytePosition = CType(0, String)
                                filterBitPosition = CType(0, String)
                                filterSize = CType(0, String)
                                filterData1 = CType(0, String)
                                filterData2 = CType(0, String)
                        End Select

                        ' The null checks run in column order: condition, byte, bit, size, Data1.
                        ' Only the first missing cell is reported.
                        If msgErr.Length = 0 Then
                            'チェック:conditional
                            If conditional Is Nothing Then
                                msgErr = "110:Logging Configuration Set Error.(CAN1 Data Filter conditional)"
                            End If
                        End If
                        If msgErr.Length = 0 Then
                            'チェック:BytePosition
                            If filterBytePosition Is Nothing Then
                                msgErr = "110:Logging Configuration Set Error.(CAN1 Data Filter BytePosition)"
                            End If
                        End If
                        If msgErr.Length = 0 Then
                            'チェック:BitPosition
                            If filterBitPosition Is Nothing Then
                                msgErr = "110:Logging Configuration Set Error.(CAN1 Data Filter BitPosition)"
                            End If
                        End If
                        If msgErr.Length = 0 Then
                            'チェック:Size
                            If filterSize Is Nothing Then
                                msgErr = "110:Logging Configuration Set Error.(CAN1 Data Filter Size)"
                            End If
                        End If

                        If msgErr.Length = 0 Then
                            'チェック:Data1
                            If filterData1 Is Nothing Then
                                msgErr = "110:Logging Configuration Set Error.(CAN1 Data Filter Data1)"
                            End If
                        End If
                        ' Data2 is required only for STR_UNDER and STR_OVER. These are also the
                        ' only conditions for which Data2 is parsed and stored further down.
                        Select Case conditional
                            Case STR_UNDER
                                If msgErr.Length = 0 Then
                                    'チェック:Data2
                                    If filterData2 Is Nothing Then
                                        msgErr = "110:Logging Configuration Set Error.(CAN1 Data Filter Data2)"
                                    End If
                                End If
                            Case STR_OVER
                                If msgErr.Length = 0 Then
                                    'チェック:Data2
                                    If filterData2 Is Nothing Then
                                        msgErr = "110:Logging Configuration Set Error.(CAN1 Data Filter Data2)"
                                    End If
                                End If
                        End Select

                        ' The condition text must match one of six constants. Text matching none
                        ' of them is reported as a conditional error here, before any number in
                        ' the row is parsed.
                        If msgErr.Length = 0 Then
                            Select Case conditional
                                Case STR_MORE
                                    _tempConf.CANxDataFilterconditional(0, dataFilternum, rowcnt) = LoggingConfiguration.conditionalexpression.MORE
                                Case STR_LESS
                                    _tempConf.CANxDataFilterconditional(0, dataFilternum, rowcnt) = LoggingConfiguration.conditionalexpression.LESS
                                Case STR_UNDER
                                    _tempConf.CANxDataFilterconditional(0, dataFilternum, rowcnt) = LoggingConfiguration.conditionalexpression.UNDER
                                Case STR_OVER
                                    _tempConf.CANxDataFilterconditional(0, dataFilternum, rowcnt) = LoggingConfiguration.conditionalexpression.OVER
                                Case STR_EQUAL
                                    _tempConf.CANxDataFilterconditional(0, dataFilternum, rowcnt) = LoggingConfiguration.conditionalexpression.EQUAL
                                Case STR_NOTEQUAL
                                    _tempConf.CANxDataFilterconditional(0, dataFilternum, rowcnt) = LoggingConfiguration.conditionalexpression.NOTEQUAL
                                Case Else
                                    msgErr = "110:Logging Configuration Set Error.(CAN1 Data Filter conditional)"
                            End Select
                        End If

                        If msgErr.Length = 0 Then
                            ' Unlike the CAN IDs, these four values are parsed as decimal, so "10"
                            ' means ten. Data1 is kept as Int64. Non-numeric text throws and ends
                            ' in the generic message from the Catch.
                            _tempConf.CANxDataFilterByte(0, dataFilternum, rowcnt) = Convert.ToInt32(filterBytePosition)
                            _tempConf.CANxDataFilterBit(0, dataFilternum, rowcnt) = Convert.ToInt32(filterBitPosition)
                            _tempConf.CANxDataFilterSize(0, dataFilternum, rowcnt) = Convert.ToInt32(filterSize)
                            _tempConf.CANxDataFilterData1(0, dataFilternum, rowcnt) = Convert.ToInt64(filterData1)
                            ' The checks build on each other. Byte and bit positions are checked
                            ' alone. Size is checked against both positions. Data1 is checked
                            ' against the size, so it is only range-checked once the size itself
                            ' is known to be valid.
                            If isBytePosition(_tempConf.CANxDataFilterByte(0, dataFilternum, rowcnt)) = False Then
                                msgErr = "110:Logging Configuration Set Error.(CAN1 Data Filter BytePosition)"
                            End If
                            If msgErr.Length = 0 Then
                                If isBitPosition(_tempConf.CANxDataFilterBit(0, dataFilternum, rowcnt)) = False Then
                                    msgErr = "110:Logging Configuration Set Error.(CAN1 Data Filter BitPosition)"
                                End If
                            End If
                            If msgErr.Length = 0 Then
                                If isBitSize(_tempConf.CANxDataFilterSize(0, dataFilternum, rowcnt), _tempConf.CANxDataFilterByte(0, dataFilternum, rowcnt), _tempConf.CANxDataFilterBit(0, dataFilternum, rowcnt)) = False Then
                                    msgErr = "110:Logging Configuration Set Error.(CAN1 Data Filter Size)"
                                End If
                            End If
                            If msgErr.Length = 0 Then
                                If isDatarange(_tempConf.CANxDataFilterData1(0, dataFilternum, rowcnt), _tempConf.CANxDataFilterSize(0, dataFilternum, rowcnt)) = False Then
                                    msgErr = "110:Logging Configuration Set Error.(CAN1 Data Filter Data1)"
                                End If
                            End If

                            ' For conditions other than UNDER and OVER, Data2 is neither parsed
                            ' nor written, so this slot keeps whatever _tempConf held before.
                            If msgErr.Length = 0 Then
                                Select Case conditional
                                    Case STR_UNDER
                                        _tempConf.CANxDataFilterData2(0, dataFilternum, rowcnt) = Convert.ToInt64(filterData2)
                                        ' Data2 gets the same size-based range check as Data1, and
                                        ' only after that are the two compared.
                                        If isDatarange(_tempConf.CANxDataFilterData2(0, dataFilternum, rowcnt), _tempConf.CANxDataFilterSize(0, dataFilternum, rowcnt)) = False Then
                                            msgErr = "110:Logging Configuration Set Error.(CAN1 Data Filter Data2)"
                                        End If
                                        If msgErr.Length = 0 Then
                                            ' isData12cmp receives Data1 then Data2. When it
                                            ' returns False, the message reports the pair as Data1
                                            ' > Data2.
                                            If isData12cmp(_tempConf.CANxDataFilterData1(0, dataFilternum, rowcnt), _tempConf.CANxDataFilterData2(0, dataFilternum, rowcnt)) = False Then
                                                msgErr = "110:Logging Configuration Set Error.(CAN1 Data Filter Data1 > Data2)"
                                            End If
                                        End If
                                    Case STR_OVER
                                        _tempConf.CANxDataFilterData2(0, dataFilternum, rowcnt) = Convert.ToInt64(filterData2)
                                        If isDatarange(_tempConf.CANxDataFilterData2(0, dataFilternum, rowcnt), _tempConf.CANxDataFilterSize(0, dataFilternum, rowcnt)) = False Then
                                            msgErr = "110:Logging Configuration Set Error.(CAN1 Data Filter Data2)"
                                        End If
                                        If msgErr.Length = 0 Then
                                            If isData12cmp(_tempConf.CANxDataFilterData1(0, dataFilternum, rowcnt), _tempConf.CANxDataFilterData2(0, dataFilternum, rowcnt)) = False Then
                                                msgErr = "110:Logging Configuration Set Error.(CAN1 Data Filter Data1 > Data2)"
                                            End If
                                        End If
                                End Select
                            End If
                        End If

                        ' A failing row stops the row loop for this grid. The check after the grid
                        ' stops the outer loop, so no later grid is read.
                        If msgErr.Length <> 0 Then
                            Exit For
                        End If
                    Next


                End If

                ' This ends the grid loop on the first error, including one raised by a row of an
                ' earlier grid.
                If msgErr.Length <> 0 Then
                    Exit For
                End If

            Next

        Catch oExept As Exception
            ' Any exception replaces whatever specific message had been set with this generic one,
            ' so the caller cannot tell which field caused it.
            msgErr = "110:Logging Configuration Set Error.(CAN1 Receive Filter)"
        End Try
        ' An empty string tells the caller that every row and every stored data filter passed.
        Return msgErr
    End Function

    ''' <summary>
    '''    ロギングパラメータ保存処理
    '''  (CAN1Send)
    ''' </summary>
    Private Function saveCAN1Send() As String
        ' Same convention as the receive filter: "" means success, and the first message set is
        ' kept and gates every later step.
        Dim msgErr As String = ""
        Try
            '1.Num (ENABLE/DISABLE)
            _tempConf.CANxSendEnable(0) = BoolToEnable_Disable(chkLoggingConfigurationCAN1SendEnable.Checked)
            If msgErr.Length = 0 Then
                ' Each send row maps to index rowcnt of the _tempConf send arrays under channel 0.
                For rowcnt As Integer = 0 To dgvLoggingConfigurationCAN1Send.RowCount - 1

                    '2.Enable/Disable
                    Dim sendEnable As Boolean = CType(dgvLoggingConfigurationCAN1Send.Rows(rowcnt).Cells(0).Value, Boolean)
                    '3.Id Format
                    Dim sendIdFormat As String = CType(dgvLoggingConfigurationCAN1Send.Rows(rowcnt).Cells(1).Value, String)
                    '4.CAN ID
                    Dim sendCanID As String = CType(dgvLoggingConfigurationCAN1Send.Rows(rowcnt).Cells(2).Value, String)
                    '5.DLC
                    Dim sendDLC As String = CType(dgvLoggingConfigurationCAN1Send.Rows(rowcnt).Cells(3).Value, String)
                    '6.Data
                    Dim sendData As String = CType(dgvLoggingConfigurationCAN1Send.Rows(rowcnt).Cells(4).Value, String)
                    ' A missing Data cell is treated as no bytes. After the split below it yields
                    ' zero entries, which only matches a DLC of 0.
                    If sendData Is Nothing Then
                        sendData = ""
                    End If

                    ' Only the CAN ID is checked for Nothing. An empty DLC cell reaches
                    ' Convert.ToInt32 as Nothing, which gives 0.
                    If msgErr.Length = 0 Then
                        'チェック:ID
                        If sendCanID Is Nothing Then
                            msgErr = "110:Logging Configuration Set Error.(CAN1 Send CAN ID)"
                        End If
                    End If

                    If msgErr.Length = 0 Then
                        '内部データ保存処理開始

                        '2.Enable/Disable
                        _tempConf.CANxSendItemEnable(0, rowcnt) = BoolToEnable_Disable(sendEnable)

                        '3.Id Format
                        If (sendIdFormat = STR_STANDARD) = True Then
                            ' As in the receive filter, any text other than STR_STANDARD is stored
                            ' as EXTENDED.
                            _tempConf.CANxSendCanIDFormat(0, rowcnt) = LoggingConfiguration.CanIdFormat.STANDARD
                        Else
                            _tempConf.CANxSendCanIDFormat(0, rowcnt) = LoggingConfiguration.CanIdFormat.EXTENDED
                        End If

                    End If
                    If msgErr.Length = 0 Then
                        '4.CAN ID
                        _tempConf.CANxSendCanID(0, rowcnt) = Convert.ToInt32(sendCanID, 16)
                        If _tempConf.CANxSendCanIDFormat(0, rowcnt) = LoggingConfiguration.CanIdFormat.STANDARD Then
                            If isStdCanId(_tempConf.CANxSendCanID(0, rowcnt)) = False Then
                                msgErr = "110:Logging Configuration Set Error.(CAN1 Send CAN ID)"
                            End If
                        Else
                            If isExtCanId(_tempConf.CANxSendCanID(0, rowcnt)) = False Then
                                msgErr = "110:Logging Configuration Set Error.(CAN1 Send CAN ID)"
                            End If
                        End If
                    End If

                    If msgErr.Length = 0 Then
                        '5.DLCと6.Dataの関連処理
                        _tempConf.CANxSendDLC(0, rowcnt) = Convert.ToInt32(sendDLC)
                        ' Splitting on spaces with RemoveEmptyEntries tolerates extra spaces. "11
                        ' 22 3" gives three entries, "11", "22" and "3".
                        Dim dataStr As String() = sendData.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                        ' With DLC 2 and data "11 22 33", the counts 3 and 2 differ, so the row is
                        ' rejected before any byte is stored.
                        If dataStr.Length <> _tempConf.CANxSendDLC(0, rowcnt) Then
                            msgErr = "110:Logging Configuration Set Error.(CAN1 Send Data)"
                        Else
                            For i As Integer = 0 To _tempConf.CANxSendDLC(0, rowcnt) - 1
                                ' Each entry may be one or two hex digits: "A" is stored as 10 and
                                ' "FF" as 255. "1FF" is too long and sets the error. The loop
                                ' still parses the remaining entries, and a non-hex entry such as
                                ' "G" throws into the Catch.
                                If dataStr(i).Length <= 2 Then
                                    _tempConf.CANxSendData(0, rowcnt, i) = Convert.ToByte(dataStr(i), 16)
                                Else
                                    msgErr = "110:Logging Configuration Set Error.(CAN1 Send Data)"
                                End If
                            Next
                        End If
                    End If

                    ' Stops at the first failing send row, leaving later rows in _tempConf
                    ' untouched.
                    If msgErr.Length <> 0 Then
                        Exit For
                    End If
                Next
            End If
            ' The cycle is checked after all rows, because its lower bound depends on how many
            ' send rows exist.
            If msgErr.Length = 0 Then
                ' An empty cycle box is an error even when the send grid has no rows.
                If txtLoggingConfigurationCAN1SendCycle.Text.Length <> 0 Then
                    'Sendrservation1
                    Dim sendCycle As Integer = CType(txtLoggingConfigurationCAN1SendCycle.Text, Integer)
                    Dim sendcnt As Integer
                    ' The lower bound for the cycle is worked out from the row count and the
                    ' selected baud text. With no rows the bound is 1.
                    If dgvLoggingConfigurationCAN1Send.RowCount > 0 Then
                        Dim bpsStr As String = cmbLoggingConfigurationCAN1LoggingBaud.GetItemText(cmbLoggingConfigurationCAN1LoggingBaud.SelectedItem)
                        Select Case bpsStr
                            Case STR_125K
                                ' At 125K every row adds one to the minimum, so 3 send rows
                                ' require a cycle of at least 3.
                                sendcnt = dgvLoggingConfigurationCAN1Send.RowCount
                            Case STR_250K
                                ' "\" divides as integers, so the minimum is the ceiling of
                                ' RowCount / 2: RowCount 2, 4, 6 and 8 give 1, 2, 3 and 4.
                                sendcnt = (dgvLoggingConfigurationCAN1Send.RowCount - 1) \ 2 + 1
                            Case STR_500K
                                ' The same ceiling applies with a divisor of 4: RowCount 3 gives
                                ' 1, 7 gives 2 and 11 gives 3.
                                sendcnt = (dgvLoggingConfigurationCAN1Send.RowCount - 1) \ 4 + 1
                            Case Else
                                ' A baud text that matches none of the three constants leaves the
                                ' minimum at 1 whatever the row count.
                                sendcnt = 1
                        End Select
                    Else
                        sendcnt = 1
                    End If
                    ' Both ends are inclusive. For example, 500K with 6 rows gives (6 - 1) \ 4 + 1
                    ' = 2, so cycles 2 to 5000 are stored and 1 or 5001 is rejected.
                    If sendcnt <= sendCycle AndAlso sendCycle <= 5000 Then
                        _tempConf.CANxSendCycle(0) = sendCycle
                    Else
                        msgErr = "110:Logging Configuration Set Error.(CAN1 SendCycle)"
                    End If
                Else
                    msgErr = "110:Logging Configuration Set Error.(CAN1 SendCycle)"
                End If
            End If
        Catch oExept As Exception
            ' This replaces any message set earlier in the function, so a bad byte entry and a bad
            ' cycle number both end up as this same text.
            msgErr = "110:Logging Configuration Set Error.(CAN1 Send)"
        End Try
        ' An empty string means the send enable, every row and the cycle were all stored in
        ' _tempConf.
        Return msgErr
    End Function

End Class
