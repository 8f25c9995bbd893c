' Builds the main window's startup state and handles opening log files. The constructor resets a
' temporary folder and starts a size checker over it. It then loads the saved logging
' configuration and view filter from default.lss and default.yvf in the app-data folder, falling
' back to built-in defaults whenever a file is missing, unreadable or rejected. The Load handler
' fills the one-shot send controls and restores their saved values. Log files are opened either
' from a PC file or by uploading them over _commAir into the temporary folder, loading each into a
' new MDI child log view and then deleting the temporary copy. Errors travel as strings, with
' empty meaning success, and are shown in one message box at the end.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _commAir = New CommAir
        _loggingConf = New LoggingConfiguration
        _viewFilter = New ViewFilter
        _searchCondition = New SearchCondition
        _searchCondition.clearAllSerachCondition()

        ' The form starts disconnected, and FormClosing reads _commState to decide whether closing
        ' is allowed.
        _commState = CommunicationState.DISCONNECT
        _intChildWindowNumber = 0
        _blnLoggingStop = False

        Try
            ' The temporary folder is wiped and recreated on every start, so leftover uploads are
            ' discarded. GetTempPath ends with a separator and so does this path, which the upload
            ' code relies on when it appends bare filenames. Any failure here is swallowed and
            ' startup continues.
            _strTmpFilePath = System.IO.Path.GetTempPath() & "AZ992temp\"
            If System.IO.Directory.Exists(_strTmpFilePath) Then
                My.Computer.FileSystem.DeleteDirectory(_strTmpFilePath, FileIO.UIOption.OnlyErrorDialogs,
                                                       FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)
            End If
            System.IO.Directory.CreateDirectory(_strTmpFilePath)
        Catch ex As Exception

        End Try

        ' The checker is created only after the folder has been recreated. The size it reports,
        ' converted to megabytes, is compared with getMaxStorageSize before either open command
        ' runs.
        _folderSize = New FolderSizeChecker(_strTmpFilePath, 1000)
        _folderSize.StartCheck()
        getConnectionConfiguration()
        loadStartUpLoggingConfiguration()
        loadStartUpViewFilter()

        _SendTimeout = getSendTimeout()
        _ReceiveTimeoutStd = getReceiveTimeoutStd()
        _ReceiveTimeoutDel = getReceiveTimeoutDel()

        _blnHasChildWindow = False

    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim versionString As String
        versionString = getAZ992VersionString()
        Text = "FENNORIA NETIMPRESS air Logger Version " + versionString

        ' initOneshotSendControl must run first, because it fills the combo boxes whose item
        ' counts loadOneshotSendValue uses to clamp the restored indexes.
        initOneshotSendControl()
        loadOneshotSendValue()

        ' ビューフィルターボタンの初期化
        setBtnViewFilterEnableToDisable()

        ' 切断状態にする
        ControlEnableModeDisconnect()

        ' 各ラベルの初期化
        _labelState = ""
        _labelVersion = ""
        _labelSenarioFilename = ""
        ' If the configuration filename cannot be read, the label falls back to empty instead of
        ' failing the load.
        Try
            _labelConfigFilename = getConfigurationFileName()
        Catch ex As Exception
            _labelConfigFilename = ""
        End Try

        ' ラベルのセット
        showVersionLabel()

        ' Set Oneshot Channel TextBox
        checkOneshotSendChannel()
        checkOneshotSendData()
        checkOneshotSendID()
        Call disableMenuSeparator()
    End Sub

    ''' <summary>
    ''' Adds exactly two entries to each combo box. This index order (Ch1 = 0, Standard = 0) is what
    ''' saveOneshotSendValue stores and loadOneshotSendValue restores. A monospaced font keeps the
    ''' ID and data text in fixed-width columns.
    ''' </summary>
    Private Sub initOneshotSendControl()
        cmbOneshotSendChannel.Items.Clear()
        cmbOneshotSendChannel.Items.Add("Ch1")
        cmbOneshotSendChannel.Items.Add("Ch2")

        cmbOneshotSendIDFormat.Items.Clear()
        cmbOneshotSendIDFormat.Items.Add("Standard")
        cmbOneshotSendIDFormat.Items.Add("Extended")

        cmbOneshotSendChannel.SelectedIndex = 0
        cmbOneshotSendIDFormat.SelectedIndex = 0
        txtOneshotSendID.Text = ""
        txtOneshotSendData.Text = ""

        txtOneshotSendID.Font = New Font("Courier New", 9)
        txtOneshotSendData.Font = New Font("Courier New", 9)

    End Sub
    ''' <summary>
    ''' Restores the last saved one-shot values. An index past the end falls back to 0: a stored
    ''' channel of 2 against the two items Ch1 and Ch2 gives 2 &gt;= 2, so Ch1 is selected. An index
    ''' of -1 leaves no selection. Anything below -1 makes SelectedIndex throw, and the catch then
    ''' resets all four controls to their initial state.
    ''' </summary>
    Private Sub loadOneshotSendValue()
        Try
            Dim ch As Integer
            Dim fmt As Integer
            Dim id As String
            Dim data As String

            ch = getOneshotChannel()
            fmt = getOneshotIdFormat()
            id = getOneshotCanID()
            data = getOneshotCanData()

            If (ch >= cmbOneshotSendChannel.Items.Count) Then
                ch = 0
            End If

            If (fmt >= cmbOneshotSendIDFormat.Items.Count) Then
                fmt = 0
            End If

            cmbOneshotSendChannel.SelectedIndex = ch
            cmbOneshotSendIDFormat.SelectedIndex = fmt
            txtOneshotSendID.Text = id
            txtOneshotSendData.Text = data

        Catch ex As Exception
            cmbOneshotSendChannel.SelectedIndex = 0
            cmbOneshotSendIDFormat.SelectedIndex = 0
            txtOneshotSendID.Text = ""
            txtOneshotSendData.Text = ""
        End Try

    End Sub

    ''' <summary>
    ''' Stores the current selections and texts. SelectedIndex is saved as is, so -1 for no
    ''' selection is stored too and is later restored as no selection. Any failure is ignored.
    ''' </summary>
    Private Sub saveOneshotSendValue()
        Try
            Dim ch As Integer
            Dim fmt As Integer
            Dim id As String
            Dim data As String

            ch = cmbOneshotSendChannel.SelectedIndex
            fmt = cmbOneshotSendIDFormat.SelectedIndex
            id = txtOneshotSendID.Text
            data = txtOneshotSendData.Text

            setOneshotChannel(ch)
            setOneshotIdFormat(fmt)
            setOneshotCanID(id)
            setOneshotCanData(data)
        Catch ex As Exception
        End Try
    End Sub


    ''' <summary>
    ''' Reads default.lss from the app-data folder, whose path is concatenated directly and so must
    ''' end with a separator. setLoggingConfigurationFromString returns an empty string when it
    ''' accepts the text. Any non-empty result, a missing file or an exception leads to
    ''' loadLoggingConfDefault, which clears everything first, so no rejected file's settings
    ''' remain.
    ''' </summary>
    Private Sub loadStartUpLoggingConfiguration()
        Dim szLoggingConfstring As String
        Dim szDisp As String = ""
        Dim strAppDataFolder As String


        ' Logging Configuration 初期化
        _loggingConf.clearAllLoggingConfiguration()

        ' FENNORIA Filename Get from param.xml
        strAppDataFolder = getAZ992AppDataFolder()
        strAppDataFolder = strAppDataFolder & "default.lss"

        ' ロギングコンフィグレーション読み込み
        Try

            If System.IO.File.Exists(strAppDataFolder) = True Then
                szLoggingConfstring = System.IO.File.ReadAllText(strAppDataFolder)

                ' ロギングコンフィグレーション設定 & チェック
                szDisp = _loggingConf.setLoggingConfigurationFromString(szLoggingConfstring)

                ' ロギング設定ファイルの内容が不正だった場合デフォルト設定する
                If (szDisp.Length <> 0) Then
                    loadLoggingConfDefault()
                End If
            Else
                loadLoggingConfDefault()
            End If


        Catch ex As Exception
            loadLoggingConfDefault()
        End Try

    End Sub

    ''' <summary>
    ''' Clears everything, then sets the built-in defaults. The loop covers channel indexes 0 and 1,
    ''' the same two channels offered in the one-shot channel combo box.
    ''' </summary>
    Private Sub loadLoggingConfDefault()
        Dim i As Integer

        _loggingConf.clearAllLoggingConfiguration()
        _loggingConf.StartEndTrigger = LoggingConfiguration.S_E_Trigger.NONE
        _loggingConf.CycleSampling = 0
        For i = 0 To 1
            _loggingConf.CANxEnable(i) = LoggingConfiguration.En_Dis.DISABLE
            _loggingConf.CANxBaudrate(i) = LoggingConfiguration.CanBaud.BAUD500K
            _loggingConf.CANxSamplepoint(i) = LoggingConfiguration.CanSample.SAMPLE85PERCENT
            _loggingConf.CANxSendCycle(i) = 1000
            _loggingConf.CANxReceiveACK(i) = LoggingConfiguration.CanAck.ACK_OFF
            _loggingConf.CANxReceiveFilterEnable(i) = LoggingConfiguration.En_Dis.DISABLE
            _loggingConf.CANxSendEnable(i) = LoggingConfiguration.En_Dis.DISABLE
        Next
        _loggingConf.StartCondition = LoggingConfiguration.S_Condition.EXTKEY
        _loggingConf.StartConditionTriggerIN = LoggingConfiguration.S_Condition_TrigIN.ACC_EDGE
        _loggingConf.StartConditionCanChannel = LoggingConfiguration.CanChannel.CH1
        _loggingConf.StartConditionCanIDFormat = LoggingConfiguration.CanIdFormat.STANDARD
        _loggingConf.StartBefore = 0
        _loggingConf.NoiseFilter = 10
        _loggingConf.EndCondition = LoggingConfiguration.E_Condition.EXTKEY
        _loggingConf.EndConditionTriggerIN = LoggingConfiguration.E_Condition_TrigIN.ACC_EDGE
        _loggingConf.EndConditionCanChannel = LoggingConfiguration.CanChannel.CH1
        _loggingConf.EndConditionCanIDFormat = LoggingConfiguration.CanIdFormat.STANDARD
        _loggingConf.TriggerOut = LoggingConfiguration.TrigOut.NONE
        _loggingConf.SleepEnable = LoggingConfiguration.En_Dis.DISABLE
        _loggingConf.SleepTime = 10
        _loggingConf.LogfileSplit = LoggingConfiguration.Logfile_Split.LINE_50000

    End Sub
    ''' <summary>
    ''' Writes the current _loggingConf to default.lss. If serialising or writing fails, the file is
    ''' deleted, so the next startup finds no file and uses the defaults instead of reading an
    ''' incomplete one.
    ''' </summary>
    Private Sub saveDefaultLoggingConfiguration()
        Dim szLoggingConfstring As String
        Dim strAppDataFolder As String


        ' FENNORIA Filename Get from param.xml
        strAppDataFolder = getAZ992AppDataFolder()
        strAppDataFolder = strAppDataFolder & "default.lss"

        ' ロギングコンフィグレーション書き出し
        Try
            szLoggingConfstring = _loggingConf.getLoggingConfigurationString

            System.IO.File.WriteAllText(strAppDataFolder, szLoggingConfstring)
        Catch ex As Exception
            System.IO.File.Delete(strAppDataFolder)
        End Try

    End Sub

    ''' <summary>
    ''' Follows the same pattern as the logging configuration, using default.yvf and
    ''' setViewFilterFromString. An empty return means the text was accepted; anything else falls
    ''' back to loadViewFilterDefault.
    ''' </summary>
    Private Sub loadStartUpViewFilter()
        Dim szConfstring As String
        Dim szDisp As String = ""
        Dim strAppDataFolder As String


        ' ビューフィルタ初期化
        _viewFilter.clearAllViewFilter()

        ' FENNORIA Filename Get from param.xml
        strAppDataFolder = getAZ992AppDataFolder()
        strAppDataFolder = strAppDataFolder & "default.yvf"

        ' ビューフィルター読み込み
        Try
            If System.IO.File.Exists(strAppDataFolder) = True Then

                szConfstring = System.IO.File.ReadAllText(strAppDataFolder)

                ' ビューフィルター設定 & チェック
                szDisp = _viewFilter.setViewFilterFromString(szConfstring)

                ' ビューフィルターファイルの内容が不正だった場合デフォルト設定する
                If (szDisp.Length <> 0) Then
                    loadViewFilterDefault()
                End If

            Else
                loadViewFilterDefault()
            End If
        Catch ex As Exception
            loadViewFilterDefault()
        End Try

    End Sub

    ''' <summary>
    ''' The default is an empty filter in SHOW mode.
    ''' </summary>
    Private Sub loadViewFilterDefault()
        _viewFilter.clearAllViewFilter()
        _viewFilter.ViewFilterShowHide = ViewFilter.ShowHide.SHOW
    End Sub

    ''' <summary>
    ''' Mirrors saveDefaultLoggingConfiguration for default.yvf, including deleting the file on
    ''' failure.
    ''' </summary>
    Private Sub saveDefaultViewFilter()
        Dim szConfstring As String
        Dim strAppDataFolder As String


        ' FENNORIA Filename Get from param.xml
        strAppDataFolder = getAZ992AppDataFolder()
        strAppDataFolder = strAppDataFolder & "default.yvf"

        ' ビューフィルター書き出し
        Try
            szConfstring = _viewFilter.getViewFilterString

            System.IO.File.WriteAllText(strAppDataFolder, szConfstring)
        Catch ex As Exception
            System.IO.File.Delete(strAppDataFolder)
        End Try

    End Sub

    ' ------------------ エクスプローラの[×]ボタンクリック時に走るイベント-----------------------
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Closing is cancelled only in the MONITORING state. Every other state, including
        ' DISCONNECT, lets the form close, and FormClosed then calls exitForm.
        If _commState = CommunicationState.MONITORING Then
            '通信中は閉じさせない
            e.Cancel = True
        End If

    End Sub

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        exitForm()
    End Sub

    ' ------------------ Open Log File From PC -----------------------
    Private Sub mnuOpenLogFileFromPC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenLogFileFromPC.Click
        execOpenLogFileFromPC()
    End Sub
    Private Sub execOpenLogFileFromPC()
        Dim ret As System.Windows.Forms.DialogResult
        Dim intUsedStorageSize As Integer
        Dim strErrorMessage As String = ""
        Dim strLogTextList As List(Of String) = Nothing
        Dim strLogText As String
        Dim strDefaultDir As String

        ' Check Rest Pc Storage.
        intUsedStorageSize = CInt(_folderSize.getSize() / 1024 / 1024)
        ' getSize is divided by 1024 twice to get megabytes, and CInt rounds half to even, so
        ' 1,572,864 bytes is 1.5 MB and rounds to 2. Exceeding getMaxStorageSize stops the command
        ' before any dialog opens.
        If intUsedStorageSize > getMaxStorageSize() Then
            strErrorMessage = "154:Storage Full."
        End If

        ' Open Dialog 
        If strErrorMessage.Length = 0 Then
            strDefaultDir = getDefaultDir()
            dlgFileOpen.Title = "Open Log File From PC"
            dlgFileOpen.CheckFileExists = True
            dlgFileOpen.Multiselect = False
            dlgFileOpen.Filter = "Log File (*.CSV)|*.CSV|All Files (*.*)|*.*"
            dlgFileOpen.InitialDirectory = strDefaultDir
            dlgFileOpen.FileName = ""
            ret = dlgFileOpen.ShowDialog()
            ' Nothing loads unless the user clicks OK. The chosen file's folder is then saved as
            ' the next default directory, even when loading fails.
            If ret = Windows.Forms.DialogResult.OK Then

                ' Load Log File.
                _formChild = createLogView(frmLogView.windowViewMode.VIEW, dlgFileOpen.FileName)
                ' The child window is created before loading because loadLogFile receives it as
                ' its target. It is attached to this MDI parent and shown only when loading
                ' returns no error.
                strErrorMessage = loadLogFile(dlgFileOpen.FileName, strLogTextList, _formChild)
                If strErrorMessage.Length = 0 Then
                    _formChild.MdiParent = Me
                    _formChild.Show()
                    ' The lines returned in strLogTextList are joined with CRLF only between
                    ' lines, so "a" and "b" give "a" & vbCrLf & "b".
                    _formChild.Configration = ""
                    For Each strLogText In strLogTextList
                        If (_formChild.Configration.Length > 0) Then
                            _formChild.Configration = _formChild.Configration & vbCrLf
                        End If
                        _formChild.Configration = _formChild.Configration & strLogText
                    Next
                Else
                    _formChild = Nothing
                End If

                ' Save Path to Default Dir.
                Call setDefaultDir(System.IO.Path.GetDirectoryName(dlgFileOpen.FileName))
            End If
        End If

        ' Error Message Display.
        If strErrorMessage.Length <> 0 Then
            MsgBox(strErrorMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Title:="FENNORIA")
        End If


    End Sub

    ' ------------------ Open Log File From AIR -----------------------
    Private Sub mnuOpenLogFileFromAir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpenLogFileFromAir.Click
        execOpenLogFileFromAir()
    End Sub
    Private Sub execOpenLogFileFromAir()

        Dim intUsedStorageSize As Integer
        Dim strErrorMessage As String = ""
        Dim strLogTextList As List(Of String) = Nothing
        Dim strLogText As String


        Dim frmOpenLogFile As frmOpenLogFile
        Dim strPath As String
        Dim strAirFilename As String
        Dim strBaseFilename As String
        Dim strPcFileName As String
        Dim intCount As Integer

        ' Check Rest Pc Storage.
        intUsedStorageSize = CInt(_folderSize.getSize() / 1024 / 1024)
        ' This is the same megabyte limit check as in the PC path.
        If intUsedStorageSize > getMaxStorageSize() Then
            strErrorMessage = "154:Storage Full."
        End If

        ' Upload and Load
        If strErrorMessage.Length = 0 Then
            ' The dialog shares _commAir, so it uses the same connection as the uploads below. The
            ' Finally block disposes it whether or not the user confirms.
            frmOpenLogFile = New frmOpenLogFile(_commAir, frmOpenLogFile.frmOpenLogFileMode.OPEN)
            Try
                If frmOpenLogFile.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                    ' Create New Window
                    If (frmOpenLogFile.Filenames.Count = 1) Then
                        strPath = frmOpenLogFile.Filenames.Item(0)
                    Else
                        strPath = ""
                    End If

                    _formChild = createLogView(frmLogView.windowViewMode.VIEW, strPath)
                    _formChild.MdiParent = Me
                    _formChild.Show()


                    ' Get Log Filenames
                    For intCount = 0 To frmOpenLogFile.Filenames.Count - 1
                        ' Get Log Filenames
                        strAirFilename = frmOpenLogFile.Filenames.Item(intCount)
                        ' The base name after the last backslash, appended to the temporary folder
                        ' path, matches the path uploadLogFile writes to, because _strTmpFilePath
                        ' already ends with a separator.
                        strBaseFilename = strAirFilename.Substring(strAirFilename.LastIndexOf("\") + 1)
                        strPcFileName = _strTmpFilePath & strBaseFilename

                        ' Log Upload
                        strErrorMessage = uploadLogFile(strAirFilename, _strTmpFilePath)
                        ' On an upload error, the temporary file is deleted, the window is closed
                        ' and the remaining files are skipped. The error message is shown after
                        ' the loop.
                        If (strErrorMessage.Length <> 0) Then
                            System.IO.File.Delete(strPcFileName)
                            _formChild.Close()
                            Exit For
                        End If

                        ' Load Log File.
                        strErrorMessage = loadLogFile(strPcFileName, strLogTextList, _formChild)
                        ' The temporary copy is deleted right after loading, whether or not
                        ' loading succeeded, so this loop leaves at most one upload in the
                        ' temporary folder at a time.
                        System.IO.File.Delete(strPcFileName)
                        If (strErrorMessage.Length <> 0) Then
                            _formChild.Close()
                            Exit For
                        End If

                        ' For View and Save Window
                        If (intCount = 0) Then

                            ' Set Configration
                            _formChild.Configration = ""
                            ' Only the first file's lines set the configuration text, each
                            ' followed by CRLF. So "a" and "b" give "a" & vbCrLf & "b" & vbCrLf,
                            ' unlike the PC path, which adds no trailing CRLF.
                            For Each strLogText In strLogTextList
                                _formChild.Configration = _formChild.Configration & strLogText & vbCrLf
                            Next
                        End If

                    Next

                End If
            Finally
                If frmOpenLogFile IsNot Nothing Then
                    frmOpenLogFile.Dispose()
                End If
            End Try
        End If

        ' Error Message Display.
        If strErrorMessage.Length <> 0 Then
            MsgBox(strErrorMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, Title:="FENNORIA")
        End If


    End Sub

    ' ------------------ Save Log File -----------------------
    Private Sub mnuSaveLogFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveLogFile.Click
        execSaveLogFile()
    End Sub

    ''' <summary>
    ''' Downloads one log file into strPath and returns an error string, empty on success. The
    ''' target file is created, truncating any existing one, before the command is sent. Each
    ''' protocol step runs only if the previous one returned no error. Any exception, including a
    ''' failed file create, becomes the 142 upload error message.
    ''' </summary>
    Private Function uploadLogFile(strAirFilename As String, strPath As String) As String
        Dim recByte(DATATYPE_ERROR - 1) As Byte
        Dim decodeByte(DATATYPE_ERROR - 1) As Byte
        Dim Buffer(DATATYPE_ERROR - 1) As Byte
        Dim strErrorMessage As String = ""
        Dim strResponse As String = ""
        Dim intLength As Integer
        Dim AzCommandRecv As CommAir.AZ992CommandReceive
        Dim intLogLength As UInteger
        Dim intReadLen As Integer
        Dim strBaseFilename As String
        Dim strPcFileName As String

        Try

            ' Get Log Filenames
            strBaseFilename = strAirFilename.Substring(strAirFilename.LastIndexOf("\") + 1)
            ' strPath may or may not end with a backslash; both forms give the same target path.
            If strPath.EndsWith("\") = True Then
                strPcFileName = strPath & strBaseFilename
            Else
                strPcFileName = strPath & "\" & strBaseFilename
            End If

            ' Open File.
            Using fs = New System.IO.FileStream(strPcFileName, System.IO.FileMode.Create, System.IO.FileAccess.Write)

                ' Send LOG_GET Command.
                strErrorMessage = _commAir.CmdUploadLogFile(strAirFilename, strResponse)
                If (strErrorMessage.Length = 0) Then
                    ' "000" Receive
                    strErrorMessage = _commAir.ReceiveResponseString(AzCommandRecv, recByte)
                End If

                ' Receive LOG File size
                If (strErrorMessage.Length = 0) Then
                    ' ReceiveDataLength yields the total log length and, in decodeByte, the first
                    ' part of the data already received. That part is written first and counted
                    ' against the total.
                    strErrorMessage = _commAir.ReceiveDataLength(recByte, intLogLength, decodeByte)
                End If

                ' Receive Log Data
                If (strErrorMessage.Length = 0) Then
                    ' Example: a total of 5000 with 120 bytes already in decodeByte leaves 4880 to
                    ' read. These are read in chunks no larger than the DATATYPE_ERROR-sized
                    ' buffer, subtracting the bytes actually read on each pass, until nothing
                    ' remains or ReceiveData reports an error.
                    intLength = CInt(intLogLength) - decodeByte.Length
                    fs.Write(decodeByte, 0, decodeByte.Length)
                    Do While intLength > 0
                        strErrorMessage = _commAir.ReceiveData(Buffer, Math.Min(intLength, DATATYPE_ERROR), intReadLen)
                        If strErrorMessage.Length <> 0 Then
                            Exit Do
                        End If
                        ' Write to Log File.
                        fs.Write(Buffer, 0, intReadLen)
                        intLength = intLength - intReadLen
                    Loop
                End If
            End Using
        Catch ex As Exception
            strErrorMessage = "142:Log File Upload Error."
        End Try

        ' The message is returned as is. An error from ReceiveData inside the loop leaves the
        ' bytes written so far on disk, which the Air caller deletes.
        uploadLogFile = strErrorMessage
    End Function

End Class
