// Stand-in for iSED Quick PDF (iSED.QuickPDF), handing on to PDFsharp for the page count. Its
// unlock check stays in force: no key unlocks this stand-in, so Unlocked stays 0 and the caller
// neither loads nor prints; there is no printer driver to hand a PDF to here either.
using PdfSharp.Pdf.IO;

namespace iSED
{
    public interface QuickPDF
    {
        int UnlockKey(string key);
        int Unlocked();
        int LoadFromFile(string file);
        int PageCount();
        int PrintOptions(int pageScaling, int autoRotateCenter, string title);
        int PrintDocument(string printer, int startPage, int endPage, int options);
    }

    public class QuickPDFClass : QuickPDF
    {
        private int pages;

        public int UnlockKey(string key) { return 0; }

        public int Unlocked() { return 0; }

        public int LoadFromFile(string file)
        {
            using (var doc = PdfReader.Open(file, PdfDocumentOpenMode.Import)) pages = doc.PageCount;
            return 1;
        }

        public int PageCount() { return pages; }

        public int PrintOptions(int pageScaling, int autoRotateCenter, string title) { return 0; }

        public int PrintDocument(string printer, int startPage, int endPage, int options) { return 0; }
    }
}
