// Stand-in for Quiksoft EasyMail SMTP (Quiksoft.EasyMail.SMTP): builds the message with MimeKit and
// sends it through MailKit's SmtpClient to each listed server in turn until one accepts it.
// A server name may carry a port ("host:port"); without one, port 25 is used.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;
using MailKit;
using MailKit.Net.Smtp;
using MailKit.Security;
using MimeKit;

namespace Quiksoft.EasyMail.SMTP
{
    public static class License
    {
        /// <summary>
        /// Only stored: nothing in this stub reads the key, so Send goes ahead with any value or
        /// none, while the licensed library expects a valid key to be set first.
        /// </summary>
        public static string Key { get; set; }
    }

    public enum RecipientType
    {
        To = 1, CC = 2, BCC = 3,
        Recipient = To, redTO = To, redCC = CC, redBCC = BCC
    }

    public enum BodyPartFormat { Plain = 1, HTML = 2 }

    public enum ImportBodyFlags { None = 0 }

    public enum SMTPAuthMode { None = 0, Login = 1, AuthLogin = 2 }

    public delegate void SMTPStatusEventHandler(long TotalSent, long TotalSize);

    public class SMTPServer
    {
        public SMTPServer(string name) { Name = name; }

        public string Name { get; set; }
        public int Timeout { get; set; } = 30;
        /// <summary>
        /// Login and AuthLogin are handled alike here: Authenticate lets MailKit pick whichever
        /// mechanism the server offers. No login is tried when Account is empty, even if a mode is
        /// set.
        /// </summary>
        public SMTPAuthMode AuthMode { get; set; }
        public string Account { get; set; } = "";
        public string Password { get; set; } = "";
    }

    public class Address
    {
        public string Email { get; set; } = "";
        public string Name { get; set; } = "";
    }

    internal class Recipient
    {
        internal string Email, Name;
        internal RecipientType Type;
    }

    public class RecipientCollection
    {
        internal readonly List<Recipient> Items = new List<Recipient>();

        public void Add(string email, string name = "", RecipientType type = RecipientType.To)
        {
            Items.Add(new Recipient { Email = email, Name = name, Type = type });
        }
    }

    public class BodyPart
    {
        public string Body { get; set; } = "";
        public BodyPartFormat Format { get; set; } = BodyPartFormat.Plain;
    }

    public class BodyPartCollection : List<BodyPart>
    {
        public void Add(string body, BodyPartFormat format = BodyPartFormat.Plain)
        {
            Add(new BodyPart { Body = body, Format = format });
        }
    }

    public class AttachmentCollection : List<string> { }

    public class EmailMessage
    {
        public Address From { get; } = new Address();
        public RecipientCollection Recipients { get; } = new RecipientCollection();
        public string Subject { get; set; } = "";
        public string ReplyTo { get; set; } = "";
        /// <summary>X-Priority value: 1 highest, 3 normal, 5 lowest.</summary>
        public int Priority { get; set; } = 3;
        public Encoding CharsetEncoding { get; set; }
        public BodyPartCollection BodyParts { get; } = new BodyPartCollection();
        public AttachmentCollection Attachments { get; } = new AttachmentCollection();
        internal readonly List<string> Embedded = new List<string>();

        /// <summary>Takes an HTML file as the body; local images it links to travel inline.</summary>
        public void ImportBody(string file, BodyPartFormat format, ImportBodyFlags flags)
        {
            string text = File.ReadAllText(file);
            if (format == BodyPartFormat.HTML)
            {
                string dir = Path.GetDirectoryName(Path.GetFullPath(file));
                foreach (Match m in Regex.Matches(text, "src\\s*=\\s*[\"']([^\"':]+)[\"']", RegexOptions.IgnoreCase))
                {
                    string img = Path.Combine(dir, m.Groups[1].Value.Replace('\\', Path.DirectorySeparatorChar));
                    if (File.Exists(img) && !Embedded.Contains(img)) Embedded.Add(img);
                }
            }
            BodyParts.Add(text, format);
        }

        public void ImportFromURI(string uri, string baseUri)
        {
            if (uri.StartsWith("file://", StringComparison.OrdinalIgnoreCase)) uri = new Uri(uri).LocalPath;
            ImportBody(uri, BodyPartFormat.HTML, ImportBodyFlags.None);
        }

