// Stand-in for PDFtoolkit X (PDFtoolkitX), handing on to PDFsharp: load, merge, text and image
// watermarks, bookmarks, document info and 128-bit encryption, then save. Colours are OLE RGB
// values as Visual Basic's RGB() makes them.
using System;
using System.IO;
using System.Runtime.InteropServices;
using PdfSharp.Drawing;
using PdfSharp.Pdf;
using PdfSharp.Pdf.IO;

namespace PDFtoolkitX
{
    public enum TxgtPDFDestinationType { ftDestTypeFit = 1 }
    public enum TxgtMeasurementUnit { ftMeasurementPoint = 1 }
    public enum TxgtRenderMode { ftFill = 0 }
    public enum TxgtWrtMode { ftDirect = 0 }
    public enum TxgtHorizontalPosition { ftAlignLeft = 0, ftAlignCenter = 1, ftAlignRight = 2 }
    public enum TxgtVerticalPosition { ftAlignTop = 0, ftAlignMiddle = 1, ftAlignBottom = 2 }
    public enum TxgtImageType { ftImageJPEG = 0, ftImageBMP = 1, ftImageICO = 2, ftImageMetaFile = 3 }
    public enum TxgtPDFEncryptionLevel { ftEncr128bit = 1 }

    public class gtFontX
    {
        public string Name { get; set; } = "Helvetica";
        public double Size { get; set; } = 12;
        public bool Bold { get; set; }
        public bool Italic { get; set; }
        public bool Underline { get; set; }
        public bool Strikethrough { get; set; }
    }

    public abstract class gtWatermarkTemplateX
    {
        public double Angle { get; set; }
        public bool Overlay { get; set; }
        public TxgtHorizontalPosition HorizPos { get; set; } = TxgtHorizontalPosition.ftAlignCenter;
        public TxgtVerticalPosition VertPos { get; set; } = TxgtVerticalPosition.ftAlignMiddle;

        internal abstract XSize Measure(XGraphics gfx);
        internal abstract void Draw(XGraphics gfx, XSize size);

        /// <summary>Places the mark on the page at its alignment, turned by Angle degrees about its centre.</summary>
        internal void Stamp(PdfPage page)
        {
            using (var gfx = XGraphics.FromPdfPage(page, Overlay ? XGraphicsPdfPageOptions.Append : XGraphicsPdfPageOptions.Prepend))
            {
                XSize size = Measure(gfx);
                double w = page.Width.Point, h = page.Height.Point;
                double x = HorizPos == TxgtHorizontalPosition.ftAlignLeft ? size.Width / 2
                    : HorizPos == TxgtHorizontalPosition.ftAlignRight ? w - size.Width / 2 : w / 2;
                double y = VertPos == TxgtVerticalPosition.ftAlignTop ? size.Height / 2
                    : VertPos == TxgtVerticalPosition.ftAlignBottom ? h - size.Height / 2 : h / 2;
                gfx.TranslateTransform(x, y);
                gfx.RotateTransform(-Angle);
                Draw(gfx, size);
            }
        }
    }

    public class gtTextWatermarkTemplateX : gtWatermarkTemplateX
    {
        public string Text { get; set; } = "";
        public gtFontX Font { get; } = new gtFontX();
        public int TextColor { get; set; }
        /// <summary>
        /// StrokeColor, RenderMode and WritingMode are only stored. Draw always fills the text in
        /// TextColor, draws no outline and ignores the writing mode.
        /// </summary>
        public int StrokeColor { get; set; }
        public TxgtRenderMode RenderMode { get; set; }
        public TxgtWrtMode WritingMode { get; set; }

        private XFont MakeFont()
        {
            var style = XFontStyleEx.Regular;
            if (Font.Bold) style |= XFontStyleEx.Bold;
            if (Font.Italic) style |= XFontStyleEx.Italic;
            if (Font.Underline) style |= XFontStyleEx.Underline;
            if (Font.Strikethrough) style |= XFontStyleEx.Strikeout;
            return new XFont(Font.Name, Font.Size, style);
        }

