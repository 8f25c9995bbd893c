''' <summary>
''' Lets the user choose the current scenario file from the names that the CommAir object reports,
''' or send it a delete command. On load, loadConfigFileList fetches and checks the name list and
''' the current name. If that fails, it shows the status, resets the link and sets _blnClose, and
''' the Activated handler then closes the form with Abort. Select and Delete close with OK when they
''' succeed. When they fail they show the status and reset, and the form stays open. The code treats
''' an empty status string from CommAir as success.
''' </summary>
Public Class frmSelectCurrentSenarioFile

    Dim _commAir As CommAir
    ''' <summary>
    ''' Set only when loading fails; the Activated handler reads it so the form closes with Abort
    ''' once it is shown.
    ''' </summary>
    Dim _blnClose As Boolean

    Public Sub New(ByVal commAir As CommAir)

        MyBase.New()
        Me.InitializeComponent()

        _commAir = commAir
        _blnClose = False

    End Sub


    Private Sub frmSelectCurrentSenarioFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        loadConfigFileList()
    End Sub


    Private Sub loadConfigFileList()
        Dim strStatus As String
        Dim strConfigFileNames As String
        Dim strCurrentConfigFileName As String
        Dim strFileName As String

        strStatus = ""
        strConfigFileNames = ""
        strCurrentConfigFileName = ""

        System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        lstSelectCurrentSenarioFile.Items.Clear()
        ' Sorting puts the names in alphabetical order whatever order they arrived in, so index 0,
        ' selected below, is the first name alphabetically.
        lstSelectCurrentSenarioFile.Sorted = True
        txtSelectCurrentSenarioFileName.Text = ""

        strStatus = _commAir.CmdGetSenarioFileNames(strConfigFileNames)

        If strStatus.Length = 0 Then
            ' The reply must have at least four characters and must start and end with "//". A
            ' reply of "////" passes these checks but yields no names.
            If strConfigFileNames.Length < 4 Then
                strStatus = "208:Illegal Receive."
            End If
        End If

        If strStatus.Length = 0 Then
            If strConfigFileNames.StartsWith("//") = False Then
                strStatus = "208:Illegal Receive."
            End If
        End If

        If strStatus.Length = 0 Then
            If strConfigFileNames.EndsWith("//") = False Then
                strStatus = "208:Illegal Receive."
            End If
        End If

        If strStatus.Length = 0 Then
            ' For "//a.cfg/b.cfg//" the split gives empty pieces plus "a.cfg" and "b.cfg"; only
            ' the non-empty pieces are added.
            For Each strFileName In strConfigFileNames.Split("/"c)
                If strFileName.Length <> 0 Then
                    lstSelectCurrentSenarioFile.Items.Add(strFileName)
                End If
            Next
        End If

        If strStatus.Length = 0 Then
            strStatus = _commAir.CmdGetCurrentSenarioFileName(strCurrentConfigFileName)
        End If

        If strStatus.Length = 0 Then
            txtSelectCurrentSenarioFileName.Text = strCurrentConfigFileName
        End If

        If strStatus.Length = 0 Then
            ' With no names there is nothing to send, so Select is disabled and the user can only
            ' delete or cancel.
            If lstSelectCurrentSenarioFile.Items.Count = 0 Then
                btnSelectCurrentSenarioFileSelect.Enabled = False
            Else
                lstSelectCurrentSenarioFile.SelectedIndex = 0
                btnSelectCurrentSenarioFileSelect.Enabled = True
            End If
        End If

        System.Windows.Forms.Cursor.Current = Cursors.Default

        If strStatus.Length <> 0 Then
            ' Clearing stops a partly filled list from staying visible after an error. The flag is
            ' set before the modal message box, so Activated can close the form afterwards.
            lstSelectCurrentSenarioFile.Items.Clear()
            _blnClose = True
            MsgBox(strStatus, MsgBoxStyle.Critical, "FENNORIA")
            _commAir.CmdReset()
        End If
    End Sub


    '*****************************************************************************
    Private Sub btnSelectCurrentConfigurationFileSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectCurrentSenarioFileSelect.Click
        execSelectCurrentConfig()
    End Sub


    Private Sub execSelectCurrentConfig()
        Dim strStatus As String
        Dim strFileName As String

        strStatus = ""
        strFileName = ""

        ' This guard stops SelectedItem from being read while nothing is selected.
        If lstSelectCurrentSenarioFile.SelectedIndices.Count <= 0 Then
            strStatus = "151:No File Selected."
        End If

        If strStatus.Length = 0 Then
            strFileName = lstSelectCurrentSenarioFile.SelectedItem.ToString
            strStatus = _commAir.CmdSelectCurrentSenarioFile(strFileName)
        End If

        ' On failure the form stays open so the user can try again or cancel.
        If strStatus.Length <> 0 Then
            MsgBox(strStatus, MsgBoxStyle.Critical, "FENNORIA")
            _commAir.CmdReset()
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub


    '*****************************************************************************
    Private Sub btnSelectCurrentConfigurationFileCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectCurrentSenarioFileCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmSelectCurrentSenarioFile_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If _blnClose = True Then
            ' Abort lets the caller tell a load failure apart from the user pressing Cancel.
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        End If
    End Sub

    Private Sub btnSelectCurrentSenarioFileDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectCurrentSenarioFileDelete.Click
        execDeleteCurrentConfig()
    End Sub

    Private Sub execDeleteCurrentConfig()
        Dim strStatus As String

        strStatus = ""
        ' No file name is passed here, so the delete does not use the list selection.
        strStatus = _commAir.CmdSelectCurrentSenarioFile_delete()
        If strStatus.Length <> 0 Then
            MsgBox(strStatus, MsgBoxStyle.Critical, "FENNORIA")
            _commAir.CmdReset()
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub
End Class
