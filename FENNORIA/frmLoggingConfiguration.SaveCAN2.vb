' Copies the CAN2 part of the logging form into the edit copy _tempConf, turning check box states,
' combo indexes and grid cell strings into the configuration's enum and numeric values.
' saveCAN2Logging stores the enable flag, baud rate, sample point and ACK choice straight from the
' controls. saveCAN2ReceiveFilter first walks the receive-filter grid row by row, then the eight
' data-filter grids, checking each field for Nothing, parsing it and validating it with the is*
' helpers. Both return an empty string on success and otherwise one message starting with 110;
' only the first error found is kept, and values written before it stay in _tempConf.
Partial Public Class frmLoggingConfiguration
    Inherits System.Windows.Forms.Form

#Region "部品定数定義"
#End Region


#Region "変数宣言"
#End Region


#Region "ロギング(CAN2)"
    '-----------------------------------------------
    ' CAN設定を編集CAN設定クラスに格納
    ' 引数　: なし
    ' 戻り値: エラーメッセージ文字列
    '-----------------------------------------------
    Private Function saveCAN2Logging() As String
        ' An empty string is the success result; it is only replaced if one of the assignments
        ' below throws.
        Dim errReport As String = ""

        Try
            ' 入力値をクラスに格納
            _tempConf(LoggingConfiguration.CanChannel.CH2) = BoolToEnable_Disable(chkLoggingConfigurationCAN2LoggingEnable.Checked)
            ' Each combo index is cast straight to its enum, so the order of combo items must
            ' match the enum's value order; with nothing selected, SelectedIndex is -1 and CType
            ' stores -1 without raising an error.
            _tempConf.CANxBaudrate(LoggingConfiguration.CanChannel.CH2) = CType(cmbLoggingConfigurationCAN2LoggingBaud.SelectedIndex, LoggingConfiguration.CanBaud)
            _tempConf.CANxSamplepoint(LoggingConfiguration.CanChannel.CH2) = CType(cmbLoggingConfigurationCAN2LoggingSamplePoint.SelectedIndex, LoggingConfiguration.CanSample)
            _tempConf.CANxReceiveACK(LoggingConfiguration.CanChannel.CH2) = CType(cmbLoggingConfigurationCAN2LoggingReceiveACK.SelectedIndex, LoggingConfiguration.CanAck)

        Catch ex As Exception
            ' Whatever exception occurred, this one fixed message is returned and the exception's
            ' own text is dropped.
            errReport = "110:Logging Configuration Set Error.(CAN2 Logging)"
        End Try

        Return errReport
    End Function


    ''' <summary>
    ''' Reads the CAN2 receive-filter grid and the eight data-filter grids into _tempConf,
    ''' validating as it goes, and returns the first error message found or an empty string. Rows
    ''' handled before a failing row keep their stored values, and a failing value may itself
    ''' already be stored.
    ''' </summary>
    Private Function saveCAN2ReceiveFilter() As String
        Dim flag As Boolean
        Dim dataByte, dataBit, dataSize As String
        Dim count As Integer
        Dim firstdata, seconddata As String
        Dim dataIDFormat, dataID, dataIDMask, dataFilter As String
        Dim select_conditional, receiveMode As String
        ' Every step below is guarded by errReport.Length = 0, so once one check fails no later
        ' check runs and the first message can't be overwritten.
        Dim errReport As String = ""

        ' Conversion failures, such as a non-hex ID or a non-numeric byte position, throw and land
        ' in the Catch, which yields the general Receive Filter message instead of a
        ' field-specific one.
        Try
            ' 受信フィルタON/OFF
            _tempConf.CANxReceiveFilterEnable(LoggingConfiguration.CanChannel.CH2) = BoolToEnable_Disable(chkLoggingConfigurationCAN2ReceiveFilterEnable.Checked)

            ' Each grid row maps to one filter slot, and the row index itself is used as the slot
            ' index in _tempConf. With an empty grid the loop body never runs and only the enable
            ' flag above is stored.
            For datarow As Integer = 0 To (dgvLoggingConfigurationCAN2ReceiveFilter.RowCount - 1)

                ' Cells are read by position: 0 enable check, 1 receive mode, 2 ID format, 3 ID, 4
                ' ID mask, 5 data-filter number. An empty check cell converts to False, and CStr
                ' of a Nothing cell value gives Nothing, which the checks below catch.
                flag = CType(dgvLoggingConfigurationCAN2ReceiveFilter.Rows(datarow).Cells(0).Value, Boolean)
                receiveMode = CStr(dgvLoggingConfigurationCAN2ReceiveFilter.Rows(datarow).Cells(1).Value) ' receive mode
                dataIDFormat = CStr(dgvLoggingConfigurationCAN2ReceiveFilter.Rows(datarow).Cells(2).Value) ' ID format
                dataID = CStr(dgvLoggingConfigurationCAN2ReceiveFilter.Rows(datarow).Cells(3).Value) ' ID
                dataIDMask = CStr(dgvLoggingConfigurationCAN2ReceiveFilter.Rows(datarow).Cells(4).Value) ' ID mask
                dataFilter = CStr(dgvLoggingConfigurationCAN2ReceiveFilter.Rows(datarow).Cells(5).Value) ' Data filter

                'CAN ID NULL check
                If (errReport.Length = 0) Then
                    ' Only Nothing is rejected here; an empty string passes and is left to
                    ' Convert.ToInt32 further down.
                    If (dataID Is Nothing) Then
                        errReport = "110:Logging Configuration Set Error.(CAN2 Receive Filter CAN ID)"
                    End If
                End If

                'CAN ID Mask  NULL check
                If (errReport.Length = 0) Then
                    If (dataIDMask Is Nothing) Then
                        errReport = "110:Logging Configuration Set Error.(CAN2 Receive Filter CAN ID Mask)"
                    End If
                End If

                'Receive Mode
                If (errReport.Length = 0) Then
                    ' フィルタ有効/無効
                    _tempConf.CANxReceiveFilterItemEnable(LoggingConfiguration.CanChannel.CH2, datarow) = BoolToEnable_Disable(flag)
                    ' 受信モード
                    Select Case receiveMode
                        ' A mode string matching none of the three cases stores nothing, so this
                        ' slot keeps whatever process value it already held.
                        Case STR_RECEIVE
                            _tempConf.CANxReceiveFilterProcess(LoggingConfiguration.CanChannel.CH2, datarow) = LoggingConfiguration.CanFilterReceive.RECEIVE
                        Case STR_DISCARD
                            _tempConf.CANxReceiveFilterProcess(LoggingConfiguration.CanChannel.CH2, datarow) = LoggingConfiguration.CanFilterReceive.DISCARD
                        Case STR_RECEIVE_DATA
                            _tempConf.CANxReceiveFilterProcess(LoggingConfiguration.CanChannel.CH2, datarow) = LoggingConfiguration.CanFilterReceive.RECEIVE_DATA
                    End Select
                End If

                'Receive ID format
                If (errReport.Length = 0) Then
                    ' Standard/Extended
                    If (dataIDFormat = STR_STANDARD) Then
                        _tempConf.CANxReceiveFilterCanIDFormat(LoggingConfiguration.CanChannel.CH2, datarow) = LoggingConfiguration.CanIdFormat.STANDARD
                    Else
                        ' Any text other than STR_STANDARD, including a Nothing cell, is stored as
                        ' extended, which makes the range check below use isExtCanId.
                        _tempConf.CANxReceiveFilterCanIDFormat(LoggingConfiguration.CanChannel.CH2, datarow) = LoggingConfiguration.CanIdFormat.EXTENDED
                    End If
                End If

                'Receive ID ID mask
                If (errReport.Length = 0) Then
                    ' ID and mask are parsed as hexadecimal, e.g. "7FF" becomes 2047 and "100"
                    ' becomes 256. Both are written to _tempConf before their range is checked, so
                    ' a rejected value remains stored when the method returns.
                    _tempConf.CANxReceiveFilterCanID(LoggingConfiguration.CanChannel.CH2, datarow) = Convert.ToInt32(dataID, 16)
                    _tempConf.CANxReceiveFilterCanIDMask(LoggingConfiguration.CanChannel.CH2, datarow) = Convert.ToInt32(dataIDMask, 16)

                    ' The check reads back the format stored just above, so the format step has to
                    ' run first. If both ID and mask are out of range, the ElseIf means only the
                    ' ID message is reported.
                    If (_tempConf.CANxReceiveFilterCanIDFormat(LoggingConfiguration.CanChannel.CH2, datarow) = LoggingConfiguration.CanIdFormat.STANDARD) Then
                        ' Standard
                        If Not isStdCanId(_tempConf.CANxReceiveFilterCanID(LoggingConfiguration.CanChannel.CH2, datarow)) Then
                            errReport = "110:Logging Configuration Set Error.(CAN2 Receive Filter CAN ID)"
                        ElseIf Not isStdCanId(_tempConf.CANxReceiveFilterCanIDMask(LoggingConfiguration.CanChannel.CH2, datarow)) Then
                            errReport = "110:Logging Configuration Set Error.(CAN2 Receive Filter CAN ID Mask)"
                        End If
                    Else
                        ' Extended
                        If Not isExtCanId(_tempConf.CANxReceiveFilterCanID(LoggingConfiguration.CanChannel.CH2, datarow)) Then
                            errReport = "110:Logging Configuration Set Error.(CAN2 Receive Filter CAN ID)"
                        ElseIf Not isExtCanId(_tempConf.CANxReceiveFilterCanIDMask(LoggingConfiguration.CanChannel.CH2, datarow)) Then
                            errReport = "110:Logging Configuration Set Error.(CAN2 Receive Filter CAN ID Mask)"
                        End If
                    End If
                End If

                ' A data-filter number is only taken from the grid for RECEIVE_DATA rows; column 5
                ' is ignored for every other mode.
                If (errReport.Length = 0) Then
                    'Receive data filter
                    If receiveMode = STR_RECEIVE_DATA Then
                        ' データフィルタ
                        Select Case dataFilter
                            ' The cell text must be exactly "0" to "7"; text such as "8", " 3" or
                            ' a Nothing cell falls to Case Else and stores NULL.
                            Case "0"
                                _tempConf.CANxReceiveFilterCanDataFilter(LoggingConfiguration.CanChannel.CH2, datarow) = LoggingConfiguration.CanDataFilter.FILTER_0
                            Case "1"
                                _tempConf.CANxReceiveFilterCanDataFilter(LoggingConfiguration.CanChannel.CH2, datarow) = LoggingConfiguration.CanDataFilter.FILTER_1
                            Case "2"
                                _tempConf.CANxReceiveFilterCanDataFilter(LoggingConfiguration.CanChannel.CH2, datarow) = LoggingConfiguration.CanDataFilter.FILTER_2
                            Case "3"
                                _tempConf.CANxReceiveFilterCanDataFilter(LoggingConfiguration.CanChannel.CH2, datarow) = LoggingConfiguration.CanDataFilter.FILTER_3
                            Case "4"
                                _tempConf.CANxReceiveFilterCanDataFilter(LoggingConfiguration.CanChannel.CH2, datarow) = LoggingConfiguration.CanDataFilter.FILTER_4
                            Case "5"
                                _tempConf.CANxReceiveFilterCanDataFilter(LoggingConfiguration.CanChannel.CH2, datarow) = LoggingConfiguration.CanDataFilter.FILTER_5
                            Case "6"
                                _tempConf.CANxReceiveFilterCanDataFilter(LoggingConfiguration.CanChannel.CH2, datarow) = LoggingConfiguration.CanDataFilter.FILTER_6
                            Case "7"
                                _tempConf.CANxReceiveFilterCanDataFilter(LoggingConfiguration.CanChannel.CH2, datarow) = LoggingConfiguration.CanDataFilter.FILTER_7
                            Case Else
                                _tempConf.CANxReceiveFilterCanDataFilter(LoggingConfiguration.CanChannel.CH2, datarow) = LoggingConfiguration.CanDataFilter.NULL
                        End Select
                        ' The mapped value is stored before it is validated, so a value rejected
                        ' here (for example NULL from Case Else) is left in _tempConf along with
                        ' the returned error.
                        If Not isDataFilterNum(_tempConf.CANxReceiveFilterCanDataFilter(LoggingConfiguration.CanChannel.CH2, datarow)) Then
                            errReport = "110:Logging Configuration Set Error.(CAN2 Receive Filter DataFilter)"
                        End If
                    Else
                        ' Receive and discard rows always get NULL as their data-filter link,
                        ' whatever column 5 holds.
                        _tempConf.CANxReceiveFilterCanDataFilter(LoggingConfiguration.CanChannel.CH2, datarow) = LoggingConfiguration.CanDataFilter.NULL
                    End If
                End If

                ' Stops at the first bad row, so later rows are neither read nor stored.
                If (errReport.Length <> 0) Then
                    Exit For
                End If
            Next

            ' Exactly eight tables, indexed 0 to 7. Each index must equal one of CanDataFilter.FILTER_0
            ' to FILTER_7, or that table gets a count of 0 and is skipped.
            For datablocknum As Integer = 0 To 7
                Select Case datablocknum
                    Case LoggingConfiguration.CanDataFilter.FILTER_0
                        count = dgvLoggingConfigurationCAN2dataFilter01.RowCount
                    Case LoggingConfiguration.CanDataFilter.FILTER_1
                        count = dgvLoggingConfigurationCAN2dataFilter02.RowCount
                    Case LoggingConfiguration.CanDataFilter.FILTER_2
                        count = dgvLoggingConfigurationCAN2dataFilter03.RowCount
                    Case LoggingConfiguration.CanDataFilter.FILTER_3
                        count = dgvLoggingConfigurationCAN2dataFilter04.RowCount
                    Case LoggingConfiguration.CanDataFilter.FILTER_4
                        count = dgvLoggingConfigurationCAN2dataFilter05.RowCount
                    Case LoggingConfiguration.CanDataFilter.FILTER_5
                        count = dgvLoggingConfigurationCAN2dataFilter06.RowCount
                    Case LoggingConfiguration.CanDataFilter.FILTER_6
                        count = dgvLoggingConfigurationCAN2dataFilter07.RowCount
                    Case LoggingConfiguration.CanDataFilter.FILTER_7
                        count = dgvLoggingConfigurationCAN2dataFilter08.RowCount
                    Case Else
                        count = 0
                End Select

                ' A table with no rows, or more than RECEIVEDATA_FILTER_PAGE_MAX rows, is skipped
                ' and its stored count keeps its earlier value. The count is stored before the
                ' rows are validated.
                If (1 <= count) AndAlso (count <= LoggingConfiguration.RECEIVEDATA_FILTER_PAGE_MAX) Then
                    _tempConf.CANxDataFilterCount(LoggingConfiguration.CanChannel.CH2, datablocknum) = count

                    ' Rows are visited in grid order and each is stored under (CH2, table index,
                    ' row index); for example, row 2 of dataFilter05 lands at table 4, row 2.
                    For datarow As Integer = 0 To (count - 1)
                        ' Every branch reads the same six-column layout; only the source grid
                        ' differs, chosen by the table index.
                        Select Case datablocknum
                            Case LoggingConfiguration.CanDataFilter.FILTER_0
                                select_conditional = CStr(dgvLoggingConfigurationCAN2dataFilter01.Rows(datarow).Cells(0).Value) ' conditional
                                dataByte = CStr(dgvLoggingConfigurationCAN2dataFilter01.Rows(datarow).Cells(1).Value)        ' BytePosition
                                dataBit = CStr(dgvLoggingConfigurationCAN2dataFilter01.Rows(datarow).Cells(2).Value)         ' BitPosition
                                dataSize = CStr(dgvLoggingConfigurationCAN2dataFilter01.Rows(datarow).Cells(3).Value)        ' Bitsize
                                firstdata = CStr(dgvLoggingConfigurationCAN2dataFilter01.Rows(datarow).Cells(4).Value)       ' Data1
                                seconddata = CStr(dgvLoggingConfigurationCAN2dataFilter01.Rows(datarow).Cells(5).Value)      ' Data2
                            Case LoggingConfiguration.CanDataFilter.FILTER_1
                                select_conditional = CStr(dgvLoggingConfigurationCAN2dataFilter02.Rows(datarow).Cells(0).Value) ' conditional
                                dataByte = CStr(dgvLoggingConfigurationCAN2dataFilter02.Rows(datarow).Cells(1).Value)        ' BytePosition
                                dataBit = CStr(dgvLoggingConfigurationCAN2dataFilter02.Rows(datarow).Cells(2).Value)         ' BitPosition
                                dataSize = CStr(dgvLoggingConfigurationCAN2dataFilter02.Rows(datarow).Cells(3).Value)        ' Bitsize
                                firstdata = CStr(dgvLoggingConfigurationCAN2dataFilter02.Rows(datarow).Cells(4).Value)       ' Data1
                                seconddata = CStr(dgvLoggingConfigurationCAN2dataFilter02.Rows(datarow).Cells(5).Value)      ' Data2
                            Case LoggingConfiguration.CanDataFilter.FILTER_2
                                select_conditional = CStr(dgvLoggingConfigurationCAN2dataFilter03.Rows(datarow).Cells(0).Value) ' conditional
                                dataByte = CStr(dgvLoggingConfigurationCAN2dataFilter03.Rows(datarow).Cells(1).Value)        ' BytePosition
                                dataBit = CStr(dgvLoggingConfigurationCAN2dataFilter03.Rows(datarow).Cells(2).Value)         ' BitPosition
                                dataSize = CStr(dgvLoggingConfigurationCAN2dataFilter03.Rows(datarow).Cells(3).Value)        ' Bitsize
                                firstdata = CStr(dgvLoggingConfigurationCAN2dataFilter03.Rows(datarow).Cells(4).Value)       ' Data1
                                seconddata = CStr(dgvLoggingConfigurationCAN2dataFilter03.Rows(datarow).Cells(5).Value)      ' Data2
                            Case LoggingConfiguration.CanDataFilter.FILTER_3
                                select_conditional = CStr(dgvLoggingConfigurationCAN2dataFilter04.Rows(datarow).Cells(0).Value) ' conditional
                                dataByte = CStr(dgvLoggingConfigurationCAN2dataFilter04.Rows(datarow).Cells(1).Value)        ' BytePosition
                                dataBit = CStr(dgvLoggingConfigurationCAN2dataFilter04.Rows(datarow).Cells(2).Value)         ' BitPosition
                                dataSize = CStr(dgvLoggingConfigurationCAN2dataFilter04.Rows(datarow).Cells(3).Value)        ' Bitsize
                                firstdata = CStr(dgvLoggingConfigurationCAN2dataFilter04.Rows(datarow).Cells(4).Value)       ' Data1
                                seconddata = CStr(dgvLoggingConfigurationCAN2dataFilter04.Rows(datarow).Cells(5).Value)      ' Data2
                            Case LoggingConfiguration.CanDataFilter.FILTER_4
                                select_conditional = CStr(dgvLoggingConfigurationCAN2dataFilter05.Rows(datarow).Cells(0).Value) ' conditional
                                dataByte = CStr(dgvLoggingConfigurationCAN2dataFilter05.Rows(datarow).Cells(1).Value)        ' BytePosition
                                dataBit = CStr(dgvLoggingConfigurationCAN2dataFilter05.Rows(datarow).Cells(2).Value)         ' BitPosition
                                dataSize = CStr(dgvLoggingConfigurationCAN2dataFilter05.Rows(datarow).Cells(3).Value)        ' Bitsize
                                firstdata = CStr(dgvLoggingConfigurationCAN2dataFilter05.Rows(datarow).Cells(4).Value)       ' Data1
                                seconddata = CStr(dgvLoggingConfigurationCAN2dataFilter05.Rows(datarow).Cells(5).Value)      ' Data2
                            Case LoggingConfiguration.CanDataFilter.FILTER_5
                                select_conditional = CStr(dgvLoggingConfigurationCAN2dataFilter06.Rows(datarow).Cells(0).Value) ' conditional
                                dataByte = CStr(dgvLoggingConfigurationCAN2dataFilter06.Rows(datarow).Cells(1).Value)        ' BytePosition
                                dataBit = CStr(dgvLoggingConfigurationCAN2dataFilter06.Rows(datarow).Cells(2).Value)         ' BitPosition
                                dataSize = CStr(dgvLoggingConfigurationCAN2dataFilter06.Rows(datarow).Cells(3).Value)        ' Bitsize
                                firstdata = CStr(dgvLoggingConfigurationCAN2dataFilter06.Rows(datarow).Cells(4).Value)       ' Data1
                                seconddata = CStr(dgvLoggingConfigurationCAN2dataFilter06.Rows(datarow).Cells(5).Value)      ' Data2
                            Case LoggingConfiguration.CanDataFilter.FILTER_6
                                select_conditional = CStr(dgvLoggingConfigurationCAN2dataFilter07.Rows(datarow).Cells(0).Value) ' conditional
                                dataByte = CStr(dgvLoggingConfigurationCAN2dataFilter07.Rows(datarow).Cells(1).Value)        ' BytePosition
                                dataBit = CStr(dgvLoggingConfigurationCAN2dataFilter07.Rows(datarow).Cells(2).Value)         ' BitPosition
                                dataSize = CStr(dgvLoggingConfigurationCAN2dataFilter07.Rows(datarow).Cells(3).Value)        ' Bitsize
                                firstdata = CStr(dgvLoggingConfigurationCAN2dataFilter07.Rows(datarow).Cells(4).Value)       ' Data1
                                seconddata = CStr(dgvLoggingConfigurationCAN2dataFilter07.Rows(datarow).Cells(5).Value)      ' Data2
                            Case LoggingConfiguration.CanDataFilter.FILTER_7
                                select_conditional = CStr(dgvLoggingConfigurationCAN2dataFilter08.Rows(datarow).Cells(0).Value) ' conditional
                                dataByte = CStr(dgvLoggingConfigurationCAN2dataFilter08.Rows(datarow).Cells(1).Value)        ' BytePosition
                                dataBit = CStr(dgvLoggingConfigurationCAN2dataFilter08.Rows(datarow).Cells(2).Value)         ' BitPosition
                                dataSize = CStr(dgvLoggingConfigurationCAN2dataFilter08.Rows(datarow).Cells(3).Value)        ' Bitsize
                                firstdata = CStr(dgvLoggingConfigurationCAN2dataFilter08.Rows(datarow).Cells(4).Value)       ' Data1
                                seconddata = CStr(dgvLoggingConfigurationCAN2dataFilter08.Rows(datarow).Cells(5).Value)      ' Data2
                            Case Else
                                ' The For bound was evaluated when the row loop began, so this
                                ' assignment does not change how many rows are visited.
                                count = 0
                                select_conditional = CStr(0)
                                dataByte = CStr(0)
                                dataBit = CStr(0)
                                dataSize = CStr(0)
                                firstdata = CStr(0)
                                seconddata = CStr(0)
                        End Select

                        ' 条件式定数が空の場合、下記処理を行う
                        '条件式NULL CHECK
                        If (errReport.Length = 0) Then
                            ' Fields are checked for Nothing in column order and only the first
                            ' missing one is reported; empty strings pass here and are left to the
                            ' conversions later.
                            If (select_conditional Is Nothing) Then
                                errReport = "110:Logging Configuration Set Error.(CAN2 Data Filter conditional)"
                            End If
                        End If

                        If (errReport.Length = 0) Then
                            If (dataByte Is Nothing) Then
                                errReport = "110:Logging Configuration Set Error.(CAN2 Data Filter BytePosition)"
                            End If
                        End If

                        If (errReport.Length = 0) Then
                            If (dataBit Is Nothing) Then
                                errReport = "110:Logging Configuration Set Error.(CAN2 Data Filter BitPosition)"
                            End If
                        End If

                        If (errReport.Length = 0) Then
                            If (dataSize Is Nothing) Then
                                errReport = "110:Logging Configuration Set Error.(CAN2 Data Filter Size)"
                            End If
                        End If

                        If (errReport.Length = 0) Then
                            If (firstdata Is Nothing) Then
                                errReport = "110:Logging Configuration Set Error.(CAN2 Data Filter Data1)"
                            End If
                        End If

                        '条件=" < Val <="の場合,Data2=NULL CHECK
                        Select Case select_conditional
                            ' Data2 is required only for the two range conditions STR_UNDER and
                            ' STR_OVER; for any other condition a missing Data2 cell is accepted
                            ' and never read.
                            Case STR_UNDER
                                If (errReport.Length = 0) Then
                                    If (seconddata Is Nothing) Then
                                        errReport = "110:Logging Configuration Set Error.(CAN2 Data Filter Data2)"
                                    End If
                                End If
                                '条件="Val < or > VAL"の場合,Data2=NULL CHECK
                            Case STR_OVER
                                If (errReport.Length = 0) Then
                                    If (seconddata Is Nothing) Then
                                        errReport = "110:Logging Configuration Set Error.(CAN2 Data Filter Data2)"
                                    End If
                                End If
                            Case Else
                                '何もしない
                        End Select

                        ' Text that passed the Nothing check but matches none of the six
                        ' conditional strings is rejected at Case Else with the conditional
                        ' message.
                        If (errReport.Length = 0) Then
                            ' 条件式
                            Select Case select_conditional
                                Case STR_MORE
                                    _tempConf.CANxDataFilterconditional(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow) = LoggingConfiguration.conditionalexpression.MORE
                                Case STR_LESS
                                    _tempConf.CANxDataFilterconditional(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow) = LoggingConfiguration.conditionalexpression.LESS
                                Case STR_UNDER
                                    _tempConf.CANxDataFilterconditional(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow) = LoggingConfiguration.conditionalexpression.UNDER
                                Case STR_OVER
                                    _tempConf.CANxDataFilterconditional(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow) = LoggingConfiguration.conditionalexpression.OVER
                                Case STR_EQUAL
                                    _tempConf.CANxDataFilterconditional(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow) = LoggingConfiguration.conditionalexpression.EQUAL
                                Case STR_NOTEQUAL
                                    _tempConf.CANxDataFilterconditional(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow) = LoggingConfiguration.conditionalexpression.NOTEQUAL
                                Case Else
                                    errReport = "110:Logging Configuration Set Error.(CAN2 Data Filter conditional)"
                            End Select
                        End If
                        ' Byte, bit and size are parsed as decimal Int32 and Data1 as Int64; text
                        ' such as "abc" or an empty string makes Convert throw, ending the method
                        ' through the Catch.
                        If (errReport.Length = 0) Then
                            ' 定数
                            _tempConf.CANxDataFilterByte(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow) = Convert.ToInt32(dataByte)
                            _tempConf.CANxDataFilterBit(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow) = Convert.ToInt32(dataBit)
                            _tempConf.CANxDataFilterSize(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow) = Convert.ToInt32(dataSize)
                            _tempConf.CANxDataFilterData1(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow) = Convert.ToInt64(firstdata)
                            ' データ有効値チェック
                            If Not isBytePosition(_tempConf.CANxDataFilterByte(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow)) Then
                                errReport = "110:Logging Configuration Set Error.(CAN2 Data Filter BytePosition)"
                            End If
                            If (errReport.Length = 0) Then
                                If Not isBitPosition(_tempConf.CANxDataFilterBit(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow)) Then
                                    errReport = "110:Logging Configuration Set Error.(CAN2 Data Filter BitPosition)"
                                End If
                            End If
                            If (errReport.Length = 0) Then
                                ' Size is checked only after byte and bit positions have passed,
                                ' since isBitSize receives all three values.
                                If Not isBitSize(_tempConf.CANxDataFilterSize(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow), _tempConf.CANxDataFilterByte(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow), _tempConf.CANxDataFilterBit(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow)) Then
                                    errReport = "110:Logging Configuration Set Error.(CAN2 Data Filter Size)"
                                End If
                            End If
                            If (errReport.Length = 0) Then
                                ' Data1 is checked against the bit size validated just before,
                                ' through isDatarange.
                                If Not isDatarange(_tempConf.CANxDataFilterData1(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow), _tempConf.CANxDataFilterSize(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow)) Then
                                    errReport = "110:Logging Configuration Set Error.(CAN2 Data Filter Data1)"
                                End If
                            End If

                            If (errReport.Length = 0) Then
                                ' 条件式ごとの定数チェック
                                Select Case select_conditional
                                    ' Data2 is parsed and stored only for the two range
                                    ' conditions; for the other four conditions this slot's stored
                                    ' Data2 is left unchanged.
                                    Case STR_UNDER
                                        _tempConf.CANxDataFilterData2(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow) = Convert.ToInt64(seconddata)
                                        If Not isDatarange(_tempConf.CANxDataFilterData2(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow), _tempConf.CANxDataFilterSize(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow)) Then
                                            errReport = "110:Logging Configuration Set Error.(CAN2 Data Filter Data2)"
                                        End If
                                        If (errReport.Length = 0) Then
                                            ' isData12cmp receives Data1 then Data2, and a False
                                            ' result is reported with the Data1 > Data2 message.
                                            If Not isData12cmp(_tempConf.CANxDataFilterData1(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow), _tempConf.CANxDataFilterData2(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow)) Then
                                                errReport = "110:Logging Configuration Set Error.(CAN2 Data Filter Data1 > Data2)"
                                            End If
                                        End If
                                    ' Same steps as STR_UNDER: parse Data2, range-check it against
                                    ' the size, then compare it with Data1.
                                    Case STR_OVER
                                        _tempConf.CANxDataFilterData2(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow) = Convert.ToInt64(seconddata)
                                        If Not isDatarange(_tempConf.CANxDataFilterData2(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow), _tempConf.CANxDataFilterSize(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow)) Then
                                            errReport = "110:Logging Configuration Set Error.(CAN2 Data Filter Data2)"
                                        End If
                                        If (errReport.Length = 0) Then
                                            If Not isData12cmp(_tempConf.CANxDataFilterData1(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow), _tempConf.CANxDataFilterData2(LoggingConfiguration.CanChannel.CH2, datablocknum, datarow)) Then
                                                errReport = "110:Logging Configuration Set Error.(CAN2 Data Filter Data1 > Data2)"
                                            End If
                                        End If
                                    Case Else
                                        '何もしない
                                End Select
                            End If
                        End If

                        ' 終了
                        If (errReport.Length <> 0) Then
                            ' Leaves the row loop for this table; the check after Next then leaves
                            ' the table loop as well, so tables after the failing one are not
                            ' read.
                            Exit For
                        End If
                    Next
                End If

                ' 終了
                If (errReport.Length <> 0) Then
                    ' Stops at the first table that produced an error, so later tables keep their
                    ' earlier counts and entries.
                    Exit For
                End If

            Next

        Catch ex As Exception
            ' Any exception in either loop, including the conversion failures above, replaces the
            ' message being built with this general one.
            errReport = "110:Logging Configuration Set Error.(CAN2 Receive Filter)"
        End Try

        ' The result is either an empty string or exactly one message, and every message in this
        ' file shares the 110 prefix.
        Return errReport
    End Function
#End Region
End Class