        internal override XSize Measure(XGraphics gfx) { return gfx.MeasureString(Text, MakeFont()); }

        internal override void Draw(XGraphics gfx, XSize size)
        {
            var brush = new XSolidBrush(XColor.FromArgb(TextColor & 0xFF, (TextColor >> 8) & 0xFF, (TextColor >> 16) & 0xFF));
            gfx.DrawString(Text, MakeFont(), brush, new XRect(-size.Width / 2, -size.Height / 2, size.Width, size.Height), XStringFormats.Center);
        }
    }

    public class gtImagewatermarkTemplateX : gtWatermarkTemplateX
    {
        private byte[] data;

        /// <summary>
        /// Only stored: XImage.FromStream reads the image format from the bytes themselves, not
        /// from this value.
        /// </summary>
        public TxgtImageType ImageType { get; set; }

        /// <summary>Copies <paramref name="size"/> bytes of image data from the given address.</summary>
        public void SetImageByMemory(long address, long size, TxgtImageType type)
        {
            data = new byte[size];
            Marshal.Copy(new IntPtr(address), data, 0, (int)size);
            ImageType = type;
        }

        private XImage image;

        internal override XSize Measure(XGraphics gfx)
        {
            if (image == null) image = XImage.FromStream(new MemoryStream(data));
            return new XSize(image.PointWidth, image.PointHeight);
        }

        internal override void Draw(XGraphics gfx, XSize size)
        {
            gfx.DrawImage(image, -size.Width / 2, -size.Height / 2, size.Width, size.Height);
        }
    }

    public class gtPDFDestinationX
    {
        public int Page { get; set; } = 1;
        public TxgtPDFDestinationType DestinationType { get; set; } = TxgtPDFDestinationType.ftDestTypeFit;
    }

    public class gtPDFOutlineX
    {
        private readonly PdfOutline outline;
        private readonly PdfDocument doc;
        internal gtPDFOutlineX(PdfDocument doc, PdfOutline outline) { this.doc = doc; this.outline = outline; }

        /// <summary>Puts the new child first, so callers that walk their groups from the last one down get them in page order.</summary>
        public gtPDFOutlineX AddChild(string title, gtPDFDestinationX dest)
        {
            return new gtPDFOutlineX(doc, gtPDFDocumentXClass.AddOutline(doc, outline.Outlines, title, dest, true));
        }
    }

    public class gtPDFInfoX
    {
        private readonly PdfDocumentInformation info;
        internal gtPDFInfoX(PdfDocumentInformation info) { this.info = info; }

        public string Author { get { return info.Author; } set { info.Author = value; } }
        public string Title { get { return info.Title; } set { info.Title = value; } }
        public string Subject { get { return info.Subject; } set { info.Subject = value; } }
        public string Keywords { get { return info.Keywords; } set { info.Keywords = value; } }
        public string Creator { get { return info.Creator; } set { info.Creator = value; } }
        public string Producer { get { return info.Producer; } set { info.Elements.SetString("/Producer", value ?? ""); } }
        public DateTime CreationDate { get { return info.CreationDate; } set { info.CreationDate = value; } }
        public DateTime ModDate { get { return info.ModificationDate; } set { info.ModificationDate = value; } }
    }

    public class gtPDFPermissionX
    {
        public bool AllowCopy { get; set; } = true;
        /// <summary>Kept as set: PDFsharp writes no separate accessibility permission.</summary>
        public bool AllowAccessibility { get; set; } = true;
        public bool AllowAnnotation { get; set; } = true;
        public bool AllowDocAssembly { get; set; } = true;
        public bool AllowFormFill { get; set; } = true;
        public bool AllowHighResPrint { get; set; } = true;
        public bool AllowModify { get; set; } = true;
        public bool AllowPrint { get; set; } = true;
    }

    public class gtPDFEncryptionX
    {
        public bool Enabled { get; set; }
        public TxgtPDFEncryptionLevel Level { get; set; } = TxgtPDFEncryptionLevel.ftEncr128bit;
        public string OwnerPassword { get; set; } = "";
        public string UserPassword { get; set; } = "";
        public gtPDFPermissionX UserPermission { get; } = new gtPDFPermissionX();
    }

