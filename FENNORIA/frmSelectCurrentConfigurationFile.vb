''' <summary>
''' Lets the user choose the active configuration file from the list stored on the instrument.
''' </summary>
Public Class frmSelectCurrentConfigurationFile

#Region "Property Declarations"
    Private _commAir As CommAir
    Private _blnClose As Boolean
#End Region

#Region "Constructor"
    Public Sub New(ByVal commAir As CommAir)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _commAir = commAir
        ' Set only when loading fails. The Activated handler then closes the form with Abort, so
        ' the caller can tell a load failure from a user cancel.
        _blnClose = False

    End Sub
#End Region

#Region "Event Handlers"
    Private Sub frmSelectCurrentConfigurationFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loadConfigFileList()
    End Sub

    Private Sub btnSelectCurrentConfigurationFileSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectCurrentConfigurationFileSelect.Click
        execSelectCurrentConfig()
    End Sub

    Private Sub btnSelectCurrentConfigurationFileCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectCurrentConfigurationFileCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    Private Sub frmSelectCurrentConfigurationFile_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' If the _blnClose flag is set then the user control has forced
        ' a close. Set the dialog result to Abort and close the form.
        If _blnClose = True Then
            ' Abort marks a load failure, while the Cancel button returns Cancel.
            DialogResult = Windows.Forms.DialogResult.Abort
            Close()
        End If
    End Sub

#End Region

    Private Sub loadConfigFileList()
        Dim errorList As String
        Dim stringConfigurationFileNames As String
        Dim items As String()
        Dim item As String
        Dim stringCurrentConfigurationFileName As String

        ' Initialize variables
        errorList = ""
        stringConfigurationFileNames = ""
        stringCurrentConfigurationFileName = ""

        ' Set the cursor to a wait cursor
        Cursor.Current = Cursors.WaitCursor

        ' Clear the list box
        lstSelectCurrentConfigurationFile.Items.Clear()
        ' Set the list to sorted and clear the current configuration file text box
        lstSelectCurrentConfigurationFile.Sorted = True
        txtSelectCurrentConfigurationFileName.Text = ""

        ' Get the list of available configuration files
        errorList = _commAir.CmdGetConfigurationFileNames(stringConfigurationFileNames)

        ' If no error occurred and the returned string is too short set a 208 Illegal Receive error
        If errorList.Length = 0 Then
            ' Both marker checks below could pass on "//" or "///" because the leading and
            ' trailing markers would overlap, so at least four characters are required first.
            If stringConfigurationFileNames.Length < 4 Then
                errorList = "208:Illegal Receive."
            End If
        End If

        ' Check that the string begins with //
        If errorList.Length = 0 Then
            If stringConfigurationFileNames.StartsWith("//") = False Then
                errorList = "208:Illegal Receive."
            End If
        End If

        ' Check that the string ends with //
        If errorList.Length = 0 Then
            If stringConfigurationFileNames.EndsWith("//") = False Then
                errorList = "208:Illegal Receive."
            End If
        End If

        If errorList.Length = 0 Then
            ' For example, "//A.cfg/B.cfg//" splits into "", "", "A.cfg", "B.cfg", "", "". The
            ' empty pieces come from the markers and are skipped. Because the list is sorted, the
            ' box shows names alphabetically, not in device order.
            items = stringConfigurationFileNames.Split("/"c)
            For Each item In items
                If item.Length = 0 Then
                Else
                    ' Add the configuration file name to the list box
                    lstSelectCurrentConfigurationFile.Items.Add(item)
                End If
            Next
        End If

        ' Get the current configuration file
        If errorList.Length = 0 Then
            ' Asked only after the list parsed cleanly. An error here still discards the list.
            errorList = _commAir.CmdGetCurrentConfigurationFileName(stringCurrentConfigurationFileName)
        End If

        ' Set the current config file text box to the current config file
        If errorList.Length = 0 Then
            txtSelectCurrentConfigurationFileName.Text = stringCurrentConfigurationFileName
        End If

        ' Display the list box of available configuration files
        If errorList.Length = 0 Then
            ' If the returned list was empty disable the select button
            If lstSelectCurrentConfigurationFile.Items.Count = 0 Then
                ' Disable the select button
                btnSelectCurrentConfigurationFileSelect.Enabled = False
            Else
                ' Select the first item in the list box
                lstSelectCurrentConfigurationFile.SelectedIndex = 0
                ' If the returned list was not empty enable the select button
                btnSelectCurrentConfigurationFileSelect.Enabled = True
            End If
        End If

        ' Restore the cursor
        Cursor.Current = Cursors.Default

        ' Any failure leaves the list empty, even if names were already added. The select button
        ' keeps whatever state it had.
        If errorList.Length <> 0 Then
            ' Clear the list box
            lstSelectCurrentConfigurationFile.Items.Clear()
            ' Set the close flag in case the user attempts to activate this form
            _blnClose = True
            ' Display the errors
            MsgBox(errorList, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "FENNORIA")
            ' Reset the instrument to clear the receive data buffer command
            _commAir.CmdReset()
            ' Exit the function
            Exit Sub
        End If

    End Sub

    Private Sub execSelectCurrentConfig()
        Dim stringSelectedItem As String
        Dim errorList As String

        ' Initialize variables
        errorList = ""

        ' Check that a file is selected
        If lstSelectCurrentConfigurationFile.SelectedIndices.Count <= 0 Then
            ' An empty errorList means success throughout this form. Any non-empty text is shown
            ' as the error and triggers a reset.
            errorList = "151:No File Selected."
        End If

        ' Select the chosen configuration file
        If errorList.Length = 0 Then
            ' Get the selected item
            stringSelectedItem = lstSelectCurrentConfigurationFile.SelectedItem.ToString
            ' Make the selected configuration file the current one
            errorList = _commAir.CmdSelectCurrentConfigurationFile(stringSelectedItem)
        End If

        ' Failure keeps the dialog open so the user can pick again. The instrument is reset after
        ' the message is shown. Only success closes with OK.
        If errorList.Length <> 0 Then
            ' Display the errors
            MsgBox(errorList, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "FENNORIA")
            ' Reset the instrument to clear the receive data buffer command
            _commAir.CmdReset()
            ' Exit the function
            Exit Sub
        Else
            ' If successful set a DialogResult of OK and close the window
            DialogResult = Windows.Forms.DialogResult.OK
            Close()
        End If

    End Sub

End Class
