// Stand-in for Microsoft Word automation ("Word.Application"). Word is a host program that is not
// here: a plain stand-in that CreateObject can make; opening a document fails, and the callers'
// error handling runs.
using System;
using System.Runtime.InteropServices;

namespace Word
{
    [ProgId("Word.Application")]
    public class Application
    {
        public Documents Documents { get; } = new Documents();
        public void Quit(object SaveChanges = null) { }
    }

    public class Documents
    {
        public object Open(object FileName)
        {
            throw new NotSupportedException("Microsoft Word is not installed: " + FileName);
        }
    }
}
