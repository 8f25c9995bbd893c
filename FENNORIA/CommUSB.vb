Imports System.Runtime.InteropServices
Imports System.Text
Imports FieldProgramer

'------------------------------------------------------------
' USBデバイス通信クラス
'------------------------------------------------------------
Public Class CommUSB
    Implements IDisposable

#Region "定数定義"
    Public Const USBERR_NORMAL As UInt32 = 0
    Public Const USBERR_NOT_DEVICE As UInt32 = &H20001000
    Public Const USBERR_NOT_DEVEXEC As UInt32 = &H20001001
    Public Const USBERR_NOT_DUPLIEXEC As UInt32 = &H20001010
    Public Const USBERR_NOT_EXEC As UInt32 = &H20001011
    Public Const USBERR_ILL_ARGUMENT As UInt32 = &H20001012
    Public Const USBERR_REV_TIMEOUT As UInt32 = &H20001020
    Public Const USBERR_SND_TIMEOUT As UInt32 = &H20001021
    Public Const USBERR_NOT_MEMALLOC As UInt32 = &H20001040
    Public Const USBERR_INV_STATUS As UInt32 = &H20001080
    ' The size of the one unmanaged buffer (4 MiB); no copy into it may be longer.
    Private Const BUFFER_SIZE As Integer = 4194304
#End Region

