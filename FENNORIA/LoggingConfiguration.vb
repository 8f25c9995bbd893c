''' <summary>
''' Settings for two CAN channels, plus trigger, sleep and log-file options; channel index 0 is
''' CAN1. Enum values are stored as ordinals, and those ordinals are the numbers in the
''' configuration text, so reordering any public enum changes how saved files read.
''' </summary>
Public Class LoggingConfiguration

    ''' <summary>
    ''' CAN_CHANNEL_MAX sizes the first dimension of every per-channel array and bounds the channel
    ''' loops in the header builder, clearAllLoggingConfiguration and load. The text writer and
    ''' reader do not follow it. The writer loops over 0 To 1, and the reader knows only the [CAN1]
    ''' and [CAN2] headers, which it maps to indices 0 and 1. Raising this value alone would
    ''' therefore not let a third channel be saved or read back.
    ''' </summary>
    Public Const CAN_CHANNEL_MAX As Integer = 2
    ''' <summary>
    ''' Sixteen receive-filter slots per channel; setFromString_CANxFilter_d refuses a Filter_d line
    ''' once that channel's counter reaches this value. The same constant is passed as the numeric
    ''' base to Convert.ToInt32 and Convert.ToByte when hex IDs, masks and send bytes are read.
    ''' Changing it would also change how those fields are parsed.
    ''' </summary>
    Public Const RECEIVE_FILTER_ITEM_MAX As Integer = 16
    ''' <summary>
    ''' Eight data-filter slots per channel. The reader counts data_filter lines against this limit,
    ''' empty lines included. The Filter_d sixth field is accepted only in 0..7, the same range as
    ''' these slot indices.
    ''' </summary>
    Public Const RECEIVEDATA_FILTER_ITEM_MAX As Integer = 8
    ''' <summary>
    ''' Up to four conditions, or pages, per data-filter slot. The writer's and header's valid-count
    ''' tests and the reader's accepted field counts use the literal 4, not this constant, so all of
    ''' those places must change together with it.
    ''' </summary>
    Public Const RECEIVEDATA_FILTER_PAGE_MAX As Integer = 4
    ''' <summary>
    ''' Eight send slots per channel; a ninth Send_d line in one channel section is refused. The
    ''' reader's DLC upper bound is the literal 8 rather than this constant, and this constant also
    ''' sizes the data-byte dimension.
    ''' </summary>
    Public Const SEND_ITEM_MAX As Integer = 8

    ''' <summary>
    ''' NULL (-1) marks a slot that holds no item. The reader accepts only 0 and 1 here.
    ''' </summary>
    Public Enum En_Dis
        ''' <summary>
        ''' DISABLE (0) and ENABLE (1) are the numbers the writer puts on every Enable-style line
        ''' and in the first field of Filter_d and Send_d items, for example Filter_Enable '0' for a
        ''' channel whose filtering is off.
        ''' </summary>
        DISABLE
        ENABLE
        NULL = -1
    End Enum

    ''' <summary>
    ''' CanBaud ordinals 0..3 are what a Baudrate line carries. The cleared default BAUD500K is
    ''' written as Baudrate '2', and the header turns it into "500Kbps".
    ''' </summary>
    Public Enum CanBaud
        BAUD125K
        BAUD250K
        BAUD500K
        BAUD1000K
    End Enum

    ''' <summary>
    ''' CanSample ordinals 0..5 travel as the Samplepoint number. The cleared default
    ''' SAMPLE85PERCENT is ordinal 5, the highest value setFromString_CANxSamplePoint accepts, and
    ''' the header prints it as "85%".
    ''' </summary>
    Public Enum CanSample
        SAMPLE60PERCENT
        SAMPLE65PERCENT
        SAMPLE70PERCENT
        SAMPLE75PERCENT
        SAMPLE80PERCENT
        SAMPLE85PERCENT
    End Enum

    ''' <summary>
    ''' ACK_ON is 0 and ACK_OFF is 1, so Receive_Ack '1' in a saved file means off; clearing sets
    ''' ACK_OFF. The header string does not show this setting at all.
    ''' </summary>
    Public Enum CanAck
        ACK_ON
        ACK_OFF
    End Enum

    ''' <summary>
    ''' The reader accepts process values 0..2. The writer chooses the Filter_d layout from this
    ''' value: only RECEIVE_DATA (2) adds the sixth field, the data-filter number, after the mask.
    ''' </summary>
    Public Enum CanFilterReceive
        RECEIVE
        DISCARD
        RECEIVE_DATA
    End Enum

    ''' <summary>
    ''' The format picks two things. It sets the hex width the writer uses, at least three digits
    ''' for STANDARD and eight for EXTENDED. It also picks which FENNORIA_Shared check the reader
    ''' applies to IDs and masks: isStdCanId for STANDARD (0) and isExtCanId for EXTENDED (1).
    ''' </summary>
    Public Enum CanIdFormat
        STANDARD
        EXTENDED
    End Enum

    ''' <summary>
    ''' The reader stores the sixth Filter_d field by a direct cast, so FILTER_k has the numeric
    ''' value k. These are the same numbers as a channel's data-filter slot indices, and the writer
    ''' prints that number after the mask.
    ''' </summary>
    Public Enum CanDataFilter
        FILTER_0
        FILTER_1
        FILTER_2
        FILTER_3
        FILTER_4
        FILTER_5
        FILTER_6
        FILTER_7
        ''' <summary>
        ''' NULL (-1) means no data filter is assigned. The reader accepts FILTER_0..FILTER_7 only.
        ''' </summary>
        NULL = -1
    End Enum

    ''' <summary>
    ''' UNDER and OVER (2 and 3) take two values and the others take one. Both writers and the
    ''' reader rely on this.
    ''' </summary>
    Public Enum conditionalexpression
        ''' <summary>
        ''' Clearing sets every condition page to MORE (0). A page at or beyond its slot's count
        ''' still reads as MORE through the property, but only pages below the count are written or
        ''' shown.
        ''' </summary>
        MORE
        LESS
        UNDER
        OVER
        EQUAL
        NOTEQUAL
    End Enum

    ''' <summary>
    ''' CH1 = 0 and CH2 = 1 equal the array channel indices. Start_Trg and End_Trg therefore store
    ''' the parsed 0 or 1 directly as the trigger channel, and the header prints them as CAN1 and
    ''' CAN2.
    ''' </summary>
    Public Enum CanChannel
        CH1
        CH2
    End Enum

    ''' <summary>
    ''' Start/End takes one value, 0..5. The member names overlap with S_Condition_TrigIN and
    ''' E_Condition_TrigIN, but the numbers differ: ACC_EDGE is 2 here and 0 there. Casting a value
    ''' from one of these enums to another by number changes its meaning.
    ''' </summary>
    Public Enum S_E_Trigger
        NONE
        EXTKEY
        ACC_EDGE
        ACC_LEVEL
        TRG_EDGE
        TRG_LEVEL
    End Enum

    ''' <summary>
    ''' S_Condition is the mode number at the front of a Start_Trg line, 0, 1 or 2. The writer
    ''' selects the trailing fields from it, and the header prints one label per mode.
    ''' </summary>
    Public Enum S_Condition
        EXTKEY
        TRIGGER_IN
        CAN_RECEIVE
    End Enum

    Public Enum S_Condition_TrigIN
        ACC_EDGE
        ACC_LEVEL
        TRG_EDGE
        TRG_LEVEL
    End Enum

    ''' <summary>
    ''' E_Condition repeats the three start modes with the same numbers and adds TIME as 3, whose
    ''' number lives in EndConditionTime. Only End_Trg accepts mode 3.
    ''' </summary>
    Public Enum E_Condition
        EXTKEY
        TRIGGER_IN
        CAN_RECEIVE
        TIME
    End Enum

    Public Enum E_Condition_TrigIN
        ACC_EDGE
        ACC_LEVEL
        TRG_EDGE
        TRG_LEVEL
    End Enum

    ''' <summary>
    ''' TrigOut ordinals 0..3 travel on the Trgout line. The header string does not show this
    ''' setting.
    ''' </summary>
    Public Enum TrigOut
        NONE
        HI_LO
        ACC_IN
        TRG_IN
    End Enum

    ''' <summary>
    ''' Logfile_Split ordinals 0..6 travel on the File_Split line. The cleared default LINE_50000 is
    ''' ordinal 6, the reader's upper bound. Neither this setting nor the save mode appears in the
    ''' header string.
    ''' </summary>
    Public Enum Logfile_Split
        SIZE_256K
        SIZE_512K
        SIZE_1M
        SIZE_2M
        LINE_10000
        LINE_30000
        LINE_50000
    End Enum

    ''' <summary>
    ''' CREATENEW (0) is the cleared default; FileSaveMode accepts only 0 and 1.
    ''' </summary>
    Public Enum Logfile_SaveMode
        CREATENEW
        APPEND
    End Enum

#Region "Logging Conf"

    ''' <summary>
    ''' Upper bounds are MAX - 1 because VB array bounds are inclusive, giving exactly MAX elements.
    ''' </summary>
    Private _CANxEnable(CAN_CHANNEL_MAX - 1) As En_Dis
    Private _CANxBaudrate(CAN_CHANNEL_MAX - 1) As CanBaud
    Private _CANxSamplepoint(CAN_CHANNEL_MAX - 1) As CanSample
    ''' <summary>
    ''' SendCycle is stored and written as a plain decimal; nothing in this class converts it to a
    ''' unit. The header shows it as Send_Cycle_CANn followed by the value, and only when sending is
    ''' enabled for that channel.
    ''' </summary>
    Private _CANxSendCycle(CAN_CHANNEL_MAX - 1) As Integer

    Private _CANxReceiveACK(CAN_CHANNEL_MAX - 1) As CanAck
    Private _CANxReceiveFilterEnable(CAN_CHANNEL_MAX - 1) As En_Dis
    ''' <summary>
    ''' Item arrays are indexed by channel and slot. The reader fills slots from 0 in the order the
    ''' Filter_d lines appear, so a slot number is a position within its channel's lines, not a
    ''' value taken from the file.
    ''' </summary>
    Private _CANxReceiveFilterItemEnable(CAN_CHANNEL_MAX - 1, RECEIVE_FILTER_ITEM_MAX - 1) As En_Dis
    Private _CANxReceiveFilterProcess(CAN_CHANNEL_MAX - 1, RECEIVE_FILTER_ITEM_MAX - 1) As CanFilterReceive
    Private _CANxReceiveFilterCanIDFormat(CAN_CHANNEL_MAX - 1, RECEIVE_FILTER_ITEM_MAX - 1) As CanIdFormat
    ''' <summary>
    ''' IDs and masks are plain Integers. The ID format changes only how they are written (X3 or X8)
    ''' and which check the reader applies, not how they are stored.
    ''' </summary>
    Private _CANxReceiveFilterCanID(CAN_CHANNEL_MAX - 1, RECEIVE_FILTER_ITEM_MAX - 1) As Integer
    Private _CANxReceiveFilterCanIDMask(CAN_CHANNEL_MAX - 1, RECEIVE_FILTER_ITEM_MAX - 1) As Integer

    Private _CANxReceiveFilterCanDataFilter(CAN_CHANNEL_MAX - 1, RECEIVE_FILTER_ITEM_MAX - 1) As CanDataFilter
    ''' <summary>
    ''' One count per data-filter slot; only 1..4 marks a slot as in use.
    ''' </summary>
    Private _CANxDataFilterCount(CAN_CHANNEL_MAX - 1, RECEIVEDATA_FILTER_ITEM_MAX - 1) As Integer
    ''' <summary>
    ''' Condition arrays are indexed by channel, slot and page. The page index runs 0..3 and pairs
    ''' with the slot's entry in _CANxDataFilterCount, which says how many pages of that slot are in
    ''' use.
    ''' </summary>
    Private _CANxDataFilterconditional(CAN_CHANNEL_MAX - 1, RECEIVEDATA_FILTER_ITEM_MAX - 1, RECEIVEDATA_FILTER_PAGE_MAX - 1) As conditionalexpression
    Private _CANxDataFilterByte(CAN_CHANNEL_MAX - 1, RECEIVEDATA_FILTER_ITEM_MAX - 1, RECEIVEDATA_FILTER_PAGE_MAX - 1) As Integer
    Private _CANxDataFilterBit(CAN_CHANNEL_MAX - 1, RECEIVEDATA_FILTER_ITEM_MAX - 1, RECEIVEDATA_FILTER_PAGE_MAX - 1) As Integer
    Private _CANxDataFilterSize(CAN_CHANNEL_MAX - 1, RECEIVEDATA_FILTER_ITEM_MAX - 1, RECEIVEDATA_FILTER_PAGE_MAX - 1) As Integer
    ''' <summary>
    ''' Data1 and Data2 are Long. The reader parses them with Convert.ToInt64 in decimal, and the
    ''' writer pads them to ten digits with D10.
    ''' </summary>
    Private _CANxDataFilterData1(CAN_CHANNEL_MAX - 1, RECEIVEDATA_FILTER_ITEM_MAX - 1, RECEIVEDATA_FILTER_PAGE_MAX - 1) As Long
    Private _CANxDataFilterData2(CAN_CHANNEL_MAX - 1, RECEIVEDATA_FILTER_ITEM_MAX - 1, RECEIVEDATA_FILTER_PAGE_MAX - 1) As Long

    Private _CANxSendEnable(CAN_CHANNEL_MAX - 1) As En_Dis
    ''' <summary>
    ''' Send slots follow the receive-filter layout. Slot order is line order, NULL marks an empty
    ''' slot, and the writer skips NULL slots, so empty slots never reach the text.
    ''' </summary>
    Private _CANxSendItemEnable(CAN_CHANNEL_MAX - 1, SEND_ITEM_MAX - 1) As En_Dis
    Private _CANxSendCanIDFormat(CAN_CHANNEL_MAX - 1, SEND_ITEM_MAX - 1) As CanIdFormat
    Private _CANxSendCanID(CAN_CHANNEL_MAX - 1, SEND_ITEM_MAX - 1) As Integer
    ''' <summary>
    ''' The DLC also tells the writer and the header how many entries of the data-byte array to
    ''' emit. Bytes at or beyond the DLC stay stored but appear in neither string.
    ''' </summary>
    Private _CANxSendDLC(CAN_CHANNEL_MAX - 1, SEND_ITEM_MAX - 1) As Integer
    ''' <summary>
    ''' The third dimension is the data byte position 0..7. It reuses SEND_ITEM_MAX, which equals
    ''' the maximum DLC of 8.
    ''' </summary>
    Private _CANxSendData(CAN_CHANNEL_MAX - 1, SEND_ITEM_MAX - 1, SEND_ITEM_MAX - 1) As Byte

    ''' <summary>
    ''' Trigger settings are single values written under [TRG]. Channel, format, ID and TriggerIN
    ''' matter only for one StartCondition mode each. The writer leaves them out in other modes, so
    ''' after a reload they keep their cleared values.
    ''' </summary>
    Private _StartEndTrigger As S_E_Trigger
    Private _StartCondition As S_Condition
    Private _StartConditionCanChannel As CanChannel
    Private _StartConditionCanIDFormat As CanIdFormat
    Private _StartConditionCanID As Integer
    Private _StartConditionTriggerIN As S_Condition_TrigIN
    ''' <summary>
    ''' The end group follows the start group, plus EndConditionTime, which is written only when
    ''' EndCondition is TIME and otherwise stays at its cleared value after a reload.
    ''' </summary>
    Private _EndCondition As E_Condition
    Private _EndConditionCanChannel As CanChannel
    Private _EndConditionCanIDFormat As CanIdFormat
    Private _EndConditionCanID As Integer
    Private _EndConditionTriggerIN As E_Condition_TrigIN
    Private _EndConditionTime As Integer
    ''' <summary>
    ''' StartBefore, NoiseFilter and CycleSampling are plain Integers. Only the reader gives them
    ''' ranges (0..5, 1..200 and 0..5), and the header string shows none of them.
    ''' </summary>
    Private _StartBefore As Integer
    Private _NoiseFilter As Integer
    Private _TriggerOut As TrigOut
    Private _CycleSampling As Integer
    ''' <summary>
    ''' Sleep settings are written under [SLEEP]. SleepEnable is read through the same "Enable" key
    ''' as the channel enables, and the current section decides which field receives the value.
    ''' </summary>
    Private _SleepEnable As En_Dis
    Private _SleepTime As Integer
    Private _LogfileSplit As Logfile_Split
    Private _LogfileSaveMode As Logfile_SaveMode

    ''' <summary>
    ''' Which section header was seen last. Each setFromString_ handler accepts only the states its
    ''' key belongs to.
    ''' </summary>
    Private Enum LoggingConfStringState
        ''' <summary>
        ''' STATE_NONE is the state before any header. No handler accepts it, so an item line placed
        ''' before the first header fails.
        ''' </summary>
        STATE_NONE
        STATE_CAN1
        STATE_CAN2
        STATE_TRG
        STATE_SLEEP
        STATE_SAVE
        STATE_END
    End Enum

