''' <summary>
''' Decodes one fixed 23-byte CAN log record and turns it into a list view row. The record lives in
''' a single zeroed buffer that callers fill through the array reference returned by LogDataArray.
''' Each property re-reads its field from a fixed offset on every access, so nothing is cached. The
''' flag word at the start holds the channel, direction, frame type and error bits, and the ID word
''' holds the extended-format marker. getListViewItem combines these decoders into text columns and
''' falls back to an error row if the conversion throws.
''' </summary>
Public Class LogData

    Public Enum DatType
        TYPE_DATA
        TYPE_REMOTE
        TYPE_ERR
        TYPE_UNKNOWN
    End Enum

    ''' <summary>
    ''' The field sizes add up to exactly the buffer size: 2+8+4+1+8 = 23, so the data block ends at
    ''' index 22.
    ''' </summary>
    Private Const POS_FLAG As Integer = 0           ' 2 bytes
    Private Const POS_TIMESTAMP As Integer = 2      ' 8 bytes (int64)
    Private Const POS_CANID As Integer = 10         ' 4 bytes
    Private Const POS_DLC As Integer = 14           ' 1 byte
    Private Const POS_DATA As Integer = 15          ' 8 bytes
    ''' <summary>
    ''' These masks apply to the 16-bit flag word. The bit counts in the trailing remarks are
    ''' one-based, so BIT_DATATYPE covers zero-based bits 12 and 13.
    ''' </summary>
    Private Const BIT_ERRTYPE As UInt32 = &H7       ' lower 3 bits
    Private Const BIT_ERROR_PASSIVE As UInt32 = &H20    ' 6th bit
    Private Const BIT_BUSOFF As UInt32 = &H80       ' 8th bit
    Private Const BIT_TIMESTAMP As UInt32 = &H100   ' 9th bit
    Private Const BIT_CAN_CHANNEL As UInt32 = &H200 ' 10th bit
    Private Const BIT_TXRX As UInt32 = &H800        ' 12th bit
    Private Const BIT_DATATYPE As UInt32 = &H3000   ' 13 and 14 bits

    ' BIT_ERRTYPE possible values for ERR messages
    Private Const ERRTYPE_NONE1 As Integer = 0
    ''' <summary>
    ''' Codes 3, 4 and 5 have no constant and decode as ERR_UNKNOWN in ErrorType.
    ''' </summary>
    Private Const ERRTYPE_STUFF As Integer = 1
    Private Const ERRTYPE_FORM As Integer = 2
    Private Const ERRTYPE_CRC As Integer = 6
    Private Const ERRTYPE_NONE2 As Integer = 7

    ' BIT_DATATYPE possible values
    Private Const DATATYPE_DATA As Integer = &H0
    ''' <summary>
    ''' The values are already shifted into place, so they compare directly with flags And
    ''' BIT_DATATYPE. The leftover combination &amp;H3000 decodes as TYPE_UNKNOWN.
    ''' </summary>
    Private Const DATATYPE_REMOTE As Integer = &H1000
    Private Const DATATYPE_ERROR As Integer = &H2000

    Public Enum ErrType
        ERR_NONE
        ERR_STUFF
        ERR_FORM
        ERR_CRC
        ERR_PASSIVE
        ERR_BUSOFF
        ERR_UNKNOWN
    End Enum

    Public Enum IdFormat
        STANDARD
        EXTENDED
    End Enum

    Public Enum Channel
        Ch1
        Ch2
    End Enum

    Public Enum TxRx
        Rx
        Tx
    End Enum


    ''' <summary>
    ''' An upper bound of 22 gives 23 bytes, matching the offsets above.
    ''' </summary>
    Private _bytData(22) As Byte

    Public Sub New()
        Array.Clear(_bytData, 0, _bytData.Length)
    End Sub

    ''' <summary>
    ''' Returns the live buffer rather than a copy, so writes through it change what every property
    ''' reports. No other member loads a record.
    ''' </summary>
    Public ReadOnly Property LogDataArray() As Byte()
        Get
            If _bytData Is Nothing Then
                Return Nothing
            Else
                Return _bytData
            End If
        End Get
    End Property

    Public ReadOnly Property CanId() As Integer
        Get
            ' BitConverter uses the platform byte order, little-endian on usual PCs, so bytes
            ' 10..13 holding 23 01 00 80 read as 0x80000123.
            Dim uiID As UInt32 = BitConverter.ToUInt32(LogDataArray, POS_CANID)
            ' remove bit31 -> only needed for sending messages from PC
            If (uiID And &H80000000UI) = &H80000000UI Then
                ' Continuing the example, 0x80000123 becomes 0x123 = 291. IDs without bit 31 pass
                ' through unchanged.
                uiID = uiID And (&H7FFFFFFFUI)
            End If
            Return CInt(uiID)
        End Get
    End Property

    Public ReadOnly Property Timestamp() As Long
        Get
            Dim uiTimestamp As Long = BitConverter.ToInt64(LogDataArray, POS_TIMESTAMP)
            Return uiTimestamp
        End Get
    End Property

    ''' <summary>
    ''' The raw byte is returned without clamping. getListViewItem is what limits the data columns
    ''' to eight.
    ''' </summary>
    Public ReadOnly Property DLC() As Integer
        Get
            Return LogDataArray(POS_DLC)
        End Get
    End Property

    Public ReadOnly Property Data() As Byte()        ' 8 bytes
        Get
            ' Bytes 15..22 are copied into a fresh array on each call, so changing the result
            ' leaves the record untouched.
            Dim bytResult(7) As Byte
            For i As Integer = 0 To 7
                bytResult(i) = LogDataArray(POS_DATA + i)
            Next
            Return bytResult
        End Get
    End Property

    Public ReadOnly Property CanIdFormat() As IdFormat
        Get
            Dim uiID As UInt32 = BitConverter.ToUInt32(LogDataArray, POS_CANID)
            If (uiID And &H80000000UI) = &H80000000UI Then
                Return IdFormat.EXTENDED
            End If
            Return IdFormat.STANDARD
        End Get
    End Property

    Public ReadOnly Property CanChannel() As Channel
        Get
            ' The 16-bit flag word is widened to UInt32 so the UInt32 masks can apply directly.
            Dim uiFlags As UInt32 = BitConverter.ToUInt16(LogDataArray, POS_FLAG)
            If (uiFlags And BIT_CAN_CHANNEL) = BIT_CAN_CHANNEL Then
                Return Channel.Ch2
            End If
            Return Channel.Ch1
        End Get
    End Property

    Public ReadOnly Property Tx_Rx() As TxRx
        Get
            Dim uiFlags As UInt32 = BitConverter.ToUInt16(LogDataArray, POS_FLAG)
            If (uiFlags And BIT_TXRX) = BIT_TXRX Then
                Return TxRx.Tx
            End If
            Return TxRx.Rx
        End Get
    End Property

    Public ReadOnly Property ErrorType() As ErrType
        Get
            Dim uiFlags As UInt32 = BitConverter.ToUInt16(LogDataArray, POS_FLAG)

            ' check for valid error type
            Select Case uiFlags And BIT_ERRTYPE
                ' Only codes 0 and 7 go on to the state checks. Any frame-error code returns at
                ' once, so a CRC code with the bus-off bit set still reports ERR_CRC.
                Case (ERRTYPE_NONE1), (ERRTYPE_NONE2) : ' ok
                Case (ERRTYPE_STUFF) : Return ErrType.ERR_STUFF
                Case (ERRTYPE_FORM) : Return ErrType.ERR_FORM
                Case (ERRTYPE_CRC) : Return ErrType.ERR_CRC
                Case Else : Return ErrType.ERR_UNKNOWN
            End Select

            ' check for active/passive
            If (uiFlags And BIT_ERROR_PASSIVE) = BIT_ERROR_PASSIVE Then
                ' Passive is tested before bus-off, so flags 0x00A0 (both bits set, code 0) give
                ' ERR_PASSIVE.
                Return ErrType.ERR_PASSIVE
            End If

            ' check for bus off
            If (uiFlags And BIT_BUSOFF) = BIT_BUSOFF Then
                Return ErrType.ERR_BUSOFF
            End If

            ' return error NONE
            Return ErrType.ERR_NONE
        End Get
    End Property

    Public ReadOnly Property DataType() As DatType
        Get
            Dim uiFlags As UInt32 = BitConverter.ToUInt16(LogDataArray, POS_FLAG)
            ' Example: flags 0x1200 mask to 0x1000, which gives TYPE_REMOTE, while bit 0x200
            ' separately marks channel 2.
            Dim uiDatType As UInt32 = uiFlags And BIT_DATATYPE
            If (uiDatType = DATATYPE_DATA) Then
                Return DatType.TYPE_DATA
            End If
            If (uiDatType = DATATYPE_REMOTE) Then
                Return DatType.TYPE_REMOTE
            End If
            If (uiDatType = DATATYPE_ERROR) Then
                Return DatType.TYPE_ERR
            End If
            Return DatType.TYPE_UNKNOWN
        End Get
    End Property

    ''' <summary>
    ''' Builds 15 columns: the timestamp as item text, then channel, type, ID, Tx/Rx, length, eight
    ''' data bytes and the error flag. strData stays empty on success and serves as the failure
    ''' marker.
    ''' </summary>
    Public Function getListViewItem() As ListViewItem

        Dim strFlag As String = ""
        Dim strChannel As String = ""
        Dim strData As String = ""
        Dim strTxRx As String = ""
        Dim strTimestamp As String = ""
        Dim strType As String = ""
        Dim strID As String = ""
        Dim strLength As String = ""
        Dim strDataByte(7) As String
        Dim iItemIdx As Integer
        Dim lstViewItem As New ListViewItem

        Try
            Select Case Me.ErrorType
                Case ErrType.ERR_NONE : strFlag = ""
                Case ErrType.ERR_FORM : strFlag = "F"
                Case ErrType.ERR_STUFF : strFlag = "S"
                Case ErrType.ERR_CRC : strFlag = "C"
                Case ErrType.ERR_BUSOFF : strFlag = "B"
                Case ErrType.ERR_PASSIVE : strFlag = "E"
                Case Else : strFlag = "U"
            End Select

            If Me.CanChannel = LogData.Channel.Ch1 Then
                strChannel = "1"
            Else
                strChannel = "2"
            End If

            If Me.Tx_Rx = LogData.TxRx.Tx Then
                strTxRx = "T"
            Else
                strTxRx = "R"
            End If

            ' Pads to 16 decimal digits, so 12345 becomes 0000000000012345.
            strTimestamp = Me.Timestamp.ToString.PadLeft(16, "0"c)

            If Me.CanIdFormat = LogData.IdFormat.EXTENDED Then
                strID = String.Format("{0:X8}", Me.CanId)
            Else
                ' Standard IDs keep only the low 11 bits but still show as eight hex digits, so
                ' 0x123 gives 00000123.
                strID = String.Format("{0:X8}", Me.CanId And &H7FF)
            End If

            ' Only data frames are labelled by ID format (X or S). Remote and error frames ignore
            ' the format.
            Select Case Me.DataType
                Case DatType.TYPE_DATA
                    If Me.CanIdFormat = LogData.IdFormat.EXTENDED Then
                        strType = "X"
                    Else
                        strType = "S"
                    End If
                Case DatType.TYPE_REMOTE : strType = "R"
                Case DatType.TYPE_ERR : strType = "E"
                Case Else : strType = "U"
            End Select
            ' Pads to two digits, so a DLC of 8 shows as 08.
            strLength = Me.DLC.ToString.PadLeft(2, "0"c)
            ' All eight bytes are formatted whatever the DLC is. Which of them are shown is
            ' decided when the row is assembled.
            For i As Integer = 0 To 7
                strDataByte(i) = String.Format("{0:X2}", Me.Data(i))
            Next
        Catch ex As Exception
            ' Any exception replaces the whole row with this message, and strings that were
            ' already filled are dropped.
            strData = "140:Log Data Convert Error."
        End Try

        If strData.Length = 0 Then
            lstViewItem.Text = strTimestamp
            lstViewItem.SubItems.Add(strChannel)
            lstViewItem.SubItems.Add(strType)
            lstViewItem.SubItems.Add(strID)
            lstViewItem.SubItems.Add(strTxRx)
            lstViewItem.SubItems.Add(strLength)
            ' Together the two loops always add eight data columns. A DLC of 3 adds three bytes
            ' and five blanks. A DLC above 8 adds eight bytes, and the second loop then runs zero
            ' times.
            For i As Integer = 0 To Math.Min(Me.DLC, 8) - 1
                lstViewItem.SubItems.Add(strDataByte(i))
            Next
            For j As Integer = Me.DLC To 7
                lstViewItem.SubItems.Add("  ")
            Next
            lstViewItem.SubItems.Add(strFlag)
        Else
            lstViewItem.Text = strData
            ' Fourteen empty subitems keep the error row as wide as a normal row.
            For iItemIdx = 0 To 13
                lstViewItem.SubItems.Add("")
            Next
        End If

        Return lstViewItem

    End Function

End Class
