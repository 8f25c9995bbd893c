' Holds shared constants: the single-instance mutex name, registry paths, message box settings,
' numbered error texts, default values, single-bit masks and log layout sizes. Option Strict Off
' allows implicit narrowing conversions within this file.
Option Strict Off
Option Explicit On

Module modGlobal

    'Application Mutex
    Public Const FENNORIA_APP_MUTEX As String = "NETIMPRESS_AIR_FENNORIA"

    'Application Registry
    Public Const FENNORIA_REGISTRY_BASE As String = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA"
    ''' <summary>
    ''' These full paths match the per-user keys that Visual Basic's SaveSetting and GetSetting use
    ''' for application name FENNORIA, with the last part as the section.
    ''' </summary>
    Public Const FENNORIA_REGISTRY_CONNECTION As String = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Connection"
    ''' <summary>
    ''' Like the Connection path, each of these is FENNORIA_REGISTRY_BASE plus one section name,
    ''' written out in full. A change to the base must therefore be repeated on every line.
    ''' </summary>
    Public Const FENNORIA_REGISTRY_FOLDER As String = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Folder"
    Public Const FENNORIA_REGISTRY_LOG As String = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Log"
    Public Const FENNORIA_REGISTRY_ONESHOT As String = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Oneshot"
    Public Const FENNORIA_REGISTRY_CONFIG_FILENAME As String = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Configuration"
    Public Const FENNORIA_REGISTRY_TIMEOUT As String = "HKEY_CURRENT_USER\Software\VB and VBA Program Settings\FENNORIA\Timeout"

    'Pad character "0" for the configuration grids
    Public Const ASCII_zero As Integer = 48

    'MessageBox
    Public Const MSGBOX_TITLE As String = "FENNORIA"
    ''' <summary>
    ''' Main uses this with MSGBOX_TITLE when a second instance starts; Critical shows the stop
    ''' icon.
    ''' </summary>
    Public Const MSGBOX_ERR_ICON As MsgBoxStyle = MsgBoxStyle.Critical

    'Error Message
    Public Const ERR_100_MULTI_START As String = "100:Prohibition of multiplex starting."
    ''' <summary>
    ''' Each text starts with its numeric code and a colon, so users see the code. Callers may
    ''' append detail, as ViewFilter adds (Data) or (Item:...) to ERR_132.
    ''' </summary>
    Public Const ERR_110_LOGGINGCONF_SET As String = "110:Logging Configuration Set Error."
    Public Const ERR_111_MANY_RECEIVE_FILTER As String = "111:Too Many Receive Filter Items."
    Public Const ERR_112_MANY_SEND As String = "112:Too Many Send Items."
    Public Const ERR_113_SEND_CYCLE As String = "113:Send Cycle Input Error."
    Public Const ERR_114_SEND_DATA As String = "114:Send Data Input Error."
    Public Const ERR_115_BEFORE As String = "115:Before Input Error."
    Public Const ERR_116_NOISE_FILTER As String = "116:Noise Filter Input Error."
    Public Const ERR_117_CYCLE_SAMPLING As String = "117:Cycle Sampling Input Error."
    Public Const ERR_118_SLEEP As String = "118:Sleep Input Error."
    Public Const ERR_119_LOGGINGCONF_FORMAT As String = "119:Configuration File Format Error."
    Public Const ERR_120_SEARCH As String = "120:Search Item Input Error."
    Public Const ERR_130_MANY_VIEW_FILTER As String = "130:Too Many View Filter Items."
    Public Const ERR_131_VIEW_FILTER As String = "131:View Filter Input Error."
    Public Const ERR_132_VIEWFILTER_FORMAT As String = "132:View Filter File Format Error."
    Public Const ERR_140_LOGDATA_COVERT As String = "140:Log Data Convert Error."
    Public Const ERR_141_MANY_WINDOWS As String = "141:Too Many Log Data Windows."
    Public Const ERR_142_LOGFILE_UPLOAD As String = "142:Log File Upload Error."
    Public Const ERR_143_LOGFILE_FORMAT As String = "143:Log File Format Error."
    Public Const ERR_144_LOGFILE_OPEN As String = "144:Log File Open Error."
    Public Const ERR_150_NO_WINDOW As String = "150:No Window."
    Public Const ERR_151_NOFILE_SELECT As String = "151:No File Selected."
    Public Const ERR_152_FILE_SIZE As String = "152:File Size Error."
    Public Const ERR_153_FILE_SAVE As String = "153:File Save Error."
    Public Const ERR_154_STORAGE As String = "154:Storage Full."
    Public Const ERR_155_READONLY As String = "155:File Overwrite Error."
    Public Const ERR_156_FILE_OPEN As String = "156:File Open Error."
    Public Const ERR_160_WLAN_INPUT As String = "160:WLAN Input Error."
    'USB Connection
    Public Const ERR_200_SEND_TOUT As String = "200:Send Timeout."
    ''' <summary>
    ''' Codes from 200 upward cover connection, transfer and timeout failures, apart from the 1xx
    ''' input and file errors.
    ''' </summary>
    Public Const ERR_201_RECEIVE_TOUT As String = "201:Receive Timeout."
    Public Const ERR_202_USB_CONNECT As String = "202:USB Connect Error."
    Public Const ERR_203_USB_DISCONNECT As String = "203:USB Disconnect Error."
    Public Const ERR_204_DISCONNECTED As String = "204:Disconnected."
    Public Const ERR_205_CMD_RETRY_OVER As String = "205:Command Retry Over."
    Public Const ERR_206_DATA_SEND_FAIL As String = "206:Data Send Fail."
    Public Const ERR_207_DATA_RECEIVE_FAIL As String = "207:Data Receive Fail."
    Public Const ERR_208_ILLEGAL_RECEIVE As String = "208:Illegal Receive."
    Public Const ERR_209_CONNECTION_FAIL As String = "209:Connection Fail."
    Public Const ERR_210_DISCONNECTION_FAIL As String = "210:Disconnection Fail."

    Public Const WEBPAGE_ZALNENEX_PROGRAMMER_SUPPORT As String = "https://www.vendor.example/support/support_netimpress_air/?m=Login"

    ''' <summary>
    ''' Holds fifteen comma-terminated names, Time through st, with D0 to D7 for the eight data
    ''' bytes. The count matches LOGFILE_COLS, and the last name also ends with a comma.
    ''' </summary>
    Public Const LOGFILE_ITEM_STRING As String = "Time,Ch,Type,ID,T/R,DLC,D0,D1,D2,D3,D4,D5,D6,D7,st,"

    'Setting values
    Public Const REG_DEFAULT_SEND_TOUT As Integer = 5000
    Public Const REG_DEFAULT_RECV_STD_TOUT As Integer = 5000
    Public Const REG_DEFAULT_RECV_DEL_TOUT As Integer = 120000
    Public Const REG_DEFAULT_STORAGE_MAX As Integer = 1024 '1MB

    'Common
    Public Const BIT0 As UInt32 = &H1
    ''' <summary>
    ''' Each BITn equals 2 to the power n, so BIT1 = 2 and BIT4 = &amp;H10. Combining masks with Or,
    ''' for example BIT3 Or BIT0, gives &amp;H9.
    ''' </summary>
    Public Const BIT1 As UInt32 = &H2
    Public Const BIT2 As UInt32 = &H4
    Public Const BIT3 As UInt32 = &H8
    Public Const BIT4 As UInt32 = &H10
    Public Const BIT5 As UInt32 = &H20
    Public Const BIT6 As UInt32 = &H40
    Public Const BIT7 As UInt32 = &H80
    Public Const BIT8 As UInt32 = &H100
    Public Const BIT9 As UInt32 = &H200
    Public Const BIT10 As UInt32 = &H400
    Public Const BIT11 As UInt32 = &H800
    Public Const BIT12 As UInt32 = &H1000
    Public Const BIT13 As UInt32 = &H2000
    Public Const BIT14 As UInt32 = &H4000
    Public Const BIT15 As UInt32 = &H8000
    Public Const BIT16 As UInt32 = &H10000
    Public Const BIT17 As UInt32 = &H20000
    Public Const BIT18 As UInt32 = &H40000
    Public Const BIT19 As UInt32 = &H80000
    Public Const BIT20 As UInt32 = &H100000
    Public Const BIT21 As UInt32 = &H200000
    Public Const BIT22 As UInt32 = &H400000
    Public Const BIT23 As UInt32 = &H800000
    Public Const BIT24 As UInt32 = &H1000000
    Public Const BIT25 As UInt32 = &H2000000
    Public Const BIT26 As UInt32 = &H4000000
    Public Const BIT27 As UInt32 = &H8000000
    Public Const BIT28 As UInt32 = &H10000000
    Public Const BIT29 As UInt32 = &H20000000
    Public Const BIT30 As UInt32 = &H40000000
    ''' <summary>
    ''' The UI suffix is required. Plain &amp;H80000000 is an Integer literal equal to -2147483648,
    ''' which cannot convert to a UInt32 constant.
    ''' </summary>
    Public Const BIT31 As UInt32 = &H80000000UI

    'Analysis Data Display
    Public Const LOGDATA_SAVE_MAX As Integer = 1000000
    Public Const LOGDATA_FILE_ROW As Integer = 50000
    ''' <summary>
    ''' LOGVIEW_COLS and LOGFILE_COLS both equal the fifteen names in LOGFILE_ITEM_STRING.
    ''' </summary>
    Public Const LOGVIEW_COLS As Integer = 15
    ''' <summary>
    ''' Matches the 23-element SearchBin and SearchMaskBin arrays of SearchCondition, whose indices
    ''' 0-22 follow its POS_ offsets.
    ''' </summary>
    Public Const LOGBIN_SIZE As Integer = 23 'POS_DATA(15) + LENGTH_DATA_MAX(8)
    Public Const LOGFILE_COLS As Integer = 15

End Module
