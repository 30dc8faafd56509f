/*
 * Declares the session as the program holds it: the named-connection calls, the component's
 * licence key and the names of the connections this machine has. New DialUpSession makes a
 * DialUpSessionClass.
 */
namespace DialUpComponent
{
    using System.Collections;
    using System.Runtime.InteropServices;

    [ComImport, Guid("16CDC904-7A6D-46BB-ACB3-5656294F7116"), CoClass(typeof(DialUpSessionClass))]
    public interface DialUpSession : IDialUpSession
    {
        string LicenseKey { get; set; }
        /// <summary>
        /// One DialUpConnectionName for each connection entry.
        /// </summary>
        IEnumerable Connections { get; }
    }
}
