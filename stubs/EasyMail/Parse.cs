// Stand-in for Quiksoft EasyMail Parse (Quiksoft.EasyMail.Parse): reads a downloaded message with
// MimeKit and exposes its addresses, text parts and attachments; HTMLFileView writes the HTML
// body and its inline images to a folder.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using MimeKit;

namespace Quiksoft.EasyMail.Parse
{
    public static class License
    {
        public static string Key { get; set; }
    }

    public enum BodyPartFormat { Plain = 1, HTML = 2 }

    public class Address
    {
        public string EmailAddress { get; set; } = "";
        public string Name { get; set; } = "";
    }

    public class BodyPart
    {
        public string BodyText { get; set; } = "";
        public BodyPartFormat Format { get; set; }
    }

    public class Attachment
    {
        private readonly MimeEntity entity;
        internal Attachment(MimeEntity entity) { this.entity = entity; }

        public string Filename
        {
            get { return (entity as MimePart)?.FileName ?? entity.ContentType.Name ?? "attachment"; }
        }

        public void Save(string path, bool overwrite)
        {
            if (!overwrite && File.Exists(path)) throw new IOException("File exists: " + path);
            using (var fs = File.Create(path))
            {
                if (entity is MimePart part) part.Content.DecodeTo(fs);
                else if (entity is MessagePart msg) msg.Message.WriteTo(fs);
            }
        }
    }

    public class EmailMessage
    {
        internal readonly MimeMessage Mime;

        public EmailMessage(Stream stream)
        {
            Mime = MimeMessage.Load(stream);
            From = List(Mime.From);
            To = List(Mime.To);
            CC = List(Mime.Cc);
            BCC = List(Mime.Bcc);
            foreach (var part in Mime.BodyParts.OfType<TextPart>().Where(p => !p.IsAttachment))
                BodyParts.Add(new BodyPart { BodyText = part.Text, Format = part.IsHtml ? BodyPartFormat.HTML : BodyPartFormat.Plain });
            foreach (var att in Mime.Attachments) Attachments.Add(new Attachment(att));
        }

        private static List<Address> List(InternetAddressList list)
        {
            return list.Mailboxes.Select(m => new Address { EmailAddress = m.Address, Name = m.Name ?? "" }).ToList();
        }

        public string Subject { get { return Mime.Subject ?? ""; } }
        public DateTime Date { get { return Mime.Date == DateTimeOffset.MinValue ? DateTime.MinValue : Mime.Date.LocalDateTime; } }
        /// <summary>X-Priority value: 1 highest, 3 normal, 5 lowest.</summary>
        public int Priority { get { return (int)Mime.XPriority; } }
        public List<Address> From { get; }
        public List<Address> To { get; }
        public List<Address> CC { get; }
        public List<Address> BCC { get; }
        public List<BodyPart> BodyParts { get; } = new List<BodyPart>();
        public List<Attachment> Attachments { get; } = new List<Attachment>();
    }

    /// <summary>Writes the message's HTML body to <c>folder</c>, its inline images beside it; Files(0) is the HTML file.</summary>
    public class HTMLFileView
    {
        public List<string> Files { get; } = new List<string>();

        public HTMLFileView(EmailMessage message, string folder)
        {
            var html = message.Mime.BodyParts.OfType<TextPart>().FirstOrDefault(p => p.IsHtml && !p.IsAttachment);
            if (html == null) throw new InvalidOperationException("The message has no HTML body.");
            Directory.CreateDirectory(folder);
            string text = html.Text;
            var images = new List<string>();
            foreach (var part in message.Mime.BodyParts.OfType<MimePart>().Where(p => !string.IsNullOrEmpty(p.ContentId) && p != html))
            {
                string name = Path.GetFileName(part.FileName ?? part.ContentId.Trim('<', '>'));
                string file = Combine(folder, name);
                using (var fs = File.Create(file)) part.Content.DecodeTo(fs);
                text = text.Replace("cid:" + part.ContentId, name);
                images.Add(file);
            }
            string page = Combine(folder, "{" + Guid.NewGuid().ToString().ToUpper() + "}.htm");
            File.WriteAllText(page, text);
            Files.Add(page);
            Files.AddRange(images);
        }

        private static string Combine(string folder, string name)
        {
            return folder.EndsWith("\\") || folder.EndsWith("/") ? folder + name : Path.Combine(folder, name);
        }
    }
}
