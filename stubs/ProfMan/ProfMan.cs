// Plain stand-in for ProfMan, the MAPI profile enumerator. Profiles live in the Outlook/Exchange
// MAPI host, which is not on this machine, so there are none: Count is 0 and Item has nothing to give.
using System;

namespace ProfMan
{
    public class Profile
    {
        public string Name { get; set; }
    }

    public class Profiles
    {
        public int Count
        {
            get { return 0; }
        }

        /// <summary>1-based, as the callers index it.</summary>
        public Profile this[int Index]
        {
            get { throw new IndexOutOfRangeException("No MAPI profile " + Index + ": MAPI unavailable on this machine."); }
        }
    }
}