#Region "LoggingConf Dataitem String"

    ''' <summary>
    ''' A header line must contain nothing else. The reader treats a line as a header only when
    ''' splitting it at spaces gives exactly one token, and then compares that token with these
    ''' constants.
    ''' </summary>
    Private Const STR_CAN1 As String = "[CAN1]"
    Private Const STR_CAN2 As String = "[CAN2]"
    Private Const STR_TRG As String = "[TRG]"
    Private Const STR_SLEEP As String = "[SLEEP]"
    Private Const STR_SAVE As String = "[SAVE]"
    Private Const STR_END As String = "[END]"

    ''' <summary>
    ''' Item lines are the key, one space, then the value in apostrophes. The reader splits each
    ''' line at spaces, so a key, like a value, must not contain a space.
    ''' </summary>
    Private Const STR_ENABLE As String = "Enable"
    Private Const STR_BAUDRATE As String = "Baudrate"
    Private Const STR_SAMPLEPOINT As String = "Samplepoint"
    Private Const STR_RECEIVE_ACK As String = "Receive_Ack"
    Private Const STR_SENDCYCLE As String = "SendCycle"

    Private Const STR_FILTER_ENABLE As String = "Filter_Enable"
    Private Const STR_FILTER_D As String = "Filter_d"
    Private Const STR_DATA_FILTER As String = "data_filter"
    Private Const STR_SEND_ENABLE As String = "Send_Enable"
    Private Const STR_SEND_D As String = "Send_d"

    Private Const STR_START_END As String = "Start/End"
    Private Const STR_START_TRG As String = "Start_Trg"
    Private Const STR_BEFORE As String = "Before"
    Private Const STR_END_TRG As String = "End_Trg"
    Private Const STR_TRGIN_FILTER As String = "Trgin_Filter"
    Private Const STR_TRGOUT As String = "Trgout"
    Private Const STR_CYCLEPOINT As String = "Cycle_point"
    ''' <summary>
    ''' "Time" is accepted only in the [SLEEP] state. The end-trigger time travels inside the
    ''' End_Trg value instead, never on a line of its own.
    ''' </summary>
    Private Const STR_SLEEPTIME As String = "Time"
    Private Const STR_FILESPLIT As String = "File_Split"
    Private Const STR_FILESAVEMODE As String = "FileSaveMode"

#End Region


#Region "Get/Set"


    ''' <summary>
    ''' Default makes this the indexer: for a LoggingConfiguration c, c(0) is CAN1's enable state.
    ''' Indices are not range-checked here, so an out-of-range channel throws from the array access.
    ''' </summary>
    Default Public Property CANxEnable(ByVal channel As Integer) As En_Dis
        Get
            Return _CANxEnable(channel)
        End Get
        Set(ByVal value As En_Dis)
            _CANxEnable(channel) = value
        End Set
    End Property

    ''' <summary>
    ''' Like every property in this region, these accessors store whatever they are given without
    ''' range checks. The limits live only in the setFromString_ handlers, so a value set here can
    ''' produce text that setLoggingConfigurationFromString then rejects.
    ''' </summary>
    Public Property CANxBaudrate(ByVal channel As Integer) As CanBaud
        Get
            Return _CANxBaudrate(channel)
        End Get
        Set(ByVal value As CanBaud)
            _CANxBaudrate(channel) = value
        End Set
    End Property

    Public Property CANxSamplepoint(ByVal channel As Integer) As CanSample
        Get
            Return _CANxSamplepoint(channel)
        End Get
        Set(ByVal value As CanSample)
            _CANxSamplepoint(channel) = value
        End Set
    End Property

    Public Property CANxSendCycle(ByVal channel As Integer) As Integer
        Get
            Return _CANxSendCycle(channel)
        End Get
        Set(ByVal value As Integer)
            _CANxSendCycle(channel) = value
        End Set
    End Property

    Public Property CANxReceiveACK(ByVal channel As Integer) As CanAck
        Get
            Return _CANxReceiveACK(channel)
        End Get
        Set(ByVal value As CanAck)
            _CANxReceiveACK(channel) = value
        End Set
    End Property

    Public Property CANxReceiveFilterEnable(ByVal channel As Integer) As En_Dis
        Get
            Return _CANxReceiveFilterEnable(channel)
        End Get
        Set(ByVal value As En_Dis)
            _CANxReceiveFilterEnable(channel) = value
        End Set
    End Property

    Public Property CANxReceiveFilterItemEnable(ByVal channel As Integer, ByVal index As Integer) As En_Dis
        Get
            Return _CANxReceiveFilterItemEnable(channel, index)
        End Get
        Set(ByVal value As En_Dis)
            _CANxReceiveFilterItemEnable(channel, index) = value
        End Set
    End Property

    Public Property CANxReceiveFilterProcess(ByVal channel As Integer, ByVal index As Integer) As CanFilterReceive
        Get
            Return _CANxReceiveFilterProcess(channel, index)
        End Get
        Set(ByVal value As CanFilterReceive)
            _CANxReceiveFilterProcess(channel, index) = value
        End Set
    End Property

    Public Property CANxReceiveFilterCanIDFormat(ByVal channel As Integer, ByVal index As Integer) As CanIdFormat
        Get
            Return _CANxReceiveFilterCanIDFormat(channel, index)
        End Get
        Set(ByVal value As CanIdFormat)
            _CANxReceiveFilterCanIDFormat(channel, index) = value
        End Set
    End Property

    Public Property CANxReceiveFilterCanID(ByVal channel As Integer, ByVal index As Integer) As Integer
        Get
            Return _CANxReceiveFilterCanID(channel, index)
        End Get
        Set(ByVal value As Integer)
            _CANxReceiveFilterCanID(channel, index) = value
        End Set
    End Property

    Public Property CANxReceiveFilterCanIDMask(ByVal channel As Integer, ByVal index As Integer) As Integer
        Get
            Return _CANxReceiveFilterCanIDMask(channel, index)
        End Get
        Set(ByVal value As Integer)
            _CANxReceiveFilterCanIDMask(channel, index) = value
        End Set
    End Property

    Public Property CANxReceiveFilterCanDataFilter(ByVal channel As Integer, ByVal index As Integer) As CanDataFilter
        Get
            Return _CANxReceiveFilterCanDataFilter(channel, index)
        End Get
        Set(ByVal value As CanDataFilter)
            _CANxReceiveFilterCanDataFilter(channel, index) = value
        End Set
    End Property

    ''' <summary>
    ''' The setter takes any Integer. The writer and header treat only counts 1..4 as filled, so 0
    ''' or a negative count hides the slot's pages from both strings.
    ''' </summary>
    Public Property CANxDataFilterCount(ByVal channel As Integer, ByVal index As Integer) As Integer
        Get
            Return _CANxDataFilterCount(channel, index)
        End Get
        Set(ByVal value As Integer)
            _CANxDataFilterCount(channel, index) = value
        End Set
    End Property

    Public Property CANxDataFilterconditional(ByVal channel As Integer, ByVal index As Integer, ByVal page As Integer) As conditionalexpression
        Get
            Return _CANxDataFilterconditional(channel, index, page)
        End Get
        Set(ByVal value As conditionalexpression)
            _CANxDataFilterconditional(channel, index, page) = value
        End Set
    End Property

    Public Property CANxDataFilterByte(ByVal channel As Integer, ByVal index As Integer, ByVal page As Integer) As Integer
        Get
            Return _CANxDataFilterByte(channel, index, page)
        End Get
        Set(ByVal value As Integer)
            _CANxDataFilterByte(channel, index, page) = value
        End Set
    End Property

    Public Property CANxDataFilterBit(ByVal channel As Integer, ByVal index As Integer, ByVal page As Integer) As Integer
        Get
            Return _CANxDataFilterBit(channel, index, page)
        End Get
        Set(ByVal value As Integer)
            _CANxDataFilterBit(channel, index, page) = value
        End Set
    End Property

    Public Property CANxDataFilterSize(ByVal channel As Integer, ByVal index As Integer, ByVal page As Integer) As Integer
        Get
            Return _CANxDataFilterSize(channel, index, page)
        End Get
        Set(ByVal value As Integer)
            _CANxDataFilterSize(channel, index, page) = value
        End Set
    End Property

    Public Property CANxDataFilterData1(ByVal channel As Integer, ByVal index As Integer, ByVal page As Integer) As Long
        Get
            Return _CANxDataFilterData1(channel, index, page)
        End Get
        Set(ByVal value As Long)
            _CANxDataFilterData1(channel, index, page) = value
        End Set
    End Property

    Public Property CANxDataFilterData2(ByVal channel As Integer, ByVal index As Integer, ByVal page As Integer) As Long
        Get
            Return _CANxDataFilterData2(channel, index, page)
        End Get
        Set(ByVal value As Long)
            _CANxDataFilterData2(channel, index, page) = value
        End Set
    End Property

    Public Property CANxSendEnable(ByVal channel As Integer) As En_Dis
        Get
            Return _CANxSendEnable(channel)
        End Get
        Set(ByVal value As En_Dis)
            _CANxSendEnable(channel) = value
        End Set
    End Property

    Public Property CANxSendItemEnable(ByVal channel As Integer, ByVal index As Integer) As En_Dis
        Get
            Return _CANxSendItemEnable(channel, index)
        End Get
        Set(ByVal value As En_Dis)
            _CANxSendItemEnable(channel, index) = value
        End Set
    End Property

    Public Property CANxSendCanIDFormat(ByVal channel As Integer, ByVal index As Integer) As CanIdFormat
        Get
            Return _CANxSendCanIDFormat(channel, index)
        End Get
        Set(ByVal value As CanIdFormat)
            _CANxSendCanIDFormat(channel, index) = value
        End Set
    End Property

    Public Property CANxSendCanID(ByVal channel As Integer, ByVal index As Integer) As Integer
        Get
            Return _CANxSendCanID(channel, index)
        End Get
        Set(ByVal value As Integer)
            _CANxSendCanID(channel, index) = value
        End Set
    End Property

    Public Property CANxSendDLC(ByVal channel As Integer, ByVal index As Integer) As Integer
        Get
            Return _CANxSendDLC(channel, index)
        End Get
        Set(ByVal value As Integer)
            _CANxSendDLC(channel, index) = value
        End Set
    End Property

    Public Property CANxSendData(ByVal channel As Integer, ByVal index As Integer, ByVal dataPos As Integer) As Byte
        Get
            Return _CANxSendData(channel, index, dataPos)
        End Get
        Set(ByVal value As Byte)
            _CANxSendData(channel, index, dataPos) = value
        End Set
    End Property

    ''' <summary>
    ''' Scalar properties accept any value too, including numbers outside their enum. The header
    ''' builder's Case Else branches print placeholders such as "????" for such values.
    ''' </summary>
    Public Property StartEndTrigger() As S_E_Trigger
        Get
            Return _StartEndTrigger
        End Get
        Set(ByVal value As S_E_Trigger)
            _StartEndTrigger = value
        End Set
    End Property

    Public Property StartCondition() As S_Condition
        Get
            Return _StartCondition
        End Get
        Set(ByVal value As S_Condition)
            _StartCondition = value
        End Set
    End Property

    Public Property StartConditionCanChannel() As CanChannel
        Get
            Return _StartConditionCanChannel
        End Get
        Set(ByVal value As CanChannel)
            _StartConditionCanChannel = value
        End Set
    End Property

    Public Property StartConditionCanIDFormat() As CanIdFormat
        Get
            Return _StartConditionCanIDFormat
        End Get
        Set(ByVal value As CanIdFormat)
            _StartConditionCanIDFormat = value
        End Set
    End Property

    Public Property StartConditionCanID() As Integer
        Get
            Return _StartConditionCanID
        End Get
        Set(ByVal value As Integer)
            _StartConditionCanID = value
        End Set
    End Property

    Public Property StartConditionTriggerIN() As S_Condition_TrigIN
        Get
            Return _StartConditionTriggerIN
        End Get
        Set(ByVal value As S_Condition_TrigIN)
            _StartConditionTriggerIN = value
        End Set
    End Property

    Public Property EndCondition() As E_Condition
        Get
            Return _EndCondition
        End Get
        Set(ByVal value As E_Condition)
            _EndCondition = value
        End Set
    End Property

    Public Property EndConditionCanChannel() As CanChannel
        Get
            Return _EndConditionCanChannel
        End Get
        Set(ByVal value As CanChannel)
            _EndConditionCanChannel = value
        End Set
    End Property

    Public Property EndConditionCanIDFormat() As CanIdFormat
        Get
            Return _EndConditionCanIDFormat
        End Get
        Set(ByVal value As CanIdFormat)
            _EndConditionCanIDFormat = value
        End Set
    End Property

    Public Property EndConditionCanID() As Integer
        Get
            Return _EndConditionCanID
        End Get
        Set(ByVal value As Integer)
            _EndConditionCanID = value
        End Set
    End Property

    Public Property EndConditionTriggerIN() As E_Condition_TrigIN
        Get
            Return _EndConditionTriggerIN
        End Get
        Set(ByVal value As E_Condition_TrigIN)
            _EndConditionTriggerIN = value
        End Set
    End Property

    Public Property EndConditionTime() As Integer
        Get
            Return _EndConditionTime
        End Get
        Set(ByVal value As Integer)
            _EndConditionTime = value
        End Set
    End Property

    Public Property StartBefore() As Integer
        Get
            Return _StartBefore
        End Get
        Set(ByVal value As Integer)
            _StartBefore = value
        End Set
    End Property

    Public Property NoiseFilter() As Integer
        Get
            Return _NoiseFilter
        End Get
        Set(ByVal value As Integer)
            _NoiseFilter = value
        End Set
    End Property

    Public Property TriggerOut() As TrigOut
        Get
            Return _TriggerOut
        End Get
        Set(ByVal value As TrigOut)
            _TriggerOut = value
        End Set
    End Property

    Public Property CycleSampling() As Integer
        Get
            Return _CycleSampling
        End Get
        Set(ByVal value As Integer)
            _CycleSampling = value
        End Set
    End Property

    Public Property SleepEnable() As En_Dis
        Get
            Return _SleepEnable
        End Get
        Set(ByVal value As En_Dis)
            _SleepEnable = value
        End Set
    End Property

    Public Property SleepTime() As Integer
        Get
            Return _SleepTime
        End Get
        Set(ByVal value As Integer)
            _SleepTime = value
        End Set
    End Property

    Public Property LogfileSplit() As Logfile_Split
        Get
            Return _LogfileSplit
        End Get
        Set(ByVal value As Logfile_Split)
            _LogfileSplit = value
        End Set
    End Property

    Public Property LogfileSaveMode() As Logfile_SaveMode
        Get
            Return _LogfileSaveMode
        End Get
        Set(ByVal value As Logfile_SaveMode)
            _LogfileSaveMode = value
        End Set
    End Property


#End Region

#End Region

