// Part of the report engine stand-in: writes a report's inputs (title, path, selection formulas,
// parameter values, formulas, tables with their logons, suppressed sections, group values, subreports)
// in the export format asked for: PDF through PDFsharp, Excel as a workbook of one sheet through NPOI
// (.xls, or .xlsx when the file is named so), TIFF as a one-bit fax page through ImageSharp, the
// other formats as plain forms of the same lines.
// PrintOut hands the PDF to the CUPS client (lp) for the printer chosen with SelectPrinter.
using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Linq;
using System.Net;
using System.Text;
using System.Xml;
using PdfSharp.Drawing;
using PdfSharp.Pdf;
using NPOI.HSSF.UserModel;
using NPOI.SS.UserModel;
using NPOI.XSSF.UserModel;
using CR = galsazo.My.Crystal11.CRAXDRT;
using GDI = System.Drawing;
using SixLabors.ImageSharp;
using SixLabors.ImageSharp.PixelFormats;
using SixLabors.ImageSharp.Formats.Tiff;
using SixLabors.ImageSharp.Formats.Tiff.Constants;

namespace CrystalRuntime
{
    public static class Output
    {
        public static List<KeyValuePair<string, string>> Lines(Report r, string prefix = "")
        {
            var l = new List<KeyValuePair<string, string>>();
            Action<string, string> add = (k, v) => { if (!string.IsNullOrEmpty(v)) l.Add(new KeyValuePair<string, string>(prefix + k, v)); };
            add("Title", r.ReportTitle);
            add("Report", r.FilePath);
            add("Comments", r.ReportComments);
            if (prefix.Length == 0) add("Printed", r.PrintDate.ToString("yyyy-MM-dd HH:mm"));
            add("Record selection", r.RecordSelectionFormula);
            add("Group selection", r.GroupSelectionFormula);
            foreach (ParameterField p in ((Items<ParameterField>)r.ParameterFields).List)
                add("Parameter " + p.ParameterFieldName, string.Join(", ", p.Current));
            foreach (FormulaField f in ((Items<FormulaField>)r.FormulaFields).List)
                add("Formula", "@" + f.FormulaFieldName);
            foreach (DatabaseTable t in ((Items<DatabaseTable>)r.Database.Tables).List)
            {
                var logon = ((ConnectionProperties)t.ConnectionProperties).List
                    .Where(c => c.Name.IndexOf("password", StringComparison.OrdinalIgnoreCase) < 0)
                    .Select(c => c.Name + "=" + c.Value);
                add("Table " + t.Name, string.Join("; ", new[] { t.Location }.Concat(logon)));
            }
            add("Suppressed sections", string.Join(", ", ((Items<Section>)r.Sections).List.Where(s => s.Suppress).Select(s => s.Name)));
            foreach (string g in r.Groups) add("Group", g);
            foreach (Report sub in r.Subreports) l.AddRange(Lines(sub, prefix + "Subreport " + sub.ReportTitle + " / "));
            return l;
        }

        public static void Write(Report r, CR.CRExportFormatType format, string path)
        {
            var lines = Lines(r);
            switch (format)
            {
                case CR.CRExportFormatType.crEFTPortableDocFormat: WritePdf(r, lines, path); break;
                // The source file is copied unchanged in this stub, while the engine saves the
                // report together with its data.
                case CR.CRExportFormatType.crEFTCrystalReport: File.Copy(r.FilePath, path, true); break;
                case CR.CRExportFormatType.crEFTText: File.WriteAllLines(path, lines.Select(x => x.Key + ": " + x.Value)); break;
                case CR.CRExportFormatType.crEFTTabSeparatedText: File.WriteAllLines(path, lines.Select(x => x.Key + "\t" + x.Value)); break;
                case CR.CRExportFormatType.crEFTExcel70:
                case CR.CRExportFormatType.crEFTExcel80: WriteWorkbook(lines, path); break;
                case CR.CRExportFormatType.crEFTCommaSeparatedValues: File.WriteAllLines(path, lines.Select(x => Csv(x.Key) + "," + Csv(x.Value))); break;
                case CR.CRExportFormatType.crEFTHTML40:
                case CR.CRExportFormatType.crEFTHTML32Standard:
                    File.WriteAllText(path, "<html><head><title>" + WebUtility.HtmlEncode(r.ReportTitle) + "</title></head><body>\n<h1>" + WebUtility.HtmlEncode(r.ReportTitle) + "</h1>\n<table>\n"
                        + string.Concat(lines.Select(x => "<tr><td>" + WebUtility.HtmlEncode(x.Key) + "</td><td>" + WebUtility.HtmlEncode(x.Value) + "</td></tr>\n")) + "</table>\n</body></html>\n");
                    break;
                case CR.CRExportFormatType.crEFTRichText:
                case CR.CRExportFormatType.crEFTWordForWindows:
                    File.WriteAllText(path, "{\\rtf1\\ansi\\deff0{\\fonttbl{\\f0 Arial;}}\\f0\\fs20\n" + string.Concat(lines.Select(x => Rtf(x.Key) + ": " + Rtf(x.Value) + "\\par\n")) + "}\n", Encoding.ASCII);
                    break;
                case CR.CRExportFormatType.crEFTXML:
                    using (XmlWriter w = XmlWriter.Create(path, new XmlWriterSettings { Indent = true }))
                    {
                        w.WriteStartElement("Report");
                        foreach (var x in lines) { w.WriteStartElement("Item"); w.WriteAttributeString("name", x.Key); w.WriteString(x.Value); w.WriteEndElement(); }
                        w.WriteEndElement();
                    }
                    break;
                case CR.CRExportFormatType.crEFTTaggedImageFileFormat: WriteTiff(r, lines, path); break;
                default: throw new System.Runtime.InteropServices.COMException("Export format " + format + " is not supported.");
            }
        }

