// Stands in for the air unit (wireless programmer) and the CAN logger behind it: one connection.
// One stream carries both protocols; the first byte at a command boundary tells them apart:
// "l" starts a 4-byte lc command (binary replies ACK / ERR len text / DAT len body), "U" a
// terminal line (echoed per character, replies end with "[C]" or "message%"), ESC (WLAN) or
// CAN (USB) resets the terminal, "~" asks for the 512-byte banner, "@" acknowledges a reply.
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace AirDevice
{
    internal sealed class Session
    {
        internal const string UnknownCommand = "301:Unknown Command.";
        internal const string NotFound = "302:File Not Found.";
        internal const string IllegalName = "303:Illegal File Name.";
        internal const string HeaderChecksum = "304:Header Checksum Error.";
        internal const string FileSize = "305:File Size Error.";
        internal const string NotMonitoring = "306:Not Monitoring.";
        internal const string IllegalData = "307:Illegal Data.";
        internal const string NoFirmware = "308:No Firmware File.";

        private readonly Socket _socket;
        private readonly NetworkStream _stream;
        private readonly DataStore _store;
        private readonly Settings _settings;
        private readonly TextWriter _log;
        private Monitor _monitor;
        // False after a reply until the host sends again: a second reply in a row then waits a
        // moment, as the unit's own work would, so a reader taking "whatever has arrived" (USB)
        // gets the two apart.
        private bool _heard = true;

        public Session(Socket socket, DataStore store, Settings settings, TextWriter log)
        {
            _socket = socket;
            _stream = new NetworkStream(socket);
            _store = store;
            _settings = settings;
            _log = log;
        }

        public void Run()
        {
            while (true)
            {
                int b = ReadByte();
                if (b == 'l') Lc("l" + Text(Read(3)));
                else if (b == 'U') Terminal();
                else if (b == 0x1B || b == 0x18) Write(b, '\r', '\n', '>');
                else if (b == '~')
                {
                    Write('~');
                    Write(Encoding.ASCII.GetBytes(("\r\nair unit stand-in, serial " + _settings.Serial + "\r\n>").PadRight(512)));
                }
                // "@" acknowledges a terminal reply; other stray bytes are dropped too.
            }
        }

        #region lc commands

        private void Lc(string cmd)
        {
            _log?.WriteLine(cmd);
            byte[] data;
            string name, error;
            switch (cmd)
            {
                case "lcD8": // connect over USB
                case "lcDB": // connect over WLAN
                    Ack(); Dat(_settings.VersionBytes()); break;
                case "lcDF": // disconnect; the host closes the connection next
                    _monitor = null; Ack(); break;
                case "lc01": // reset after an error: nothing is pending between commands here
                    Ack(); break;
                case "lc10": // save a configuration file: name, time, text
                    Ack();
                    if ((name = NamePhase()) == null) return;
                    if (!DataStore.IsName(name)) { Err(IllegalName); return; }
                    Ack();
                    if ((data = Phase()) == null) return;
                    if (!DateTime.TryParseExact(Text(data), "yyyyMMddHHmmss", CultureInfo.InvariantCulture, DateTimeStyles.None, out var time)) { Err(IllegalData); return; }
                    Ack();
                    if ((data = Phase()) == null) return;
                    _store.Save(_store.Config, name, data, time);
                    Ack(); break;
                case "lc11": // send a configuration file back
                    Ack();
                    if ((name = NamePhase()) == null) return;
                    if ((name = _store.Find(_store.Config, name)) == null) { Err(NotFound); return; }
                    Ack(); DatStream(File.ReadAllBytes(name)); break;
                case "lc12": // select the current configuration file
                    Ack();
                    if ((name = NamePhase()) == null) return;
                    if ((name = _store.Find(_store.Config, name)) == null) { Err(NotFound); return; }
                    _store.SetCurrent(_store.Config, Path.GetFileName(name)); Ack(); break;
                case "lc13":
                    Ack(); Dat(_store.Current(_store.Config)); break;
                case "lc14": // delete a configuration file
                    Ack();
                    if ((name = NamePhase()) == null) return;
                    if ((name = _store.Find(_store.Config, name)) == null) { Err(NotFound); return; }
                    File.Delete(name); Ack(); break;
                case "lc16":
                    Ack(); Dat(_store.List(_store.Config, "")); break;
                case "lc17": // select the current scenario file (a .CSV in the root)
                    Ack();
                    if ((name = NamePhase()) == null) return;
                    if ((name = _store.Find(_store.Root, name)) == null || !name.EndsWith(".CSV", StringComparison.OrdinalIgnoreCase)) { Err(NotFound); return; }
                    _store.SetCurrent(_store.Root, Path.GetFileName(name)); Ack(); break;
                case "lc18":
                    Ack(); Dat(_store.Current(_store.Root)); break;
                case "lc19":
                    Ack(); Dat(_store.List(_store.Root, ".CSV")); break;
                case "lc1A":
                    _store.SetCurrent(_store.Root, ""); Ack(); break;
                case "lc21": // send a log file: "folder\file"
                    Ack();
                    if ((name = NamePhase()) == null) return;
                    if ((name = _store.FindLog(name)) == null || !File.Exists(name)) { Err(NotFound); return; }
                    Ack();
                    Dat(File.GetLastWriteTime(name).ToString("yyyyMMddHHmmss", CultureInfo.InvariantCulture));
                    DatStream(File.ReadAllBytes(name)); break;
                case "lc24": // delete "folder" or "folder\file"
                    Ack();
                    if ((name = NamePhase()) == null) return;
                    if (!_store.DeleteLog(name)) { Err(NotFound); return; }
                    Ack(); break;
                case "lc25": // delete every log
                    _store.DeleteAllLogs(); Ack(); break;
                case "lc26":
                    Ack(); Dat(_store.LogList()); break;
                case "lc30": // start monitoring with the logging configuration text
                    Ack();
                    if ((data = Phase()) == null) return;
                    var monitor = Monitor.Start(Text(data), out error);
                    if (error != null) { Err(error); return; }
                    _monitor = monitor; Ack(); break;
                case "lc31": // end monitoring: the session becomes a log file
                    if (_monitor != null) _store.WriteLog(_monitor);
                    _monitor = null; Ack(); break;
                case "lc32": // put a one-shot frame on the bus
                    Ack();
                    if ((data = Phase()) == null) return;
                    if (_monitor == null) { Err(NotMonitoring); return; }
                    if ((error = _monitor.OneShot(data)) != null) { Err(error); return; }
                    Ack(); break;
                case "lc33": // frames since the last poll
                    Ack();
                    if (_monitor == null) Err(NotMonitoring); else Dat(_monitor.Take()); break;
                default:
                    Err(UnknownCommand); break;
            }
        }

        /// <summary>Reads "DAT" + length + payload; answers ERR and gives null when it is not one.</summary>
        private byte[] Phase()
        {
            string code = Text(Read(3));
            int length = BitConverter.ToInt32(Read(4), 0);
            if (code != "DAT" || length < 0 || length > 0x4000000) { Err(IllegalData); return null; }
            return Read(length);
        }

        private string NamePhase()
        {
            byte[] data = Phase();
            if (data == null) return null;
            _log?.WriteLine("  " + Text(data));
            return Text(data);
        }

        private void Ack() { Write('A', 'C', 'K'); }
        private void Err(string text) { _log?.WriteLine("  ERR " + text); Write(Frame("ERR", Encoding.Default.GetBytes(text))); }
        private void Dat(string text) { Dat(Encoding.Default.GetBytes(text)); }
        private void Dat(byte[] body) { Write(Frame("DAT", body)); }

        /// <summary>A file body the host reads itself: "DAT" and length, then the bytes.</summary>
        private void DatStream(byte[] body)
        {
            Write(Encoding.ASCII.GetBytes("DAT").Concat(BitConverter.GetBytes(body.Length)).ToArray());
            if (body.Length > 0) Write(body);
        }

        private static byte[] Frame(string code, byte[] body)
        {
            return Encoding.ASCII.GetBytes(code).Concat(BitConverter.GetBytes(body.Length)).Concat(body).ToArray();
        }

        #endregion

        #region terminal commands

        private void Terminal()
        {
            Write('U');
            string rest = Line();
            if (rest == null) return;
            string cmd = "U" + rest;
            _log?.WriteLine(cmd);
            string func = Line();
            if (func == null) return;
            if (cmd.StartsWith("UF8") && Line() == null) return; // the file name is closed by one more CR
            string error = null, text = "";
            if (func != "U") error = UnknownCommand;
            else if (cmd == "UAD") text = _settings.Serial;
            else if (cmd == "UCBB") text = _store.LicenseText(_settings.Serial);
            else if (cmd == "UBB") error = _store.UpdateAirFirmware() ? null : NoFirmware;
            else if (cmd.StartsWith("UF8")) error = _store.DeleteRootFile(cmd.Substring(3)) ? null : NotFound;
            else if (cmd == "UCB5") error = ReceiveFile(_store.Licenses);
            else if (cmd == "UCB7") error = ReceiveFile(_store.Firmware);
            else if (cmd == "U4D2") error = ReceiveFile(_store.Root);
            else error = UnknownCommand;
            if (error != null) _log?.WriteLine("  " + error);
            Write(Encoding.Default.GetBytes(error == null ? text + "[C]" : error + "%"));
        }

        /// <summary>Reads one echoed line up to CR; null when a reset char came instead.</summary>
        private string Line()
        {
            var line = new StringBuilder();
            while (true)
            {
                int b = ReadByte();
                if (b == 0x1B || b == 0x18) { Write(b, '\r', '\n', '>'); return null; }
                if (b == '\r') { Write('\r', '\n'); return line.ToString(); }
                Write(b);
                line.Append((char)b);
            }
        }

        /// <summary>
        /// Takes the header record and the file that follows it (neither echoed) and stores the file
        /// under its name in the folder. Record: LL "01" hex(name " yyyy/MM/dd HH:mm:ss " size16) CC CR LF,
        /// where 01 + every info byte + CC add up to FF in their low byte.
        /// </summary>
        private string ReceiveFile(string folder)
        {
            var raw = new MemoryStream();
            int b;
            while ((b = ReadByte()) != '\n' && raw.Length < 4096) raw.WriteByte((byte)b);
            string hex = Text(raw.ToArray()).TrimEnd('\r');
            byte[] record = hex.Length >= 6 && hex.Length % 2 == 0 && hex.All(Uri.IsHexDigit)
                ? Enumerable.Range(0, hex.Length / 2).Select(i => Convert.ToByte(hex.Substring(i * 2, 2), 16)).ToArray()
                : null;
            string info = record == null ? "" : Text(record.Skip(2).Take(record.Length - 3).ToArray());
            if (record == null || record[1] != 1 || info.Length < 38 || !long.TryParse(info.Substring(info.Length - 16), NumberStyles.None, CultureInfo.InvariantCulture, out long size))
            {
                Drain();
                return IllegalData;
            }
            bool summed = (record.Skip(1).Sum(x => (int)x) & 0xFF) == 0xFF;
            byte[] file = ReadFile(size);
            if (file == null) return FileSize;
            if (!summed) return HeaderChecksum;
            string name = info.Substring(0, info.Length - 37);
            if (!DataStore.IsName(name)) return IllegalName;
            DateTime.TryParseExact(info.Substring(info.Length - 36, 19), "yyyy/MM/dd HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, out var time);
            _log?.WriteLine("  " + name + " " + size + " bytes");
            _store.Save(folder, name, file, time == default ? DateTime.Now : time);
            return null;
        }

        /// <summary>Exactly size bytes, or null when fewer come (3 s of silence) or more follow.</summary>
        private byte[] ReadFile(long size)
        {
            if (size > 0x4000000) { Drain(); return null; }
            var file = new byte[size];
            int got = 0;
            while (got < size)
            {
                if (!_socket.Poll(3000000, SelectMode.SelectRead)) return null;
                int n = _stream.Read(file, got, (int)size - got);
                if (n <= 0) throw new EndOfStreamException();
                got += n;
            }
            _heard = true;
            if (_socket.Poll(50000, SelectMode.SelectRead)) { Drain(); return null; }
            return file;
        }

        /// <summary>Drops what the host still sends until it has been quiet for half a second.</summary>
        private void Drain()
        {
            var buffer = new byte[8192];
            while (_socket.Poll(500000, SelectMode.SelectRead))
                if (_stream.Read(buffer, 0, buffer.Length) <= 0) throw new EndOfStreamException();
        }

        #endregion

        #region stream

        private int ReadByte()
        {
            int b = _stream.ReadByte();
            if (b < 0) throw new EndOfStreamException();
            _heard = true;
            return b;
        }

        private byte[] Read(int count)
        {
            var data = new byte[count];
            for (int got = 0, n; got < count; got += n)
                if ((n = _stream.Read(data, got, count - got)) <= 0) throw new EndOfStreamException();
            _heard = true;
            return data;
        }

        private void Write(params int[] bytes) { Write(bytes.Select(x => (byte)x).ToArray()); }

        private void Write(byte[] data)
        {
            if (!_heard) Thread.Sleep(10);
            _stream.Write(data, 0, data.Length);
            _heard = false;
        }

        private static string Text(byte[] data) { return Encoding.Default.GetString(data); }

        #endregion
    }
}
