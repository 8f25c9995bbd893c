'*****************************************************************************************
'*
'* Discriminatory comment     : Save Configuration File Form
'*
'*****************************************************************************************
Imports System.IO

''' <summary>
''' Lets the user pick or type a configuration file name and stores the current logging
''' configuration on the connected unit under that name through the shared CommAir object. On load,
''' the unit's existing file names are fetched and listed. A malformed reply shows an error, resets
''' the command link and sets _blnClose, so the Activated handler closes the form with Abort. Saving
''' forces a .LSS extension, asks before overwriting a listed name, then runs a fixed command
''' sequence and closes with OK only when every step succeeded. The Save button is enabled only
''' while the name box is non-empty.
''' </summary>
Public Class frmSaveConfigurationFile
    Private _blnClose As Boolean
    Private _loggingConf As LoggingConfiguration
    Private _commAir As CommAir

#Region "forms setting"

    Public Sub New(ByVal commAir As CommAir, ByVal loggingConf As LoggingConfiguration)
        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _commAir = commAir
        _loggingConf = loggingConf
        _blnClose = False

    End Sub

#End Region

#Region "form activated"
    Private Sub frmSaveConfigurationFile_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If _blnClose Then
            Me.DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        End If
    End Sub
#End Region

#Region "form load"
    Private Sub frmSaveConfigurationFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loadConfigFileList()

        txtSaveConfigurationFileName.Text = ""
        ' Save starts disabled; the TextChanged handler enables it once a name is entered.
        btnSaveConfigurationFileSave.Enabled = False

    End Sub

    Private Sub loadConfigFileList()
        Dim strName As String
        Dim strTemp As String
        Dim strError As String = ""

        strTemp = ""

        Cursor.Current = Cursors.WaitCursor

        lstSaveConfigurationFile.Items.Clear()
        ' Sorted keeps the list alphabetical whatever order the unit sends names in.
        lstSaveConfigurationFile.Sorted = True

        strError = _commAir.CmdGetConfigurationFileNames(strTemp)
        ' A valid reply has at least four characters and starts and ends with //. For example,
        ' //A.LSS/B.LSS// lists A.LSS and B.LSS, and //// gives an empty list.
        If strError.Length = 0 AndAlso strTemp.Length < 4 Then
            strError = "208:Illegal Receive."
        End If

        If strError.Length = 0 AndAlso strTemp.StartsWith("//") = False Then
            strError = "208:Illegal Receive."
        End If

        If strError.Length = 0 AndAlso strTemp.EndsWith("//") = False Then
            strError = "208:Illegal Receive."
        End If

        If strError.Length = 0 Then
            For Each strName In strTemp.Split("/"c)
                ' Splitting leaves empty pieces around each double slash; a non-zero Length
                ' converts to True, so only non-empty names are added.
                If strName.Length Then
                    lstSaveConfigurationFile.Items.Add(strName)
                End If
            Next
        End If

        ' Restored before any message box, so the wait cursor is not left showing during the error
        ' prompt.
        Cursor.Current = Cursors.Default

        If strError.Length <> 0 Then
            lstSaveConfigurationFile.Items.Clear()
            _blnClose = True
            MsgBox(strError, MsgBoxStyle.Critical, "FENNORIA")
            _commAir.CmdReset()
        End If
    End Sub
#End Region

    Private Sub btnSaveConfigurationFileSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveConfigurationFileSave.Click
        execSave()
    End Sub

    Private Sub execSave()
        Dim obj As Object
        Dim strFileData As String
        Dim strFileName As String
        Dim strItem As String
        Dim strError As String = ""
        ' Defaults to Yes, so a name not already in the list is saved without asking.
        Dim msgbox_result As MsgBoxResult = MsgBoxResult.Yes
        Dim response As CommAir.AZ992CommandReceive = Nothing

        strFileData = ""

        strFileName = txtSaveConfigurationFileName.Text
        ' The check ignores case, so conf becomes conf.LSS while conf.lss is kept as typed. Update
        ' repaints the box before any prompt appears.
        If strFileName.ToUpper.EndsWith(".LSS") = False Then
            strFileName = strFileName & ".LSS"
            txtSaveConfigurationFileName.Text = strFileName
            Me.Update()
        End If

        For Each obj In lstSaveConfigurationFile.Items
            strItem = lstSaveConfigurationFile.GetItemText(obj)
            strItem = strItem.ToUpper

            ' Names are compared in upper case, so a.lss matches a listed A.LSS.
            If strItem = strFileName.ToUpper Then
                msgbox_result = MsgBox("Over Write ?", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "FENNORIA")
                Exit For
            End If
        Next

        If msgbox_result = MsgBoxResult.Yes Then
            ' Each step runs only if every earlier one returned an empty error string. The order
            ' is the download command with the name and current time, then DAT, the configuration
            ' text's character count, the text itself, and finally the unit's ACK or ERR reply.
            strError = _commAir.CmdDownloadFile(strFileName, Now)

            If strError.Length = 0 Then
                strFileData = _loggingConf.getLoggingConfigurationString()
                strError = _commAir.SendData("DAT")
            End If

            If strError.Length = 0 Then
                strError = _commAir.SendData(strFileData.Length)
            End If

            If strError.Length = 0 Then
                strError = _commAir.SendData(strFileData)
            End If

            If strError.Length = 0 Then
                strError = _commAir.ReceiveACKorERR(response)
            End If

        End If

        ' On any failure the link is reset and the form stays open for another try.
        If strError.Length <> 0 Then
            MsgBox(strError, MsgBoxStyle.Critical, "FENNORIA")
            _commAir.CmdReset()
        Else
            ' If the user declined the overwrite, nothing was sent and the form simply stays open.
            If msgbox_result = MsgBoxResult.Yes Then
                setConfigurationFileName(strFileName)
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Sub btnSaveConfigurationFileCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveConfigurationFileCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lstSaveConfigurationFile_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSaveConfigurationFile.DoubleClick
        If lstSaveConfigurationFile.SelectedIndex >= 0 Then
            ' Setting the text raises TextChanged, which enables Save.
            txtSaveConfigurationFileName.Text = lstSaveConfigurationFile.GetItemText(lstSaveConfigurationFile.SelectedItem)
        End If
    End Sub

    Private Sub txtSaveConfigurationFileName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSaveConfigurationFileName.TextChanged
        If txtSaveConfigurationFileName.Text.Length = 0 Then
            btnSaveConfigurationFileSave.Enabled = False
        Else
            btnSaveConfigurationFileSave.Enabled = True
        End If
    End Sub


End Class
