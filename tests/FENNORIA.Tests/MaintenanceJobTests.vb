''' <summary>
''' Maintenance, Help and File > Exit jobs, run from their menu items of the main window.
''' </summary>
Public Class MaintenanceJobTests

    ''' <summary>
    ''' Writes a file of exactly size bytes into a fresh folder of its own, so the file keeps the
    ''' exact name given; other tests call it with size 1 only to get a new folder.
    ''' </summary>
    Private Shared Function TempFile(name As String, size As Integer) As String
        Dim dir As String = NewTempPath()
        Directory.CreateDirectory(dir)
        Dim file As String = Path.Combine(dir, name)
        ' VB gives the upper bound, so data has size elements; size 0 gives an empty array.
        Dim data(size - 1) As Byte
        For i As Integer = 0 To size - 1
            ' Values run 0 to 250 and repeat, so each one fits in a Byte for CByte.
            data(i) = CByte(i Mod 251)
        Next
        IO.File.WriteAllBytes(file, data)
        Return file
    End Function

    Private Shared Function Connected(form As frmMain) As Boolean
        ' A job that reconnects has to restore both the private state and the label text, so both
        ' are checked.
        Return GetField(form, "_commState").ToString() = "CONNECT" AndAlso form.lblLoggerFirmwareVersion.Text.Contains("WLAN Connect")
    End Function

    Private Shared Function Stored(folder As String) As String()
        ' Each entry is "name=length", sorted, so folder contents compare without depending on
        ' listing order.
        Return Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f) & "=" & New FileInfo(f).Length).OrderBy(Function(n) n).ToArray()
    End Function

    <Fact>
    Public Sub LicensesGoToTheLoggerWithOrWithoutAConnectionAndAreReadBackAndSaved()
        ' Each TempFile call makes its own folder; the text file is saved into lic1's folder.
        Dim lic1 As String = TempFile("LIC0001.ALC", 100), lic2 As String = TempFile("LIC0002.ALC", 200)
        Dim txt As String = Path.Combine(Path.GetDirectoryName(lic1), "licenses.txt")
        Dim listed As String() = Nothing
        ' One ModalAnswers lives through all the jobs, so Messages collects the boxes of both adds
        ' and is checked after the window closes.
        Using dev As New StandInDevice, answers As New ModalAnswers()
            Using main As frmMain = NewMain(dev)
                ' Not connected: the program connects for the job alone and disconnects again.
                answers.Run(Sub() main.mnuAddLoggerLicense.PerformClick(), Sub(f) ChooseFile(main.dlgFileOpen, lic1))
                Assert.False(Connected(main))
                ' Read stays disabled after the first add, even though that job connected for a
                ' moment.
                Assert.False(main.mnuReadLoggerLicense.Enabled)
                ' Connected: the session is taken down and opened again.
                main.btnConnect.PerformClick()
                answers.Run(Sub() main.mnuAddLoggerLicense.PerformClick(), Sub(f) ChooseFile(main.dlgFileOpen, lic2))
                Assert.True(Connected(main))
                ' Both files arrive at full size, so the second add went through while the program
                ' reopened the session.
                Assert.Equal({"LIC0001.ALC=100", "LIC0002.ALC=200"}, Stored(Path.Combine(dev.DataFolder, "license")))

                Dim read As frmReadLoggerLicense = Nothing
                ' handle is called for each modal form in turn: first the license list, then the
                ' save dialog that SaveTextfile opens from inside it.
                answers.Run(Sub() main.mnuReadLoggerLicense.PerformClick(),
                            Sub(f)
                                ' read is set on the first call, so the Else branch relies on the
                                ' list form being handed over before the save dialog.
                                If TypeOf f Is frmReadLoggerLicense Then
                                    read = f
                                    listed = read.lstReadLoggerLicense.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "," & i.SubItems(1).Text).ToArray()
                                    ' ModalAnswers posts handle, so its timer keeps ticking inside
                                    ' the save dialog's modal loop and hands that dialog to this
                                    ' same handle.
                                    read.btnReadLoggerLicenseSaveTextfile.PerformClick()
                                    read.btnReadLoggerLicenseOK.PerformClick()
                                Else
                                    ChooseFile(read.dlgSaveLicense, txt)
                                End If
                            End Sub)
                main.Close()
            End Using
            Assert.Equal({"Add Logger License Finish.", "Add Logger License Finish."}, answers.Messages)
            ' Each listed entry drops the ".ALC" extension, gains a leading "NA" and is paired
            ' with the unit's serial.
            Assert.Equal({"NALIC0001," & dev.Serial, "NALIC0002," & dev.Serial}, listed)
            Dim lines As String() = IO.File.ReadAllLines(txt)
            Assert.Equal("NETIMPRESS air Serial No.:" & dev.Serial, lines(0))
            ' The date line is checked only by its pattern, because the time differs on every run.
            Assert.Matches("^Date:\d{4}/\d\d/\d\d \d\d:\d\d:\d\d$", lines(1))
            ' After the serial and date lines come a header and one indented line per license, in
            ' list order.
            Assert.Equal({"License:", "    NALIC0001," & dev.Serial, "    NALIC0002," & dev.Serial}, lines.Skip(2))
        End Using
    End Sub

    <Fact>
    Public Sub LoggerFirmwareReachesTheLoggerAndTheSessionIsOpenedAgain()
        Dim lgf As String = TempFile("LOGGER.LGF", 70000)
        Using dev As New StandInDevice, answers As New ModalAnswers()
            Using main As frmMain = NewMain(dev)
                main.btnConnect.PerformClick()
                Dim sw As Stopwatch = Stopwatch.StartNew()
                answers.Run(Sub() main.mnuUpdateLoggerFirmware.PerformClick(), Sub(f) ChooseFile(main.dlgFileOpen, lgf))
                ' The whole job, from the menu click until the finish message is answered, must
                ' take between 10 and 20 s; a run outside that range fails.
                Assert.InRange(sw.ElapsedMilliseconds, 10000, 20000)
                Assert.True(Connected(main))
                main.Close()
            End Using
            Assert.Equal({"Logger Firmware Update Finish."}, answers.Messages)
            Assert.Equal({"LOGGER.LGF=70000"}, Stored(Path.Combine(dev.DataFolder, "firmware")))
        End Using
    End Sub

    <Fact>
    Public Sub AirFirmwareIsTakenFromTheRootWhichIsPurgedAfterwards()
        Dim apd As String = TempFile("AIR.APD", 50000)
        Using dev As New StandInDevice, answers As New ModalAnswers()
            Using main As frmMain = NewMain(dev)
                ' No Connect first: the air update is expected to run from a disconnected window
                ' and leave it disconnected with Connect enabled.
                answers.Run(Sub() main.mnuUpdateAirFirmware.PerformClick(), Sub(f) ChooseFile(main.dlgFileOpen, apd))
                Assert.False(Connected(main))
                Assert.True(main.btnConnect.Enabled)
                main.Close()
            End Using
            Assert.Equal({"air Firmware Update Finish."}, answers.Messages)
            Assert.Equal({"AIR.APD=50000"}, Stored(Path.Combine(dev.DataFolder, "firmware")))
            ' The root folder must exist but be empty: the file reached firmware and left nothing
            ' behind in root.
            Assert.Empty(Stored(Path.Combine(dev.DataFolder, "root")))
        End Using
    End Sub

    <Fact>
    Public Sub ErrorTextFromTheDeviceIsShownAndTheTemporaryConnectionClosed()
        ' The unit refuses a name with ":" in it and answers "303:Illegal File Name.%".
        Dim bad As String = TempFile("LIC:1.ALC", 10)
        Using dev As New StandInDevice, answers As New ModalAnswers()
            Using main As frmMain = NewMain(dev)
                answers.Run(Sub() main.mnuAddLoggerLicense.PerformClick(), Sub(f) ChooseFile(main.dlgFileOpen, bad))
                ' The box shows the unit's answer without its trailing "%".
                Assert.Equal({"303:Illegal File Name."}, answers.Messages)
                Assert.Empty(Stored(Path.Combine(dev.DataFolder, "license")))
                ' The unit serves one connection at a time: connecting again works only if the
                ' job's connection was closed.
                main.btnConnect.PerformClick()
                Assert.True(Connected(main))
                main.Close()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub FilesOver4MiBAreRefusedBeforeAnythingIsSent()
        ' TempFile is used only for its fresh folder; the BIG files are written beside x.
        Dim big As String = Path.GetDirectoryName(TempFile("x", 1))
        Using form As frmMain = NewMain()
            ' Anonymous objects pair each menu item with the extension of the file it asks for.
            For Each job In {New With {.Menu = form.mnuAddLoggerLicense, .Ext = ".ALC"},
                             New With {.Menu = form.mnuUpdateLoggerFirmware, .Ext = ".LGF"},
                             New With {.Menu = form.mnuUpdateAirFirmware, .Ext = ".APD"}}
                Dim file As String = Path.Combine(big, "BIG" & job.Ext)
                ' The array's upper bound is 4 * 1024 * 1024 = 4194304, so the file holds 4194305
                ' bytes, one byte over 4 MiB.
                IO.File.WriteAllBytes(file, New Byte(4 * 1024 * 1024) {})
                Assert.Equal({"152:File Size Error."}, WithModal(Sub() job.Menu.PerformClick(), handle:=Sub(f) ChooseFile(form.dlgFileOpen, file)))
            Next
            ' Afterwards the menus must be as they are for a disconnected window.
            Assert.True(form.mnuAddLoggerLicense.Enabled)
            Assert.False(form.mnuReadLoggerLicense.Enabled)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub VersionShowsTheProgramsFileVersion()
        Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(GetType(frmMain).Assembly.Location)
        Dim shown As String = Nothing
        Using form As frmMain = NewMain()
            WithModal(Sub() form.mnuVersion.PerformClick(),
                      handle:=Sub(dlg As frmVersion)
                                  shown = dlg.lblAZ992Version.Text
                                  dlg.btnAZ992VersionOK.PerformClick()
                              End Sub)
            form.Close()
        End Using
        ' {1:00} pads the minor part to two digits: file version 2.5 gives "...Version 2.05", and
        ' a line break must follow.
        Assert.StartsWith(String.Format("FENNORIA NETIMPRESS air Logger Version {0}.{1:00}", fvi.FileMajorPart, fvi.FileMinorPart) & vbCrLf, shown)
    End Sub

    <Fact>
    Public Sub WebPageHandsTheSupportAddressToTheDesktopOpener()
        ' Mono hands a URL to the first of xdg-open, gnome-open, kfmclient on PATH; a stand-in
        ' xdg-open here notes what it was given instead of starting a browser.
        Dim dir As String = Path.GetDirectoryName(TempFile("xdg-open", 1))
        Dim opener As String = Path.Combine(dir, "xdg-open")
        ' The script writes $1 to url.tmp and then moves it to url, so url appears only with its
        ' full text and the polling loop never reads half of it.
        IO.File.WriteAllText(opener, "#!/bin/sh" & vbLf & "printf %s ""$1"" > """ & dir & "/url.tmp"" && mv """ & dir & "/url.tmp"" """ & dir & "/url""" & vbLf)
        ' Waiting for chmod to exit ensures the script can be run before PATH points at it.
        Process.Start("chmod", "+x " & opener).WaitForExit()
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        ' Prepending the folder, with ":" as the Unix PATH separator, makes this xdg-open the
        ' first one found.
        Environment.SetEnvironmentVariable("PATH", dir & ":" & oldPath)
        Try
            Using form As frmMain = NewMain()
                form.mnuWebPage.PerformClick()
                form.Close()
            End Using
            Dim sw As Stopwatch = Stopwatch.StartNew()
            ' The opener runs in a separate process, so the test polls for up to 10 s for the file
            ' to appear.
            Do Until IO.File.Exists(Path.Combine(dir, "url")) OrElse sw.ElapsedMilliseconds > 10000
                Threading.Thread.Sleep(50)
            Loop
            Assert.Equal("https://www.vendor.example/support/?m=Login", IO.File.ReadAllText(Path.Combine(dir, "url")))
        Finally
            ' Restoring PATH in Finally happens even when an assertion fails, so later tests find
            ' the real tools.
            Environment.SetEnvironmentVariable("PATH", oldPath)
        End Try
    End Sub

    <Fact>
    Public Sub ExitSavesOneshotConfigurationAndFilterForTheNextStartAndEndsTheConnection()
        Dim confText As String
        Dim filterText As String
        Dim seen As New StringWriter
        Using dev As New StandInDevice
            ' The server writes its log from its own thread, so a synchronized writer makes
            ' reading it from the test thread consistent.
            CType(GetField(dev, "_server"), AirDevice.AirDeviceServer).Log = TextWriter.Synchronized(seen)
            Using form As frmMain = NewMain(dev)
                form.btnConnect.PerformClick()
                Assert.True(Connected(form))
                form.cmbOneshotSendChannel.SelectedIndex = 1
                form.cmbOneshotSendIDFormat.SelectedIndex = 1
                form.txtOneshotSendID.Text = "1ABCDEF0"
                form.txtOneshotSendData.Text = "11 22 33"
                ' The configuration and filter are changed directly in the window's objects; the
                ' texts captured here are what the next window must load.
                Dim conf As LoggingConfiguration = LoggingConfigurationOf(form)
                conf.CANxEnable(1) = LoggingConfiguration.En_Dis.ENABLE
                conf.CANxBaudrate(1) = LoggingConfiguration.CanBaud.BAUD250K
                conf.SleepTime = 600
                confText = conf.getLoggingConfigurationString()
                Dim filter As ViewFilter = GetField(form, "_viewFilter")
                filter.ViewFilterShowHide = ViewFilter.ShowHide.HIDE
                ' The default property sets item 0's enable.
                filter(0) = ViewFilter.En_Dis.ENABLE
                filter.ViewFilterCanID(0) = &H123
                filter.ViewFilterCanIDMask(0) = &H7FF
                filterText = filter.getViewFilterString()
                form.mnuExit.PerformClick()
                Assert.False(form.Visible)
            End Using
            Dim sw As Stopwatch = Stopwatch.StartNew()
            ' Disconnecting finishes on the server's thread, so the test polls for up to 5 s for
            ' the final log line.
            Do Until seen.ToString().EndsWith("disconnected" & Environment.NewLine) OrElse sw.ElapsedMilliseconds > 5000
                Threading.Thread.Sleep(20)
            Loop
            ' lcDF must be the last command the unit logged before the connection ended.
            Assert.EndsWith("lcDF" & Environment.NewLine & "disconnected" & Environment.NewLine, seen.ToString())
        End Using

        ' A second window with no device reads back what Exit saved; connecting is not needed for
        ' loading.
        Using form As frmMain = NewMain()
            Assert.Equal(1, form.cmbOneshotSendChannel.SelectedIndex)
            Assert.Equal(1, form.cmbOneshotSendIDFormat.SelectedIndex)
            Assert.Equal("1ABCDEF0", form.txtOneshotSendID.Text)
            Assert.Equal("11 22 33", form.txtOneshotSendData.Text)
            Assert.Equal(confText, LoggingConfigurationOf(form).getLoggingConfigurationString())
            Assert.Equal(filterText, CType(GetField(form, "_viewFilter"), ViewFilter).getViewFilterString())
            form.Close()
        End Using
    End Sub

End Class