#Region "変数宣言"
    ''' <summary>
    ''' One unmanaged buffer is shared by every send, receive and device-list call, so each call
    ''' overwrites whatever the previous call left in it.
    ''' </summary>
    Private ipBuff As IntPtr    ' バッファ用ポインタ
    ''' <summary>
    ''' Code page 932 (Shift-JIS) is used for every string conversion in this class, so one
    ''' character may take one or two bytes and a string's length is not its byte count.
    ''' </summary>
    Private enc As Encoding = Encoding.GetEncoding(932)
    ''' <summary>
    ''' DLL呼び出し用オブジェクト
    ''' </summary>
    Private af930usb As FieldProgramer.libProgrammerUSB
#End Region

    Private _blnUsbOpen As Boolean = False

    Public ReadOnly Property isOpen() As Boolean
        Get
            Return _blnUsbOpen
        End Get
    End Property

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    Public Sub New()
        af930usb = New libProgrammerUSB()
        'バッファのアロケート
        ipBuff = Marshal.AllocCoTaskMem(BUFFER_SIZE)

        _blnUsbOpen = False
    End Sub

    ''' <summary>
    ''' USBデバイスオープン
    ''' </summary>
    ''' <param name="devNo">デバイス番号</param>
    ''' <returns>エラーコード</returns>
    Public Function USB_OpenDevice(ByVal devNo As UInt32) As UInt32
        Dim ret As UInt32
        ret = af930usb.OpenDevice(devNo)

        ' isOpen only reflects the result of the last open or close call made through this class.
        If ret = USBERR_NORMAL Then
            _blnUsbOpen = True
        Else
            _blnUsbOpen = False
        End If

        Return ret
    End Function

    ''' <summary>
    ''' USBデバイスクローズ
    ''' </summary>
    ''' <returns>エラーコード</returns>
    Public Function USB_CloseDevice() As UInt32
        Dim ret As UInt32
        ret = af930usb.CloseDevice()

        ' The flag is cleared even when CloseDevice returns an error code.
        _blnUsbOpen = False     ' クローズ

        Return ret
    End Function

    ''' <summary>
    ''' データ受信
    ''' </summary>
    ''' <param name="buf">受信データ格納用</param>
    ''' <param name="sizeToReceive">受信したいバイト数</param>
    ''' <param name="sizeReceive">実際に受信したバイト数</param>
    ''' <returns>エラーコード</returns>
    Public Function USB_ReceiveData(ByRef buf As String, ByVal sizeToReceive As UInt32, _
                                    ByRef sizeReceive As UInt32) As UInt32
        Dim ret As UInt32
        ret = af930usb.RecieveData(ipBuff, sizeToReceive)

        If ret = USBERR_NORMAL Then
            ' On success the full requested count is reported as received. On an error code, buf
            ' and sizeReceive are left unchanged.
            buf = IntPtrToString(ipBuff, sizeToReceive)
            sizeReceive = sizeToReceive
        End If

        Return ret
    End Function

    ''' <summary>
    ''' データ受信
    ''' </summary>
    ''' <param name="buf">受信データ格納用</param>
    ''' <param name="sizeToReceive">受信したいバイト数</param>
    ''' <param name="sizeReceive">実際に受信したバイト数</param>
    ''' <returns>エラーコード</returns>
    Public Function USB_ReceiveDataB(ByVal buf As Byte(), ByVal sizeToReceive As UInt32, _
                                     ByRef sizeReceive As UInt32) As UInt32
        Dim ret As UInt32
        ret = af930usb.RecieveData(ipBuff, sizeToReceive)

        If ret = USBERR_NORMAL Then
            Dim loc_buf As Byte() = IntPtrToBytearray(ipBuff, sizeToReceive)
            ' buf must hold at least sizeToReceive bytes, or Array.Copy throws.
            Array.Copy(loc_buf, 0, buf, 0, loc_buf.Length)
            sizeReceive = sizeToReceive
        End If

        Return ret
    End Function

    ''' <summary>
    ''' データ送信
    ''' </summary>
    ''' <param name="buf">送信データ</param>
    ''' <param name="sizeToSend">送信したいバイト数</param>
    ''' <param name="sizeSend">実際に送信したバイト数</param>
    ''' <returns>エラーコード</returns>
    Public Function USB_SendData(ByVal buf As String, ByVal sizeToSend As UInt32, _
                                 ByRef sizeSend As UInt32) As UInt32
        Dim ret As UInt32
        ' The whole encoded string is copied into the buffer, whatever sizeToSend says.
        StringToIntptr(buf)
        ret = af930usb.SendData(ipBuff, sizeToSend)
        ' sizeSend is set to the requested count even when ret is an error code.
        sizeSend = sizeToSend
        Return ret
    End Function

    ''' <summary>
    ''' データ送信
    ''' </summary>
    ''' <param name="buf">送信データ</param>
    ''' <param name="sizeToSend">送信したいバイト数</param>
    ''' <param name="sizeSend">実際に送信したバイト数</param>
    ''' <returns>エラーコード</returns>
    Public Function USB_SendDataB(ByVal buf As Byte(), ByVal sizeToSend As UInt32, _
                                  ByRef sizeSend As UInt32) As UInt32
        Dim ret As UInt32
        BytearrayToIntPtr(buf)
        ret = af930usb.SendData(ipBuff, sizeToSend)
        sizeSend = sizeToSend
        Return ret
    End Function

    ''' <summary>
    ''' デバイスリストの取得
    ''' </summary>
    ''' <param name="buf">デバイスリスト格納用</param>
    ''' <param name="size">サイズ</param>
    ''' <returns>エラーコード</returns>
    Public Function USB_GetDeviceList(ByVal buf As Byte(), ByRef size As UInt32) As UInt32
        Dim ret As UInt32
        ' size is passed by reference, and its value after the call is used as the copy length.
        ret = af930usb.GetDeviceList(ipBuff, size)

        If ret = USBERR_NORMAL Then
            ' buf must hold at least the returned size, or Array.Copy throws.
            Dim loc_buf As Byte() = IntPtrToBytearray(ipBuff, size)
            Array.Copy(loc_buf, 0, buf, 0, loc_buf.Length)
        End If

        Return ret
    End Function

    ''' <summary>
    ''' タイムアウト値設定
    ''' </summary>
    ''' <param name="sendTimeout">送信タイムアウト</param>
    ''' <param name="recvTimeout">受信タイムアウト</param>
    ''' <returns>エラーコード</returns>
    Public Function USB_SetTimeout(ByVal sendTimeout As Int32, ByVal recvTimeout As Int32) As UInt32
        Dim ret As UInt32
        ' The library takes the receive timeout first, so the arguments are swapped relative to
        ' this method's parameters.
        ret = af930usb.SetTimeout(recvTimeout, sendTimeout)

        Return ret
    End Function

    ''' <summary>
    ''' タイムアウト値取得
    ''' </summary>
    ''' <param name="sendTimeout">送信タイムアウト値格納用</param>
    ''' <param name="recvTimeout">受信タイムアウト値格納用</param>
    ''' <returns>エラーコード</returns>
    Public Function USB_GetTimeout(ByRef sendTimeout As Int32, ByRef recvTimeout As Int32) As UInt32
        Dim ret As UInt32
        ' Same swapped order as in USB_SetTimeout.
        ret = af930usb.GetTimeout(recvTimeout, sendTimeout)

        Return ret
    End Function

    ''' <summary>
    ''' USBデバイスリセット
    ''' </summary>
    ''' <param name="target">ターゲットの指定</param>
    ''' <returns>エラーコード</returns>
    ''' <remarks>未対応</remarks>
    Public Function USB_ResetDevice(ByVal target As Int32) As UInt32
        ' Unsupported calls return 1, which differs from USBERR_NORMAL, so callers treat them as
        ' failures.
        Return 1
    End Function

    ''' <summary>
    ''' デバイスステータスチェック
    ''' </summary>
    ''' <returns>エラーコード</returns>
    Public Function USB_CheckDevice() As UInt32
        Dim ret As UInt32
        ret = af930usb.CheckDevice()

        Return ret
    End Function

    ''' <remarks>未対応</remarks>
    Public Function USB_GetStatus(ByVal which As Int32, ByRef status As UInt16) As UInt32
        Return 1
    End Function

    ''' <summary>
    ''' ドライバ情報取得
    ''' </summary>
    ''' <param name="info">情報格納用</param>
    ''' <returns>エラーコード</returns>
    Public Function USB_GetDriverInfo(ByRef info As UInt32) As UInt32
        Dim ret As UInt32
        ret = af930usb.GetDriverInfo(info)
        Return ret
    End Function

    ''' <summary>
    ''' エラー情報の取得
    ''' </summary>
    ''' <param name="buf">情報格納用</param>
    ''' <returns>エラーコード</returns>
    ''' <remarks>未対応</remarks>
    Public Function USB_GetErrorInfo(ByRef buf As String) As UInt32
        Return 1
    End Function

    ''' <summary>
    ''' USBデバイス記述子の取得
    ''' </summary>
    ''' <param name="buf">情報格納用</param>
    ''' <param name="size">情報の大きさ</param>
    ''' <returns>エラーコード</returns>
    ''' <remarks>未対応</remarks>
    Public Function USB_GetStringDescripter(ByRef buf As String, ByRef size As UInt32) As UInt32
        Return 1
    End Function

    ''' <summary>
    ''' コンフィグレーション記述子の取得
    ''' </summary>
    ''' <param name="buf">情報格納用</param>
    ''' <param name="size">情報の大きさ</param>
    ''' <returns>エラーコード</returns>
    ''' <remarks>未対応</remarks>
    Public Function USB_GetConfigDescripter(ByRef buf As String, ByRef size As Int32) As UInt32
        Return 1
    End Function

    ''' <summary>
    ''' デバイスアドレスの取得
    ''' </summary>
    ''' <param name="buf">情報格納用</param>
    ''' <returns>エラーコード</returns>
    ''' <remarks>未対応</remarks>
    Public Function USB_GetAddress(ByRef buf As String) As UInt32
        Return 1
    End Function

    ''' <summary>
    ''' コントロール転送
    ''' </summary>
    ''' <param name="pCntl">構造体へのポインタ</param>
    ''' <returns>エラーコード</returns>
    ''' <remarks>未対応</remarks>
    Public Function USB_ControlRW(ByVal pCntl As IntPtr) As UInt32
        Return 1
    End Function

    ''' <summary>
    ''' Byte配列→String変換
    ''' </summary>
    ''' <param name="ab">バイト配列</param>
    ''' <param name="len">サイズ</param>
    ''' <returns>文字列</returns>
    Private Function BytearrayToString(ByVal ab As Byte(), ByVal len As UInt32) As String
        Return (enc.GetString(ab, 0, CType(len, Int32)))
    End Function

    ''' <summary>
    ''' String→intptr変換
    ''' </summary>
    ''' <param name="s">文字列</param>
    Private Sub StringToIntptr(ByVal s As String)
        Dim ab As Byte() = enc.GetBytes(s)

        Marshal.Copy(ab, 0, ipBuff, Math.Min(ab.Length, BUFFER_SIZE))

    End Sub

    ''' <summary>
    ''' String→Byte配列変換
    ''' </summary>
    ''' <param name="stringdata">文字列</param>
    ''' <returns>Byte配列</returns>
    Private Function StringToBytearray(ByVal stringdata As String) As Byte()
        Return (enc.GetBytes(stringdata))
    End Function

    ''' <summary>
    ''' Byte配列→IntPtr変換
    ''' </summary>
    ''' <param name="bytearray">byte配列</param>
    Private Sub BytearrayToIntPtr(ByVal bytearray As Byte())
        Marshal.Copy(bytearray, 0, ipBuff, Math.Min(bytearray.Length, BUFFER_SIZE))
    End Sub

    ''' <summary>
    ''' IntPtr→Byte配列変換
    ''' </summary>
    ''' <param name="ip">IntPtr</param>
    ''' <param name="len">サイズ</param>
    ''' <returns>Byte配列</returns>
    Private Function IntPtrToBytearray(ByVal ip As IntPtr, ByVal len As UInt32) As Byte()
        ' The upper bound len - 1 gives len elements. For example, len 3 gives indexes 0 to 2.
        Dim byteData(len - 1) As Byte

        Marshal.Copy(ip, byteData, 0, len)
        Return (byteData)
    End Function

    ''' <summary>
    ''' IntPtr→String変換
    ''' </summary>
    ''' <param name="ip">IntPtr</param>
    ''' <param name="len">サイズ</param>
    ''' <returns>文字列</returns>
    Private Function IntPtrToString(ByVal ip As IntPtr, ByVal len As UInt32) As String
        Dim strData As String
        Dim ab As Byte() = IntPtrToBytearray(ip, len)

        ' The string is decoded with code page 932, so len counts bytes, not characters.
        strData = BytearrayToString(ab, len)
        Return (strData)
    End Function
#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' 重複する呼び出しを検出するには

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' disposedValue stops the buffer from being freed twice. After Dispose, no send or receive
        ' method may be called.
        If Not Me.disposedValue Then
            If disposing Then
                If _blnUsbOpen Then
                    USB_CloseDevice()
                End If
                ' バッファを解放します
                System.Runtime.InteropServices.Marshal.FreeCoTaskMem(ipBuff)
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' このコードは、破棄可能なパターンを正しく実装できるように Visual Basic によって追加されました。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' このコードを変更しないでください。クリーンアップ コードを上の Dispose(ByVal disposing As Boolean) に記述します。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
