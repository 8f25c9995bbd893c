' Partial form class holding the designer-declared grid columns for CAN channel 2 data-filter
' conditions 6 to 8 and the receive-filter rows of both CAN channels, along with the log-file
' save-mode label and combo box. A block of fixed display strings covers bus speeds, percentages,
' ACK state, channel, ID format, filter numbers, receive or discard actions, value comparisons,
' trigger inputs, log size limits and save modes. Three fields hold a CommAir object and two
' separate LoggingConfiguration references for the form.
Imports libProgrammerUSB.Comm

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLoggingConfiguration
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each CAN2 data-filter condition n has six columns: a conditional combo, then Byte, Bit and
    ''' Size text columns locating the value, then DataA and DataB for the comparison limits. This
    ''' line finishes condition 5, and conditions 6 to 8 follow in the same order.
    ''' </summary>
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterDataB5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterconditional6 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterByte6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterBit6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterSize6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterDataA6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterDataB6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterconditional7 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterByte7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterBit7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterSize7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterDataA7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterDataB7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterconditional8 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterByte8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterBit8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterSize8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterDataA8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2DataFilterDataB8 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' One row per CAN2 receive filter: an enable check box, a receive-or-discard choice, the ID
    ''' format, the CAN ID and its mask, and the data filter to apply.
    ''' </summary>
    Friend WithEvents clmLoggingConfigurationCAN2ReceiveFilterEnable As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2ReceiveFilterReceiveDiscard As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2ReceiveFilterIDFormat As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2ReceiveFilterCanID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2ReceiveFilterCanIDMask As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN2ReceiveFilterDataFilter As System.Windows.Forms.DataGridViewComboBoxColumn
    ''' <summary>
    ''' The CAN1 receive-filter columns match the CAN2 set, but the mask column is named IDMask
    ''' rather than CanIDMask. Code that builds one channel's column names from the other's by text
    ''' substitution must handle this difference.
    ''' </summary>
    Friend WithEvents clmLoggingConfigurationCAN1ReceiveFilterEnable As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN1ReceiveFilterReceiveDiscard As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN1ReceiveFilterIDFormat As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN1ReceiveFilterCanID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN1ReceiveFilterIDMask As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmLoggingConfigurationCAN1ReceiveFilterDataFilter As System.Windows.Forms.DataGridViewComboBoxColumn
    ''' <summary>
    ''' STR_CREATENEW and STR_APPEND are the only save-mode texts among the constants below.
    ''' </summary>
    Friend WithEvents lblLoggingConfigurationLogFileSaveMode As System.Windows.Forms.Label
    Friend WithEvents cmbLoggingConfigurationLogFileSaveMode As System.Windows.Forms.ComboBox

#Region " Constants "
    ''' <summary>
    ''' Bus speed labels written with a "Kbps" suffix, so they are display text rather than numbers.
    ''' </summary>
    Private Const STR_125K As String = "125Kbps"
    Private Const STR_250K As String = "250Kbps"
    Private Const STR_500K As String = "500Kbps"
    Private Const STR_1000K As String = "1000Kbps"
    Private Const STR_60PER As String = "60%"
    Private Const STR_65PER As String = "65%"
    Private Const STR_70PER As String = "70%"
    Private Const STR_75PER As String = "75%"
    Private Const STR_80PER As String = "80%"
    Private Const STR_85PER As String = "85%"
    ''' <summary>
    ''' ACK state texts; the on and off cases differ only in the "ON" or "OFF" wording.
    ''' </summary>
    Private Const STR_ACK_ON As String = "ON"
    Private Const STR_ACK_OFF As String = "OFF"
    Private Const STR_CH1 As String = "Ch1"
    Private Const STR_CH2 As String = "Ch2"
    Private Const STR_STANDARD As String = "Standard"
    Private Const STR_EXTENDED As String = "Extended"
    ''' <summary>
    ''' Filter numbers 0 through 7 are kept as strings, giving eight selectable filters.
    ''' STR_FILTEPNONE ("-") stands for no filter chosen.
    ''' </summary>
    Private Const STR_FILTER0 As String = "0"
    Private Const STR_FILTER1 As String = "1"
    Private Const STR_FILTER2 As String = "2"
    Private Const STR_FILTER3 As String = "3"
    Private Const STR_FILTER4 As String = "4"
    Private Const STR_FILTER5 As String = "5"
    Private Const STR_FILTER6 As String = "6"
    Private Const STR_FILTER7 As String = "7"
    Private Const STR_FILTEPNONE As String = "-"
    ''' <summary>
    ''' Receive actions either keep the ID only, keep the ID with its data, or discard by ID.
    ''' </summary>
    Private Const STR_RECEIVE As String = "Receive/ID"
    Private Const STR_RECEIVE_DATA As String = "Receive/ID+Data"
    Private Const STR_DISCARD As String = "Discard/ID"
    ''' <summary>
    ''' Comparison texts for the conditional columns. With Data1 = 10 and Data2 = 20, a value of 15
    ''' matches STR_UNDER (10 &lt;= 15 &lt;= 20), and a value of 25 matches STR_OVER because 20 &lt;
    ''' 25.
    ''' </summary>
    Private Const STR_MORE As String = "Val >= Data1"
    Private Const STR_LESS As String = "Val <= Data1"
    Private Const STR_UNDER As String = "Data1 <= Val <= Data2"
    Private Const STR_OVER As String = "Val<Data1 or Data2<Val"
    ''' <summary>
    ''' STR_EQUAL uses the full-width "＝" character and STR_NOTEQUAL uses "≠". A text match against
    ''' these values must use these exact characters, not an ASCII "=".
    ''' </summary>
    Private Const STR_EQUAL As String = "Val＝Data1"
    Private Const STR_NOTEQUAL As String = "Val≠Data1"
    ''' <summary>
    ''' Trigger choices are a rise edge, a high level or a low level on either the ACC_TRG_IN or the
    ''' TRG_IN input, which gives six texts.
    ''' </summary>
    Private Const STR_ACC_RISE As String = "ACC_TRG_IN Rise Edge"
    Private Const STR_ACC_HIGH As String = "ACC_TRG_IN High Level"
    Private Const STR_ACC_LOW As String = "ACC_TRG_IN Low Level"
    Private Const STR_TRG_RISE As String = "TRG_IN Rise Edge"
    Private Const STR_TRG_HIGH As String = "TRG_IN High Level"
    Private Const STR_TRG_LOW As String = "TRG_IN Low Level"
    ''' <summary>
    ''' Log size limits are given either as a line count or as a byte size, and the units are part
    ''' of each string.
    ''' </summary>
    Private Const STR_10000LINES As String = "10000Lines"
    Private Const STR_30000LINES As String = "30000Lines"
    Private Const STR_50000LINES As String = "50000Lines"
    Private Const STR_256KB As String = "256KByte"
    Private Const STR_512KB As String = "512KByte"
    Private Const STR_1MB As String = "1MByte"
    Private Const STR_2MB As String = "2MByte"
    Private Const STR_CREATENEW As String = "CREATE NEW"
    Private Const STR_APPEND As String = "APPEND"
#End Region '[/ Constants ]

#Region " Member Variables "
    ''' <summary>
    ''' None of these fields has an initializer, so each one keeps its type's default value until
    ''' the class assigns it.
    ''' </summary>
    Private _commAir As CommAir
    Private _loggingConf As LoggingConfiguration
    Private _tempConf As LoggingConfiguration
#End Region '[/ Member Variables ]
End Class
