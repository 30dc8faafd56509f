/*
 * Receives the component's outgoing event calls and forwards each one to a managed delegate. The
 * event provider creates one instance per subscribed handler, registers it with the connection
 * point, stores the returned cookie and sets exactly one delegate field. The other five fields
 * stay null, so each sink ignores every kind of event except its own.
 */
namespace DialUpComponent
{
    using System.ComponentModel;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;

    [ClassInterface(ClassInterfaceType.None), TypeLibType(TypeLibTypeFlags.FHidden)]
    public sealed class DDialUpConnectionEvents_SinkHelper : DDialUpConnectionEvents
    {
        /// <summary>
        /// Cookie returned by IConnectionPoint.Advise; the provider passes it to Unadvise when this
        /// sink's handler is removed.
        /// </summary>
        public int m_dwCookie = 0;
        public DDialUpConnectionEvents_InitialisingEventHandler m_InitialisingDelegate = null;
        public DDialUpConnectionEvents_DialingEventHandler m_DialingDelegate = null;
        public DDialUpConnectionEvents_AuthenticatingEventHandler m_AuthenticatingDelegate = null;
        public DDialUpConnectionEvents_ConnectedEventHandler m_ConnectedDelegate = null;
        public DDialUpConnectionEvents_DisconnectedEventHandler m_DisconnectedDelegate = null;
        public DDialUpConnectionEvents_ErrorEventHandler m_ErrorDelegate = null;

        /// <summary>
        /// Internal, so only code in this assembly, such as the event provider, creates sinks.
        /// </summary>
        internal DDialUpConnectionEvents_SinkHelper()
        {
        }

        public void Initialising()
        {
            // The delegate is set only after Advise returns, so a callback arriving in between
            // finds null here and is dropped.
            if (this.m_InitialisingDelegate != null)
            {
                this.m_InitialisingDelegate();
            }
        }

        public void Dialing()
        {
            if (this.m_DialingDelegate != null)
            {
                this.m_DialingDelegate();
            }
        }

        public void Authenticating()
        {
            if (this.m_AuthenticatingDelegate != null)
            {
                this.m_AuthenticatingDelegate();
            }
        }

        public void Connected()
        {
            if (this.m_ConnectedDelegate != null)
            {
                this.m_ConnectedDelegate();
            }
        }

        public void Disconnected()
        {
            if (this.m_DisconnectedDelegate != null)
            {
                this.m_DisconnectedDelegate();
            }
        }

        /// <summary>
        /// Passes the component's error code and description through unchanged; a null delegate
        /// makes the call a no-op.
        /// </summary>
        public void Error(int Code, string Description)
        {
            if (this.m_ErrorDelegate != null)
            {
                this.m_ErrorDelegate(Code, Description);
            }
        }
    }
}
