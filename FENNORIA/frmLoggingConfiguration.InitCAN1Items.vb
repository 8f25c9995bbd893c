' Loads the CAN settings held in _loggingConf into the logging-configuration form: for channel 1
' the receive-filter grid, eight data-filter grids and the send grid, and for channel 2 the baud,
' sample-point and ACK combo boxes. Each method first rebuilds the drop-down lists of its
' combo-box columns or combo boxes and only then adds rows or sets selections, because the text
' placed in each cell must match an entry already in that list. Channel-1 rows are built by
' reading each slot of the settings, skipping slots whose enable state is NULL, and appending one
' row per remaining slot. CAN IDs are shown as zero-padded uppercase hex and data-filter operands
' as zero-padded decimal. Rows are appended and never cleared here, so a grid that already holds
' rows gets duplicates if a method runs again.
Option Strict On
Option Explicit On

Imports LibProgrammerUSB.Reserve


Partial Public Class frmLoggingConfiguration
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the channel-1 receive-filter grid and the eight data-filter grids from _loggingConf,
    ''' after resetting the item lists of every combo-box column those grids use.
    ''' </summary>
    Private Sub initCAN1ReceiveFilterItem()
        Dim Cnt As Integer

        ' One slot per receive-filter column: 0 enable check, 1 process, 2 ID format, 3 ID, 4
        ' mask, 5 data filter number; the array is reused, and every slot is rewritten before each
        ' Rows.Add.
        Dim itemArray(5) As Object
        ' One slot per data-filter column: 0 operator, 1 byte, 2 bit, 3 size, 4 first operand, 5
        ' second operand; slots 1 to 4 are rewritten each row, slots 0 and 5 by the operator
        ' Select Case.
        Dim itemArray02(5) As Object

        'set list
