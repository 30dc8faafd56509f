// Stand-in for Xceed FTP for .NET (Xceed.Ftp), handing on to FluentFTP. Connect takes the server,
// Login reaches it and signs in, and the folder and file calls act on the server's current folder.
// Ssl means implicit FTPS, Tls explicit FTPS; VerificationFlags.None accepts any server certificate.
// A host given as "host:port" (as the settings may hold it) is reached on that port.
using System;
using System.IO;
using System.Net;
using FluentFTP;

namespace Xceed.Ftp
{
    public static class Licenser
    {
        /// <summary>
        /// The key is only stored and nothing checks it here, while Xceed FTP refuses to work until
        /// a valid key is set.
        /// </summary>
        public static string LicenseKey { get; set; }
    }

    public enum AuthenticationMethod { None = 0, Ssl = 1, Tls = 2 }

    [Flags]
    public enum VerificationFlags { None = 0 }

    public enum RepresentationType { Ascii = 0, Binary = 1 }

    public enum FtpItemType { File = 0, Folder = 1, Link = 2 }

    public class FtpItemInfo
    {
        public string Name { get; internal set; }
        public FtpItemType Type { get; internal set; }
        public DateTime DateTime { get; internal set; }
        public long Size { get; internal set; }
    }

    public class FtpItemInfoList : System.Collections.Generic.List<FtpItemInfo> { }

    public class FileTransferStatusEventArgs : EventArgs
    {
        public FileTransferStatusEventArgs(int allBytesPercent) { AllBytesPercent = allBytesPercent; }
        public int AllBytesPercent { get; }
    }

    public delegate void FileTransferStatusEventHandler(object sender, FileTransferStatusEventArgs e);

    public class FtpClient
    {
        private Session session;
        private string host;
        private int port;
        private AuthenticationMethod method;
        private bool opened;

        public event FileTransferStatusEventHandler FileTransferStatus;

        public IPEndPoint LocalAddress { get; set; }
        public IPEndPoint LocalDataAddress { get; set; }
        public bool PassiveTransfer { get; set; } = true;
        public bool PreAllocateStorage { get; set; }
        public RepresentationType RepresentationType { get; set; } = RepresentationType.Binary;
        public bool SendTypeCommand { get; set; } = true;
        public char ServerFolderSeparator { get; set; } = '/';
        /// <summary>Seconds.</summary>
        public int Timeout { get; set; } = 30;
        /// <summary>
        /// Nothing is written to this writer in this stub, while Xceed FTP traces the commands and
        /// replies it exchanges with the server.
        /// </summary>
        public TextWriter TraceWriter { get; set; }

        /// <summary>True from Connect on; the server is reached when Login signs in, as FluentFTP connects and logs in at once.</summary>
        public bool Connected { get { return session != null ? session.IsConnected : opened; } }

        public void Connect(string host, int port) { Open(host, port, AuthenticationMethod.None); }

        public void Connect(string host, int port, AuthenticationMethod method, VerificationFlags flags, object clientCertificate) { Open(host, port, method); }

        public void Connect(string host, AuthenticationMethod method, VerificationFlags flags, object clientCertificate)
        {
            Open(host, method == AuthenticationMethod.Ssl ? 990 : 21, method);
        }

        private void Open(string host, int port, AuthenticationMethod method)
        {
            // Connect only records the server here and sends nothing until Login. A refused or
            // unreachable server therefore shows up as an exception from Login, while Xceed FTP
            // opens the control connection inside Connect itself.
            Disconnect();
            int colon = host.LastIndexOf(':');
            if (colon > 0 && int.TryParse(host.Substring(colon + 1), out int given)) { port = given; host = host.Substring(0, colon); }
            this.host = host;
            this.port = port;
            this.method = method;
            opened = true;
        }

        public void Login(string user, string password)
        {
            if (!opened) throw new InvalidOperationException("Connect must be called before Login.");
            var s = new Session(host, port) { Credentials = new NetworkCredential(user, password) };
            s.Config.EncryptionMode = method == AuthenticationMethod.Ssl ? FtpEncryptionMode.Implicit
                : method == AuthenticationMethod.Tls ? FtpEncryptionMode.Explicit : FtpEncryptionMode.None;
            s.Config.ValidateAnyCertificate = true;
            s.Config.DataConnectionType = PassiveTransfer ? FtpDataConnectionType.AutoPassive : FtpDataConnectionType.AutoActive;
            s.Config.UploadDataType = s.Config.DownloadDataType =
                RepresentationType == RepresentationType.Binary ? FtpDataType.Binary : FtpDataType.ASCII;
            if (Timeout > 0) s.Config.ConnectTimeout = s.Config.ReadTimeout = s.Config.DataConnectionConnectTimeout = s.Config.DataConnectionReadTimeout = Timeout * 1000;
            try { s.Connect(); }
            catch { s.Dispose(); throw; }
            session = s;
        }

        public void Disconnect()
        {
            opened = false;
            if (session == null) return;
            try { if (session.IsConnected) session.Disconnect(); }
            finally { session.Dispose(); session = null; }
        }

        public void ChangeCurrentFolder(string folder) { session.SetWorkingDirectory(folder); }

        public void ChangeToParentFolder()
        {
            string cwd = session.GetWorkingDirectory().TrimEnd('/');
            session.SetWorkingDirectory(cwd.LastIndexOf('/') > 0 ? cwd.Substring(0, cwd.LastIndexOf('/')) : "/");
        }

        public void CreateFolder(string folder)
        {
            if (!session.CreateDirectory(folder)) throw new IOException("Could not create the folder " + folder);
        }

        public void DeleteFolder(string folder, bool recursive) { session.DeleteDirectory(folder); }

        public void DeleteFile(string file) { session.DeleteFile(file); }

        /// <summary>Uploads the local file into the current folder under its own name.</summary>
        public void SendFile(string localFile)
        {
            var status = session.UploadFile(localFile, Path.GetFileName(localFile), FtpRemoteExists.Overwrite, false, FtpVerify.None, Report);
            if (status == FtpStatus.Failed) throw new IOException("Could not send " + localFile);
        }

        public void ReceiveFile(string remoteFile, string localFile)
        {
            var status = session.DownloadFile(localFile, remoteFile, FtpLocalExists.Overwrite, FtpVerify.None, Report);
            if (status == FtpStatus.Failed) throw new IOException("Could not receive " + remoteFile);
        }

        public FtpItemInfoList GetFolderContents()
        {
            var list = new FtpItemInfoList();
            foreach (var item in session.GetListing())
                list.Add(new FtpItemInfo
                {
                    Name = item.Name,
                    Type = item.Type == FtpObjectType.Directory ? FtpItemType.Folder
                        : item.Type == FtpObjectType.Link ? FtpItemType.Link : FtpItemType.File,
                    DateTime = item.Modified,
                    Size = item.Size
                });
            return list;
        }

        private void Report(FtpProgress p)
        {
            FileTransferStatus?.Invoke(this, new FileTransferStatusEventArgs((int)Math.Max(0, Math.Min(100, p.Progress))));
        }

        private class Session : FluentFTP.FtpClient
        {
            public Session(string host, int port) : base(host, port) { }
        }
    }
}
