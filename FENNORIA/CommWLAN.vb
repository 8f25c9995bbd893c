' Wraps a TcpClient as a connection object whose methods report results as status strings: an
' empty string means success, and anything else is a numbered message such as "204:Disconnected.".
' Connect creates the client, applies the stored timeout and buffer-size settings, and records the
' connected host and port. SendData and GetData work on the client's stream only while CtlState
' equals sckConnected. Close and Dispose release the client and reset that state, and Connect
' reuses an open client when both host and port match. The string overloads convert with the
' system default encoding and delegate to the byte-array overloads.
Imports System.Text
Imports System.Net.Sockets

Public Class CommWLAN
    Implements IDisposable


#Region " Fabrication Disposable Class "
    ''-------------------------------------------------------------------------------
    '' Disposable process
    ''-------------------------------------------------------------------------------
    Protected disposed As Boolean = False
    ''' <summary>
    ''' Closes the connection only on the explicit Dispose path. disposed is set on every call, so
    ''' later calls skip Close entirely.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                Close()
            End If
        End If
        Me.disposed = True
    End Sub
    Public Sub Dispose() Implements IDisposable.Dispose
        ' 確実に Dispose が実行される様にする
        Dispose(True)
        ' Tells the runtime not to finalize this object once it has been disposed explicitly.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#Region "--Fields/Properties-------------------------------------------------------"

    '' TCPコネクション情報
    Private _TcpClient As TcpClient = Nothing
    ''' <summary>
    ''' _ConnectHost and _ConnectPort describe the live client and are cleared by Close. _RemoteHost
    ''' and _RemotePort keep the last requested endpoint, even after Close or a failed Connect.
    ''' </summary>
    Private _ConnectHost As String = ""
    Private _ConnectPort As Int32 = -1
    Private _RemoteHost As String = ""
    Private _RemotePort As Int32 = -1

    ''' <summary>
    ''' Socket state codes. This class itself only ever assigns sckClosed and sckConnected.
    ''' </summary>
    Public Const sckClosed As Integer = 0
    Public Const sckOpen As Integer = 1
    Public Const sckListening As Integer = 2
    Public Const sckConnectionPending As Integer = 3
    Public Const sckResolvingHost As Integer = 4
    Public Const sckHostResolved As Integer = 5
    Public Const sckConnecting As Integer = 6
    Public Const sckConnected As Integer = 7
    Public Const sckClosing As Integer = 8
    Public Const sckError As Integer = 9

    ''-------------------------------------------------------------------------------
    '' リモートホスト
    ''-------------------------------------------------------------------------------
    Public ReadOnly Property RemoteHost() As String
        Get
            Return _RemoteHost
        End Get
    End Property
    ''-------------------------------------------------------------------------------
    '' リモートポート番号
    ''-------------------------------------------------------------------------------
    Public ReadOnly Property RemotePort() As Int32
        Get
            Return _RemotePort
        End Get
    End Property
    ''-------------------------------------------------------------------------------
    '' 受信済みバイト数(読込み専用)
    ''-------------------------------------------------------------------------------
    Public ReadOnly Property BytesReceived() As Int32
        Get
            ' Returns the bytes the socket has already buffered and that can be read without
            ' blocking, not a running total. Returns 0 when no client exists, for example after
            ' Close has cleared it.
            If Not IsNothing(_TcpClient) Then
                Return _TcpClient.Available
            Else
                Return 0
            End If
        End Get
    End Property
    ''-------------------------------------------------------------------------------
    '' ソケットの状態
    ''-------------------------------------------------------------------------------
    Private _CtlState As Int32 = 0
    ''' <summary>
    ''' Only Connect and Close change this value. A peer disconnect does not, so it can still read
    ''' sckConnected after the link has dropped.
    ''' </summary>
    Public ReadOnly Property CtlState() As Int32
        Get
            Return _CtlState
        End Get
    End Property
    ''-------------------------------------------------------------------------------
    Private _Length As Int32
    ''' <summary>
    ''' Holds the byte count from the most recent byte-array GetData call that completed or timed
    ''' out. The string GetData decodes exactly this many bytes.
    ''' </summary>
    Public ReadOnly Property Length() As Int32
        Get
            Return _Length
        End Get
    End Property
    ''-------------------------------------------------------------------------------
    '' 送信バッファのサイズ
    ''-------------------------------------------------------------------------------
    Private Const _C_SendBufferSize As Int32 = 8192
    ''' <summary>
    ''' Copied to the client only when Connect creates it, so changing it affects the next new
    ''' connection, not the current one.
    ''' </summary>
    Private _SendBufferSize As Int32 = _C_SendBufferSize ' 8192
    Public Property SendBufferSize() As Int32
        Get
            Return _SendBufferSize
        End Get
        Set(ByVal value As Int32)
            _SendBufferSize = value
        End Set
    End Property

    ''-------------------------------------------------------------------------------
    '' 受信バッファのサイズ
    ''-------------------------------------------------------------------------------
    Private Const _C_RecvBufferSize As Int32 = 8192
    ''' <summary>
    ''' Like the send size, this is applied only when Connect creates a new client.
    ''' </summary>
    Private _RecvBufferSize As Int32 = _C_RecvBufferSize ' 8192
    Public Property RecvBufferSize() As Int32
        Get
            Return _RecvBufferSize
        End Get
        Set(ByVal value As Int32)
            _RecvBufferSize = value
        End Set
    End Property

    ''-------------------------------------------------------------------------------
    '' 送信タイムアウト時間(ミリ秒)
    ''-------------------------------------------------------------------------------
    Private Const _C_SendTimeout As Int32 = 5000
    ''' <summary>
    ''' Becomes the socket's write timeout at Connect time and bounds each blocking Write in
    ''' SendData.
    ''' </summary>
    Private _SendTimeout As Int32 = _C_SendTimeout ' 5000
    Public Property SendTimeout() As Int32
        Get
            Return _SendTimeout
        End Get
        Set(ByVal value As Int32)
            _SendTimeout = value
        End Set
    End Property

    ''-------------------------------------------------------------------------------
    '' 受信タイムアウト時間(ミリ秒)
    ''-------------------------------------------------------------------------------
    Private Const _C_RecvTimeout As Int32 = 5000
    ''' <summary>
    ''' Serves two roles: it is the socket's read timeout, and it is the idle limit of GetData's
    ''' polling loop. The loop re-reads it on every pass.
    ''' </summary>
    Private _ReceiveTimeout As Int32 = _C_RecvTimeout ' 5000
    Public Property ReceiveTimeout() As Int32
        Get
            Return _ReceiveTimeout
        End Get
        Set(ByVal value As Int32)
            _ReceiveTimeout = value
        End Set
    End Property

#End Region

#Region "--Connection management--------------------------------------------------"

    ''-------------------------------------------------------------------------------
    '' Connect
    ''  リモートホストに接続する
    ''-------------------------------------------------------------------------------
    Public Function Connect(ByVal strRemoteHost As String, ByVal intRemotePort As Int32) As String
        Dim Status As String = ""
        Try
            ' The requested endpoint is stored first, so RemoteHost and RemotePort reflect it even
            ' if the connection below fails.
            _RemoteHost = strRemoteHost
            _RemotePort = intRemotePort

            ' ホスト名とポート番号が接続中のTCPクライアントのものと一致しない場合
            If Not IsNothing(_TcpClient) Then
                ' Reuses the client only when it still reports Connected and both host and port
                ' match those recorded after the last success. For example, a call for the same
                ' host with a different port closes the client and reconnects.
                If (_TcpClient.Connected = True) AndAlso ((_ConnectHost = _RemoteHost) And (_ConnectPort = _RemotePort)) Then
                    ' 
                    ' 一致した場合には
                    ' 接続中のTCPクライアントをそのまま利用する
                    ' 
                    Exit Try
                Else
                    ' 
                    ' 一致しなかった場合は
                    ' 既存のTCPクライアントをクローズする
                    ' 
                    Close()
                End If
            End If

            ' The constructor resolves the host and connects synchronously. If it throws,
            ' _TcpClient keeps its prior value. If one of the settings below throws, the new
            ' client is already stored but CtlState is not set to sckConnected.
            _TcpClient = New TcpClient(_RemoteHost, _RemotePort)
            ' 送信タイムアウト
            _TcpClient.SendTimeout = _SendTimeout
            ' 送信バッファのサイズを設定する
            _TcpClient.SendBufferSize = _SendBufferSize
            ' 受信タイムアウト
            _TcpClient.ReceiveTimeout = _ReceiveTimeout
            ' 受信バッファのサイズを設定する
            _TcpClient.ReceiveBufferSize = _RecvBufferSize

            ' Recorded only after every setting succeeded, so the reuse check compares against a
            ' fully configured client.
            _ConnectHost = _RemoteHost
            _ConnectPort = _RemotePort

            ' This is the gate that SendData and GetData test before touching the stream.
            _CtlState = sckConnected

        Catch ex As Exception
            ' The exception detail is dropped; callers see only this status text.
            Status = "209:Connection Fail."
        End Try
        ' Returns an empty string on success, including when an existing connection is reused.
        Return Status
    End Function

    
    ''-------------------------------------------------------------------------------
    '' Close
    ''  接続をクローズする
    ''-------------------------------------------------------------------------------
    Public Function Close() As String
        ' Close can be called repeatedly or before any Connect. With no client, only the recorded
        ' endpoint and the state are reset.
        Dim Status As String = ""
        Try
            If IsNothing(_TcpClient) = False Then
                If (_TcpClient.Connected = True) Then
                    ' The stream is closed before the client. A client that is no longer connected
                    ' is closed without its stream.
                    _TcpClient.GetStream.Close()
                End If
                ' Clearing the reference afterwards makes BytesReceived return 0 and forces
                ' Connect to build a fresh client.
                _TcpClient.Close()
                _TcpClient = Nothing
            End If
            ' These are reset even when no client existed, so a later Connect never treats a stale
            ' endpoint as reusable.
            _ConnectHost = ""
            _ConnectPort = -1
            _CtlState = sckClosed
        Catch ex As Exception
            ' If closing throws, the resets above are skipped, so the client reference and
            ' CtlState can keep their old values.
            Status = "210:Disconnection Fail."
        End Try
        Return Status
    End Function

#End Region

#Region "--Send Data--------------------------------------------------------------"


    ''-------------------------------------------------------------------------------
    '' SendData(byte配列)
    ''  データを送信する
    ''  byte配列の中身全てを送信する
    '' Parameter:送信データのbyte配列
    '' Parameter:送信データのbyte配列サイズ
    ''-------------------------------------------------------------------------------
    Public Function SendData(ByVal bytData As Byte(), ByVal intLenght As Int32) As String
        Dim Status As String = ""
        Try
            ' Checks only the recorded state, not the live socket. A peer that has gone away is
            ' noticed only when Write throws.
            If _CtlState <> sckConnected Then
                Status = "204:Disconnected."
            End If
            ' Writes intLenght bytes from offset 0 in one blocking call bounded by SendTimeout. A
            ' length larger than the array raises an exception, which is reported as status 206.
            If Status.Length = 0 Then
                ' データ送信
                _TcpClient.GetStream.Write(bytData, 0, intLenght)
            End If
        Catch ex As Exception
            Status = "206:Data Send Fail."
        End Try
        Return Status
    End Function

    
    ''-------------------------------------------------------------------------------
    '' SendData(文字列)
    ''  データを送信する
    '' Parameter:送信データの文字列
    '' Parameter:送信データの文字列
    ''-------------------------------------------------------------------------------
    Public Function SendData(ByVal strData As String, ByVal intLength As Int32) As String
        Dim bytData() As Byte
        Dim Status As String = ""
        ' Encodes with the system default code page. intLength is passed through unchanged as the
        ' byte count to send.
        bytData = System.Text.Encoding.Default.GetBytes(strData)
        Status = SendData(bytData, intLength)
        Return Status
    End Function

#End Region

#Region "--Receive Data-----------------------------------------------------------"
    ''-------------------------------------------------------------------------------
    '' GetData(byte配列)
    ''  データを受信する
    '' Parameter:受信データのbyte配列へのポインタ
    '' Parameter:受信データのbyte配列サイズ
    '' Parameter:受信した文字列のbyte配列サイズ
    '' return :受信データ取得Status
    ''-------------------------------------------------------------------------------
    Public Function GetData(ByRef bytData() As Byte, ByVal intSizeToReceive As Int32, ByRef intSizeReceive As Int32) As String
        Dim RecvStatus As Int32
        Dim RecvSize As Int32
        Dim RecvLengthTotal As Int32
        Dim RecvTimeOut As Boolean = False
        Dim Watch As Stopwatch

        Dim Status As String = ""

        ' 要求受信サイズが受信バッファ配列のサイズを超える場合、
        ' 受信バッファ配列のサイズを要求受信サイズに設定する
        If intSizeToReceive > bytData.Length Then
            ' Clamps the request to the array size; for example, asking for 100 bytes into a
            ' 64-byte array reads at most 64. A size of 0 means "take whatever arrives first".
            intSizeToReceive = bytData.Length
        End If

        Try
            ' Returns before the size outputs are touched, so intSizeReceive and Length keep their
            ' previous values.
            If _CtlState <> sckConnected Then Return "204:Disconnected."

            RecvLengthTotal = 0
            ' The stopwatch measures idle time, not total time. It restarts whenever data is
            ' available, so a steady trickle of bytes never times out.
            Watch = New Stopwatch()
            ' タイムアウト計測開始
            Watch.Reset()
            Watch.Start()
            ' Polls Available continuously, without sleeping, until the target count is reached or
            ' no data arrives for ReceiveTimeout milliseconds.
            Do
                ' 受信済みバイト数を確認する
                RecvStatus = BytesReceived()
                If RecvStatus > 0 Then
                    ' --- データを取得している場合の処理
                    ' タイムアウト計測 初期化
                    Watch.Reset()
                    Watch.Start()

                    '要求受信サイズがこの時点で不明
                    If intSizeToReceive = 0 Then
                        ' With a size of 0, the first batch fixes the target. For example, 20
                        ' bytes available into a 64-byte array makes the target 20, so the loop
                        ' ends after one read.
                        intSizeToReceive = Math.Min(RecvStatus, bytData.Length)
                    End If

                    ' 1越え、足りない時
                    If RecvStatus > (intSizeToReceive - RecvLengthTotal) Then
                        ' Prevents reading past the target. With a target of 100, 90 bytes read
                        ' and 30 available, only 10 are requested; the rest stay in the socket for
                        ' the next call.
                        RecvStatus = intSizeToReceive - RecvLengthTotal
                    End If
                    'データ受信
                    RecvSize = _TcpClient.GetStream.Read(bytData, RecvLengthTotal, RecvStatus)
                    ' Read may return fewer bytes than requested, so the total advances by the
                    ' actual count.
                    RecvLengthTotal = RecvLengthTotal + RecvSize

                    ' 要求受信サイズに達した場合は処理終了
                    If RecvLengthTotal >= intSizeToReceive Then
                        Exit Do
                    End If

                Else
                    ' --- データを取得していない場合の処理
                End If
                ' Checked on every pass, including right after a read. On timeout, the bytes
                ' already read stay in the array and are still reported.
                If Watch.ElapsedMilliseconds >= _ReceiveTimeout Then
                    ' タイムアウトが発生した時の処理
                    ' タイムアウト計測停止
                    Watch.Stop()
                    Status = "201:Receive Timeout."
                    Exit Do
                End If
            Loop

            ' Set on both completion and timeout, so a caller can use partial data after status
            ' 201.
            _Length = RecvLengthTotal
            intSizeReceive = RecvLengthTotal

        Catch ex As Exception
            ' An exception skips the size updates, leaving intSizeReceive and Length at their
            ' earlier values.
            Status = "207:Data Receive Fail."

        Finally

        End Try
        Return Status
    End Function

    ''-------------------------------------------------------------------------------
    '' GetData(文字列)
    ''  データを受信する
    '' Parameter:受信データの文字列へのポインタ
    '' Parameter:受信データの文字列サイズ
    '' Parameter:受信した文字列のbyte配列サイズ
    '' return :受信データ取得Status
    ''-------------------------------------------------------------------------------
    Public Function GetData(ByRef strData As String, ByVal intSizeToReceive As Int32, ByRef intSizeReceive As Int32) As String
        ' The buffer is sized to the request. With a size of 0 the array is empty, so nothing can
        ' be read and the call returns once data is seen or after the timeout.
        Dim RecvBuffer(intSizeToReceive - 1) As Byte

        Dim Status As String = ""

        ' データを取得する
        Status = GetData(RecvBuffer, intSizeToReceive, intSizeReceive)

        Try
            If Status.Length = 0 Then
                ' Decodes only the _Length bytes actually received, using the same default
                ' encoding SendData uses. On any non-empty status nothing is decoded and strData
                ' is left unchanged.
                strData = System.Text.Encoding.Default.GetString(RecvBuffer, 0, _Length)
            End If
        Catch ex As Exception
            Status = "207:Data Receive Fail."
        End Try
        Return Status
    End Function
#End Region

End Class
