// Stand-in for DynaZip: the DZACTXLib zip control and the CDUnZipNET unzip class, handing on to
// DotNetZip. As with the originals, neither has a run method: setting ActionDZ does the work.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text.RegularExpressions;
using Ionic.Zip;

namespace DZACTXLib
{
    public enum DZACTION { daNOACTION = 0, daZIP = 4 }

    public class dzactxctrl
    {
        private DZACTION action;

        public string ZIPFile { get; set; } = "";
        /// <summary>Files to add, separated by spaces; a name with spaces is quoted.</summary>
        public string ItemList { get; set; } = "";
        /// <summary>0 (store) to 9 (best).</summary>
        public int CompressionFactor { get; set; } = 5;
        public bool EncryptFlag { get; set; }
        public string EncryptCode { get; set; } = "";
        public bool DeleteOriginalFlag { get; set; }
        public bool NoDirectoryEntriesFlag { get; set; }
        public bool NoDirectoryNamesFlag { get; set; }
        public bool QuietFlag { get; set; }

        public DZACTION ActionDZ
        {
            get { return action; }
            set
            {
                action = value;
                if (value == DZACTION.daZIP) Zip();
            }
        }

        private void Zip()
        {
            var files = new List<string>();
            foreach (Match m in Regex.Matches(ItemList ?? "", "\"([^\"]+)\"|(\\S+)"))
            {
                string item = m.Groups[1].Success ? m.Groups[1].Value : m.Groups[2].Value;
                if (item.IndexOfAny(new[] { '*', '?' }) >= 0)
                {
                    string dir = Path.GetDirectoryName(item);
                    files.AddRange(Directory.GetFiles(dir.Length == 0 ? "." : dir, Path.GetFileName(item)));
                }
                else files.Add(item);
            }
            using (var zip = File.Exists(ZIPFile) ? ZipFile.Read(ZIPFile) : new ZipFile())
            {
                zip.CompressionLevel = (Ionic.Zlib.CompressionLevel)Math.Max(0, Math.Min(9, CompressionFactor));
                if (EncryptFlag && !string.IsNullOrEmpty(EncryptCode)) zip.Password = EncryptCode;
                foreach (string f in files)
                {
                    string dir = NoDirectoryNamesFlag ? "" : Path.GetDirectoryName(Path.GetFullPath(f)).TrimStart('/', '\\');
                    zip.UpdateFile(f, dir);
                }
                zip.Save(ZIPFile);
            }
            if (DeleteOriginalFlag) foreach (string f in files) File.Delete(f);
        }
    }
}

/// <summary>Unzips ZIPFile into Destination when ActionDZ is set to daUnzip.</summary>
public class CDUnZipNET
{
    public enum DUZACTION { daNOACTION = 0, daUnzip = 8 }

    private DUZACTION action;

    public string ZIPFile { get; set; } = "";
    /// <summary>Pattern of the entries to extract, e.g. "*.*".</summary>
    public string Filespec { get; set; } = "*.*";
    public string Destination { get; set; } = "";
    public bool RecurseFlag { get; set; }
    /// <summary>Extracts every file straight into Destination, without its folder names.</summary>
    public bool NoDirectoryItemsFlag { get; set; }
    public bool AllQuiet { get; set; }

    public DUZACTION ActionDZ
    {
        get { return action; }
        set
        {
            action = value;
            if (value == DUZACTION.daUnzip) Unzip();
        }
    }

    private void Unzip()
    {
        string spec = string.IsNullOrEmpty(Filespec) || Filespec == "*.*" ? "*" : Filespec;
        string pattern = "^" + Regex.Escape(spec).Replace("\\*", ".*").Replace("\\?", ".") + "$";
        Directory.CreateDirectory(Destination);
        using (var zip = Ionic.Zip.ZipFile.Read(ZIPFile))
        {
            foreach (var entry in zip)
            {
                if (entry.IsDirectory) continue;
                string name = entry.FileName.Replace('\\', '/');
                if (!RecurseFlag && name.Contains("/")) continue;
                string leaf = name.Substring(name.LastIndexOf('/') + 1);
                if (!Regex.IsMatch(leaf, pattern, RegexOptions.IgnoreCase)) continue;
                string target = Path.Combine(Destination.TrimEnd('\\', '/'), NoDirectoryItemsFlag ? leaf : name);
                Directory.CreateDirectory(Path.GetDirectoryName(target));
                using (var fs = File.Create(target)) entry.Extract(fs);
            }
        }
    }
}
