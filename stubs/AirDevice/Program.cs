// Stands in for the air unit (wireless programmer) and the CAN logger behind it: the console program.
// Usage: mono AirDevice.exe [--port N] [--data DIR] [--serial S] [--version V]   (see Settings.cs)
using System;
using System.Threading;

namespace AirDevice
{
    public static class Program
    {
        public static int Main(string[] args)
        {
            Settings settings;
            AirDeviceServer server;
            try
            {
                settings = Settings.From(args);
                server = new AirDeviceServer(settings) { Log = Console.Out };
                server.Start();
            }
            catch (Exception ex) { Console.Error.WriteLine("AirDevice: " + ex.Message); return 1; }
            Console.WriteLine($"AirDevice: air stand-in on 127.0.0.1:{server.Port} (hex {server.Port:X}), data {settings.DataFolder}, serial {settings.Serial}, version {settings.Version}");
            Thread.Sleep(Timeout.Infinite);
            return 0;
        }
    }
}
