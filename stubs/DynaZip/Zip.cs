// Stand-in for the zip and unzip ActiveX controls (DZACTXLib.dzactxctrl, DUZACTXLib.duzactxctrl)
// over SharpZipLib: the properties the callers set, ActionDZ running the action when it is set,
// ErrorCode read after it, and the status and message events. Written from the callers.
using System;
using System.Collections.Generic;
using System.IO;
using ICSharpCode.SharpZipLib.Zip;

namespace DZACTXLib
{
    public delegate void ZipMinorStatusEventHandler(ref string ItemName, ref int Percent, ref int Cancel);
    public delegate void ZipMessageCallbackEventHandler(ref int MsgID, ref int mbType, ref int p1, ref int p2, ref string sz1, ref string sz2, ref int rc);

    public interface dzactxctrl
    {
        bool EncryptFlag { get; set; }
        string EncryptCode { get; set; }
        int CompressionFactor { get; set; }
        bool NoDirectoryNamesFlag { get; set; }
        bool MajorStatusFlag { get; set; }
        bool MinorStatusFlag { get; set; }
        bool MessageCallbackFlag { get; set; }
        string ItemList { get; set; }
        string ZIPFile { get; set; }
        bool AllQuiet { get; set; }
        int ZipSubOptions { get; set; }
        int ActionDZ { get; set; }
        int ErrorCode { get; }
        event ZipMinorStatusEventHandler ZipMinorStatus;
        event ZipMessageCallbackEventHandler ZipMessageCallback;
    }

    /// <summary>Zip: ActionDZ 4 (add) writes ItemList (quoted names, space separated) into ZIPFile,
    /// AES-encrypted with EncryptCode when EncryptFlag is set, without folder names.</summary>
    public class dzactxctrlClass : dzactxctrl
    {
        public bool EncryptFlag { get; set; }
        public string EncryptCode { get; set; } = "";
        public int CompressionFactor { get; set; } = 6;
        public bool NoDirectoryNamesFlag { get; set; }
        public bool MajorStatusFlag { get; set; }
        public bool MinorStatusFlag { get; set; }
        public bool MessageCallbackFlag { get; set; }
        public string ItemList { get; set; } = "";
        public string ZIPFile { get; set; } = "";
        public bool AllQuiet { get; set; }
        public int ZipSubOptions { get; set; }
        public int ErrorCode { get; private set; }
        public event ZipMinorStatusEventHandler ZipMinorStatus;
        /// <summary>
        /// ZipMessageCallback is never raised by this stub, and AllQuiet, MajorStatusFlag,
        /// MessageCallbackFlag and ZipSubOptions are stored but ignored, whereas the control uses
        /// these flags and options to shape its messages, status events and zipping.
        /// </summary>
        public event ZipMessageCallbackEventHandler ZipMessageCallback;

        int _action;
        public int ActionDZ
        {
            get { return _action; }
            // Only action 4 does any work in this stub; every other value is stored and reports
            // ErrorCode 0 without touching a file, whereas the control carries out its other zip
            // actions on ZIPFile.
            set { _action = value; ErrorCode = value == 4 ? Add() : 0; }
        }

        int Add()
        {
            List<string> items = Items.Split(ItemList);
            if (items.Count == 0) return 12; // ZE_NONE
            // Each item must be an existing file here, so a wildcard pattern in ItemList gives 12,
            // while the control expands such patterns.
            foreach (string f in items) if (!File.Exists(f)) return 12;
            try
            {
                // File.Create empties an existing ZIPFile, so an add here replaces the archive's
                // earlier entries, whereas the control's add keeps them and puts the new items
                // beside them.
                using (var zip = new ZipOutputStream(File.Create(ZIPFile)))
                {
                    zip.SetLevel(Math.Max(0, Math.Min(9, CompressionFactor)));
                    if (EncryptFlag) zip.Password = EncryptCode;
                    for (int i = 0; i < items.Count; i++)
                    {
                        string name = NoDirectoryNamesFlag ? Path.GetFileName(items[i]) : items[i].TrimStart('/', '\\');
                        var entry = new ZipEntry(name) { DateTime = File.GetLastWriteTime(items[i]) };
                        if (EncryptFlag) entry.AESKeySize = 256;
                        zip.PutNextEntry(entry);
                        using (var fs = File.OpenRead(items[i])) fs.CopyTo(zip);
                        zip.CloseEntry();
                        if (MinorStatusFlag && ZipMinorStatus != null)
                        {
                            string n = name; int pct = (i + 1) * 100 / items.Count; int cancel = 0;
                            ZipMinorStatus(ref n, ref pct, ref cancel);
                            if (cancel != 0) return 9; // ZE_ABORT
                        }
                    }
                }
                return 0;
            }
            catch (IOException) { return 14; } // ZE_WRITE
        }
    }

    static class Items
    {
        /// <summary>Splits a list of names, each quoted or separated by spaces.</summary>
        public static List<string> Split(string list)
        {
            var result = new List<string>();
            int i = 0; list = list ?? "";
            while (i < list.Length)
            {
                if (list[i] == ' ') { i++; continue; }
                if (list[i] == '"')
                {
                    int end = list.IndexOf('"', i + 1); if (end < 0) end = list.Length;
                    result.Add(list.Substring(i + 1, end - i - 1)); i = end + 1;
                }
                else
                {
                    int end = list.IndexOf(' ', i); if (end < 0) end = list.Length;
                    result.Add(list.Substring(i, end - i)); i = end;
                }
            }
            return result;
        }
    }
}

