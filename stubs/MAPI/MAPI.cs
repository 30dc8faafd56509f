// Plain stand-in for Collaboration Data Objects 1.21 (namespace MAPI, ProgId "MAPI.Session"). CDO
// needs an Outlook/Exchange MAPI host, which is not on this machine: Logon and every call that would
// reach a mailbox throw "MAPI unavailable", which the callers already catch; nothing is sent.
// Message and Recipients only hold what the caller puts in them.
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;

namespace MAPI
{
    [ProgId("MAPI.Session")]
    public class Session
    {
        private static Exception Unavailable()
        {
            return new COMException("MAPI unavailable: no Outlook/Exchange MAPI host on this machine.");
        }

        public void Logon(object ProfileName = null, object ProfilePassword = null, object ShowDialog = null,
            object NewSession = null, object ParentWindow = null, object NoMail = null, object ProfileInfo = null)
        {
            throw Unavailable();
        }

        public object Outbox
        {
            get { throw Unavailable(); }
        }

        public object GetDefaultFolder(int ObjectType)
        {
            throw Unavailable();
        }

        public object AddressBook(object Recipients = null, object Title = null, object OneAddress = null)
        {
            throw Unavailable();
        }
    }

    public class Message
    {
        public Recipients Recipients { get; } = new Recipients();
        public bool ReadReceipt { get; set; }
        public string Subject { get; set; }
    }

    public class Recipient
    {
        public object Name { get; set; }
        public object Address { get; set; }
        public object Type { get; set; }
    }

    public class Recipients
    {
        private readonly List<Recipient> items = new List<Recipient>();

        public Recipient Add(object Name = null, object Address = null, object Type = null)
        {
            var r = new Recipient { Name = Name, Address = Address, Type = Type };
            items.Add(r);
            return r;
        }
    }
}
