' Measures the total byte size of a folder and all its subfolders on a background thread at a
' fixed interval, creating the folder first if it is missing. The constructor only prepares the
' thread; StartCheck starts it. getSize can be polled from any thread for the latest result, which
' is -1 before the first measurement and after any failed one.
Imports System.IO
Imports System.Threading

'------------------------------------------------------------
' フォルダサイズ監視クラス
'------------------------------------------------------------
Public Class FolderSizeChecker

    Private _strFolderPath As String    ' 監視対象フォルダ
    Private _lngInterval As Long        ' 監視間隔(ミリ秒)
    Private _lngSize As Long            ' フォルダサイズ
    Private _threadCheck As Thread      ' 監視スレッド

    ''' <summary>
    ''' コンストラクタ
    ''' </summary>
    ''' <param name="strFolderPath">監視対象フォルダ</param>
    ''' <param name="lngInterval">監視間隔(ミリ秒)</param>
    Public Sub New(ByVal strFolderPath As String, ByVal lngInterval As Long)
        _strFolderPath = strFolderPath
        _lngInterval = lngInterval
        _lngSize = -1
        _threadCheck = New Thread(New ThreadStart(AddressOf checkThread))
        ' As a background thread, the endless loop does not keep the process alive at exit.
        _threadCheck.IsBackground = True
    End Sub

    ''' <summary>
    ''' 監視開始
    ''' </summary>
    Public Sub StartCheck()
        ' Starting a thread a second time throws, so this can succeed only once per instance.
        _threadCheck.Start()
    End Sub

    ''' <summary>
    ''' フォルダサイズ取得
    ''' </summary>
    ''' <returns>フォルダサイズ(取得失敗時は-1)</returns>
    Public Function getSize() As Long
        Return Interlocked.Read(_lngSize)
    End Function

    ''' <summary>
    ''' 監視スレッド
    ''' </summary>
    Private Sub checkThread()
        Dim dirInfo As DirectoryInfo
        Dim lngElapsed As Long
        Dim sw As New Stopwatch()
        Try
            sw.Stop()
            sw.Reset()
            dirInfo = New DirectoryInfo(_strFolderPath)
            Do
                sw.Start()
                Try
                    ' フォルダが無い場合は作成する
                    dirInfo.Create()
                    ' Interlocked stores the 64-bit value atomically, so getSize never reads it
                    ' half-written.
                    Interlocked.Exchange(_lngSize, getDirectorySize(dirInfo))
                Catch ex As Exception
                    Interlocked.Exchange(_lngSize, -1L)
                End Try
                sw.Stop()
                lngElapsed = sw.ElapsedMilliseconds
                sw.Reset()
                ' 監視間隔まで待機する
                If lngElapsed < _lngInterval Then
                    ' Sleeps only for the rest of the interval; for example, a 1000 ms interval
                    ' with a 300 ms scan sleeps 700 ms. A scan longer than the interval repeats
                    ' immediately.
                    Thread.Sleep(CInt(_lngInterval - lngElapsed))
                End If
            Loop
        Catch ex As ThreadAbortException
        End Try
    End Sub

    ''' <summary>
    ''' フォルダサイズ計算(サブフォルダを含む)
    ''' </summary>
    ''' <param name="dirInfo">対象フォルダ</param>
    ''' <returns>合計サイズ</returns>
    Private Function getDirectorySize(ByVal dirInfo As DirectoryInfo) As Long
        Dim subDir As DirectoryInfo
        Dim fi As FileInfo
        Dim lngTotal As Long = 0

        ' Any file or subfolder that cannot be listed throws out of the recursion, so the whole
        ' measurement becomes -1.
        For Each fi In dirInfo.GetFiles()
            lngTotal = lngTotal + fi.Length
        Next

        For Each subDir In dirInfo.GetDirectories()
            lngTotal = lngTotal + getDirectorySize(subDir)
        Next

        Return lngTotal
    End Function

End Class