        /// <summary>The file's own name; the callers' paths may use "\\" as the separator.</summary>
        private static string Leaf(string path) { return path.Substring(path.LastIndexOfAny(new[] { '/', '\\' }) + 1); }

        internal MimeMessage ToMime()
        {
            var msg = new MimeMessage();
            msg.From.Add(new MailboxAddress(From.Name ?? "", From.Email));
            if (MailboxAddress.TryParse(ReplyTo ?? "", out MailboxAddress replyTo)) msg.ReplyTo.Add(replyTo);
            foreach (var r in Recipients.Items)
            {
                var box = new MailboxAddress(r.Name ?? "", r.Email.Trim());
                if (r.Type == RecipientType.CC) msg.Cc.Add(box);
                else if (r.Type == RecipientType.BCC) msg.Bcc.Add(box);
                else msg.To.Add(box);
            }
            msg.Subject = Subject ?? "";
            msg.XPriority = (XMessagePriority)Math.Max(1, Math.Min(5, Priority));

            var builder = new BodyBuilder();
            foreach (var part in BodyParts)
            {
                if (part.Format == BodyPartFormat.HTML) builder.HtmlBody += part.Body;
                else builder.TextBody += part.Body;
            }
            foreach (var img in Embedded)
            {
                var res = builder.LinkedResources.Add(Leaf(img), File.ReadAllBytes(img));
                res.ContentId = MimeKit.Utils.MimeUtils.GenerateMessageId();
                builder.HtmlBody = Regex.Replace(builder.HtmlBody,
                    "(src\\s*=\\s*[\"'])" + Regex.Escape(Leaf(img)) + "([\"'])",
                    "$1cid:" + res.ContentId + "$2", RegexOptions.IgnoreCase);
            }
            foreach (var file in Attachments) builder.Attachments.Add(Leaf(file), File.ReadAllBytes(file));
            msg.Body = builder.ToMessageBody();

            if (CharsetEncoding != null)
                foreach (var text in msg.BodyParts)
                    if (text is TextPart tp) tp.SetText(CharsetEncoding, tp.Text);
            return msg;
        }
    }

    /// <summary>Splits "host:port"; a name without a port gets the default one.</summary>
    internal static class HostName
    {
        internal static (string Host, int Port) Split(string name, int defaultPort)
        {
            int colon = name.LastIndexOf(':');
            if (colon > 0 && int.TryParse(name.Substring(colon + 1), out int port)) return (name.Substring(0, colon), port);
            return (name, defaultPort);
        }
    }

    public class SMTP
    {
        public event SMTPStatusEventHandler SMTPStatus;

        public List<SMTPServer> SMTPServers { get; } = new List<SMTPServer>();

        /// <summary>Sends through the first listed server that takes the message.</summary>
        public void Send(EmailMessage message)
        {
            if (SMTPServers.Count == 0) throw new InvalidOperationException("No SMTP server has been added.");
            MimeMessage mime = message.ToMime();
            Exception last = null;
            foreach (var server in SMTPServers)
            {
                try
                {
                    using (var client = new SmtpClient())
                    {
                        var address = HostName.Split(server.Name, 25);
                        if (server.Timeout > 0) client.Timeout = server.Timeout * 1000;
                        client.Connect(address.Host, address.Port, SecureSocketOptions.Auto);
                        if (server.AuthMode != SMTPAuthMode.None && !string.IsNullOrEmpty(server.Account))
                            client.Authenticate(server.Account, server.Password ?? "");
                        client.Send(mime, default(System.Threading.CancellationToken), new Progress(this));
                        client.Disconnect(true);
                    }
                    return;
                }
                catch (Exception ex) { last = ex; }
            }
            throw last;
        }

        /// <summary>Empties the server list.</summary>
        public void Reset() { SMTPServers.Clear(); }

        private class Progress : ITransferProgress
        {
            private readonly SMTP owner;
            public Progress(SMTP owner) { this.owner = owner; }
            public void Report(long bytesTransferred, long totalSize) { owner.SMTPStatus?.Invoke(bytesTransferred, totalSize); }
            public void Report(long bytesTransferred) { owner.SMTPStatus?.Invoke(bytesTransferred, bytesTransferred); }
        }
    }
}
