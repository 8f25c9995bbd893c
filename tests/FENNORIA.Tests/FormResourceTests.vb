''' <summary>
''' The forms' resources (.resx beside each form): every form gets its icon and images when it is made.
''' </summary>
Public Class FormResourceTests

    <Fact>
    Public Sub EveryFormIsCreatedAndThoseWithoutDeviceAreShown()
        Dim air As New CommAir
        Dim conf As New LoggingConfiguration
        Dim logView As New frmLogView(1, frmLogView.windowViewMode.VIEW, New ViewFilter, "LOG0001.CSV")
        ' Load of these talks to the device, so they are only made (InitializeComponent reads the resources).
        Dim deviceForms As Form() = {New frmOpenLogFile(air, frmOpenLogFile.frmOpenLogFileMode.OPEN), New frmPurgeLogFile(air),
            New frmLoadConfigurationFile(air, conf), New frmSaveConfigurationFile(air, conf), New frmPurgeConfigurationFile(air),
            New frmSelectCurrentConfigurationFile(air), New frmSelectCurrentSenarioFile(air), New frmReadLoggerLicense(air)}
        Dim shownForms As Form() = {New frmConnectionConfiguration, New frmViewFilter(New ViewFilter), New frmVersion,
            logView, New frmSearch(New SearchCondition, logView)}
        ' Mono hands an exception thrown in Load to Application.ThreadException instead of Show's caller.
        Dim thrown As New List(Of Exception)
        Dim onThrown As Threading.ThreadExceptionEventHandler = Sub(s, e) thrown.Add(e.Exception)
        AddHandler Application.ThreadException, onThrown
        For Each form As Form In shownForms
            form.Show()
            Application.DoEvents()
            Assert.True(form.Visible, form.Name)
        Next
        RemoveHandler Application.ThreadException, onThrown
        Assert.Empty(thrown)
        For Each form As Form In shownForms.Reverse().Concat(deviceForms)
            form.Dispose()
        Next
    End Sub

    <Fact>
    Public Sub LogFileTreesHaveTheirFourImages()
        Using openForm As New frmOpenLogFile(New CommAir, frmOpenLogFile.frmOpenLogFileMode.OPEN), purgeForm As New frmPurgeLogFile(New CommAir)
            ' 0 closed folder, 1 open folder, 2 file, 3 device: the indexes the trees' nodes use.
            For Each list As ImageList In {openForm.tvOpenLogFileOne.ImageList, purgeForm.tvPurgeLogFile.ImageList}
                Assert.Equal({"close.ico", "open.ico", "text.ico", "netimpress_air.ico"}, list.Images.Keys.Cast(Of String)())
                Assert.Equal(New Drawing.Size(16, 16), list.Images(3).Size)
            Next
        End Using
    End Sub

End Class
