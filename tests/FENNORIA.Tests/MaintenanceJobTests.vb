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
            ' A dialog is answered once each time it is shown (file dialogs are shown again and again).
            Dim shown As Form() = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToArray()
            _answered.IntersectWith(shown)
            For Each f As Form In shown
                If Not _answered.Add(f) Then Continue For
                Select Case f.GetType().Name
                    Case "DialogForm"
                        Dim dlg As Object = Field(f, "owner")
                        CType(Field(dlg, "fileNameComboBox"), ComboBox).Text = Files.Dequeue()
                        CType(Field(dlg, "openSaveButton"), Button).PerformClick()
                    Case "MessageBoxForm"
                        Messages.Add(CStr(Field(f, "msgbox_text")))
                        CType(Field(f, "buttons"), Button())(0).PerformClick()
                    Case Else
                        If OtherDialog IsNot Nothing AndAlso f.Modal Then OtherDialog(f)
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
    Public Sub ExitSavesOneshotConfigurationAndFilterForTheNextStart()
        Dim confText As String
        Dim filterText As String
        Using form As frmMain = NewMain()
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