    public class gtPDFDocumentXClass
    {
        private PdfDocument doc;

        static gtPDFDocumentXClass() { SystemFonts.Install(); }

        /// <summary>
        /// Nothing in this stub reads this. Watermark positions and sizes are always worked out in
        /// PDFsharp points, whichever unit is chosen.
        /// </summary>
        public TxgtMeasurementUnit MeasurementUnit { get; set; } = TxgtMeasurementUnit.ftMeasurementPoint;
        public bool ShowSetupDialog { get; set; }
        /// <summary>
        /// Never read here: SaveToFile only writes the file and does not then open it in a viewer,
        /// as the toolkit does when this is true.
        /// </summary>
        public bool OpenAfterSave { get; set; }
        public gtPDFEncryptionX Encryption { get; } = new gtPDFEncryptionX();
        public gtPDFInfoX DocInfo { get { return new gtPDFInfoX(Doc.Info); } }

        private PdfDocument Doc { get { return doc ?? (doc = new PdfDocument()); } }

        /// <summary>
        /// The key is ignored: nothing in this stub is locked behind a licence or changes once one
        /// is activated.
        /// </summary>
        public void ActivateLicense(string key) { }

        public void LoadFromFile(string file) { doc = PdfReader.Open(file, PdfDocumentOpenMode.Modify); }

        /// <summary>Appends every page of each file, in order, to this document.</summary>
        public void MergeDocs(string[] files)
        {
            foreach (string file in files)
            {
                if (string.IsNullOrEmpty(file)) continue;
                using (var source = PdfReader.Open(file, PdfDocumentOpenMode.Import))
                    foreach (PdfPage page in source.Pages) Doc.AddPage(page);
            }
        }

        public gtTextWatermarkTemplateX GetTextWatermark() { return new gtTextWatermarkTemplateX(); }
        public gtImagewatermarkTemplateX GetImageWatermark() { return new gtImagewatermarkTemplateX(); }

        public void InsertTextWatermark(gtTextWatermarkTemplateX mark) { foreach (PdfPage p in Doc.Pages) mark.Stamp(p); }
        public void InsertImageWatermark(gtImagewatermarkTemplateX mark) { foreach (PdfPage p in Doc.Pages) mark.Stamp(p); }

        public gtPDFDestinationX GetDestination() { return new gtPDFDestinationX(); }

        public gtPDFOutlineX CreateNewBookmark(string title, gtPDFDestinationX dest)
        {
            return new gtPDFOutlineX(Doc, AddOutline(Doc, Doc.Outlines, title, dest));
        }

        internal static PdfOutline AddOutline(PdfDocument doc, PdfOutlineCollection list, string title, gtPDFDestinationX dest, bool first = false)
        {
            var page = doc.Pages[Math.Max(0, Math.Min(doc.PageCount - 1, dest.Page - 1))];
            var outline = new PdfOutline(title, page, true) { PageDestinationType = PdfPageDestinationType.Fit };
            if (first && list.Count > 0) list.Insert(0, outline); else list.Add(outline);
            return outline;
        }

        public void SaveToFile(string file)
        {
            if (Encryption.Enabled)
            {
                var s = Doc.SecuritySettings;
                Doc.SecurityHandler.SetEncryptionToV2With128Bits();
                s.OwnerPassword = Encryption.OwnerPassword ?? "";
                s.UserPassword = Encryption.UserPassword ?? "";
                var p = Encryption.UserPermission;
                s.PermitExtractContent = p.AllowCopy;
                s.PermitAnnotations = p.AllowAnnotation;
                s.PermitAssembleDocument = p.AllowDocAssembly;
                s.PermitFormsFill = p.AllowFormFill;
                s.PermitFullQualityPrint = p.AllowHighResPrint;
                s.PermitModifyDocument = p.AllowModify;
                s.PermitPrint = p.AllowPrint;
            }
            Doc.Save(file);
        }
    }
}
