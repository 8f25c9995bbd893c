''' <summary>
''' The main window and the logging configuration text that it keeps.
''' </summary>
Public Class MainWindowTests

    ''' <summary>
    ''' A freshly loaded window must start disconnected: Connect enabled and Disconnect disabled.
    ''' </summary>
    <Fact>
    Public Sub MainWindowIsCreatedAndLoaded()
        Using form As frmMain = NewMain()
            Assert.True(form.Visible)
            Assert.StartsWith("FENNORIA NETIMPRESS air Logger Version", form.Text)
            Assert.True(form.mnuFileMenu.Enabled)
            Assert.True(form.btnConnect.Enabled)
            Assert.False(form.btnDisconnect.Enabled)
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LoggingConfigurationSurvivesItsText()
        ' Values that differ from a new configuration on both channels, so that a field the string
        ' drops or misreads changes the text.
        Dim conf As New LoggingConfiguration
        conf.CANxSendCycle(0) = 100
        conf.CANxSendCycle(1) = 5000
        conf.StartBefore = 0
        conf.SleepTime = 10
        conf.CANxEnable(1) = LoggingConfiguration.En_Dis.ENABLE
        conf.CANxBaudrate(1) = LoggingConfiguration.CanBaud.BAUD1000K
        conf.CANxReceiveFilterItemEnable(0, 0) = LoggingConfiguration.En_Dis.ENABLE
        conf.CANxReceiveFilterCanID(0, 0) = &H123
        conf.CANxReceiveFilterCanIDMask(0, 0) = &H7FF
        Dim text As String = conf.getLoggingConfigurationString()

        Dim copy As New LoggingConfiguration
        Dim err As String = copy.setLoggingConfigurationFromString(text)
        ' On failure the message shows both the parse error and the text that produced it.
        Assert.True(err = "", err & vbCrLf & text)
        ' Comparing the whole text covers every value the string holds; the baud check adds one
        ' typed value read back.
        Assert.Equal(text, copy.getLoggingConfigurationString())
        Assert.Equal(LoggingConfiguration.CanBaud.BAUD1000K, copy.CANxBaudrate(1))
    End Sub

End Class
