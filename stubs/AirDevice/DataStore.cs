// Stands in for the air unit (wireless programmer) and the CAN logger behind it: what it holds.
// The data folder:
//   config/            configuration files (.LSS) saved with lc10
//   root/              files sent with U4D2: scenario files (.CSV, lc19/lc17) and air firmware (.APD)
//   log/<folder>/      log files, one folder per monitoring session (lc31)
//   license/           logger licenses (.ALC) stored with UCB5
//   firmware/          logger firmware (.LGF, UCB7) and the air firmware UBB took from the root
//   current-config.txt, current-scenario.txt   the selected configuration and scenario file
// Names are matched without regard to case, as on the unit's memory card.
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;

namespace AirDevice
{
    internal sealed class DataStore
    {
        public readonly string Config, Root, Logs, Licenses, Firmware;
        private readonly string _folder;

        public DataStore(string folder)
        {
            _folder = folder;
            Config = Make("config");
            Root = Make("root");
            Logs = Make("log");
            Licenses = Make("license");
            Firmware = Make("firmware");
        }

        private string Make(string name) { return Directory.CreateDirectory(Path.Combine(_folder, name)).FullName; }

        /// <summary>A plain file name: no path, no characters a memory card refuses.</summary>
        public static bool IsName(string name)
        {
            return name.Length > 0 && name != "." && name != ".." && name.IndexOfAny("\\/:*?\"<>|".ToCharArray()) < 0 && !name.Any(char.IsControl);
        }

        /// <summary>The path of the file (or folder) by that name in the folder, or null.</summary>
        public string Find(string folder, string name, bool isFolder = false)
        {
            if (!IsName(name) || !Directory.Exists(folder)) return null;
            return (isFolder ? Directory.EnumerateDirectories(folder) : Directory.EnumerateFiles(folder)).FirstOrDefault(p => string.Equals(Path.GetFileName(p), name, StringComparison.OrdinalIgnoreCase));
        }

        public void Save(string folder, string name, byte[] data, DateTime time)
        {
            string old = Find(folder, name);
            if (old != null) File.Delete(old);
            string path = Path.Combine(folder, name);
            File.WriteAllBytes(path, data);
            File.SetLastWriteTime(path, time);
        }

        /// <summary>"//name1/name2//" ("////" when empty) of the files, those with the extension only when one is given.</summary>
        public string List(string folder, string extension)
        {
            var names = Directory.GetFiles(folder).Select(Path.GetFileName)
                .Where(n => n.EndsWith(extension, StringComparison.OrdinalIgnoreCase)).OrderBy(n => n, StringComparer.Ordinal);
            return "//" + string.Join("/", names) + "//";
        }

        private string CurrentFile(string folder) { return Path.Combine(_folder, folder == Config ? "current-config.txt" : "current-scenario.txt"); }

        /// <summary>The selected file of the folder, "" when none is selected or it is gone.</summary>
        public string Current(string folder)
        {
            string file = CurrentFile(folder);
            string name = File.Exists(file) ? File.ReadAllText(file).Trim() : "";
            return Find(folder, name) != null ? name : "";
        }

        public void SetCurrent(string folder, string name) { File.WriteAllText(CurrentFile(folder), name); }

        #region logs

        /// <summary>":\folder\\file/file/:\folder\\file//" over the folders holding files; "//" when none.</summary>
        public string LogList()
        {
            var list = new StringBuilder();
            foreach (string folder in Directory.GetDirectories(Logs).OrderBy(d => d, StringComparer.Ordinal))
            {
                var files = Directory.GetFiles(folder).Select(Path.GetFileName).OrderBy(n => n, StringComparer.Ordinal).ToList();
                if (files.Count > 0) list.Append(":\\").Append(Path.GetFileName(folder)).Append("\\\\").Append(string.Join("/", files)).Append('/');
            }
            return list.Length == 0 ? "//" : list.Append('/').ToString();
        }

        /// <summary>The path of "folder" or "folder\file", or null.</summary>
        public string FindLog(string name)
        {
            string[] parts = name.Split('\\');
            if (parts.Length > 2) return null;
            string path = Find(Logs, parts[0], true);
            return path == null || parts.Length == 1 ? path : Find(path, parts[1]);
        }

        /// <summary>Deletes a folder, or a file and then its folder once empty.</summary>
        public bool DeleteLog(string name)
        {
            string path = FindLog(name);
            if (path == null) return false;
            if (Directory.Exists(path)) { Directory.Delete(path, true); return true; }
            File.Delete(path);
            string folder = Path.GetDirectoryName(path);
            if (!Directory.EnumerateFileSystemEntries(folder).Any()) Directory.Delete(folder);
            return true;
        }

        public void DeleteAllLogs()
        {
            foreach (string folder in Directory.GetDirectories(Logs)) Directory.Delete(folder, true);
            foreach (string file in Directory.GetFiles(Logs)) File.Delete(file);
        }

        /// <summary>Writes a monitoring session as LOG_yyyyMMdd_HHmmss\yyyyMMdd_HHmmss.CSV; gives "folder\file".</summary>
        public string WriteLog(Monitor monitor)
        {
            DateTime start = monitor.Started;
            string folder;
            while (Directory.Exists(folder = Path.Combine(Logs, "LOG_" + start.ToString("yyyyMMdd_HHmmss", CultureInfo.InvariantCulture))))
                start = start.AddSeconds(1);
            Directory.CreateDirectory(folder);
            string file = start.ToString("yyyyMMdd_HHmmss", CultureInfo.InvariantCulture) + ".CSV";
            File.WriteAllText(Path.Combine(folder, file), monitor.LogText(), Encoding.ASCII);
            return Path.GetFileName(folder) + "\\" + file;
        }

        #endregion

        #region licenses and firmware

        /// <summary>
        /// "HDnn" (count in hex), then three lines per stored license: its name (the file name without
        /// extension) and this unit's serial number, both as hex of their ASCII, and the file size in hex.
        /// </summary>
        public string LicenseText(string serial)
        {
            var files = Directory.GetFiles(Licenses).OrderBy(n => n, StringComparer.Ordinal).ToList();
            var text = new StringBuilder().AppendFormat("HD{0:X2}\r\n", files.Count);
            foreach (string file in files)
                text.Append(Hex(Path.GetFileNameWithoutExtension(file))).Append("\r\n").Append(Hex(serial)).Append("\r\n")
                    .AppendFormat("{0:X8}\r\n", new FileInfo(file).Length);
            return text.ToString();
        }

        private static string Hex(string text) { return string.Concat(Encoding.ASCII.GetBytes(text).Select(b => b.ToString("X2"))); }

        /// <summary>Takes the newest .APD file sent to the root as the air firmware; False when there is none.</summary>
        public bool UpdateAirFirmware()
        {
            var file = new DirectoryInfo(Root).GetFiles().Where(f => f.Extension.Equals(".APD", StringComparison.OrdinalIgnoreCase))
                .OrderByDescending(f => f.LastWriteTime).FirstOrDefault();
            if (file == null) return false;
            file.CopyTo(Path.Combine(Firmware, file.Name), true);
            return true;
        }

        public bool DeleteRootFile(string name)
        {
            string path = Find(Root, name);
            if (path == null) return false;
            File.Delete(path);
            return true;
        }

        #endregion
    }
}
