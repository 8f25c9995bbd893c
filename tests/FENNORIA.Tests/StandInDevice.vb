''' <summary>
''' The stand-in air unit (stubs/AirDevice) started in-process on a free loopback port with a fresh
''' temporary data folder, for tests that reach the device the way the program does.
''' </summary>
Public Class StandInDevice
    Implements IDisposable

    Private ReadOnly _settings As New AirDevice.Settings
    Private ReadOnly _server As AirDevice.AirDeviceServer

    Public Sub New()
        _settings.Port = 0
        _settings.DataFolder = Path.Combine(Path.GetTempPath(), "air-" & Guid.NewGuid().ToString("N"))
        _server = New AirDevice.AirDeviceServer(_settings)
        _server.Start()
    End Sub

    Public ReadOnly Property Port As Integer
        Get
            Return _server.Port
        End Get
    End Property

    Public ReadOnly Property DataFolder As String
        Get
            Return _settings.DataFolder
        End Get
    End Property

    ''' <summary>Version reported at connect, 8 BCD digits (e.g. "15090210").</summary>
    Public ReadOnly Property Version As String
        Get
            Return _settings.Version
        End Get
    End Property

    Public ReadOnly Property Serial As String
        Get
            Return _settings.Serial
        End Get
    End Property

    ''' <summary>
    ''' Points the program's connection settings (registry, read by frmMain when it is created) at
    ''' this device over WLAN.
    ''' </summary>
    Public Sub SetConnectionSettings()
        FENNORIA_Shared.setConnectionITFType("1")
        FENNORIA_Shared.setConnectionIPAddr(1, "127.0.0.1")
        FENNORIA_Shared.setConnectionPortNum(Port.ToString())
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _server.Stop()
        If Directory.Exists(DataFolder) Then Directory.Delete(DataFolder, True)
    End Sub

End Class
