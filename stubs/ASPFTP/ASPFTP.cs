// Stand-in for NIBLACK ASPFTP (NIBLACK.ASPFTP), handing on to FluentFTP. The b* calls return
// False on failure and leave the reason in sError / sErrorDesc. A server name may carry a port
// ("host:port"); without one, port 21 is used.
using System;
using System.Net;
using FluentFTP;

namespace NIBLACK
{
    public class ASPFTP
    {
        private FtpClient client;

        public string sServerName { get; set; } = "";
        public string sUserID { get; set; } = "";
        public string sPassword { get; set; } = "";
        /// <summary>1 binary, otherwise ASCII.</summary>
        public int lTransferType { get; set; } = 1;
        public string sError { get; private set; } = "";
        public string sErrorDesc { get; private set; } = "";

        public bool bConnect()
        {
            return Run(() =>
            {
                string host = sServerName;
                int port = 21;
                int colon = host.LastIndexOf(':');
                if (colon > 0 && int.TryParse(host.Substring(colon + 1), out port)) host = host.Substring(0, colon);
                else port = 21;
                client = new FtpClient(host, new NetworkCredential(sUserID, sPassword), port);
                client.Connect();
            });
        }

        public bool bSetCurrentDir(string path)
        {
            return Run(() => client.SetWorkingDirectory(path));
        }

        public bool bPutFile(string localFile, string remoteName)
        {
            return Run(() =>
            {
                client.Config.UploadDataType = lTransferType == 1 ? FtpDataType.Binary : FtpDataType.ASCII;
                if (client.UploadFile(localFile, remoteName) == FtpStatus.Failed)
                    throw new Exception("Upload of " + localFile + " failed");
            });
        }

        private bool Run(Action action)
        {
            try
            {
                action();
                sError = sErrorDesc = "";
                return true;
            }
            catch (Exception ex)
            {
                sError = ex.Message;
                sErrorDesc = ex.InnerException?.Message ?? "";
                return false;
            }
        }
    }
}
