// Stand-in for the Rebex SFTP client (Rebex.Net.Sftp, Rebex.IO): the members 030's FtpHandler
// calls, handing on to SSH.NET. Written from the callers. The server name may carry a port
// ("host:port"), which is how the DESFTPURL setting points at a server on another port.
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using System.Text.RegularExpressions;
using Renci.SshNet;

namespace Rebex.IO
{
    public enum TraversalMode { Recursive = 0, NonRecursive = 1, MatchFilesShallow = 2, MatchFilesDeep = 3 }
}

namespace Rebex.Net
{
    public enum SftpTransferType { Binary = 0, Ascii = 1 }

    public class SftpException : Exception
    {
        public SftpException(string message, Exception inner) : base(message, inner) { }
    }

    public class SftpItem
    {
        public string Name { get; internal set; }
        public long Size { get; internal set; }
        public DateTime CreationTime { get; internal set; }
        public DateTime LastWriteTime { get; internal set; }
        public bool IsFile { get; internal set; }
    }

    public class SftpItemCollection : IEnumerable<SftpItem>
    {
        readonly List<SftpItem> _items = new List<SftpItem>();
        internal void Add(SftpItem item) { _items.Add(item); }
        public int Count { get { return _items.Count; } }
        public SftpItem this[int index] { get { return _items[index]; } }
        public IEnumerator<SftpItem> GetEnumerator() { return _items.GetEnumerator(); }
        IEnumerator IEnumerable.GetEnumerator() { return _items.GetEnumerator(); }
    }

    public class SftpTransferProgressChangedEventArgs : EventArgs
    {
        public SftpTransferProgressChangedEventArgs(long transferred, long total) { BytesTransferred = transferred; BytesTotal = total; }
        public long BytesTransferred { get; private set; }
        public long BytesTotal { get; private set; }
    }

    public class Sftp : IDisposable
    {
        string _host = "";
        int _port = 22;
        SftpClient _client;
        string _dir = ".";

        public int Timeout { get; set; } = 60000;
        /// <summary>
        /// This stub stores the transfer type but never reads it: PutFile and GetFile always copy
        /// the bytes unchanged, so Ascii does not convert line endings as it does in Rebex.
        /// </summary>
        public SftpTransferType TransferType { get; set; }
        public event EventHandler<SftpTransferProgressChangedEventArgs> TransferProgressChanged;

        /// <summary>Names the server; the SSH session opens at Login, which carries the credentials.</summary>
        public void Connect(string serverName) { Connect(serverName, 22); }

        public void Connect(string serverName, int serverPort)
        {
            _host = serverName; _port = serverPort;
            int colon = serverName.LastIndexOf(':');
            if (colon > 0 && int.TryParse(serverName.Substring(colon + 1).TrimEnd('/'), out int p)) { _host = serverName.Substring(0, colon); _port = p; }
            // an unknown host fails here, as a connect does
            System.Net.Dns.GetHostAddresses(_host);
        }

        public void Login(string userName, string password)
        {
            var c = new SftpClient(_host, _port, userName, password);
            c.ConnectionInfo.Timeout = TimeSpan.FromMilliseconds(Timeout);
            try { c.Connect(); }
            catch (Exception ex) { c.Dispose(); throw new SftpException(ex.Message, ex); }
            _client = c;
            _dir = c.WorkingDirectory;
        }

        SftpClient Client
        {
            get { if (_client == null || !_client.IsConnected) throw new InvalidOperationException("Not logged in."); return _client; }
        }

        public void ChangeDirectory(string path) { Client.ChangeDirectory(path); _dir = Client.WorkingDirectory; }

        /// <summary>
        /// The traversal mode is ignored in this stub, unlike Rebex, where Recursive and
        /// MatchFilesDeep also search subdirectories. Here only regular files directly in the one
        /// directory are listed, and only those whose names match the mask, compared without regard
        /// to case.
        /// </summary>
        public SftpItemCollection GetItems(string remotePath, Rebex.IO.TraversalMode mode)
        {
            string dir = Path.GetDirectoryName(remotePath.Replace('\\', '/'));
            string mask = Path.GetFileName(remotePath);
            var re = new Regex("^" + Regex.Escape(mask).Replace(@"\*", ".*").Replace(@"\?", ".") + "$", RegexOptions.IgnoreCase);
            var result = new SftpItemCollection();
            foreach (var f in Client.ListDirectory(string.IsNullOrEmpty(dir) ? _dir : dir))
            {
                if (!f.IsRegularFile || !re.IsMatch(f.Name)) continue;
                result.Add(new SftpItem { Name = f.Name, Size = f.Length, CreationTime = f.LastWriteTime, LastWriteTime = f.LastWriteTime, IsFile = true });
            }
            return result;
        }

        public long PutFile(string localPath, string remotePath)
        {
            using (var fs = File.OpenRead(localPath))
            {
                long total = fs.Length;
                Client.UploadFile(fs, remotePath, true, n => Progress((long)n, total));
                return total;
            }
        }

        public long GetFile(string remotePath, string localPath)
        {
            long total = Client.GetAttributes(remotePath).Size;
            using (var fs = File.Create(localPath))
                Client.DownloadFile(remotePath, fs, n => Progress((long)n, total));
            return total;
        }

        void Progress(long done, long total)
        {
            var h = TransferProgressChanged;
            if (h != null) h(this, new SftpTransferProgressChangedEventArgs(done, Math.Max(total, 1)));
        }

        public void Disconnect()
        {
            if (_client != null) { if (_client.IsConnected) _client.Disconnect(); _client.Dispose(); _client = null; }
        }

        public void Dispose() { Disconnect(); }
    }
}
