' Manages one connection to a device over either USB or a WLAN socket, and drives two
' text-and-byte protocols on top of it. Every public call returns an empty string on success, or
' an error text: a "NNN:..." code, or text sent by the device. The first protocol sends
' four-character command names, then a three-byte reply ("ACK", "NAK", "ERR", "DAT"), optionally
' followed by a four-byte little-endian length and a payload. The second protocol sends one
' character at a time, checks each echo, and then scans the reply text for end markers. All reads
' go through the shared _bytReceive buffer, and _interface decides which transport every send,
' receive and timeout call uses.
Option Explicit On
Option Strict On

Imports System.IO

''' <summary>
''' Owns one CommUSB and one CommWLAN object for its whole life. At most one of them is active at a
''' time, as recorded in _interface, and Dispose releases both.
''' </summary>
Public Class CommAir
    Implements IDisposable

#Region "定数定義"

    '    コマンド名の長さ：　　　4　（Byte）
    Private Const SIZE_CMD As Integer = 4

    '    データ長の長さ　　：　　4　（Byte）
    Private Const SIZE_DATALENGTH As Integer = 4

    '    レスポンス長の長さ　：　　3　（Byte）
    Private Const SIZE_RESPONSE As Integer = 3

    '    コマンドの宣言
    Private Const CMD_CONNECT_USB As String = "lcD8"            'ＵＳＢを介したコネクトコマンド
    ''' <summary>
    ''' WLAN counterpart of the USB connect command; CmdConnect picks one of the two from
    ''' _interface.
    ''' </summary>
    Private Const CMD_CONNECT_WLAN As String = "lcDB"           'Ｗ−ＬＡＮ（ソケット）を介したコネクトコマンド
    Private Const CMD_DISCONNECT As String = "lcDF"             'ディスコネクトコマンド
    Private Const CMD_RESET As String = "lc01"                  'リセットコマンド
    Private Const CMD_DOWNLOAD_FILE As String = "lc10"          'ファイルダウンロードコマンド
    Private Const CMD_UPLOAD_FILE As String = "lc11"            'ファイルアップロードコマンド
    Private Const CMD_SELECT_CURRENT_CONFIG_FILE As String = "lc12"     'コンフィグレーションファイルの使用中ファイルの選択コマンド
    Private Const CMD_GET_CURRENT_CONFIG_FILE As String = "lc13"        'コンフィグレーションファイルの使用中ファイル名取得コマンド
    Private Const CMD_PURGE_FILE As String = "lc14"             'ファイル削除コマンド
    Private Const CMD_GET_CONFIG_FILE_LIST As String = "lc16"   'コンフィグレーションファイル一覧取得コマンド
    Private Const CMD_SELECT_CURRENT_SENARIO_FILE As String = "lc17"    'シナリオファイルの使用中ファイルの選択コマンド
    Private Const CMD_GET_CURRENT_SENARIO_FILE As String = "lc18"       'シナリオファイルの使用中ファイル名取得コマンド
    Private Const CMD_GET_SENARIO_FILE_LIST As String = "lc19"          'シナリオファイル一覧取得コマンド
    Private Const CMD_SELECT_CURRENT_SENARIO_FILE_DELETE As String = "lc1A"     '現在のシナリオファイル選択コマンドの解除コマンド
    Private Const CMD_UPLOAD_LOGFILE As String = "lc21"         'ログファイルアップロードコマンド
    Private Const CMD_PURGE_LOGFILE As String = "lc24"          'ログファイル削除コマンド
    Private Const CMD_PURGE_ALL_LOGFILES As String = "lc25"     '全ログファイル削除コマンド
    Private Const CMD_GET_LOGFILE_LIST As String = "lc26"       'ログファイル一覧取得コマンド
    Private Const CMD_START_MONITOR As String = "lc30"          'モニターモード開始コマンド
    Private Const CMD_END_MONITOR As String = "lc31"            'モニターモード終了コマンド
    Private Const CMD_SEND_ONESHOT As String = "lc32"           'ワンショット送信コマンド
    Private Const CMD_GET_LOGDATA As String = "lc33"            'モニタデータ取得コマンド

    'レスポンスの宣言
    Private Const CMD_ERROR As String = "ERR"       'エラーレスポンス
    ''' <summary>
    ''' The three-character reply codes below are compared against the first three received bytes in
    ''' ReceiveResponseString; CMD_DAT is also sent as a marker in front of each length-prefixed
    ''' data block.
    ''' </summary>
    Private Const CMD_ACK As String = "ACK"         'アクノリッジレスポンス
    Private Const CMD_NACK As String = "NAK"        'ノットアクノリッジレスポンス
    Private Const CMD_DAT As String = "DAT"         'データレスポンス


    '------------------------------------------------
    '   FENNORIA コマンドインターフェース
    '------------------------------------------------

    Private Const AIR_CMD_ADD_LOGGER_LICENSE As String = "UCB5"             'ロガー：ライセンス書込パターンを登録する
    Private Const AIR_CMD_GET_LOGGER_LICENSE As String = "UCBB"             'ロガー：ライセンス取得する
    Private Const AIR_CMD_UPDATE_LOGGER_FIRMWARE As String = "UCB7"         'ロガー：更新する
    Private Const AIR_CMD_GET_HARD_SERIAL_NUMBER As String = "UAD"          'Air UIT：UITシリアルを取得する
    Private Const AIR_CMD_UPDATE_AIR_FIRMWARE As String = "UBB"             'Air UIT：更新する
    Private Const AIR_CMD_ROOT_DOWNLOAD As String = "U4D2"                  'Air UIT：ロガーの資源ファイルを書込む
    Private Const AIR_CMD_ROOT_PURGE As String = "UF8"                      'Air UIT：ロガーの資源ファイルを削除する
    ''' <summary>
    ''' A lone carriage return, sent as a final terminator by AirConnectCmdPurgeRootFile;
    ''' AirConnectSendCmd expects its echo as CR then LF.
    ''' </summary>
    Private Const AIR_CMD_SET As String = vbCr
    Private Const AIR_CMD_FUNC As String = "U"
    ''' <summary>
    ''' CR, "U", CR sent one character at a time. Each CR must echo as two bytes (CR LF), so the
    ''' echo check reads 2 + 1 + 2 bytes in total.
    ''' </summary>
    Private Const AIR_CMD_SET_FUNC_SET As String = vbCr + AIR_CMD_FUNC + vbCr

#End Region

    '▼列挙体
    Public Enum AZ992Interface
        ''' <summary>
        ''' USB is 0 and WLAN is 1. NOT_CONNECT is -1, so connection checks compare against USB and
        ''' WLAN by name rather than testing for zero.
        ''' </summary>
        USB
        WLAN
        NOT_CONNECT = -1
    End Enum

    ''' <summary>
    ''' Result of decoding the three-byte reply; ReceiveResponseString maps each reply text onto one
    ''' of these values.
    ''' </summary>
    Public Enum AZ992CommandReceive
        ACK
        NACK
        ERR
        DAT
        ''' <summary>
        ''' Value that ReceiveResponseString and the two receive helpers set before anything is
        ''' read, so a failed read never leaves a stale ACK or DAT behind.
        ''' </summary>
        ABNORMAL = -1
    End Enum

    '▼メンバー変数

    Private _commUsb As CommUSB
    ''' <summary>
    ''' Transport objects are created once in New and reused across connect and disconnect cycles;
    ''' _interface, not these objects, records which one is live.
    ''' </summary>
    Private _commWLAN As CommWLAN
    Private _interface As AZ992Interface
    ''' <summary>
    ''' Shared staging buffer of &amp;H3FFFFF + 1 = 4,194,304 bytes. It is reused from offset 0 by
    ''' every read, so callers copy out what they need before the next receive. It also sets the
    ''' largest payload length the receive helpers accept.
    ''' </summary>
    Private _bytReceive() As Byte
    ''' <summary>
    ''' Send timeout plus the standard, reset and delete receive timeouts, read once from shared
    ''' settings in New and passed on through SetTimeout.
    ''' </summary>
    Private _SendTimeout As Integer
    Private _ReceiveTimeoutStd As Integer
    Private _ReceiveTimeoutRst As Integer
    Private _ReceiveTimeoutDel As Integer
    ''' <summary>
    ''' Per-type receive timeouts for CmdTypeA to CmdTypeE. They hold 0 until initReceiveTimeout
    ''' copies _ReceiveTimeoutStd into them, and the purge commands then raise one of them to
    ''' _ReceiveTimeoutDel.
    ''' </summary>
    Private _ReceiveTimeoutA As Integer
    Private _ReceiveTimeoutB As Integer
    Private _ReceiveTimeoutC As Integer
    Private _ReceiveTimeoutD As Integer
    Private _ReceiveTimeoutE As Integer

    '▼コンストラクタ

    Public Sub New()
        ' Both transports are built up front so Connect and Dispose can call them without null
        ' checks.
        _commUsb = New CommUSB()
        _commWLAN = New CommWLAN()
        _interface = AZ992Interface.NOT_CONNECT
        ' ReDim with upper bound &H3FFFFF gives 4 MiB; ReceiveACKorERR and ReceiveDATorERR reject
        ' any announced length larger than this.
        ReDim _bytReceive(&H3FFFFF)
        ' Timeout values are taken at construction only; settings changed later do not reach an
        ' existing instance.
        _SendTimeout = FENNORIA_Shared.getSendTimeout()
        _ReceiveTimeoutStd = FENNORIA_Shared.getReceiveTimeoutStd()
        _ReceiveTimeoutRst = FENNORIA_Shared.getReceiveTimeoutRst()
        _ReceiveTimeoutDel = FENNORIA_Shared.getReceiveTimeoutDel()
    End Sub

    '▼メンバープロパティ
    Public ReadOnly Property ConnectedInterface() As AZ992Interface
        Get
            ' Callers can test this to learn whether a connect succeeded, since the connect
            ' methods only set USB or WLAN when every step returned an empty string.
            Return _interface
        End Get
    End Property

    '▼メンバー関数
    '
    '   ＵＳＢでエアに接続する関数
    '
    Public Function ConnectToAirUSB() As String
        ' funcintReturn receives the USB layer's numeric status, where only 0 counts as success.
        Dim strReturn As String = ""
        Dim funcintReturn As UInteger

        'コンテキストの初期化とデバイスリスト取得
        If _interface <> AZ992Interface.NOT_CONNECT Then
            ' An existing connection is closed first. If that close fails, its error text is kept
            ' and the open below is skipped.
            strReturn = DisconnectFromAir()
        End If

        ' The USB open runs only when no error text came from the disconnect step.
        If strReturn.Length = 0 Then
            'デバイスオープン(指定デバイスとエンドポイント取得)
            funcintReturn = _commUsb.USB_OpenDevice(0UI)
            ' Any nonzero status from the open is mapped to the fixed message 202, and the numeric
            ' code is dropped.
            If funcintReturn <> 0 Then
                strReturn = "202:USB Connect Error."
            End If
        End If

        ' The state is set from the final error text alone, so a failed open leaves the object
        ' NOT_CONNECT and later commands return "204:Disconnected.".
        If strReturn.Length = 0 Then
            _interface = AZ992Interface.USB
        Else
            _interface = AZ992Interface.NOT_CONNECT
        End If
        Return strReturn
    End Function

    '
    '   ＷＬＡＮでエアー認証を行う関数
    '
    Public Function ConnectToAirWLAN(ByVal strIPAddr As String, ByVal intPort As Integer) As String
        ' Follows the same order as ConnectToAirUSB: close any current link, then open, then
        ' record the interface only on success.
        Dim strReturn As String = ""
        'コンテキストの初期化とデバイスリスト取得
        If _interface <> AZ992Interface.NOT_CONNECT Then
            strReturn = DisconnectFromAir()
        End If

        If strReturn.Length = 0 Then
            ' CommWLAN.Connect already returns text in this class's convention, so its message
            ' passes straight through to the caller.
            strReturn = _commWLAN.Connect(strIPAddr, intPort)
        End If

        If strReturn.Length = 0 Then
            _interface = AZ992Interface.WLAN
        Else
            _interface = AZ992Interface.NOT_CONNECT
        End If
        Return strReturn
    End Function
    '
    '   ＡＺ992関連コマンドのデインターフェース
    '
    Public Function DisconnectFromAir() As String
        ' Closes whichever transport _interface names and reports the first close error.
        Dim strReturn As String = ""
        Dim funcintReturn As UInteger

        ' NOT_CONNECT and unknown values fall through with no call, so disconnecting twice returns
        ' an empty string.
        Select Case _interface
            Case AZ992Interface.USB
                '   ＵＳＢのクロース
                funcintReturn = _commUsb.USB_CloseDevice()
                If funcintReturn <> 0 Then
                    strReturn = "203:USB Disconnect Error."
                End If
            Case AZ992Interface.WLAN
                ' The WLAN close returns an error text directly rather than a numeric status.
                strReturn = _commWLAN.Close()
            Case AZ992Interface.NOT_CONNECT
            Case Else
        End Select
        ' The state is reset even when the close failed, so a failed disconnect cannot be retried
        ' through this method; the next connect simply opens again.
        _interface = AZ992Interface.NOT_CONNECT
        Return strReturn
    End Function

#Region "コマンド処理"

    '**********************************************************************************************
    '   コマンド関数のメミ
    'CMD_CONNECT_USB:             lcD8
    'CMD_CONNECT_WLAN:            lcDB
    'CMD_DISCONNECT:              lcDF
    'CMD_RESET:                   lc01
    'CMD_DOWNLOAD_FILE:           lc10
    'CMD_UPLOAD_FILE:             lc11
    'CMD_SELECT_CURRENT_CONFIG_FILE:lc12
    'CMD_GET_CURRENT_CONFIG_FILE: lc13
    'CMD_PURGE_FILE:              lc14
    'CMD_GET_CONFIG_FILE_LIST:    lc16
    'CMD_SELECT_CURRENT_SENARIO_FILE:    lc17
    'CMD_GET_CURRENT_SENARIO_FILE:lc18
    'CMD_GET_SENARIO_FILE_LIST:   lc19
    'CMD_UPLOAD_LOGFILE:          lc21
    'CMD_PURGE_LOGFILE:           lc24
    'CMD_PURGE_ALL_LOGFILES:      lc25
    'CMD_GET_LOGFILE_LIST:       lc26
    'CMD_START_MONITOR:          lc30
    'CMD_END_MONITOR:            lc31
    'CMD_SEND_ONESHOT:           lc32
    'CMD_GET_LOGDATA:            lc33
    '
    '
    '   コネクトコマンドの発行
    '
    Public Function CmdConnect(ByRef strVersion As String) As String
        ' strReturnData receives the raw reply bytes of the connect command and is turned into hex
        ' text below.
        Dim strReturn As String = ""
        Dim strReturnData() As Byte = Nothing
        Dim i As Integer

        ' Timeout値の初期化
        initReceiveTimeout()
        ' The connect command differs by transport, and with no open transport no bytes are sent
        ' and message 204 is returned.
        Select Case _interface
            Case AZ992Interface.USB
                strReturn = CmdTypeC(CMD_CONNECT_USB, strReturnData)
            Case AZ992Interface.WLAN
                strReturn = CmdTypeC(CMD_CONNECT_WLAN, strReturnData)
            Case Else
                strReturn = "204:Disconnected."
        End Select
        ' strVersion is written only on success; on failure the caller's value is left unchanged.
        If strReturn.Length = 0 Then
            strVersion = ""
            For i = 0 To strReturnData.Length - 1
                ' Each byte becomes two uppercase hex digits; for example the bytes 01 2A yield
                ' "012A".
                strVersion = strVersion + String.Format("{0:X2}", System.Convert.ToInt16(strReturnData(i)))
            Next
        End If
        Return strReturn
    End Function

    '
    '   ディスコネクトコマンドの発行
    '
    Public Function CmdDisconnect() As String
        ' A type A command: send, then wait for ACK or ERR, resending on NAK.
        Dim strReturn As String = ""
        ' Timeout値の初期化
        initReceiveTimeout()
        strReturn = CmdTypeA(CMD_DISCONNECT)
        Return strReturn
    End Function

    '
    '   リセットコマンドの発行
    '
    Public Function CmdReset() As String
        Dim strReturn As String = ""
        ' Timeout値の初期化
        initReceiveTimeout()
        strReturn = CmdTypeA(CMD_RESET)
        Return strReturn
    End Function

    '
    '   ファイルのダウンロードコマンドの発行
    '
    Public Function CmdDownloadFile(ByVal strFilename As String, ByVal dtUpdate As DateTime) As String
        ' The exchange sends the file name as a type B block, then a second DAT block holding the
        ' file timestamp, then waits for one final ACK or ERR.
        Dim strReturn As String = ""
        Dim strDateTime As String = ""
        Dim commandStatus As AZ992CommandReceive
        ' Timeout値の初期化
        initReceiveTimeout()

        '   data(Name)をSendする
        If strReturn.Length = 0 Then
            ' CmdTypeB leaves the transport set to _ReceiveTimeoutB, and the rest of this method
            ' runs under that timeout.
            strReturn = CmdTypeB(CMD_DOWNLOAD_FILE, strFilename)
        End If

        '   Const strCmd As String = "DAT"をSendする
        If strReturn.Length = 0 Then
            ' Starts a second data block in the same form CmdTypeB uses: DAT, a four-byte length,
            ' then the bytes.
            strReturn = SendData(CMD_DAT)
        End If

        '   Data(DateTime)をSendする
        If strReturn.Length = 0 Then
            ' The timestamp is fixed at 14 digits (year to second), so the length sent next is
            ' always 14.
            strDateTime = Format(dtUpdate, "yyyyMMddHHmmss")
            ' An Integer argument selects the SendData overload that emits four little-endian
            ' bytes, here 0E 00 00 00.
            strReturn = SendData(strDateTime.Length)
        End If
        If strReturn.Length = 0 Then
            strReturn = SendData(strDateTime)
        End If

        '   ACK Or ERR をRecieveする
        If strReturn.Length = 0 Then
            ' Only the returned text decides the result; commandStatus is not checked afterwards,
            ' so an ACK gives an empty string.
            strReturn = ReceiveACKorERR(commandStatus)
        End If

        Return strReturn
    End Function

    '
    '   ファイルのアップロードコマンドの発行
    '
    Public Function CmdUploadFile(ByVal strFilename As String) As String
        Dim strReturn As String = ""
        ' Timeout値の初期化
        initReceiveTimeout()
        strReturn = CmdTypeB(CMD_UPLOAD_FILE, strFilename)
        Return strReturn
    End Function


    '
    '   ファイルの削除コマンドの発行
    '
    Public Function CmdPurgeFile(ByVal strFilename As String) As String
        ' For the timeout override below to work, it must come after initReceiveTimeout. CmdTypeB
        ' then waits for the command ACK under _ReceiveTimeoutA (standard) and for the final ACK
        ' under _ReceiveTimeoutB (the delete value).
        Dim strReturn As String = ""

        ' Timeout値の初期化
        initReceiveTimeout()

        '   Delコマンド用TimeOut
        _ReceiveTimeoutB = _ReceiveTimeoutDel

        '   delete file
        strReturn = CmdTypeB(CMD_PURGE_FILE, strFilename)

        Return strReturn
    End Function

    '
    '   コンフィグレーションの使用中ファイルの選択コマンドの発行
    '
    Public Function CmdSelectCurrentConfigurationFile(ByVal strFilename As String) As String
        Dim strReturn As String = ""
        ' Timeout値の初期化
        initReceiveTimeout()
        strReturn = CmdTypeB(CMD_SELECT_CURRENT_CONFIG_FILE, strFilename)
        Return strReturn
    End Function

    '
    '   コンフィグレーションファイルの使用中ファイル名取得コマンドの発行
    '
    Public Function CmdGetCurrentConfigurationFileName(ByRef strConfigurationFile As String) As String
        ' A type C exchange; the reply payload is decoded with Encoding.Default into
        ' strConfigurationFile.
        Dim strReturn As String = ""
        ' Timeout値の初期化
        initReceiveTimeout()
        strReturn = CmdTypeC(CMD_GET_CURRENT_CONFIG_FILE, strConfigurationFile)
        Return strReturn
    End Function


    '
    '   コンフィグレーションファイル一覧取得コマンドの発行
    '
    Public Function CmdGetConfigurationFileNames(ByRef strConfigurationFileNames As String) As String
        Dim strReturn As String = ""
        ' Timeout値の初期化
        initReceiveTimeout()
        ' A type D exchange: reply blocks are joined until the text both starts and ends with
        ' "//".
        strReturn = CmdTypeD(CMD_GET_CONFIG_FILE_LIST, strConfigurationFileNames)
        Return strReturn
    End Function


    '
    '   シナリオファイルの使用中ファイルの選択コマンドの発行
    '
    Public Function CmdSelectCurrentSenarioFile(ByVal strFilename As String) As String
        Dim strReturn As String = ""

        ' Timeout値の初期化
        initReceiveTimeout()
        strReturn = CmdTypeB(CMD_SELECT_CURRENT_SENARIO_FILE, strFilename)
        Return strReturn
    End Function

    '
    '   シナリオファイルの使用中ファイル名取得コマンドの発行
    '
    Public Function CmdGetCurrentSenarioFileName(ByRef strSenarioFile As String) As String
        Dim strReturn As String = ""
        ' Timeout値の初期化
        initReceiveTimeout()
        strReturn = CmdTypeC(CMD_GET_CURRENT_SENARIO_FILE, strSenarioFile)
        Return strReturn
    End Function

    '
    '   シナリオファイル一覧取得コマンドの発行
    '
    Public Function CmdGetSenarioFileNames(ByRef strSenarioFileNames As String) As String
        Dim strReturn As String = ""
        ' Timeout値の初期化
        initReceiveTimeout()
        strReturn = CmdTypeD(CMD_GET_SENARIO_FILE_LIST, strSenarioFileNames)
        Return strReturn
    End Function

    '
    '   シナリオファイル選択コマンド解除コマンドの発行
    '
    Public Function CmdSelectCurrentSenarioFile_delete() As String
        Dim strReturn As String = ""

        ' Timeout値の初期化
        initReceiveTimeout()
        strReturn = CmdTypeA(CMD_SELECT_CURRENT_SENARIO_FILE_DELETE)
        Return strReturn
    End Function

    '
    '   ログファイル一覧取得コマンドの発行
    '
    Public Function CmdGetLogFileNames(ByRef strLogFileNames As String) As String
        Dim strReturn As String = ""
        ' Timeout値の初期化
        initReceiveTimeout()
        ' A type E exchange: reply blocks are joined until the text ends with "//", with no check
        ' on how it starts.
        strReturn = CmdTypeE(CMD_GET_LOGFILE_LIST, strLogFileNames)
        Return strReturn
    End Function

    '
    '   ログファイルのアップロードの発行
    '
    Public Function CmdUploadLogFile(ByVal strFilename As String, ByRef strDate As String) As String
        ' The name is sent as a type B block, and the DAT reply that follows is decoded into
        ' strDate.
        Dim strReturn As String = ""
        Dim commandStatus As AZ992CommandReceive
        ' Timeout値の初期化
        initReceiveTimeout()

        '   CMD_UPLOAD_LOGFILE(Name)をSendする
        strReturn = CmdTypeB(CMD_UPLOAD_LOGFILE, strFilename)
        ' strDate is written only when the type B exchange ended with ACK; a DAT reply is read
        ' under the timeout left by CmdTypeB.
        If strReturn.Length = 0 Then
            '   DAT Or ERR をRecieveする
            strReturn = ReceiveDATorERR(commandStatus, strDate)
        End If
        Return strReturn
    End Function

    '
    '   ログファイル削除コマンドの発行
    '
    Public Function CmdPurgeLogFile(ByVal strFilename As String) As String
        ' As in CmdPurgeFile, only the final ACK wait of the type B exchange gets the longer
        ' delete timeout.
        Dim strReturn As String = ""

        ' Timeout値の初期化
        initReceiveTimeout()

        '   Delコマンド用TimeOut
        _ReceiveTimeoutB = _ReceiveTimeoutDel

        '   Delete Log File
        strReturn = CmdTypeB(CMD_PURGE_LOGFILE, strFilename)
        Return strReturn
    End Function

    '
    '   全ログファイル削除コマンドの発行
    '
    Public Function CmdPurgeAllLogFiles() As String
        ' Here the type A wait itself is raised to _ReceiveTimeoutDel, because this command has no
        ' data phase; it covers every NAK retry too.
        Dim strReturn As String = ""

        ' Timeout値の初期化
        initReceiveTimeout()

        '   Delコマンド用TimeOut
        _ReceiveTimeoutA = _ReceiveTimeoutDel

        '   Delete Log File
        strReturn = CmdTypeA(CMD_PURGE_ALL_LOGFILES)
        Return strReturn
    End Function

    '
    '   モニタモード開始コマンドの発行
    '
    Public Function CmdStartMonitor(ByVal strLoggingConfiguration As String) As String
        Dim strReturn As String = ""
        ' Timeout値の初期化
        initReceiveTimeout()

        ' The configuration text is sent as one type B data block, with its length counted in
        ' Encoding.Default bytes.
        strReturn = CmdTypeB(CMD_START_MONITOR, strLoggingConfiguration)
        Return strReturn
    End Function

    '
    '   モニタモード終了コマンドの発行
    '
    Public Function CmdEndMonitor() As String
        Dim strReturn As String = ""
        'Timeout値の初期化
        initReceiveTimeout()
        strReturn = CmdTypeA(CMD_END_MONITOR)
        Return strReturn
    End Function

    '
    '   ワンショット送信コマンドの発行
    '
    Public Function CmdSendOneshot(ByVal intChannel As Integer, _
                                ByVal intCanIDFormat As Integer, _
                                ByVal intCanID As Integer, _
                                ByVal intDLC As Integer, _
                                ByVal bytData() As Byte) As String
        ' strReceive is declared but not read in this method.
        Dim strReturn As String = ""
        Dim strReceive As String = ""
        ' Frame layout: byte 0 holds the flags, bytes 1 to 4 the ID, byte 5 the DLC, and bytes 6
        ' onward the data. The 32-byte buffer allows at most 26 data bytes, and Array.Copy throws
        ' if intDLC exceeds that or exceeds bytData.Length.
        Dim bytSend(31) As Byte
        ' Bit 0 is set for any nonzero channel and bit 1 for any nonzero ID format, so only zero
        ' versus nonzero matters; channel 2 gives the same flag as channel 1.
        Dim byt8Header As Byte = 0
        Dim bytIDs As Byte()

        'ヘッダー設定
        If intChannel <> 0 Then
            byt8Header = CByte(byt8Header Or 1)
        End If

        If intCanIDFormat <> 0 Then
            byt8Header = CByte(byt8Header Or 2)
        End If

        ' Example: channel 1, format 0, ID &H123, DLC 2 and data AA BB give the bytes 01 23 01 00
        ' 00 02 AA BB, with length 8.
        bytSend(0) = byt8Header

        'xxxID
        bytIDs = getLengthBytes(intCanID)
        ' The ID is stored as four little-endian bytes through getLengthBytes, so bytes 1 to 4
        ' hold it whatever the host byte order.
        Array.Copy(bytIDs, 0, bytSend, 1, bytIDs.Length)

        'DLC
        bytSend(5) = CByte(intDLC)

        'データ
        Array.Copy(bytData, 0, bytSend, 6, intDLC)

        ' Timeout値の初期化
        initReceiveTimeout()

        ' Only the used part of the frame is sent: the 6 header bytes plus intDLC data bytes,
        ' never the whole 32-byte buffer.
        strReturn = CmdTypeB(CMD_SEND_ONESHOT, bytSend, intDLC + 6)
        Return strReturn
    End Function


    '
    '   モニタデータ取得コマンドの発行
    '
    Public Function CmdGetLogData(ByRef bytData() As Byte) As String
        Dim strReturn As String = ""

        ' Timeout値の初期化
        initReceiveTimeout()

        ' The binary CmdTypeC overload returns the DAT payload as raw bytes, with no text
        ' decoding.
        strReturn = CmdTypeC(CMD_GET_LOGDATA, bytData)
        Return strReturn
    End Function


#End Region

#Region "タイプ別コマンド処理"

    '
    '   Ａ型：レスポンス=ACK / ERR
    '
    Private Function CmdTypeA(ByVal strCmd As String) As String
        '
        Dim strReturn As String = ""
        ' commandStatus carries the last reply kind between loop passes, and i counts the sends.
        Dim commandStatus As AZ992CommandReceive
        Dim i As Integer
        ' Checked here as well as in SendData, so a disconnected call returns 204 before
        ' SetTimeout or any send.
        If _interface <> AZ992Interface.USB AndAlso _
                _interface <> AZ992Interface.WLAN Then
            strReturn = "204:Disconnected."

        End If
        If strReturn.Length = 0 Then
            i = 0
            ' This sets the transport timeouts for the command phase; the B to E types later
            ' replace the receive timeout for their data phase.
            SetTimeout(_SendTimeout, _ReceiveTimeoutA)
            Do
                i = i + 1

                '   data(strCmd)をSendする
                strReturn = SendData(strCmd)

                '   ACK Or ERR or(Recieve Timeoutになる可能性あり)をRecieveする
                If strReturn.Length = 0 Then
                    ' A NAK reply returns an empty string, so the loop resends. An ERR reply
                    ' returns the device's error text, which ends the loop below.
                    strReturn = ReceiveACKorERR(commandStatus)
                End If

                '   エラーならループから抜ける
                If strReturn.Length <> 0 Then
                    Exit Do
                End If

                '   ACKならループを抜ける
                If commandStatus <> AZ992CommandReceive.NACK Then
                    ' Any status other than NAK ends the loop with the current text; on ACK that
                    ' text is empty.
                    Exit Do
                End If

                '   リトライ回数100回にて強制終了
                If i > 100 Then
                    ' i is incremented before this test, so up to 101 sends occur. After the 101st
                    ' NAK, i equals 101, which exceeds 100.
                    strReturn = "205:Command Retry Over."
                    Exit Do
                End If

            Loop
        End If
        Return strReturn
    End Function

    '
    '   Ｂ型：レスポンス=ACK / ERR
    '
    Public Function CmdTypeB(ByVal strCmd As String, _
                          ByVal strData As String) As String
        ' Type B sends the command and waits for ACK, then sends "DAT", a four-byte length,
        ' the payload, and waits for a final ACK or ERR. The length sent is the byte count of
        ' the payload as encoded with Encoding.Default.
        Dim strReturn As String = ""
        ' Both B overloads keep one order: command with ACK wait, DAT, length, payload, final ACK
        ' wait. Each step runs only if every earlier one returned an empty string.
        Dim commandStatus As AZ992CommandReceive

        '   Command Const strCmdをSenし、AckWaitする 
        strReturn = CmdTypeA(strCmd)
        ' SetTimeout runs even when the type A step failed; its result is not used, and the steps
        ' below are then skipped.
        SetTimeout(_SendTimeout, _ReceiveTimeoutB)

        '   Const strCmd As String = "DAT"をSendする
        If strReturn.Length = 0 Then
            strReturn = SendData(CMD_DAT)
        End If

        '   length(strData)をSendする
        If strReturn.Length = 0 Then
            ' The length is counted in Encoding.Default bytes, matching what SendData(String) will
            ' send; for multibyte text this is more than strData.Length.
            strReturn = SendData(System.Text.Encoding.Default.GetByteCount(strData))
        End If

        '   data(strData)をSendする
        If strReturn.Length = 0 Then
            strReturn = SendData(strData)
        End If

        '   ACK Or ERR or(Recieve Timeoutになる可能性あり)をRecieveする
        If strReturn.Length = 0 Then
            strReturn = ReceiveACKorERR(commandStatus)
        End If

        Return strReturn
    End Function

    '
    '   Ｂ型：レスポンス=ACK / ERR( for binary データの取り扱い)
    '
    Public Function CmdTypeB(ByVal strCmd As String, _
                       ByVal bytData() As Byte, ByVal intLength As Integer) As String
        ' Binary twin of the string CmdTypeB; the caller supplies the byte count, and only the
        ' first intLength bytes of bytData are sent.
        Dim strReturn As String = ""
        Dim commandStatus As AZ992CommandReceive

        '   Command Const strCmdをSenし、AckWaitする 
        strReturn = CmdTypeA(strCmd)
        ' The data phase uses _ReceiveTimeoutB, so purge commands that raise it affect only the
        ' final ACK wait.
        SetTimeout(_SendTimeout, _ReceiveTimeoutB)

        '   Const strCmd As String = "DAT"をSendする
        If strReturn.Length = 0 Then
            strReturn = SendData(CMD_DAT)
        End If

        '   length(strData)をSendする
        If strReturn.Length = 0 Then
            ' The announced length and the bytes actually sent both come from intLength, so the
            ' two always agree.
            strReturn = SendData(intLength)
        End If

        '   data(strData)をSendする
        If strReturn.Length = 0 Then
            strReturn = SendData(bytData, intLength)
        End If

        '   ACK Or ERR or(Recieve Timeoutになる可能性あり)をRecieveする
        If strReturn.Length = 0 Then
            strReturn = ReceiveACKorERR(commandStatus)
        End If

        Return strReturn
    End Function

    '
    '   Ｃ型：レスポンス=DAT / ERR
    '
    Public Function CmdTypeC(ByVal strCmd As String, _
                          ByRef strData As String) As String
        ' Type C: the command is acknowledged first, then a single DAT (or ERR) reply carries the
        ' answer.
        Dim strReturn As String = ""
        Dim commandStatus As AZ992CommandReceive

        '   Command Const strCmd をSenし、AckWaitする
        strReturn = CmdTypeA(strCmd)
        ' The answer wait uses _ReceiveTimeoutC; the command ACK was already received under
        ' _ReceiveTimeoutA.
        SetTimeout(_SendTimeout, _ReceiveTimeoutC)

        '   DAT Or ERR or(Recieve Timeoutになる可能性あり)をRecieveし,
        '   DATならば、そのData(strData)もRecieveする
        If strReturn.Length = 0 Then
            ' On ERR, the returned text is the device's message and strData is left unchanged; on
            ' DAT, strData gets the decoded payload.
            strReturn = ReceiveDATorERR(commandStatus, strData)
        End If

        Return strReturn
    End Function

    '
    '   Ｃ型：レスポンス=DAT / ERR(for binary data の取り扱い用)
    '
    Public Function CmdTypeC(ByVal strCmd As String, _
                          ByRef bytData() As Byte) As String
        ' Same flow as the string CmdTypeC; the payload arrives as bytes, which CmdConnect and
        ' CmdGetLogData need.
        Dim strReturn As String = ""
        Dim commandStatus As AZ992CommandReceive

        '   Command Const strCmd をSenし、AckWaitする
        strReturn = CmdTypeA(strCmd)
        SetTimeout(_SendTimeout, _ReceiveTimeoutC)

        '   DAT Or ERR or(Recieve Timeoutになる可能性あり)をRecieveし,
        '   DATならば、そのData(bytData())もRecieveする
        If strReturn.Length = 0 Then
            ' bytData is replaced by a new array sized to the payload, so the caller's earlier
            ' array is not filled in place.
            strReturn = ReceiveDATorERR(commandStatus, bytData)
        End If

        Return strReturn
    End Function

    '
    '   Ｄ型：レスポンス=DAT / ERR
    '
    Public Function CmdTypeD(ByVal strCmd As String, _
                             ByRef strData As String) As String
        '
        '   レスポンス「DAT」が来た場合
        

        Dim  strReturn As String = ""
        ' strReceive holds one DAT block; strData accumulates all of them.
        Dim  strReceive As String = ""
        Dim commandStatus As AZ992CommandReceive

        ' Cleared before anything is sent, so on any failure the caller gets an empty or partial
        ' list rather than its old value.
        strData = ""

        '   Command Const strCmdをSenし、AckWaitする
        strReturn = CmdTypeA(strCmd)
        ' Every block in the loop below is read under _ReceiveTimeoutD.
        SetTimeout(_SendTimeout, _ReceiveTimeoutD)

        '   DAT Or ERR or(Recieve Timeoutになる可能性あり)をRecieveし、DATならば、
        '   そのData(strData)もRecieveする
        If strReturn.Length = 0 Then
            '   DAT Or ERR or(Recieve Timeoutになる可能性あり)をRecieveせずに、DATならば、
            'そのData(strData)をRecieveする
            Do
                ' Each pass reads one complete DAT block, with its own reply code and length
                ' prefix; an ERR reply or a transport error ends the loop with that text.
                strReturn = ReceiveDATorERR(commandStatus, strReceive)

                If strReturn.Length <> 0 Then
                    Exit Do
                End If

                ' Blocks are joined as text with no separator, so the marker test looks at the
                ' whole text so far.
                strData = strData + strReceive

                ' The length of at least 4 stops a lone "//" block, which both starts and ends
                ' with "//", from ending the list. "//a," followed by "b//" gives "//a,b//" and
                ' stops.
                If strData.Length >= 4 Then
                    If strData.StartsWith("//") AndAlso _
                            strData.EndsWith("//") = True Then
                        Exit Do
                    End If
                End If

            Loop
        End If

        Return strReturn
    End Function


    '
    '   Ｅ型：レスポンス=DAT / ERR
    '
    Public Function CmdTypeE(ByVal strCmd As String, _
                             ByRef strData As String) As String
        ' Like CmdTypeD, but the end test looks only at the trailing "//".
        Dim strReturn As String = ""
        Dim strReceive As String = ""
        Dim commandStatus As AZ992CommandReceive

        ' Reset first so a failed exchange hands back empty or partial text, never text from an
        ' earlier call.
        strData = ""

        '   Command Const strCmdをSenし、AckWaitする
        strReturn = CmdTypeA(strCmd)
        SetTimeout(_SendTimeout, _ReceiveTimeoutE)

        '   DAT Or ERR or(Recieve Timeoutになる可能性あり)をRecieveし、DATならば、
        '   そのData(strData)もRecieveする
        If strReturn.Length = 0 Then
            '   DAT Or ERR or(Recieve Timeoutになる可能性あり)をRecieveせずに、DATならば、
            'そのData(strData)をRecieveする
            Do
                ' The loop has no count limit; it ends only on the end marker or on a non-empty
                ' result from the receive.
                strReturn = ReceiveDATorERR(commandStatus, strReceive)

                If strReturn.Length <> 0 Then
                    Exit Do
                End If

                strData = strData + strReceive

                ' Unlike type D, a single block "//" ends the loop at once, since no length or
                ' leading marker is required.
                If strData.EndsWith("//") = True Then
                    Exit Do
                End If

            Loop
        End If

        Return strReturn
    End Function


#End Region

#Region "センド・レシーブ"
    '
    '   Ｄataの長さを示すbytes[]を作成する
    '
    Private Function getLengthBytes(ByVal intLength As Integer) As Byte()
        ' BitConverter.GetBytes returns a new four-byte array, which replaces the one declared
        ' here.
        Dim bytLengh(3) As Byte
        bytLengh = BitConverter.GetBytes(intLength)
        ' On a big-endian host the bytes are reversed, so the wire order is always little-endian;
        ' 300 becomes 2C 01 00 00.
        If BitConverter.IsLittleEndian = False Then
            Array.Reverse(bytLengh)
        End If
        Return bytLengh
    End Function

    '
    '   Ｄataをセンドする (byte[]）
    '
    Public Function SendData(ByVal bytData() As Byte, _
                            ByVal intLen As Integer) As String
        ' intSendLen receives the count reported by the USB layer but is not compared with intLen.
        Dim funcintReturn As UInteger
        Dim intSendLen As UInteger
        Dim strReturn As String = ""

        Select Case _interface
            Case AZ992Interface.USB
                ' intLen goes to the USB layer unchanged, and a nonzero status maps to message
                ' 206.
                funcintReturn = _commUsb.USB_SendDataB(bytData, CUInt(intLen), intSendLen)
                If funcintReturn <> 0 Then
                    strReturn = "206:Data Send Fail."
                End If
            Case AZ992Interface.WLAN
                ' The WLAN layer returns its own error text, which is passed on as is.
                strReturn = _commWLAN.SendData(bytData, intLen)
            Case Else
                ' With no open transport, nothing is sent and every SendData overload returns 204.
                strReturn = "204:Disconnected."
        End Select

        Return strReturn
    End Function

    '
    '   Ｄataをセンドする (String)
    '
    Public Function SendData(ByVal strData As String) As String
        ' Text is turned into bytes with Encoding.Default, the same encoding that CmdTypeB uses to
        ' count the announced length.
        Dim strReturn As String = ""
        Dim bytData() As Byte
        bytData = System.Text.Encoding.Default.GetBytes(strData)
        strReturn = SendData(bytData, bytData.Length)

        Return strReturn
    End Function

    '
    '   Ｄataをセンドする (Integer)
    '
    Public Function SendData(ByVal intData As Integer) As String
        ' Sends the value as four little-endian bytes; this overload carries every length field.
        Dim strReturn As String = ""
        Dim bytData() As Byte
        bytData = getLengthBytes(intData)
        strReturn = SendData(bytData, bytData.Length)

        Return strReturn
    End Function

    '
    '   無条件にDataをRecieveする
    '
    Public Function ReceiveData(ByRef bytData() As Byte, _
                                ByVal intSizeToReceive As Integer, _
                                ByRef intSizeReceived As Integer) As String
        ' The one point where reads reach a transport; every higher receive helper goes through
        ' this method.
        Dim funcintReturn As UInteger
        Dim intRealSize As UInteger
        Dim strReturn As String = ""

        Select Case _interface
            Case AZ992Interface.USB
                ' On USB the requested count is passed on as on WLAN; 0 returns whatever the
                ' driver has received.
                funcintReturn = _commUsb.USB_ReceiveDataB(bytData, CUInt(intSizeToReceive), intRealSize)
                If funcintReturn <> 0 Then
                    strReturn = "207:Data Receive Fail."
                End If
                ' The received count is copied back even when the USB status was nonzero.
                intSizeReceived = CInt(intRealSize)
            Case AZ992Interface.WLAN
                ' The WLAN layer writes the received count and returns its own error text.
                strReturn = _commWLAN.GetData(bytData, intSizeToReceive, intSizeReceived)
            Case Else
                ' intSizeReceived is not written in this case, so callers keep whatever count they
                ' passed in.
                strReturn = "204:Disconnected."
        End Select

        Return strReturn
    End Function

    '
    '   無条件にDataをRecieveする
    '
    Public Function ReceiveData(ByRef strData As String, _
                            ByVal intSizeToReceive As Integer, _
                            ByRef intSizeReceived As Integer) As String
        ' Reads into the shared _bytReceive, overwriting anything staged there, then decodes the
        ' received bytes.
        Dim strReturn As String = ""

        ' The full 4 MiB buffer is the target, so intSizeToReceive is not limited here.
        strReturn = ReceiveData(_bytReceive, intSizeToReceive, intSizeReceived)

        If strReturn.Length = 0 Then
            ' Only the received count is decoded, with Encoding.Default; on failure strData keeps
            ' its old value.
            strData = System.Text.Encoding.Default.GetString(_bytReceive, 0, intSizeReceived)
        End If

        Return strReturn
    End Function

    '
    '   コマンド開始ＩＤ("ACK"などの3Byte)をRecieveする関数 not buffered
    '
    Public Function ReceiveResponseString(ByRef commandStatus As AZ992CommandReceive, _
                                        ByRef bytDat() As Byte) As String
        ' bytBuff is a scratch buffer of 8192 bytes; received bytes are then copied into
        ' _bytReceive at offset i.
        Dim bytBuff(8191) As Byte
        Dim i, intLen, intReceivedLen As Integer
        Dim strReturn As String = ""
        Dim strResponse As String

        i = 0
        ' i counts the bytes collected so far; the loop asks only for the 3 - i bytes still
        ' missing.
        commandStatus = AZ992CommandReceive.ABNORMAL
        ' Should a read return more than asked, the bytes past the three-byte response are handed
        ' back in bytDat, so the length stage starts from them instead of losing them.
        Do While i < SIZE_RESPONSE
            intLen = (SIZE_RESPONSE - i)
            strReturn = ReceiveData(bytBuff, intLen, intReceivedLen)
            If strReturn <> "" Then
                Exit Do
            End If
            ' intReceivedLen bytes are copied, which may be more than were asked for; i then goes
            ' past 3.
            Array.Copy(bytBuff, 0, _bytReceive, i, intReceivedLen)
            i = i + intReceivedLen
        Loop

        If strReturn.Length = 0 Then
            ' The reply kind is decided from the first three bytes alone, decoded with
            ' Encoding.Default and compared exactly, so case matters.
            strResponse = System.Text.Encoding.Default.GetString(_bytReceive, 0, 3)
            Select Case strResponse
                Case CMD_ACK
                    commandStatus = AZ992CommandReceive.ACK
                Case CMD_NACK
                    commandStatus = AZ992CommandReceive.NACK
                Case CMD_ERROR
                    commandStatus = AZ992CommandReceive.ERR
                Case CMD_DAT
                    commandStatus = AZ992CommandReceive.DAT
                Case Else
                    ' Any other three bytes give message 208, and commandStatus stays ABNORMAL.
                    strReturn = "208:Illegal Receive."
            End Select
        End If
        If strReturn.Length = 0 Then
            ' Example: a read of 7 bytes "DAT" plus 4 more gives i = 7, and bytes 3 to 6 are
            ' returned for the length stage.
            If i > SIZE_RESPONSE Then
                ReDim bytDat(i - SIZE_RESPONSE - 1)
                Array.Copy(_bytReceive, SIZE_RESPONSE, bytDat, 0, i - SIZE_RESPONSE)
            Else
                ' ReDim with upper bound -1 makes an empty array rather than Nothing, so callers
                ' can read .Length safely.
                ReDim bytDat(-1)
            End If
        End If
        Return strReturn
    End Function

    '
    '   Length(４byte)をRecieveする関数 not buffered
    '
    Public Function ReceiveDataLength(ByVal bytPrevReceivedDat() As Byte, _
                             ByRef uintLen As UInteger, ByRef bytDat() As Byte) As String
        ' Transmission data buffer
        Dim bytBuff(8191) As Byte
        ' bytLen is kept apart from _bytReceive so the byte-order reversal does not touch the
        ' staging buffer.
        Dim bytLen(SIZE_DATALENGTH - 1) As Byte
        Dim i, intLen, intReceivedLen As Integer

        Dim strReturn As String = ""
        '   Prev.Data があればセット
        i = 0
        ' Leftover bytes from the reply-code stage are placed at offset 0, so the loop below only
        ' reads what is still missing of the four length bytes.
        If bytPrevReceivedDat IsNot Nothing AndAlso _
                    bytPrevReceivedDat.Length > 0 Then
            Array.Copy(bytPrevReceivedDat, 0, _bytReceive, 0, bytPrevReceivedDat.Length)
            i = bytPrevReceivedDat.Length
        End If

        ' If the leftovers already hold four or more bytes, no read takes place.
        Do While i < SIZE_DATALENGTH
            intLen = (SIZE_DATALENGTH - i)
            strReturn = ReceiveData(bytBuff, intLen, intReceivedLen)
            If strReturn.Length <> 0 Then
                Exit Do
            End If
            Array.Copy(bytBuff, 0, _bytReceive, i, intReceivedLen)
            i = i + intReceivedLen
        Loop

        If strReturn.Length = 0 Then
            ' The first four staged bytes form the length, read as unsigned little-endian; 10 00
            ' 00 00 gives 16.
            Array.Copy(_bytReceive, 0, bytLen, 0, SIZE_DATALENGTH)
            If BitConverter.IsLittleEndian = False Then
                Array.Reverse(bytLen)
            End If
            ' The value is unsigned, so callers compare it with the buffer size before converting
            ' it to Integer.
            uintLen = BitConverter.ToUInt32(bytLen, 0)

            ' Bytes past the length field are already payload and are returned so the payload loop
            ' starts with them.
            If i > SIZE_DATALENGTH Then
                ReDim bytDat(i - SIZE_DATALENGTH - 1)
                Array.Copy(_bytReceive, SIZE_DATALENGTH, bytDat, 0, i - SIZE_DATALENGTH)
            Else
                ReDim bytDat(-1)
            End If
        End If

        Return strReturn
    End Function

    '
    '   ＡＣＫもしくはＥＲＲのレスポンスデータを処理する
    '   （EOF　まで含めた処理を行う）
    '
    Public Function ReceiveACKorERR(ByRef commandStatus As AZ992CommandReceive) As String
        ' This handles the replies of command phases and final data phases. ACK and NAK return an
        ' empty string, ERR returns the device's message as the result, and DAT is rejected with
        ' 208.
        Dim bytDat() As Byte = Nothing
        Dim bytReceiveData() As Byte = Nothing
        Dim bytLengthReceivedData() As Byte = Nothing
        Dim bytBuff(8191) As Byte
        Dim i, intLen, intReceivedLen As Integer

        Dim strReturn As String = ""
        Dim ulLen As UInteger = 0

        i = 0
        commandStatus = AZ992CommandReceive.ABNORMAL

        ' bytDat receives any bytes read past the three-byte reply and passes them to the length
        ' stage.
        strReturn = ReceiveResponseString(commandStatus, bytDat)

        If strReturn.Length = 0 Then
            ' ACK and NAK carry nothing after the three bytes, so nothing more is read and the
            ' empty result stands.
            If commandStatus = AZ992CommandReceive.ERR Then
                '   レスポンスデータをレシーブする
                If strReturn.Length = 0 Then
                    ' ERR is followed by a four-byte length and that many bytes of message text.
                    strReturn = ReceiveDataLength(bytDat, ulLen, bytLengthReceivedData)
                End If
                ' A length larger than the 4 MiB staging buffer is rejected before any payload is
                ' read.
                If strReturn.Length = 0 AndAlso ulLen > CUInt(_bytReceive.Length) Then
                    strReturn = "208:Illegal Receive."
                End If
                If strReturn.Length = 0 Then
                    ' Payload bytes that arrived together with the length are placed first, and i
                    ' starts after them.
                    Array.Copy(bytLengthReceivedData, 0, _bytReceive, 0, bytLengthReceivedData.Length)
                    i = bytLengthReceivedData.Length
                    Do While i < CInt(ulLen)
                        intLen = CInt(ulLen) - i
                        ' Each read asks for at most 4096 bytes and at most the bytes remaining;
                        ' for a length of 10000 the requests are 4096, 4096, then 1808 if each
                        ' read returns in full.
                        strReturn = ReceiveData(bytBuff, Math.Min(4096, intLen), intReceivedLen)
                        If strReturn.Length <> 0 Then
                            Exit Do
                        End If
                        ' A read that returns more than the staging buffer can still hold ends the
                        ' receive with 208 instead of overrunning _bytReceive.
                        If intReceivedLen > _bytReceive.Length - i Then
                            strReturn = "208:Illegal Receive."
                            Exit Do
                        End If
                        Array.Copy(bytBuff, 0, _bytReceive, i, intReceivedLen)
                        i = i + intReceivedLen
                    Loop
                End If

                If strReturn.Length = 0 Then
                    ' Exactly ulLen bytes are decoded, even if more arrived.
                    ReDim bytReceiveData(CInt(ulLen) - 1)
                    Array.Copy(_bytReceive, 0, bytReceiveData, 0, CInt(ulLen))
                    ' The device's ERR text becomes this method's result, which callers treat as
                    ' an error text.
                    strReturn = System.Text.Encoding.Default.GetString(bytReceiveData)
                End If
            ElseIf commandStatus = AZ992CommandReceive.DAT Then
                ' A DAT reply is not valid where only ACK or ERR may come.
                strReturn = "208:Illegal Receive."
            End If
        End If

        Return strReturn
    End Function

    '
    '   3Byteの判別、　ERRなら、　4＋Data長、　DATなら、　4+ Data長　+ EOF　までレシーブする
    '
    Private Function ReceiveDATorERR(ByRef commandStatus As AZ992CommandReceive, ByRef strDataReceived As String) As String
        ' Text wrapper over the binary ReceiveDATorERR; a DAT payload is decoded with
        ' Encoding.Default.
        Dim strReturn As String = ""
        Dim bytDataReceived() As Byte = Nothing
        ' On ERR, the binary overload already returns the message as its result, so no decoding is
        ' needed here.
        strReturn = ReceiveDATorERR(commandStatus, bytDataReceived)

        If strReturn.Length = 0 Then
            ' Only reached on DAT, where the binary overload has filled bytDataReceived.
            strDataReceived = System.Text.Encoding.Default.GetString(bytDataReceived)
        End If

        Return strReturn
    End Function

    '
    '   3Byteの判別、　ERRなら、　4＋Data長、　DATなら、　4+ Data長　+ EOF　までレシーブする
    '      for binary data
    '
    Private Function ReceiveDATorERR(ByRef commandStatus As AZ992CommandReceive, ByRef bytDataReceived() As Byte) As String
        ' Reads the three-byte reply, then for ERR or DAT the four-byte length and the payload. An
        ' ERR payload is returned as the result text, and a DAT payload as bytes.
        Dim bytDat() As Byte = Nothing
        Dim bytBuff(8191) As Byte
        Dim i, intLen, intReceiveLen As Integer
        Dim ulLen As UInteger = 0
        Dim strReturn As String = ""
        Dim bytLengthReceivedData() As Byte = Nothing

        i = 0
        commandStatus = AZ992CommandReceive.ABNORMAL

        strReturn = ReceiveResponseString(commandStatus, bytDat)

        If strReturn.Length = 0 Then
            ' ACK and NAK are refused here with 208, since this stage expects data.
            If commandStatus = AZ992CommandReceive.ERR OrElse commandStatus = AZ992CommandReceive.DAT Then
                '   レスポンスデータをレシーブする
                If strReturn.Length = 0 Then
                    ' Leftovers from the reply-code read go to the length reader, and its own
                    ' leftovers come back in bytLengthReceivedData.
                    strReturn = ReceiveDataLength(bytDat, ulLen, bytLengthReceivedData)
                End If
                ' The length is unsigned here; capping it at the buffer size keeps the CInt
                ' conversions below within range.
                If strReturn.Length = 0 AndAlso ulLen > CUInt(_bytReceive.Length) Then
                    strReturn = "208:Illegal Receive."
                End If
                If strReturn.Length = 0 Then
                    ' Leftover payload bytes are copied to offset 0 before any more reads, because
                    ' ReceiveDataLength used the front of _bytReceive.
                    Array.Copy(bytLengthReceivedData, 0, _bytReceive, 0, bytLengthReceivedData.Length)
                    i = bytLengthReceivedData.Length
                    Do While i < CInt(ulLen)
                        intLen = CInt(ulLen) - i
                        ' Requests are capped at 4096 bytes, below the 8192-byte scratch buffer.
                        strReturn = ReceiveData(bytBuff, Math.Min(4096, intLen), intReceiveLen)
                        If strReturn.Length <> 0 Then
                            Exit Do
                        End If
                        If intReceiveLen > _bytReceive.Length - i Then
                            strReturn = "208:Illegal Receive."
                            Exit Do
                        End If
                        Array.Copy(bytBuff, 0, _bytReceive, i, intReceiveLen)
                        i = i + intReceiveLen
                    Loop
                End If
                If strReturn.Length = 0 Then
                    ' ERR text covers i bytes, which includes every leftover byte that arrived
                    ' with the length.
                    If commandStatus = AZ992CommandReceive.ERR Then
                        strReturn = System.Text.Encoding.Default.GetString(_bytReceive, 0, i)
                    Else
                        ' Example: a length of 5 whose bytes all came with the header gives i = 5
                        ' and a 5-byte array. With a length of 0 and no leftovers, i is 0 and the
                        ' array is empty.
                        ReDim bytDataReceived(i - 1)
                        Array.Copy(_bytReceive, 0, bytDataReceived, 0, i)
                    End If
                End If
            Else
                ' Reached for ACK or NAK; commandStatus still reports which one arrived.
                strReturn = "208:Illegal Receive."
            End If
        End If
        Return strReturn
    End Function

#End Region

#Region "Air_Backdor"

    '
    '   ＡＥＲ連携切替コマンドの発行  ロガー：ライセンス書込パターンを登録する
    '
    Public Function AirConnectCmdAddLoggerLicense(ByVal strFullpathName As String) As String
        ' Sends the command, then the CR U CR sequence, both with echo checks, and then a one-line
        ' file header with no echo check. No reply is read here.
        Dim strReturn As String = ""
        Dim strHeader As String

        '
        'Air_Backdoorへの遷移は、呼び出し側でチェックすること
        '(必要な時以外、許可しない)

        'I/F接続チェック
        If _interface <> AZ992Interface.USB AndAlso _
                _interface <> AZ992Interface.WLAN Then
            ' Only this method and AirConnectReset check the connection here; the other
            ' echo-protocol commands rely on the same check inside AirConnectSendCmd.
            strReturn = "204:Disconnected."
        End If

        If strReturn.Length = 0 Then
            ' These echo-protocol commands use the standard receive timeout for every echo read.
            SetTimeout(_SendTimeout, _ReceiveTimeoutStd)
            strReturn = AirConnectSendCmd(AIR_CMD_ADD_LOGGER_LICENSE)
        End If

        If strReturn.Length = 0 Then
            ' The sequence goes out one character at a time, and each CR must echo as CR LF.
            strReturn = AirConnectSendCmd(AIR_CMD_SET_FUNC_SET)
        End If

        '任意のアプリケーションと連携する。
        If strReturn.Length = 0 Then
            ' The header line is built from the file's name, modification time and size, and the
            ' file contents are not sent. Header_Make throws from FileInfo or File if the path is
            ' not valid.
            strHeader = Header_Make(strFullpathName)
            strReturn = SendData(strHeader)
        End If
        'アプリケーションの仕様に合わせて送受するコマンドとパラメータを規定する。


        Return strReturn
    End Function

    '
    '   ＡＥＲ連携切替コマンドの発行  ロガー：ライセンス取得する
    '
    Public Function AirConnectCmdGetLoggerLicense(ByRef strLoggerLicense As String) As String
        ' strData gathers the reply text up to the end marker and is copied out only on success.
        Dim strReturn As String = ""
        Dim strData As String = ""

        'I/F接続チェック

        If strReturn.Length = 0 Then
            ' With no open transport, AirConnectSendCmd returns 204 on the first call, so the
            ' steps below are skipped.
            SetTimeout(_SendTimeout, _ReceiveTimeoutStd)
            strReturn = AirConnectSendCmd(AIR_CMD_GET_LOGGER_LICENSE)
        End If

        If strReturn.Length = 0 Then
            strReturn = AirConnectSendCmd(AIR_CMD_SET_FUNC_SET)
        End If

        If strReturn.Length = 0 Then
            ' AirConnectReceiveAck returns the text before "[C]" as data, or the text before "%"
            ' as the error result.
            strReturn = AirConnectReceiveAck(strData)
        End If
        If strReturn.Length = 0 Then
            ' strLoggerLicense is written only on success and otherwise keeps the caller's value.
            strLoggerLicense = strData
        End If
        Return strReturn
    End Function

    '
    '   ＡＥＲ連携切替コマンドの発行  ロガー：更新する
    '
    Public Function AirConnectCmdUpdateLoggerFirmware(ByVal strFullpathName As String) As String
        ' Same sequence as AirConnectCmdAddLoggerLicense with a different command: command, CR U
        ' CR, then the header line, with no reply read.
        Dim strReturn As String = ""
        Dim strHeader As String

        '
        'Air_Backdoorへの遷移は、呼び出し側でチェックすること
        '(必要な時以外、許可しない)

        'I/F接続チェック

        If strReturn.Length = 0 Then
            SetTimeout(_SendTimeout, _ReceiveTimeoutStd)
            ' The command name is echo-checked one character at a time before the header is sent.
            strReturn = AirConnectSendCmd(AIR_CMD_UPDATE_LOGGER_FIRMWARE)
        End If

        If strReturn.Length = 0 Then
            strReturn = AirConnectSendCmd(AIR_CMD_SET_FUNC_SET)
        End If

        '任意のアプリケーションと連携する。
        If strReturn.Length = 0 Then
            strHeader = Header_Make(strFullpathName)
            ' The header is sent as plain bytes with no echo check; only the transport result is
            ' returned.
            strReturn = SendData(strHeader)
        End If
        'アプリケーションの仕様に合わせて送受するコマンドとパラメータを規定する。

        Return strReturn
    End Function

    '
    '   ＡＥＲ連携切替コマンドの発行  Air UIT：更新する
    '
    Public Function AirConnectCmdUpdateAirFirmware() As String
        ' strData receives the reply text, which this method does not pass back.
        Dim strReturn As String = ""
        Dim strData As String = ""
        'I/F接続チェック

        If strReturn.Length = 0 Then
            SetTimeout(_SendTimeout, _ReceiveTimeoutStd)
            ' The echo checks run under the standard receive timeout set on the line above.
            strReturn = AirConnectSendCmd(AIR_CMD_UPDATE_AIR_FIRMWARE)
        End If

        If strReturn.Length = 0 Then
            strReturn = AirConnectSendCmd(AIR_CMD_SET_FUNC_SET)
        End If

        If strReturn.Length = 0 Then
            ' Success depends only on AirConnectReceiveAck seeing "[C]"; a "%" turns the text
            ' before it into the error result.
            strReturn = AirConnectReceiveAck(strData)
        End If

        Return strReturn
    End Function

    '        
    '   ＡＥＲ連携切替コマンドの発行  Air UIT：UITシリアルを取得する
    '
    Public Function AirConnectCmdGetHardSerialNumber(ByRef strSerialNumber As String) As String
        ' Same send-and-receive sequence as AirConnectCmdGetLoggerLicense, with a different
        ' command.
        Dim strReturn As String = ""
        Dim strData As String = ""
        'I/F接続チェック

        If strReturn.Length = 0 Then
            SetTimeout(_SendTimeout, _ReceiveTimeoutStd)
            strReturn = AirConnectSendCmd(AIR_CMD_GET_HARD_SERIAL_NUMBER)
        End If

        If strReturn.Length = 0 Then
            strReturn = AirConnectSendCmd(AIR_CMD_SET_FUNC_SET)
        End If

        If strReturn.Length = 0 Then
            strReturn = AirConnectReceiveAck(strData)
        End If

        If strReturn.Length = 0 Then
            ' Written only on success, so on failure the caller's previous value remains.
            strSerialNumber = strData
        End If

        Return strReturn
    End Function



    '   ＡＥＲ連携切替コマンドの発行  Air UIT：ロガーの資源ファイルを書込む
    '
    Public Function AirConnectCmdDownloadFileToRoot(ByVal strFullpathName As String) As String
        ' Builds the header from the file at strFullpathName and sends it after the command, with
        ' no reply read.
        Dim strReturn As String = ""
        Dim strHeader As String

        '
        'Air_Backdoorへの遷移は、呼び出し側でチェックすること
        '(必要な時以外、許可しない)

        'I/F接続チェック

        If strReturn.Length = 0 Then
            SetTimeout(_SendTimeout, _ReceiveTimeoutStd)
            strReturn = AirConnectSendCmd(AIR_CMD_ROOT_DOWNLOAD)
        End If

        If strReturn.Length = 0 Then
            strReturn = AirConnectSendCmd(AIR_CMD_SET_FUNC_SET)
        End If

        '任意のアプリケーションと連携する。
        If strReturn.Length = 0 Then
            strHeader = Header_Make(strFullpathName)
            ' The header ends with CR LF from Header_Make and is sent without echo checks.
            strReturn = SendData(strHeader)
        End If
        'アプリケーションの仕様に合わせて送受するコマンドとパラメータを規定する。

        Return strReturn
    End Function


    '   ＡＥＲ連携切替コマンドの発行  Air UIT：ロガーの資源ファイルを削除する
    '
    Public Function AirConnectCmdPurgeRootFile(ByVal strFilename As String) As String
        ' Sends command, file name, CR U CR, then a final CR, each echo-checked, and then waits
        ' for the end marker under the delete timeout.
        Dim strReturn As String = ""
        Dim strData As String = ""

        'I/F接続チェック

        If strReturn.Length = 0 Then
            SetTimeout(_SendTimeout, _ReceiveTimeoutStd)
            strReturn = AirConnectSendCmd(AIR_CMD_ROOT_PURGE)
        End If

        If strReturn.Length = 0 Then
            ' The file name goes through the echo check too, so each of its characters must come
            ' back unchanged.
            strReturn = AirConnectSendCmd(strFilename)
        End If

        If strReturn.Length = 0 Then
            strReturn = AirConnectSendCmd(AIR_CMD_SET_FUNC_SET)
        End If

        If strReturn.Length = 0 Then
            ' The extra CR must also echo as CR LF before the reply wait starts.
            strReturn = AirConnectSendCmd(AIR_CMD_SET)
        End If

        '任意のアプリケーションと連携する。
        If strReturn.Length = 0 Then
            ' The timeout is raised only for the reply wait; the echo reads above ran under the
            ' standard value.
            SetTimeout(_SendTimeout, _ReceiveTimeoutDel)
            strReturn = AirConnectReceiveAck(strData)
        End If
        'アプリケーションの仕様に合わせて送受するコマンドとパラメータを規定する。

        Return strReturn
    End Function


    '
    '   ＡＥＲ連携切替コマンドの発行  Air UITリセット
    '
    Public Function AirConnectReset() As String
        ' The reply text read at the end is not returned; success means every send and the final
        ' read returned an empty string.
        Dim strReturn As String = ""
        Dim strData As String = ""
        Dim i, intReceived As Integer

        '
        'はじめのコマンド
        '必要な時以外、このコマンドは許可しない。

        'I/F接続チェック
        If _interface <> AZ992Interface.USB AndAlso _
                _interface <> AZ992Interface.WLAN Then
            strReturn = "204:Disconnected."
        End If

        If strReturn.Length = 0 Then
            ' The reset timeout covers the control-character sends, the "~" send and the final
            ' read.
            SetTimeout(_SendTimeout, _ReceiveTimeoutRst)


            i = 0
            Do
                ' USB and WLAN use different control characters, and AirConnectSendCmd expects
                ' four echo bytes for either.
                If _interface = AZ992Interface.USB Then
                    strReturn = AirConnectSendCmd(Chr(24))

                Else
                    strReturn = AirConnectSendCmd(Chr(27))

                End If
                If strReturn.Length = 0 Then
                    Exit Do

                End If
                i = i + 1
                ' At most three attempts: after the third failure i is 3, which exceeds 2, and the
                ' last error text stays the result.
                If i > 2 Then
                    Exit Do
                End If
            Loop
        End If
        If strReturn.Length = 0 Then
            ' Sent only after one of the control-character attempts succeeded, and its single-byte
            ' echo is checked.
            strReturn = AirConnectSendCmd("~")
        End If
        If strReturn.Length = 0 Then
            ' Reads up to 512 bytes into strData, which is then dropped; only the read result
            ' counts.
            strReturn = ReceiveData(strData, 512, intReceived)
        End If
        Return strReturn
    End Function


    '
    '    ＡＥＲ連携のコマンドのセンド処理
    '
    Private Function AirConnectSendCmd(ByVal strCmd As String) As String
        ' Each character is sent on its own and its echo read into _bytReceive before the next;
        ' any mismatch stops at once with 208.
        Dim strReturn As String = ""
        Dim strChar As String
        Dim strEcho As String
        Dim i, intLen, intReceived As Integer

        'I/F接続チェック
        If _interface <> AZ992Interface.USB AndAlso _
                _interface <> AZ992Interface.WLAN Then
            strReturn = "204:Disconnected."
        End If

        If strReturn.Length = 0 Then
            ' Each character is sent alone and its echo must arrive before the next one.
            ' Expected echo: one byte for a plain character, CR then LF for CR, and four bytes
            ' for Chr(24) or Chr(27), of which only the first is compared.
            For i = 0 To strCmd.Length - 1
                strChar = strCmd.Substring(i, 1)
                strReturn = SendData(strChar)
                If strReturn.Length <> 0 Then
                    Exit For
                End If
                ' The expected echo size decides how many bytes are asked for; in the echo check
                ' only the first byte (plus the second, for CR) is compared.
                intLen = 1
                If strChar = vbCr.ToString Then intLen = 2
                If strChar = Chr(24) Or strChar = Chr(27) Then intLen = 4

                ' The echo is read into the shared staging buffer, so anything staged there before
                ' is overwritten.
                strReturn = ReceiveData(_bytReceive, intLen, intReceived)
                If strReturn.Length <> 0 Then
                    Exit For
                End If

                ' Chr of the first echo byte is compared with the character sent. For CR the
                ' second byte must then be LF.
                strEcho = Chr(_bytReceive(0)).ToString
                If strChar <> strEcho Then
                    strReturn = "208:Illegal Receive."
                    Exit For
                End If
                ' "U" followed by CR thus needs the echoes "U", CR and LF.
                If strChar = vbCr.ToString Then
                    strEcho = Chr(_bytReceive(1))
                    If strEcho <> vbLf.ToString Then
                        strReturn = "208:Illegal Receive."
                        Exit For
                    End If
                End If

            Next

        End If

        Return strReturn
    End Function

    '
    '   ＡＥＲ連携のレスポンスをＲＥＣＥＩＶＥする処理
    '
    Public Function AirConnectReceiveAck(ByRef strReceiveData As String) As String
        ' Polls the transport and adds up the text until "[C]" or "%" appears; there is no count
        ' limit, so the loop ends only on a marker or a read error.
        Dim strReturn As String = ""
        Dim strData As String = ""
        Dim intIndexC, intIndexD, intReceived As Integer

        'I/F接続チェック
        If _interface <> AZ992Interface.USB AndAlso _
                _interface <> AZ992Interface.WLAN Then
            strReturn = "204:Disconnected."
        End If

        If strReturn.Length = 0 Then
            Do
                ' A requested size of 0 is passed on unchanged to the transport, which decides how
                ' much to return.
                strReturn = ReceiveData(_bytReceive, 0, intReceived)
                If strReturn.Length <> 0 Then
                    Exit Do
                End If
                ' Each chunk is decoded on its own with Encoding.Default and appended, so markers
                ' split across chunks are still found in the joined text.
                strData = strData + System.Text.Encoding.Default.GetString(_bytReceive, 0, intReceived)

                ' Both markers are searched in the whole text each pass. If both are present, both
                ' of the branches below run.
                intIndexC = strData.IndexOf("[C]")
                intIndexD = strData.IndexOf("%")
                If (intIndexC >= 0) OrElse (intIndexD >= 0) Then
                    ' "@" is sent as soon as a marker is seen, before the text is split; a send
                    ' failure ends the loop with that error.
                    strReturn = SendData("@")
                    If strReturn.Length <> 0 Then
                        Exit Do
                    End If
                    If intIndexC >= 0 Then
                        ' Example: "ABC123[C]" gives strReceiveData "ABC123", with the result left
                        ' empty.
                        strReceiveData = strData.Substring(0, intIndexC)
                    End If
                    If intIndexD >= 0 Then
                        ' The text before "%" becomes the method's result, so callers see a
                        ' non-empty result and skip their success steps.
                        strReturn = strData.Substring(0, intIndexD)
                    End If
                    Exit Do
                End If
            Loop
        End If
        Return strReturn

    End Function

#End Region

#Region "タイムアウト"

    '
    '   タイムアウト値のセット
    '
    Public Function SetTimeout(ByVal intSendTimeout As Integer, ByVal intReceiveTimeout As Integer) As String
        ' Applies both timeouts to whichever transport is active. With no connection it does
        ' nothing and returns an empty string.
        Dim funcintReturn As UInteger
        Dim strReturn As String = ""
        Select Case _interface
            Case AZ992Interface.USB
                ' A nonzero USB status comes back as its bare number text, not as a "NNN:..."
                ' message.
                funcintReturn = _commUsb.USB_SetTimeout(intSendTimeout, intReceiveTimeout)
                If funcintReturn <> 0 Then
                    strReturn = funcintReturn.ToString
                End If
            Case AZ992Interface.WLAN
                ' WLAN timeouts are set as properties and cannot fail here.
                _commWLAN.SendTimeout = intSendTimeout
                _commWLAN.ReceiveTimeout = intReceiveTimeout
            Case AZ992Interface.NOT_CONNECT
            Case Else
        End Select
        Return strReturn
    End Function

    '
    '   タイムアウト値の取得
    '
    Public Function GetTimeout(ByRef intSendTimeout As Integer, ByRef intReceiveTimeout As Integer) As String
        ' Reads back the active transport's timeouts. With no connection the ByRef values are left
        ' unchanged.
        Dim funcintReturn As UInteger
        Dim strReturn As String = ""
        Select Case _interface
            Case AZ992Interface.USB
                funcintReturn = _commUsb.USB_GetTimeout(intSendTimeout, intReceiveTimeout)
                If funcintReturn <> 0 Then
                    strReturn = funcintReturn.ToString
                End If
            Case AZ992Interface.WLAN
                intSendTimeout = _commWLAN.SendTimeout
                intReceiveTimeout = _commWLAN.ReceiveTimeout
            Case AZ992Interface.NOT_CONNECT
            Case Else
        End Select
        Return strReturn
    End Function

    '
    '   タイプ別のタイムアウト値を標準値にする
    '
    Private Sub initReceiveTimeout()
        ' Every command entry point calls this first, so a raised delete timeout from one command
        ' never carries over to the next. Overrides must be assigned after this call.
        _ReceiveTimeoutA = _ReceiveTimeoutStd
        _ReceiveTimeoutB = _ReceiveTimeoutStd
        _ReceiveTimeoutC = _ReceiveTimeoutStd
        _ReceiveTimeoutD = _ReceiveTimeoutStd
        _ReceiveTimeoutE = _ReceiveTimeoutStd
    End Sub

#End Region

#Region "その他関数"

    '
    'Air_Backdor専用コマンド
    '
    Private Function Header_Make(ByVal strFullpathName As String) As String
        ' Builds one line: two hex digits of length, "01", two hex digits per character of name +
        ' time + size, a two-digit checksum, then CR LF.
        Dim uintFileCheckSum As UInteger
        Dim strFileSize As String
        Dim strFilename As String
        Dim strFileTime As String
        Dim strFileInfo As String
        Dim strReturnLength As String
        Dim strReturnCheckSum As String
        Dim strSourceinst As String
        Dim i, intLength, intCodeValue As Integer

        ' Refresh makes the FileInfo read the current file state, so Length reflects the file at
        ' call time.
        Dim fi As New FileInfo(strFullpathName)
        fi.Refresh()

        ' The size is written as 16 decimal digits with leading zeros; 1234 becomes
        ' "0000000000001234".
        strFileSize = String.Format("{0:d16}", (fi.Length))

        'ファイル名
        strFilename = Path.GetFileName(strFullpathName)

        ' The modification time is formatted as year/month/day hour:minute:second, with a space on
        ' each side, so it also separates name from size.
        strFileTime = String.Format(" {0:yyyy\/MM\/dd HH\:mm\:ss} ", File.GetLastWriteTime(strFullpathName))
        'チェックサムを含めた文字列作成


        strFileInfo = strFilename & strFileTime & strFileSize


        ' The checksum adds up character codes in a UInteger, so the sum wraps on overflow.
        uintFileCheckSum = 0UI
        strSourceinst = ""

        intLength = strFileInfo.Length
        For i = 0 To intLength - 1
            ' Asc gives each character's code, which is added to the sum and also written as hex
            ' into the line body.
            intCodeValue = Asc(strFileInfo.Substring(i, 1))
            uintFileCheckSum = uintFileCheckSum + CUInt(intCodeValue)
            strSourceinst = strSourceinst & String.Format("{0:X2}", intCodeValue)
        Next

        ' Checksum rule: add 1 to the sum, then invert all bits, then keep the low byte. A sum of
        ' &HA2B becomes &HA2C, then &HFFFFF5D3, giving "D3".
        uintFileCheckSum += 1UI
        uintFileCheckSum = Not uintFileCheckSum

        ' The length field is the character count plus 2, keeping only the last two hex digits; 30
        ' characters give "20", and 300 give "12E", which becomes "2E".
        strReturnLength = String.Format("{0:X2}", intLength + 2)
        strReturnLength = strReturnLength.Substring(strReturnLength.Length - 2, 2)
        ' X2 formats all eight hex digits of the inverted value, and the substring keeps the last
        ' two.
        strReturnCheckSum = String.Format("{0:X2}", uintFileCheckSum)
        strReturnCheckSum = strReturnCheckSum.Substring(strReturnCheckSum.Length - 2, 2)


        ' The record-type field "01" sits between the length and the data; the CR LF ends the line
        ' for SendData.
        strSourceinst = strReturnLength + "01" + strSourceinst + strReturnCheckSum + vbCrLf


        Return strSourceinst
    End Function

#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' Guards against releasing the transports more than once.
    ''' </summary>
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Transports are released only on an explicit Dispose call (disposing True); _interface is
        ' not changed here.
        If Not Me.disposedValue Then
            If disposing Then
                _commUsb.Dispose()
                _commWLAN.Dispose()
            End If

        End If
        ' Set after the first call in either mode, so later calls do nothing.
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ''' <summary>
    ''' Public entry point; it always disposes managed resources through Dispose(True).
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
        Dispose(True)
        ' Tells the garbage collector to skip finalization for this object, as the standard
        ' dispose pattern does.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

End Class
