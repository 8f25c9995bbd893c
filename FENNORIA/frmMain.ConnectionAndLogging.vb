' Implements the main window's device session: connecting over USB or WLAN, disconnecting, running
' a timer-driven monitoring session, sending one-shot frames, and loading saved log files into log
' view windows. Button and menu handlers call exec routines that return an error string, where
' empty means success, and the caller shows any non-empty string in a message box. _commState
' moves between DISCONNECT, CONNECT and MONITORING, and the ControlEnableMode methods set menus
' and buttons to match it. During monitoring, tmrLogging fetches raw bytes, convertLogData parses
' them, and the rows go to the monitoring window until _blnLoggingStop is set by stopLogging or by
' an error.
Option Explicit On
Option Strict On

Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the filter dialog on the shared _viewFilter object and, on OK, passes that same object
    ''' to every open child window. Each MDI child is cast to frmLogView.
    ''' </summary>
    Private Sub execViewFilter()
        Using dialogViewFilter As New frmViewFilter(Me._viewFilter)
            Dim result As System.Windows.Forms.DialogResult = dialogViewFilter.ShowDialog(Me)

            If result = System.Windows.Forms.DialogResult.OK Then
                For Each child As Form In Me.MdiChildren
                    Dim logView_ As frmLogView = CType(child, frmLogView)
                    logView_.updateViewFilter(_viewFilter)
                Next
            End If
        End Using
    End Sub

    Private Sub mnuSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSearch.Click
        showSearchWindow()
    End Sub

    Private Sub mnuWindowVertical_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles mnuWindowVertical.Click
        LayoutMdi(System.Windows.Forms.MdiLayout.TileVertical)
    End Sub

    Private Sub mnuWindowHorizontal_Click(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles mnuWindowHorizontal.Click
        LayoutMdi(System.Windows.Forms.MdiLayout.TileHorizontal)
    End Sub

    Private Sub mnuWindowCascade_Click(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) _
                                       Handles mnuWindowCascade.Click
        LayoutMdi(System.Windows.Forms.MdiLayout.Cascade)
    End Sub

    Private Sub mnuVersion_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles mnuVersion.Click
        execVersion()
    End Sub

    Private Sub execVersion()
        Using dialogVersion As New frmVersion()
            dialogVersion.ShowDialog(Me)
        End Using
    End Sub

    Private Sub btnConnect_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles btnConnect.Click
        execConnectClick()
    End Sub

    Private Sub btnDisconnect_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles btnDisconnect.Click
        execDisconnectClick()
    End Sub

    Private Sub btnLoggingStart_Click(ByVal sender As System.Object, _
                                      ByVal e As System.EventArgs) _
                                      Handles btnLoggingStart.Click
        execLogging()
    End Sub

    Private Sub btnLoggingStop_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
                                     Handles btnLoggingStop.Click
        stopLogging()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles btnSearch.Click
        showSearchWindow()
    End Sub

    Private Sub btnSearchNext_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) _
                                  Handles btnSearchNext.Click
        searchNext_exec()
    End Sub
    Private Sub mnuSearchNext_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                                 Handles mnuSearchNext.Click
        searchNext_exec()
    End Sub

    ''' <summary>
    ''' Searches forward from the row after the current selection in the active log view, using the
    ''' shared _searchCondition set through the search dialog. Nothing happens when no child window
    ''' is active.
    ''' </summary>
    Private Sub searchNext_exec()
        If Me.ActiveMdiChild IsNot Nothing Then
            Dim child_ As frmLogView = CType(Me.ActiveMdiChild, frmLogView)
            child_.searchNext(child_.SelectedIndex + 1, Me._searchCondition)
        End If
    End Sub

    Private Sub btnSearchPrev_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles btnSearchPrev.Click
        searchPrev_exec()
    End Sub

    Private Sub mnuSearchPrev_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) _
                                    Handles mnuSearchPrev.Click
        searchPrev_exec()
    End Sub

    ''' <summary>
    ''' Searches backward from the row before the selection. For example, selected index 5 starts
    ''' the search at 4.
    ''' </summary>
    Private Sub searchPrev_exec()
        If Me.ActiveMdiChild IsNot Nothing Then
            Dim child_ As frmLogView = CType(Me.ActiveMdiChild, frmLogView)
            child_.searchPrev(child_.SelectedIndex - 1, Me._searchCondition)
        End If
    End Sub

    ''' <summary>
    ''' checkHexCharOrBackSpace returns ChrW(0) for a rejected key, and setting Handled drops that
    ''' keystroke. Otherwise the character it returns replaces the one that was typed.
    ''' </summary>
    Private Sub txtOneshotSendID_KeyPress(ByVal sender As Object, _
                                          ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                          Handles txtOneshotSendID.KeyPress
        Dim keyChar As Char = FENNORIA_Shared.checkHexCharOrBackSpace(e.KeyChar)

        If keyChar = ChrW(0) Then
            e.Handled = True
        Else
            e.KeyChar = keyChar
        End If
    End Sub

    ''' <summary>
    ''' Spaces bypass the hex filter so the user can separate data bytes. Every other key goes
    ''' through the same filter as the ID box.
    ''' </summary>
    Private Sub txtOneshotSendData_KeyPress(ByVal sender As Object, _
                                            ByVal e As System.Windows.Forms.KeyPressEventArgs) _
                                            Handles txtOneshotSendData.KeyPress
        If e.KeyChar <> " "c Then
            Dim keyChar As Char = FENNORIA_Shared.checkHexCharOrBackSpace(e.KeyChar)

            If keyChar = ChrW(0) Then
                e.Handled = True
            Else
                e.KeyChar = keyChar
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs all three validators again so the background colours match the current input, then uses
    ''' Pink as the failure flag. Any exception during parsing or sending is swallowed, so a failed
    ''' send shows no message.
    ''' </summary>
    Private Sub btnOneshotSend_Click(ByVal sender As System.Object, _
                                     ByVal e As System.EventArgs) _
                                     Handles btnOneshotSend.Click
        Dim strData As String() = Nothing
        Dim strResult As String = ""
        Dim intCH, intSendIDFormat As Integer
        Dim intSndItemID As Integer
        Dim bytSndData(7) As Byte
        Dim intMsgIndex As Integer

        checkOneshotSendID()
        checkOneshotSendData()
        checkOneshotSendChannel()

        ' Zeroes all 8 bytes so that positions past the entered data length are sent as 0.
        Array.Clear(bytSndData, 0, bytSndData.Length)

        ' Exit Try acts as an early return when any field is marked Pink.
        Try
            If txtOneshotSendID.BackColor = Color.Pink Then
                Exit Try
            End If
            If txtOneshotSendData.BackColor = Color.Pink Then
                Exit Try
            End If
            If cmbOneshotSendChannel.BackColor = Color.Pink Then
                Exit Try
            End If

            intCH = cmbOneshotSendChannel.SelectedIndex
            intSendIDFormat = cmbOneshotSendIDFormat.SelectedIndex
            intSndItemID = Convert.ToInt32(txtOneshotSendID.Text, 16)

            ' For example, "01 A2 3" gives three tokens, which become bytes 0x01, 0xA2 and 0x03
            ' with length 3. checkOneshotSendData rejects more than 8 tokens, so the index stays
            ' inside the 8-byte buffer.
            strData = txtOneshotSendData.Text.Split({" "}, StringSplitOptions.RemoveEmptyEntries)
            For intMsgIndex = 0 To strData.Length - 1
                bytSndData(intMsgIndex) = Convert.ToByte(strData(intMsgIndex), 16)
            Next

            ' A non-empty result from the send is followed by CmdReset on the communication
            ' object.
            strResult = Me._commAir.CmdSendOneshot(intCH, intSendIDFormat, intSndItemID, strData.Length, bytSndData)
            If strResult.Length <> 0 Then
                Me._commAir.CmdReset()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The search dialog is bound to the active log view and to the shared search condition.
    ''' Without an active child, nothing is shown.
    ''' </summary>
    Private Sub showSearchWindow()
        If Me.ActiveMdiChild IsNot Nothing Then
            Using dlgSearch As New frmSearch(Me._searchCondition, CType(Me.ActiveMdiChild, frmLogView))
                dlgSearch.ShowDialog(Me)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Disables the whole form while connecting to block repeated clicks. The state becomes CONNECT
    ''' only when execConnect returns an empty message.
    ''' </summary>
    Private Sub execConnectClick()
        Dim strMsg As String = ""

        Me.Enabled = False

        strMsg = execConnect()
        If strMsg.Length <> 0 Then
            MsgBox(strMsg, MsgBoxStyle.Critical, "FENNORIA")
        Else
            Me._commState = CommunicationState.CONNECT
            Me.ControlEnableModeConnect()
        End If

        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Whether or not disconnecting reports an error, the controls and the state always go to
    ''' disconnected afterwards.
    ''' </summary>
    Private Sub execDisconnectClick()
        Dim strMsg As String = ""

        Me.Enabled = False

        strMsg = execDisconnect()
        If strMsg.Length <> 0 Then
            MsgBox(strMsg, MsgBoxStyle.Critical, "FENNORIA")
        End If
        Me.ControlEnableModeDisconnect()
        Me._commState = CommunicationState.DISCONNECT

        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Clears the status labels and drops any existing connection first. It then runs a chain of
    ''' steps, each only if the previous one returned an empty message, so the first failure's
    ''' message is what gets returned.
    ''' </summary>
    Private Function execConnect() As String
        Dim strMsg As String = ""
        Dim strLoggerVersion As String
        Dim strAirVersion As String
        Dim strVersionData As String = ""
        Dim intAirVersion As Integer
        Dim strAirHardSerialNum As String
        Dim strSenarioFileName As String
        Dim strSTATE As String

        strAirHardSerialNum = ""
        strSenarioFileName = ""

        Me._labelState = ""
        Me._labelVersion = ""
        Me._labelSenarioFilename = ""
        showVersionLabel()

        If Me._commState = CommunicationState.CONNECT Then
            execDisconnect()
            Me._commState = CommunicationState.DISCONNECT
        End If

        ' A connection type of "0" selects USB, and any other value selects WLAN. The same test is
        ' used in ConnectToAir.
        If Me._strConnectionType = "0" Then
            strSTATE = "USB Connect"
        Else
            strSTATE = "WLAN Connect"
        End If

        strMsg = ConnectToAir()
        If strMsg.Length = 0 Then
            strMsg = Me._commAir.CmdConnect(strVersionData)
        End If

        'AirハードのSerialNumber取得
        If strMsg.Length = 0 Then
            strMsg = Me._commAir.AirConnectCmdGetHardSerialNumber(strAirHardSerialNum)
        End If

        If strMsg.Length = 0 Then
            ' The first four characters of the version string are read as an integer. The current
            ' scenario file name is requested only when that value is greater than 1508; for
            ' example, "1602..." gives 1602, so the name is requested.
            intAirVersion = CInt(strVersionData.Substring(0, 4))
            If intAirVersion > 1508 Then
                strMsg = Me._commAir.CmdGetCurrentSenarioFileName(strSenarioFileName)

            End If

        End If

        If strMsg.Length = 0 Then
            ' An empty scenario name leaves that label blank.
            If strSenarioFileName.Length > 0 Then
                Me._labelSenarioFilename = "Senario File : " & strSenarioFileName
            End If
            ' The labels are filled only for an 8-character version string, split into two 4-digit
            ' parts. For example, "01230405" gives air firmware "1.23" and logger firmware "4.05",
            ' because CInt drops the leading zero of each major part.
            If strVersionData.Length = 8 Then
                strAirVersion = CInt(strVersionData.Substring(0, 2)).ToString & "." & strVersionData.Substring(2, 2)
                strLoggerVersion = CInt(strVersionData.Substring(4, 2)).ToString & "." & strVersionData.Substring(6, 2)
                Me._labelState = strSTATE
                Me._labelHardSerial = "air Serial No. : " & strAirHardSerialNum
                Me._labelVersion = "air Firm : " & strAirVersion & "    Logger Firm : " & strLoggerVersion
                showVersionLabel()
            End If
        End If

        Return strMsg

    End Function

    ''' <summary>
    ''' Chooses the transport from _strConnectionType. WLAN uses the address and port loaded by
    ''' getConnectionConfiguration, where the port may be -1 if it could not be read.
    ''' </summary>
    Private Function ConnectToAir() As String
        Dim strMsg As String = ""

        If Me._strConnectionType = "0" Then
            strMsg = Me._commAir.ConnectToAirUSB
        Else
            strMsg = Me._commAir.ConnectToAirWLAN(Me._strConnectionIPaddr, Me._intConnectionPortNum)
        End If

        Return strMsg
    End Function

    ''' <summary>
    ''' If CmdDisconnect fails, the link is still closed, but the CmdDisconnect error is returned
    ''' and the close result is ignored. Otherwise the result of DisconnectFromAir is returned.
    ''' </summary>
    Private Function execDisconnect() As String
        Dim strMsg As String = ""

        strMsg = Me._commAir.CmdDisconnect()
        If strMsg.Length = 0 Then
            strMsg = Me._commAir.DisconnectFromAir
        Else
            Me._commAir.DisconnectFromAir()
        End If

        ' The labels are cleared on every path so the display never shows details of a closed
        ' session.
        Me._labelState = ""
        Me._labelHardSerial = ""
        Me._labelVersion = ""
        Me._labelSenarioFilename = ""
        showVersionLabel()

        Return strMsg
    End Function

    ''' <summary>
    ''' Refuses to start when the storage folder is over the limit. The size is converted from bytes
    ''' to MiB and rounded by CInt; for example, 3,145,728 bytes gives 3.
    ''' </summary>
    Private Sub execLogging()
        Dim strMsg As String = ""
        Dim intFolderSize As Integer
        Dim strLoggingConf As String
        Dim strLogHeader As String

        intFolderSize = CInt(Me._folderSize.getSize() / 1024 ^ 2)
        If intFolderSize > FENNORIA_Shared.getMaxStorageSize() Then
            strMsg = "154:Storage Full."
        End If

        If strMsg.Length <> 0 Then
            MsgBox(strMsg, MsgBoxStyle.Critical, "FENNORIA")
            Return
        End If

        Me.Enabled = False

        ' This test always passes because the storage check returns early on failure.
        If strMsg.Length = 0 Then
            ' Clears the stop request left over from earlier use before monitoring begins.
            Me._blnLoggingStop = False

            strLoggingConf = Me._loggingConf.getLoggingConfigurationString()
            strMsg = Me._commAir.CmdStartMonitor(strLoggingConf)

        End If

        ' On success, the state becomes MONITORING, a new monitoring window receives the
        ' configuration header, and polling starts at 100 ms.
        If strMsg.Length = 0 Then
            Me._commState = CommunicationState.MONITORING
            Me.ControlEnableModeMonitoring()

            '表示用画面を用意する
            Me._formChild = Me.createLogView(frmLogView.windowViewMode.MONITOR, "Monitoring")

            ' Attaching the window to this form makes it an MDI child, so the loops over
            ' MdiChildren include it.
            Me._formChild.MdiParent = Me


            strLogHeader = Me._loggingConf.getLoggingConfigurationHeaderString()
            Me._formChild.Configration = strLogHeader


            Me._formChild.Show()

            Me.tmrLogging.Interval = 100
            Me.tmrLogging.Start()
        Else
            ' If starting fails, the user sees the message and the device link is reset. The state
            ' stays CONNECT.
            MsgBox(strMsg, MsgBoxStyle.Critical, "FENNORIA")
            Me._commAir.CmdReset()
        End If

        Me.Enabled = True
    End Sub

    ''' <summary>
    ''' Only requests the stop. The next tmrLogging tick ends monitoring and restores the controls.
    ''' </summary>
    Private Sub stopLogging()
        Me._blnLoggingStop = True
    End Sub

    ''' <summary>
    ''' A non-numeric port becomes -1. Any exception resets all three settings to USB ("0"), an
    ''' empty address and port -1.
    ''' </summary>
    Private Sub getConnectionConfiguration()
        Try
            Dim strPortNum As String

            Me._strConnectionType = FENNORIA_Shared.getConnectionITFType()
            Me._strConnectionIPaddr = FENNORIA_Shared.getConnectionIPAddr(1)

            strPortNum = FENNORIA_Shared.getConnectionPortNum()
            If IsNumeric(strPortNum) Then
                Me._intConnectionPortNum = Convert.ToInt32(strPortNum)
            Else
                Me._intConnectionPortNum = -1
            End If

        Catch ex As Exception
            Me._strConnectionIPaddr = ""
            Me._intConnectionPortNum = -1
            Me._strConnectionType = "0"
        End Try
    End Sub

    ''' <summary>
    ''' Saves user settings first, then steps the state down. MONITORING ends the monitor and
    ''' becomes CONNECT, which the second test then disconnects, so both steps run when monitoring.
    ''' </summary>
    Private Sub exitForm()

        Me.saveOneshotSendValue()

        saveDefaultLoggingConfiguration()

        saveDefaultViewFilter()

        If Me._commState = CommunicationState.MONITORING Then
            Me.tmrLogging.Stop()
            Me._commAir.CmdEndMonitor()
            Me._commState = CommunicationState.CONNECT
        End If
        If Me._commState = CommunicationState.CONNECT Then
            execDisconnect()
            Me._commState = CommunicationState.DISCONNECT
        End If

        ' The communication object and the dialogs are disposed only after all device commands
        ' have been sent.
        Me._commAir.Dispose()

        Me.dlgFileOpen.Dispose()
        Me.dlgFileSave.Dispose()
        Me.dlgFolderSelect.Dispose()
    End Sub

    ''' <summary>
    ''' Stops the timer on entry so a slow tick cannot overlap the next one. A stopwatch measures
    ''' the work so the period stays near 100 ms: 30 ms of work gives a next interval of 70, and 100
    ''' ms or more gives 1, the smallest allowed.
    ''' </summary>
    Private Sub tmrLogging_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrLogging.Tick
        Dim strMsg As String = ""
        Dim intFolderSize As Integer
        Dim bytLogData As Byte() = Nothing
        Dim lstLogData As List(Of LogData) = Nothing
        Dim watch As New Stopwatch

        watch.Reset()
        watch.Start()

        Me.tmrLogging.Stop()

        ' Stop requested: ends the monitor, turns the monitoring window into a normal view window
        ' and returns the controls to connected mode.
        If Me._blnLoggingStop Then
            strMsg = Me._commAir.CmdEndMonitor()
            Me._formChild.switchToViewMode()
            Me.ControlEnableModeConnect()
            Me._commState = CommunicationState.CONNECT
        Else
            ' Each step runs only if the previous one returned an empty message: fetch bytes,
            ' parse them, append and scroll to the last row, then check storage.
            strMsg = Me._commAir.CmdGetLogData(bytLogData)
            If strMsg.Length = 0 Then
                strMsg = convertLogData(bytLogData, lstLogData)
            End If
            If strMsg.Length = 0 Then
                Me._formChild.addLogData(lstLogData)
                Me._formChild.viewLastItem()
            End If
            If strMsg.Length = 0 Then
                intFolderSize = CInt(Me._folderSize.getSize() / 1024 ^ 2)
                If intFolderSize > FENNORIA_Shared.getMaxStorageSize() Then
                    strMsg = "154:Storage Full."
                End If
            End If
        End If
        watch.Stop()

        ' Any error, including one from the end-monitor call in the stop branch, forces a stop. It
        ' ends the monitor, shows the message, resets the link and returns to CONNECT.
        If strMsg.Length <> 0 Then
            Me._blnLoggingStop = True
            Me._commAir.CmdEndMonitor()
            MsgBox(strMsg, MsgBoxStyle.Critical, "FENNORIA")
            Me._commAir.CmdReset()
            Me._formChild.switchToViewMode()
            Me.ControlEnableModeConnect()
            Me._commState = CommunicationState.CONNECT
        End If

        ' The timer restarts only while monitoring continues. After a stop, the flag is cleared so
        ' the next session starts clean and the timer stays stopped.
        If Me._blnLoggingStop = False Then
            If watch.ElapsedMilliseconds >= 100 Then
                Me.tmrLogging.Interval = 1
            Else
                Me.tmrLogging.Interval = CInt(100 - watch.ElapsedMilliseconds)
            End If
            Me.tmrLogging.Start()
        Else
            Me._blnLoggingStop = False
        End If
    End Sub

    ''' <summary>
    ''' Splits a buffer of back-to-back variable-length records into LogData entries. Each entry's
    ''' array gets a 15-byte header followed by the payload. On any error the message "140" is
    ''' returned, and the caller ignores the partly filled list.
    ''' </summary>
    Private Function convertLogData(ByVal bytLogData As Byte(), _
                                    ByRef lstLogData As List(Of LogData)) As String
        Dim strResult As String = ""
        Dim logData As LogData
        Dim intIndex As Integer
        Dim intLogDataIndex As Integer
        Dim intCopyIndex As Integer
        Dim intLendth As Integer

        lstLogData = New List(Of LogData)()

        Do


            ' The outer Do runs exactly once, and the list is cleared at its start.
            lstLogData.Clear()

            intIndex = 0
            Try
                Do While True
                    ' Consuming the buffer exactly ends parsing with success, so an empty buffer
                    ' gives an empty list.
                    If intIndex = bytLogData.Length Then
                        Exit Try
                    End If
                    logData = New LogData

                    intLogDataIndex = 0

                    ' Fewer than 11 bytes left cannot hold a fixed header, so the trailing bytes
                    ' count as a format error.
                    If bytLogData.Length - intIndex < 11 Then
                        strResult = "140:Log Data Convert Error."
                        Exit Try
                    End If

                    ' The first two bytes, read with BitConverter, hold the flag word that is
                    ' tested against BIT_TIMESTAMP.
                    Dim usShort As UInteger = BitConverter.ToUInt16(bytLogData, intIndex)

                    '時間,ch,フラグ,idのコピー
                    Array.Copy(bytLogData, intIndex, logData.LogDataArray, 0, 11)
                    intIndex = intIndex + 11

                    intLogDataIndex = intLogDataIndex + 11

                    'タイムスタンプのコピー
                    If (usShort And (BIT_TIMESTAMP)) = BIT_TIMESTAMP Then
                        Array.Copy(bytLogData, intIndex, logData.LogDataArray, intLogDataIndex, 4)
                        intIndex = intIndex + 4
                    Else
                        For intCopyIndex = 14 To 10 Step -1
                            logData.LogDataArray(intCopyIndex) = logData.LogDataArray(intCopyIndex - 4)
                        Next
                        For intCopyIndex = 6 To 9
                            logData.LogDataArray(intCopyIndex) = 0
                        Next
                    End If
                    intLogDataIndex = intLogDataIndex + 4

                    ' The payload length is the last header byte, at index 14. For example, an
                    ' unflagged record whose input byte 10 is 2 takes 11 + 2 = 13 input bytes.
                    intLendth = logData.LogDataArray(intLogDataIndex - 1)
                    ' A length larger than the remaining bytes means a truncated record, which is
                    ' an error.
                    If bytLogData.Length - intIndex < intLendth Then
                        strResult = "140:Log Data Convert Error."
                        Exit Try
                    End If

                    If intLendth > 0 Then
                        Array.Copy(bytLogData, intIndex, logData.LogDataArray, intLogDataIndex, intLendth)
                    End If
                    intIndex = intIndex + intLendth
                    intLogDataIndex = intLogDataIndex + intLendth

                    lstLogData.Add(logData)
                Loop

            Catch ex As Exception
                strResult = "140:Log Data Convert Error."
            End Try


            Exit Do
        Loop

        Return strResult
    End Function

    ''' <summary>
    ''' Each input change validates the affected field and then calls ControlEnableOneshotSend.
    ''' </summary>
    Private Sub cmbOneshotSendChannel_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOneshotSendChannel.SelectedIndexChanged

        checkOneshotSendChannel()

        ControlEnableOneshotSend()
    End Sub

    ''' <summary>
    ''' Changing the ID format re-checks the ID because the allowed range depends on the format.
    ''' </summary>
    Private Sub cmbOneshotSendIDFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOneshotSendIDFormat.SelectedIndexChanged
        checkOneshotSendID()

        ControlEnableOneshotSend()
    End Sub

    Private Sub txtOneshotSendID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOneshotSendID.TextChanged
        checkOneshotSendID()

        ControlEnableOneshotSend()
    End Sub

    Private Sub txtOneshotSendData_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOneshotSendData.TextChanged
        checkOneshotSendData()

        ControlEnableOneshotSend()
    End Sub

    ''' <summary>
    ''' Marks the channel Pink when it is disabled, when receive ACK is off, or when sending is
    ''' enabled and all 8 send items are enabled. It is White when sending is disabled, because the
    ''' item count is then skipped. btnOneshotSend_Click reads this colour as the validity result.
    ''' </summary>
    Private Sub checkOneshotSendChannel()
        Try
            Dim intCH As Integer = cmbOneshotSendChannel.SelectedIndex
            Dim intItem As Integer
            Dim ch_enable As LoggingConfiguration.En_Dis = LoggingConfiguration.En_Dis.ENABLE
            Dim ack_on As LoggingConfiguration.CanAck = LoggingConfiguration.CanAck.ACK_ON
            If Me._loggingConf(intCH) <> ch_enable Then
                cmbOneshotSendChannel.BackColor = Color.Pink
                Exit Try
            End If
            If Me._loggingConf.CANxReceiveACK(intCH) <> ack_on Then
                cmbOneshotSendChannel.BackColor = Color.Pink
                Exit Try
            End If
            If Me._loggingConf.CANxSendEnable(intCH) <> ch_enable Then
                cmbOneshotSendChannel.BackColor = Color.White
                Exit Try
            End If
            Dim intEnableLen As Integer = 0
            For intItem = 0 To 7 Step 1
                If Me._loggingConf.CANxSendItemEnable(intCH, intItem) = ch_enable Then
                    intEnableLen += 1
                End If
            Next
            If intEnableLen >= 8 Then
                cmbOneshotSendChannel.BackColor = Color.Pink
                Exit Try
            End If
            cmbOneshotSendChannel.BackColor = Color.White
        Catch ex As Exception
            cmbOneshotSendChannel.BackColor = Color.Pink
        End Try
    End Sub

    ''' <summary>
    ''' An empty or non-hex ID is marked Pink. Format index 0 allows 0 to 0x7FF, an 11-bit range;
    ''' any other format allows 0 to 0x1FFFFFFF, a 29-bit range.
    ''' </summary>
    Private Sub checkOneshotSendID()
        Try
            Dim intValue As Integer
            If txtOneshotSendID.Text.Length <= 0 Then
                txtOneshotSendID.BackColor = Color.Pink
                Exit Try
            End If

            intValue = Convert.ToInt32(txtOneshotSendID.Text, 16)

            If cmbOneshotSendIDFormat.SelectedIndex = 0 Then
                ' Hex text with the top bit set, such as "80000000", parses to a negative number,
                ' so the lower-bound test rejects it. Text longer than 8 hex digits throws and is
                ' caught.
                If (intValue < 0) OrElse (intValue > &H7FF) Then
                    txtOneshotSendID.BackColor = Color.Pink
                Else
                    txtOneshotSendID.BackColor = Color.White
                End If
            Else
                If (intValue < 0) OrElse (intValue > &H1FFFFFFF) Then
                    txtOneshotSendID.BackColor = Color.Pink
                Else
                    txtOneshotSendID.BackColor = Color.White
                End If
            End If
        Catch ex As Exception
            txtOneshotSendID.BackColor = Color.Pink
        End Try
    End Sub

    ''' <summary>
    ''' Starts White and turns Pink for more than 8 tokens, a token longer than 2 characters, or a
    ''' non-hex token, which makes Convert throw. Empty text gives zero tokens and stays White.
    ''' </summary>
    Private Sub checkOneshotSendData()
        Dim bytValue As Byte
        Try
            txtOneshotSendData.BackColor = Color.White

            Dim strSndData As String() = txtOneshotSendData.Text.Split({" "}, StringSplitOptions.RemoveEmptyEntries)

            If strSndData.Length > 8 Then
                txtOneshotSendData.BackColor = Color.Pink
                Exit Try
            End If

            For Each strItem As String In strSndData
                If strItem.Length <= 2 Then
                    ' The parsed value is not used. The call only checks that the token is valid
                    ' hex.
                    bytValue = Convert.ToByte(strItem, 16)
                Else
                    txtOneshotSendData.BackColor = Color.Pink
                    Exit Try
                End If
            Next
        Catch ex As Exception
            txtOneshotSendData.BackColor = Color.Pink
        End Try
    End Sub

    ''' <summary>
    ''' Reads header lines into lstConfig until a line starting with "TIME,CH," (any case), which is
    ''' not stored. Every later non-empty line must have exactly 15 comma fields and is passed to
    ''' frmView in batches.
    ''' </summary>
    Public Function loadLogFile(ByVal strFilename As String, _
                                ByRef lstConfig As List(Of String), _
                                ByRef frmView As frmLogView) As String
        Dim strMsg As String = ""
        Dim intIndex As Integer
        Dim lstList As New List(Of String)
        Dim strLogData As String()
        Dim strLine As String

        lstList.Clear()
        lstList.Capacity = 1000


        Try
            Using objStreamReader As StreamReader = New StreamReader(strFilename)

                lstConfig = New List(Of String)
                lstConfig.Clear()

                intIndex = 0

                Do While True
                    If objStreamReader.EndOfStream Then
                        strMsg = "143:Log File Format Error."
                        Exit Do
                    End If

                    strLine = objStreamReader.ReadLine()

                    If strLine.ToUpper.StartsWith("TIME,CH,") Then
                        Exit Do
                    End If

                    intIndex += 1

                    lstConfig.Add(strLine)

                    If intIndex >= 200 Then
                        strMsg = "143:Log File Format Error."
                        Exit Do
                    End If
                Loop

                If strMsg.Length = 0 Then
                    Do While objStreamReader.EndOfStream = False
                        strLine = objStreamReader.ReadLine()

                        If strLine.Length > 0 Then

                            strLogData = strLine.Split(","c)

                            ' One malformed data line stops the load with an error, but batches
                            ' already passed to frmView remain there.
                            If strLogData.Length <> 15 Then
                                strMsg = "143:Log File Format Error."
                                Exit Do
                            End If

                            lstList.Add(strLine)

                            ' Passing rows on in batches of 50,000 keeps the local list from
                            ' growing with the file size.
                            If lstList.Count >= 50000 Then
                                frmView.addLogData(lstList)

                                lstList.Clear()
                            End If
                        End If
                    Loop

                    ' The final partial batch is added only if no format error occurred.
                    If strMsg.Length = 0 AndAlso lstList.Count > 0 Then
                        frmView.addLogData(lstList)

                        lstList.Clear()
                    End If
                End If
            End Using
        Catch ex As Exception
            strMsg = "144:Log File Open Error."
        End Try


        Return strMsg
    End Function

    ''' <summary>
    ''' CType of Nothing yields Nothing, so with no active child the click does nothing. Otherwise
    ''' it toggles the child's filter and updates the button to match.
    ''' </summary>
    Private Sub btnViewFilterEnable_Click(ByVal sender As System.Object, _
                                          ByVal e As System.EventArgs) _
                                          Handles btnViewFilterEnable.Click
        Dim frmChild As frmLogView = CType(Me.ActiveMdiChild, frmLogView)

        If frmChild IsNot Nothing Then
            If frmChild.ViewFilterEnable Then
                Me.setBtnViewFilterEnableToDisable()
                frmChild.ViewFilterEnable = False
            Else
                Me.setBtnViewFilterEnableToEnable()
                frmChild.ViewFilterEnable = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Disconnected mode: commands that need the device are disabled, while local file,
    ''' configuration, view and window menus stay enabled. ControlEnableIfHasChild runs last so its
    ''' items follow _blnHasChildWindow.
    ''' </summary>
    Private Sub ControlEnableModeDisconnect()
        Me.mnuFileMenu.Enabled = True
        Me.mnuLogFile.Enabled = True
        Me.mnuOpenLogFileFromPC.Enabled = True
        Me.mnuOpenLogFileFromAir.Enabled = False
        Me.mnuUploadLogFiles.Enabled = False
        Me.mnuPurgeLogFileOneFile.Enabled = False
        Me.mnuPurgeAllLogFileAllFiles.Enabled = False
        Me.mnuConfigurationFile.Enabled = True
        Me.mnuLoadConfigurationFileFromPC.Enabled = True
        Me.mnuLoadConfigurationFileFromAir.Enabled = False
        Me.mnuSaveConfigurationFileToPC.Enabled = True
        Me.mnuSaveConfigurationFileToAir.Enabled = False
        Me.mnuPurgeConfigurationFile.Enabled = False
        Me.mnuToolFiletoair.Enabled = False
        Me.mnuExit.Enabled = True

        Me.mnuLoggerMenu.Enabled = True
        Me.mnuConnect.Enabled = True
        Me.mnuDisconnect.Enabled = False
        Me.mnuConnectionConfiguration.Enabled = True
        Me.mnuLoggingStart.Enabled = False
        Me.mnuLoggingStop.Enabled = False
        Me.mnuLoggingConfiguration.Enabled = True
        Me.mnuSelectCurrentConfigurationFile.Enabled = False
        Me.mnuSelectCurrentSenarioFile.Enabled = False
        Me.mnuMaintenance.Enabled = True
        Me.mnuAddLoggerLicense.Enabled = True
        Me.mnuReadLoggerLicense.Enabled = False
        Me.mnuUpdateAirFirmware.Enabled = True
        Me.mnuUpdateLoggerFirmware.Enabled = True

        Me.mnuViewMenu.Enabled = True
        Me.mnuViewFilter.Enabled = True

        Me.mnuSearchMenu.Enabled = True

        Me.mnuWindowMenu.Enabled = True
        Me.mnuWindowCascade.Enabled = True
        Me.mnuWindowHorizontal.Enabled = True
        Me.mnuWindowVertical.Enabled = True

        Me.mnuHelpMenu.Enabled = True
        Me.mnuVersion.Enabled = True
        Me.mnuWebPage.Enabled = True

        Me.btnConnect.Enabled = True
        Me.btnDisconnect.Enabled = False
        Me.btnLoggingStart.Enabled = False
        Me.btnLoggingStop.Enabled = False

        Me.lblLoggerFirmwareVersion.Enabled = True
        Me.lblOneshotSend.Enabled = True
        Me.lblOneshotSendChannel.Enabled = True
        Me.lblOneshotSendData.Enabled = True
        Me.lblOneshotSendID.Enabled = True
        Me.lblOneshotSendIDFormat.Enabled = True
        Me.txtOneshotSendID.Enabled = True
        Me.txtOneshotSendData.Enabled = True
        Me.cmbOneshotSendChannel.Enabled = True
        Me.cmbOneshotSendIDFormat.Enabled = True
        ' The send button starts disabled in both modes.
        Me.btnOneshotSend.Enabled = False

        For Each child As Form In Me.MdiChildren
            CType(child, frmLogView).Enabled = True
        Next

        ControlEnableIfHasChild()

    End Sub

    ''' <summary>
    ''' Connected mode: device commands are enabled, but Logging Stop stays disabled because
    ''' monitoring has not started.
    ''' </summary>
    Private Sub ControlEnableModeConnect()
        Me.mnuFileMenu.Enabled = True
        Me.mnuLogFile.Enabled = True
        Me.mnuOpenLogFileFromPC.Enabled = True
        Me.mnuOpenLogFileFromAir.Enabled = True
        Me.mnuUploadLogFiles.Enabled = True
        Me.mnuPurgeLogFileOneFile.Enabled = True
        Me.mnuPurgeAllLogFileAllFiles.Enabled = True
        Me.mnuConfigurationFile.Enabled = True
        Me.mnuLoadConfigurationFileFromPC.Enabled = True
        Me.mnuLoadConfigurationFileFromAir.Enabled = True
        Me.mnuSaveConfigurationFileToPC.Enabled = True
        Me.mnuSaveConfigurationFileToAir.Enabled = True
        Me.mnuPurgeConfigurationFile.Enabled = True
        Me.mnuToolFiletoair.Enabled = True
        Me.mnuExit.Enabled = True

        Me.mnuLoggerMenu.Enabled = True
        Me.mnuConnect.Enabled = True
        Me.mnuDisconnect.Enabled = True
        Me.mnuConnectionConfiguration.Enabled = True
        Me.mnuLoggingStart.Enabled = True
        Me.mnuLoggingStop.Enabled = False
        Me.mnuLoggingConfiguration.Enabled = True
        Me.mnuSelectCurrentConfigurationFile.Enabled = True
        Me.mnuSelectCurrentSenarioFile.Enabled = True
        Me.mnuMaintenance.Enabled = True
        Me.mnuAddLoggerLicense.Enabled = True
        Me.mnuReadLoggerLicense.Enabled = True
        Me.mnuUpdateAirFirmware.Enabled = True
        Me.mnuUpdateLoggerFirmware.Enabled = True

        Me.mnuViewMenu.Enabled = True
        Me.mnuViewFilter.Enabled = True

        Me.mnuSearchMenu.Enabled = True

        Me.mnuWindowMenu.Enabled = True
        Me.mnuWindowCascade.Enabled = True
        Me.mnuWindowHorizontal.Enabled = True
        Me.mnuWindowVertical.Enabled = True

        Me.mnuHelpMenu.Enabled = True
        Me.mnuVersion.Enabled = True
        Me.mnuWebPage.Enabled = True

        Me.btnConnect.Enabled = True
        Me.btnDisconnect.Enabled = True
        Me.btnLoggingStart.Enabled = True
        Me.btnLoggingStop.Enabled = False

        Me.lblLoggerFirmwareVersion.Enabled = True
        Me.lblOneshotSend.Enabled = True
        Me.lblOneshotSendChannel.Enabled = True
        Me.lblOneshotSendData.Enabled = True
        Me.lblOneshotSendID.Enabled = True
        Me.lblOneshotSendIDFormat.Enabled = True
        Me.txtOneshotSendID.Enabled = True
        Me.txtOneshotSendData.Enabled = True
        Me.cmbOneshotSendChannel.Enabled = True
        Me.cmbOneshotSendIDFormat.Enabled = True
        Me.btnOneshotSend.Enabled = False

        ' Each MDI child is cast to frmLogView and re-enabled.
        For Each child As Form In Me.MdiChildren
            CType(child, frmLogView).Enabled = True
        Next

        ControlEnableIfHasChild()

    End Sub

    ''' <summary>
    ''' Enables saving, searching and the filter toggle only while _blnHasChildWindow is true.
    ''' </summary>
    Private Sub ControlEnableIfHasChild()
        Me.mnuSaveLogFile.Enabled = Me._blnHasChildWindow

        Me.mnuSearch.Enabled = Me._blnHasChildWindow
        Me.mnuSearchNext.Enabled = Me._blnHasChildWindow
        Me.mnuSearchPrev.Enabled = Me._blnHasChildWindow

        Me.btnSearch.Enabled = Me._blnHasChildWindow
        Me.btnSearchNext.Enabled = Me._blnHasChildWindow
        Me.btnSearchPrev.Enabled = Me._blnHasChildWindow

        Me.btnViewFilterEnable.Enabled = Me._blnHasChildWindow
    End Sub

End Class
