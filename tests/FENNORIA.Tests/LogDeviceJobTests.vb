''' <summary>
''' Monitoring, one-shot send and the log files on the air unit, through the main window's own code
''' against the stand-in device.
''' </summary>
Public Class LogDeviceJobTests

    ''' <summary>
    ''' A main window connected to dev. It starts with the logging configuration of default.lss, as
    ''' left by the last session: CAN1 logging with ACK (so that it can send), plus what configure sets.
    ''' </summary>
    Private Shared Function Connected(dev As StandInDevice, Optional configure As Action(Of LoggingConfiguration) = Nothing) As frmMain
        Dim conf As New LoggingConfiguration
        conf.StartBefore = 0
        conf.NoiseFilter = 10
        conf.SleepTime = 10
        conf.CANxSendCycle(0) = 1000
        conf.CANxSendCycle(1) = 1000
        conf.CANxEnable(0) = LoggingConfiguration.En_Dis.ENABLE
        conf.CANxReceiveACK(0) = LoggingConfiguration.CanAck.ACK_ON
        If configure IsNot Nothing Then configure(conf)
        IO.File.WriteAllText(FENNORIA_Shared.getAZ992AppDataFolder() & "default.lss", conf.getLoggingConfigurationString())
        Dim main As frmMain = ConnectedMain(dev)
        Assert.Equal(conf.getLoggingConfigurationString(), LoggingConfigurationOf(main).getLoggingConfigurationString())
        Return main
    End Function

    Private Shared Sub Tick(main As frmMain)
        CallPrivate(main, "tmrLogging_Tick", Nothing, EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub LoggerStartShowsTheCyclicFramesAndStopKeepsTheWindow()
        Using dev As New StandInDevice, main As frmMain = Connected(dev,
                Sub(conf)
                    conf.CANxSendEnable(0) = LoggingConfiguration.En_Dis.ENABLE
                    conf.CANxSendCycle(0) = 50
                    conf.CANxSendItemEnable(0, 0) = LoggingConfiguration.En_Dis.ENABLE
                    conf.CANxSendCanID(0, 0) = &H123
                    conf.CANxSendDLC(0, 0) = 2
                    conf.CANxSendData(0, 0, 0) = &HA5
                    conf.CANxSendData(0, 0, 1) = &H5A
                End Sub)
            CallPrivate(main, "btnLoggingStart_Click", Nothing, EventArgs.Empty)
            Dim view As frmLogView = CType(main.ActiveMdiChild, frmLogView)
            Assert.Equal("Monitoring", view.Text)
            Assert.True(main.tmrLogging.Enabled)
            Threading.Thread.Sleep(230)
            Tick(main)
            Assert.InRange(view.LogLineCount, 4, 6)

            CallPrivate(main, "mnuLoggingStop_Click", Nothing, EventArgs.Empty)
            Tick(main)
            Assert.False(main.tmrLogging.Enabled)
            Assert.True(main.mnuLoggingStart.Enabled)
            Assert.Equal("0000000000050000,1,S,00000123,T,02,A5,5A,  ,  ,  ,  ,  ,  , ", view.getLogData(0))
            Assert.Equal("0000000000100000,1,S,00000123,T,02,A5,5A,  ,  ,  ,  ,  ,  , ", view.getLogData(1))
            ' The device keeps the session as a log file.
            Assert.Single(Directory.GetFiles(Path.Combine(dev.DataFolder, "log"), "*.CSV", SearchOption.AllDirectories))
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub OneshotSendShowsTheFrameAndKeepsItsValues()
        Using dev As New StandInDevice
            Using main As frmMain = Connected(dev)
                main.cmbOneshotSendChannel.SelectedIndex = 0
                main.cmbOneshotSendIDFormat.SelectedIndex = 1
                main.txtOneshotSendID.Text = "1ABCDEF0"
                main.txtOneshotSendData.Text = "01 2 FF"
                Assert.False(main.btnOneshotSend.Enabled)
                CallPrivate(main, "mnuLoggingStart_Click", Nothing, EventArgs.Empty)
                Assert.True(main.btnOneshotSend.Enabled)
                CallPrivate(main, "btnOneshotSend_Click", Nothing, EventArgs.Empty)
                Tick(main)
                Dim view As frmLogView = CType(main.ActiveMdiChild, frmLogView)
                Assert.Equal(1, view.LogLineCount)

                ' An ID past the standard range, or nine data bytes, is marked and not sent.
                main.cmbOneshotSendIDFormat.SelectedIndex = 0
                Assert.Equal(Drawing.Color.Pink, main.txtOneshotSendID.BackColor)
                Assert.False(main.btnOneshotSend.Enabled)
                main.txtOneshotSendID.Text = "7FF"
                Assert.True(main.btnOneshotSend.Enabled)
                main.txtOneshotSendData.Text = "1 2 3 4 5 6 7 8 9"
                Assert.Equal(Drawing.Color.Pink, main.txtOneshotSendData.BackColor)
                Assert.False(main.btnOneshotSend.Enabled)
                CallPrivate(main, "btnOneshotSend_Click", Nothing, EventArgs.Empty)
                CallPrivate(main, "stopLogging")
                Tick(main)
                Assert.Equal({"1,X,1ABCDEF0,T,03,01,02,FF,  ,  ,  ,  ,  , "}, LogRows(view).Select(Function(r) r.Substring(17)))
                main.Close()
            End Using
            ' The next start shows the values again.
            Using main As frmMain = NewMain()
                Assert.Equal({"Ch1", "Standard", "7FF", "1 2 3 4 5 6 7 8 9"},
                             {main.cmbOneshotSendChannel.Text, main.cmbOneshotSendIDFormat.Text, main.txtOneshotSendID.Text, main.txtOneshotSendData.Text})
                main.Close()
            End Using
        End Using
    End Sub

    ''' <summary>Puts a log file on dev as a monitoring session leaves it.</summary>
    Private Shared Sub PutLog(dev As StandInDevice, folder As String, file As String)
        Dim dir As String = Path.Combine(dev.DataFolder, "log", folder)
        Directory.CreateDirectory(dir)
        IO.File.WriteAllText(Path.Combine(dir, file), LogText)
    End Sub

    <Fact>
    Public Sub OpenFromAirShowsTheChosenFile()
        Using dev As New StandInDevice, main As frmMain = Connected(dev)
            PutLog(dev, "LOG_20240115_103000", "20240115_103001.CSV")
            PutLog(dev, "LOG_20240116_090000", "20240116_090001.CSV")
            Dim tree As TreeView = Nothing
            WithModal(Sub() CallPrivate(main, "mnuOpenLogFileFromAir_Click", Nothing, EventArgs.Empty),
                      handle:=Sub(f)
                                  tree = CType(f, frmOpenLogFile).tvOpenLogFileOne
                                  Dim file As TreeNode = tree.Nodes(0).Nodes.Cast(Of TreeNode).SelectMany(Function(p) p.Nodes.Cast(Of TreeNode)) _
                                      .Single(Function(n) n.Text = "LOG_20240116_090000").Nodes(0)
                                  tree.SelectedNode = file
                                  CallPrivate(f, "execOpenLogFile")
                              End Sub)
            Dim view As frmLogView = CType(main.ActiveMdiChild, frmLogView)
            Assert.Equal("LOG_20240116_090000\20240116_090001.CSV", view.Text)
            Assert.Equal(LogText.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries).Skip(4), LogRows(view))
            Assert.StartsWith("2024/1/15 10:30:00" & vbCrLf & "CAN1,500Kbps,85%", view.Configration)
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UploadFromAirSavesTheChosenFilesIntoTheChosenFolder()
        Using dev As New StandInDevice, main As frmMain = Connected(dev)
            PutLog(dev, "LOG_20240115_103000", "20240115_103001.CSV")
            PutLog(dev, "LOG_20240115_103000", "20240115_103502.CSV")
            Dim folder As String = NewTempPath()
            Directory.CreateDirectory(folder)
            IO.File.WriteAllText(Path.Combine(folder, "20240115_103001.CSV"), "old")
            FENNORIA_Shared.setDefaultDir(folder)
            ' Both files of the folder; the folder dialog is accepted as it opens (on the last folder used).
            Dim asked As List(Of String) = WithModal(
                Sub() CallPrivate(main, "mnuUploadLogFiles_Click", Nothing, EventArgs.Empty), DialogResult.Yes,
                Sub(f)
                    If TypeOf f Is frmOpenLogFile Then
                        Dim tree As TreeView = CType(f, frmOpenLogFile).tvOpenLogFileOne
                        tree.SelectedNode = tree.Nodes(0).Nodes(0).Nodes(0)
                        CallPrivate(f, "execOpenLogFile")
                    Else
                        f.DialogResult = DialogResult.OK
                    End If
                End Sub)
            Assert.Equal({"File Exist." & vbNewLine & "Overwrite?"}, asked)
            Dim rows As String() = LogText.Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
            Assert.Equal(rows.Concat(rows.Skip(4)), IO.File.ReadAllLines(Path.Combine(folder, "20240115_103001.CSV")))
            main.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PurgeRemovesTheCheckedFileAndPurgeAllTheRest()
        Using dev As New StandInDevice, main As frmMain = Connected(dev)
            PutLog(dev, "LOG_20240115_103000", "20240115_103001.CSV")
            PutLog(dev, "LOG_20240115_103000", "20240115_103502.CSV")
            PutLog(dev, "LOG_20240116_090000", "20240116_090001.CSV")
            Dim left As New List(Of String)
            WithModal(Sub() CallPrivate(main, "mnuPurgeLogFileOneFile_Click", Nothing, EventArgs.Empty),
                      handle:=Sub(f)
                                  Dim tree As TreeView = CType(f, frmPurgeLogFile).tvPurgeLogFile
                                  tree.Nodes(0).Nodes(0).Nodes(1).Checked = True
                                  tree.Nodes(0).Nodes(1).Checked = True
                                  CallPrivate(f, "execPurgeLogFile")
                                  ' The dialog stays open with the list read again.
                                  For Each folder As TreeNode In tree.Nodes(0).Nodes
                                      left.AddRange(folder.Nodes.Cast(Of TreeNode).Select(Function(n) folder.Text & "\" & n.Text))
                                  Next
                                  CType(f, frmPurgeLogFile).btnPurgeLogFileCancel.PerformClick()
                              End Sub)
            Assert.Equal({"LOG_20240115_103000\20240115_103001.CSV"}, left)

            Assert.Equal({"Do you really want to purge all log files ?"},
                         WithModal(Sub() CallPrivate(main, "mnuPurgeAllLogFileAllFiles_Click", Nothing, EventArgs.Empty), DialogResult.Yes))
            Assert.Empty(Directory.GetFileSystemEntries(Path.Combine(dev.DataFolder, "log")))
            main.Close()
        End Using
    End Sub

End Class
