''' <summary>
''' Holds one set of search criteria for CAN frame records: enum selectors whose ANY member is the
''' cleared value, an ID and eight data bytes with masks and input flags, and 23-byte binary plus
''' 15-entry string buffers laid out by the POS_ offsets. The constructor runs
''' clearAllSerachCondition, so every field starts defined, including each string slot. load copies
''' another instance through the same properties, field by field. SearchBin is the default property,
''' so cond(i) means cond.SearchBin(i).
''' </summary>
Public Class SearchCondition
    ''' <summary>
    ''' Byte offsets into a 23-byte record. The gap to the next offset gives two bytes for the flag,
    ''' eight for the timestamp, four for the ID and one for the DLC. With LOGBIN_SIZE 23, that
    ''' leaves eight data bytes at 15-22.
    ''' </summary>
    Public Const POS_FLAG As Integer = 0
    Public Const POS_TIMESTAMP As Integer = 2
    Public Const POS_CANID As Integer = 10
    Public Const POS_DLC As Integer = 14
    Public Const POS_DATA As Integer = 15

    Public Enum CAN_Channel
        CHANNEL1
        CHANNEL2
        ANY
    End Enum
    Public Enum CAN_ID_Format
        STANDARD
        EXTENDED
        ANY
    End Enum
    Public Enum TX_RX
        RX
        TX
        ANY
    End Enum
    Public Enum FrameType
        DATA
        REMOTE
        ERR
        ANY
    End Enum

    Private _Channel As CAN_Channel
    Private _CanIDFormat As CAN_ID_Format
    Private _CanIDInput As Boolean
    Private _CanIDMaskInput As Boolean
    Private _CanID As Integer
    Private _CanIDMask As Integer
    Private _TxRx As TX_RX
    Private _Type As FrameType
    Private _DataInput As Boolean
    Private _DataMaskInput As Boolean
    Private _DataLength As Integer
    Private _DataMaskLength As Integer
    ''' <summary>
    ''' Indices 0-7, one per data byte after POS_DATA; the lengths are held separately in DataLength
    ''' and DataMaskLength.
    ''' </summary>
    Private _Data(7) As Byte
    Private _DataMask(7) As Byte
    ''' <summary>
    ''' An upper bound of 22 gives 23 elements, one per record byte, the same size as LOGBIN_SIZE.
    ''' </summary>
    Private _SearchBin(22) As Byte
    Private _SearchMaskBin(22) As Byte
    ''' <summary>
    ''' An upper bound of POS_DATA - 1 gives 15 slots, indices 0-14, the positions before the data
    ''' area.
    ''' </summary>
    Private _SearchStr(POS_DATA - 1) As String
    Private _SearchMaskStr(POS_DATA - 1) As String


    Public Property Channel() As CAN_Channel
        Get
            Channel = _Channel
        End Get
        Set(ByVal Value As CAN_Channel)
            _Channel = Value
        End Set
    End Property
    Public Property CanIDFormat() As CAN_ID_Format
        Get
            CanIDFormat = _CanIDFormat
        End Get
        Set(ByVal Value As CAN_ID_Format)
            _CanIDFormat = Value
        End Set
    End Property
    Public Property CanIDInput() As Boolean
        Get
            CanIDInput = _CanIDInput
        End Get
        Set(ByVal Value As Boolean)
            _CanIDInput = Value
        End Set
    End Property
    Public Property CanIDMaskInput() As Boolean
        Get
            CanIDMaskInput = _CanIDMaskInput
        End Get
        Set(ByVal Value As Boolean)
            _CanIDMaskInput = Value
        End Set
    End Property
    Public Property CanID() As Integer
        Get
            CanID = _CanID
        End Get
        Set(ByVal Value As Integer)
            _CanID = Value
        End Set
    End Property
    Public Property CanIDMask() As Integer
        Get
            CanIDMask = _CanIDMask
        End Get
        Set(ByVal Value As Integer)
            _CanIDMask = Value
        End Set
    End Property
    Public Property TxRx() As TX_RX
        Get
            TxRx = _TxRx
        End Get
        Set(ByVal Value As TX_RX)
            _TxRx = Value
        End Set
    End Property
    Public Property Type() As FrameType
        Get
            Type = _Type
        End Get
        Set(ByVal Value As FrameType)
            _Type = Value
        End Set
    End Property
    Public Property DataInput() As Boolean
        Get
            DataInput = _DataInput
        End Get
        Set(ByVal Value As Boolean)
            _DataInput = Value
        End Set
    End Property
    Public Property DataMaskInput() As Boolean
        Get
            DataMaskInput = _DataMaskInput
        End Get
        Set(ByVal Value As Boolean)
            _DataMaskInput = Value
        End Set
    End Property
    Public Property DataLength() As Integer
        Get
            DataLength = _DataLength
        End Get
        Set(ByVal Value As Integer)
            _DataLength = Value
        End Set
    End Property
    Public Property DataMaskLength() As Integer
        Get
            DataMaskLength = _DataMaskLength
        End Get
        Set(ByVal Value As Integer)
            _DataMaskLength = Value
        End Set
    End Property
    ''' <summary>
    ''' Reads or writes _SearchBin(index). An index outside 0-22 raises IndexOutOfRangeException,
    ''' and each indexed property here does the same outside its own array bounds.
    ''' </summary>
    Default Public Property SearchBin(ByVal index As Integer) As Byte
        Get
            SearchBin = _SearchBin(index)
        End Get
        Set(ByVal Value As Byte)
            _SearchBin(index) = Value
        End Set
    End Property
    Public Property SearchMaskBin(ByVal index As Integer) As Byte
        Get
            SearchMaskBin = _SearchMaskBin(index)
        End Get
        Set(ByVal Value As Byte)
            _SearchMaskBin(index) = Value
        End Set
    End Property
    Public Property SearchStr(ByVal index As Integer) As String
        Get
            SearchStr = _SearchStr(index)
        End Get
        Set(ByVal Value As String)
            _SearchStr(index) = Value
        End Set
    End Property
    Public Property SearchMaskStr(ByVal index As Integer) As String
        Get
            SearchMaskStr = _SearchMaskStr(index)
        End Get
        Set(ByVal Value As String)
            _SearchMaskStr(index) = Value
        End Set
    End Property
    Public Property Data(ByVal index As Integer) As Byte
        Get
            Data = _Data(index)
        End Get
        Set(ByVal Value As Byte)
            _Data(index) = Value
        End Set
    End Property
    Public Property DataMask(ByVal index As Integer) As Byte
        Get
            DataMask = _DataMask(index)
        End Get
        Set(ByVal Value As Byte)
            _DataMask(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' Clearing here fills the string arrays with empty strings; without it their elements would
    ''' stay Nothing.
    ''' </summary>
    Public Sub New()
        clearAllSerachCondition()
    End Sub

    ''' <summary>
    ''' Sets every enum to ANY, numbers and bytes to zero, input flags to False and strings to "".
    ''' The loop bounds 7, 22 and POS_DATA - 1 must track the array declarations, and load repeats
    ''' the same bounds.
    ''' </summary>
    Public Sub clearAllSerachCondition()
        Dim i As Integer
        Channel = CAN_Channel.ANY
        CanIDFormat = CAN_ID_Format.ANY
        CanID = 0
        CanIDMask = 0
        CanIDInput = False
        CanIDMaskInput = False
        TxRx = TX_RX.ANY
        Type = FrameType.ANY
        DataInput = False
        DataMaskInput = False
        For i = 0 To 7
            Data(i) = 0
            DataMask(i) = 0
        Next
        DataLength = 0
        DataMaskLength = 0

        For i = 0 To 22
            SearchBin(i) = 0
            SearchMaskBin(i) = 0
        Next
        For i = 0 To POS_DATA - 1
            SearchStr(i) = ""
            SearchMaskStr(i) = ""
        Next
    End Sub

    ''' <summary>
    ''' Copies each field of source element by element, so later writes to either object's arrays
    ''' leave the other unchanged. A Nothing source fails on the first property read with
    ''' NullReferenceException.
    ''' </summary>
    Public Overloads Sub load(ByVal source As SearchCondition)
        Dim i As Integer
        Channel = source.Channel
        CanIDFormat = source.CanIDFormat
        CanID = source.CanID
        CanIDMask = source.CanIDMask
        CanIDInput = source.CanIDInput
        CanIDMaskInput = source.CanIDMaskInput
        TxRx = source.TxRx
        Type = source.Type
        DataInput = source.DataInput
        DataMaskInput = source.DataMaskInput
        For i = 0 To 7
            Data(i) = source.Data(i)
            DataMask(i) = source.DataMask(i)
        Next
        DataLength = source.DataLength
        DataMaskLength = source.DataMaskLength

        For i = 0 To 22
            SearchBin(i) = source.SearchBin(i)
            SearchMaskBin(i) = source.SearchMaskBin(i)
        Next
        For i = 0 To POS_DATA - 1
            SearchStr(i) = source.SearchStr(i)
            SearchMaskStr(i) = source.SearchMaskStr(i)
        Next
    End Sub
End Class