#Region "Constructor"


    ''' <summary>
    ''' Fields start from the cleared defaults, not from zero-initialized arrays.
    ''' </summary>
    Public Sub New()
        ' Because clearing goes through the properties, every receive-filter and send slot of a
        ' new instance starts NULL. A new instance therefore writes no Filter_d or Send_d lines
        ' until slots are filled.
        Me.clearAllLoggingConfiguration()
    End Sub


#End Region


#Region "Logging Configuration Set/Get"


    ''' <summary>
    ''' Writes the whole configuration as the text setLoggingConfigurationFromString reads: section
    ''' headers, then lines of the form Key 'value'. Every value is read back by position with
    ''' Int32.TryParse or Convert. Enum fields must therefore come out as numbers, and the field
    ''' order here must match the readers.
    ''' </summary>
    Public Function getLoggingConfigurationString() As String
        ' The builder collects the whole text. AppendLine uses Environment.NewLine, and the reader
        ' splits on CR and LF separately, so either line-end style reads back.
        Dim StrConfig As New System.Text.StringBuilder("")
        Dim iCanCh As Integer
        Dim iItem As Integer
        Dim iDataFilterByte As Integer
        Dim iDataFilterPage As Integer
        Dim iDataSendByte As Integer

        ' Fixed at two channels because the reader knows only the [CAN1] and [CAN2] headers.
        For iCanCh = 0 To 1
            ' Builds "[CAN1]" or "[CAN2]", equal to STR_CAN1 and STR_CAN2.
            StrConfig.Append("[CAN").Append(iCanCh + 1).AppendLine("]")
            ' Each plain line is the key, a space, then the number inside apostrophes; an enabled
            ' channel gives Enable '1'. The reader does not check the order of lines inside a
            ' section, only the section they fall in.
            StrConfig.Append(STR_ENABLE & " '").Append(CANxEnable(iCanCh)).AppendLine("'")
            ' With the cleared defaults, this line and the next come out as Baudrate '2' and
            ' Samplepoint '5'.
            StrConfig.Append(STR_BAUDRATE & " '").Append(CANxBaudrate(iCanCh)).AppendLine("'")
            StrConfig.Append(STR_SAMPLEPOINT & " '").Append(CANxSamplepoint(iCanCh)).AppendLine("'")
            StrConfig.Append(STR_RECEIVE_ACK & " '").Append(CANxReceiveACK(iCanCh)).AppendLine("'")

            ' Filter_Enable is written whether filtering is on or off. The items below are written
            ' regardless of it, so turning filtering off keeps the items in the file.
            StrConfig.Append(STR_FILTER_ENABLE & " '").Append(CANxReceiveFilterEnable(iCanCh)).AppendLine("'")
            For iItem = 0 To LoggingConfiguration.RECEIVE_FILTER_ITEM_MAX - 1
                ' NULL slots hold no item and are skipped. The reader refills slots from 0 in line
                ' order, so a NULL gap between items closes up on reload.
                If (CANxReceiveFilterItemEnable(iCanCh, iItem) <> En_Dis.NULL) Then
                    ' The first three fields, enable, process and ID format, come in the order
                    ' setFromString_CANxFilter_d reads them. An enabled RECEIVE item in standard
                    ' format with ID 0x123 and mask 0x7FF comes out as Filter_d
                    ' '1,0,0,0x123,0x7FF'.
                    StrConfig.Append(STR_FILTER_D & " '").Append(CANxReceiveFilterItemEnable(iCanCh, iItem)).Append(",")
                    StrConfig.Append(CANxReceiveFilterProcess(iCanCh, iItem)).Append(",")
                    StrConfig.Append(CANxReceiveFilterCanIDFormat(iCanCh, iItem)).Append(",")
                    ' Only RECEIVE_DATA items get the sixth field, the data-filter number; other
                    ' items end after the mask.
                    If (CANxReceiveFilterProcess(iCanCh, iItem) = CanFilterReceive.RECEIVE_DATA) Then
                        If CANxReceiveFilterCanIDFormat(iCanCh, iItem) = LoggingConfiguration.CanIdFormat.STANDARD Then
                            ' X3 for standard and X8 for extended IDs are minimum widths, not
                            ' cuts. 0x123 becomes "0x123", and 0x12345 in extended format becomes
                            ' "0x00012345".
                            StrConfig.Append("0x").Append(String.Format("{0:X3}", CANxReceiveFilterCanID(iCanCh, iItem))).Append(",")
                            StrConfig.Append("0x").Append(String.Format("{0:X3}", CANxReceiveFilterCanIDMask(iCanCh, iItem))).Append(",")
                        Else
                            StrConfig.Append("0x").Append(String.Format("{0:X8}", CANxReceiveFilterCanID(iCanCh, iItem))).Append(",")
                            StrConfig.Append("0x").Append(String.Format("{0:X8}", CANxReceiveFilterCanIDMask(iCanCh, iItem))).Append(",")
                        End If
                        ' The data-filter ordinal closes the six-field form, so a RECEIVE_DATA
                        ' item with FILTER_2 ends in ",2'". The reader accepts only 0..7 for this
                        ' field.
                        StrConfig.Append(CANxReceiveFilterCanDataFilter(iCanCh, iItem)).AppendLine("'")
                    Else
                        ' Items that are not RECEIVE_DATA close the quote right after the mask,
                        ' which gives the five-field form the reader also accepts.
                        If CANxReceiveFilterCanIDFormat(iCanCh, iItem) = LoggingConfiguration.CanIdFormat.STANDARD Then
                            StrConfig.Append("0x").Append(String.Format("{0:X3}", CANxReceiveFilterCanID(iCanCh, iItem))).Append(",")
                            StrConfig.Append("0x").Append(String.Format("{0:X3}", CANxReceiveFilterCanIDMask(iCanCh, iItem))).AppendLine("'")
                        Else
                            StrConfig.Append("0x").Append(String.Format("{0:X8}", CANxReceiveFilterCanID(iCanCh, iItem))).Append(",")
                            StrConfig.Append("0x").Append(String.Format("{0:X8}", CANxReceiveFilterCanIDMask(iCanCh, iItem))).AppendLine("'")
                        End If
                    End If
                End If
            Next

            ' Finds the last slot with a valid count so trailing empty slots are not written. With
            ' valid slots 0 and 2 the result is 3, and slots 0, 1 and 2 are written.
            iDataFilterByte = 0
            For iDataFilterPage = 0 To RECEIVEDATA_FILTER_ITEM_MAX - 1
                ' A count of 1..4 is valid because the third dimension holds
                ' RECEIVEDATA_FILTER_PAGE_MAX (4) conditions.
                If (CANxDataFilterCount(iCanCh, iDataFilterPage) >= 1 AndAlso CANxDataFilterCount(iCanCh, iDataFilterPage) <= 4) Then
                    iDataFilterByte = iDataFilterPage + 1
                End If
            Next
            If iDataFilterByte >= 1 Then
                For iDataFilterPage = 0 To iDataFilterByte - 1
                    ' Empty slots below the last valid one are still written, as "data_filter ''".
                    ' The reader numbers slots by line order, so this keeps slot 2 at position 2.
                    If (CANxDataFilterCount(iCanCh, iDataFilterPage) >= 1 AndAlso CANxDataFilterCount(iCanCh, iDataFilterPage) <= 4) Then
                        ' The count comes first, written with D1, and a count of 1..4 is always
                        ' one digit. One MORE condition on byte 0, bit 0, size 8 with Data1 255
                        ' comes out as data_filter '1,0,0,0,08,0000000255,'. That value splits
                        ' into seven fields, the last one empty.
                        StrConfig.Append(STR_DATA_FILTER & " '").Append(String.Format("{0:D1}", CANxDataFilterCount(iCanCh, iDataFilterPage)))
                        For iDataSendByte = 0 To CANxDataFilterCount(iCanCh, iDataFilterPage) - 1
                            ' Each condition is written as its ordinal, which the reader casts
                            ' back after a 0..5 check.
                            StrConfig.Append(",").Append(CANxDataFilterconditional(iCanCh, iDataFilterPage, iDataSendByte))
                            StrConfig.Append(",").Append(String.Format("{0:D1}", CANxDataFilterByte(iCanCh, iDataFilterPage, iDataSendByte)))
                            StrConfig.Append(",").Append(String.Format("{0:D1}", CANxDataFilterBit(iCanCh, iDataFilterPage, iDataSendByte)))
                            ' D2 pads the size to two digits, so 8 becomes 08; Int32.TryParse
                            ' reads the leading zero back as 8.
                            StrConfig.Append(",").Append(String.Format("{0:D2}", CANxDataFilterSize(iCanCh, iDataFilterPage, iDataSendByte)))
                            ' D10 pads Data1 to at least ten digits. Larger values are written in
                            ' full, and Convert.ToInt64 accepts either form.
                            StrConfig.Append(",").Append(String.Format("{0:D10}", CANxDataFilterData1(iCanCh, iDataFilterPage, iDataSendByte)))
                            ' Only UNDER and OVER carry Data2; the others get an empty field. Each
                            ' condition therefore always takes six fields, so count 2 gives 13
                            ' fields.
                            Select Case CANxDataFilterconditional(iCanCh, iDataFilterPage, iDataSendByte)
                                Case conditionalexpression.UNDER, conditionalexpression.OVER
                                    StrConfig.Append(",").Append(String.Format("{0:D10}", CANxDataFilterData2(iCanCh, iDataFilterPage, iDataSendByte)))
                                Case Else
                                    StrConfig.Append(",")
                            End Select
                        Next iDataSendByte
                        ' The closing apostrophe ends the line after the last condition's sixth
                        ' field, which is empty for all conditions except UNDER and OVER.
                        StrConfig.AppendLine("'")
                    Else
                        StrConfig.Append(STR_DATA_FILTER & " '")
                        StrConfig.AppendLine("'")
                    End If
                Next iDataFilterPage
            End If

            ' Send_Enable and SendCycle are written on every save, whatever the send slots hold.
            StrConfig.Append(STR_SEND_ENABLE & " '").Append(CANxSendEnable(iCanCh)).AppendLine("'")
            StrConfig.Append(STR_SENDCYCLE & " '").Append(CANxSendCycle(iCanCh)).AppendLine("'")
            For iItem = 0 To LoggingConfiguration.SEND_ITEM_MAX - 1
                If CANxSendItemEnable(iCanCh, iItem) <> En_Dis.NULL Then
                    ' Send fields are enable, ID format, ID, DLC, then the data bytes, in the
                    ' order setFromString_CANxSend_d reads them. An enabled extended item with ID
                    ' 0x12345, DLC 1 and byte 0x0A comes out as Send_d '1,1,0x00012345,1,0x0A'.
                    StrConfig.Append(STR_SEND_D & " '").Append(CANxSendItemEnable(iCanCh, iItem)).Append(",")
                    StrConfig.Append(CANxSendCanIDFormat(iCanCh, iItem)).Append(",")
                    If CANxSendCanIDFormat(iCanCh, iItem) = LoggingConfiguration.CanIdFormat.STANDARD Then
                        StrConfig.Append("0x").Append(String.Format("{0:X3}", CANxSendCanID(iCanCh, iItem))).Append(",")
                    Else
                        StrConfig.Append("0x").Append(String.Format("{0:X8}", CANxSendCanID(iCanCh, iItem))).Append(",")
                    End If
                    ' The DLC decides how many data bytes follow, and the reader requires exactly
                    ' that many.
                    StrConfig.Append(CANxSendDLC(iCanCh, iItem))
                    For iDataSendByte = 0 To CANxSendDLC(iCanCh, iItem) - 1
                        ' X2 writes each byte as two hex digits after "0x", which Convert.ToByte
                        ' with base 16 reads back.
                        StrConfig.Append(",").Append("0x").Append(String.Format("{0:X2}", CANxSendData(iCanCh, iItem, iDataSendByte)))
                    Next iDataSendByte
                    StrConfig.AppendLine("'")
                End If
            Next
        Next iCanCh

        ' [TRG] follows both channel sections. The writer always emits CAN1, CAN2, TRG, SLEEP,
        ' SAVE and END in that order, while the reader needs only the final [END].
        StrConfig.AppendLine(STR_TRG)
        ' Start/End carries the S_E_Trigger ordinal; the cleared value NONE gives Start/End '0'.
        StrConfig.Append(STR_START_END & " '").Append(StartEndTrigger).AppendLine("'")
        ' The start mode is written first, and the Select below appends the fields that mode
        ' needs, then closes the quote. A TRIGGER_IN start on TRG_EDGE gives Start_Trg '1,2'.
        StrConfig.Append(STR_START_TRG & " '").Append(StartCondition)
        ' The field layout follows the mode: nothing for EXTKEY, one input value for TRIGGER_IN,
        ' and channel,format,id otherwise. These are the same counts setFromString_Start_Trg
        ' demands.
        Select Case StartCondition
            Case S_Condition.EXTKEY
                StrConfig.AppendLine("'")
            Case S_Condition.TRIGGER_IN
                StrConfig.Append(",").Append(StartConditionTriggerIN).AppendLine("'")
            Case Else
                ' Case Else covers CAN_RECEIVE. A start on CH2 with extended ID 0x1ABCDE gives
                ' Start_Trg '2,1,1,0x001ABCDE': mode, channel, format, then the ID padded to eight
                ' digits.
                StrConfig.Append(",").Append(StartConditionCanChannel)
                StrConfig.Append(",").Append(StartConditionCanIDFormat)
                If StartConditionCanIDFormat = LoggingConfiguration.CanIdFormat.STANDARD Then
                    StrConfig.Append(",0x").Append(String.Format("{0:X3}", StartConditionCanID)).AppendLine("'")
                Else
                    StrConfig.Append(",0x").Append(String.Format("{0:X8}", StartConditionCanID)).AppendLine("'")
                End If
        End Select
        ' Before and Trgin_Filter sit between the two trigger lines. Inside [TRG] the reader takes
        ' these lines in any order, since each key has its own handler.
        StrConfig.Append(STR_BEFORE & " '").Append(StartBefore).AppendLine("'")
        StrConfig.Append(STR_TRGIN_FILTER & " '").Append(NoiseFilter).AppendLine("'")
        ' The end line follows the start layout, with TIME as a fourth mode. A TIME end with value
        ' 60 gives End_Trg '3,60'.
        StrConfig.Append(STR_END_TRG & " '").Append(EndCondition)
        Select Case EndCondition
            Case E_Condition.EXTKEY
                StrConfig.AppendLine("'")
            Case E_Condition.TRIGGER_IN
                StrConfig.Append(",").Append(EndConditionTriggerIN).AppendLine("'")
            Case E_Condition.CAN_RECEIVE
                StrConfig.Append(",").Append(EndConditionCanChannel)
                StrConfig.Append(",").Append(EndConditionCanIDFormat)
                If EndConditionCanIDFormat = LoggingConfiguration.CanIdFormat.STANDARD Then
                    StrConfig.Append(",0x").Append(String.Format("{0:X3}", EndConditionCanID)).AppendLine("'")
                Else
                    StrConfig.Append(",0x").Append(String.Format("{0:X8}", EndConditionCanID)).AppendLine("'")
                End If
            ' Case Else covers TIME, which is written as one number.
            Case Else
                StrConfig.Append(",").Append(EndConditionTime).AppendLine("'")
        End Select
        ' Cycle_point and Trgout close the [TRG] section as plain numbers.
        StrConfig.Append(STR_CYCLEPOINT & " '").Append(CycleSampling).AppendLine("'")
        StrConfig.Append(STR_TRGOUT & " '").Append(TriggerOut).AppendLine("'")

        StrConfig.AppendLine(STR_SLEEP)
        ' Under [SLEEP] the enable value and the Time line are plain numbers. The cleared state
        ' writes Enable '0' here, read back into SleepEnable because the state is then
        ' STATE_SLEEP.
        StrConfig.Append(STR_ENABLE & " '").Append(SleepEnable).AppendLine("'")
        StrConfig.Append(STR_SLEEPTIME & " '").Append(SleepTime).AppendLine("'")
        StrConfig.AppendLine(STR_SAVE)
        ' The two [SAVE] lines carry the Logfile_Split and Logfile_SaveMode ordinals. The cleared
        ' defaults give File_Split '6' and FileSaveMode '0'.
        StrConfig.Append(STR_FILESPLIT & " '").Append(LogfileSplit).AppendLine("'")
        StrConfig.Append(STR_FILESAVEMODE & " '").Append(LogfileSaveMode).AppendLine("'")
        StrConfig.AppendLine(STR_END)

        Return StrConfig.ToString
    End Function

    ''' <summary>
    ''' Builds a readable summary for the top of a log file; it is not the format the parser reads.
    ''' It shows only enabled channels and items, and prints IDs and masks as 8 hex digits without
    ''' "0x" whatever the format. Receive and send items are numbered from 1, but data_filter slots
    ''' from 0.
    ''' </summary>
    Public Function getLoggingConfigurationHeaderString() As String
        ' The header is built from the same properties as the saved text but uses labels. It
        ' prints channel settings, the Start/End trigger, both conditions, receive filters with
        ' their data filters, and send items. It leaves out Receive_Ack, Before, Trgin_Filter,
        ' Trgout, Cycle_point and the sleep and save settings.
        Dim strBuffer As New System.Text.StringBuilder("")
        Dim intChannel As Integer
        Dim intCanItem As Integer
        Dim intFilterPage As Integer
        Dim intDataValidIndex As Integer
        Dim intDataValidPage As Integer
        Dim intDataItem As Integer


        ' "/" in a custom date format is the current culture's date separator, so the separator
        ' can differ between machines.
        strBuffer.AppendLine(Format(Now(), "yyyy/M/d HH:mm:ss"))

        ' Each channel gives one line. An enabled channel with the cleared baud and sample
        ' settings prints CAN1,500Kbps,85%, and a disabled channel prints CAN2,Off.
        For intChannel = 0 To LoggingConfiguration.CAN_CHANNEL_MAX - 1
            If CANxEnable(intChannel) = En_Dis.ENABLE Then
                strBuffer.Append("CAN").Append(intChannel + 1).Append(",")
                Select Case CANxBaudrate(intChannel)
                    Case LoggingConfiguration.CanBaud.BAUD125K
                        strBuffer.Append("125Kbps,")
                    Case LoggingConfiguration.CanBaud.BAUD250K
                        strBuffer.Append("250Kbps,")
                    Case LoggingConfiguration.CanBaud.BAUD500K
                        strBuffer.Append("500Kbps,")
                    Case LoggingConfiguration.CanBaud.BAUD1000K
                        strBuffer.Append("1Mbps,")
                    Case Else
                        ' Case Else catches numbers outside the enum that were stored through the
                        ' property. The same placeholder pattern repeats for every label below.
                        strBuffer.Append("???Kbps,")
                End Select
                Select Case CANxSamplepoint(intChannel)
                    Case LoggingConfiguration.CanSample.SAMPLE60PERCENT
                        strBuffer.AppendLine("60%")
                    Case LoggingConfiguration.CanSample.SAMPLE65PERCENT
                        strBuffer.AppendLine("65%")
                    Case LoggingConfiguration.CanSample.SAMPLE70PERCENT
                        strBuffer.AppendLine("70%")
                    Case LoggingConfiguration.CanSample.SAMPLE75PERCENT
                        strBuffer.AppendLine("75%")
                    Case LoggingConfiguration.CanSample.SAMPLE80PERCENT
                        strBuffer.AppendLine("80%")
                    Case LoggingConfiguration.CanSample.SAMPLE85PERCENT
                        strBuffer.AppendLine("85%")
                    Case Else
                        strBuffer.AppendLine("??%")
                End Select
            Else
                strBuffer.Append("CAN").Append(intChannel + 1).AppendLine(",Off")
            End If
        Next

        ' The Start/End line shows the S_E_Trigger label; the cleared value prints Start/End
        ' Trigger,None.
        strBuffer.Append("Start/End Trigger,")
        Select Case StartEndTrigger
            Case LoggingConfiguration.S_E_Trigger.NONE
                strBuffer.AppendLine("None")
            Case LoggingConfiguration.S_E_Trigger.EXTKEY
                strBuffer.AppendLine("EXT Key")
            Case LoggingConfiguration.S_E_Trigger.ACC_EDGE
                strBuffer.AppendLine("ACC_TRG_IN Edge")
            Case LoggingConfiguration.S_E_Trigger.ACC_LEVEL
                strBuffer.AppendLine("ACC_TRG_IN Level")
            Case LoggingConfiguration.S_E_Trigger.TRG_EDGE
                strBuffer.AppendLine("TRG_IN Edge")
            Case LoggingConfiguration.S_E_Trigger.TRG_LEVEL
                strBuffer.AppendLine("TRG_IN Level")
            Case Else
                strBuffer.AppendLine("????")
        End Select

        ' A CAN start prints channel, format and the ID in X8 without "0x". Standard ID 0x123 on
        ' CH1 prints Logging Start,CAN1,STD,00000123.
        strBuffer.Append("Logging Start,")
        Select Case StartCondition
            Case LoggingConfiguration.S_Condition.EXTKEY
                strBuffer.AppendLine("EXT Key")
            Case LoggingConfiguration.S_Condition.TRIGGER_IN
                Select Case StartConditionTriggerIN
                    Case LoggingConfiguration.S_Condition_TrigIN.ACC_EDGE
                        strBuffer.AppendLine("ACC_TRG_IN Edge")
                    Case LoggingConfiguration.S_Condition_TrigIN.ACC_LEVEL
                        strBuffer.AppendLine("ACC_TRG_IN Level")
                    Case LoggingConfiguration.S_Condition_TrigIN.TRG_EDGE
                        strBuffer.AppendLine("TRG_IN Edge")
                    Case LoggingConfiguration.S_Condition_TrigIN.TRG_LEVEL
                        strBuffer.AppendLine("TRG_IN Level")
                    Case Else
                        strBuffer.AppendLine("?????")
                End Select
            Case LoggingConfiguration.S_Condition.CAN_RECEIVE
                Select Case StartConditionCanChannel
                    Case LoggingConfiguration.CanChannel.CH1
                        strBuffer.Append("CAN1,")
                    Case LoggingConfiguration.CanChannel.CH2
                        strBuffer.Append("CAN2,")
                    Case Else
                        strBuffer.Append("CAN?,")
                End Select
                Select Case StartConditionCanIDFormat
                    Case LoggingConfiguration.CanIdFormat.STANDARD
                        strBuffer.Append("STD,")
                    Case LoggingConfiguration.CanIdFormat.EXTENDED
                        strBuffer.Append("EX,")
                    Case Else
                        strBuffer.Append("???,")
                End Select
                strBuffer.AppendLine(String.Format("{0:X8}", StartConditionCanID))
            Case Else
                strBuffer.AppendLine("????")
        End Select
        ' The end line uses the same labels as the start line, plus the TIME form.
        strBuffer.Append("Logging End,")
        Select Case EndCondition
            Case LoggingConfiguration.E_Condition.EXTKEY
                strBuffer.AppendLine("EXT Key")
            Case LoggingConfiguration.E_Condition.TRIGGER_IN
                Select Case EndConditionTriggerIN
                    Case LoggingConfiguration.E_Condition_TrigIN.ACC_EDGE
                        strBuffer.AppendLine("ACC_TRG_IN Edge")
                    Case LoggingConfiguration.E_Condition_TrigIN.ACC_LEVEL
                        strBuffer.AppendLine("ACC_TRG_IN Level")
                    Case LoggingConfiguration.E_Condition_TrigIN.TRG_EDGE
                        strBuffer.AppendLine("TRG_IN Edge")
                    Case LoggingConfiguration.E_Condition_TrigIN.TRG_LEVEL
                        strBuffer.AppendLine("TRG_IN Level")
                    Case Else
                        strBuffer.AppendLine("?????")
                End Select
            Case LoggingConfiguration.E_Condition.CAN_RECEIVE
                Select Case EndConditionCanChannel
                    Case LoggingConfiguration.CanChannel.CH1
                        strBuffer.Append("CAN1,")
                    Case LoggingConfiguration.CanChannel.CH2
                        strBuffer.Append("CAN2,")
                    Case Else
                        strBuffer.Append("CAN?,")
                End Select
                Select Case EndConditionCanIDFormat
                    Case LoggingConfiguration.CanIdFormat.STANDARD
                        strBuffer.Append("STD,")
                    Case LoggingConfiguration.CanIdFormat.EXTENDED
                        strBuffer.Append("EX,")
                    Case Else
                        strBuffer.Append("???,")
                End Select
                strBuffer.AppendLine(String.Format("{0:X8}", EndConditionCanID))
            Case LoggingConfiguration.E_Condition.TIME
                ' "Time" is written directly before the number with no comma, e.g. "Logging
                ' End,Time60".
                strBuffer.Append(STR_SLEEPTIME).Append(EndConditionTime).AppendLine()
            Case Else
                strBuffer.AppendLine("????")
        End Select

        ' Receive filters and data filters are both inside this test. Neither is shown for a
        ' channel whose filtering is disabled, even when its slots hold items.
        For intChannel = 0 To LoggingConfiguration.CAN_CHANNEL_MAX - 1
            If CANxReceiveFilterEnable(intChannel) = En_Dis.ENABLE Then
                For intCanItem = 0 To LoggingConfiguration.RECEIVE_FILTER_ITEM_MAX - 1
                    ' Only ENABLE items are shown; DISABLE and NULL slots are skipped alike.
                    If CANxReceiveFilterItemEnable(intChannel, intCanItem) = En_Dis.ENABLE Then
                        strBuffer.Append("ID_Filter_CAN").Append(intChannel + 1).Append(",")
                        ' The item number is the slot index plus 1. An enabled RECEIVE item in
                        ' slot 0 with standard ID 0x123 and mask 0x7FF prints
                        ' ID_Filter_CAN1,1,R,STD,00000123,000007FF.
                        strBuffer.Append(intCanItem + 1).Append(",")
                        Select Case CANxReceiveFilterProcess(intChannel, intCanItem)
                            Case LoggingConfiguration.CanFilterReceive.RECEIVE
                                strBuffer.Append("R,")
                            Case LoggingConfiguration.CanFilterReceive.DISCARD
                                strBuffer.Append("D,")
                            ' RECEIVE_DATA prints "R" like RECEIVE and is told apart only by the
                            ' trailing data-filter field.
                            Case LoggingConfiguration.CanFilterReceive.RECEIVE_DATA
                                strBuffer.Append("R,")
                            Case Else
                                strBuffer.Append("?,")
                        End Select
                        Select Case CANxReceiveFilterCanIDFormat(intChannel, intCanItem)
                            Case LoggingConfiguration.CanIdFormat.STANDARD
                                strBuffer.Append("STD,")
                            Case LoggingConfiguration.CanIdFormat.EXTENDED
                                strBuffer.Append("EX,")
                            Case Else
                                strBuffer.Append("???,")
                        End Select
                        strBuffer.Append(String.Format("{0:X8}", CANxReceiveFilterCanID(intChannel, intCanItem))).Append(",")
                        ' Only RECEIVE_DATA lines get the trailing data-filter number. For them a
                        ' comma always follows the mask field, even when the mask is printed
                        ' empty, so the data-filter number stays in the last position.
                        If CANxReceiveFilterProcess(intChannel, intCanItem) = LoggingConfiguration.CanFilterReceive.RECEIVE_DATA Then
                            ' A negative mask, such as the cleared -1, is printed as an empty
                            ' field.
                            If CANxReceiveFilterCanIDMask(intChannel, intCanItem) >= 0 Then
                                strBuffer.Append(String.Format("{0:X8}", CANxReceiveFilterCanIDMask(intChannel, intCanItem))).Append(",")
                            Else
                                strBuffer.Append(",")
                            End If
                            strBuffer.Append(CANxReceiveFilterCanDataFilter(intChannel, intCanItem)).AppendLine()
                        Else
                            If CANxReceiveFilterCanIDMask(intChannel, intCanItem) >= 0 Then
                                strBuffer.AppendLine(String.Format("{0:X8}", CANxReceiveFilterCanIDMask(intChannel, intCanItem)))
                            Else
                                strBuffer.AppendLine()
                            End If
                        End If
                    End If
                Next

                ' Same last-valid-slot scan as in getLoggingConfigurationString. Slots below it
                ' are listed even when empty, as a bare "data_filter_1".
                intDataValidPage = 0
                For intFilterPage = 0 To LoggingConfiguration.RECEIVEDATA_FILTER_ITEM_MAX - 1
                    If (CANxDataFilterCount(intChannel, intFilterPage) >= 1 AndAlso CANxDataFilterCount(intChannel, intFilterPage) <= 4) Then
                        intDataValidPage = intFilterPage + 1
                    End If
                Next
                If intDataValidPage >= 1 Then
                    For intFilterPage = 0 To intDataValidPage - 1
                        If (CANxDataFilterCount(intChannel, intFilterPage) >= 1 AndAlso CANxDataFilterCount(intChannel, intFilterPage) <= 4) Then
                            ' Slot numbers here start at 0. A first slot holding one MORE
                            ' condition on byte 0, bit 0, size 8 with Data1 255 prints
                            ' data_filter_0,0,0,0,08,0000000255, with a trailing comma for the
                            ' empty Data2.
                            strBuffer.Append("data_filter_").Append(intFilterPage)
                            For intDataValidIndex = 0 To CANxDataFilterCount(intChannel, intFilterPage) - 1
                                strBuffer.Append(",").Append(CANxDataFilterconditional(intChannel, intFilterPage, intDataValidIndex))
                                strBuffer.Append(",").Append(String.Format("{0:D1}", CANxDataFilterByte(intChannel, intFilterPage, intDataValidIndex)))
                                strBuffer.Append(",").Append(String.Format("{0:D1}", CANxDataFilterBit(intChannel, intFilterPage, intDataValidIndex)))
                                strBuffer.Append(",").Append(String.Format("{0:D2}", CANxDataFilterSize(intChannel, intFilterPage, intDataValidIndex)))
                                strBuffer.Append(",").Append(String.Format("{0:D10}", CANxDataFilterData1(intChannel, intFilterPage, intDataValidIndex)))

                                Select Case CANxDataFilterconditional(intChannel, intFilterPage, intDataValidIndex)
                                    Case conditionalexpression.UNDER, conditionalexpression.OVER
                                        strBuffer.Append(",").Append(String.Format("{0:D10}", CANxDataFilterData2(intChannel, intFilterPage, intDataValidIndex)))
                                    Case Else
                                        strBuffer.Append(",")
                                End Select
                            Next intDataValidIndex
                            strBuffer.AppendLine()
                        Else
                            strBuffer.Append("data_filter_").Append(intFilterPage)
                            strBuffer.AppendLine()
                        End If
                    Next intFilterPage
                End If
            End If
        Next intChannel

        ' Send items follow all receive filters and are listed channel by channel, each channel's
        ' cycle line before its items.
        For intChannel = 0 To LoggingConfiguration.CAN_CHANNEL_MAX - 1
            ' The cycle and the send items are listed only when sending is enabled for the
            ' channel.
            If CANxSendEnable(intChannel) = En_Dis.ENABLE Then
                strBuffer.Append("Send_Cycle_CAN").Append(intChannel + 1).Append(",")
                strBuffer.Append(CANxSendCycle(intChannel)).AppendLine()
                For intCanItem = 0 To LoggingConfiguration.SEND_ITEM_MAX - 1
                    If CANxSendItemEnable(intChannel, intCanItem) = En_Dis.ENABLE Then
                        ' An enabled standard send item in slot 0 with ID 0x123, DLC 2 and bytes
                        ' 0x01 and 0xFF prints Send_CAN1,1,STD,00000123,2,01,FF. Bytes here carry
                        ' no "0x" prefix.
                        strBuffer.Append("Send_CAN").Append(intChannel + 1).Append(",")
                        strBuffer.Append(intCanItem + 1).Append(",")
                        Select Case CANxSendCanIDFormat(intChannel, intCanItem)
                            Case LoggingConfiguration.CanIdFormat.STANDARD
                                strBuffer.Append("STD,")
                            Case LoggingConfiguration.CanIdFormat.EXTENDED
                                strBuffer.Append("EX,")
                            Case Else
                                strBuffer.Append("???,")
                        End Select
                        strBuffer.Append(String.Format("{0:X8}", CANxSendCanID(intChannel, intCanItem))).Append(",")
                        strBuffer.Append(CANxSendDLC(intChannel, intCanItem))
                        For intDataItem = 0 To CANxSendDLC(intChannel, intCanItem) - 1
                            strBuffer.Append(",").Append(String.Format("{0:X2}", CANxSendData(intChannel, intCanItem, intDataItem)))
                        Next
                        strBuffer.AppendLine()
                    End If
                Next
            End If
        Next
        Return strBuffer.ToString
    End Function

    ''' <summary>
    ''' Parses text produced by getLoggingConfigurationString back into this object. It returns ""
    ''' on success or a "119:" message. Everything is reset first, so keys absent from the text keep
    ''' their cleared defaults. Parsing stops at the first bad line with no rollback: items from
    ''' earlier lines stay applied. Any exception inside the loop, including a null input or a
    ''' failed Convert call, becomes the generic format error.
    ''' </summary>
    Public Function setLoggingConfigurationFromString(ByVal strConfiguration As String) As String
        ' strError doubles as the loop guard. It stays empty while lines parse, and the first
        ' non-empty value ends the loop and becomes the return value.
        Dim strError As String = ""
        Dim strSplit() As String
        Dim strLine() As String
        Dim strItem As String
        Dim strData As String
        ' The state persists across lines and tells each handler which section the current line
        ' belongs to.
        Dim iState As LoggingConfStringState = LoggingConfStringState.STATE_NONE


        ' Per-channel slot counters, passed ByRef. Each successful Filter_d, data_filter or Send_d
        ' line fills the next slot of its channel and advances the matching counter.
        Dim CanCh1FilterCount As Integer = 0
        Dim CanCh2FilterCount As Integer = 0
        Dim CanCh1DataFilterCount As Integer = 0
        Dim CanCh2DataFilterCount As Integer = 0
        Dim CanCh1SendCount As Integer = 0
        Dim CanCh2SendCount As Integer = 0

        ' Clearing must come before the loop. The slot counters below start at 0 and assume every
        ' slot still holds its cleared value.
        clearAllLoggingConfiguration()

        Try
            ' Splitting on CR and LF separately with RemoveEmptyEntries accepts CRLF, LF or CR
            ' line ends and ignores blank lines.
            strLine = strConfiguration.Split(New String() {vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            ' Lines are handled strictly in order. The state and the six slot counters carry from
            ' one line to the next.
            For Each strItem In strLine
                ' Tokens are split on spaces with empty entries removed, so a value must contain
                ' no space. "Filter_d '1, 0'" yields three tokens and fails as a Split error.
                strSplit = strItem.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                ' A one-token line is a section header and only switches state. Section order is
                ' not checked, so sections may come in any order or repeat.
                If strSplit.Length = 1 Then
                    ' A header only changes the state. The slot counters are not reset, so a
                    ' second [CAN1] section later in the text continues filling CAN1 slots after
                    ' those already read.
                    Select Case strSplit(0)
                        Case STR_CAN1
                            iState = LoggingConfStringState.STATE_CAN1
                        Case STR_CAN2
                            iState = LoggingConfStringState.STATE_CAN2
                        Case STR_TRG
                            iState = LoggingConfStringState.STATE_TRG
                        Case STR_SLEEP
                            iState = LoggingConfStringState.STATE_SLEEP
                        Case STR_SAVE
                            iState = LoggingConfStringState.STATE_SAVE
                        Case STR_END
                            iState = LoggingConfStringState.STATE_END
                        Case Else
                            ' An unknown one-token line is an error, not ignored.
                            strError = "119:Configuration File Format Error.(Separator)"
                    End Select
                ElseIf (strSplit.Length = 2) Then
                    ' The quoted value must be at least two characters. "''" passes and trims to
                    ' an empty string, which is how an empty data_filter page arrives.
                    If strSplit(1).Length < 2 Then
                        ' This message and the apostrophe message below get no "(Item:...)"
                        ' suffix, because the suffix is added only after a handler has run.
                        strError = "119:Configuration File Format Error.(Data Length)"
                    End If
                    If strError.Length = 0 Then
                        ' Both ends must be apostrophes; a quote at only one end is a Data error.
                        If Not strSplit(1).StartsWith("'") OrElse Not strSplit(1).EndsWith("'") Then
                            strError = "119:Configuration File Format Error.(Data)"
                        End If
                    End If
                    If strError.Length = 0 Then
                        ' strItem now holds the key; it chooses the handler and also goes into the
                        ' error suffix.
                        strItem = strSplit(0)
                        ' Trim removes every leading and trailing apostrophe, not just one pair,
                        ' so "'''1'''" reads as 1.
                        strData = strSplit(1).Trim(New Char() {"'"c})
                        ' Keys must match the STR_ constants exactly, case included. "Enable"
                        ' serves both the CAN sections and [SLEEP]; the handler picks the target
                        ' from the current state.
                        Select Case strItem
                            Case STR_ENABLE
                                ' Every handler returns "" on success or a message, and each
                                ' rejects lines in the wrong section. "Baudrate" under [TRG]
                                ' therefore fails with the Baudrate suffix.
                                strError = setFromString_Enable(strData, iState)
                            Case STR_BAUDRATE
                                strError = setFromString_CANxBaudrate(strData, iState)
                            Case STR_SAMPLEPOINT
                                strError = setFromString_CANxSamplePoint(strData, iState)
                            Case STR_RECEIVE_ACK
                                strError = setFromString_CANxReceive_Ack(strData, iState)
                            Case STR_SENDCYCLE
                                strError = setFromString_CANxSendCycle(strData, iState)
                            Case STR_FILTER_ENABLE
                                strError = setFromString_CANxFilter_Enable(strData, iState)
                            Case STR_FILTER_D
                                ' The counters are passed ByRef for both channels. The handler
                                ' advances only the current channel's counter, and only when the
                                ' whole line is valid.
                                strError = setFromString_CANxFilter_d(strData, iState, CanCh1FilterCount, CanCh2FilterCount)
                            Case STR_DATA_FILTER
                                strError = setFromString_CANxdata_filter(strData, iState, CanCh1DataFilterCount, CanCh2DataFilterCount)
                            Case STR_SEND_ENABLE
                                strError = setFromString_CANxSend_Enable(strData, iState)
                            Case STR_SEND_D
                                strError = setFromString_CANxSend_d(strData, iState, CanCh1SendCount, CanCh2SendCount)
                            Case STR_START_END
                                strError = setFromString_Start_End(strData, iState)
                            Case STR_START_TRG
                                strError = setFromString_Start_Trg(strData, iState)
                            Case STR_BEFORE
                                strError = setFromString_Before(strData, iState)
                            Case STR_END_TRG
                                strError = setFromString_End_Trg(strData, iState)
                            Case STR_TRGIN_FILTER
                                strError = setFromString_Trgin_Filter(strData, iState)
                            Case STR_TRGOUT
                                strError = setFromString_Trgout(strData, iState)
                            Case STR_CYCLEPOINT
                                strError = setFromString_Cycle_point(strData, iState)
                            Case STR_SLEEPTIME
                                strError = setFromString_Time(strData, iState)
                            Case STR_FILESPLIT
                                strError = setFromString_File_Split(strData, iState)
                            Case STR_FILESAVEMODE
                                strError = setFromString_File_SaveMode(strData, iState)
                            Case Else
                                ' An unknown key also gets the suffix, for example
                                ' "119:Configuration File Format Error.(Item:Foo)".
                                strError = "119:Configuration File Format Error."
                        End Select
                        ' The key is appended so the caller can see which item failed, e.g.
                        ' "119:Configuration File Format Error.(Item:Baudrate)".
                        If strError.Length <> 0 Then
                            strError &= "(Item:" & strItem & ")"
                        End If
                    End If
                Else
                    ' Three or more tokens means a space inside a value or stray text after it.
                    strError = "119:Configuration File Format Error.(Split)"
                End If
                If strError.Length <> 0 Then
                    ' Parsing stops at the first error, so later lines are never examined.
                    Exit For
                End If
            Next
        Catch ex As Exception
            ' An exception replaces any message, and the key suffix is lost. A Convert failure
            ' inside a handler therefore reports only the generic text, with no hint of which key
            ' failed.
            strError = "119:Configuration File Format Error."
        End Try
        If strError.Length = 0 Then
            ' The text must end inside [END]; a file cut off before its last header is rejected
            ' even if every line parsed. Item lines after [END] also fail, because no handler
            ' accepts STATE_END.
            If iState <> LoggingConfStringState.STATE_END Then
                strError = "119:Configuration File Format Error."
            End If
        End If
        ' "" means every line parsed and the text ended in [END]. The object then holds the
        ' cleared defaults overlaid with every value the text supplied.
        Return strError
    End Function

    ''' <summary>
    ''' Shared by the CAN sections and [SLEEP]: "Enable" sets CANxEnable for the current channel or
    ''' SleepEnable, depending on state. In [TRG] or [SAVE] it is an error.
    ''' </summary>
    Private Function setFromString_Enable(ByVal strData As String, ByVal state As LoggingConfStringState) As String
        Dim bRet As Boolean
        Dim intValue As Integer
        Dim strError As String = ""

        ' Besides [TRG] and [SAVE], the states before the first header and after [END] also fail
        ' here.
        If (state = LoggingConfStringState.STATE_CAN1 OrElse state = LoggingConfStringState.STATE_CAN2 OrElse state = LoggingConfStringState.STATE_SLEEP) Then
            ' TryParse leaves intValue at 0 when it fails, but bRet is tested first, so that 0 is
            ' never stored.
            bRet = Int32.TryParse(strData, intValue)
            If (bRet = True AndAlso (0 <= intValue AndAlso intValue <= 1)) Then
                If state = LoggingConfStringState.STATE_CAN1 Then
                    Me.CANxEnable(0) = CType(intValue, En_Dis)
                ElseIf state = LoggingConfStringState.STATE_CAN2 Then
                    Me.CANxEnable(1) = CType(intValue, En_Dis)
                Else
                    Me.SleepEnable = CType(intValue, En_Dis)
                End If
            Else
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Reads Baudrate into the channel of the current [CAN1] or [CAN2] section; any other section
    ''' is an error.
    ''' </summary>
    Private Function setFromString_CANxBaudrate(ByVal strData As String, ByVal state As LoggingConfStringState) As String
        Dim bRet As Boolean
        Dim intValue As Integer
        Dim strError As String = ""

        If (state = LoggingConfStringState.STATE_CAN1 OrElse state = LoggingConfStringState.STATE_CAN2) Then
            bRet = Int32.TryParse(strData, intValue)
            ' 0..3 covers the four CanBaud members; this bound must follow the enum if members are
            ' added.
            If (bRet = True AndAlso (0 <= intValue AndAlso intValue <= 3)) Then
                If state = LoggingConfStringState.STATE_CAN1 Then
                    Me.CANxBaudrate(0) = CType(intValue, CanBaud)
                Else
                    Me.CANxBaudrate(1) = CType(intValue, CanBaud)
                End If
            Else
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Reads Samplepoint into the current channel section. The accepted numbers are the CanSample
    ''' ordinals.
    ''' </summary>
    Private Function setFromString_CANxSamplePoint(ByVal strData As String, ByVal state As LoggingConfStringState) As String
        Dim bRet As Boolean
        Dim intValue As Integer
        Dim strError As String = ""

        If (state = LoggingConfStringState.STATE_CAN1 OrElse state = LoggingConfStringState.STATE_CAN2) Then
            bRet = Int32.TryParse(strData, intValue)
            ' 0..5 covers the six CanSample members.
            If (bRet = True AndAlso (0 <= intValue AndAlso intValue <= 5)) Then
                If state = LoggingConfStringState.STATE_CAN1 Then
                    Me.CANxSamplepoint(0) = CType(intValue, CanSample)
                Else
                    Me.CANxSamplepoint(1) = CType(intValue, CanSample)
                End If
            Else
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Reads Receive_Ack into the current channel: 0 is ACK_ON and 1 is ACK_OFF.
    ''' </summary>
    Private Function setFromString_CANxReceive_Ack(ByVal strData As String, ByVal state As LoggingConfStringState) As String
        Dim bRet As Boolean
        Dim intValue As Integer
        Dim strError As String = ""

        If (state = LoggingConfStringState.STATE_CAN1 OrElse state = LoggingConfStringState.STATE_CAN2) Then
            bRet = Int32.TryParse(strData, intValue)
            If (bRet = True AndAlso (0 <= intValue AndAlso intValue <= 1)) Then
                If state = LoggingConfStringState.STATE_CAN1 Then
                    Me.CANxReceiveACK(0) = CType(intValue, CanAck)
                Else
                    Me.CANxReceiveACK(1) = CType(intValue, CanAck)
                End If
            Else
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Reads SendCycle as a plain decimal into the current channel section, with no unit
    ''' conversion.
    ''' </summary>
    Private Function setFromString_CANxSendCycle(ByVal strData As String, ByVal state As LoggingConfStringState) As String
        Dim bRet As Boolean
        Dim intValue As Integer
        Dim strError As String = ""

        If (state = LoggingConfStringState.STATE_CAN1 OrElse state = LoggingConfStringState.STATE_CAN2) Then
            bRet = Int32.TryParse(strData, intValue)
            ' 1..5000; the cleared value -1 is outside this range.
            If (bRet = True AndAlso (1 <= intValue AndAlso intValue <= 5000)) Then
                If state = LoggingConfStringState.STATE_CAN1 Then
                    Me.CANxSendCycle(0) = intValue
                Else
                    Me.CANxSendCycle(1) = intValue
                End If
            Else
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Reads Filter_Enable, 0 or 1, into the current channel. It does not depend on the Filter_d
    ''' lines, which are read whether filtering is on or off.
    ''' </summary>
    Private Function setFromString_CANxFilter_Enable(ByVal strData As String, ByVal state As LoggingConfStringState) As String
        Dim bRet As Boolean
        Dim intValue As Integer
        Dim strError As String = ""

        If (state = LoggingConfStringState.STATE_CAN1 OrElse state = LoggingConfStringState.STATE_CAN2) Then
            bRet = Int32.TryParse(strData, intValue)
            If (bRet = True AndAlso (0 <= intValue AndAlso intValue <= 1)) Then
                If state = LoggingConfStringState.STATE_CAN1 Then
                    Me.CANxReceiveFilterEnable(0) = CType(intValue, En_Dis)
                Else
                    Me.CANxReceiveFilterEnable(1) = CType(intValue, En_Dis)
                End If
            Else
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Reads one "Filter_d" value into the next free receive-filter slot of the current channel.
    ''' The fields are enable,process,idformat,id,mask[,datafilter]. At most RECEIVE_FILTER_ITEM_MAX
    ''' (16) lines are accepted per channel; the 17th is an error.
    ''' </summary>
    Private Function setFromString_CANxFilter_d(ByVal strData As String, ByVal state As LoggingConfStringState, ByRef intCan1ReceiveFilterCount As Integer, ByRef intCan2ReceiveFilterCount As Integer) As String
        Dim bRet1 As Boolean
        Dim bRet2 As Boolean
        Dim intValue1 As Integer
        Dim intValue2 As Integer
        Dim intValue3 As Integer
        Dim intValue4 As Integer
        Dim intValue5 As Integer
        Dim strError As String = ""
        Dim strArray() As String

        If (state = LoggingConfStringState.STATE_CAN1 OrElse state = LoggingConfStringState.STATE_CAN2) Then
            ' The slot limit is checked before any field is parsed, so an extra line is rejected
            ' without touching the arrays.
            If (state = LoggingConfStringState.STATE_CAN1 AndAlso intCan1ReceiveFilterCount < LoggingConfiguration.RECEIVE_FILTER_ITEM_MAX) OrElse _
               (state = LoggingConfStringState.STATE_CAN2 AndAlso intCan2ReceiveFilterCount < LoggingConfiguration.RECEIVE_FILTER_ITEM_MAX) Then
                ' Splitting on commas keeps empty fields, so an empty field still counts toward
                ' the five or six fields required below.
                strArray = strData.Split(","c)
                ' Five or six fields are accepted whatever the process value. When the sixth is
                ' absent, the data filter keeps CanDataFilter.NULL from clearing.
                If (strArray.Length = 5) OrElse (strArray.Length = 6) Then
                    ' Fields are stored into the slot one by one as they pass. A later failure
                    ' leaves the earlier fields in the slot, although the counter does not move.
                    bRet1 = Int32.TryParse(strArray(0), intValue1)
                    If (bRet1 = True AndAlso (0 <= intValue1 AndAlso intValue1 <= 1)) Then
                        If state = LoggingConfStringState.STATE_CAN1 Then
                            Me.CANxReceiveFilterItemEnable(0, intCan1ReceiveFilterCount) = CType(intValue1, En_Dis)
                        Else
                            Me.CANxReceiveFilterItemEnable(1, intCan2ReceiveFilterCount) = CType(intValue1, En_Dis)
                        End If
                    Else
                        strError = "119:Configuration File Format Error."
                    End If
                    If (strError.Length = 0) Then
                        bRet2 = Int32.TryParse(strArray(1), intValue2)
                        ' Process 0..2 covers RECEIVE, DISCARD and RECEIVE_DATA.
                        If (bRet2 = True AndAlso (0 <= intValue2 AndAlso intValue2 <= 2)) Then
                            If state = LoggingConfStringState.STATE_CAN1 Then
                                Me.CANxReceiveFilterProcess(0, intCan1ReceiveFilterCount) = CType(intValue2, CanFilterReceive)
                            Else
                                Me.CANxReceiveFilterProcess(1, intCan2ReceiveFilterCount) = CType(intValue2, CanFilterReceive)
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    End If
                    If (strError.Length = 0) Then
                        bRet1 = Int32.TryParse(strArray(2), intValue3)
                        If (bRet1 = True AndAlso (0 <= intValue3 AndAlso intValue3 <= 1)) Then
                            If state = LoggingConfStringState.STATE_CAN1 Then
                                Me.CANxReceiveFilterCanIDFormat(0, intCan1ReceiveFilterCount) = CType(intValue3, CanIdFormat)
                            Else
                                Me.CANxReceiveFilterCanIDFormat(1, intCan2ReceiveFilterCount) = CType(intValue3, CanIdFormat)
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    End If
                    If strError.Length = 0 Then
                        ' Base 16, the value of RECEIVE_FILTER_ITEM_MAX, reads the hex the writer
                        ' emits. Convert.ToInt32 with base 16 also accepts the "0x" prefix. Text
                        ' that is not hex throws, and the outer Try turns that into a format
                        ' error.
                        intValue4 = Convert.ToInt32(strArray(3), LoggingConfiguration.RECEIVE_FILTER_ITEM_MAX)
                        If state = LoggingConfStringState.STATE_CAN1 Then
                            ' The ID is checked against the format stored just above, so field 2
                            ' must be parsed before field 3. Otherwise the check would run against
                            ' the cleared STANDARD format.
                            If Me.CANxReceiveFilterCanIDFormat(0, intCan1ReceiveFilterCount) = CanIdFormat.STANDARD Then
                                ' isStdCanId or isExtCanId decides acceptance. A False result
                                ' rejects the line, and the ID is not stored.
                                If Not FENNORIA_Shared.isStdCanId(intValue4) Then
                                    strError = "119:Configuration File Format Error."
                                End If
                            Else
                                If Not FENNORIA_Shared.isExtCanId(intValue4) Then
                                    strError = "119:Configuration File Format Error."
                                End If
                            End If
                            If strError.Length = 0 Then
                                Me.CANxReceiveFilterCanID(0, intCan1ReceiveFilterCount) = intValue4
                            End If
                        Else
                            If Me.CANxReceiveFilterCanIDFormat(1, intCan2ReceiveFilterCount) = CanIdFormat.STANDARD Then
                                If Not FENNORIA_Shared.isStdCanId(intValue4) Then
                                    strError = "119:Configuration File Format Error."
                                End If
                            Else
                                If Not FENNORIA_Shared.isExtCanId(intValue4) Then
                                    strError = "119:Configuration File Format Error."
                                End If
                            End If
                            If strError.Length = 0 Then
                                Me.CANxReceiveFilterCanID(1, intCan2ReceiveFilterCount) = intValue4
                            End If
                        End If
                    End If
                    If (strError.Length = 0) Then
                        ' The mask is checked with the same per-format ID rule as the ID itself,
                        ' so a standard-format mask must also pass isStdCanId.
                        intValue5 = Convert.ToInt32(strArray(4), LoggingConfiguration.RECEIVE_FILTER_ITEM_MAX)
                        If state = LoggingConfStringState.STATE_CAN1 Then
                            If Me.CANxReceiveFilterCanIDFormat(0, intCan1ReceiveFilterCount) = CanIdFormat.STANDARD Then
                                If Not FENNORIA_Shared.isStdCanId(intValue5) Then
                                    strError = "119:Configuration File Format Error."
                                End If
                            Else
                                If Not FENNORIA_Shared.isExtCanId(intValue5) Then
                                    strError = "119:Configuration File Format Error."
                                End If
                            End If
                            If strError.Length = 0 Then
                                Me.CANxReceiveFilterCanIDMask(0, intCan1ReceiveFilterCount) = intValue5
                            End If
                        Else
                            If Me.CANxReceiveFilterCanIDFormat(1, intCan2ReceiveFilterCount) = CanIdFormat.STANDARD Then
                                If Not FENNORIA_Shared.isStdCanId(intValue5) Then
                                    strError = "119:Configuration File Format Error."
                                End If
                            Else
                                If Not FENNORIA_Shared.isExtCanId(intValue5) Then
                                    strError = "119:Configuration File Format Error."
                                End If
                            End If
                            If strError.Length = 0 Then
                                Me.CANxReceiveFilterCanIDMask(1, intCan2ReceiveFilterCount) = intValue5
                            End If
                        End If
                    End If
                    ' The range 0..7 maps onto FILTER_0..FILTER_7, one per data-filter slot
                    ' (RECEIVEDATA_FILTER_ITEM_MAX is 8).
                    If strError.Length = 0 AndAlso strArray.Length = 6 Then
                        bRet2 = Int32.TryParse(strArray(5), intValue2)
                        If (bRet2 = True AndAlso (0 <= intValue2 AndAlso intValue2 <= 7)) Then
                            If state = LoggingConfStringState.STATE_CAN1 Then
                                Me.CANxReceiveFilterCanDataFilter(0, intCan1ReceiveFilterCount) = CType(intValue2, CanDataFilter)
                            Else
                                Me.CANxReceiveFilterCanDataFilter(1, intCan2ReceiveFilterCount) = CType(intValue2, CanDataFilter)
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    End If
                    ' The counter advances only on success. Because the caller stops at the first
                    ' error, no further item follows a partly filled slot.
                    If strError.Length = 0 Then
                        If state = LoggingConfStringState.STATE_CAN1 Then
                            intCan1ReceiveFilterCount += 1
                        Else
                            intCan2ReceiveFilterCount += 1
                        End If
                    End If
                Else
                    ' Any other field count, such as the four fields of "1,0,0,0x123", is an
                    ' error.
                    strError = "119:Configuration File Format Error."
                End If
            Else
                strError = "119:Configuration File Format Error."
            End If
        Else
            ' A Filter_d line outside a channel section is an error.
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function
    ''' <summary>
    ''' Reads one "data_filter" line into the next data-filter slot of the current channel. The
    ''' layout is a count, then six fields per condition: conditional,byte,bit,size,data1,data2.
    ''' data2 is empty unless the conditional is UNDER or OVER. An empty value gives a slot with
    ''' count 0, which keeps later lines at their page positions.
    ''' </summary>
    Private Function setFromString_CANxdata_filter(ByVal strData As String, ByVal state As LoggingConfStringState, ByRef intCan1DataFilterCount As Integer, ByRef intCan2DataFilterCount As Integer) As String
        Dim bRet1 As Boolean
        Dim intValue1 As Integer
        Dim intValue2 As Integer
        Dim intValue3 As Integer
        Dim intValue4 As Integer
        Dim lngValue1 As Long
        Dim lngValue2 As Long
        Dim strError As String = ""
        Dim strArray() As String
        Dim intCount As Integer
        Dim intIndex As Integer

        ' A data_filter line outside a channel section is an error.
        If (state = LoggingConfStringState.STATE_CAN1 OrElse state = LoggingConfStringState.STATE_CAN2) Then
            ' At most RECEIVEDATA_FILTER_ITEM_MAX (8) lines per channel, empty ones included.
            If (state = LoggingConfStringState.STATE_CAN1 AndAlso intCan1DataFilterCount < LoggingConfiguration.RECEIVEDATA_FILTER_ITEM_MAX) OrElse _
               (state = LoggingConfStringState.STATE_CAN2 AndAlso intCan2DataFilterCount < LoggingConfiguration.RECEIVEDATA_FILTER_ITEM_MAX) Then
                ' Split keeps empty fields, so the empty Data2 of a non-range condition still
                ' counts: '1,0,0,0,08,0000000255,' gives seven fields.
                strArray = strData.Split(","c)
                ' strArray(0) is read before the length check. String.Split always returns at
                ' least one element, so index 0 exists.
                bRet1 = Int32.TryParse(strArray(0), intCount)
                ' The field count must fit the declared count: 1 + 6 × count, i.e. 7, 13, 19 or
                ' 25. Six and 24 are also accepted for one and four conditions; those lines lack
                ' the final data2 field. A single field, empty or not, is taken as count 0.
                Select Case strArray.Length
                    Case 0
                        intCount = 0
                    Case 1
                        intCount = 0
                    Case 6
                        If (bRet1 = True) Then
                            If (intCount <> 1) Then
                                strError = "119:Configuration File Format Error."
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    Case 7
                        If (bRet1 = True) Then
                            If (intCount <> 1) Then
                                strError = "119:Configuration File Format Error."
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    Case 13
                        If (bRet1 = True) Then
                            If (intCount <> 2) Then
                                strError = "119:Configuration File Format Error."
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    Case 19
                        If (bRet1 = True) Then
                            If (intCount <> 3) Then
                                strError = "119:Configuration File Format Error."
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    Case 24
                        If (bRet1 = True) Then
                            If (intCount <> 4) Then
                                strError = "119:Configuration File Format Error."
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    Case 25
                        If (bRet1 = True) Then
                            If (intCount <> 4) Then
                                strError = "119:Configuration File Format Error."
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    ' Any other length fails. Twelve fields, a count-2 line without its final
                    ' Data2, is refused here, unlike the six- and twenty-four-field forms accepted
                    ' above.
                    Case Else
                        strError = "119:Configuration File Format Error."

                End Select
                If strError.Length = 0 Then
                    If (state = LoggingConfStringState.STATE_CAN1) Then
                        ' The count is stored before the conditions are parsed; the loop below
                        ' then fills pages 0..count-1 of the same slot.
                        Me.CANxDataFilterCount(0, intCan1DataFilterCount) = intCount
                    Else
                        Me.CANxDataFilterCount(1, intCan2DataFilterCount) = intCount
                    End If
                End If
                ' With count 0 the loop does nothing, and the slot still counts as used below.
                For intIndex = 0 To intCount - 1
                    If strError.Length = 0 Then
                        ' Condition i starts at field 1 + 6i. For i = 2 the fields are 13..18.
                        bRet1 = Int32.TryParse(strArray(1 + (intIndex * 6)), intValue1)
                        ' The conditional must be one of the six conditionalexpression ordinals,
                        ' 0..5.
                        If (bRet1 = True AndAlso (0 <= intValue1 AndAlso intValue1 <= 5)) Then
                            If state = LoggingConfStringState.STATE_CAN1 Then
                                Me.CANxDataFilterconditional(0, intCan1DataFilterCount, intIndex) = CType(intValue1, conditionalexpression)
                            Else
                                Me.CANxDataFilterconditional(1, intCan2DataFilterCount, intIndex) = CType(intValue1, conditionalexpression)
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    End If
                    If strError.Length = 0 Then
                        bRet1 = Int32.TryParse(strArray(2 + (intIndex * 6)), intValue2)
                        ' Byte position 0..7; with the bit below it feeds isBitSize.
                        If (bRet1 = True AndAlso (0 <= intValue2 AndAlso intValue2 <= 7)) Then
                            If state = LoggingConfStringState.STATE_CAN1 Then
                                Me.CANxDataFilterByte(0, intCan1DataFilterCount, intIndex) = intValue2
                            Else
                                Me.CANxDataFilterByte(1, intCan2DataFilterCount, intIndex) = intValue2
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    End If
                    If strError.Length = 0 Then
                        bRet1 = Int32.TryParse(strArray(3 + (intIndex * 6)), intValue3)
                        If (bRet1 = True AndAlso (0 <= intValue3 AndAlso intValue3 <= 7)) Then
                            If state = LoggingConfStringState.STATE_CAN1 Then
                                Me.CANxDataFilterBit(0, intCan1DataFilterCount, intIndex) = intValue3
                            Else
                                Me.CANxDataFilterBit(1, intCan2DataFilterCount, intIndex) = intValue3
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    End If
                    If strError.Length = 0 Then
                        bRet1 = Int32.TryParse(strArray(4 + (intIndex * 6)), intValue4)
                        If (bRet1 = True) Then
                            ' The size is checked against the byte and bit of this same condition
                            ' (intValue2, intValue3), so those two blocks must stay before this
                            ' one.
                            If Not FENNORIA_Shared.isBitSize(intValue4, intValue2, intValue3) Then
                                strError = "119:Configuration File Format Error."
                            Else
                                If state = LoggingConfStringState.STATE_CAN1 Then
                                    Me.CANxDataFilterSize(0, intCan1DataFilterCount, intIndex) = intValue4
                                Else
                                    Me.CANxDataFilterSize(1, intCan2DataFilterCount, intIndex) = intValue4
                                End If
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    End If
                    If strError.Length = 0 Then
                        ' Convert.ToInt64 with no base reads decimal. The writer pads with D10, so
                        ' 255 is written as 0000000255, which still parses.
                        lngValue1 = Convert.ToInt64(strArray(5 + (intIndex * 6)))
                        ' isDatarange tests Data1 against the size accepted just above; a False
                        ' result rejects the line.
                        If Not FENNORIA_Shared.isDatarange(lngValue1, intValue4) Then
                            strError = "119:Configuration File Format Error."
                        Else
                            If state = LoggingConfStringState.STATE_CAN1 Then
                                Me.CANxDataFilterData1(0, intCan1DataFilterCount, intIndex) = lngValue1
                            Else
                                Me.CANxDataFilterData1(1, intCan2DataFilterCount, intIndex) = lngValue1
                            End If
                        End If
                    End If
                    If strError.Length = 0 Then
                        ' 2 and 3 are the ordinals of UNDER and OVER. Only these take a second
                        ' value, matching the writer's Select; renumbering conditionalexpression
                        ' must change both places.
                        If intValue1 = 2 OrElse intValue1 = 3 Then
                            ' The six-field count-1 line and the 24-field count-4 line have no
                            ' field at this index when their last condition is UNDER or OVER. The
                            ' resulting exception becomes the generic format error. For other
                            ' conditions this field is never read, so any text in it is ignored.
                            lngValue2 = Convert.ToInt64(strArray(6 + (intIndex * 6)))
                            If Not FENNORIA_Shared.isDatarange(lngValue2, intValue4) Then
                                strError = "119:Configuration File Format Error."
                            Else
                                If state = LoggingConfStringState.STATE_CAN1 Then
                                    Me.CANxDataFilterData2(0, intCan1DataFilterCount, intIndex) = lngValue2
                                Else
                                    Me.CANxDataFilterData2(1, intCan2DataFilterCount, intIndex) = lngValue2
                                End If
                            End If
                            If strError.Length = 0 Then
                                ' Data2 is compared with Data1 only after both have passed their
                                ' range check.
                                If Not FENNORIA_Shared.isData12cmp(lngValue1, lngValue2) Then
                                    strError = "119:Configuration File Format Error."
                                End If
                            End If
                        End If
                    End If
                    If strError.Length <> 0 Then
                        Exit For
                    End If
                Next

                ' Empty slots advance the counter too, so an empty line still occupies its page
                ' position.
                If strError.Length = 0 Then
                    If state = LoggingConfStringState.STATE_CAN1 Then
                        intCan1DataFilterCount += 1
                    Else
                        intCan2DataFilterCount += 1
                    End If
                End If
            Else
                ' A ninth data_filter line in one channel section is an error.
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Reads Send_Enable, 0 or 1, into the current channel. Like Filter_Enable, it does not gate
    ''' reading of the Send_d items.
    ''' </summary>
    Private Function setFromString_CANxSend_Enable(ByVal strData As String, ByVal state As LoggingConfStringState) As String
        Dim bRet As Boolean
        Dim intValue As Integer
        Dim strError As String = ""

        If (state = LoggingConfStringState.STATE_CAN1 OrElse state = LoggingConfStringState.STATE_CAN2) Then
            bRet = Int32.TryParse(strData, intValue)
            If (bRet = True AndAlso (0 <= intValue AndAlso intValue <= 1)) Then
                If state = LoggingConfStringState.STATE_CAN1 Then
                    Me.CANxSendEnable(0) = CType(intValue, En_Dis)
                Else
                    Me.CANxSendEnable(1) = CType(intValue, En_Dis)
                End If
            Else
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Reads one "Send_d" line into the next free send slot: enable,idformat,id,dlc, then exactly
    ''' dlc data bytes. At most SEND_ITEM_MAX (8) lines are accepted per channel.
    ''' </summary>
    Private Function setFromString_CANxSend_d(ByVal strData As String, ByVal state As LoggingConfStringState, ByRef intCan1SendCount As Integer, ByRef intCan2SendCount As Integer) As String
        Dim bRet1 As Boolean
        Dim bRet2 As Boolean
        Dim bRet5 As Boolean
        Dim intValue1 As Integer
        Dim intValue2 As Integer
        Dim intValue4 As Integer
        Dim intValue5 As Integer
        Dim bytValue As Byte
        Dim strError As String = ""
        Dim strArray() As String
        Dim intIndex As Integer
        Dim intDataCount As Integer

        If (state = LoggingConfStringState.STATE_CAN1 OrElse state = LoggingConfStringState.STATE_CAN2) Then
            If (state = LoggingConfStringState.STATE_CAN1 AndAlso intCan1SendCount < LoggingConfiguration.SEND_ITEM_MAX) OrElse _
               (state = LoggingConfStringState.STATE_CAN2 AndAlso intCan2SendCount < LoggingConfiguration.SEND_ITEM_MAX) Then
                strArray = strData.Split(","c)
                ' Four fields is the minimum, the DLC-0 form. The exact length is checked only
                ' after the DLC is known.
                If (strArray.Length >= 4) Then
                    bRet1 = Int32.TryParse(strArray(0), intValue1)
                    If (bRet1 = True AndAlso (0 <= intValue1 AndAlso intValue1 <= 1)) Then
                        If state = LoggingConfStringState.STATE_CAN1 Then
                            Me.CANxSendItemEnable(0, intCan1SendCount) = CType(intValue1, En_Dis)
                        Else
                            Me.CANxSendItemEnable(1, intCan2SendCount) = CType(intValue1, En_Dis)
                        End If
                    Else
                        strError = "119:Configuration File Format Error."
                    End If
                    If strError.Length = 0 Then
                        bRet2 = Int32.TryParse(strArray(1), intValue2)
                        ' ID format 0..1. It is stored before the ID so that the ID check can read
                        ' it back.
                        If (bRet2 = True AndAlso (0 <= intValue2 AndAlso intValue2 <= 1)) Then
                            If state = LoggingConfStringState.STATE_CAN1 Then
                                Me.CANxSendCanIDFormat(0, intCan1SendCount) = CType(intValue2, CanIdFormat)
                            Else
                                Me.CANxSendCanIDFormat(1, intCan2SendCount) = CType(intValue2, CanIdFormat)
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    End If

                    If strError.Length = 0 Then
                        ' Same base-16 read as the receive filter. The ID is validated against the
                        ' format from field 1, which is stored just above.
                        intValue4 = Convert.ToInt32(strArray(2), LoggingConfiguration.RECEIVE_FILTER_ITEM_MAX)
                        If state = LoggingConfStringState.STATE_CAN1 Then
                            If Me.CANxSendCanIDFormat(0, intCan1SendCount) = CanIdFormat.STANDARD Then
                                If Not FENNORIA_Shared.isStdCanId(intValue4) Then
                                    strError = "119:Configuration File Format Error."
                                End If
                            Else
                                If Not FENNORIA_Shared.isExtCanId(intValue4) Then
                                    strError = "119:Configuration File Format Error."
                                End If
                            End If
                            If strError.Length = 0 Then
                                Me.CANxSendCanID(0, intCan1SendCount) = intValue4
                            End If
                        Else
                            If Me.CANxSendCanIDFormat(1, intCan2SendCount) = CanIdFormat.STANDARD Then
                                If Not FENNORIA_Shared.isStdCanId(intValue4) Then
                                    strError = "119:Configuration File Format Error."
                                End If
                            Else
                                If Not FENNORIA_Shared.isExtCanId(intValue4) Then
                                    strError = "119:Configuration File Format Error."
                                End If
                            End If
                            If strError.Length = 0 Then
                                Me.CANxSendCanID(1, intCan2SendCount) = intValue4
                            End If
                        End If
                    End If

                    If strError.Length = 0 Then
                        bRet5 = Int32.TryParse(strArray(3), intValue5)
                        ' DLC is capped at 8, the size of the third dimension of _CANxSendData
                        ' (SEND_ITEM_MAX).
                        If bRet5 = True AndAlso (0 <= intValue5 AndAlso intValue5 <= 8) Then
                            ' intDataCount keeps the DLC for the length test and the byte loop
                            ' below.
                            intDataCount = intValue5
                            If state = LoggingConfStringState.STATE_CAN1 Then
                                Me.CANxSendDLC(0, intCan1SendCount) = intValue5
                            Else
                                Me.CANxSendDLC(1, intCan2SendCount) = intValue5
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    End If

                    If strError.Length = 0 Then
                        ' The line must hold exactly dlc data bytes. "1,0,0x123,2,0x01,0xFF" has 6
                        ' fields = 4 + 2; DLC 0 requires exactly four fields.
                        If strArray.Length = 4 + intDataCount Then
                            For intIndex = 0 To intDataCount - 1
                                ' Each byte is read as hex, "0x" allowed. A value above 0xFF
                                ' throws an OverflowException, which the outer Try turns into the
                                ' generic format error.
                                bytValue = Convert.ToByte(strArray(4 + intIndex), LoggingConfiguration.RECEIVE_FILTER_ITEM_MAX)
                                If state = LoggingConfStringState.STATE_CAN1 Then
                                    Me.CANxSendData(0, intCan1SendCount, intIndex) = bytValue
                                Else
                                    Me.CANxSendData(1, intCan2SendCount, intIndex) = bytValue
                                End If
                            Next
                        Else
                            ' A byte count that differs from the DLC, such as DLC 2 with one byte,
                            ' is an error.
                            strError = "119:Configuration File Format Error."
                        End If
                    End If
                    If strError.Length = 0 Then
                        If state = LoggingConfStringState.STATE_CAN1 Then
                            intCan1SendCount += 1
                        Else
                            intCan2SendCount += 1
                        End If
                    End If
                Else
                    strError = "119:Configuration File Format Error."
                End If
            Else
                ' A ninth Send_d line in one channel section is an error.
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Reads Start/End, which is valid only under [TRG].
    ''' </summary>
    Private Function setFromString_Start_End(ByVal strData As String, ByVal state As LoggingConfStringState) As String
        Dim bRet As Boolean
        Dim intValue As Integer
        Dim strError As String = ""

        If (state = LoggingConfStringState.STATE_TRG) Then
            bRet = Int32.TryParse(strData, intValue)
            ' 0..5 matches the six S_E_Trigger members.
            If (bRet = True AndAlso (0 <= intValue AndAlso intValue <= 5)) Then
                Me.StartEndTrigger = CType(intValue, S_E_Trigger)
            Else
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Reads "Start_Trg". Mode 0 is EXTKEY alone, 1 is TRIGGER_IN plus an input value, and 2 is
    ''' CAN_RECEIVE plus channel,idformat,id. The field count must match the mode exactly.
    ''' </summary>
    Private Function setFromString_Start_Trg(ByVal strData As String, ByVal state As LoggingConfStringState) As String
        Dim bRet1 As Boolean
        Dim bRet2 As Boolean
        Dim bRet3 As Boolean
        Dim bRet4 As Boolean
        Dim intValue1 As Integer
        Dim intValue2 As Integer
        Dim intValue3 As Integer
        Dim intValue4 As Integer
        Dim strError As String = ""
        Dim strArray() As String

        If (state = LoggingConfStringState.STATE_TRG) Then
            ' Split always yields at least one element, so strArray(0) exists even for an empty
            ' value, which then fails TryParse.
            strArray = strData.Split(","c)
            bRet1 = Int32.TryParse(strArray(0), intValue1)
            If (bRet1 = True AndAlso (0 <= intValue1 AndAlso intValue1 <= 2)) Then
                ' The mode is already limited to 0..2, so Case Else handles only 2 (CAN_RECEIVE).
                Select Case intValue1
                    Case 0
                        ' EXTKEY takes no extra fields, so "0,1" is refused.
                        If (strArray.Length = 1) Then
                            Me.StartCondition = S_Condition.EXTKEY
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    Case 1
                        If (strArray.Length = 2) Then
                            ' StartCondition is set before its sub-field is validated. On a later
                            ' error the condition has already changed, but the whole parse is
                            ' reported as failed.
                            Me.StartCondition = S_Condition.TRIGGER_IN
                            bRet4 = Int32.TryParse(strArray(1), intValue4)
                            If (bRet4 = True AndAlso (0 <= intValue4 AndAlso intValue4 <= 3)) Then
                                Me.StartConditionTriggerIN = CType(intValue4, S_Condition_TrigIN)
                            Else
                                strError = "119:Configuration File Format Error."
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    Case Else
                        ' CAN_RECEIVE needs exactly four fields: mode, channel, format and ID.
                        If (strArray.Length = 4) Then
                            Me.StartCondition = S_Condition.CAN_RECEIVE
                            bRet2 = Int32.TryParse(strArray(1), intValue2)
                            If (bRet2 = True AndAlso (0 <= intValue2 AndAlso intValue2 <= 1)) Then
                                Me.StartConditionCanChannel = CType(intValue2, CanChannel)
                            Else
                                strError = "119:Configuration File Format Error."
                            End If

                            If strError.Length = 0 Then
                                bRet3 = Int32.TryParse(strArray(2), intValue3)
                                If (bRet3 = True AndAlso (0 <= intValue3 AndAlso intValue3 <= 1)) Then
                                    Me.StartConditionCanIDFormat = CType(intValue3, CanIdFormat)
                                Else
                                    strError = "119:Configuration File Format Error."
                                End If
                            End If
                            If strError.Length = 0 Then
                                ' As in Filter_d, base 16 reads the ID with or without "0x". Text
                                ' that is not hex throws, and the caller's Try turns it into the
                                ' generic error.
                                intValue4 = Convert.ToInt32(strArray(3), LoggingConfiguration.RECEIVE_FILTER_ITEM_MAX)
                                ' The check uses the format set two blocks up, so the ID must be
                                ' parsed last.
                                If Me.StartConditionCanIDFormat = CanIdFormat.STANDARD Then
                                    If Not FENNORIA_Shared.isStdCanId(intValue4) Then
                                        strError = "119:Configuration File Format Error."
                                    End If
                                Else
                                    If Not FENNORIA_Shared.isExtCanId(intValue4) Then
                                        strError = "119:Configuration File Format Error."
                                    End If
                                End If
                                If strError.Length = 0 Then
                                    Me.StartConditionCanID = intValue4
                                End If
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                End Select
            Else
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Reads Before under [TRG] as a plain number into StartBefore.
    ''' </summary>
    Private Function setFromString_Before(ByVal strData As String, ByVal state As LoggingConfStringState) As String
        Dim bRet As Boolean
        Dim intValue As Integer
        Dim strError As String = ""

        If (state = LoggingConfStringState.STATE_TRG) Then
            bRet = Int32.TryParse(strData, intValue)
            ' The cleared StartBefore of -1 is outside the accepted 0..5.
            If (bRet = True AndAlso (0 <= intValue AndAlso intValue <= 5)) Then
                Me.StartBefore = intValue
            Else
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Reads "End_Trg". Modes 0..2 are laid out as in Start_Trg, and mode 3 is TIME with one value
    ''' in 1..3600.
    ''' </summary>
    Private Function setFromString_End_Trg(ByVal strData As String, ByVal state As LoggingConfStringState) As String
        Dim bRet1 As Boolean
        Dim bRet2 As Boolean
        Dim bRet3 As Boolean
        Dim bRet4 As Boolean
        Dim bRet5 As Boolean
        Dim intMode As Integer
        Dim intValue2 As Integer
        Dim intValue3 As Integer
        Dim intValue4 As Integer
        Dim intValue5 As Integer
        Dim strError As String = ""
        Dim strArray() As String

        If (state = LoggingConfStringState.STATE_TRG) Then
            strArray = strData.Split(","c)
            bRet1 = Int32.TryParse(strArray(0), intMode)
            If (bRet1 = True AndAlso (0 <= intMode AndAlso intMode <= 3)) Then
                Select Case intMode
                    Case 0
                        If (strArray.Length = 1) Then
                            Me.EndCondition = E_Condition.EXTKEY
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    Case 1
                        If (strArray.Length = 2) Then
                            Me.EndCondition = E_Condition.TRIGGER_IN
                            ' intValue5 serves as the input value here and as the time in mode 3.
                            ' The two uses never meet on one line.
                            bRet4 = Int32.TryParse(strArray(1), intValue5)
                            If (bRet4 = True AndAlso (0 <= intValue5 AndAlso intValue5 <= 3)) Then
                                Me.EndConditionTriggerIN = CType(intValue5, E_Condition_TrigIN)
                            Else
                                strError = "119:Configuration File Format Error."
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    Case 2
                        If (strArray.Length = 4) Then
                            ' EndCondition is set before channel, format and ID are checked, as in
                            ' Start_Trg, so a later failure leaves the mode changed.
                            Me.EndCondition = E_Condition.CAN_RECEIVE
                            bRet2 = Int32.TryParse(strArray(1), intValue2)
                            If (bRet2 = True AndAlso (0 <= intValue2 AndAlso intValue2 <= 1)) Then
                                Me.EndConditionCanChannel = CType(intValue2, CanChannel)
                            Else
                                strError = "119:Configuration File Format Error."
                            End If

                            If strError.Length = 0 Then
                                bRet3 = Int32.TryParse(strArray(2), intValue3)
                                If (bRet3 = True AndAlso (0 <= intValue3 AndAlso intValue3 <= 1)) Then
                                    Me.EndConditionCanIDFormat = CType(intValue3, CanIdFormat)
                                Else
                                    strError = "119:Configuration File Format Error."
                                End If
                            End If
                            ' Exit Select skips the ID parse once channel or format has failed,
                            ' since the ID check depends on a valid format.
                            If strError.Length <> 0 Then
                                Exit Select
                            End If
                            intValue4 = Convert.ToInt32(strArray(3), LoggingConfiguration.RECEIVE_FILTER_ITEM_MAX)
                            If Me.EndConditionCanIDFormat = CanIdFormat.STANDARD Then
                                If Not FENNORIA_Shared.isStdCanId(intValue4) Then
                                    strError = "119:Configuration File Format Error."
                                End If
                            Else
                                If Not FENNORIA_Shared.isExtCanId(intValue4) Then
                                    strError = "119:Configuration File Format Error."
                                End If
                            End If
                            If strError.Length = 0 Then
                                Me.EndConditionCanID = intValue4
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                    ' The mode is limited to 0..3, so Case Else handles only 3 (TIME).
                    Case Else
                        If (strArray.Length = 2) Then
                            Me.EndCondition = E_Condition.TIME
                            bRet5 = Int32.TryParse(strArray(1), intValue5)
                            ' The time must be 1..3600; the cleared EndConditionTime of -1 lies
                            ' outside this range.
                            If (bRet5 = True AndAlso (1 <= intValue5 AndAlso intValue5 <= 3600)) Then
                                Me.EndConditionTime = intValue5
                            Else
                                strError = "119:Configuration File Format Error."
                            End If
                        Else
                            strError = "119:Configuration File Format Error."
                        End If
                End Select
            Else
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Reads Trgin_Filter under [TRG] into NoiseFilter.
    ''' </summary>
    Private Function setFromString_Trgin_Filter(ByVal strData As String, ByVal state As LoggingConfStringState) As String
        Dim bRet As Boolean
        Dim intValue As Integer
        Dim strError As String = ""

        If (state = LoggingConfStringState.STATE_TRG) Then
            bRet = Int32.TryParse(strData, intValue)
            ' 1..200; the cleared default of 10 lies inside it.
            If (bRet = True AndAlso (1 <= intValue AndAlso intValue <= 200)) Then
                Me.NoiseFilter = intValue
            Else
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Reads Trgout under [TRG]; 0..3 are the four TrigOut ordinals.
    ''' </summary>
    Private Function setFromString_Trgout(ByVal strData As String, ByVal state As LoggingConfStringState) As String
        Dim bRet As Boolean
        Dim intValue As Integer
        Dim strError As String = ""

        If (state = LoggingConfStringState.STATE_TRG) Then
            bRet = Int32.TryParse(strData, intValue)
            If (bRet = True AndAlso (0 <= intValue AndAlso intValue <= 3)) Then
                Me.TriggerOut = CType(intValue, TrigOut)
            Else
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Reads Cycle_point under [TRG] into CycleSampling, 0..5. The cleared 0 lies inside this
    ''' range.
    ''' </summary>
    Private Function setFromString_Cycle_point(ByVal strData As String, ByVal state As LoggingConfStringState) As String
        Dim bRet As Boolean
        Dim intValue As Integer
        Dim strError As String = ""

        If (state = LoggingConfStringState.STATE_TRG) Then
            bRet = Int32.TryParse(strData, intValue)
            If (bRet = True AndAlso (0 <= intValue AndAlso intValue <= 5)) Then
                Me.CycleSampling = intValue
            Else
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Reads Time, valid only in [SLEEP], into SleepTime.
    ''' </summary>
    Private Function setFromString_Time(ByVal strData As String, ByVal state As LoggingConfStringState) As String
        Dim bRet As Boolean
        Dim intValue As Integer
        Dim strError As String = ""

        If (state = LoggingConfStringState.STATE_SLEEP) Then
            bRet = Int32.TryParse(strData, intValue)
            ' The cleared SleepTime of -1 is outside the accepted 10..3600.
            If (bRet = True AndAlso (10 <= intValue AndAlso intValue <= 3600)) Then
                Me.SleepTime = intValue
            Else
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Reads File_Split under [SAVE] as a Logfile_Split ordinal.
    ''' </summary>
    Private Function setFromString_File_Split(ByVal strData As String, ByVal state As LoggingConfStringState) As String
        Dim bRet As Boolean
        Dim intValue As Integer
        Dim strError As String = ""

        If (state = LoggingConfStringState.STATE_SAVE) Then
            bRet = Int32.TryParse(strData, intValue)
            ' 0..6 covers the seven Logfile_Split members.
            If (bRet = True AndAlso (0 <= intValue AndAlso intValue <= 6)) Then
                Me.LogfileSplit = CType(intValue, Logfile_Split)
            Else
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function

    ''' <summary>
    ''' Reads FileSaveMode under [SAVE]: 0 is CREATENEW and 1 is APPEND.
    ''' </summary>
    Private Function setFromString_File_SaveMode(ByVal strData As String, ByVal state As LoggingConfStringState) As String
        Dim bRet As Boolean
        Dim intValue As Integer
        Dim strError As String = ""

        If (state = LoggingConfStringState.STATE_SAVE) Then
            bRet = Int32.TryParse(strData, intValue)
            If (bRet = True AndAlso (0 <= intValue AndAlso intValue <= 1)) Then
                Me.LogfileSaveMode = CType(intValue, Logfile_SaveMode)
            Else
                strError = "119:Configuration File Format Error."
            End If
        Else
            strError = "119:Configuration File Format Error."
        End If
        Return strError
    End Function


    ''' <summary>
    ''' Resets every field to its default; called by the constructor and before each parse. -1 marks
    ''' numeric values that have not been set, and it lies outside every range the reader accepts.
    ''' NULL marks receive-filter and send slots that hold no item. Any new field must be reset
    ''' here, copied in load, and handled by both text methods.
    ''' </summary>
    Public Sub clearAllLoggingConfiguration()
        Dim intCanChannel As Integer
        Dim intCanItem As Integer
        Dim intData As Integer

        For intCanChannel = 0 To LoggingConfiguration.CAN_CHANNEL_MAX - 1
            ' Channel defaults are disabled, BAUD500K, SAMPLE85PERCENT and ACK off; the header
            ' shows such an enabled channel as 500Kbps,85%.
            Me.CANxEnable(intCanChannel) = En_Dis.DISABLE
            Me.CANxBaudrate(intCanChannel) = CanBaud.BAUD500K
            Me.CANxSamplepoint(intCanChannel) = CanSample.SAMPLE85PERCENT
            Me.CANxReceiveACK(intCanChannel) = CanAck.ACK_OFF

            Me.CANxReceiveFilterEnable(intCanChannel) = En_Dis.DISABLE
            For intCanItem = 0 To LoggingConfiguration.RECEIVE_FILTER_ITEM_MAX - 1
                ' NULL, not DISABLE: the writer omits NULL slots but writes DISABLE ones, so this
                ' keeps unused slots out of the file.
                Me.CANxReceiveFilterItemEnable(intCanChannel, intCanItem) = En_Dis.NULL
                Me.CANxReceiveFilterProcess(intCanChannel, intCanItem) = CanFilterReceive.RECEIVE
                Me.CANxReceiveFilterCanIDFormat(intCanChannel, intCanItem) = CanIdFormat.STANDARD
                Me.CANxReceiveFilterCanID(intCanChannel, intCanItem) = -1
                Me.CANxReceiveFilterCanIDMask(intCanChannel, intCanItem) = -1
                Me.CANxReceiveFilterCanDataFilter(intCanChannel, intCanItem) = CanDataFilter.NULL
            Next

            For intCanItem = 0 To LoggingConfiguration.RECEIVEDATA_FILTER_ITEM_MAX - 1
                ' A count of 0 marks an unused data-filter slot. The writer's last-valid scan then
                ' finds nothing, so no data_filter lines are written for the channel.
                Me.CANxDataFilterCount(intCanChannel, intCanItem) = 0
                For intData = 0 To LoggingConfiguration.RECEIVEDATA_FILTER_PAGE_MAX - 1
                    Me.CANxDataFilterconditional(intCanChannel, intCanItem, intData) = conditionalexpression.MORE
                    Me.CANxDataFilterByte(intCanChannel, intCanItem, intData) = -1
                    Me.CANxDataFilterBit(intCanChannel, intCanItem, intData) = -1
                    Me.CANxDataFilterSize(intCanChannel, intCanItem, intData) = -1
                    Me.CANxDataFilterData1(intCanChannel, intCanItem, intData) = -1
                    Me.CANxDataFilterData2(intCanChannel, intCanItem, intData) = -1
                Next
            Next

            Me.CANxSendEnable(intCanChannel) = En_Dis.DISABLE
            Me.CANxSendCycle(intCanChannel) = -1
            For intCanItem = 0 To LoggingConfiguration.SEND_ITEM_MAX - 1
                Me.CANxSendItemEnable(intCanChannel, intCanItem) = En_Dis.NULL
                Me.CANxSendCanIDFormat(intCanChannel, intCanItem) = CanIdFormat.STANDARD
                Me.CANxSendCanID(intCanChannel, intCanItem) = -1
                Me.CANxSendDLC(intCanChannel, intCanItem) = -1
                For intData = 0 To LoggingConfiguration.SEND_ITEM_MAX - 1
                    ' Data bytes reset to 0 rather than -1 because the element type is Byte.
                    Me.CANxSendData(intCanChannel, intCanItem, intData) = 0
                Next

            Next

        Next

        ' Trigger defaults are no Start/End trigger and start and end on EXTKEY, with CH1 and
        ' STANDARD for the CAN forms and ACC_EDGE for the input forms. The writer then gives
        ' Start_Trg '0' and End_Trg '0'.
        Me.StartEndTrigger = S_E_Trigger.NONE
        Me.StartCondition = S_Condition.EXTKEY
        Me.StartConditionCanChannel = CanChannel.CH1
        Me.StartConditionCanIDFormat = CanIdFormat.STANDARD
        Me.StartConditionCanID = -1
        Me.StartConditionTriggerIN = S_Condition_TrigIN.ACC_EDGE

        Me.EndCondition = E_Condition.EXTKEY
        Me.EndConditionCanChannel = CanChannel.CH1
        Me.EndConditionCanIDFormat = CanIdFormat.STANDARD
        Me.EndConditionCanID = -1
        Me.EndConditionTriggerIN = E_Condition_TrigIN.ACC_EDGE
        Me.EndConditionTime = -1
        Me.StartBefore = -1
        ' NoiseFilter 10 and CycleSampling 0 are the only Integer trigger settings cleared to
        ' values inside the reader's ranges.
        Me.NoiseFilter = 10
        Me.TriggerOut = TrigOut.NONE
        Me.CycleSampling = 0

        Me.SleepEnable = En_Dis.DISABLE
        Me.SleepTime = -1

        ' LINE_50000 and CREATENEW are the file defaults, written as File_Split '6' and
        ' FileSaveMode '0'.
        Me.LogfileSplit = Logfile_Split.LINE_50000
        Me.LogfileSaveMode = Logfile_SaveMode.CREATENEW
    End Sub

    ''' <summary>
    ''' Copies every setting from source into this instance element by element, so later changes to
    ''' source's arrays do not reach this object. source must not be Nothing, or the first property
    ''' read throws.
    ''' </summary>
    Public Sub load(source As LoggingConfiguration)
        Dim intCanChannel As Integer
        Dim intCanItem As Integer
        Dim intData As Integer

        ' Every field that clearAllLoggingConfiguration resets is assigned below, so nothing from
        ' this object's earlier state survives the copy.
        For intCanChannel = 0 To LoggingConfiguration.CAN_CHANNEL_MAX - 1
            ' Values pass through the properties without checks. NULL slots, -1 markers and
            ' out-of-range numbers are copied exactly as they are.
            Me.CANxEnable(intCanChannel) = source.CANxEnable(intCanChannel)
            Me.CANxBaudrate(intCanChannel) = source.CANxBaudrate(intCanChannel)
            Me.CANxSamplepoint(intCanChannel) = source.CANxSamplepoint(intCanChannel)
            Me.CANxReceiveACK(intCanChannel) = source.CANxReceiveACK(intCanChannel)

            Me.CANxReceiveFilterEnable(intCanChannel) = source.CANxReceiveFilterEnable(intCanChannel)
            For intCanItem = 0 To LoggingConfiguration.RECEIVE_FILTER_ITEM_MAX - 1
                Me.CANxReceiveFilterItemEnable(intCanChannel, intCanItem) = source.CANxReceiveFilterItemEnable(intCanChannel, intCanItem)
                Me.CANxReceiveFilterProcess(intCanChannel, intCanItem) = source.CANxReceiveFilterProcess(intCanChannel, intCanItem)
                Me.CANxReceiveFilterCanIDFormat(intCanChannel, intCanItem) = source.CANxReceiveFilterCanIDFormat(intCanChannel, intCanItem)
                Me.CANxReceiveFilterCanID(intCanChannel, intCanItem) = source.CANxReceiveFilterCanID(intCanChannel, intCanItem)
                Me.CANxReceiveFilterCanIDMask(intCanChannel, intCanItem) = source.CANxReceiveFilterCanIDMask(intCanChannel, intCanItem)
                Me.CANxReceiveFilterCanDataFilter(intCanChannel, intCanItem) = source.CANxReceiveFilterCanDataFilter(intCanChannel, intCanItem)
            Next

            For intCanItem = 0 To LoggingConfiguration.RECEIVEDATA_FILTER_ITEM_MAX - 1
                Me.CANxDataFilterCount(intCanChannel, intCanItem) = source.CANxDataFilterCount(intCanChannel, intCanItem)
                For intData = 0 To LoggingConfiguration.RECEIVEDATA_FILTER_PAGE_MAX - 1
                    Me.CANxDataFilterconditional(intCanChannel, intCanItem, intData) = source.CANxDataFilterconditional(intCanChannel, intCanItem, intData)
                    Me.CANxDataFilterByte(intCanChannel, intCanItem, intData) = source.CANxDataFilterByte(intCanChannel, intCanItem, intData)
                    Me.CANxDataFilterBit(intCanChannel, intCanItem, intData) = source.CANxDataFilterBit(intCanChannel, intCanItem, intData)
                    Me.CANxDataFilterSize(intCanChannel, intCanItem, intData) = source.CANxDataFilterSize(intCanChannel, intCanItem, intData)
                    Me.CANxDataFilterData1(intCanChannel, intCanItem, intData) = source.CANxDataFilterData1(intCanChannel, intCanItem, intData)
                    Me.CANxDataFilterData2(intCanChannel, intCanItem, intData) = source.CANxDataFilterData2(intCanChannel, intCanItem, intData)
                Next
            Next

            Me.CANxSendEnable(intCanChannel) = source.CANxSendEnable(intCanChannel)
            Me.CANxSendCycle(intCanChannel) = source.CANxSendCycle(intCanChannel)
            For intCanItem = 0 To LoggingConfiguration.SEND_ITEM_MAX - 1
                Me.CANxSendItemEnable(intCanChannel, intCanItem) = source.CANxSendItemEnable(intCanChannel, intCanItem)
                Me.CANxSendCanIDFormat(intCanChannel, intCanItem) = source.CANxSendCanIDFormat(intCanChannel, intCanItem)
                Me.CANxSendCanID(intCanChannel, intCanItem) = source.CANxSendCanID(intCanChannel, intCanItem)
                Me.CANxSendDLC(intCanChannel, intCanItem) = source.CANxSendDLC(intCanChannel, intCanItem)

                For intData = 0 To LoggingConfiguration.SEND_ITEM_MAX - 1
                    Me.CANxSendData(intCanChannel, intCanItem, intData) = source.CANxSendData(intCanChannel, intCanItem, intData)
                Next
            Next
        Next

        ' Scalars are copied after the arrays. The order has no effect, because no property reads
        ' another.
        Me.StartEndTrigger = source.StartEndTrigger
        Me.StartCondition = source.StartCondition
        Me.StartConditionCanChannel = source.StartConditionCanChannel
        Me.StartConditionCanIDFormat = source.StartConditionCanIDFormat
        Me.StartConditionCanID = source.StartConditionCanID
        Me.StartConditionTriggerIN = source.StartConditionTriggerIN

        Me.EndCondition = source.EndCondition
        Me.EndConditionCanChannel = source.EndConditionCanChannel
        Me.EndConditionCanIDFormat = source.EndConditionCanIDFormat
        Me.EndConditionCanID = source.EndConditionCanID
        Me.EndConditionTriggerIN = source.EndConditionTriggerIN
        Me.EndConditionTime = source.EndConditionTime
        Me.StartBefore = source.StartBefore
        Me.NoiseFilter = source.NoiseFilter
        Me.TriggerOut = source.TriggerOut
        Me.CycleSampling = source.CycleSampling

        Me.SleepEnable = source.SleepEnable
        Me.SleepTime = source.SleepTime

        Me.LogfileSplit = source.LogfileSplit
        Me.LogfileSaveMode = source.LogfileSaveMode

    End Sub

#End Region

End Class
