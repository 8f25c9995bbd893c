Public Class frmLoadConfigurationFile

    '-------------------------------------------------------------------------------
    'Private Member variables
    '-------------------------------------------------------------------------------
    Private _commAir As CommAir
    Private _loggingConf As LoggingConfiguration
    Private _blnClose As Boolean


    '-------------------------------------------------------------------------------
    'Constructor: Initialize member variables and component
    'Input: Member variables
    '-------------------------------------------------------------------------------
    Public Sub New(ByVal commAir As CommAir, ByVal loggingConf As LoggingConfiguration)
        ' Initialize component.
        InitializeComponent()

        ' Initialize member variables.
        _commAir = commAir
        _loggingConf = loggingConf
        _blnClose = False

    End Sub


    '-------------------------------------------------------------------------------
    'Form Activated: Close the form if _blnClose is true
    '-------------------------------------------------------------------------------
    Private Sub frmLoadConfigurationFile_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated

        ' Load runs before the form is shown, so a failed file list only sets _blnClose there, and
        ' the form is closed here once it first activates.
        If _blnClose Then
            ' Abort lets the caller tell a failed file list apart from the user pressing Cancel.
            Me.DialogResult = DialogResult.Abort
            Me.Close()
        End If
    End Sub


    '-------------------------------------------------------------------------------
    'Form loads: Load the configuration file list.
    '-------------------------------------------------------------------------------
    Private Sub frmLoadConfigurationFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        loadConfigFileList()
    End Sub

    '-------------------------------------------------------------------------------
    'Load Configuration List:
    '   Get a list of file names and load into list box.
    '   Select the first item.
    '   Enable the load button if there is one or more file names.
    'Display: List box item.  Load button status.
    '-------------------------------------------------------------------------------
    Private Sub loadConfigFileList()
        Dim strStatus As String
        Dim strFileLst As String
        Dim strFile As String

        ' Reset strings
        strStatus = ""
        strFileLst = ""

        ' Display wait cursor.
        Cursor.Current = Cursors.WaitCursor

        ' Clear the list and set Sort to true.
        lstLoadConfigurationFile.Items.Clear()
        ' With Sorted on, files appear in alphabetical order rather than the order the device sent
        ' them, and index 0 is the first name alphabetically.
        lstLoadConfigurationFile.Sorted = True

        ' Get a list of config file names.
        strStatus = _commAir.CmdGetConfigurationFileNames(strFileLst)

        ' Check length of return value and string.
        'Must have at least 4 characters. Two forward slashes on each end.
        If strStatus.Length = 0 AndAlso strFileLst.Length < 4 Then
            ' A valid reply starts and ends with "//", so anything under 4 characters cannot be
            ' valid. "////" passes every check but yields no file names.
            strStatus = "208:Illegal Receive."
        End If

        ' Check for 2 forward slashes at both ends.
        If strStatus.Length = 0 AndAlso Not strFileLst.StartsWith("//") Then
            strStatus = "208:Illegal Receive."
        End If
        ' Each check runs only while strStatus is still empty, so the first failure's message is
        ' the one kept.
        If strStatus.Length = 0 AndAlso Not strFileLst.EndsWith("//") Then
            strStatus = "208:Illegal Receive."
        End If

        If strStatus.Length = 0 Then
            ' Break up the string into a list of file names
            For Each strFile In strFileLst.Split("/"c)
                ' Splitting on "/" gives empty pieces at both ends and between doubled slashes.
                ' For example, "//A//B//" adds only A and B.
                If strFile.Length <> 0 Then
                    lstLoadConfigurationFile.Items.Add(strFile)
                End If
            Next strFile
        End If

        ' Don't highlight an item
        ' and disable the load button if the File List is empty. 
        If strStatus.Length = 0 Then
            ' An empty list is not an error. The dialog stays open with Load disabled, so only
            ' Cancel can close it.
            If lstLoadConfigurationFile.Items.Count = 0 Then
                btnLoadConfigurationFileLoad.Enabled = False

                'Else, highlight top item 
                'and enable the load button if the File List has 1 or more files.
            Else
                lstLoadConfigurationFile.SelectedIndex = 0
                btnLoadConfigurationFileLoad.Enabled = True
            End If
        End If

        ' Set cursor to default.
        Cursor.Current = Cursors.Default

        ' The message box appears before the form is shown. The device is reset, and Activated
        ' then closes the form with Abort.
        If strStatus.Length <> 0 Then

            ' Clear the list.
            lstLoadConfigurationFile.Items.Clear()

            ' Set flag.
            _blnClose = True

            ' Display status message in place of Form.
            MsgBox(strStatus, MsgBoxStyle.Critical, "FENNORIA")

            ' Reset FENNORIA
            _commAir.CmdReset()
        End If
    End Sub

    '-------------------------------------------------------------------------------
    'Load Button pressed: Call execLoadConfig()
    '-------------------------------------------------------------------------------
    Private Sub btnLoadConfigurationFileLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadConfigurationFileLoad.Click
        execLoadConfig()
    End Sub

    '-------------------------------------------------------------------------------
    'Execute Load Configuration
    '   Download Contents of File        Input: None.  Output: String of query results.
    '   Set Configuration From String    Input: the above string.  Output: None.
    '   Update Controls                  Input: None. Output: None.
    'Display:   Error message on errors.
    '   Cursor will revert to arrow icon if there are no errors because Form will close.
    '   Cursor will change back to arrow icon in form closing if there are errors.
    '-------------------------------------------------------------------------------
    Private Sub execLoadConfig()
        ' Declarations
        Dim strStatus As String
        Dim abData() As Byte
        Dim abCheckSum() As Byte
        Dim nChars As Integer
        Dim nFileLen As UInt32
        Dim nI As Integer
        Dim objItem As Object
        Dim strFile As String
        Dim strBuffer As String
        Dim sbQueryText As New System.Text.StringBuilder("")
        Dim cmdResp As CommAir.AZ992CommandReceive

        ' Initialize string builder and strings.
        strStatus = ""
        strBuffer = ""

        ' Initialize array sizes.
        ReDim abData(0 To 8191)
        ReDim abCheckSum(0 To 8191)

        ' Get Filename from Listbox.
        objItem = lstLoadConfigurationFile.SelectedItem
        ' The Load button is enabled only when the list has items, so a selection is present here.
        strFile = lstLoadConfigurationFile.GetItemText(objItem)

        ' Transmit command to upload file.
        strStatus = _commAir.CmdUploadFile(strFile)

        ' Receive but don't display response string and checksum string.
        If strStatus.Length = 0 Then
            ' The response is read into abData before the data length is read, and abData is then
            ' passed to ReceiveDataLength.
            strStatus = _commAir.ReceiveResponseString(cmdResp, abData)
        End If

        ' Receive data length.
        If strStatus.Length = 0 Then
            strStatus = _commAir.ReceiveDataLength(abData, nFileLen, abCheckSum)
        End If

        ' Call function to download file.
        If strStatus.Length = 0 Then

            ' Initialize byte counter.
            nI = CInt(nFileLen) - abCheckSum.Length
            sbQueryText.Append(System.Text.Encoding.Default.GetString(abCheckSum))

            ' Receive data, length, and append to string builder object.
            Do While nI > 0
                ' Each read asks for at most 8192 characters. nChars is the count actually
                ' received, and that is what is taken off the remainder.
                strStatus = _commAir.ReceiveData(strBuffer, Math.Min(nI, 8192), nChars)
                If strStatus.Length <> 0 Then Exit Do
                sbQueryText.Append(strBuffer)
                nI -= nChars
            Loop
        End If

        ' Call function to set configuration from string.
        If strStatus.Length = 0 Then

            ' Call function and pass string builder query results. As Load From PC does, the text
            ' is parsed into a separate configuration first, so a bad file leaves the current one.
            Dim confRead As New LoggingConfiguration()
            strStatus = confRead.setLoggingConfigurationFromString(sbQueryText.ToString)
            If strStatus.Length = 0 Then _loggingConf.load(confRead)
        End If

        ' Display status message.
        If strStatus.Length <> 0 Then

            ' Display status message.
            MsgBox(strStatus, MsgBoxStyle.Critical, "FENNORIA")

            ' Reset FENNORIA.
            _commAir.CmdReset()

            ' No errors. Set Config File Name and close form.
        Else

            'This is the last known config file loaded.
            'This name is displayed in the GUI form Title Bar.
            FENNORIA_Shared.setConfigurationFileName(strFile)
            ' The file name is recorded only after the configuration is applied without error, and
            ' OK tells the caller it is now in use.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub

    '-------------------------------------------------------------------------------
    'Cancel button is pressed: Close the form. 
    'Cursor will revert to arrow icon.
    '-------------------------------------------------------------------------------
    Private Sub btnLoadConfigurationFileCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadConfigurationFileCancel.Click
        ' Close the form.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class
