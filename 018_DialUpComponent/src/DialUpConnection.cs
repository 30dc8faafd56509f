/*
 * Declares the connection as the program holds it: the dial, save and hang-up calls, the events,
 * and the two entry values the program shows while dialing. New DialUpConnection makes a
 * DialUpConnectionClass.
 */
namespace DialUpComponent
{
    using System.Runtime.InteropServices;

    [ComImport, Guid("16CDC903-7A6D-46BB-ACB3-5656294F7116"), CoClass(typeof(DialUpConnectionClass))]
    public interface DialUpConnection : IDialUpConnection, DDialUpConnectionEvents_Event
    {
        string IPAddress { get; }
        string PhoneNumber { get; }
    }
}
