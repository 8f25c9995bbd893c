' Loads the settings held in _loggingConf into the logging-configuration form and switches which
' settings panel is visible. Each init routine first clears and refills the item list of a combo
' box or combo column, and only then writes a value into it. That order matters because a row cell
' or SelectedIndex can only show an entry that is already in the list. The CAN2 receive filter,
' data filter and send grids are built one row per configured slot, with CAN IDs shown as
' zero-padded hex whose width depends on the ID format. Choosing an entry in the menu list hides
' the form's top-level panels and shows the one matching the chosen index. The enable checkboxes
' turn their dependent labels, combos, grids and buttons on or off. This code only reads
' _loggingConf and never writes back to it.
Imports libProgrammerUSB

Partial Public Class frmLoggingConfiguration
    Inherits System.Windows.Forms.Form

#Region "initialization item"


    ''' <summary>
    ''' Change item config CAN2 Receive Filter
    ''' </summary>
    Private Sub initCAN2ReceiveFilterItem()

        Dim i As Integer
        Dim j As Integer
        ' Declared with upper bound 5, so it has six slots (0 to 5), one per receive filter grid
        ' column. The same array is refilled for every row, and each of the six slots is assigned
        ' again before every Rows.Add.
        Dim aryReceiveFilter(5) As Object
        ' Six slots: comparison, byte, bit, size, first value and second value, in data filter
        ' grid column order.
        Dim aryDataFilter(5) As Object

        'Init
        clmLoggingConfigurationCAN2ReceiveFilterReceiveDiscard.Items.Clear()
        ' The strings written into slot 1 below are always one of these three, so the combo cell
        ' can display them.
        clmLoggingConfigurationCAN2ReceiveFilterReceiveDiscard.Items.Add(STR_RECEIVE)
        clmLoggingConfigurationCAN2ReceiveFilterReceiveDiscard.Items.Add(STR_RECEIVE_DATA)
        clmLoggingConfigurationCAN2ReceiveFilterReceiveDiscard.Items.Add(STR_DISCARD)

        clmLoggingConfigurationCAN2ReceiveFilterIDFormat.Items.Clear()
        clmLoggingConfigurationCAN2ReceiveFilterIDFormat.Items.Add(STR_STANDARD)
        clmLoggingConfigurationCAN2ReceiveFilterIDFormat.Items.Add(STR_EXTENDED)

        clmLoggingConfigurationCAN2ReceiveFilterDataFilter.Items.Clear()
        ' "0" to "7" pick a data filter group, and "-" marks a row with no data filter. Slot 5
        ' below is always set to one of these nine strings.
        clmLoggingConfigurationCAN2ReceiveFilterDataFilter.Items.Add("0")
        clmLoggingConfigurationCAN2ReceiveFilterDataFilter.Items.Add("1")
        clmLoggingConfigurationCAN2ReceiveFilterDataFilter.Items.Add("2")
        clmLoggingConfigurationCAN2ReceiveFilterDataFilter.Items.Add("3")
        clmLoggingConfigurationCAN2ReceiveFilterDataFilter.Items.Add("4")
        clmLoggingConfigurationCAN2ReceiveFilterDataFilter.Items.Add("5")
        clmLoggingConfigurationCAN2ReceiveFilterDataFilter.Items.Add("6")
        clmLoggingConfigurationCAN2ReceiveFilterDataFilter.Items.Add("7")
        clmLoggingConfigurationCAN2ReceiveFilterDataFilter.Items.Add("-")

        '*************** D a t a F i l t e r *******************
        clmLoggingConfigurationCAN2DataFilterconditional1.Items.Clear()
        ' All eight data filter grids get the same six comparison strings in the same order. Slot
        ' 0 of each data filter row is taken from this set.
        clmLoggingConfigurationCAN2DataFilterconditional1.Items.Add(STR_MORE)
        clmLoggingConfigurationCAN2DataFilterconditional1.Items.Add(STR_LESS)
        clmLoggingConfigurationCAN2DataFilterconditional1.Items.Add(STR_UNDER)
        clmLoggingConfigurationCAN2DataFilterconditional1.Items.Add(STR_OVER)
        clmLoggingConfigurationCAN2DataFilterconditional1.Items.Add(STR_EQUAL)
        clmLoggingConfigurationCAN2DataFilterconditional1.Items.Add(STR_NOTEQUAL)

        clmLoggingConfigurationCAN2DataFilterconditional2.Items.Clear()
        clmLoggingConfigurationCAN2DataFilterconditional2.Items.Add(STR_MORE)
        clmLoggingConfigurationCAN2DataFilterconditional2.Items.Add(STR_LESS)
        clmLoggingConfigurationCAN2DataFilterconditional2.Items.Add(STR_UNDER)
        clmLoggingConfigurationCAN2DataFilterconditional2.Items.Add(STR_OVER)
        clmLoggingConfigurationCAN2DataFilterconditional2.Items.Add(STR_EQUAL)
        clmLoggingConfigurationCAN2DataFilterconditional2.Items.Add(STR_NOTEQUAL)

        clmLoggingConfigurationCAN2DataFilterconditional3.Items.Clear()
        clmLoggingConfigurationCAN2DataFilterconditional3.Items.Add(STR_MORE)
        clmLoggingConfigurationCAN2DataFilterconditional3.Items.Add(STR_LESS)
        clmLoggingConfigurationCAN2DataFilterconditional3.Items.Add(STR_UNDER)
        clmLoggingConfigurationCAN2DataFilterconditional3.Items.Add(STR_OVER)
        clmLoggingConfigurationCAN2DataFilterconditional3.Items.Add(STR_EQUAL)
        clmLoggingConfigurationCAN2DataFilterconditional3.Items.Add(STR_NOTEQUAL)

        clmLoggingConfigurationCAN2DataFilterconditional4.Items.Clear()
        clmLoggingConfigurationCAN2DataFilterconditional4.Items.Add(STR_MORE)
        clmLoggingConfigurationCAN2DataFilterconditional4.Items.Add(STR_LESS)
        clmLoggingConfigurationCAN2DataFilterconditional4.Items.Add(STR_UNDER)
        clmLoggingConfigurationCAN2DataFilterconditional4.Items.Add(STR_OVER)
        clmLoggingConfigurationCAN2DataFilterconditional4.Items.Add(STR_EQUAL)
        clmLoggingConfigurationCAN2DataFilterconditional4.Items.Add(STR_NOTEQUAL)

        clmLoggingConfigurationCAN2DataFilterconditional5.Items.Clear()
        clmLoggingConfigurationCAN2DataFilterconditional5.Items.Add(STR_MORE)
        clmLoggingConfigurationCAN2DataFilterconditional5.Items.Add(STR_LESS)
        clmLoggingConfigurationCAN2DataFilterconditional5.Items.Add(STR_UNDER)
        clmLoggingConfigurationCAN2DataFilterconditional5.Items.Add(STR_OVER)
        clmLoggingConfigurationCAN2DataFilterconditional5.Items.Add(STR_EQUAL)
        clmLoggingConfigurationCAN2DataFilterconditional5.Items.Add(STR_NOTEQUAL)

        clmLoggingConfigurationCAN2DataFilterconditional6.Items.Clear()
        clmLoggingConfigurationCAN2DataFilterconditional6.Items.Add(STR_MORE)
        clmLoggingConfigurationCAN2DataFilterconditional6.Items.Add(STR_LESS)
        clmLoggingConfigurationCAN2DataFilterconditional6.Items.Add(STR_UNDER)
        clmLoggingConfigurationCAN2DataFilterconditional6.Items.Add(STR_OVER)
        clmLoggingConfigurationCAN2DataFilterconditional6.Items.Add(STR_EQUAL)
        clmLoggingConfigurationCAN2DataFilterconditional6.Items.Add(STR_NOTEQUAL)

        clmLoggingConfigurationCAN2DataFilterconditional7.Items.Clear()
        clmLoggingConfigurationCAN2DataFilterconditional7.Items.Add(STR_MORE)
        clmLoggingConfigurationCAN2DataFilterconditional7.Items.Add(STR_LESS)
        clmLoggingConfigurationCAN2DataFilterconditional7.Items.Add(STR_UNDER)
        clmLoggingConfigurationCAN2DataFilterconditional7.Items.Add(STR_OVER)
        clmLoggingConfigurationCAN2DataFilterconditional7.Items.Add(STR_EQUAL)
        clmLoggingConfigurationCAN2DataFilterconditional7.Items.Add(STR_NOTEQUAL)

        clmLoggingConfigurationCAN2DataFilterconditional8.Items.Clear()
        clmLoggingConfigurationCAN2DataFilterconditional8.Items.Add(STR_MORE)
        clmLoggingConfigurationCAN2DataFilterconditional8.Items.Add(STR_LESS)
        clmLoggingConfigurationCAN2DataFilterconditional8.Items.Add(STR_UNDER)
        clmLoggingConfigurationCAN2DataFilterconditional8.Items.Add(STR_OVER)
        clmLoggingConfigurationCAN2DataFilterconditional8.Items.Add(STR_EQUAL)
        clmLoggingConfigurationCAN2DataFilterconditional8.Items.Add(STR_NOTEQUAL)

        ''''''' R e c e i v e F i l t e r'''''''''''''''''''''''''''''''' 
        chkLoggingConfigurationCAN2ReceiveFilterEnable.Checked = _
            Enable_DisableToBool(_loggingConf.CANxReceiveFilterEnable(LoggingConfiguration.CanChannel.CH2))
        ' Sixteen receive filter slots are checked, and any slot whose item enable is NULL gets no
        ' row. Because of this, a grid row index is not the slot index when there are gaps: with
        ' slots 0 and 2 set and slot 1 NULL, grid rows 0 and 1 show slots 0 and 2.
        For i = 0 To 15
            If (_loggingConf.CANxReceiveFilterItemEnable(LoggingConfiguration.CanChannel.CH2, i) <> LoggingConfiguration.En_Dis.NULL) Then

                ' NULL has already been excluded, so any value other than ENABLE shows as an
                ' unchecked box.
                If (_loggingConf.CANxReceiveFilterItemEnable(LoggingConfiguration.CanChannel.CH2, i) = LoggingConfiguration.En_Dis.ENABLE) Then
                    aryReceiveFilter(0) = True
                Else
                    aryReceiveFilter(0) = False
                End If

                ' This first pass maps RECEIVE to STR_RECEIVE and every other process to
                ' STR_DISCARD, so a RECEIVE_DATA slot briefly shows as discard. The check at the
                ' RECEIVE_DATA branch further down overwrites slot 1, so that branch must stay
                ' after this one.
                If (_loggingConf.CANxReceiveFilterProcess(LoggingConfiguration.CanChannel.CH2, i) = LoggingConfiguration.CanFilterReceive.RECEIVE) Then
                    aryReceiveFilter(1) = STR_RECEIVE
                Else
                    aryReceiveFilter(1) = STR_DISCARD
                End If

                ' ID and mask are formatted as uppercase hex with no prefix. The pad width depends
                ' on the ID format and is applied in the next block.
                aryReceiveFilter(3) = String.Format("{0:X}", _loggingConf.CANxReceiveFilterCanID(LoggingConfiguration.CanChannel.CH2, i))
                aryReceiveFilter(4) = String.Format("{0:X}", _loggingConf.CANxReceiveFilterCanIDMask(LoggingConfiguration.CanChannel.CH2, i))

                ' Standard IDs are padded to 3 characters and extended IDs to 8, using
                ' Chr(ASCII_zero). For example, ID 0x1A becomes a 3-character string ending in
                ' "1A" under STANDARD, and an 8-character one under EXTENDED.
                If (_loggingConf.CANxReceiveFilterCanIDFormat(LoggingConfiguration.CanChannel.CH2, i) = LoggingConfiguration.CanIdFormat.STANDARD) Then
                    aryReceiveFilter(2) = STR_STANDARD
                    aryReceiveFilter(3) = aryReceiveFilter(3).ToString().PadLeft(3, Chr(ASCII_zero))
                    aryReceiveFilter(4) = aryReceiveFilter(4).ToString().PadLeft(3, Chr(ASCII_zero))
                Else
                    aryReceiveFilter(2) = STR_EXTENDED
                    aryReceiveFilter(3) = aryReceiveFilter(3).ToString().PadLeft(8, Chr(ASCII_zero))
                    aryReceiveFilter(4) = aryReceiveFilter(4).ToString().PadLeft(8, Chr(ASCII_zero))
                End If

                ' Only RECEIVE_DATA slots get a group number in slot 5. Any filter value outside
                ' FILTER_0 to FILTER_7 falls to "-", the same text a non-data row gets.
                If (_loggingConf.CANxReceiveFilterProcess(LoggingConfiguration.CanChannel.CH2, i) = LoggingConfiguration.CanFilterReceive.RECEIVE_DATA) Then
                    aryReceiveFilter(1) = STR_RECEIVE_DATA
                    Select Case _loggingConf.CANxReceiveFilterCanDataFilter(LoggingConfiguration.CanChannel.CH2, i)
                        Case LoggingConfiguration.CanDataFilter.FILTER_0
                            aryReceiveFilter(5) = "0"
                        Case LoggingConfiguration.CanDataFilter.FILTER_1
                            aryReceiveFilter(5) = "1"
                        Case LoggingConfiguration.CanDataFilter.FILTER_2
                            aryReceiveFilter(5) = "2"
                        Case LoggingConfiguration.CanDataFilter.FILTER_3
                            aryReceiveFilter(5) = "3"
                        Case LoggingConfiguration.CanDataFilter.FILTER_4
                            aryReceiveFilter(5) = "4"
                        Case LoggingConfiguration.CanDataFilter.FILTER_5
                            aryReceiveFilter(5) = "5"
                        Case LoggingConfiguration.CanDataFilter.FILTER_6
                            aryReceiveFilter(5) = "6"
                        Case LoggingConfiguration.CanDataFilter.FILTER_7
                            aryReceiveFilter(5) = "7"
                        Case Else
                            aryReceiveFilter(5) = "-"
                    End Select
                Else
                    aryReceiveFilter(5) = "-"
                End If

                ' Rows are appended and the grid is never cleared here, so each call adds another
                ' full set of rows.
                dgvLoggingConfigurationCAN2ReceiveFilter.Rows.Add(aryReceiveFilter)
            End If
        Next
        ' A fixed-width font keeps the padded hex IDs and masks lined up from row to row.
        dgvLoggingConfigurationCAN2ReceiveFilter.Columns(3).DefaultCellStyle.Font = New Font("Courier New", 9)
        dgvLoggingConfigurationCAN2ReceiveFilter.Columns(4).DefaultCellStyle.Font = New Font("Courier New", 9)

        ''''''DataFilter''''''''''''''''''''''''''''''''''''''''''
        For i = 0 To 7
            ' Eight data filter groups are read, and a group with a count of 0 adds nothing.
            ' Otherwise entries 0 to count-1 are read, so a count of 3 adds three rows to that
            ' group's grid.
            If (_loggingConf.CANxDataFilterCount(LoggingConfiguration.CanChannel.CH2, i) <> 0) Then
                For j = 0 To (_loggingConf.CANxDataFilterCount(LoggingConfiguration.CanChannel.CH2, i) - 1)

                    ' Only UNDER and OVER fill the second-value column from Data2, padded to width
                    ' 8. The other four comparisons put a single space there.
                    Select Case _loggingConf.CANxDataFilterconditional(LoggingConfiguration.CanChannel.CH2, i, j)
                        Case LoggingConfiguration.conditionalexpression.MORE
                            aryDataFilter(0) = STR_MORE
                            aryDataFilter(5) = " "
                        Case LoggingConfiguration.conditionalexpression.LESS
                            aryDataFilter(0) = STR_LESS
                            aryDataFilter(5) = " "
                        Case LoggingConfiguration.conditionalexpression.UNDER
                            aryDataFilter(0) = STR_UNDER
                            aryDataFilter(5) = String.Format("{0:D}", _loggingConf.CANxDataFilterData2(LoggingConfiguration.CanChannel.CH2, i, j))
                            aryDataFilter(5) = aryDataFilter(5).ToString().PadLeft(8, Chr(ASCII_zero))
                        Case LoggingConfiguration.conditionalexpression.OVER
                            aryDataFilter(0) = STR_OVER
                            aryDataFilter(5) = String.Format("{0:D}", _loggingConf.CANxDataFilterData2(LoggingConfiguration.CanChannel.CH2, i, j))
                            aryDataFilter(5) = aryDataFilter(5).ToString().PadLeft(8, Chr(ASCII_zero))
                        Case LoggingConfiguration.conditionalexpression.EQUAL
                            aryDataFilter(0) = STR_EQUAL
                            aryDataFilter(5) = " "
                        Case LoggingConfiguration.conditionalexpression.NOTEQUAL
                            aryDataFilter(0) = STR_NOTEQUAL
                            aryDataFilter(5) = " "
                    End Select

                    aryDataFilter(1) = String.Format("{0:D}", _loggingConf.CANxDataFilterByte(LoggingConfiguration.CanChannel.CH2, i, j))
                    ' A pad width of 1 leaves any formatted number unchanged, since "{0:D}" always
                    ' yields at least one digit.
                    aryDataFilter(1) = aryDataFilter(1).ToString().PadLeft(1, Chr(ASCII_zero))

                    aryDataFilter(2) = String.Format("{0:D}", _loggingConf.CANxDataFilterBit(LoggingConfiguration.CanChannel.CH2, i, j))
                    aryDataFilter(2) = aryDataFilter(2).ToString().PadLeft(1, Chr(ASCII_zero))

                    aryDataFilter(3) = String.Format("{0:D}", _loggingConf.CANxDataFilterSize(LoggingConfiguration.CanChannel.CH2, i, j))
                    ' The size is padded to two characters, so a size of 8 shows as two characters
                    ' with the pad character in front.
                    aryDataFilter(3) = aryDataFilter(3).ToString().PadLeft(2, Chr(ASCII_zero))

                    aryDataFilter(4) = String.Format("{0:D}", _loggingConf.CANxDataFilterData1(LoggingConfiguration.CanChannel.CH2, i, j))
                    ' The first compare value is shown in decimal, padded to width 8.
                    aryDataFilter(4) = aryDataFilter(4).ToString().PadLeft(8, Chr(ASCII_zero))

                    ' The group index alone decides which of the eight grids receives the row.
                    ' Group 0 goes to dgvLoggingConfigurationCAN2dataFilter01, and so on up to
                    ' group 7 in ...08.
                    Select Case (i)
                        Case 0
                            dgvLoggingConfigurationCAN2dataFilter01.Rows.Add(aryDataFilter)
                        Case 1
                            dgvLoggingConfigurationCAN2dataFilter02.Rows.Add(aryDataFilter)
                        Case 2
                            dgvLoggingConfigurationCAN2dataFilter03.Rows.Add(aryDataFilter)
                        Case 3
                            dgvLoggingConfigurationCAN2dataFilter04.Rows.Add(aryDataFilter)
                        Case 4
                            dgvLoggingConfigurationCAN2dataFilter05.Rows.Add(aryDataFilter)
                        Case 5
                            dgvLoggingConfigurationCAN2dataFilter06.Rows.Add(aryDataFilter)
                        Case 6
                            dgvLoggingConfigurationCAN2dataFilter07.Rows.Add(aryDataFilter)
                        Case 7
                            dgvLoggingConfigurationCAN2dataFilter08.Rows.Add(aryDataFilter)
                    End Select
                Next j
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Change item config CAN2 Send
    ''' </summary>
    Private Sub initCAN2SendItem()

        Dim i As Integer
        Dim j As Integer
        ' Upper bound 4 gives five slots: enable, ID format, ID, DLC and data bytes, in send grid
        ' column order.
        Dim aryCanCHAx(4) As Object

        'Init 
        clmLoggingConfigurationCAN2SendIDFormat.Items.Clear()
        clmLoggingConfigurationCAN2SendIDFormat.Items.Add(STR_STANDARD)
        clmLoggingConfigurationCAN2SendIDFormat.Items.Add(STR_EXTENDED)

        clmLoggingConfigurationCAN2SendDLC.Items.Clear()
        ' Nine DLC entries, "0" to "8", are added as strings. Slot 3 below is set with ToString(),
        ' so a DLC in that range matches one of these entries.
        For i = 0 To 8
            clmLoggingConfigurationCAN2SendDLC.Items.Add(i.ToString())
        Next

        ''''''''CANx Send''''''''''''''''''''''''
        chkLoggingConfigurationCAN2SendEnable.Checked = Enable_DisableToBool(_loggingConf.CANxSendEnable(LoggingConfiguration.CanChannel.CH2))
        txtLoggingConfigurationCAN2SendCycle.Text = PropertyValueToString(_loggingConf.CANxSendCycle(LoggingConfiguration.CanChannel.CH2))
        ' Eight send slots are checked, and slots whose item enable is NULL are skipped, just as
        ' in the receive filter grid.
        For i = 0 To 7
            If (_loggingConf.CANxSendItemEnable(LoggingConfiguration.CanChannel.CH2, i) <> LoggingConfiguration.En_Dis.NULL) Then
                If (_loggingConf.CANxSendItemEnable(LoggingConfiguration.CanChannel.CH2, i) = LoggingConfiguration.En_Dis.ENABLE) Then
                    aryCanCHAx(0) = True
                Else
                    aryCanCHAx(0) = False
                End If

                aryCanCHAx(2) = String.Format("{0:X}", _loggingConf.CANxSendCanID(LoggingConfiguration.CanChannel.CH2, i))

                ' The same pad widths are used as for receive filters: 3 characters for STANDARD,
                ' 8 for EXTENDED.
                If (_loggingConf.CANxSendCanIDFormat(LoggingConfiguration.CanChannel.CH2, i) = LoggingConfiguration.CanIdFormat.STANDARD) Then
                    aryCanCHAx(1) = STR_STANDARD
                    aryCanCHAx(2) = aryCanCHAx(2).ToString().PadLeft(3, Chr(ASCII_zero))
                Else
                    aryCanCHAx(1) = STR_EXTENDED
                    aryCanCHAx(2) = aryCanCHAx(2).ToString().PadLeft(8, Chr(ASCII_zero))
                End If

                aryCanCHAx(3) = _loggingConf.CANxSendDLC(LoggingConfiguration.CanChannel.CH2, i).ToString()

                Dim strBuffer As String = ""
                ' Reads exactly DLC data bytes. Each is shown as two uppercase hex digits followed
                ' by a space. With DLC 3 and bytes 1, 171 and 0, the buffer becomes "01 AB 00 ".
                ' With DLC 0 the loop does not run and the buffer stays empty.
                For j = 0 To _loggingConf.CANxSendDLC(LoggingConfiguration.CanChannel.CH2, i) - 1
                    strBuffer = strBuffer + String.Format("{0:X2}", _loggingConf.CANxSendData(LoggingConfiguration.CanChannel.CH2, i, j)) + " "
                Next
                ' Trim drops the trailing space left by the last byte, so the example above shows
                ' "01 AB 00".
                aryCanCHAx(4) = strBuffer.Trim()

                dgvLoggingConfigurationCAN2Send.Rows.Add(aryCanCHAx)
            End If
        Next
        ' Column 2 (ID) and column 4 (data bytes) use a fixed-width font so the hex text lines up.
        dgvLoggingConfigurationCAN2Send.Columns(2).DefaultCellStyle.Font = New Font("Courier New", 9)
        dgvLoggingConfigurationCAN2Send.Columns(4).DefaultCellStyle.Font = New Font("Courier New", 9)

    End Sub

    ''' <summary>
    ''' Change item config Start End Trigger
    ''' </summary>
    Private Sub initStartEndTriggerItem()

        ' Exactly one radio button is set. Any trigger value not listed, including a none value,
        ' selects the None button.
        Select Case _loggingConf.StartEndTrigger        'Start/End Trigger
            Case LoggingConfiguration.S_E_Trigger.ACC_EDGE
                radLoggingConfigurationStartEndTriggerAccTrigEdge.Checked = True
            Case LoggingConfiguration.S_E_Trigger.ACC_LEVEL
                radLoggingConfigurationStartEndTriggerAccTrigHi.Checked = True
            Case LoggingConfiguration.S_E_Trigger.TRG_EDGE
                radLoggingConfigurationStartEndTriggerTrigEdge.Checked = True
            Case LoggingConfiguration.S_E_Trigger.TRG_LEVEL
                radLoggingConfigurationStartEndTriggerTrigHi.Checked = True
            Case LoggingConfiguration.S_E_Trigger.EXTKEY
                radLoggingConfigurationStartEndTriggerEXTkey.Checked = True
            Case Else
                radLoggingConfigurationStartEndTriggerNone.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' Change item config Logging Start
    ''' </summary>
    Private Sub initLoggingStartItem()

        'Init
        cmbLoggingConfigurationLoggingStartCanReceiveChannel.Items.Clear()
        ' The channel list order, CH1 then CH2, is the index StartConditionCanChannel is written
        ' into below.
        cmbLoggingConfigurationLoggingStartCanReceiveChannel.Items.Add(STR_CH1)
        cmbLoggingConfigurationLoggingStartCanReceiveChannel.Items.Add(STR_CH2)

        cmbLoggingConfigurationLoggingStartCanReceiveIDFormat.Items.Clear()
        cmbLoggingConfigurationLoggingStartCanReceiveIDFormat.Items.Add(STR_STANDARD)
        cmbLoggingConfigurationLoggingStartCanReceiveIDFormat.Items.Add(STR_EXTENDED)

        cmbLoggingConfigurationLoggingStartTriggerINMode.Items.Clear()
        ' The four start modes are a rising edge or a high level on ACC or TRG.
        ' StartConditionTriggerIN is used directly as a position in this list.
        cmbLoggingConfigurationLoggingStartTriggerINMode.Items.Add(STR_ACC_RISE)
        cmbLoggingConfigurationLoggingStartTriggerINMode.Items.Add(STR_ACC_HIGH)
        cmbLoggingConfigurationLoggingStartTriggerINMode.Items.Add(STR_TRG_RISE)
        cmbLoggingConfigurationLoggingStartTriggerINMode.Items.Add(STR_TRG_HIGH)

        '*************** L O G G I N G S T A R T  S E T T I N G ************

        Select Case _loggingConf.StartCondition        'Logging Start Condition
            Case LoggingConfiguration.S_Condition.EXTKEY
                radLoggingConfigurationLoggingStartEXTkey.Checked = True
            Case LoggingConfiguration.S_Condition.TRIGGER_IN
                radLoggingConfigurationLoggingStartTriggerIN.Checked = True
            ' Any start condition other than EXTKEY or TRIGGER_IN selects the CAN receive button.
            Case Else
                radLoggingConfigurationLoggingStartCanReceive.Checked = True
        End Select

        ' The configuration values are assigned straight to SelectedIndex, so they must be -1 or a
        ' valid position in the lists filled above. The lists must be filled first for the same
        ' reason.
        cmbLoggingConfigurationLoggingStartTriggerINMode.SelectedIndex = _loggingConf.StartConditionTriggerIN            'Start Condition : Trigger_in mode
        cmbLoggingConfigurationLoggingStartCanReceiveChannel.SelectedIndex = _loggingConf.StartConditionCanChannel       'Start condition : Can channel
        cmbLoggingConfigurationLoggingStartCanReceiveIDFormat.SelectedIndex = CInt(_loggingConf.StartConditionCanIDFormat)      'Start condition : Can ID format
        ' A negative CAN ID leaves the text box blank. A zero or positive ID is shown as hex,
        ' padded according to the start ID format.
        If (_loggingConf.StartConditionCanID >= 0) Then      'Start Condition : Can ID   
            Dim strCanIDStart As String = String.Format("{0:X}", _loggingConf.StartConditionCanID)
            ' The pad character here is a literal "0". For example, 0x18 becomes "018" when
            ' STANDARD and "00000018" when EXTENDED.
            If (_loggingConf.StartConditionCanIDFormat = LoggingConfiguration.CanIdFormat.STANDARD) Then
                strCanIDStart = strCanIDStart.PadLeft(3, "0"c)
            Else
                strCanIDStart = strCanIDStart.PadLeft(8, "0"c)
            End If
            txtLoggingConfigurationLoggingStartCanReceiveCanID.Text = strCanIDStart
        Else
            txtLoggingConfigurationLoggingStartCanReceiveCanID.Text = ""
        End If
        ' A fixed-width font is used so the padded hex ID reads evenly.
        txtLoggingConfigurationLoggingStartCanReceiveCanID.Font = New Font("Courier New", 9)
        txtLoggingConfigurationLoggingStartBefore.Text = PropertyValueToString(_loggingConf.StartBefore)      'Logging start before
        txtLoggingConfigurationLoggingStartNoiseFilter.Text = PropertyValueToString(_loggingConf.NoiseFilter)      'Noise filter
    End Sub

    ''' <summary>
    ''' Change item config Logging End
    ''' </summary>
    Private Sub initLoggingEndItem()

        'Init
        cmbLoggingConfigurationLoggingEndCanReceiveChannel.Items.Clear()
        ' The channel list order, CH1 then CH2, is the index EndConditionCanChannel is written
        ' into below.
        cmbLoggingConfigurationLoggingEndCanReceiveChannel.Items.Add(STR_CH1)
        cmbLoggingConfigurationLoggingEndCanReceiveChannel.Items.Add(STR_CH2)

        cmbLoggingConfigurationLoggingEndCanReceiveIDFormat.Items.Clear()
        cmbLoggingConfigurationLoggingEndCanReceiveIDFormat.Items.Add(STR_STANDARD)
        cmbLoggingConfigurationLoggingEndCanReceiveIDFormat.Items.Add(STR_EXTENDED)

        cmbLoggingConfigurationLoggingEndTriggerINMode.Items.Clear()
        cmbLoggingConfigurationLoggingEndTriggerINMode.Items.Add(STR_ACC_RISE)
        ' The end list differs from the start list: its second and fourth entries are the LOW
        ' variants where the start list has HIGH. EndConditionTriggerIN indexes these positions.
        cmbLoggingConfigurationLoggingEndTriggerINMode.Items.Add(STR_ACC_LOW)
        cmbLoggingConfigurationLoggingEndTriggerINMode.Items.Add(STR_TRG_RISE)
        cmbLoggingConfigurationLoggingEndTriggerINMode.Items.Add(STR_TRG_LOW)

        '*************** L O G G I N G E N D  S E T T I N G ************
        Select Case _loggingConf.EndCondition       'End Condition
            Case LoggingConfiguration.E_Condition.EXTKEY
                radLoggingConfigurationLoggingEndEXTkey.Checked = True
            Case LoggingConfiguration.E_Condition.TRIGGER_IN
                radLoggingConfigurationLoggingEndTriggerIN.Checked = True
            Case LoggingConfiguration.E_Condition.CAN_RECEIVE
                radLoggingConfigurationLoggingEndCanReceive.Checked = True
            ' Any end condition other than EXTKEY, TRIGGER_IN or CAN_RECEIVE selects the
            ' elapsed-time button.
            Case Else
                radLoggingConfigurationLoggingEndTime.Checked = True
        End Select
        cmbLoggingConfigurationLoggingEndTriggerINMode.SelectedIndex = _loggingConf.EndConditionTriggerIN               'End conditon: Trigger_in mode
        cmbLoggingConfigurationLoggingEndCanReceiveChannel.SelectedIndex = _loggingConf.EndConditionCanChannel         'End Condititon : Can channel
        cmbLoggingConfigurationLoggingEndCanReceiveIDFormat.SelectedIndex = CInt(_loggingConf.EndConditionCanIDFormat)       'End Condititon : Can ID fomat
        ' The same rule applies as for the start ID: a negative value leaves the box blank, and
        ' otherwise the hex is padded to 3 or 8 characters by the end ID format.
        If (_loggingConf.EndConditionCanID >= 0) Then       'End Condition : Can ID
            Dim strCanIDEnd As String = String.Format("{0:X}", _loggingConf.EndConditionCanID)
            If (_loggingConf.EndConditionCanIDFormat = LoggingConfiguration.CanIdFormat.STANDARD) Then
                strCanIDEnd = strCanIDEnd.PadLeft(3, "0"c)
            Else
                strCanIDEnd = strCanIDEnd.PadLeft(8, "0"c)
            End If
            txtLoggingConfigurationLoggingEndCanReceiveCanID.Text = strCanIDEnd
        Else
            txtLoggingConfigurationLoggingEndCanReceiveCanID.Text = ""
        End If
        txtLoggingConfigurationLoggingEndCanReceiveCanID.Font = New Font("Courier New", 9)
        txtLoggingConfigurationLoggingEndTimeElapsed.Text = PropertyValueToString(_loggingConf.EndConditionTime)

    End Sub

    ''' <summary>
    ''' Change item config Cycle sampling
    ''' </summary>
    Private Sub initCycleSamplingItem()
        '*************** C Y C L E S A M P L I N G  S E T T I N G ************
        txtLoggingConfigurationCycleSamplingTime.Text = PropertyValueToString(_loggingConf.CycleSampling)
    End Sub

    ''' <summary>
    ''' change Item config Trigger out
    ''' </summary>
    Private Sub initTriggerOutItem()

        '*************** T R I G G E R  O U T P U T   S E T T I N G ************
        Select Case _loggingConf.TriggerOut             'Trigger out
            Case LoggingConfiguration.TrigOut.NONE
                radLoggingConfigurationTriggerOutNone.Checked = True
            Case LoggingConfiguration.TrigOut.HI_LO
                radLoggingConfigurationTriggerOutStartHi.Checked = True
            Case LoggingConfiguration.TrigOut.ACC_IN
                radLoggingConfigurationTriggerOutAccTrigIN.Checked = True
            ' Any trigger-out value other than NONE, HI_LO or ACC_IN selects the TRG trigger-in
            ' button.
            Case Else
                radLoggingConfigurationTriggerOutTrigIN.Checked = True
        End Select
    End Sub

    ''' <summary>
    ''' change item config Sleep
    ''' </summary>
    Private Sub initSleepItem()

        '*************** S L E E P  M O D E  S E T T I N G ************
        chkLoggingConfigurationLoggingSleepEnable.Checked = Enable_DisableToBool(_loggingConf.SleepEnable)          'Sleep enable
        txtLoggingConfigurationLoggingSleepTime.Text = PropertyValueToString(_loggingConf.SleepTime)             'Sleep time
    End Sub

    ''' <summary>
    ''' change item config Logfile
    ''' </summary>
    Private Sub initLogfileItem()

        'Init
        cmbLoggingConfigurationLogFileSplit.Items.Clear()
        ' Seven split choices are added: four by size, then three by line count. LogfileSplit is
        ' taken as a position from 0 to 6 in this order.
        cmbLoggingConfigurationLogFileSplit.Items.Add(STR_256KB)
        cmbLoggingConfigurationLogFileSplit.Items.Add(STR_512KB)
        cmbLoggingConfigurationLogFileSplit.Items.Add(STR_1MB)
        cmbLoggingConfigurationLogFileSplit.Items.Add(STR_2MB)
        cmbLoggingConfigurationLogFileSplit.Items.Add(STR_10000LINES)
        cmbLoggingConfigurationLogFileSplit.Items.Add(STR_30000LINES)
        cmbLoggingConfigurationLogFileSplit.Items.Add(STR_50000LINES)

        '*************** LOGFILE SETTING ************
        cmbLoggingConfigurationLogFileSplit.SelectedIndex = _loggingConf.LogfileSplit               'Logfile Split

        ' The save mode list is refilled after the split selection is set. Its two entries, create
        ' new then append, are the positions LogfileSaveMode indexes.
        cmbLoggingConfigurationLogFileSaveMode.Items.Clear()
        cmbLoggingConfigurationLogFileSaveMode.Items.Add(STR_CREATENEW)
        cmbLoggingConfigurationLogFileSaveMode.Items.Add(STR_APPEND)

        cmbLoggingConfigurationLogFileSaveMode.SelectedIndex = _loggingConf.LogfileSaveMode         'Logfile Save Mode
    End Sub

    ''' <summary>
    ''' change item config Storage size
    ''' </summary>
    Private Sub initStorageSizeItem()

        '*************** I N F O  S E T T I N G ************
        Dim lngStorage As Integer = FENNORIA_Shared.getMaxStorageSize()
        ' The size from FENNORIA_Shared is shown as a plain integer with no unit added.
        txtLoggingConfigurationStorageSize.Text = lngStorage.ToString()
    End Sub

