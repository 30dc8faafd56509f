// Stand-in for the Windows Script Host shell (IWshRuntimeLibrary). Windows shortcuts (.lnk) are a
// shell feature of a host that is not here: a plain stand-in that keeps the shortcut's settings and
// refuses to save it, so callers fall back to their other start-up registration.
using System;

namespace IWshRuntimeLibrary
{
    public class IWshShortcut_Class
    {
        public string FullName { get; }
        public string TargetPath { get; set; }
        public string IconLocation { get; set; }
        public string Description { get; set; }
        public string WorkingDirectory { get; set; }
        public IWshShortcut_Class(string fullName) { FullName = fullName; }
        public void Save()
        {
            throw new NotSupportedException("Shell shortcuts can't be made on this system: " + FullName);
        }
    }

    public class IWshShell_Class
    {
        public object CreateShortcut(string PathLink) => new IWshShortcut_Class(PathLink);
    }

    public class IWshShell_ClassClass : IWshShell_Class { }
}
