/*
 * The session's licence key and connection list, which the program uses beside the calls the
 * interface declares. The names come from this machine's dial-up phone book.
 */
namespace DialUpComponent
{
    using System.Collections;
    using System.Linq;

    public partial class DialUpSessionClass
    {
        public virtual string LicenseKey { get; set; }

        public virtual IEnumerable Connections => DialUp.PhoneBook.Entries.Select(name => new DialUpConnectionName(name)).ToList();
    }
}
