''' <summary>
''' Shows the log files on the SD card as a tree and purges the ones the user checks. The tree has a
''' fixed "SD Card" root, one child per entry in the reply, and one leaf per file under each entry.
''' Loading runs on Load and again after each successful purge, so the tree shows what remains. A
''' failed load clears the tree, resets the connection and sets _blnClose, so the Activated handler
''' closes the dialog with Abort.
''' </summary>
Public Class frmPurgeLogFile
    Private _commAir As CommAir
    Private _blnClose As Boolean

    Public Sub New(ByVal commAir As CommAir)
        InitializeComponent()

        _commAir = commAir
        _blnClose = False
        ' Set once here, so every reload keeps entries and files in sorted order.
        tvPurgeLogFile.Sorted = True

    End Sub

    Private Sub frmPurgeLogFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loadLogFileList()
    End Sub


    ''' <summary>
    '''     Load the log file list
    ''' </summary>
    Private Sub loadLogFileList()
        Dim strRet As String = ""
        Dim strData As String = ""
        Dim rootNode As TreeNode
        Dim strPnts() As String
        Dim strPnt As String
        Dim strPnts2() As String
        Dim strPnt1 As String, strPnt2() As String
        Dim strItem As String
        Dim tnRoot As TreeNode
        Dim tn As TreeNode

        Cursor.Current = Cursors.WaitCursor
        rootNode = New TreeNode
        ' Image index 3 is used only by this root; entry nodes use 0 (1 when selected) and file
        ' leaves use 2.
        rootNode.ImageIndex = 3
        rootNode.SelectedImageIndex = 3
        rootNode.Text = "SD Card"
        rootNode.Expand()

        tvPurgeLogFile.Nodes.Clear()


        'Get current log file list
        strRet = _commAir.CmdGetLogFileNames(strData)

        'Parameter Check
        If strRet.Length = 0 AndAlso Not strData.EndsWith("//") Then
            strRet = "208:Illegal Receive."
        End If


        'Make Pnt Node
        If strRet.Length = 0 Then
            ' Entries are separated by ":\". Each entry is a name, then "\\", then slash-separated
            ' file names. For example, "A\\x.log/y.log/:\B\\z.log//" splits into "A\\x.log/y.log/"
            ' and "B\\z.log//".
            strPnts = strData.Split(New String() {":\"}, StringSplitOptions.RemoveEmptyEntries)
            For Each strPnt In strPnts

                strPnts2 = strPnt.Split(New String() {"\\"}, StringSplitOptions.None)

                'Parameter Check
                If strPnts2.Length = 2 Then
                    strPnt1 = strPnts2(0)
                    strPnt2 = strPnts2(1).Split(New String() {"/"}, StringSplitOptions.RemoveEmptyEntries)

                    'Make Root Node
                    tn = New TreeNode(strPnt1)
                    tn.Nodes.Clear()
                    tn.ImageIndex = 0
                    tn.SelectedImageIndex = 1


                    'Make Leaf Node
                    For Each strItem In strPnt2
                        tnRoot = New TreeNode(strItem)
                        tnRoot.ImageIndex = 2
                        tnRoot.SelectedImageIndex = 2
                        tn.Nodes.Add(tnRoot)
                    Next

                    ' Entries with no files are left out of the tree.
                    If tn.Nodes.Count > 0 Then
                        rootNode.Nodes.Add(tn)
                    End If

                    'Parameter Check
                ElseIf strPnts2.Length > 2 Then
                    strRet = "208:Illegal Receive."
                    Exit For
                End If
            Next
        End If
        Cursor.Current = Cursors.Default

        If strRet.Length <> 0 Then
            tvPurgeLogFile.Nodes.Clear()
            _blnClose = True
            MsgBox(strRet, MsgBoxStyle.Critical, "FENNORIA")
            _commAir.CmdReset()
        Else
            ' Success path: the root is added and selected.
            tvPurgeLogFile.Nodes.Add(rootNode)
            tvPurgeLogFile.SelectedNode = tvPurgeLogFile.Nodes(0)
        End If

    End Sub

    Private Sub btnPurgeLogFilePurge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurgeLogFilePurge.Click
        execPurgeLogFile()
    End Sub

    Private Sub execPurgeLogFile()
        Dim tn As TreeNode
        Dim strItem As String
        Dim strRet As String = ""

        Dim tn2 As TreeNode

        Cursor.Current = Cursors.WaitCursor
        ' If the root is checked, a single purge-all command is sent. Otherwise a checked entry is
        ' purged by its name alone. For an unchecked entry, each checked leaf is purged as
        ' "entry\file", e.g. "A\x.log". The first non-empty reply ends both loops.
        If tvPurgeLogFile.Nodes.Count > 0 Then
            If Not tvPurgeLogFile.Nodes(0).Checked Then
                For Each tn In tvPurgeLogFile.Nodes(0).Nodes
                    If tn.Checked Then
                        strItem = tn.Text
                        strRet = _commAir.CmdPurgeLogFile(strItem)
                    Else
                        For Each tn2 In tn.Nodes
                            If tn2.Checked Then
                                strItem = tn.Text & "\" & tn2.Text
                                strRet = _commAir.CmdPurgeLogFile(strItem)
                            End If
                            If strRet.Length <> 0 Then
                                Exit For
                            End If
                        Next
                    End If
                    If strRet.Length <> 0 Then
                        Exit For
                    End If
                Next
            Else
                strRet = _commAir.CmdPurgeAllLogFiles()
            End If
        End If
        Cursor.Current = Cursors.Default

        If strRet.Length <> 0 Then
            MsgBox(strRet, MsgBoxStyle.Critical, "FENNORIA")
            ' On error the tree is not reloaded. On success it is rebuilt and the dialog stays
            ' open.
            _commAir.CmdReset()
        Else
            loadLogFileList()
        End If

    End Sub

    Private Sub btnPurgeLogFileCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurgeLogFileCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmPurgeLogFile_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If _blnClose Then
            ' Abort tells the caller the log list could not be loaded.
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        End If
    End Sub


End Class
