''' <summary>
''' Connecting to the air unit and keeping configuration files on it, through the program's own
''' CommAir against the stand-in device.
''' </summary>
Public Class DeviceTests

    <Fact>
    Public Sub ConnectOverWlanShowsTheUnitsVersionAndSerialAndDisconnectClearsThem()
        Using dev As New StandInDevice, form As frmMain = NewMain(dev)
            ConnectAndDisconnect(form, dev, "WLAN Connect")
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SavedConfigurationIsListedAndComesBack()
        Using dev As New StandInDevice, comm As New CommAir
            Assert.Equal("", comm.ConnectToAirWLAN("127.0.0.1", dev.Port))
            Dim conf As New LoggingConfiguration
            conf.CANxSendCycle(0) = 250
            Dim text As String = conf.getLoggingConfigurationString()
            Dim response As CommAir.AZ992CommandReceive

            ' Saved as frmSaveConfigurationFile.execSave does it.
            Assert.Equal("", comm.CmdDownloadFile("CONF1.LSS", Now))
            Assert.Equal("", comm.SendData("DAT"))
            Assert.Equal("", comm.SendData(text.Length))
            Assert.Equal("", comm.SendData(text))
            Assert.Equal("", comm.ReceiveACKorERR(response))

            Dim names As String = ""
            Assert.Equal("", comm.CmdGetConfigurationFileNames(names))
            Assert.Equal("//CONF1.LSS//", names)

            ' Loaded as frmLoadConfigurationFile.execLoadConfig does it.
            Dim head(8191) As Byte, rest() As Byte = Nothing, length As UInteger
            Assert.Equal("", comm.CmdUploadFile("CONF1.LSS"))
            Assert.Equal("", comm.ReceiveResponseString(response, head))
            Assert.Equal("", comm.ReceiveDataLength(head, length, rest))
            Dim received As New System.Text.StringBuilder, chunk As String = "", count As Integer
            Dim left As Integer = CInt(length) - rest.Length
            Do While left > 0
                Assert.Equal("", comm.ReceiveData(chunk, Math.Min(left, 8192), count))
                received.Append(chunk)
                left -= count
            Loop
            Assert.Equal(text, received.ToString())

            ' A name the unit does not hold: its ERR text is the error, and the link goes on.
            Assert.Equal("302:File Not Found.", comm.CmdUploadFile("NONE.LSS"))
            Assert.Equal("", comm.CmdReset())
        End Using
    End Sub

End Class