#Region "Set Coboboxt List"
        ' Every string later written into a combo-box cell must appear in that column's list, or
        ' the grid cannot show the value; these lists are therefore built before any row is added.
        Me.clmLoggingConfigurationCAN1ReceiveFilterReceiveDiscard.Items.Clear()
        Me.clmLoggingConfigurationCAN1ReceiveFilterReceiveDiscard.Items.Add(STR_RECEIVE)
        Me.clmLoggingConfigurationCAN1ReceiveFilterReceiveDiscard.Items.Add(STR_RECEIVE_DATA)
        Me.clmLoggingConfigurationCAN1ReceiveFilterReceiveDiscard.Items.Add(STR_DISCARD)
        Me.clmLoggingConfigurationCAN1ReceiveFilterIDFormat.Items.Clear()
        Me.clmLoggingConfigurationCAN1ReceiveFilterIDFormat.Items.Add(STR_STANDARD)
        Me.clmLoggingConfigurationCAN1ReceiveFilterIDFormat.Items.Add(STR_EXTENDED)
        Me.clmLoggingConfigurationCAN1ReceiveFilterDataFilter.Items.Clear()
        ' These entries match the strings "0" to "7" and "-" written into slot 5 of the
        ' receive-filter rows below.
        Me.clmLoggingConfigurationCAN1ReceiveFilterDataFilter.Items.Add("0")
        Me.clmLoggingConfigurationCAN1ReceiveFilterDataFilter.Items.Add("1")
        Me.clmLoggingConfigurationCAN1ReceiveFilterDataFilter.Items.Add("2")
        Me.clmLoggingConfigurationCAN1ReceiveFilterDataFilter.Items.Add("3")
        Me.clmLoggingConfigurationCAN1ReceiveFilterDataFilter.Items.Add("4")
        Me.clmLoggingConfigurationCAN1ReceiveFilterDataFilter.Items.Add("5")
        Me.clmLoggingConfigurationCAN1ReceiveFilterDataFilter.Items.Add("6")
        Me.clmLoggingConfigurationCAN1ReceiveFilterDataFilter.Items.Add("7")
        Me.clmLoggingConfigurationCAN1ReceiveFilterDataFilter.Items.Add("-")

        ' Each of the eight data-filter grids has its own operator column, and every one gets the
        ' same six operator strings used in slot 0 of the data-filter rows.
        Me.clmLoggingConfigurationCAN1DataFilterconditional1.Items.Clear()
        Me.clmLoggingConfigurationCAN1DataFilterconditional1.Items.Add(STR_MORE)
        Me.clmLoggingConfigurationCAN1DataFilterconditional1.Items.Add(STR_LESS)
        Me.clmLoggingConfigurationCAN1DataFilterconditional1.Items.Add(STR_UNDER)
        Me.clmLoggingConfigurationCAN1DataFilterconditional1.Items.Add(STR_OVER)
        Me.clmLoggingConfigurationCAN1DataFilterconditional1.Items.Add(STR_EQUAL)
        Me.clmLoggingConfigurationCAN1DataFilterconditional1.Items.Add(STR_NOTEQUAL)

        Me.clmLoggingConfigurationCAN1DataFilterconditional2.Items.Clear()
        Me.clmLoggingConfigurationCAN1DataFilterconditional2.Items.Add(STR_MORE)
        Me.clmLoggingConfigurationCAN1DataFilterconditional2.Items.Add(STR_LESS)
        Me.clmLoggingConfigurationCAN1DataFilterconditional2.Items.Add(STR_UNDER)
        Me.clmLoggingConfigurationCAN1DataFilterconditional2.Items.Add(STR_OVER)
        Me.clmLoggingConfigurationCAN1DataFilterconditional2.Items.Add(STR_EQUAL)
        Me.clmLoggingConfigurationCAN1DataFilterconditional2.Items.Add(STR_NOTEQUAL)

        Me.clmLoggingConfigurationCAN1DataFilterconditional3.Items.Clear()
        Me.clmLoggingConfigurationCAN1DataFilterconditional3.Items.Add(STR_MORE)
        Me.clmLoggingConfigurationCAN1DataFilterconditional3.Items.Add(STR_LESS)
        Me.clmLoggingConfigurationCAN1DataFilterconditional3.Items.Add(STR_UNDER)
        Me.clmLoggingConfigurationCAN1DataFilterconditional3.Items.Add(STR_OVER)
        Me.clmLoggingConfigurationCAN1DataFilterconditional3.Items.Add(STR_EQUAL)
        Me.clmLoggingConfigurationCAN1DataFilterconditional3.Items.Add(STR_NOTEQUAL)

        Me.clmLoggingConfigurationCAN1DataFilterconditional4.Items.Clear()
        Me.clmLoggingConfigurationCAN1DataFilterconditional4.Items.Add(STR_MORE)
        Me.clmLoggingConfigurationCAN1DataFilterconditional4.Items.Add(STR_LESS)
        Me.clmLoggingConfigurationCAN1DataFilterconditional4.Items.Add(STR_UNDER)
        Me.clmLoggingConfigurationCAN1DataFilterconditional4.Items.Add(STR_OVER)
        Me.clmLoggingConfigurationCAN1DataFilterconditional4.Items.Add(STR_EQUAL)
        Me.clmLoggingConfigurationCAN1DataFilterconditional4.Items.Add(STR_NOTEQUAL)

        Me.clmLoggingConfigurationCAN1DataFilterconditional5.Items.Clear()
        Me.clmLoggingConfigurationCAN1DataFilterconditional5.Items.Add(STR_MORE)
        Me.clmLoggingConfigurationCAN1DataFilterconditional5.Items.Add(STR_LESS)
        Me.clmLoggingConfigurationCAN1DataFilterconditional5.Items.Add(STR_UNDER)
        Me.clmLoggingConfigurationCAN1DataFilterconditional5.Items.Add(STR_OVER)
        Me.clmLoggingConfigurationCAN1DataFilterconditional5.Items.Add(STR_EQUAL)
        Me.clmLoggingConfigurationCAN1DataFilterconditional5.Items.Add(STR_NOTEQUAL)

        Me.clmLoggingConfigurationCAN1DataFilterconditional6.Items.Clear()
        Me.clmLoggingConfigurationCAN1DataFilterconditional6.Items.Add(STR_MORE)
        Me.clmLoggingConfigurationCAN1DataFilterconditional6.Items.Add(STR_LESS)
        Me.clmLoggingConfigurationCAN1DataFilterconditional6.Items.Add(STR_UNDER)
        Me.clmLoggingConfigurationCAN1DataFilterconditional6.Items.Add(STR_OVER)
        Me.clmLoggingConfigurationCAN1DataFilterconditional6.Items.Add(STR_EQUAL)
        Me.clmLoggingConfigurationCAN1DataFilterconditional6.Items.Add(STR_NOTEQUAL)

        Me.clmLoggingConfigurationCAN1DataFilterconditional7.Items.Clear()
        Me.clmLoggingConfigurationCAN1DataFilterconditional7.Items.Add(STR_MORE)
        Me.clmLoggingConfigurationCAN1DataFilterconditional7.Items.Add(STR_LESS)
        Me.clmLoggingConfigurationCAN1DataFilterconditional7.Items.Add(STR_UNDER)
        Me.clmLoggingConfigurationCAN1DataFilterconditional7.Items.Add(STR_OVER)
        Me.clmLoggingConfigurationCAN1DataFilterconditional7.Items.Add(STR_EQUAL)
        Me.clmLoggingConfigurationCAN1DataFilterconditional7.Items.Add(STR_NOTEQUAL)

        Me.clmLoggingConfigurationCAN1DataFilterconditional8.Items.Clear()
        Me.clmLoggingConfigurationCAN1DataFilterconditional8.Items.Add(STR_MORE)
        Me.clmLoggingConfigurationCAN1DataFilterconditional8.Items.Add(STR_LESS)
        Me.clmLoggingConfigurationCAN1DataFilterconditional8.Items.Add(STR_UNDER)
        Me.clmLoggingConfigurationCAN1DataFilterconditional8.Items.Add(STR_OVER)
        Me.clmLoggingConfigurationCAN1DataFilterconditional8.Items.Add(STR_EQUAL)
        Me.clmLoggingConfigurationCAN1DataFilterconditional8.Items.Add(STR_NOTEQUAL)
