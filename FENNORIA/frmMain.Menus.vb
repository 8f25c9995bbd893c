' Menu handlers for the main MDI form: each menu Click handler only forwards to an exec routine,
' which shows a dialog, works with local files or talks to the connected unit through _commAir.
' Most routines collect failures in an errMsg string, run each later step only while it is still
' empty, and finally show any message in a critical box, usually followed by a reset call on
' _commAir. Shared form state ties them together: _commState decides whether device transfers open
' a temporary connection, _loggingConf holds the configuration that dialogs edit in place, and
' _labelConfigFilename and _labelSenarioFilename are shown through showVersionLabel. The last
' folder used is remembered through getDefaultDir and setDefaultDir, so each file dialog opens
' there.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Private Member "

#End Region

#Region " File Menu "

    ''' <summary>
    ''' Writes the log of the active MDI child to a CSV file: its configuration string, the view
    ''' filter header when that view has filtering on, a fixed column header, then one line per log
    ''' entry. It needs at least one open MDI child.
    ''' </summary>
    Private Sub execSaveLogFile()
        Dim dialogresult As DialogResult
        Dim viewForm As frmLogView
        Dim initialDir As String
        Dim i As Int32
        Dim errMsg As String

        errMsg = ""

        ' With no child windows there is nothing to save, so no dialog is shown and the error
        ' message is reported instead.
        If Me.MdiChildren.Length <= 0 Then
            errMsg = "150:No Window."
        End If

        If errMsg.Length = 0 Then
            Try
                initialDir = getDefaultDir()

                dlgFileSave.Title = "Save Log File To PC"
                dlgFileSave.CheckPathExists = True
                dlgFileSave.OverwritePrompt = True
                dlgFileSave.Filter = "Log File (*.CSV)|*.CSV|All Files (*.*)|*.*"
                dlgFileSave.InitialDirectory = initialDir
                dlgFileSave.FileName = ""

                dialogresult = dlgFileSave.ShowDialog()

                If dialogresult = Windows.Forms.DialogResult.OK Then
                    ' The active child is assigned to a frmLogView variable, so any failure here
                    ' or in the writing below is caught and reported as a file save error.
                    viewForm = Me.ActiveMdiChild

                    Using writer As New System.IO.StreamWriter(dlgFileSave.FileName)
                        writer.WriteLine(viewForm.Configration)

                        ' The header block is therefore two or three lines long, depending on
                        ' whether the view filter is enabled for this window.
                        If viewForm.ViewFilterEnable Then
                            writer.WriteLine(_viewFilter.getViewFilterHeaderString())
                        End If

                        writer.WriteLine("Time,Ch,Type,ID,T/R,DLC,D0,D1,D2,D3,D4,D5,D6,D7,st,")
                        ' An empty log (LogLineCount = 0) still produces a file holding only the
                        ' header lines.
                        For i = 0 To viewForm.LogLineCount - 1
                            writer.WriteLine(viewForm.getLogData(i))
                        Next
                    End Using

                    ' The window title becomes the saved path, so the window shows which file its
                    ' contents were saved to.
                    viewForm.WindowTitle = dlgFileSave.FileName

                    ' The folder is remembered only when the file was written without an
                    ' exception, because an exception skips this line.
                    setDefaultDir(System.IO.Path.GetDirectoryName(dlgFileSave.FileName))
                End If
            Catch ex As Exception
                ' Any exception in the dialog setup, the write or the retitling is reported with
                ' this single message.
                errMsg = "153:File Save Error."
            End Try
        End If

        If errMsg.Length <> 0 Then
            MsgBox(errMsg, MsgBoxStyle.Critical, "FENNORIA")
        End If
    End Sub


    Private Sub mnuUploadLogFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUploadLogFiles.Click
        execUploadLogFiles()
    End Sub

    ''' <summary>
    ''' Copies log files from the unit to a PC folder. Each selected file is uploaded to a temporary
    ''' path, loaded into a hidden log view, then written out as CSV. All selected files are merged
    ''' into one destination file that takes the first file's name.
    ''' </summary>
    Private Sub execUploadLogFiles()
        Dim errMsg As String
        Dim filelist As List(Of String)
        Dim maxStorageSize As Integer
        Dim dialogresult As DialogResult
        Dim msgboxresult As MsgBoxResult
        Dim destFilename As String
        Dim tmpFilename As String
        Dim initialDir As String
        Dim i As Int32
        Dim j As Int32
        Dim line As String
        Dim appendMode As Boolean
        Dim viewForm As frmLogView
        Dim filename As String
        Dim overwriteName As String

        errMsg = ""
        filename = ""
        overwriteName = ""
        filelist = Nothing

        ' getSize is divided by 1024*1024 to give MiB, and assigning that Double to an Integer
        ' rounds it, e.g. 3,670,016 bytes / 1,048,576 = 3.5, which becomes 4 under banker's
        ' rounding.
        maxStorageSize = _folderSize.getSize() / (1024 * 1024)

        ' Storage counts as full only when the rounded size is strictly greater than the limit, so
        ' a size equal to the limit still allows the upload.
        If maxStorageSize > getMaxStorageSize() Then
            errMsg = "154:Storage Full."
        End If

        If errMsg.Length = 0 Then
            ' The dialog gets _commAir so it can list the files on the unit. It is opened in
            ' UPLOAD mode and returns the chosen names in Filenames.
            Using dlg As New frmOpenLogFile(_commAir, frmOpenLogFile.frmOpenLogFileMode.UPLOAD)
                dialogresult = dlg.ShowDialog(Me)

                If dialogresult = Windows.Forms.DialogResult.OK Then
                    If dlg.Filenames.Count > 0 Then
                        initialDir = getDefaultDir()

                        dlgFolderSelect.RootFolder = System.Environment.SpecialFolder.Desktop

                        dlgFolderSelect.SelectedPath = initialDir
                        dlgFolderSelect.ShowNewFolderButton = True

                        dialogresult = dlgFolderSelect.ShowDialog(Me)

                        If dialogresult = Windows.Forms.DialogResult.OK Then
                            tmpFilename = dlg.Filenames(0)
                            ' Keeps only the text after the last backslash, e.g. "LOG\A001.CSV"
                            ' gives "A001.CSV". A name with no backslash gives LastIndexOf = -1,
                            ' so the substring starts at 0 and the whole name is kept.
                            destFilename = tmpFilename.Substring(tmpFilename.LastIndexOf("\") + 1)
                            overwriteName = dlgFolderSelect.SelectedPath & "\" & destFilename

                            ' Only the first selected file's name is checked, because the later
                            ' files are appended to that same destination file rather than written
                            ' under their own names.
                            If System.IO.File.Exists(overwriteName) Then
                                Dim attrb As System.IO.FileAttributes
                                attrb = System.IO.File.GetAttributes(overwriteName)
                                ' A read-only or hidden destination is refused without asking the
                                ' user; msgboxresult is set to No so the upload loop below cannot
                                ' start.
                                If (attrb And System.IO.FileAttributes.ReadOnly) = System.IO.FileAttributes.ReadOnly OrElse _
                                (attrb And System.IO.FileAttributes.Hidden) = System.IO.FileAttributes.Hidden Then
                                    errMsg = "155:File Overwrite Error."
                                    msgboxresult = MsgBoxResult.No
                                Else
                                    msgboxresult = MsgBox("File Exist." & vbNewLine & "Overwrite?", MsgBoxStyle.Exclamation Or MsgBoxStyle.YesNo, "FENNORIA")
                                End If
                            Else
                                msgboxresult = MsgBoxResult.Yes
                            End If

                            If errMsg.Length = 0 Then
                                If msgboxresult = MsgBoxResult.Yes Then
                                    ' For each selected file: create a view, upload to the
                                    ' temporary folder, load it into the view, delete the
                                    ' temporary copy, then write the view's lines to the
                                    ' destination.
                                    For i = 0 To dlg.Filenames.Count - 1
                                        viewForm = createLogView(frmLogView.windowViewMode.VIEW, "")

                                        tmpFilename = dlg.Filenames(i)
                                        destFilename = tmpFilename.Substring(tmpFilename.LastIndexOf("\") + 1)
                                        ' _strTmpFilePath is joined to the name without adding a
                                        ' separator, so it must already end with one for the
                                        ' temporary path to be built correctly.
                                        filename = _strTmpFilePath & destFilename

                                        errMsg = uploadLogFile(tmpFilename, _strTmpFilePath)
                                        If errMsg.Length <> 0 Then
                                            ' Removes any partial temporary copy before stopping.
                                            ' The remaining files are not processed once one
                                            ' upload fails.
                                            System.IO.File.Delete(filename)
                                            Exit For
                                        End If

                                        ' The temporary copy is deleted right after loading
                                        ' whether or not loading succeeded, so only the in-memory
                                        ' view keeps the data.
                                        errMsg = loadLogFile(filename, filelist, viewForm)
                                        System.IO.File.Delete(filename)

                                        If errMsg.Length <> 0 Then
                                            Exit For
                                        End If

                                        ' The first file creates or truncates the destination;
                                        ' later files append. For example, selecting A, B and C
                                        ' gives one file named like A, holding A's header lines,
                                        ' the column header, then the rows of A, B and C in order.
                                        If i = 0 Then
                                            overwriteName = dlgFolderSelect.SelectedPath & "\" & destFilename
                                            appendMode = False
                                        Else
                                            appendMode = True
                                        End If
                                        Try
                                            Using writer As New System.IO.StreamWriter(overwriteName, appendMode)
                                                If i = 0 Then
                                                    ' filelist is written only for the first file, so
                                                    ' the header lines from loadLogFile appear once at
                                                    ' the top of the merged file.
                                                    For Each line In filelist
                                                        writer.WriteLine(line)
                                                    Next
                                                    writer.WriteLine("Time,Ch,Type,ID,T/R,DLC,D0,D1,D2,D3,D4,D5,D6,D7,st,")
                                                End If

                                                For j = 0 To viewForm.LogLineCount - 1
                                                    writer.WriteLine(viewForm.getLogData(j))
                                                Next
                                            End Using
                                        Catch ex As Exception
                                            errMsg = "153:File Save Error."
                                            Exit For
                                        End Try

                                        ' Each hidden view is finished and closed once its lines
                                        ' have been written, so views do not pile up across
                                        ' iterations.
                                        viewForm.execFormClosed()
                                        viewForm.Close()
                                    Next
                                End If
                            End If

                            ' The chosen folder is remembered even when the user declined to
                            ' overwrite or an upload failed.
                            setDefaultDir(dlgFolderSelect.SelectedPath)
                        End If
                    End If
                End If
            End Using
        End If

        If errMsg.Length <> 0 Then
            MsgBox(errMsg, MsgBoxStyle.Critical, "FENNORIA")
            ' Every error path reaches this reset, including the storage-full check that runs
            ' before any dialog is shown.
            _commAir.CmdReset()
        End If
    End Sub

    Private Sub mnuPurgeLogFileOneFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPurgeLogFileOneFile.Click
        execPurgeLogFileOneFile()
    End Sub

    ''' <summary>
    ''' The purge dialog receives _commAir and does all of its own work; its result is not used
    ''' here.
    ''' </summary>
    Private Sub execPurgeLogFileOneFile()
        Using dlg As New frmPurgeLogFile(_commAir)
            dlg.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuPurgeAllLogFileAllFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPurgeAllLogFileAllFiles.Click
        execPurgeAllLogFileAllFiles()
    End Sub

    ''' <summary>
    ''' Purges every log file on the unit after a Yes/No confirmation. All controls are disabled and
    ''' the wait cursor is shown while the call blocks.
    ''' </summary>
    Private Sub execPurgeAllLogFileAllFiles()
        Dim errMsg As String
        Dim msgboxresult As MsgBoxResult

        errMsg = ""

        msgboxresult = MsgBox("Do you really want to purge all log files ?", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "FENNORIA")
        If msgboxresult = MsgBoxResult.Yes Then
            ' Controls are disabled before the blocking call so no other menu command can start
            ' during the purge.
            ControlEnableModeAllDisable()
            Me.Cursor = Cursors.WaitCursor

            errMsg = _commAir.CmdPurgeAllLogFiles()

            Me.Cursor = Cursors.Default

            If errMsg.Length <> 0 Then
                MsgBox(errMsg, MsgBoxStyle.Critical, "FENNORIA")
                _commAir.CmdReset()
            End If

            ' Controls are restored to the connected layout whether or not the purge succeeded.
            ControlEnableModeConnect()
        End If
    End Sub

    Private Sub mnuLoadConfigurationFileFromPC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoadConfigurationFileFromPC.Click
        execLoadConfigurationFileFromPC()
    End Sub

    ''' <summary>
    ''' Loads a logging configuration from a local .LSS file. The file is parsed into a fresh
    ''' LoggingConfiguration first, so _loggingConf stays unchanged if the file cannot be read or
    ''' parsed.
    ''' </summary>
    Private Sub execLoadConfigurationFileFromPC()
        Dim errMsg As String
        Dim dialogresult As DialogResult
        Dim initialDir As String
        Dim configData As String
        Dim confBackUp As LoggingConfiguration

        errMsg = ""
        configData = ""

        confBackUp = New LoggingConfiguration()
        ' The backup starts fully cleared, so settings the file does not contain cannot carry over
        ' from any earlier state.
        confBackUp.clearAllLoggingConfiguration()

        initialDir = getDefaultDir()

        dlgFileOpen.Title = "Load Configuration File From PC"
        dlgFileOpen.CheckFileExists = True
        dlgFileOpen.Multiselect = False
        dlgFileOpen.Filter = "LSS File (*.LSS)|*.LSS"
        dlgFileOpen.InitialDirectory = initialDir
        dlgFileOpen.FileName = ""

        dialogresult = dlgFileOpen.ShowDialog()

        If dialogresult = Windows.Forms.DialogResult.OK Then
            Try
                configData = System.IO.File.ReadAllText(dlgFileOpen.FileName)
            Catch ex As Exception
                errMsg = "156:File Open Error."
            End Try

            If errMsg.Length = 0 Then
                ' Parsing is attempted only when the file was read; its returned message joins the
                ' same error path as a read failure.
                errMsg = confBackUp.setLoggingConfigurationFromString(configData)
            End If

            If errMsg.Length = 0 Then
                ' Only a fully parsed configuration is copied into the live _loggingConf.
                _loggingConf.load(confBackUp)

                ' The plain file name replaces the label, which drops any leading "*" that
                ' execLoggingConfiguration adds after an edit.
                Call setConfigurationFileName(dlgFileOpen.SafeFileName)
                _labelConfigFilename = dlgFileOpen.SafeFileName
                showVersionLabel()
                ' Runs after the new configuration is in place, since it follows _loggingConf.
                checkOneshotSendChannel()
            Else
                MsgBox(errMsg, MsgBoxStyle.Critical, "FENNORIA")
            End If

            ' The folder is remembered even when reading or parsing failed.
            setDefaultDir(System.IO.Path.GetDirectoryName(dlgFileOpen.FileName))
        End If
    End Sub

    Private Sub mnuLoadConfigurationFileFromAir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoadConfigurationFileFromAir.Click
        execLoadConfigurationFileFromAir()
    End Sub

    ''' <summary>
    ''' The dialog receives _loggingConf and _commAir. On OK the label is refreshed from
    ''' getConfigurationFileName rather than from anything this routine holds.
    ''' </summary>
    Private Sub execLoadConfigurationFileFromAir()
        Dim dialogresult As DialogResult

        Using dlg As New frmLoadConfigurationFile(_commAir, _loggingConf)
            dialogresult = dlg.ShowDialog(Me)

            If dialogresult = Windows.Forms.DialogResult.OK Then
                _labelConfigFilename = getConfigurationFileName()
                showVersionLabel()
                checkOneshotSendChannel()
            End If
        End Using
    End Sub

    Private Sub mnuSaveConfigurationFileToPC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveConfigurationFileToPC.Click
        execSaveConfigurationFileToPC()
    End Sub

    ''' <summary>
    ''' Writes the current configuration string to a .LSS file. On success the label takes the saved
    ''' name without a "*" prefix, so it no longer shows unsaved edits.
    ''' </summary>
    Private Sub execSaveConfigurationFileToPC()
        Dim errMsg As String
        Dim dialogresult As DialogResult
        Dim initialDir As String

        errMsg = ""
        initialDir = getDefaultDir()

        dlgFileSave.Title = "Save Configuration File To PC"
        dlgFileSave.CheckPathExists = True
        dlgFileSave.OverwritePrompt = True
        dlgFileSave.Filter = "LSS File (*.LSS)|*.LSS"
        dlgFileSave.InitialDirectory = initialDir
        dlgFileSave.FileName = ""

        dialogresult = dlgFileSave.ShowDialog()

        If dialogresult = Windows.Forms.DialogResult.OK Then
            Try
                Dim outStr As String
                ' Building the string sits inside the Try, so a failure there is also reported as
                ' a save error.
                outStr = _loggingConf.getLoggingConfigurationString()
                System.IO.File.WriteAllText(dlgFileSave.FileName, outStr)
            Catch ex As Exception
                errMsg = "153:File Save Error."
            End Try

            If errMsg.Length = 0 Then
                Call setConfigurationFileName(System.IO.Path.GetFileName(dlgFileSave.FileName))
                _labelConfigFilename = System.IO.Path.GetFileName(dlgFileSave.FileName)
                showVersionLabel()
            Else
                MsgBox(errMsg, MsgBoxStyle.Critical, "FENNORIA")
            End If

            ' The folder is remembered even when the write failed.
            setDefaultDir(System.IO.Path.GetDirectoryName(dlgFileSave.FileName))
        End If
    End Sub

    Private Sub mnuSaveConfigurationFileToAir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSaveConfigurationFileToAir.Click
        execSaveConfigurationFileToAir()
    End Sub

    ''' <summary>
    ''' The dialog handles the transfer itself. On OK the label is refreshed from
    ''' getConfigurationFileName, as after loading from the unit.
    ''' </summary>
    Private Sub execSaveConfigurationFileToAir()
        Dim dialogresult As DialogResult

        Using dlg As New frmSaveConfigurationFile(_commAir, _loggingConf)
            dialogresult = dlg.ShowDialog(Me)

            If dialogresult = Windows.Forms.DialogResult.OK Then
                _labelConfigFilename = getConfigurationFileName()
                showVersionLabel()
            End If
        End Using
    End Sub

    Private Sub mnuPurgeConfigurationFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPurgeConfigurationFile.Click
        execPurgeConfigurationFile()
    End Sub

    Private Sub execPurgeConfigurationFile()
        Using dlg As New frmPurgeConfigurationFile(_commAir)
            dlg.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuToolFiletoair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToolFiletoair.Click
        execTransferToAir()
    End Sub

    ''' <summary>
    ''' Sends a local file to the unit: check its size, read its bytes, send the download command,
    ''' stream the bytes, then wait for an acknowledgement. Each step runs only if the ones before
    ''' it succeeded.
    ''' </summary>
    Private Sub execTransferToAir()
        Dim errMsg As String
        Dim downloadData() As Byte
        Dim fileInfo As System.IO.FileInfo
        Dim dialogresult As DialogResult
        Dim filename As String
        Dim fileSafeName As String
        Dim initialDir As String
        Dim response As String

        errMsg = ""
        downloadData = New Byte() {}
        response = ""
        filename = ""
        fileSafeName = ""

        initialDir = getDefaultDir()

        dlgFileOpen.Title = "Transfer to air"
        dlgFileOpen.CheckFileExists = True
        dlgFileOpen.Multiselect = False
        dlgFileOpen.Filter = "SCENARIO DATA File (*.CSV)|*.CSV|All Files (*.*)|*.*"
        dlgFileOpen.InitialDirectory = initialDir
        dlgFileOpen.FileName = ""

        dialogresult = dlgFileOpen.ShowDialog()

        If dialogresult = Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor

            filename = dlgFileOpen.FileName
            fileSafeName = dlgFileOpen.SafeFileName
            setDefaultDir(System.IO.Path.GetDirectoryName(filename))

            Try
                fileInfo = New System.IO.FileInfo(filename)

                ' Refresh makes sure Length reflects the file as it is on disk now before the size
                ' check.
                fileInfo.Refresh()

                ' A file larger than DOWNLOAD_FILESIZE_MAX is rejected before any bytes are read.
                ' The jump leaves downloadData empty and errMsg set, so no later step runs.
                If fileInfo.Length > DOWNLOAD_FILESIZE_MAX Then
                    errMsg = "152:File Size Error."
                    GoTo endSub
                End If

                downloadData = System.IO.File.ReadAllBytes(filename)
            Catch ex As Exception
                errMsg = "156:File Open Error."
            End Try

endSub:
            If errMsg.Length = 0 Then
                ' The full local path is passed to the command; the bytes themselves follow in the
                ' separate SendData call.
                errMsg = _commAir.AirConnectCmdDownloadFileToRoot(filename)
            End If

            If errMsg.Length = 0 Then
                errMsg = _commAir.SendData(downloadData, downloadData.Length)
            End If

            If errMsg.Length = 0 Then
                ' The send and receive timeouts are set just before waiting for the
                ' acknowledgement.
                _commAir.SetTimeout(_SendTimeout, _ReceiveTimeoutDel)
                errMsg = _commAir.AirConnectReceiveAck(response)
            End If

            Me.Cursor = Cursors.Default

            If errMsg.Length <> 0 Then
                MsgBox(errMsg, MsgBoxStyle.Critical, "FENNORIA")
                ' Failures here use AirConnectReset instead of the CmdReset used by the log and
                ' purge routines.
                _commAir.AirConnectReset()
            Else
                MsgBox("Transfer to air Finish.", MsgBoxStyle.Information, "FENNORIA")
            End If
        End If
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub

#End Region

#Region " Communication Menu "

    Private Sub mnuConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConnect.Click
        execConnectClick()
    End Sub

    Private Sub mnuDisconnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDisconnect.Click
        execDisconnectClick()
    End Sub

    Private Sub mnuConnectionConfiguration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConnectionConfiguration.Click
        execConnectionConfiguration()
    End Sub

    ''' <summary>
    ''' After the dialog closes, whatever the result, the connection settings are read again so the
    ''' form uses any changes made in the dialog.
    ''' </summary>
    Private Sub execConnectionConfiguration()
        Using dlg As New frmConnectionConfiguration()
            dlg.ShowDialog(Me)
        End Using

        getConnectionConfiguration()
    End Sub

#End Region

#Region " Logging Menu "

    Private Sub mnuLoggingStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoggingStart.Click
        execLogging()
    End Sub

    Private Sub mnuLoggingStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoggingStop.Click
        stopLogging()
    End Sub

    Private Sub mnuLoggingConfiguration_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLoggingConfiguration.Click
        execLoggingConfiguration()
    End Sub

    ''' <summary>
    ''' Opens the logging configuration editor on _loggingConf. On OK the file name label gets a "*"
    ''' prefix to show the configuration differs from its file.
    ''' </summary>
    Private Sub execLoggingConfiguration()
        Dim dialogresult As DialogResult

        Using dlg As New frmLoggingConfiguration(_commAir, _loggingConf)

            dialogresult = dlg.ShowDialog(Me)
        End Using

        If dialogresult = Windows.Forms.DialogResult.OK Then
            ' The StartsWith check keeps the marker single: "A.LSS" becomes "*A.LSS", and a second
            ' edit leaves "*A.LSS" unchanged.
            If Not _labelConfigFilename.StartsWith("*") Then
                _labelConfigFilename = "*" & _labelConfigFilename
                Call setConfigurationFileName(_labelConfigFilename)
                showVersionLabel()
            End If
        End If

        ' This check runs even when the dialog was cancelled.
        checkOneshotSendChannel()
    End Sub

#End Region

#Region " Senario Menu "

    Private Sub mnuSelectCurrentConfigurationFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectCurrentConfigurationFile.Click
        execSelectCurrentConfigurationFile()
    End Sub

    Private Sub execSelectCurrentConfigurationFile()
        Using dlg As New frmSelectCurrentConfigurationFile(_commAir)
            dlg.ShowDialog(Me)
        End Using
    End Sub

    Private Sub mnuSelectCurrentSenarioFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectCurrentSenarioFile.Click
        execSelectCurrentSenarioFile()
    End Sub

    ''' <summary>
    ''' After a scenario file is chosen on the unit, asks the unit for its current scenario name and
    ''' shows it in the version label.
    ''' </summary>
    Private Sub execSelectCurrentSenarioFile()
        Dim errMsg As String
        Dim dialogresult As DialogResult
        Dim filename As String

        errMsg = ""
        filename = ""

        Using dlg As New frmSelectCurrentSenarioFile(_commAir)
            dialogresult = dlg.ShowDialog(Me)

            If dialogresult = Windows.Forms.DialogResult.OK Then
                ' The old name is cleared and shown first, so a stale name is not left on screen
                ' if the query below fails.
                _labelSenarioFilename = ""
                showVersionLabel()

                errMsg = _commAir.CmdGetCurrentSenarioFileName(filename)

                If errMsg.Length = 0 Then
                    ' An empty name from the unit leaves the label blank instead of showing the
                    ' prefix with nothing after it.
                    If filename.Length > 0 Then
                        _labelSenarioFilename = "Senario File : " & filename
                    End If

                    showVersionLabel()
                End If
            End If
        End Using
    End Sub

#End Region

#Region " License Menu "

    Private Sub mnuAddLoggerLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddLoggerLicense.Click
        execAddLoggerLicense()
    End Sub

    ''' <summary>
    ''' Sends a license file to the unit. When the form is disconnected it connects only for this
    ''' transfer and disconnects at the end. When it is connected it disconnects and reconnects
    ''' after the acknowledgement.
    ''' </summary>
    Private Sub execAddLoggerLicense()
        Dim errMsg As String
        Dim cancel As Boolean
        Dim downloadData() As Byte
        Dim fileInfo As System.IO.FileInfo
        Dim dialogresult As DialogResult
        Dim filename As String
        Dim fileSafeName As String
        Dim initialDir As String
        Dim response As String

        errMsg = ""
        downloadData = New Byte() {}
        response = ""
        filename = ""
        fileSafeName = ""

        ' cancel records whether a connection already existed: False when disconnected, so a
        ' temporary connection must be opened and closed here, and True when connected.
        If _commState = CommunicationState.DISCONNECT Then
            cancel = False
        Else
            cancel = True
        End If

        ' All controls stay disabled from here until the matching restore at the end of this
        ' routine, even when the file dialog is cancelled.
        ControlEnableModeAllDisable()
        initialDir = getDefaultDir()

        dlgFileOpen.Title = "Add Logger License"
        dlgFileOpen.CheckFileExists = True
        dlgFileOpen.Multiselect = False
        dlgFileOpen.Filter = "ALC File (*.ALC)|*.ALC"
        dlgFileOpen.InitialDirectory = initialDir
        dlgFileOpen.FileName = ""

        dialogresult = dlgFileOpen.ShowDialog()

        If dialogresult = Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor

            filename = dlgFileOpen.FileName
            fileSafeName = dlgFileOpen.SafeFileName
            setDefaultDir(System.IO.Path.GetDirectoryName(filename))

            Try
                fileInfo = New System.IO.FileInfo(filename)

                fileInfo.Refresh()

                If fileInfo.Length > DOWNLOAD_FILESIZE_MAX Then
                    errMsg = "152:File Size Error."
                    ' Jumps past the read to the shared tail with errMsg set, so none of the
                    ' device steps run.
                    GoTo endSub
                End If

                downloadData = System.IO.File.ReadAllBytes(filename)
            Catch ex As Exception
                errMsg = "156:File Open Error."
            End Try

endSub:
            If errMsg.Length = 0 Then
                If cancel = False Then
                    ' The temporary connection is opened only after the file has been read and
                    ' checked, so a bad file never causes a connection.
                    errMsg = ConnectToAir()
                    If errMsg.Length = 0 Then
                        errMsg = _commAir.AirConnectReset
                    End If
                End If
            End If

            If errMsg.Length = 0 Then
                errMsg = _commAir.AirConnectCmdAddLoggerLicense(filename)
            End If

            If errMsg.Length = 0 Then
                errMsg = _commAir.SendData(downloadData, downloadData.Length)
            End If

            If errMsg.Length = 0 Then
                _commAir.SetTimeout(_SendTimeout, _ReceiveTimeoutDel)
                errMsg = _commAir.AirConnectReceiveAck(response)
            End If

            ' After a successful license transfer on an existing connection, the link is dropped
            ' and opened again with execConnect. _commState is set to CONNECT even if execConnect
            ' returns an error.
            If errMsg.Length = 0 Then
                If cancel = True Then
                    _commAir.DisconnectFromAir()
                    _commState = CommunicationState.DISCONNECT

                    errMsg = execConnect()
                    _commState = CommunicationState.CONNECT
                End If
            End If

            Me.Cursor = Cursors.Default

            If errMsg.Length <> 0 Then
                MsgBox(errMsg, MsgBoxStyle.Critical, "FENNORIA")
                _commAir.AirConnectReset()
            Else
                MsgBox("Add Logger License Finish.", MsgBoxStyle.Information, "FENNORIA")
            End If

            ' A temporary connection is closed whether the transfer succeeded or failed.
            If cancel = False Then
                _commAir.DisconnectFromAir()
            End If
        End If

        ' Restores the control layout that matches the connection state captured in cancel at the
        ' start.
        If cancel = False Then
            ControlEnableModeDisconnect()
        Else
            ControlEnableModeConnect()
        End If
    End Sub

    Private Sub mnuReadLoggerLicense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReadLoggerLicense.Click
        execReadLoggerLicense()
    End Sub

    Private Sub execReadLoggerLicense()
        Using dlg As New frmReadLoggerLicense(_commAir)
            dlg.ShowDialog(Me)
        End Using
    End Sub

#End Region

#Region " Firmware Download Menu "

    Private Sub mnuUpdateLoggeFirmware_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdateLoggerFirmware.Click
        execUpdateLoggerFirmware()
    End Sub

    ''' <summary>
    ''' Sends a logger firmware file to the unit, then disconnects and waits before reconnecting. It
    ''' follows the same connect, command, send, acknowledge sequence as the license routine.
    ''' </summary>
    Private Sub execUpdateLoggerFirmware()
        Dim errMsg As String
        Dim cancel As Boolean
        Dim downloadData() As Byte
        Dim fileInfo As System.IO.FileInfo
        Dim dialogresult As DialogResult
        Dim filename As String
        Dim fileSafeName As String
        Dim initialDir As String
        Dim response As String

        errMsg = ""
        downloadData = New Byte() {}
        response = ""
        filename = ""
        fileSafeName = ""

        If _commState = CommunicationState.DISCONNECT Then
            cancel = False
        Else
            cancel = True
        End If

        ControlEnableModeAllDisable()
        initialDir = getDefaultDir()

        dlgFileOpen.Title = "Update Logger Firmware"
        dlgFileOpen.CheckFileExists = True
        dlgFileOpen.Multiselect = False
        dlgFileOpen.Filter = "LGF File (*.LGF)|*.LGF"
        dlgFileOpen.InitialDirectory = initialDir
        dlgFileOpen.FileName = ""

        dialogresult = dlgFileOpen.ShowDialog()

        If dialogresult = Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor

            filename = dlgFileOpen.FileName
            fileSafeName = dlgFileOpen.SafeFileName
            setDefaultDir(System.IO.Path.GetDirectoryName(filename))

            Try
                fileInfo = New System.IO.FileInfo(filename)

                fileInfo.Refresh()

                If fileInfo.Length > DOWNLOAD_FILESIZE_MAX Then
                    errMsg = "152:File Size Error."
                    GoTo endSub
                End If

                downloadData = System.IO.File.ReadAllBytes(filename)
            Catch ex As Exception
                errMsg = "156:File Open Error."
            End Try

endSub:
            If errMsg.Length = 0 Then
                If cancel = False Then
                    errMsg = ConnectToAir()
                    If errMsg.Length = 0 Then
                        errMsg = _commAir.AirConnectReset
                    End If
                End If
            End If

            If errMsg.Length = 0 Then
                errMsg = _commAir.AirConnectCmdUpdateLoggerFirmware(filename)
            End If

            If errMsg.Length = 0 Then
                errMsg = _commAir.SendData(downloadData, downloadData.Length)
            End If

            If errMsg.Length = 0 Then
                _commAir.SetTimeout(_SendTimeout, _ReceiveTimeoutDel)
                errMsg = _commAir.AirConnectReceiveAck(response)
            End If

            If errMsg.Length = 0 Then
                ' After the acknowledgement the link is closed and the state set to DISCONNECT
                ' before the wait.
                _commAir.DisconnectFromAir()
                _commState = CommunicationState.DISCONNECT

                Dim sw As Stopwatch
                sw = New Stopwatch
                sw.Reset()
                sw.Start()
                ' Pumps window messages until 10000 ms have passed, so the window keeps repainting
                ' during the wait. Controls stay disabled, so menus cannot be used meanwhile.
                Do
                    Application.DoEvents()
                    If sw.ElapsedMilliseconds > 10000 Then
                        sw.Stop()
                        Exit Do
                    End If
                Loop
            End If

            ' Only a connection that existed before is restored; a temporary one is not reopened
            ' after the firmware step.
            If errMsg.Length = 0 Then
                If cancel = True Then
                    errMsg = execConnect()
                    _commState = CommunicationState.CONNECT
                End If
            End If

            Me.Cursor = Cursors.Default

            If errMsg.Length <> 0 Then
                MsgBox(errMsg, MsgBoxStyle.Critical, "FENNORIA")
                _commAir.AirConnectReset()
            Else
                MsgBox("Logger Firmware Update Finish.", MsgBoxStyle.Information, "FENNORIA")
            End If

            ' On the success path the link was already closed at the wait; this call also covers
            ' the failure paths where the temporary link is still open.
            If cancel = False Then
                _commAir.DisconnectFromAir()
            End If
        End If

        If cancel = False Then
            ControlEnableModeDisconnect()
        Else
            ControlEnableModeConnect()
        End If
    End Sub

    Private Sub mnuUpdateAirFirmware_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdateAirFirmware.Click
        execUpdateAirFirmware()
    End Sub

    ''' <summary>
    ''' Updates the unit's own firmware: upload the file to the unit's root, issue the update
    ''' command, disconnect for 20000 ms, reconnect, then delete the uploaded file from the root by
    ''' its bare name.
    ''' </summary>
    Private Sub execUpdateAirFirmware()
        Dim errMsg As String
        Dim cancel As Boolean
        Dim downloadData() As Byte
        Dim fileInfo As System.IO.FileInfo
        Dim dialogresult As DialogResult
        Dim filename As String
        Dim fileSafeName As String
        Dim initialDir As String
        Dim response As String

        errMsg = ""
        downloadData = New Byte() {}
        response = ""
        filename = ""
        fileSafeName = ""

        If _commState = CommunicationState.DISCONNECT Then
            cancel = False
        Else
            cancel = True
        End If

        ControlEnableModeAllDisable()
        initialDir = getDefaultDir()

        dlgFileOpen.Title = "Update air Firmware"
        dlgFileOpen.CheckFileExists = True
        dlgFileOpen.Multiselect = False
        dlgFileOpen.Filter = "APD File (*.APD)|*.APD"
        dlgFileOpen.InitialDirectory = initialDir
        dlgFileOpen.FileName = ""

        dialogresult = dlgFileOpen.ShowDialog()

        If dialogresult = Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor

            filename = dlgFileOpen.FileName
            fileSafeName = dlgFileOpen.SafeFileName
            setDefaultDir(System.IO.Path.GetDirectoryName(filename))

            Try
                fileInfo = New System.IO.FileInfo(filename)

                fileInfo.Refresh()

                If fileInfo.Length > DOWNLOAD_FILESIZE_MAX Then
                    errMsg = "152:File Size Error."
                    GoTo endSub
                End If

                downloadData = System.IO.File.ReadAllBytes(filename)
            Catch ex As Exception
                errMsg = "156:File Open Error."
            End Try

endSub:
            If errMsg.Length = 0 Then
                If cancel = False Then
                    errMsg = ConnectToAir()
                    If errMsg.Length = 0 Then
                        errMsg = _commAir.AirConnectReset
                    End If
                End If
            End If

            If errMsg.Length = 0 Then
                errMsg = _commAir.AirConnectCmdDownloadFileToRoot(filename)
            End If

            If errMsg.Length = 0 Then
                errMsg = _commAir.SendData(downloadData, downloadData.Length)
            End If

            If errMsg.Length = 0 Then
                ' No SetTimeout call comes before this acknowledgement, so the timeouts already
                ' set on _commAir apply.
                errMsg = _commAir.AirConnectReceiveAck(response)
            End If

            If errMsg.Length = 0 Then
                ' The update command is sent only after the file has been fully received and
                ' acknowledged.
                errMsg = _commAir.AirConnectCmdUpdateAirFirmware()
            End If

            If errMsg.Length = 0 Then
                _commAir.DisconnectFromAir()
                _commState = CommunicationState.DISCONNECT

                Dim sw As Stopwatch
                sw = New Stopwatch
                sw.Reset()
                sw.Start()
                Do
                    Application.DoEvents()
                    ' The wait here is 20000 ms, twice the 10000 ms used after a logger firmware
                    ' update.
                    If sw.ElapsedMilliseconds > 20000 Then
                        sw.Stop()
                        Exit Do
                    End If
                Loop
            End If

            ' Unlike the logger update, a temporary connection is reopened too, because the
            ' uploaded file must still be removed from the root.
            If errMsg.Length = 0 Then
                If cancel = True Then
                    errMsg = execConnect()
                    _commState = CommunicationState.CONNECT
                Else
                    errMsg = ConnectToAir()
                    If errMsg.Length = 0 Then
                        errMsg = _commAir.AirConnectReset
                    End If
                End If
            End If

            If errMsg.Length = 0 Then
                ' fileSafeName holds only the file's name without folders, which is the name it
                ' was stored under in the root.
                errMsg = _commAir.AirConnectCmdPurgeRootFile(fileSafeName)
            End If

            Me.Cursor = Cursors.Default

            If errMsg.Length <> 0 Then
                MsgBox(errMsg, MsgBoxStyle.Critical, "FENNORIA")
                _commAir.AirConnectReset()
            Else
                MsgBox("air Firmware Update Finish.", MsgBoxStyle.Information, "FENNORIA")
            End If

            ' Closes the temporary connection opened for the purge step, or left open by a failed
            ' step.
            If cancel = False Then
                _commAir.DisconnectFromAir()
            End If
        End If

        If cancel = False Then
            ControlEnableModeDisconnect()
        Else
            ControlEnableModeConnect()
        End If
    End Sub

#End Region

#Region " ViewFilter Menu "

    ''' <summary>
    ''' Forwards to execViewFilter, which is not in this part of the class.
    ''' </summary>
    Private Sub mnuViewFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewFilter.Click
        execViewFilter()
    End Sub

#End Region
End Class
