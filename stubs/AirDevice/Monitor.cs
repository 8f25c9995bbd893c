// Stands in for the air unit (wireless programmer) and the CAN logger behind it: monitoring.
// From lc30 on, the frames the logger puts on the bus are kept as transmit records: each one-shot
// frame (lc32) when it is sent, and each enabled cyclic send item (Send_d) of a channel whose
// Enable and Send_Enable are 1, every SendCycle ms from the start. lc33 hands over the records
// not yet reported; lc31 ends the session, which then becomes a log file.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;

namespace AirDevice
{
    internal sealed class Monitor
    {
        private sealed class Frame
        {
            public long Time; // µs since the start
            public int Channel;
            public bool Extended;
            public uint Id;
            public byte[] Data;
        }

        private sealed class Channel
        {
            public bool Enable, SendEnable;
            public int Baudrate = 2, Samplepoint = 5, Cycle;
            public long Cycles; // cycles already sent
            public readonly List<Frame> Items = new List<Frame>();
        }

        public readonly DateTime Started = DateTime.Now;
        private readonly Stopwatch _clock = Stopwatch.StartNew();
        private readonly Channel[] _channels = { new Channel(), new Channel() };
        private readonly List<Frame> _pending = new List<Frame>();
        private readonly List<Frame> _session = new List<Frame>();

        /// <summary>Reads the channels' logging and send items from the configuration text.</summary>
        public static Monitor Start(string text, out string error)
        {
            var monitor = new Monitor();
            error = null;
            Channel ch = null;
            try
            {
                foreach (string line in text.Split(new[] { '\r', '\n' }, StringSplitOptions.RemoveEmptyEntries))
                {
                    string[] item = line.Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries);
                    if (item.Length == 1) { ch = item[0] == "[CAN1]" ? monitor._channels[0] : item[0] == "[CAN2]" ? monitor._channels[1] : null; continue; }
                    if (ch == null || item.Length != 2) continue;
                    string value = item[1].Trim('\'');
                    switch (item[0])
                    {
                        case "Enable": ch.Enable = value == "1"; break;
                        case "Baudrate": ch.Baudrate = int.Parse(value); break;
                        case "Samplepoint": ch.Samplepoint = int.Parse(value); break;
                        case "Send_Enable": ch.SendEnable = value == "1"; break;
                        case "SendCycle": ch.Cycle = int.Parse(value); break;
                        case "Send_d": // enable,format,0xID,DLC,0xNN...
                            string[] f = value.Split(',');
                            int dlc = int.Parse(f[3]);
                            var frame = new Frame { Channel = Array.IndexOf(monitor._channels, ch), Extended = f[1] == "1", Id = Convert.ToUInt32(f[2], 16), Data = f.Skip(4).Select(x => Convert.ToByte(x, 16)).ToArray() };
                            if (dlc > 8 || frame.Data.Length != dlc || frame.Id > (frame.Extended ? 0x1FFFFFFFu : 0x7FFu)) throw new FormatException();
                            if (f[0] == "1") ch.Items.Add(frame);
                            break;
                    }
                }
            }
            catch (Exception ex) when (ex is FormatException || ex is OverflowException || ex is IndexOutOfRangeException || ex is ArgumentException)
            {
                error = Session.IllegalData;
            }
            if (monitor._channels.Any(c => c.Enable && c.SendEnable && c.Items.Count > 0 && c.Cycle < 1)) error = Session.IllegalData;
            return monitor;
        }

        private long Now { get { return _clock.ElapsedTicks * 1000000L / Stopwatch.Frequency; } }

        /// <summary>lc32 payload: flags (bit0 CAN2, bit1 extended), ID (4 bytes LE), DLC, data.</summary>
        public string OneShot(byte[] p)
        {
            if (p.Length < 6 || p[5] > 8 || p.Length != p[5] + 6) return Session.IllegalData;
            var frame = new Frame { Time = Now, Channel = p[0] & 1, Extended = (p[0] & 2) != 0, Id = BitConverter.ToUInt32(p, 1), Data = p.Skip(6).ToArray() };
            if (frame.Id > (frame.Extended ? 0x1FFFFFFFu : 0x7FFu)) return Session.IllegalData;
            _pending.Add(frame);
            return null;
        }

        /// <summary>The records not yet reported, in time order, as many as one reply holds (4 MiB).</summary>
        public byte[] Take()
        {
            long now = Now;
            foreach (Channel ch in _channels.Where(c => c.Enable && c.SendEnable && c.Cycle > 0))
                for (; (ch.Cycles + 1) * ch.Cycle * 1000L <= now; ch.Cycles++)
                    _pending.AddRange(ch.Items.Select(i => new Frame { Time = (ch.Cycles + 1) * ch.Cycle * 1000L, Channel = i.Channel, Extended = i.Extended, Id = i.Id, Data = i.Data }));
            var ordered = _pending.OrderBy(f => f.Time).ToList();
            _pending.Clear();
            var records = new MemoryStream();
            var w = new BinaryWriter(records);
            foreach (Frame f in ordered)
            {
                if (_pending.Count > 0 || records.Length + 15 + f.Data.Length > 0x400000) { _pending.Add(f); continue; }
                // flags (8-byte time, Tx, channel), time, ID (bit31 = extended), DLC, data
                w.Write((ushort)(0x0100 | 0x0800 | (f.Channel == 1 ? 0x0200 : 0)));
                w.Write(f.Time);
                w.Write(f.Extended ? f.Id | 0x80000000u : f.Id);
                w.Write((byte)f.Data.Length);
                w.Write(f.Data);
                _session.Add(f);
            }
            return records.ToArray();
        }

        /// <summary>The session as a log file: start time, channel lines, column header, one line per frame.</summary>
        public string LogText()
        {
            while (Take().Length > 0) { }
            var text = new StringBuilder(Started.ToString("yyyy/M/d HH:mm:ss", CultureInfo.InvariantCulture)).Append("\r\n");
            string[] bauds = { "125Kbps", "250Kbps", "500Kbps", "1Mbps" };
            for (int i = 0; i < 2; i++)
                text.Append("CAN").Append(i + 1).Append(_channels[i].Enable ? "," + bauds[_channels[i].Baudrate & 3] + "," + (60 + 5 * _channels[i].Samplepoint) + "%" : ",Off").Append("\r\n");
            text.Append("Time,Ch,Type,ID,T/R,DLC,D0,D1,D2,D3,D4,D5,D6,D7,st,\r\n");
            foreach (Frame f in _session)
            {
                var fields = new List<string> { f.Time.ToString("D16"), (f.Channel + 1).ToString(), f.Extended ? "X" : "S", f.Id.ToString("X8"), "T", f.Data.Length.ToString("D2") };
                fields.AddRange(Enumerable.Range(0, 8).Select(i => i < f.Data.Length ? f.Data[i].ToString("X2") : "  "));
                fields.Add(" ");
                text.Append(string.Join(",", fields)).Append("\r\n");
            }
            return text.ToString();
        }
    }
}
