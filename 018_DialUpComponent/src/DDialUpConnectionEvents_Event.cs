/*
 * Declares the connection's six events as managed events, the form in which the program handles
 * them (WithEvents on a DialUpConnection) and the event provider adds and removes handlers.
 */
namespace DialUpComponent
{
    using System.Runtime.InteropServices;

    [ComVisible(false)]
    public interface DDialUpConnectionEvents_Event
    {
        event DDialUpConnectionEvents_InitialisingEventHandler Initialising;
        event DDialUpConnectionEvents_DialingEventHandler Dialing;
        event DDialUpConnectionEvents_AuthenticatingEventHandler Authenticating;
        event DDialUpConnectionEvents_ConnectedEventHandler Connected;
        event DDialUpConnectionEvents_DisconnectedEventHandler Disconnected;
        event DDialUpConnectionEvents_ErrorEventHandler Error;
    }
}
