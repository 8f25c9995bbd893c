''' <summary>
''' The USB path: CommAir -> CommUSB -> FieldProgramer.libProgrammerUSB -> libusb-1.0, here the
''' stand-in of stubs/libusb-1.0.c (found first through LD_LIBRARY_PATH, see test.sh), which carries
''' the programmer's bulk pipes to the stand-in device over loopback TCP.
''' </summary>
Public Class UsbTests
    Implements IDisposable

    ' A failing step shows a message box: answer it, keep its text, so the test fails instead of waiting.
    Private ReadOnly _answers As New ModalAnswers()

    Public Sub New()
        FENNORIA_Shared.setConnectionITFType("0")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _answers.Dispose()
        Environment.SetEnvironmentVariable("FENNORIA_AIR_PORT", Nothing)
    End Sub

    Private Shared Sub UseDevice(dev As StandInDevice)
        Environment.SetEnvironmentVariable("FENNORIA_AIR_PORT", dev.Port.ToString())
    End Sub

    <Fact>
    Public Sub ConnectOverUsbShowsVersionAndSerialAndDisconnectsAndReconnects()
        Using dev As New StandInDevice, form As frmMain = NewMain()
            UseDevice(dev)
            For i As Integer = 1 To 2
                ConnectAndDisconnect(form, dev, "USB Connect")
            Next
            form.Close()
        End Using
    End Sub

    <Fact>
    Public Sub ConnectOverUsbWithoutTheDeviceFails()
        Dim port As Integer
        Using dev As New StandInDevice
            port = dev.Port
        End Using
        Environment.SetEnvironmentVariable("FENNORIA_AIR_PORT", port.ToString())
        Using comm As New CommAir
            Assert.Equal("202:USB Connect Error.", comm.ConnectToAirUSB())
            Assert.Equal(CommAir.AZ992Interface.NOT_CONNECT, comm.ConnectedInterface)
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurationFileUploadedOverUsbArrivesWhole()
        Using dev As New StandInDevice, comm As New CommAir
            UseDevice(dev)
            Dim conf As New LoggingConfiguration
            ' Values the configuration text reads back (as in MainWindowTests).
            conf.CANxSendCycle(0) = 100
            conf.CANxSendCycle(1) = 5000
            conf.StartBefore = 0
            conf.SleepTime = 10
            conf.CANxReceiveFilterItemEnable(0, 0) = LoggingConfiguration.En_Dis.ENABLE
            conf.CANxReceiveFilterCanID(0, 0) = &H123
            conf.CANxReceiveFilterCanIDMask(0, 0) = &H7FF
            Dim text As String = conf.getLoggingConfigurationString()
            ' Several 64-byte packets of the stand-in programmer's bulk IN endpoint.
            Assert.True(text.Length > 4 * 64)
            File.WriteAllText(Path.Combine(dev.DataFolder, "config", "CONF1.LSS"), text)

            Dim version As String = ""
            Assert.Equal("", comm.ConnectToAirUSB())
            Assert.Equal("", comm.CmdConnect(version))
            Dim loaded As New LoggingConfiguration
            Using form As New frmLoadConfigurationFile(comm, loaded)
                CallPrivate(form, "loadConfigFileList")
                Assert.Equal("CONF1.LSS", form.lstLoadConfigurationFile.SelectedItem)
                CallPrivate(form, "execLoadConfig")
                Assert.Empty(_answers.Messages)
                Assert.Equal(DialogResult.OK, form.DialogResult)
            End Using
            Assert.Equal(text, loaded.getLoggingConfigurationString())
            Assert.Equal("", comm.CmdDisconnect())
            Assert.Equal("", comm.DisconnectFromAir())
        End Using
    End Sub

End Class
