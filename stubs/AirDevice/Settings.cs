// Stands in for the air unit (wireless programmer) and the CAN logger behind it: its settings.
//
// Every setting is taken, in this order, from an argument, an environment variable, or a default:
//   --port N       FENNORIA_AIR_PORT     TCP port on 127.0.0.1 (default 50000; 0 = any free port)
//   --data DIR     FENNORIA_AIR_DATA     data folder (default ~/fennoria-air)
//   --serial S     FENNORIA_AIR_SERIAL   serial number reported to UAD (default A0000001)
//   --version V    FENNORIA_AIR_VERSION  version reported at connect, 8 BCD digits: air firmware
//                                        major/minor, logger firmware major/minor (default 15090210
//                                        = air 15.09, logger 2.10; air above 1508 makes the program
//                                        ask the current scenario file)
using System;
using System.IO;
using System.Linq;

namespace AirDevice
{
    public sealed class Settings
    {
        public int Port = 50000;
        public string DataFolder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "fennoria-air");
        public string Serial = "A0000001";
        public string Version = "15090210";

        /// <summary>Reads the arguments and environment variables over the defaults.</summary>
        public static Settings From(string[] args)
        {
            var s = new Settings();
            string Get(string name, string variable, string value)
            {
                int i = Array.IndexOf(args, "--" + name);
                if (i >= 0 && i + 1 < args.Length) return args[i + 1];
                return Environment.GetEnvironmentVariable(variable) is string v && v.Length > 0 ? v : value;
            }
            s.Port = int.Parse(Get("port", "FENNORIA_AIR_PORT", s.Port.ToString()));
            s.DataFolder = Get("data", "FENNORIA_AIR_DATA", s.DataFolder);
            s.Serial = Get("serial", "FENNORIA_AIR_SERIAL", s.Serial);
            s.Version = Get("version", "FENNORIA_AIR_VERSION", s.Version);
            return s;
        }

        /// <summary>The four version bytes; throws unless the version is 8 decimal (BCD) digits.</summary>
        public byte[] VersionBytes()
        {
            if (Version.Length != 8 || !Version.All(c => c >= '0' && c <= '9'))
                throw new ArgumentException("version must be 8 decimal digits, e.g. 15090210: " + Version);
            return Enumerable.Range(0, 4).Select(i => Convert.ToByte(Version.Substring(i * 2, 2), 16)).ToArray();
        }

        /// <summary>Throws when a setting cannot be served.</summary>
        public void Check()
        {
            VersionBytes();
            if (Serial.Length == 0 || Serial.Contains("%") || Serial.Contains("[C]") || Serial.Any(c => c < ' ' || c > '~'))
                throw new ArgumentException("serial must be printable ASCII without '%' or '[C]': " + Serial);
            if (Port < 0 || Port > 65535) throw new ArgumentException("port out of range: " + Port);
        }
    }
}