#End Region

        Me.chkLoggingConfigurationCAN1ReceiveFilterEnable.Checked = Enable_DisableToBool(Me._loggingConf.CANxReceiveFilterEnable(LoggingConfiguration.CanChannel.CH1))

        'Receive Filter
        For Cnt = 0 To 15
            ' Checks all 16 filter slots but adds a row only for slots whose enable state is not
            ' NULL, so a grid row index need not equal the slot number; with only slots 0 and 3
            ' set, slot 3 becomes row 1.
            If (Me._loggingConf.CANxReceiveFilterItemEnable(LoggingConfiguration.CanChannel.CH1, Cnt) <> LoggingConfiguration.En_Dis.NULL) Then
                If Me._loggingConf.CANxReceiveFilterItemEnable(LoggingConfiguration.CanChannel.CH1, Cnt) = LoggingConfiguration.En_Dis.ENABLE Then
                    itemArray(0) = True
                Else
                    itemArray(0) = False
                End If
                ' Any process value other than RECEIVE is first shown as discard; RECEIVE_DATA is
                ' corrected further down, so that later check must stay after this one.
                If Me._loggingConf.CANxReceiveFilterProcess(LoggingConfiguration.CanChannel.CH1, Cnt) = LoggingConfiguration.CanFilterReceive.RECEIVE Then
                    itemArray(1) = STR_RECEIVE
                Else
                    itemArray(1) = STR_DISCARD
                End If
                ' "{0:X}" gives uppercase hex with no prefix and no leading zeros, e.g. 18 becomes
                ' "12"; the width is fixed below once the ID format is known.
                itemArray(3) = String.Format("{0:X}", Me._loggingConf.CANxReceiveFilterCanID(LoggingConfiguration.CanChannel.CH1, Cnt))
                itemArray(4) = String.Format("{0:X}", Me._loggingConf.CANxReceiveFilterCanIDMask(LoggingConfiguration.CanChannel.CH1, Cnt))

                ' Standard IDs are padded to 3 hex digits and extended IDs to 8, e.g. 0x12 shows
                ' as "012" when standard and 0x123 as "00000123" when extended; PadLeft never
                ' truncates, so a wider value is shown whole.
                If Me._loggingConf.CANxReceiveFilterCanIDFormat(LoggingConfiguration.CanChannel.CH1, Cnt) = LoggingConfiguration.CanIdFormat.STANDARD Then
                    itemArray(2) = STR_STANDARD
                    itemArray(3) = itemArray(3).ToString.PadLeft(3, "0"c)
                    itemArray(4) = itemArray(4).ToString.PadLeft(3, "0"c)
                Else
                    itemArray(2) = STR_EXTENDED
                    itemArray(3) = itemArray(3).ToString.PadLeft(8, "0"c)
                    itemArray(4) = itemArray(4).ToString.PadLeft(8, "0"c)
                End If

                ' Overwrites the discard text set earlier for RECEIVE_DATA rows; only these rows
                ' carry a data-filter number, every other row shows "-".
                If Me._loggingConf.CANxReceiveFilterProcess(LoggingConfiguration.CanChannel.CH1, Cnt) = LoggingConfiguration.CanFilterReceive.RECEIVE_DATA Then
                    itemArray(1) = STR_RECEIVE_DATA
                    Select Case Me._loggingConf.CANxReceiveFilterCanDataFilter(LoggingConfiguration.CanChannel.CH1, Cnt)
                        Case LoggingConfiguration.CanDataFilter.FILTER_0
                            itemArray(5) = "0"
                        Case LoggingConfiguration.CanDataFilter.FILTER_1
                            itemArray(5) = "1"
                        Case LoggingConfiguration.CanDataFilter.FILTER_2
                            itemArray(5) = "2"
                        Case LoggingConfiguration.CanDataFilter.FILTER_3
                            itemArray(5) = "3"
                        Case LoggingConfiguration.CanDataFilter.FILTER_4
                            itemArray(5) = "4"
                        Case LoggingConfiguration.CanDataFilter.FILTER_5
                            itemArray(5) = "5"
                        Case LoggingConfiguration.CanDataFilter.FILTER_6
                            itemArray(5) = "6"
                        Case LoggingConfiguration.CanDataFilter.FILTER_7
                            itemArray(5) = "7"
                        ' A data-filter value outside FILTER_0 to FILTER_7 is shown as "-", the
                        ' same as a row with no data filter.
                        Case Else
                            itemArray(5) = "-"
                    End Select
                Else
                    itemArray(5) = "-"
                End If

                Me.dgvLoggingConfigurationCAN1ReceiveFilter.Rows.Add(itemArray)
            End If
        Next
        ' A monospaced font keeps the zero-padded hex IDs and masks aligned from row to row.
        Me.dgvLoggingConfigurationCAN1ReceiveFilter.Columns(3).DefaultCellStyle.Font = New Font("Courier New", 9)
        Me.dgvLoggingConfigurationCAN1ReceiveFilter.Columns(4).DefaultCellStyle.Font = New Font("Courier New", 9)

        'Data Filter
        For CntNo = 0 To 7
            ' A data filter with no conditions is skipped; the inner loop would run zero times
            ' anyway, since 0 To -1 is empty.
            If Me._loggingConf.CANxDataFilterCount(LoggingConfiguration.CanChannel.CH1, CntNo) = 0 Then
                Continue For
            End If
            ' Cnt is reused here as the condition index within data filter CntNo, one grid row per
            ' condition.
            For Cnt = 0 To Me._loggingConf.CANxDataFilterCount(LoggingConfiguration.CanChannel.CH1, CntNo) - 1
                ' Only UNDER and OVER use a second operand, taken from Data2 into slot 5; the
                ' other four operators leave slot 5 as a single space.
                Select Case Me._loggingConf.CANxDataFilterconditional(LoggingConfiguration.CanChannel.CH1, CntNo, Cnt)
                    Case LoggingConfiguration.conditionalexpression.MORE
                        itemArray02(0) = STR_MORE
                        itemArray02(5) = " "
                    Case LoggingConfiguration.conditionalexpression.LESS
                        itemArray02(0) = STR_LESS
                        itemArray02(5) = " "
                    Case LoggingConfiguration.conditionalexpression.UNDER
                        itemArray02(0) = STR_UNDER
                        ' The second operand is shown as 8 decimal digits, e.g. 1500 becomes
                        ' "00001500".
                        itemArray02(5) = String.Format("{0:D}", Me._loggingConf.CANxDataFilterData2(LoggingConfiguration.CanChannel.CH1, CntNo, Cnt))
                        itemArray02(5) = itemArray02(5).ToString.PadLeft(8, "0"c)
                    Case LoggingConfiguration.conditionalexpression.OVER
                        itemArray02(0) = STR_OVER
                        itemArray02(5) = String.Format("{0:D}", Me._loggingConf.CANxDataFilterData2(LoggingConfiguration.CanChannel.CH1, CntNo, Cnt))
                        itemArray02(5) = itemArray02(5).ToString.PadLeft(8, "0"c)
                    Case LoggingConfiguration.conditionalexpression.EQUAL
                        itemArray02(0) = STR_EQUAL
                        itemArray02(5) = " "
                    Case LoggingConfiguration.conditionalexpression.NOTEQUAL
                        itemArray02(0) = STR_NOTEQUAL
                        itemArray02(5) = " "
                End Select

                ' Padding to width 1 never changes a formatted number, since "{0:D}" always yields
                ' at least one digit; byte and bit therefore show as plain decimals, while size is
                ' padded to 2 digits, e.g. 8 becomes "08".
                itemArray02(1) = String.Format("{0:D}", Me._loggingConf.CANxDataFilterByte(LoggingConfiguration.CanChannel.CH1, CntNo, Cnt))
                itemArray02(1) = itemArray02(1).ToString.PadLeft(1, "0"c)
                itemArray02(2) = String.Format("{0:D}", Me._loggingConf.CANxDataFilterBit(LoggingConfiguration.CanChannel.CH1, CntNo, Cnt))
                itemArray02(2) = itemArray02(2).ToString.PadLeft(1, "0"c)
                itemArray02(3) = String.Format("{0:D}", Me._loggingConf.CANxDataFilterSize(LoggingConfiguration.CanChannel.CH1, CntNo, Cnt))
                itemArray02(3) = itemArray02(3).ToString.PadLeft(2, "0"c)
                ' The first operand gets the same 8-digit decimal padding as the second.
                itemArray02(4) = String.Format("{0:D}", Me._loggingConf.CANxDataFilterData1(LoggingConfiguration.CanChannel.CH1, CntNo, Cnt))
                itemArray02(4) = itemArray02(4).ToString.PadLeft(8, "0"c)

                ' Each data-filter number is matched against FILTER_0 to FILTER_7, and its rows go
                ' to the grid with suffix 01 to 08 respectively.
                Select Case CntNo
                    Case LoggingConfiguration.CanDataFilter.FILTER_0
                        Me.dgvLoggingConfigurationCAN1dataFilter01.Rows.Add(itemArray02)
                    Case LoggingConfiguration.CanDataFilter.FILTER_1
                        Me.dgvLoggingConfigurationCAN1dataFilter02.Rows.Add(itemArray02)
                    Case LoggingConfiguration.CanDataFilter.FILTER_2
                        Me.dgvLoggingConfigurationCAN1dataFilter03.Rows.Add(itemArray02)
                    Case LoggingConfiguration.CanDataFilter.FILTER_3
                        Me.dgvLoggingConfigurationCAN1dataFilter04.Rows.Add(itemArray02)
                    Case LoggingConfiguration.CanDataFilter.FILTER_4
                        Me.dgvLoggingConfigurationCAN1dataFilter05.Rows.Add(itemArray02)
                    Case LoggingConfiguration.CanDataFilter.FILTER_5
                        Me.dgvLoggingConfigurationCAN1dataFilter06.Rows.Add(itemArray02)
                    Case LoggingConfiguration.CanDataFilter.FILTER_6
                        Me.dgvLoggingConfigurationCAN1dataFilter07.Rows.Add(itemArray02)
                    Case LoggingConfiguration.CanDataFilter.FILTER_7
                        Me.dgvLoggingConfigurationCAN1dataFilter08.Rows.Add(itemArray02)
                End Select
            Next
        Next

    End Sub

    ''' <summary>
    ''' Fills the channel-1 send controls: the overall enable box, the send cycle text and one
    ''' send-grid row per defined message slot, after resetting the ID-format and DLC column lists.
    ''' </summary>
    Private Sub initCAN1SendItem()
        Dim p_data As String

        ' One slot per send column: 0 enable check, 1 ID format, 2 ID, 3 DLC, 4 data bytes; every
        ' slot is rewritten before each row is added.
        Dim itemArray(4) As Object

        'set list
        Me.clmLoggingConfigurationCAN1SendIDFormat.Items.Clear()
        Me.clmLoggingConfigurationCAN1SendIDFormat.Items.Add(STR_STANDARD)
        Me.clmLoggingConfigurationCAN1SendIDFormat.Items.Add(STR_EXTENDED)
        Me.clmLoggingConfigurationCAN1SendDLC.Items.Clear()

        ' The DLC list holds "0" to "8" as text, and the DLC cell is written with ToString, so
        ' each DLC from 0 to 8 matches one entry.
        For i As Integer = 0 To 8
            Me.clmLoggingConfigurationCAN1SendDLC.Items.Add(i.ToString)
        Next i

        Me.chkLoggingConfigurationCAN1SendEnable.Checked = Enable_DisableToBool(Me._loggingConf.CANxSendEnable(LoggingConfiguration.CanChannel.CH1))
        Me.txtLoggingConfigurationCAN1SendCycle.Text = PropertyValueToString(Me._loggingConf.CANxSendCycle(LoggingConfiguration.CanChannel.CH1))

        For i As Integer = 0 To 7

            ' Checks all 8 send slots and adds a row only where the enable state is not NULL.
            If Me._loggingConf.CANxSendItemEnable(LoggingConfiguration.CanChannel.CH1, i) <> LoggingConfiguration.En_Dis.NULL Then

                If Me._loggingConf.CANxSendItemEnable(LoggingConfiguration.CanChannel.CH1, i) = LoggingConfiguration.En_Dis.ENABLE Then
                    itemArray(0) = True
                Else
                    itemArray(0) = False
                End If

                ' The ID is formatted in hex like the receive-filter IDs: 3 digits for standard, 8
                ' for extended, never truncated.
                itemArray(2) = String.Format("{0:X}", Me._loggingConf.CANxSendCanID(LoggingConfiguration.CanChannel.CH1, i))

                If Me._loggingConf.CANxSendCanIDFormat(LoggingConfiguration.CanChannel.CH1, i) = LoggingConfiguration.CanIdFormat.STANDARD Then
                    itemArray(1) = STR_STANDARD
                    itemArray(2) = itemArray(2).ToString.PadLeft(3, "0"c)
                Else
                    itemArray(1) = STR_EXTENDED
                    itemArray(2) = itemArray(2).ToString.PadLeft(8, "0"c)
                End If

                ' The DLC is used both as the cell text and as the number of data bytes read
                ' below.
                itemArray(3) = Me._loggingConf.CANxSendDLC(LoggingConfiguration.CanChannel.CH1, i).ToString
                ' Cleared for each row because the variable outlives the loop; without this, each
                ' row would also show the bytes of the rows before it.
                p_data = ""
                For num As Integer = 0 To Me._loggingConf.CANxSendDLC(LoggingConfiguration.CanChannel.CH1, i) - 1
                    ' Each byte becomes two hex digits plus a space, and the trailing space is
                    ' trimmed, e.g. DLC 3 with bytes 1, 171, 16 gives "01 AB 10"; DLC 0 gives an
                    ' empty cell.
                    p_data &= String.Format("{0:X2}", Me._loggingConf.CANxSendData(LoggingConfiguration.CanChannel.CH1, i, num)) & " "
                Next
                itemArray(4) = p_data.Trim

                Me.dgvLoggingConfigurationCAN1Send.Rows.Add(itemArray)
            End If
        Next
        ' Monospaced font for the ID and data-byte columns so the hex text lines up.
        Me.dgvLoggingConfigurationCAN1Send.Columns(2).DefaultCellStyle.Font = New Font("Courier New", 9)
        Me.dgvLoggingConfigurationCAN1Send.Columns(4).DefaultCellStyle.Font = New Font("Courier New", 9)

    End Sub

    ''' <summary>
    ''' Sets the channel-2 logging controls: builds the baud, sample-point and ACK lists, then
    ''' checks the enable box and selects the entries matching _loggingConf.
    ''' </summary>
    Private Sub initCAN2LoggingItem()
        'set coboboxt list
        Me.cmbLoggingConfigurationCAN2LoggingBaud.Items.Clear()
        Me.cmbLoggingConfigurationCAN2LoggingBaud.Items.Add(STR_125K)
        Me.cmbLoggingConfigurationCAN2LoggingBaud.Items.Add(STR_250K)
        Me.cmbLoggingConfigurationCAN2LoggingBaud.Items.Add(STR_500K)
        Me.cmbLoggingConfigurationCAN2LoggingBaud.Items.Add(STR_1000K)
        Me.cmbLoggingConfigurationCAN2LoggingSamplePoint.Items.Clear()
        Me.cmbLoggingConfigurationCAN2LoggingSamplePoint.Items.Add(STR_60PER)
        Me.cmbLoggingConfigurationCAN2LoggingSamplePoint.Items.Add(STR_65PER)
        Me.cmbLoggingConfigurationCAN2LoggingSamplePoint.Items.Add(STR_70PER)
        Me.cmbLoggingConfigurationCAN2LoggingSamplePoint.Items.Add(STR_75PER)
        Me.cmbLoggingConfigurationCAN2LoggingSamplePoint.Items.Add(STR_80PER)
        Me.cmbLoggingConfigurationCAN2LoggingSamplePoint.Items.Add(STR_85PER)
        Me.cmbLoggingConfigurationCAN2LoggingReceiveACK.Items.Clear()
        Me.cmbLoggingConfigurationCAN2LoggingReceiveACK.Items.Add(STR_ACK_ON)
        Me.cmbLoggingConfigurationCAN2LoggingReceiveACK.Items.Add(STR_ACK_OFF)


        Me.chkLoggingConfigurationCAN2LoggingEnable.Checked = Enable_DisableToBool(Me._loggingConf(LoggingConfiguration.CanChannel.CH2))
        ' The selected index is the integer value of each setting, so the items above must be
        ' added in the same order as those values, e.g. a baud value of 2 selects STR_500K; a
        ' value of -1 clears the selection, and any value from the list's count up throws
        ' ArgumentOutOfRangeException.
        Me.cmbLoggingConfigurationCAN2LoggingBaud.SelectedIndex = CInt(Me._loggingConf.CANxBaudrate(LoggingConfiguration.CanChannel.CH2))
        Me.cmbLoggingConfigurationCAN2LoggingSamplePoint.SelectedIndex = CInt(Me._loggingConf.CANxSamplepoint(LoggingConfiguration.CanChannel.CH2))
        Me.cmbLoggingConfigurationCAN2LoggingReceiveACK.SelectedIndex = CInt(Me._loggingConf.CANxReceiveACK(LoggingConfiguration.CanChannel.CH2))


    End Sub

End Class
