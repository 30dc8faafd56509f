// Stand-in for a CUPS print server with one printer, a device that this machine and CI lack. Mono's
// printing (through libcups) asks the server named by CUPS_SERVER over IPP for its printers and
// their PPD, and hands it each job. This one listens on 127.0.0.1, answers for a single A4
// PostScript printer and keeps each job's document as <job id>.ps in its folder.
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace Cups
{
    public class PrintServer : IDisposable
    {
        const string Ppd = "*PPD-Adobe: \"4.3\"\n*FormatVersion: \"4.3\"\n*FileVersion: \"1.0\"\n*LanguageVersion: English\n" +
            "*LanguageEncoding: ISOLatin1\n*PCFileName: \"STANDIN.PPD\"\n*Manufacturer: \"Stand-in\"\n*Product: \"(Stand-in)\"\n" +
            "*ModelName: \"Stand-in printer\"\n*NickName: \"Stand-in printer\"\n*ShortNickName: \"Stand-in printer\"\n" +
            "*PSVersion: \"(3010) 0\"\n*LanguageLevel: \"3\"\n*ColorDevice: False\n*DefaultColorSpace: Gray\n" +
            "*OpenUI *PageSize: PickOne\n*DefaultPageSize: A4\n*PageSize A4/A4: \"<</PageSize[595 842]>>setpagedevice\"\n*CloseUI: *PageSize\n" +
            "*DefaultImageableArea: A4\n*ImageableArea A4/A4: \"0 0 595 842\"\n*DefaultPaperDimension: A4\n*PaperDimension A4/A4: \"595 842\"\n" +
            "*OpenUI *Resolution: PickOne\n*DefaultResolution: 300dpi\n*Resolution 300dpi/300 DPI: \"<</HWResolution[300 300]>>setpagedevice\"\n*CloseUI: *Resolution\n";

        readonly TcpListener _listener = new TcpListener(IPAddress.Loopback, 0);
        readonly string _printer, _folder;
        int _lastJob;

        public PrintServer(string printer, string folder)
        {
            _printer = printer;
            _folder = folder;
            _listener.Start();
            new Thread(Accept) { IsBackground = true }.Start();
        }

        /// <summary>The server's host:port, for CUPS_SERVER.</summary>
        public string Address { get { return "127.0.0.1:" + ((IPEndPoint)_listener.LocalEndpoint).Port; } }

        public void Dispose() { _listener.Stop(); }

        void Accept()
        {
            try
            {
                while (true)
                {
                    TcpClient client = _listener.AcceptTcpClient();
                    new Thread(() => Serve(client)) { IsBackground = true }.Start();
                }
            }
            catch (SocketException) { }
            catch (ObjectDisposedException) { }
        }

        /// <summary>HTTP/1.1 requests on one connection: GET of the PPD, POST of an IPP request.</summary>
        void Serve(TcpClient client)
        {
            using (client)
            using (NetworkStream s = client.GetStream())
            {
                try
                {
                    string line;
                    while (!string.IsNullOrEmpty(line = ReadLine(s)))
                    {
                        string[] request = line.Split(' ');
                        var headers = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
                        string h;
                        while ((h = ReadLine(s)) != "")
                            headers[h.Substring(0, h.IndexOf(':'))] = h.Substring(h.IndexOf(':') + 1).Trim();
                        string value;
                        if (headers.TryGetValue("Expect", out value) && value.StartsWith("100"))
                            Write(s, Encoding.ASCII.GetBytes("HTTP/1.1 100 Continue\r\n\r\n"));
                        byte[] body = ReadBody(s, headers);
                        byte[] reply = request[0] == "POST" ? Ipp(body)
                            : request[1].EndsWith(".ppd") ? Encoding.ASCII.GetBytes(Ppd) : null;
                        string head = reply == null ? "HTTP/1.1 404 Not Found\r\nContent-Length: 0\r\n\r\n"
                            : "HTTP/1.1 200 OK\r\nContent-Type: " + (request[0] == "POST" ? "application/ipp" : "application/vnd.cups-ppd") +
                              "\r\nContent-Length: " + reply.Length + "\r\n\r\n";
                        Write(s, Encoding.ASCII.GetBytes(head));
                        if (reply != null) Write(s, reply);
                    }
                }
                catch (IOException) { }
            }
        }

        static string ReadLine(Stream s)
        {
            var line = new StringBuilder();
            int b;
            while ((b = s.ReadByte()) != '\n')
            {
                if (b < 0) return line.Length == 0 ? null : line.ToString();
                if (b != '\r') line.Append((char)b);
            }
            return line.ToString();
        }

        static byte[] ReadBody(Stream s, Dictionary<string, string> headers)
        {
            var body = new MemoryStream();
            string value;
            if (headers.TryGetValue("Transfer-Encoding", out value) && value == "chunked")
            {
                int size;
                while ((size = Convert.ToInt32(ReadLine(s).Split(';')[0], 16)) > 0)
                {
                    Copy(s, body, size);
                    ReadLine(s);
                }
                while (ReadLine(s) != "") { }
            }
            else if (headers.TryGetValue("Content-Length", out value))
                Copy(s, body, int.Parse(value));
            return body.ToArray();
        }

        static void Copy(Stream from, Stream to, int count)
        {
            var buffer = new byte[8192];
            int n;
            while (count > 0 && (n = from.Read(buffer, 0, Math.Min(count, buffer.Length))) > 0)
            {
                to.Write(buffer, 0, n);
                count -= n;
            }
        }

        static void Write(Stream s, byte[] bytes) { s.Write(bytes, 0, bytes.Length); }

        /// <summary>
        /// Answers an IPP request: the printer's attributes for the printer and default-printer
        /// queries, a new job for Create-Job, and the kept document for Print-Job and Send-Document.
        /// </summary>
        byte[] Ipp(byte[] request)
        {
            int operation = request[2] << 8 | request[3];
            var attributes = new Dictionary<string, byte[]>();
            int i = 8;
            string name = null;
            while (i < request.Length)
            {
                byte tag = request[i++];
                if (tag == 0x03) break;
                if (tag < 0x10) continue;
                int length = request[i] << 8 | request[i + 1];
                if (length > 0) name = Encoding.ASCII.GetString(request, i + 2, length);
                i += 2 + length;
                length = request[i] << 8 | request[i + 1];
                if (!attributes.ContainsKey(name)) attributes[name] = SubArray(request, i + 2, length);
                i += 2 + length;
            }

            var reply = new MemoryStream();
            reply.Write(request, 0, 2);
            // The status code is always successful-ok, even for operations this stub does not
            // handle, which then get back only the operation attributes. A real CUPS server
            // answers an unsupported operation with an error status such as
            // server-error-operation-not-supported.
            reply.Write(new byte[] { 0, 0 }, 0, 2);
            reply.Write(request, 4, 4);
            reply.WriteByte(0x01);
            Attribute(reply, 0x47, "attributes-charset", "utf-8");
            Attribute(reply, 0x48, "attributes-natural-language", "en");
            string uri = "ipp://" + Address + "/printers/" + _printer;
            // The same fixed attribute set comes back whatever requested-attributes or printer-uri
            // the request names. CUPS, as IPP requires, returns only the requested attributes and
            // answers client-error-not-found for an unknown printer.
            if (operation == 0x000B || operation == 0x4001 || operation == 0x4002)
            {
                reply.WriteByte(0x04);
                Attribute(reply, 0x42, "printer-name", _printer);
                Attribute(reply, 0x45, "printer-uri-supported", uri);
                Attribute(reply, 0x45, "device-uri", "file:///dev/null");
                Attribute(reply, 0x41, "printer-info", _printer);
                Attribute(reply, 0x41, "printer-make-and-model", "Stand-in printer");
                Attribute(reply, 0x23, "printer-type", Int(0));
                Attribute(reply, 0x23, "printer-state", Int(3));
                Attribute(reply, 0x22, "printer-is-accepting-jobs", new byte[] { 1 });
            }
            else if (operation == 0x0002 || operation == 0x0005 || operation == 0x0006)
            {
                byte[] id;
                int job = attributes.TryGetValue("job-id", out id) ? id[0] << 24 | id[1] << 16 | id[2] << 8 | id[3] : Interlocked.Increment(ref _lastJob);
                // The document is only written into the folder and is never sent to a device. In
                // CUPS, Print-Job and Send-Document queue it for printing.
                if (operation != 0x0005) File.WriteAllBytes(Path.Combine(_folder, job + ".ps"), SubArray(request, i, request.Length - i));
                reply.WriteByte(0x02);
                Attribute(reply, 0x21, "job-id", Int(job));
                Attribute(reply, 0x45, "job-uri", uri + "/" + job);
                // The job state is fixed: completed for Print-Job and Send-Document, and pending
                // for Create-Job. CUPS reports the state the job really has.
                Attribute(reply, 0x23, "job-state", Int(operation == 0x0005 ? 3 : 9));
            }
            reply.WriteByte(0x03);
            return reply.ToArray();
        }

        static byte[] SubArray(byte[] bytes, int start, int length)
        {
            var part = new byte[length];
            Array.Copy(bytes, start, part, 0, length);
            return part;
        }

        static byte[] Int(int value) { return new[] { (byte)(value >> 24), (byte)(value >> 16), (byte)(value >> 8), (byte)value }; }

        static void Attribute(Stream s, byte tag, string name, string value) { Attribute(s, tag, name, Encoding.UTF8.GetBytes(value)); }

        static void Attribute(Stream s, byte tag, string name, byte[] value)
        {
            s.WriteByte(tag);
            s.Write(new[] { (byte)(name.Length >> 8), (byte)name.Length }, 0, 2);
            Write(s, Encoding.ASCII.GetBytes(name));
            s.Write(new[] { (byte)(value.Length >> 8), (byte)value.Length }, 0, 2);
            Write(s, value);
        }
    }
}
