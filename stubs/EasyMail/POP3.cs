// Stand-in for Quiksoft EasyMail POP3 (Quiksoft.EasyMail.POP3), handing on to MailKit's Pop3Client.
// Message numbers are 1-based as the callers count them. A server name may carry a port
// ("host:port"); without one, port 110 is used.
using System;
using System.IO;
using MailKit.Net.Pop3;
using MailKit.Security;

namespace Quiksoft.EasyMail.POP3
{
    public static class License
    {
        public static string Key { get; set; }
    }

    /// <summary>APOP is used when the server offers it; otherwise the login falls back to USER/PASS.</summary>
    public enum AuthMode { Plain = 1, APOP = 2 }

    public class POP3
    {
        private Pop3Client client;

        public void Connect(string server)
        {
            var address = SMTP.HostName.Split(server, 110);
            client = new Pop3Client();
            client.Connect(address.Host, address.Port, SecureSocketOptions.Auto);
        }

        public void Login(string user, string password, AuthMode mode = AuthMode.Plain)
        {
            if (mode != AuthMode.APOP) client.AuthenticationMechanisms.Remove("APOP");
            client.Authenticate(user, password);
        }

        public int GetMessageCount() { return client.Count; }

        /// <summary>Writes message number <paramref name="index"/> (1-based), as sent, into the stream.</summary>
        public void DownloadMessage(int index, Stream target)
        {
            using (Stream raw = client.GetStream(index - 1)) raw.CopyTo(target);
            target.Flush();
        }

        /// <summary>Marks message number <paramref name="index"/> (1-based); it goes at Disconnect.</summary>
        public void DeleteMessage(int index) { client.DeleteMessage(index - 1); }

        public void Disconnect()
        {
            if (client == null) return;
            if (client.IsConnected) client.Disconnect(true);
            client.Dispose();
            client = null;
        }
    }
}
