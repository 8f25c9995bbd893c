''' <summary>
''' Shows the configuration file names reported by the CommAir connection in a sorted list and lets
''' the user purge the selected ones. The list is filled during Load. If the reply is an error or
''' malformed, the list is cleared, the error is shown and the connection is reset. _blnClose is
''' then set, so the Activated handler closes the dialog with Abort. Purge sends one purge command
''' per selected name and stops at the first error; if every command succeeds, the dialog closes
''' with OK.
''' </summary>
Public Class frmPurgeConfigurationFile
    Private _commAir As CommAir
    ''' <summary>
    ''' Set only by loadConfigFileList on failure. Load runs before the form is shown, so closing is
    ''' left to the Activated handler, which reads this flag.
    ''' </summary>
    Private _blnClose As Boolean

    Public Sub New(ByVal commAir As CommAir)
        InitializeComponent()

        _commAir = commAir
        _blnClose = False

    End Sub

    Private Sub frmPurgeConfigurationFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loadConfigFileList()
        ' Starting with no selection keeps Purge disabled until the user picks an item.
        lstPurgeConfigurationFile.SelectedIndex = -1
        btnPurgeConfigurationFilePurge.Enabled = False
    End Sub


    ''' <summary>
    '''     Load the configuration file list
    ''' </summary>
    Private Sub loadConfigFileList()
        Dim strAr() As String
        Dim strItem As String
        Dim strRet As String = ""
        Dim strData As String = ""


        Cursor.Current = Cursors.WaitCursor
        lstPurgeConfigurationFile.Items.Clear()
        lstPurgeConfigurationFile.Sorted = True

        ' An empty return string means success; the names come back through strData as one
        ' slash-delimited string.
        strRet = _commAir.CmdGetConfigurationFileNames(strData)

        'Parameter Check
        If strRet.Length = 0 AndAlso strData.Length < 4 Then
            strRet = "208:Illegal Receive."
        End If
        If strRet.Length = 0 AndAlso Not strData.StartsWith("//") Then
            strRet = "208:Illegal Receive."
        End If
        If strRet.Length = 0 AndAlso Not strData.EndsWith("//") Then
            strRet = "208:Illegal Receive."
        End If

        'Make FileList
        If strRet.Length = 0 Then
            ' Splitting "//a.cfg/b.cfg//" on "/" yields empty strings between adjacent slashes;
            ' the length check drops them, leaving "a.cfg" and "b.cfg".
            strAr = strData.Split(CType("/", Char))
            For Each strItem In strAr
                If strItem.Length <> 0 Then
                    lstPurgeConfigurationFile.Items.Add(CObj(strItem))
                End If
            Next
        End If
        Cursor.Current = Cursors.Default

        If strRet.Length <> 0 Then
            lstPurgeConfigurationFile.Items.Clear()
            _blnClose = True
            MsgBox(strRet, MsgBoxStyle.Critical, "FENNORIA")
            _commAir.CmdReset()
        End If

    End Sub

    Private Sub btnPurgeConfigurationFilePurge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurgeConfigurationFilePurge.Click
        execPurge()
    End Sub

    Private Sub execPurge()
        Dim strItem As String
        Dim strRet As String = ""


        If strRet.Length = 0 Then
            ' Names are purged one at a time. The first non-empty reply ends the loop, so later
            ' names are not tried and earlier purges stay done.
            For Each strItem In lstPurgeConfigurationFile.SelectedItems
                strRet = _commAir.CmdPurgeFile(strItem)
                If strRet.Length <> 0 Then
                    Exit For
                End If
            Next
        End If

        If strRet.Length <> 0 Then
            MsgBox(strRet, MsgBoxStyle.Critical, "FENNORIA")
            ' After a failure the dialog stays open so the user can retry; only full success
            ' closes it with OK.
            _commAir.CmdReset()
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub btnPurgeConfigurationFileCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurgeConfigurationFileCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmPurgeConfigurationFile_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If _blnClose Then
            ' Abort tells the caller the list could not be loaded, as distinct from a user Cancel.
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        End If
    End Sub

    Private Sub lstPurgeConfigurationFile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstPurgeConfigurationFile.SelectedIndexChanged
        If lstPurgeConfigurationFile.SelectedIndices.Count > 0 Then
            btnPurgeConfigurationFilePurge.Enabled = True
        Else
            btnPurgeConfigurationFilePurge.Enabled = False
        End If
    End Sub

End Class
