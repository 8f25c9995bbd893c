'*****************************************************************************************
'*
'* Discriminatory comment     : Read Logger License Form
'*                            : コマンドｷｰが''HD”以降のデータをリストビューに表示する
'*****************************************************************************************
Imports System.IO
Imports System.Text

''' <summary>
''' Reads the logger license list from the connected unit through the shared CommAir object when the
''' form loads, and shows each license with its serial number in the list view. The reply must have
''' a header line of HD plus a two-digit hex count, followed by exactly three lines per entry. Any
''' failure clears the list, shows the error, resets the command link and sets _blnClose. Because
''' Load runs before the form is first activated, the Activated handler then sees the flag and
''' closes the dialog with Abort. The save button writes the listed entries, with the unit's
''' hardware serial and the current time, to a chosen text file.
''' </summary>
Public Class frmReadLoggerLicense
    Private _commAir As CommAir
    ''' <summary>
    ''' Set only when loading fails; the Activated handler reads it to close the form once it has
    ''' been shown.
    ''' </summary>
    Private _blnClose As Boolean

#Region "forms setting"
    Public Sub New(ByVal commAir As CommAir)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        _commAir = commAir
        _blnClose = False
    End Sub
#End Region

#Region "form load"
    Private Sub frmReadLoggerLicense_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loadLoggerLicense()
        lstReadLoggerLicense.Font = New Font("Courier New", 9.0!)
    End Sub

    ''' <summary>
    ''' Each check below runs only while strErrorMsg is still empty, so the first failure skips all
    ''' later steps and falls through to the shared error handling at the end.
    ''' </summary>
    Private Sub loadLoggerLicense()
        Dim blnHD4 As Boolean ' only HD command
        Dim blnOk As Boolean
        Dim i As Integer
        ' Nothing for an Integer is 0; index is read only after the HD header has been found and
        ' index has been set.
        Dim index As Integer = Nothing
        Dim intNum As Integer
        Dim lvItem As ListViewItem
        Dim strLicense As String
        Dim strSerialNo As String
        Dim strErrorMsg As String = ""
        Dim strReadString As String = ""
        Dim strReceive As String
        Dim strSplits() As String = Nothing

        intNum = 0
        lstReadLoggerLicense.Items.Clear()

        ' An empty returned string means success, and the raw reply arrives in strReadString.
        strErrorMsg = _commAir.AirConnectCmdGetLoggerLicense(strReadString)

        If strErrorMsg.Length = 0 Then
            strReceive = strReadString

            ' Splitting on CR and LF separately with empty entries removed makes CRLF, CR-only and
            ' LF-only line ends all give the same list of lines.
            strSplits = strReceive.Split(New String() {vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)

            blnHD4 = False
            For i = 0 To strSplits.Length - 1
                ' Only the first line that is exactly HD plus two characters counts as the header;
                ' any lines before it are ignored.
                If strSplits(i).StartsWith("HD") AndAlso strSplits(i).Length = 4 Then
                    blnHD4 = True
                    index = i
                    Exit For
                End If
            Next

            If blnHD4 = False Then
                strErrorMsg = "208:Illegal Receive."
            End If
        End If

        If strErrorMsg.Length = 0 Then
            ' The two characters after HD are a hex entry count, e.g. HD0A gives 10; non-hex
            ' characters make the parse fail.
            blnOk = Integer.TryParse(strSplits(index).Substring(2, 2), Globalization.NumberStyles.AllowHexSpecifier, Nothing, intNum)

            If blnOk = False Then
                strErrorMsg = "208:Illegal Receive."
            End If
        End If

        If strErrorMsg.Length = 0 Then
            ' Every entry takes three lines after the header, so HD02 needs exactly six following
            ' lines; this also keeps i + 1 in range in the loop below.
            If strSplits.Length - (index + 1) <> intNum * 3 Then
                strErrorMsg = "208:Illegal Receive."
            End If
        End If

        If strErrorMsg.Length = 0 AndAlso intNum > 0 Then
            For i = index + 1 To strSplits.Length - 1 Step 3
                ' Only the first two lines of each triple are shown; Step 3 skips the third. The
                ' license text gets an NA prefix.
                strLicense = "NA" & AsciiToString(strSplits(i))
                strSerialNo = AsciiToString(strSplits(i + 1))

                lvItem = New ListViewItem(New String() {strLicense, strSerialNo})
                lstReadLoggerLicense.Items.Add(lvItem)
            Next
        End If

        ' Clearing drops any partial list so nothing stale can be saved before the form closes.
        If strErrorMsg.Length <> 0 Then
            lstReadLoggerLicense.Items.Clear()
            _blnClose = True
            MsgBox(strErrorMsg, MsgBoxStyle.Critical, "FENNORIA")

            _commAir.CmdReset()
        End If
    End Sub
#End Region

    Private Sub btnReadLoggerLicenseSaveTextfile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReadLoggerLicenseSaveTextfile.Click
        execSaveTextfile()
    End Sub

    ''' <summary>
    ''' Nothing happens if the dialog is cancelled; errors are shown here but, unlike loading, do
    ''' not reset the command link.
    ''' </summary>
    Private Sub execSaveTextfile()
        Dim lvItem As ListViewItem
        Dim strDefaultDir As String
        Dim strErrorMsg As String
        Dim strSerialNo As String
        Dim strTextFileData As New StringBuilder("")
        Dim result As DialogResult

        strSerialNo = ""
        strErrorMsg = ""
        strDefaultDir = getDefaultDir()

        dlgSaveLicense.Title = "Save Textfile"                                  ' ダイアログヘッド名
        dlgSaveLicense.CheckPathExists = True                                   ' ファイルパスの有無をチェックする
        dlgSaveLicense.OverwritePrompt = True                                   ' 同名ファイルの上書き確認を行う
        dlgSaveLicense.Filter = "Text file (*.txt)|*.txt|All files (*.*)|*.*"   ' フィルタ
        dlgSaveLicense.InitialDirectory = strDefaultDir     ' デフォルトフォルダ

        result = dlgSaveLicense.ShowDialog()

        If result = DialogResult.OK Then
            ' The serial is fetched only after a file has been chosen; if this fails, no file is
            ' written.
            strErrorMsg = _commAir.AirConnectCmdGetHardSerialNumber(strSerialNo)

            If strErrorMsg.Length = 0 Then
                strTextFileData.Append("NETIMPRESS air Serial No.:").AppendLine(strSerialNo)
                strTextFileData.Append("Date:").AppendLine(Format(Now, "yyyy/MM/dd HH:mm:ss"))
                strTextFileData.AppendLine("License:")

                ' Each entry becomes one line indented by four spaces in the form license,serial,
                ' in list order.
                For Each lvItem In lstReadLoggerLicense.Items
                    strTextFileData.Append("    ").Append(lvItem.SubItems(0).Text).Append(",")
                    strTextFileData.AppendLine(lvItem.SubItems(1).Text)
                Next
                Try
                    System.IO.File.WriteAllText(dlgSaveLicense.FileName, strTextFileData.ToString)
                Catch ex As Exception
                    strErrorMsg = "153:File Save Error."
                End Try

                ' The chosen folder is remembered even when the write failed, since this runs
                ' after the Try block.
                setDefaultDir(Path.GetDirectoryName(dlgSaveLicense.FileName))
            End If
        End If

        If strErrorMsg.Length <> 0 Then
            MsgBox(strErrorMsg, MsgBoxStyle.Critical, "FENNORIA")
        End If

    End Sub

    Private Sub btnReadLoggerLicenseOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReadLoggerLicenseOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmReadLoggerLicense_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If _blnClose Then
            DialogResult = Windows.Forms.DialogResult.Abort
            Me.Close()
        End If
    End Sub
End Class
