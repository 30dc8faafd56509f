/*
 * The connection's entry name, its entry values and its six events. Dial raises Error and
 * Disconnected as the dial-up service reports them; nothing here raises the others while no
 * line can be opened.
 */
namespace DialUpComponent
{
    public partial class DialUpConnectionClass
    {
        public virtual string Name { get; set; }
        public virtual string IPAddress => string.Empty;
        public virtual string PhoneNumber => string.Empty;

        public virtual event DDialUpConnectionEvents_InitialisingEventHandler Initialising;
        public virtual event DDialUpConnectionEvents_DialingEventHandler Dialing;
        public virtual event DDialUpConnectionEvents_AuthenticatingEventHandler Authenticating;
        public virtual event DDialUpConnectionEvents_ConnectedEventHandler Connected;
        public virtual event DDialUpConnectionEvents_DisconnectedEventHandler Disconnected;
        public virtual event DDialUpConnectionEvents_ErrorEventHandler Error;
    }
}
