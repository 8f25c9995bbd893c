''' <summary>
''' The jobs of connection settings, logging configuration, configuration files and scenario files,
''' run through the main window's own menu methods. Every message box is answered Yes (one with only
''' OK takes it as OK) and its text kept; the other modal windows are driven from the handle of Run.
''' </summary>
Public Class ConfigurationJobTests
    Implements IDisposable

    ''' <summary>
    ''' One answerer per test object, set to answer Yes; its Messages collect every message box text
    ''' raised inside Run, so each test asserts the exact list it expects.
    ''' </summary>
    Private ReadOnly _answers As New ModalAnswers(DialogResult.Yes)

    ''' <summary>
    ''' Joins the list's items with "/", so two files read "kept.LSS/OTHER.LSS" and an empty list
    ''' reads as an empty string, which makes list contents comparable in one assertion.
    ''' </summary>
    Private Shared Function Items(list As ListBox) As String
        Return String.Join("/", list.Items.Cast(Of Object))
    End Function

    ''' <summary>
    ''' Releases the answerer when xUnit disposes the test object after each test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        _answers.Dispose()
    End Sub

    ''' <summary>A configuration that uses every kind of item the text holds.</summary>
    Private Shared Sub FillRich(c As LoggingConfiguration)
        ' Starting from a cleared configuration means every item not set below keeps its cleared
        ' value, so two fills produce equal configuration strings.
        c.clearAllLoggingConfiguration()
        ' The first index is the CAN channel: index 1 is what the dialog's CAN2 page edits, as the
        ' expected values in the Set test show.
        c.CANxEnable(1) = LoggingConfiguration.En_Dis.ENABLE
        c.CANxBaudrate(1) = LoggingConfiguration.CanBaud.BAUD250K
        c.CANxSamplepoint(0) = LoggingConfiguration.CanSample.SAMPLE70PERCENT
        c.CANxReceiveACK(1) = LoggingConfiguration.CanAck.ACK_ON
        c.CANxReceiveFilterEnable(1) = LoggingConfiguration.En_Dis.ENABLE
        ' Receive filter items take (channel, item); filter item 1 is left disabled but still
        ' carries an ID and mask, so disabled items must survive save and load too.
        c.CANxReceiveFilterItemEnable(1, 0) = LoggingConfiguration.En_Dis.ENABLE
        c.CANxReceiveFilterProcess(1, 0) = LoggingConfiguration.CanFilterReceive.RECEIVE_DATA
        c.CANxReceiveFilterCanIDFormat(1, 0) = LoggingConfiguration.CanIdFormat.EXTENDED
        c.CANxReceiveFilterCanID(1, 0) = &H1ABCDEF
        c.CANxReceiveFilterCanIDMask(1, 0) = &H1FFFFFFF
        c.CANxReceiveFilterCanDataFilter(1, 0) = LoggingConfiguration.CanDataFilter.FILTER_2
        c.CANxReceiveFilterItemEnable(1, 1) = LoggingConfiguration.En_Dis.DISABLE
        c.CANxReceiveFilterCanID(1, 1) = &H12
        c.CANxReceiveFilterCanIDMask(1, 1) = &H7F0
        ' Data filter conditions take (channel, filter item, condition); the count of 2 covers
        ' conditions 0 and 1 set below.
        c.CANxDataFilterCount(1, 2) = 2
        c.CANxDataFilterconditional(1, 2, 0) = LoggingConfiguration.conditionalexpression.UNDER
        c.CANxDataFilterByte(1, 2, 0) = 1
        c.CANxDataFilterBit(1, 2, 0) = 7
        c.CANxDataFilterSize(1, 2, 0) = 16
        c.CANxDataFilterData1(1, 2, 0) = 100
        c.CANxDataFilterData2(1, 2, 0) = 60000
        c.CANxDataFilterconditional(1, 2, 1) = LoggingConfiguration.conditionalexpression.NOTEQUAL
        c.CANxDataFilterByte(1, 2, 1) = 7
        c.CANxDataFilterBit(1, 2, 1) = 0
        c.CANxDataFilterSize(1, 2, 1) = 1
        c.CANxDataFilterData1(1, 2, 1) = 1
        c.CANxSendEnable(0) = LoggingConfiguration.En_Dis.ENABLE
        c.CANxSendCycle(0) = 20
        c.CANxSendCycle(1) = 5000
        c.CANxSendItemEnable(0, 0) = LoggingConfiguration.En_Dis.ENABLE
        c.CANxSendCanIDFormat(0, 0) = LoggingConfiguration.CanIdFormat.EXTENDED
        c.CANxSendCanID(0, 0) = &H18FF0001
        c.CANxSendDLC(0, 0) = 3
        c.CANxSendData(0, 0, 0) = &HA
        c.CANxSendData(0, 0, 2) = &HFF
        c.CANxReceiveFilterItemEnable(0, 0) = LoggingConfiguration.En_Dis.ENABLE
        c.CANxReceiveFilterProcess(0, 0) = LoggingConfiguration.CanFilterReceive.DISCARD
        c.CANxReceiveFilterCanID(0, 0) = &H100
        c.CANxReceiveFilterCanIDMask(0, 0) = &H700
        c.CANxDataFilterCount(0, 7) = 1
        c.CANxDataFilterconditional(0, 7, 0) = LoggingConfiguration.conditionalexpression.OVER
        c.CANxDataFilterByte(0, 7, 0) = 0
        c.CANxDataFilterBit(0, 7, 0) = 7
        c.CANxDataFilterSize(0, 7, 0) = 32
        c.CANxDataFilterData1(0, 7, 0) = 5
        ' The largest 32-bit unsigned value is written as a Long literal, since it does not fit in
        ' Integer; with size 32 it tests the widest data comparison.
        c.CANxDataFilterData2(0, 7, 0) = 4294967295L
        c.StartConditionTriggerIN = LoggingConfiguration.S_Condition_TrigIN.ACC_LEVEL
        c.EndConditionTriggerIN = LoggingConfiguration.E_Condition_TrigIN.TRG_LEVEL
        c.StartEndTrigger = LoggingConfiguration.S_E_Trigger.TRG_LEVEL
        c.StartCondition = LoggingConfiguration.S_Condition.CAN_RECEIVE
        c.StartConditionCanChannel = LoggingConfiguration.CanChannel.CH2
        c.StartConditionCanID = &H7FF
        c.EndCondition = LoggingConfiguration.E_Condition.TIME
        c.EndConditionTime = 3600
        c.StartBefore = 5
        c.NoiseFilter = 200
        c.CycleSampling = 3
        c.TriggerOut = LoggingConfiguration.TrigOut.ACC_IN
        c.SleepEnable = LoggingConfiguration.En_Dis.ENABLE
        c.SleepTime = 600
        c.LogfileSplit = LoggingConfiguration.Logfile_Split.SIZE_2M
        c.LogfileSaveMode = LoggingConfiguration.Logfile_SaveMode.APPEND
    End Sub

    <Fact>
    Public Sub ConnectionSettingsAreSavedAndTheNextConnectUsesThem()
        ' The interface type is reset before the window opens so the test does not depend on a
        ' type left behind by another test; the dialog then switches to WLAN.
        FENNORIA_Shared.setConnectionITFType("0")
        Using dev As New StandInDevice, main As frmMain = NewMain()
            _answers.Run(Sub() CallPrivate(main, "execConnectionConfiguration"),
                Sub(dlg As frmConnectionConfiguration)
                    dlg.radConnectionConfigurationWLAN.Checked = True
                    dlg.cmbConnectionConfigurationIPAddress.Text = "127.0.0.1"
                    ' The port box is filled in hexadecimal, while the saved port is checked in
                    ' decimal below; a port of 8080 would be typed as 1F90 and saved as "8080".
                    dlg.txtConnectionConfigurationPortNum.Text = dev.Port.ToString("X")
                    dlg.txtConnectionConfigurationMemo.Text = "stand-in"
                    dlg.btnConnectionConfigurationOK.PerformClick()
                End Sub)
            ' The connect runs after the dialog has closed, so it can only reach the device
            ' through the settings just saved.
            CallPrivate(main, "execConnectClick")

            ' No message box appeared during configuration or connect, and the label opens with
            ' the WLAN line and the device's serial number.
            Assert.Empty(_answers.Messages)
            Assert.StartsWith("WLAN Connect" & vbNewLine & "air Serial No. : " & dev.Serial, main.lblLoggerFirmwareVersion.Text)
            Assert.Equal(dev.Port.ToString(), FENNORIA_Shared.getConnectionPortNum())
            Assert.Equal("stand-in", FENNORIA_Shared.getConnectionMemo(1))
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurationFilesOnTheAirAreSavedLoadedSelectedAndPurged()
        Using dev As New StandInDevice, main As frmMain = ConnectedMain(dev)
            Dim saveKept As Action =
                Sub()
                    _answers.Run(Sub() CallPrivate(main, "execSaveConfigurationFileToAir"),
                        Sub(dlg As frmSaveConfigurationFile)
                            dlg.txtSaveConfigurationFileName.Text = "kept"
                            dlg.btnSaveConfigurationFileSave.PerformClick()
                        End Sub)
                End Sub
            ' The rich configuration is in memory before the first save, so the file on the device
            ' holds every kind of item.
            FillRich(LoggingConfigurationOf(main))
            saveKept()
            ' Changing one item between the two saves makes the second file differ from the first;
            ' the file matching the later string proves the overwrite took place after the Yes
            ' answer.
            LoggingConfigurationOf(main).CycleSampling = 5
            Dim saved As String = LoggingConfigurationOf(main).getLoggingConfigurationString()
            saveKept()
            Assert.Contains("Configuration File : kept.LSS", main.lblLoggerFirmwareVersion.Text)
            Assert.Equal(saved, File.ReadAllText(Path.Combine(dev.DataFolder, "config", "kept.LSS")))
            ' A second file written straight into the device's folder gives the load, select and
            ' purge dialogs two entries to list.
            File.WriteAllText(Path.Combine(dev.DataFolder, "config", "OTHER.LSS"), saved)

            Dim shown As String = ""
            LoggingConfigurationOf(main).clearAllLoggingConfiguration()
            ' With the configuration and the file name label both emptied, the load alone must
            ' restore the configuration string and the "kept.LSS" label.
            SetField(main, "_labelConfigFilename", "")
            _answers.Run(Sub() CallPrivate(main, "execLoadConfigurationFileFromAir"),
                Sub(dlg As frmLoadConfigurationFile)
                    shown = Items(dlg.lstLoadConfigurationFile)
                    dlg.lstLoadConfigurationFile.SelectedItem = "kept.LSS"
                    dlg.btnLoadConfigurationFileLoad.PerformClick()
                End Sub)
            Assert.Equal("kept.LSS/OTHER.LSS", shown)
            Assert.Equal(saved, LoggingConfigurationOf(main).getLoggingConfigurationString())
            Assert.Contains("Configuration File : kept.LSS", main.lblLoggerFirmwareVersion.Text)

            ' The first pass selects "kept.LSS"; the second pass only reads the name box and
            ' cancels, so the value kept in shown is what the dialog displays for the current file
            ' after the selection.
            For Each pick As String In {"kept.LSS", Nothing}
                _answers.Run(Sub() CallPrivate(main, "execSelectCurrentConfigurationFile"),
                    Sub(dlg As frmSelectCurrentConfigurationFile)
                        shown = dlg.txtSelectCurrentConfigurationFileName.Text
                        dlg.lstSelectCurrentConfigurationFile.SelectedItem = pick
                        If pick Is Nothing Then dlg.btnSelectCurrentConfigurationFileCancel.PerformClick() Else dlg.btnSelectCurrentConfigurationFileSelect.PerformClick()
                    End Sub)
            Next
            Assert.Equal("kept.LSS", shown)

            ' The first pass purges "OTHER.LSS"; the second pass lists what is left and cancels,
            ' so shown ends as "kept.LSS" alone.
            For Each purge As Boolean In {True, False}
                _answers.Run(Sub() CallPrivate(main, "execPurgeConfigurationFile"),
                    Sub(dlg As frmPurgeConfigurationFile)
                        shown = Items(dlg.lstPurgeConfigurationFile)
                        dlg.lstPurgeConfigurationFile.SelectedItem = "OTHER.LSS"
                        If purge Then dlg.btnPurgeConfigurationFilePurge.PerformClick() Else dlg.btnPurgeConfigurationFileCancel.PerformClick()
                    End Sub)
            Next
            Assert.Equal("kept.LSS", shown)

            ' A name that takes more bytes than characters reaches the unit whole.
            Dim longer As String = "k" & ChrW(&HF6) & "nf.LSS"
            _answers.Run(Sub() CallPrivate(main, "execSaveConfigurationFileToAir"),
                Sub(dlg As frmSaveConfigurationFile)
                    dlg.txtSaveConfigurationFileName.Text = longer
                    dlg.btnSaveConfigurationFileSave.PerformClick()
                End Sub)
            ' The file arrives on the device under the full name, with the non-ASCII character
            ' intact.
            Assert.True(File.Exists(Path.Combine(dev.DataFolder, "config", longer)))
            ' Across the whole test only the second save of "kept" asked to overwrite; the first
            ' save and the save of the new name raised no box.
            Assert.Equal({"Over Write ?"}, _answers.Messages)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FileFromTheAirThatIsNoConfigurationGives119AndChangesNothing()
        Using dev As New StandInDevice, main As frmMain = ConnectedMain(dev)
            ' The file has section markers but a send cycle of '0', which the load rejects as a
            ' format error naming SendCycle.
            File.WriteAllText(Path.Combine(dev.DataFolder, "config", "BAD.LSS"), "[CAN1]" & vbCrLf & "SendCycle '0'" & vbCrLf & "[END]" & vbCrLf)
            FillRich(LoggingConfigurationOf(main))
            Dim before As String = LoggingConfigurationOf(main).getLoggingConfigurationString()
            Dim label As String = main.lblLoggerFirmwareVersion.Text
            _answers.Run(Sub() CallPrivate(main, "execLoadConfigurationFileFromAir"),
                Sub(dlg As frmLoadConfigurationFile)
                    dlg.btnLoadConfigurationFileLoad.PerformClick()
                    dlg.btnLoadConfigurationFileCancel.PerformClick()
                End Sub)

            ' Exactly one error box appears, and the configuration string and label equal the
            ' copies taken before the load, so a rejected file is applied to neither.
            Assert.Equal({"119:Configuration File Format Error.(Item:SendCycle)"}, _answers.Messages)
            Assert.Equal(before, LoggingConfigurationOf(main).getLoggingConfigurationString())
            Assert.Equal(label, main.lblLoggerFirmwareVersion.Text)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ScenarioFileIsTransferredThenSelectedAndNotSelected()
        ' The scenario file is written in the temporary folder and picked through the window's
        ' open file dialog by ChooseFile.
        Dim scenario As String = Path.Combine(Path.GetTempPath(), "SCENARIO.CSV")
        File.WriteAllText(scenario, "1,2,3" & vbCrLf)
        Using dev As New StandInDevice, main As frmMain = ConnectedMain(dev)
            _answers.Run(Sub() CallPrivate(main, "execTransferToAir"), Sub(f) ChooseFile(main.dlgFileOpen, scenario))

            Dim shown As String = ""
            _answers.Run(Sub() CallPrivate(main, "execSelectCurrentSenarioFile"),
                Sub(dlg As frmSelectCurrentSenarioFile)
                    shown = Items(dlg.lstSelectCurrentSenarioFile)
                    dlg.btnSelectCurrentSenarioFileSelect.PerformClick()
                End Sub)
            Assert.Equal("SCENARIO.CSV", shown)
            ' The scenario line is the last line of the label once a scenario file is selected.
            Assert.EndsWith(vbNewLine & "Senario File : SCENARIO.CSV", main.lblLoggerFirmwareVersion.Text)

            _answers.Run(Sub() CallPrivate(main, "execSelectCurrentSenarioFile"),
                Sub(dlg As frmSelectCurrentSenarioFile)
                    shown = dlg.txtSelectCurrentSenarioFileName.Text
                    ' Delete in the select dialog clears the current scenario without closing the
                    ' job with a message; the label then loses its scenario line.
                    dlg.btnSelectCurrentSenarioFileDelete.PerformClick()
                End Sub)
            Assert.Equal("SCENARIO.CSV", shown)
            Assert.DoesNotContain("Senario File", main.lblLoggerFirmwareVersion.Text)
            ' The only box in the whole test is the transfer's finish notice; selecting and
            ' deleting raise none.
            Assert.Equal({"Transfer to air Finish."}, _answers.Messages)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub BadWlanAddressOrPortIsRefusedWith160AndNothingIsSaved()
        ' Known address and port are stored first, so after the refused inputs they can be
        ' compared unchanged.
        FENNORIA_Shared.setConnectionIPAddr(1, "127.0.0.1")
        FENNORIA_Shared.setConnectionPortNum("8080")
        Using main As frmMain = NewMain()
            _answers.Run(Sub() CallPrivate(main, "execConnectionConfiguration"),
                Sub(dlg As frmConnectionConfiguration)
                    dlg.radConnectionConfigurationWLAN.Checked = True
                    ' An octet of 256 is outside 0 to 255, so the first OK is refused; the second
                    ' OK is refused for the empty port, giving two 160 boxes.
                    dlg.cmbConnectionConfigurationIPAddress.Text = "127.0.0.256"
                    dlg.btnConnectionConfigurationOK.PerformClick()
                    dlg.cmbConnectionConfigurationIPAddress.Text = "10.0.0.1"
                    dlg.txtConnectionConfigurationPortNum.Text = ""
                    dlg.btnConnectionConfigurationOK.PerformClick()
                    dlg.btnConnectionConfigurationCancel.PerformClick()
                End Sub)

            Assert.Equal({"160:WLAN Input Error.", "160:WLAN Input Error."}, _answers.Messages)
            Assert.Equal("127.0.0.1", FENNORIA_Shared.getConnectionIPAddr(1))
            Assert.Equal("8080", FENNORIA_Shared.getConnectionPortNum())
            ' The window's own port field also keeps 8080, so a refused dialog changes neither the
            ' shared settings nor the window.
            Assert.Equal(8080, GetField(main, "_intConnectionPortNum"))
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LoggingConfigurationSetIsKeptAndShownAgainCancelAndSetErrorsChangeNothing()
        Using main As frmMain = NewMain()
            FillRich(LoggingConfigurationOf(main))
            ' A file name is set so the label can show the change mark after Set.
            SetField(main, "_labelConfigFilename", "A.LSS")
            _answers.Run(Sub() CallPrivate(main, "execLoggingConfiguration"),
                Sub(dlg As frmLoggingConfiguration)
                    dlg.chkLoggingConfigurationCAN2LoggingEnable.Checked = True
                    ' Index 3 of the baud list is 1000 Kbps, shown later as "1000Kbps" and
                    ' expected as BAUD1000K.
                    dlg.cmbLoggingConfigurationCAN2LoggingBaud.SelectedIndex = 3
                    dlg.txtLoggingConfigurationCAN2SendCycle.Text = "250"
                    CallPrivate(dlg, "btnLoggingConfigurationCAN2SendAdd_Click", Nothing, EventArgs.Empty)
                    Dim row As DataGridViewRow = dlg.dgvLoggingConfigurationCAN2Send.Rows(0)
                    row.Cells(2).Value = "7FF"
                    row.Cells(3).Value = "2"
                    ' The data cell holds hexadecimal bytes separated by spaces: "AB 1" becomes
                    ' bytes &HAB and &H01, shown back as "AB 01" when the dialog reopens.
                    row.Cells(4).Value = "AB 1"
                    dlg.radLoggingConfigurationLoggingEndTime.Checked = True
                    dlg.txtLoggingConfigurationLoggingEndTimeElapsed.Text = "90"
                    ' The handlers are called directly rather than through PerformClick, with a
                    ' null sender and empty arguments.
                    CallPrivate(dlg, "btnLoggingConfigurationSet_Click", Nothing, EventArgs.Empty)
                End Sub)

            ' What was typed is kept, and every other page saves back what it showed.
            Dim expected As New LoggingConfiguration
            ' The expected configuration is the rich fill plus only the typed changes, so every
            ' page not touched must write back exactly what it loaded.
            FillRich(expected)
            expected.CANxEnable(1) = LoggingConfiguration.En_Dis.ENABLE
            expected.CANxBaudrate(1) = LoggingConfiguration.CanBaud.BAUD1000K
            expected.CANxSendCycle(1) = 250
            expected.CANxSendItemEnable(1, 0) = LoggingConfiguration.En_Dis.ENABLE
            expected.CANxSendCanID(1, 0) = &H7FF
            expected.CANxSendDLC(1, 0) = 2
            expected.CANxSendData(1, 0, 0) = &HAB
            expected.CANxSendData(1, 0, 1) = &H1
            expected.EndCondition = LoggingConfiguration.E_Condition.TIME
            expected.EndConditionTime = 90
            Dim setText As String = expected.getLoggingConfigurationString()
            Assert.Equal(setText, LoggingConfigurationOf(main).getLoggingConfigurationString())
            ' After Set changes the configuration, the label puts an asterisk before the file
            ' name.
            Assert.Contains("Configuration File : *A.LSS", main.lblLoggerFirmwareVersion.Text)

            ' Reopened, the dialog shows what was set; a Set error (send cycle missing) and then
            ' Cancel leave the configuration as it was.
            Dim shown As String = ""
            _answers.Run(Sub() CallPrivate(main, "execLoggingConfiguration"),
                Sub(dlg As frmLoggingConfiguration)
                    Dim row As DataGridViewRow = dlg.dgvLoggingConfigurationCAN2Send.Rows(0)
                    shown = String.Join("|", dlg.chkLoggingConfigurationCAN2LoggingEnable.Checked, dlg.cmbLoggingConfigurationCAN2LoggingBaud.Text,
                                        dlg.txtLoggingConfigurationCAN2SendCycle.Text, row.Cells(2).Value, row.Cells(4).Value,
                                        dlg.radLoggingConfigurationLoggingEndTime.Checked, dlg.txtLoggingConfigurationLoggingEndTimeElapsed.Text)
                    ' Emptying the CAN1 send cycle makes Set fail, so the new CAN2 cycle of 300
                    ' must not reach the configuration.
                    dlg.txtLoggingConfigurationCAN1SendCycle.Text = ""
                    dlg.txtLoggingConfigurationCAN2SendCycle.Text = "300"
                    CallPrivate(dlg, "btnLoggingConfigurationSet_Click", Nothing, EventArgs.Empty)
                    ' The dialog is still visible after the failed Set, which is recorded as the
                    ' last field before Cancel closes it.
                    shown &= "|" & dlg.Visible
                    CallPrivate(dlg, "btnLoggingConfigurationCancel_Click", Nothing, EventArgs.Empty)
                End Sub)

            ' The reopened dialog showed the set values: CAN2 enabled, 1000Kbps, cycle 250, ID
            ' 7FF, data "AB 01", end by time, 90, and then stayed open after the error.
            Assert.Equal("True|1000Kbps|250|7FF|AB 01|True|90|True", shown)
            Assert.Equal({"110:Logging Configuration Set Error.(CAN1 SendCycle)"}, _answers.Messages)
            Assert.Equal(setText, LoggingConfigurationOf(main).getLoggingConfigurationString())
            Assert.Contains("Configuration File : *A.LSS" & vbNewLine, main.lblLoggerFirmwareVersion.Text)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurationFileSavedToPCLoadsBackTheSame()
        Dim lss As String = Path.Combine(Path.GetTempPath(), "ROUND.LSS")
        ' Any file left from an earlier run is removed, so the save finds no file to overwrite and
        ' raises no box, as the empty message list below requires.
        File.Delete(lss)
        Using main As frmMain = NewMain()
            FillRich(LoggingConfigurationOf(main))
            Dim saved As String = LoggingConfigurationOf(main).getLoggingConfigurationString()

            _answers.Run(Sub() CallPrivate(main, "execSaveConfigurationFileToPC"), Sub(f) ChooseFile(main.dlgFileSave, lss))
            LoggingConfigurationOf(main).clearAllLoggingConfiguration()
            ' With the configuration cleared, choosing channel index 1 and checking it marks the
            ' combo box pink; loading the file must change that colour.
            main.cmbOneshotSendChannel.SelectedIndex = 1
            CallPrivate(main, "checkOneshotSendChannel")
            Assert.Equal(System.Drawing.Color.Pink, main.cmbOneshotSendChannel.BackColor)
            _answers.Run(Sub() CallPrivate(main, "execLoadConfigurationFileFromPC"), Sub(f) ChooseFile(main.dlgFileOpen, lss))
            ' The one-shot channel follows the loaded configuration (CAN2 on, with ACK).
            Assert.Equal(System.Drawing.Color.White, main.cmbOneshotSendChannel.BackColor)

            Assert.Equal(saved, LoggingConfigurationOf(main).getLoggingConfigurationString())
            ' The file on the PC holds exactly the configuration string, and loading it back gives
            ' the same string.
            Assert.Equal(saved, File.ReadAllText(lss))
            Assert.Contains("Configuration File : ROUND.LSS", main.lblLoggerFirmwareVersion.Text)
            Assert.Empty(_answers.Messages)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub FileThatIsNoConfigurationGives119AndChangesNothing()
        Dim lss As String = Path.Combine(Path.GetTempPath(), "NOCONF.LSS")
        ' Enable '1' is accepted but Baudrate '9' is not, so the error names Baudrate as the
        ' failing item.
        File.WriteAllText(lss, "[CAN1]" & vbCrLf & "Enable '1'" & vbCrLf & "Baudrate '9'" & vbCrLf & "[END]" & vbCrLf)
        Using main As frmMain = NewMain()
            FillRich(LoggingConfigurationOf(main))
            Dim before As String = LoggingConfigurationOf(main).getLoggingConfigurationString()
            Dim label As String = main.lblLoggerFirmwareVersion.Text

            _answers.Run(Sub() CallPrivate(main, "execLoadConfigurationFileFromPC"), Sub(f) ChooseFile(main.dlgFileOpen, lss))

            ' One box names the bad item, and the configuration and label still equal what they
            ' were before the load.
            Assert.Equal({"119:Configuration File Format Error.(Item:Baudrate)"}, _answers.Messages)
            Assert.Equal(before, LoggingConfigurationOf(main).getLoggingConfigurationString())
            Assert.Equal(label, main.lblLoggerFirmwareVersion.Text)
            main.Close()
        End Using
    End Sub

End Class
