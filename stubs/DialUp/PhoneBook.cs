// Stand-in for the dial-up (RAS) service of this machine, which the dial-up component's session
// and connection objects (018 DialUpComponent) drive. There is no modem and no phone book here,
// so this is a plain "no device" stand-in: the phone book lists no entries, and dialing any entry
// reports at once, through the caller's handlers, that the entry cannot be found and that the line
// is down, so a dial ends with the program's own error message instead of leaving it waiting.
using System;
using System.Collections.Generic;

namespace DialUp
{
    public static class PhoneBook
    {
        private const int CannotFindEntry = 623;

        public static IList<string> Entries { get; } = new string[0];

        public static void Dial(string entry, Action<int, string> error, Action disconnected)
        {
            error(CannotFindEntry, "The phone book entry \"" + entry + "\" cannot be found");
            disconnected();
        }
    }
}