        /// <summary>Prints through lp; a page range of 0 to 0 prints every page.</summary>
        public static void Print(Report r, string printer, int copies, bool collated, int from, int to)
        {
            string pdf = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".pdf");
            WritePdf(r, Lines(r), pdf);
            try
            {
                string args = (printer.Length > 0 ? "-d \"" + printer + "\" " : "") + "-n " + Math.Max(1, copies) + (collated ? " -o collate=true" : "")
                    + (from > 0 || to > 0 ? " -P " + Math.Max(1, from) + "-" + (to > 0 ? to.ToString() : "") : "") + " \"" + pdf + "\"";
                var psi = new ProcessStartInfo("lp", args) { UseShellExecute = false, RedirectStandardError = true, RedirectStandardOutput = true };
                using (Process p = Process.Start(psi))
                {
                    string err = p.StandardError.ReadToEnd();
                    p.WaitForExit();
                    if (p.ExitCode != 0) throw new System.Runtime.InteropServices.COMException("Printing failed: " + err.Trim());
                }
            }
            finally { File.Delete(pdf); }
        }

        private static void WritePdf(Report r, List<KeyValuePair<string, string>> lines, string path)
        {
            PDFtoolkitX.SystemFonts.Install();
            using (PdfDocument doc = new PdfDocument())
            {
                doc.Info.Title = r.ReportTitle;
                XFont title = new XFont("Sans", 16), body = new XFont("Sans", 10);
                XGraphics g = null;
                double y = 0;
                foreach (var x in new[] { new KeyValuePair<string, string>("", r.ReportTitle) }.Concat(lines))
                {
                    if (g == null || y > doc.Pages[doc.PageCount - 1].Height.Point - 60)
                    {
                        g?.Dispose();
                        g = XGraphics.FromPdfPage(doc.AddPage());
                        y = 50;
                    }
                    bool head = x.Key.Length == 0;
                    g.DrawString(head ? x.Value : x.Key + ": " + x.Value, head ? title : body, XBrushes.Black, 50, y);
                    y += head ? 28 : 15;
                }
                g?.Dispose();
                doc.Save(path);
            }
        }

        /// <summary>The lines in black on a white page of fax size (1728 dots wide at 204 by 196 dpi), stored one-bit, CCITT Group 3.</summary>
        private static void WriteTiff(Report r, List<KeyValuePair<string, string>> lines, string path)
        {
            var text = new[] { r.ReportTitle }.Concat(lines.Select(x => x.Key + ": " + x.Value)).ToList();
            int width = 1728, height = Math.Max(2200, 200 + text.Count * 40);
            using (var bmp = new GDI.Bitmap(width, height, GDI.Imaging.PixelFormat.Format32bppArgb))
            {
                using (var g = GDI.Graphics.FromImage(bmp))
                using (var font = new GDI.Font(GDI.FontFamily.GenericSansSerif, 28, GDI.GraphicsUnit.Pixel))
                {
                    g.Clear(GDI.Color.White);
                    for (int i = 0; i < text.Count; i++) g.DrawString(text[i], font, GDI.Brushes.Black, 100, 100 + i * 40);
                }
                var data = bmp.LockBits(new GDI.Rectangle(0, 0, width, height), GDI.Imaging.ImageLockMode.ReadOnly, GDI.Imaging.PixelFormat.Format32bppArgb);
                byte[] pixels = new byte[width * 4 * height];
                System.Runtime.InteropServices.Marshal.Copy(data.Scan0, pixels, 0, pixels.Length);
                bmp.UnlockBits(data);
                using (var page = Image.LoadPixelData<Bgra32>(pixels, width, height))
                {
                    page.Metadata.HorizontalResolution = 204;
                    page.Metadata.VerticalResolution = 196;
                    page.Save(path, new TiffEncoder { BitsPerPixel = TiffBitsPerPixel.Bit1, Compression = TiffCompression.CcittGroup3Fax });
                }
            }
        }

        /// <summary>One sheet, "Sheet1", with a row of two cells for each line, as the tab-separated text has them.</summary>
        private static void WriteWorkbook(List<KeyValuePair<string, string>> lines, string path)
        {
            using (IWorkbook wb = path.EndsWith(".xlsx", StringComparison.OrdinalIgnoreCase) ? (IWorkbook)new XSSFWorkbook() : new HSSFWorkbook())
            {
                ISheet sheet = wb.CreateSheet("Sheet1");
                for (int i = 0; i < lines.Count; i++)
                {
                    IRow row = sheet.CreateRow(i);
                    row.CreateCell(0).SetCellValue(lines[i].Key);
                    row.CreateCell(1).SetCellValue(lines[i].Value);
                }
                using (FileStream f = new FileStream(path, FileMode.Create, FileAccess.Write)) wb.Write(f);
            }
        }

        private static string Csv(string s) { return "\"" + s.Replace("\"", "\"\"") + "\""; }

        private static string Rtf(string s)
        {
            var b = new StringBuilder();
            foreach (char c in s)
                if (c == '\\' || c == '{' || c == '}') b.Append('\\').Append(c);
                else if (c > 127) b.Append("\\u").Append((short)c).Append('?');
                else b.Append(c);
            return b.ToString();
        }
    }
}