namespace DUZACTXLib
{
    public delegate void UnZipMinorStatusEventHandler(ref string ItemName, ref int Percent, ref int Cancel);
    public delegate void UnZipMessageCallbackEventHandler(ref int MsgID, ref int mbType, ref int p1, ref int p2, ref string sz1, ref string sz2, ref int rc);

    public interface duzactxctrl
    {
        bool DecryptFlag { get; set; }
        string DecryptCode { get; set; }
        bool AllQuiet { get; set; }
        bool MessageCallbackFlag { get; set; }
        string ZipFile { get; set; }
        string Filespec { get; set; }
        string Destination { get; set; }
        bool MajorStatusFlag { get; set; }
        bool MinorStatusFlag { get; set; }
        bool OverwriteFlag { get; set; }
        int UnZipSubOptions { get; set; }
        int ActionDZ { get; set; }
        int ErrorCode { get; }
        int ReturnCount { get; }
        string zi_FileName { get; }
        event UnZipMinorStatusEventHandler UnZipMinorStatus;
        event UnZipMessageCallbackEventHandler UnZipMessageCallback;
    }

    /// <summary>Unzip: ActionDZ 1 counts the entries (ReturnCount) and starts the listing, 2 gives
    /// the next entry's name (zi_FileName, UE_EOF after the last), 8 extracts Filespec into
    /// Destination, decrypting with DecryptCode.</summary>
    public class duzactxctrlClass : duzactxctrl
    {
        const int UE_OK = 0, UE_EOF = 2, UE_STRUCT = 3, UE_NOFILE = 9, UE_BORED = 11, UE_OPEN = 29, UE_ABORT = 40, UE_BADKEY = 44, UE_CMDERR = 47;
        const int UZMC_DECRYPT_INVALID_PASSWORD = 19;

        public bool DecryptFlag { get; set; }
        public string DecryptCode { get; set; } = "";
        public bool AllQuiet { get; set; }
        public bool MessageCallbackFlag { get; set; }
        public string ZipFile { get; set; } = "";
        public string Filespec { get; set; } = "";
        public string Destination { get; set; } = "";
        public bool MajorStatusFlag { get; set; }
        public bool MinorStatusFlag { get; set; }
        public bool OverwriteFlag { get; set; }
        public int UnZipSubOptions { get; set; }
        public int ErrorCode { get; private set; }
        public int ReturnCount { get; private set; }
        public string zi_FileName { get; private set; } = "";
        public event UnZipMinorStatusEventHandler UnZipMinorStatus;
        public event UnZipMessageCallbackEventHandler UnZipMessageCallback;

        List<string> _names;
        int _next;
        int _action;

        public int ActionDZ
        {
            get { return _action; }
            set
            {
                _action = value;
                switch (value)
                {
                    case 1: ErrorCode = Count(); break;
                    case 2: ErrorCode = Next(); break;
                    case 8: ErrorCode = Extract(); break;
                    // Values other than 0, 1, 2 and 8 give UE_CMDERR in this stub, whereas the
                    // control has further unzip actions behind other ActionDZ values.
                    default: ErrorCode = value == 0 ? UE_OK : UE_CMDERR; break;
                }
            }
        }

        ZipFile Open()
        {
            var zf = new ICSharpCode.SharpZipLib.Zip.ZipFile(ZipFile);
            if (DecryptFlag) zf.Password = DecryptCode;
            return zf;
        }

        int Count()
        {
            if (!File.Exists(ZipFile)) return UE_NOFILE;
            try
            {
                using (var zf = Open())
                {
                    _names = new List<string>();
                    foreach (ZipEntry e in zf) if (e.IsFile) _names.Add(e.Name);
                }
                ReturnCount = _names.Count; _next = 0;
                return UE_OK;
            }
            catch (ZipException) { return UE_STRUCT; }
            catch (IOException) { return UE_OPEN; }
        }

        int Next()
        {
            if (_names == null) return UE_CMDERR;
            if (_next >= _names.Count) return UE_EOF;
            zi_FileName = _names[_next++];
            return UE_OK;
        }

        int Extract()
        {
            if (!File.Exists(ZipFile)) return UE_NOFILE;
            string dest = Destination.Trim().Trim('"');
            try
            {
                using (var zf = Open())
                {
                    // Filespec is looked up as one exact entry name, so a wildcard pattern gives
                    // UE_BORED here, while the control matches Filespec as a pattern.
                    ZipEntry e = zf.GetEntry(Filespec);
                    if (e == null) return UE_BORED;
                    string target = Path.Combine(dest, Path.GetFileName(e.Name));
                    if (File.Exists(target) && !OverwriteFlag) return UE_OK;
                    try
                    {
                        using (Stream s = zf.GetInputStream(e))
                        using (var fs = File.Create(target)) s.CopyTo(fs);
                    }
                    catch (ZipException)
                    {
                        if (File.Exists(target)) File.Delete(target);
                        Message(UZMC_DECRYPT_INVALID_PASSWORD, e.Name);
                        return UE_BADKEY;
                    }
                    if (MinorStatusFlag && UnZipMinorStatus != null)
                    {
                        string n = e.Name; int pct = 100, cancel = 0;
                        UnZipMinorStatus(ref n, ref pct, ref cancel);
                        if (cancel != 0) return UE_ABORT;
                    }
                }
                return UE_OK;
            }
            catch (ZipException) { return UE_STRUCT; }
            catch (IOException) { return UE_OPEN; }
        }

        void Message(int id, string name)
        {
            if (!MessageCallbackFlag || UnZipMessageCallback == null) return;
            int mb = 0, p1 = 0, p2 = 0, rc = 0; string s1 = name, s2 = "";
            UnZipMessageCallback(ref id, ref mb, ref p1, ref p2, ref s1, ref s2, ref rc);
        }
    }
}
