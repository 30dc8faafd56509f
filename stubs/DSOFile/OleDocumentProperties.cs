// Stand-in for DSOFile (OLE document summary properties). Writing OLE property sets needs the
// Windows structured-storage host, which is not here: a plain stand-in that opens an existing file,
// keeps the properties set on it, and refuses to save them (callers catch and report failure).
using System;
using System.IO;

namespace DSOFile
{
    public enum dsoFileOpenOptions { dsoOptionDefault = 0, dsoOptionDontAutoCreate = 1, dsoOptionUseMBCStringsForNewSets = 2, dsoOptionOpenReadOnlyIfNoWriteAccess = 4 }

    public class SummaryProperties
    {
        public string Author { get; set; }
        public string Title { get; set; }
        public string Subject { get; set; }
        public string Comments { get; set; }
        public string Company { get; set; }
    }

    public class OleDocumentProperties
    {
        private string path;
        public SummaryProperties SummaryProperties { get; } = new SummaryProperties();

        public void Open(string sfilename, bool ReadOnly = false, dsoFileOpenOptions Options = dsoFileOpenOptions.dsoOptionDefault)
        {
            if (!File.Exists(sfilename)) throw new FileNotFoundException("The document could not be opened.", sfilename);
            path = sfilename;
        }

        public void Save()
        {
            throw new NotSupportedException("OLE document properties can't be written on this system: " + path);
        }

        public void Close(bool SaveBeforeClose = false) { path = null; }
    }
}
