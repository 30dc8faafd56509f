// Plain stand-in for the Redemption MAPI library (RDOSession, SafeMailItem, MAPIUtils). It needs an
// Outlook/Exchange MAPI host, which is not on this machine: logging on and every call that would
// reach a mailbox throw "MAPI unavailable", which the callers already catch; nothing is sent.
using System;
using System.Runtime.InteropServices;

namespace Redemption
{
    internal static class Host
    {
        internal static Exception Unavailable()
        {
            return new COMException("MAPI unavailable: no Outlook/Exchange MAPI host on this machine.");
        }
    }

    /// <summary>The default folders GetDefaultFolder takes; the code names the inbox.</summary>
    public enum rdoDefaultFolders
    {
        olFolderInbox = 6
    }

    /// <summary>Created late-bound through CreateObject("Redemption.RDOSession").</summary>
    [ProgId("Redemption.RDOSession")]
    public class RDOSession
    {
        public void Logon(object ProfileName = null, object Password = null, object ShowDialog = null,
            object NewSession = null, object ParentWindowHandle = null, object NoMailbox = null)
        {
            throw Host.Unavailable();
        }

        public void LogonExchangeMailbox(string User, string ServerName)
        {
            throw Host.Unavailable();
        }

        public object GetDefaultFolder(int FolderType)
        {
            throw Host.Unavailable();
        }

        public object AddressBook
        {
            get { throw Host.Unavailable(); }
        }

        /// <summary>Logon never succeeds here, so a session is never logged on.</summary>
        public bool LoggedOn
        {
            get { return false; }
        }

        /// <summary>Nothing was logged on, so there is nothing to log off.</summary>
        public void Logoff()
        {
        }
    }

    public class SafeMailItem
    {
        /// <summary>The wrapped message; every other member needs the MAPI host.</summary>
        public object Item { get; set; }

        public object Sender { get { throw Host.Unavailable(); } }

        public object Attachments { get { throw Host.Unavailable(); } }

        public object Fields { get { throw Host.Unavailable(); } }

        public string Subject
        {
            get { throw Host.Unavailable(); }
            set { throw Host.Unavailable(); }
        }

        public string Text
        {
            get { throw Host.Unavailable(); }
            set { throw Host.Unavailable(); }
        }

        public void Send()
        {
            throw Host.Unavailable();
        }
    }

    public class MAPIUtils
    {
        public void DeliverNow(int Flags = 0, int ParentWndHandle = 0)
        {
            throw Host.Unavailable();
        }

        /// <summary>Nothing was opened, so there is nothing to release.</summary>
        public void Cleanup()
        {
        }

        public void HrSetOneProp(object MAPIProp, int PropTag, object Value, bool bSave)
        {
            throw Host.Unavailable();
        }

        public object HrGetOneProp(object MAPIProp, int PropTag)
        {
            throw Host.Unavailable();
        }
    }
}
