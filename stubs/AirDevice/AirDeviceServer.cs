// Stands in for the air unit (wireless programmer) and the CAN logger behind it: the TCP side.
// Listens on 127.0.0.1 and serves one connection at a time; the USB stand-in forwards its bulk
// bytes to the same port, so both transports reach the same device.
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Threading;

namespace AirDevice
{
    /// <summary>The device, usable in-process: Start, Port (the one chosen when the setting is 0), Stop.</summary>
    public sealed class AirDeviceServer : IDisposable
    {
        private readonly Settings _settings;
        private TcpListener _listener;
        private Thread _thread;
        private volatile TcpClient _client;

        public AirDeviceServer(Settings settings) { _settings = settings; }

        /// <summary>Where to write one line per connection, command and fault; none when null.</summary>
        public TextWriter Log { get; set; }
        public int Port { get; private set; }

        public void Start()
        {
            _settings.Check();
            var store = new DataStore(_settings.DataFolder);
            _listener = new TcpListener(IPAddress.Loopback, _settings.Port);
            _listener.Start();
            Port = ((IPEndPoint)_listener.LocalEndpoint).Port;
            _thread = new Thread(() => Serve(store)) { IsBackground = true, Name = "AirDevice" };
            _thread.Start();
        }

        private void Serve(DataStore store)
        {
            while (true)
            {
                TcpClient client;
                try { client = _listener.AcceptTcpClient(); }
                catch (Exception) { return; } // Stop closed the listener
                _client = client;
                Log?.WriteLine("connected");
                try
                {
                    client.NoDelay = true;
                    new Session(client.Client, store, _settings, Log).Run();
                }
                catch (EndOfStreamException) { }
                catch (Exception ex) { Log?.WriteLine("session ended: " + ex.Message); }
                finally { client.Close(); _client = null; }
                Log?.WriteLine("disconnected");
            }
        }

        public void Stop()
        {
            _listener?.Stop();
            _client?.Close();
            _thread?.Join(5000);
        }

        public void Dispose() { Stop(); }
    }
}