#End Region

    ''' <summary>
    ''' "Configuration" ListBox handling
    ''' </summary>
    Private Sub lstLoggingConfigurationMenu_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstLoggingConfigurationMenu.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is selected. The Select Case in changeConfigurationItem
        ' has no case for -1, so every panel stays hidden.
        changeConfigurationItem(lstLoggingConfigurationMenu.SelectedIndex)                                  'press index
    End Sub

    ''' <summary>
    ''' Change Item
    ''' </summary>
    ''' <param name="intNumber"></param>
    Private Sub changeConfigurationItem(ByVal intNumber As Integer)

        ' Only controls directly on the form are checked, so panels nested inside another
        ' container keep their visibility.
        For Each controlFENNORIA As System.Windows.Forms.Control In Me.Controls
            If TypeOf controlFENNORIA Is System.Windows.Forms.Panel Then
                controlFENNORIA.Visible = False
            End If
        Next

        ' Each menu position maps to one panel, 0 to 13, in the order CAN1, CAN2, triggers, start,
        ' end, sampling, trigger out, sleep, logfile and storage. The menu list's item order must
        ' match these numbers. Any other index shows no panel.
        Select Case intNumber
            Case 0
                pnlLoggingConfigurationCAN1Logging.Visible = True
            Case 1
                pnlLoggingConfigurationCAN1ReceiveFilter.Visible = True
            Case 2
                pnlLoggingConfigurationCAN1Send.Visible = True
            Case 3
                pnlLoggingConfigurationCAN2Logging.Visible = True
            Case 4
                pnlLoggingConfigurationCAN2ReceiveFilter.Visible = True
            Case 5
                pnlLoggingConfigurationCAN2Send.Visible = True
            Case 6
                pnlLoggingConfigurationStartEndTrigger.Visible = True
            Case 7
                pnlLoggingConfigurationLoggingStart.Visible = True
            Case 8
                pnlLoggingConfigurationLoggingEnd.Visible = True
            Case 9
                pnlLoggingConfigurationCycleSampling.Visible = True
            Case 10
                pnlLoggingConfigurationTriggerOut.Visible = True
            Case 11
                pnlLoggingConfigurationLoggingSleep.Visible = True
            Case 12
                pnlLoggingConfigurationLogFile.Visible = True
            Case 13
                pnlLoggingConfigurationStorageSize.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Enable/Disable CAN1 logging
    ''' </summary>
    Private Sub chkLoggingConfigurationCAN1LoggingEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLoggingConfigurationCAN1LoggingEnable.CheckedChanged
        ' CheckedChanged fires only when the value actually changes. Setting Checked to its
        ' current value during loading therefore does not run this.
        setCAN1LoggingItemEnable(chkLoggingConfigurationCAN1LoggingEnable.Checked)
    End Sub

    ''' <summary>
    ''' Change item Enable CAN1Logging
    ''' </summary>
    Private Sub setCAN1LoggingItemEnable(ByVal blnEnable As Boolean)
        ' Labels are disabled along with their combos so that greyed-out text shows which settings
        ' are inactive.
        lblLoggingConfigurationCAN1LoggingBaud.Enabled = blnEnable
        lblLoggingConfigurationCAN1LoggingSamplePoint.Enabled = blnEnable
        lblLoggingConfigurationCAN1LoggingReceiveACK.Enabled = blnEnable
        cmbLoggingConfigurationCAN1LoggingBaud.Enabled = blnEnable
        cmbLoggingConfigurationCAN1LoggingSamplePoint.Enabled = blnEnable
        cmbLoggingConfigurationCAN1LoggingReceiveACK.Enabled = blnEnable
    End Sub

    ''' <summary>
    ''' Enable/Disable CAN2 Logging
    ''' </summary>
    Private Sub chkLoggingConfigurationCAN2LoggingEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLoggingConfigurationCAN2LoggingEnable.CheckedChanged
        ' CheckedChanged fires only when the value actually changes. Setting Checked to its
        ' current value during loading therefore does not run this.
        setCAN2LoggingItemEnable(chkLoggingConfigurationCAN2LoggingEnable.Checked)
    End Sub

    ''' <summary>
    ''' Change item enable CAN2 Logging
    ''' </summary>
    Private Sub setCAN2LoggingItemEnable(ByVal blnEnable As Boolean)
        lblLoggingConfigurationCAN2LoggingBaud.Enabled = blnEnable
        lblLoggingConfigurationCAN2LoggingSamplePoint.Enabled = blnEnable
        lblLoggingConfigurationCAN2LoggingReceiveACK.Enabled = blnEnable
        cmbLoggingConfigurationCAN2LoggingBaud.Enabled = blnEnable
        cmbLoggingConfigurationCAN2LoggingSamplePoint.Enabled = blnEnable
        cmbLoggingConfigurationCAN2LoggingReceiveACK.Enabled = blnEnable
    End Sub

    ''' <summary>
    ''' Enable/Disable CAN1 Receive Filter
    ''' </summary>
    Private Sub chkLoggingConfigurationCAN1ReceiveFilterEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLoggingConfigurationCAN1ReceiveFilterEnable.CheckedChanged
        ' CheckedChanged fires only when the value actually changes. Setting Checked to its
        ' current value during loading therefore does not run this.
        setCAN1ReceiveFilterItemEnable(chkLoggingConfigurationCAN1ReceiveFilterEnable.Checked)
    End Sub

    ''' <summary>
    ''' Change item enable CAN1 Receive Filter
    ''' </summary>
    Private Sub setCAN1ReceiveFilterItemEnable(ByVal blnEnable As Boolean)
        ' Disabling the grid and both the Add and Delete buttons stops the filter rows from being
        ' edited while filtering is off.
        lblLoggingConfigurationCAN1ReceiveFilter.Enabled = blnEnable
        dgvLoggingConfigurationCAN1ReceiveFilter.Enabled = blnEnable
        btnLoggingConfigurationCAN1ReceiveFilterAdd.Enabled = blnEnable
        btnLoggingConfigurationCAN1ReceiveFilterDelete.Enabled = blnEnable
    End Sub

    ''' <summary>
    ''' Enable/Disable CAN2 Receive Filter
    ''' </summary>
    Private Sub chkLoggingConfigurationCAN2ReceiveFilterEnable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLoggingConfigurationCAN2ReceiveFilterEnable.CheckedChanged
        ' initCAN2ReceiveFilterItem sets this checkbox from the configuration. That runs this
        ' handler only if the loaded value differs from the checkbox's current state.
        setCAN2ReceiveFilterItemEnable(chkLoggingConfigurationCAN2ReceiveFilterEnable.Checked)
    End Sub

    ''' <summary>
    ''' Change item enable CAN2 Receive Filter
    ''' </summary>
    Private Sub setCAN2ReceiveFilterItemEnable(ByVal blnEnable As Boolean)
        ' The same four kinds of control are toggled as for CAN1: label, grid, Add button and
        ' Delete button.
        lblLoggingConfigurationCAN2ReceiveFilter.Enabled = blnEnable
        dgvLoggingConfigurationCAN2ReceiveFilter.Enabled = blnEnable
        btnLoggingConfigurationCAN2ReceiveFilterAdd.Enabled = blnEnable
        btnLoggingConfigurationCAN2ReceiveFilterDelete.Enabled = blnEnable
    End Sub

End Class
