' Lists the log files held on the connected device in a tree and returns the ones the user picks,
' for either opening or uploading; the mode changes only the captions. On Load, loadLogFileList
' asks _commAir for the file-name string and parses it into SD Card, path, folder and file levels.
' execOpenLogFile turns the selected node into one or more folder-plus-file paths in the list
' exposed by Filenames and closes with OK. If the listing fails, the form shows the error, resets
' the link and sets _blnClose, and the Activated handler then closes it with Abort.
Option Strict On
Option Explicit On

''' <summary>
''' ログファイルをオープンするためのファイル一覧フォーム。
''' </summary>
''' <remarks>
''' オープン用、アップロード用、一つのフォームを使用する。
''' 処理が一緒なはずなので。
''' </remarks>
Public Class frmOpenLogFile

    ''' <summary>
    ''' open/upload
    ''' </summary>
    Enum frmOpenLogFileMode
        OPEN
        UPLOAD
    End Enum

    ''' <summary>
    ''' 通信クラス
    ''' </summary>
    Private _commAir As CommAir

    ''' <summary>
    ''' モードレスフォームに対する処理。
    ''' モードレスフォームが最後になってるか、
    ''' 建てて最初の一回も動かない。
    ''' であれば、タイミングを捕まえてclose.
    ''' </summary>
    Private _blnClose As Boolean

    ''' <summary>
    ''' ファイル名配列
    ''' </summary>
    Private _strFilename As List(Of String)

    ''' <summary>
    ''' 選択されたファイル名配列
    ''' </summary>
    Public ReadOnly Property Filenames() As List(Of String)
        Get
            ' Returns the same list that execOpenLogFile clears and refills, so callers should
            ' read it after the dialog returns OK; it is Nothing until Load has run.
            Return _strFilename
        End Get
    End Property

    Public Sub New(ByVal commair As CommAir, ByVal mode As frmOpenLogFileMode)

        ' この呼び出しはデザイナーで必要です。
        Me.InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _commAir = commair
        ' Only a failed listing in loadLogFileList sets this True; the Activated handler then
        ' closes the form.
        _blnClose = False

        If mode = frmOpenLogFileMode.OPEN Then
            Me.Text = "Open Log File"
            Me.btnOpenLogFileOpen.Text = "Open"
        Else
            Me.Text = "Upload Log File"
            Me.btnOpenLogFileOpen.Text = "Upload"
        End If
    End Sub

    ''' <summary>
    ''' アクティブになった場合、チェック。
    ''' _blnCloseがTrueであれば、DialogResult = DialogResult.Abortとしたあと、Foamを閉じる。
    ''' </summary>
    Private Sub frmOpenLogFile_Activated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles Me.Activated

        ' The failure is found during Load but the form is closed here, once it becomes active;
        ' Abort lets the caller tell a failed listing apart from the user's Cancel.
        If _blnClose = True Then
            Me.DialogResult = DialogResult.Abort
            Me.Close()
        End If

    End Sub

    Private Sub frmOpenLogFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        loadLogFileList()
    End Sub

    Private Sub loadLogFileList()
        Dim strFile As String = ""
        Dim strErr As String = ""    'Air側ファイル保存エラー

        Cursor.Current = Cursors.WaitCursor

        _strFilename = New List(Of String)
        _strFilename.Clear()
        Me.tvOpenLogFileOne.Nodes.Clear()

        Dim answer As String

        ' node_SDCard作成
        Dim node_SDcard As New TreeNode
        node_SDcard.ImageIndex = 3
        node_SDcard.SelectedImageIndex = 3
        node_SDcard.Text = "SD Card"
        node_SDcard.Expand()

        ' ログファイル名を取得する
        answer = _commAir.CmdGetLogFileNames(strFile)

        'ファイル名がないかチェック
        If answer.Length = 0 AndAlso strFile.EndsWith("//") = False Then
            ' A reply is accepted only when the command returns an empty error string and the name
            ' list ends with "//"; otherwise it is treated as malformed and reported as error 208.
            answer = "208:Illegal Receive."
        End If

        If answer.Length = 0 Then
            'ファイル名を":\"で分割
            Dim strRoot As String = strFile
            Dim strlogFiles As String()
            strlogFiles = strRoot.Split(New String() {":\"}, StringSplitOptions.RemoveEmptyEntries)

            'フォルダ、ファイルを追加
            Dim strTmps As String()
            Dim node_logpath, node_logfolder, node_logfile As TreeNode
            Dim nodeFind As TreeNode
            Dim strFiles As String()
            Dim strlogFile As String

            ' Each entry, taken from splitting on ":\" with empty pieces dropped, is split on
            ' "\\": exactly two parts give a folder and its "/"-separated file names, a single
            ' part is skipped, and three or more abort the whole list with error 208.
            For Each strTmp As String In strlogFiles

                'Ex)strRoot1 = C:\AIR Logger\2009年07月03日 11時03分09秒
                'Ex)strRoot2 = \\2009年07月03日/2009年07月03日 11時03分10秒.log
                strTmps = strTmp.Split(New String() {"\\"}, StringSplitOptions.None)

                If strTmps.Length = 2 Then
                    Dim strRoot1 As String = strTmps(0)
                    ' The path node's key is the folder text with the three characters at
                    ' positions 14 to 16 removed, so folders that differ only there share one path
                    ' node; for example ABCDEFGHIJKLMNOPQRST becomes ABCDEFGHIJKLMNRST. A folder
                    ' text shorter than 17 characters makes Substring throw.
                    Dim strRoot2 As String = strRoot1.Substring(0, 14) & strRoot1.Substring(17)
                    strFiles = strTmps(1).Split(New String() {"/"}, StringSplitOptions.RemoveEmptyEntries)
                    'node_SDCard
                    '  |--node_logpath
                    '  |  |--node_logfolder
                    '  |  |    |-- node_logfile
                    '  |  |    |-- node_logfile
                    '  |  |--node_logfolder
                    '        |-- node_logfile
                    'folder探知
                    nodeFind = node_SDcard.Nodes.Item(strRoot2)
                    If nodeFind Is Nothing Then
                        'node_logpath
                        node_logpath = New TreeNode(strRoot2)
                        ' Name must equal strRoot2 because the Nodes.Item lookup above finds nodes
                        ' by key; without it every entry would get its own path node.
                        node_logpath.Name = strRoot2
                        node_logpath.Nodes.Clear()
                        node_logpath.ImageIndex = 0
                        node_logpath.SelectedImageIndex = 1
                        node_logpath.Expand()
                        node_SDcard.Nodes.Add(node_logpath)
                        nodeFind = node_SDcard.Nodes.Item(strRoot2)
                    End If

                    'node_logfolder
                    node_logfolder = New TreeNode(strRoot1)
                    node_logfolder.Name = strRoot1
                    node_logfolder.Nodes.Clear()
                    node_logfolder.ImageIndex = 0
                    node_logfolder.SelectedImageIndex = 1

                    For Each strlogFile In strFiles
                        node_logfile = New TreeNode(strlogFile)
                        node_logfile.Name = strlogFile
                        node_logfile.Nodes.Clear()
                        node_logfile.ImageIndex = 2
                        node_logfile.SelectedImageIndex = 2
                        node_logfolder.Nodes.Add(node_logfile)
                    Next

                    ' Folder nodes are not looked up, so an entry repeating a folder already
                    ' listed adds a second node with the same text; a folder with no file names
                    ' still gets an empty node.
                    nodeFind.Nodes.Add(node_logfolder)

                ElseIf strTmps.Length > 2 Then
                    ' Exit For stops parsing; the nodes already built stay attached only to
                    ' node_SDcard, which is never added to the tree on this path.
                    answer = "208:Illegal Receive."
                    Exit For
                End If

            Next

        End If

        If answer.Length = 0 Then
            Me.tvOpenLogFileOne.Nodes.Add(node_SDcard)
            ' The root is selected so SelectedNode is set after a successful load, and the button
            ' starts disabled because the root cannot be opened.
            Me.tvOpenLogFileOne.SelectedNode = Me.tvOpenLogFileOne.Nodes.Item(0)
            Me.btnOpenLogFileOpen.Enabled = False
        End If

        Cursor.Current = System.Windows.Forms.Cursors.Default

        ' MsgBox is modal, so CmdReset runs only after the user dismisses the error; the close
        ' itself waits for the Activated handler.
        If answer.Length <> 0 Then
            Me.tvOpenLogFileOne.Nodes.Clear()
            _blnClose = True
            MsgBox(answer, MsgBoxStyle.Critical, "FENNORIA")
            _commAir.CmdReset()
        End If
    End Sub

    ''' <summary>
    ''' オープンボタン
    ''' </summary>
    Private Sub btnOpenLogFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenLogFileOpen.Click
        execOpenLogFile()
    End Sub

    ''' <summary>
    ''' ファイルオープン実施
    ''' </summary>
    Private Sub execOpenLogFile()
        Dim strFilenameParts As String
        Dim strFilenamePartsPath As String
        Dim strFilenameFull As String
        Dim strErr As String = ""

        Dim nodeSelected As TreeNode
        Dim nodeParent As TreeNode = Nothing

        'ログファイル名を格納
        _strFilename.Clear()

        'ログファイルのノードを読み込む
        nodeSelected = Me.tvOpenLogFileOne.SelectedNode
        ' Level follows the tree built in loadLogFileList: 1 is a path node and collects every
        ' file under all its folders, 2 is a folder, 3 is a single file. Each result is folder
        ' text plus a backslash plus file name, e.g. folder X and file a.log give X\a.log; the
        ' path node's own text is never used.
        Select Case nodeSelected.Level
            Case 1  'ログファイル
                For Each nodeFolder As TreeNode In nodeSelected.Nodes
                    'ノードからファイル名を取り出す
                    '  |--node_logfolder
                    strFilenameParts = nodeFolder.Text

                    'ログファイル格納
                    For Each nodeChild As TreeNode In nodeFolder.Nodes
                        'ノードからファイル名を取り出す
                        '  |    |-- node_logfile
                        '  |    |-- node_logfile
                        strFilenamePartsPath = nodeChild.Text

                        'パス名+ファイル名を再生する
                        strFilenameFull = strFilenameParts & "\" & strFilenamePartsPath

                        'ログファイル格納
                        _strFilename.Add(strFilenameFull)
                    Next

                Next

            Case 2  'パス名
                'ノードからファイル名を取り出す
                '  |--node_logfolder
                strFilenameParts = nodeSelected.Text

                'ログファイル格納
                For Each nodeChild As TreeNode In nodeSelected.Nodes
                    'ノードからファイル名を取り出す
                    '  |    |-- node_logfile
                    '  |    |-- node_logfile
                    strFilenamePartsPath = nodeChild.Text

                    'パス名+ファイル名を再生する
                    strFilenameFull = strFilenameParts & "\" & strFilenamePartsPath

                    'ログファイル格納
                    _strFilename.Add(strFilenameFull)
                Next

            Case 3  'ファイル名
                'ノードからファイル名を取り出す
                '  |    |-- node_logfile
                '  |    |-- node_logfile
                strFilenameParts = nodeSelected.Parent.Text
                strFilenamePartsPath = nodeSelected.Text

                'パス名+ファイル名を再生する
                strFilenameFull = strFilenameParts & "\" & strFilenamePartsPath

                'ログファイル格納
                _strFilename.Add(strFilenameFull)

            Case Else   'SD Cardノード
                strErr = "151:No File Selected."
        End Select

        ' OK is returned even if a path or folder node yielded no files, leaving Filenames empty;
        ' on error the dialog stays open for another choice.
        If strErr.Length = 0 Then
            'チェックは戻りのFilenameでせよ！
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Else
            MsgBox(strErr, MsgBoxStyle.Critical, "FENNORIA")
        End If
    End Sub

    ''' <summary>
    ''' キャンセルボタン
    ''' </summary>
    Private Sub btnOpenLogFileCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpenLogFileCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub tvOpenLogFileOne_NodeMouseClick( _
        ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) _
        Handles tvOpenLogFileOne.NodeMouseClick
        'SD Card 名をクリック時、open/upload buttonを無効に
        If e.Node.Level = 0 Then
            ' Only mouse clicks update the button, so a root node reached with the keyboard leaves
            ' it as it was; execOpenLogFile still rejects the root with error 151.
            Me.btnOpenLogFileOpen.Enabled = False
        Else
            Me.btnOpenLogFileOpen.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' ダブルクリック時にもオープンする
    ''' </summary>
    Private Sub tvOpenLogFileOne_NodeMouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvOpenLogFileOne.NodeMouseDoubleClick
        ' Double-click ignores the button's enabled state and goes straight to execOpenLogFile,
        ' which applies the same level checks.
        execOpenLogFile()
    End Sub
End Class
