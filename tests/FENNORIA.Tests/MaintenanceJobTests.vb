Imports System.Reflection

''' <summary>
''' Maintenance, Help and File > Exit jobs, run from their menu items of the main window.
''' </summary>
Public Class MaintenanceJobTests

    Private Const NonPublic As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance

    Private Shared Function Field(obj As Object, name As String) As Object
        Dim t As Type = obj.GetType()
        Do Until t Is Nothing OrElse t.GetField(name, NonPublic Or BindingFlags.DeclaredOnly) IsNot Nothing
            t = t.BaseType
        Loop
        Return t.GetField(name, NonPublic Or BindingFlags.DeclaredOnly).GetValue(obj)
    End Function

    ''' <summary>
    ''' Answers the modal dialogs a job opens, from a timer that ticks inside their message loops:
    ''' a file dialog gets the next name of Files, a message box is noted in Messages and closed,
    ''' any other dialog is handed to OtherDialog.
    ''' </summary>
    Private Class DialogAnswers
        Implements IDisposable
        Public ReadOnly Files As New Queue(Of String)
        Public ReadOnly Messages As New List(Of String)
        Public OtherDialog As Action(Of Form)
        Private ReadOnly _timer As New Timer With {.Interval = 50}
        Private ReadOnly _answered As New HashSet(Of Form)

        Public Sub New(ParamArray files As String())
            For Each f As String In files
                Me.Files.Enqueue(f)
            Next
            AddHandler _timer.Tick, AddressOf Answer
            _timer.Start()
        End Sub

        Private Sub Answer(sender As Object, e As EventArgs)
            ' A dialog is answered once each time it is shown (file dialogs are shown again and
            ' again), from the message loop: a tick handler that opens another dialog would stop
            ' the timer until it returns.
            Dim shown As Form() = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToArray()
            _answered.IntersectWith(shown)
            For Each f As Form In shown
                If Not _answered.Add(f) Then Continue For
                Select Case f.GetType().Name
                    Case "DialogForm"
                        Dim dlg As Object = Field(f, "owner")
                        CType(Field(dlg, "fileNameComboBox"), ComboBox).Text = Files.Dequeue()
                        f.BeginInvoke(New Action(AddressOf CType(Field(dlg, "openSaveButton"), Button).PerformClick))
                    Case "MessageBoxForm"
                        Messages.Add(CStr(Field(f, "msgbox_text")))
                        f.BeginInvoke(New Action(AddressOf CType(Field(f, "buttons"), Button())(0).PerformClick))
                    Case Else
                        Dim dialog As Form = f
                        If OtherDialog IsNot Nothing AndAlso f.Modal Then f.BeginInvoke(New Action(Sub() OtherDialog(dialog)))
                End Select
            Next
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            _timer.Dispose()
        End Sub
    End Class

    Private Shared Function NewMain() As frmMain
        Dim form As New frmMain
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Private Shared Function TempFile(name As String, size As Integer) As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "maint" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim file As String = Path.Combine(dir, name)
        Dim data(size - 1) As Byte
        For i As Integer = 0 To size - 1
            data(i) = CByte(i Mod 251)
        Next
        IO.File.WriteAllBytes(file, data)
        Return file
    End Function

    Private Shared Function Connected(form As frmMain) As Boolean
        Return Field(form, "_commState").ToString() = "CONNECT" AndAlso form.lblLoggerFirmwareVersion.Text.Contains("WLAN Connect")
    End Function

    Private Shared Function Stored(folder As String) As String()
        Return Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f) & "=" & New FileInfo(f).Length).OrderBy(Function(n) n).ToArray()
    End Function

    <Fact>
    Public Sub LicensesGoToTheLoggerWithOrWithoutAConnectionAndAreReadBackAndSaved()
        Dim lic1 As String = TempFile("LIC0001.ALC", 100), lic2 As String = TempFile("LIC0002.ALC", 200)
        Dim txt As String = Path.Combine(Path.GetDirectoryName(lic1), "licenses.txt")
        Dim listed As String() = Nothing
        Using dev As New StandInDevice, answers As New DialogAnswers(lic1, lic2, txt)
            dev.SetConnectionSettings()
            Using main As frmMain = NewMain()
                ' Not connected: the program connects for the job alone and disconnects again.
                main.mnuAddLoggerLicense.PerformClick()
                Assert.False(Connected(main))
                Assert.False(main.mnuReadLoggerLicense.Enabled)
                ' Connected: the session is taken down and opened again.
                main.btnConnect.PerformClick()
                main.mnuAddLoggerLicense.PerformClick()
                Assert.True(Connected(main))
                Assert.Equal({"LIC0001.ALC=100", "LIC0002.ALC=200"}, Stored(Path.Combine(dev.DataFolder, "license")))

                answers.OtherDialog = Sub(dlg)
                                          Dim read As frmReadLoggerLicense = dlg
                                          listed = read.lstReadLoggerLicense.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & "," & i.SubItems(1).Text).ToArray()
                                          read.btnReadLoggerLicenseSaveTextfile.PerformClick()
                                          read.btnReadLoggerLicenseOK.PerformClick()
                                      End Sub
                main.mnuReadLoggerLicense.PerformClick()
                main.Close()
            End Using
            Assert.Equal({"Add Logger License Finish.", "Add Logger License Finish."}, answers.Messages)
            Assert.Equal({"NALIC0001," & dev.Serial, "NALIC0002," & dev.Serial}, listed)
            Dim lines As String() = IO.File.ReadAllLines(txt)
            Assert.Equal("NETIMPRESS air Serial No.:" & dev.Serial, lines(0))
            Assert.Matches("^Date:\d{4}/\d\d/\d\d \d\d:\d\d:\d\d$", lines(1))
            Assert.Equal({"License:", "    NALIC0001," & dev.Serial, "    NALIC0002," & dev.Serial}, lines.Skip(2))
        End Using
    End Sub

    <Fact>
    Public Sub LoggerFirmwareReachesTheLoggerAndTheSessionIsOpenedAgain()
        Dim lgf As String = TempFile("LOGGER.LGF", 70000)
        Using dev As New StandInDevice, answers As New DialogAnswers(lgf)
            dev.SetConnectionSettings()
            Using main As frmMain = NewMain()
                main.btnConnect.PerformClick()
                Dim sw As Stopwatch = Stopwatch.StartNew()
                main.mnuUpdateLoggerFirmware.PerformClick()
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
        Using dev As New StandInDevice, answers As New DialogAnswers(apd)
            dev.SetConnectionSettings()
            Using main As frmMain = NewMain()
                main.mnuUpdateAirFirmware.PerformClick()
                Assert.False(Connected(main))
                Assert.True(main.btnConnect.Enabled)
                main.Close()
            End Using
            Assert.Equal({"air Firmware Update Finish."}, answers.Messages)
            Assert.Equal({"AIR.APD=50000"}, Stored(Path.Combine(dev.DataFolder, "firmware")))
            Assert.Empty(Stored(Path.Combine(dev.DataFolder, "root")))
        End Using
    End Sub

    <Fact>
    Public Sub ErrorTextFromTheDeviceIsShownAndTheTemporaryConnectionClosed()
        ' The unit refuses a name with ":" in it and answers "303:Illegal File Name.%".
        Dim bad As String = TempFile("LIC:1.ALC", 10)
        Using dev As New StandInDevice, answers As New DialogAnswers(bad)
            dev.SetConnectionSettings()
            Using main As frmMain = NewMain()
                main.mnuAddLoggerLicense.PerformClick()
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
        Dim big As String = Path.GetDirectoryName(TempFile("x", 1))
        Using form As frmMain = NewMain()
            For Each job In {New With {.Menu = form.mnuAddLoggerLicense, .Ext = ".ALC"},
                             New With {.Menu = form.mnuUpdateLoggerFirmware, .Ext = ".LGF"},
                             New With {.Menu = form.mnuUpdateAirFirmware, .Ext = ".APD"}}
                Dim file As String = Path.Combine(big, "BIG" & job.Ext)
                IO.File.WriteAllBytes(file, New Byte(4 * 1024 * 1024) {})
                Using answers As New DialogAnswers(file)
                    job.Menu.PerformClick()
                    Assert.Equal({"152:File Size Error."}, answers.Messages)
                End Using
            Next
            Assert.True(form.mnuAddLoggerLicense.Enabled)
            Assert.False(form.mnuReadLoggerLicense.Enabled)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub VersionShowsTheProgramsFileVersion()
        Dim fvi As FileVersionInfo = FileVersionInfo.GetVersionInfo(GetType(frmMain).Assembly.Location)
        Dim shown As String = Nothing
        Using form As frmMain = NewMain(), answers As New DialogAnswers()
            answers.OtherDialog = Sub(dlg)
                                      shown = CType(dlg, frmVersion).lblAZ992Version.Text
                                      CType(dlg, frmVersion).btnAZ992VersionOK.PerformClick()
                                  End Sub
            form.mnuVersion.PerformClick()
            form.Close()
        End Using
        Assert.StartsWith(String.Format("FENNORIA NETIMPRESS air Logger Version {0}.{1:00}", fvi.FileMajorPart, fvi.FileMinorPart) & vbCrLf, shown)
    End Sub

    <Fact>
    Public Sub WebPageHandsTheSupportAddressToTheDesktopOpener()
        ' Mono hands a URL to the first of xdg-open, gnome-open, kfmclient on PATH; a stand-in
        ' xdg-open here notes what it was given instead of starting a browser.
        Dim dir As String = Path.GetDirectoryName(TempFile("xdg-open", 1))
        Dim opener As String = Path.Combine(dir, "xdg-open")
        IO.File.WriteAllText(opener, "#!/bin/sh" & vbLf & "printf %s ""$1"" > """ & dir & "/url.tmp"" && mv """ & dir & "/url.tmp"" """ & dir & "/url""" & vbLf)
        Process.Start("chmod", "+x " & opener).WaitForExit()
        Dim oldPath As String = Environment.GetEnvironmentVariable("PATH")
        Environment.SetEnvironmentVariable("PATH", dir & ":" & oldPath)
        Try
            Using form As frmMain = NewMain()
                form.mnuWebPage.PerformClick()
                form.Close()
            End Using
            Dim sw As Stopwatch = Stopwatch.StartNew()
            Do Until IO.File.Exists(Path.Combine(dir, "url")) OrElse sw.ElapsedMilliseconds > 10000
                Threading.Thread.Sleep(50)
            Loop
            Assert.Equal("https://www.vendor.example/support/?m=Login", IO.File.ReadAllText(Path.Combine(dir, "url")))
        Finally
            Environment.SetEnvironmentVariable("PATH", oldPath)
        End Try
    End Sub

    <Fact>
    Public Sub ExitSavesOneshotConfigurationAndFilterForTheNextStartAndEndsTheConnection()
        Dim confText As String
        Dim filterText As String
        Dim seen As New StringWriter
        Using dev As New StandInDevice
            dev.SetConnectionSettings()
            CType(Field(dev, "_server"), AirDevice.AirDeviceServer).Log = TextWriter.Synchronized(seen)
            Using form As frmMain = NewMain()
                form.btnConnect.PerformClick()
                Assert.True(Connected(form))
                form.cmbOneshotSendChannel.SelectedIndex = 1
                form.cmbOneshotSendIDFormat.SelectedIndex = 1
                form.txtOneshotSendID.Text = "1ABCDEF0"
                form.txtOneshotSendData.Text = "11 22 33"
                Dim conf As LoggingConfiguration = Field(form, "_loggingConf")
                conf.CANxEnable(1) = LoggingConfiguration.En_Dis.ENABLE
                conf.CANxBaudrate(1) = LoggingConfiguration.CanBaud.BAUD250K
                conf.SleepTime = 600
                confText = conf.getLoggingConfigurationString()
                Dim filter As ViewFilter = Field(form, "_viewFilter")
                filter.ViewFilterShowHide = ViewFilter.ShowHide.HIDE
                filter(0) = ViewFilter.En_Dis.ENABLE
                filter.ViewFilterCanID(0) = &H123
                filter.ViewFilterCanIDMask(0) = &H7FF
                filterText = filter.getViewFilterString()
                form.mnuExit.PerformClick()
                Assert.False(form.Visible)
            End Using
            Dim sw As Stopwatch = Stopwatch.StartNew()
            Do Until seen.ToString().EndsWith("disconnected" & Environment.NewLine) OrElse sw.ElapsedMilliseconds > 5000
                Threading.Thread.Sleep(20)
            Loop
            Assert.EndsWith("lcDF" & Environment.NewLine & "disconnected" & Environment.NewLine, seen.ToString())
        End Using

        Using form As frmMain = NewMain()
            Assert.Equal(1, form.cmbOneshotSendChannel.SelectedIndex)
            Assert.Equal(1, form.cmbOneshotSendIDFormat.SelectedIndex)
            Assert.Equal("1ABCDEF0", form.txtOneshotSendID.Text)
            Assert.Equal("11 22 33", form.txtOneshotSendData.Text)
            Assert.Equal(confText, CType(Field(form, "_loggingConf"), LoggingConfiguration).getLoggingConfigurationString())
            Assert.Equal(filterText, CType(Field(form, "_viewFilter"), ViewFilter).getViewFilterString())
            form.Close()
        End Using
    End Sub

End Class
