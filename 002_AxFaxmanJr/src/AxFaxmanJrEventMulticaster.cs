/*
 * Receives the control's event callbacks through COM and turns each one into a call on the owning
 * AxFaxmanJr. Each method wraps its arguments in the matching event object and passes that object
 * to the parent's RaiseOn method, with the parent as the sender, so handlers see the host control
 * and not this sink. Ring is the only callback that returns data: it reads pnAction from the event
 * object after the handlers have run.
 */
namespace AxFaxmanJr
{
    using FaxmanJr;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ClassInterfaceType.None stops COM from generating a class interface, so the control reaches
    /// this object only through _FaxManJrEvents.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxFaxmanJrEventMulticaster : _FaxManJrEvents
    {
        /// <summary>
        /// Host whose RaiseOn methods every callback calls; it is set once in the constructor.
        /// </summary>
        private AxFaxmanJr parent;

        public AxFaxmanJrEventMulticaster(AxFaxmanJr parent)
        {
            this.parent = parent;
        }

        public virtual void Status(FaxStatusObj pStatObj)
        {
            _FaxManJrEvents_StatusEvent e = new _FaxManJrEvents_StatusEvent(pStatObj);
            this.parent.RaiseOnStatusEvent(this.parent, e);
        }

        /// <summary>
        /// The argument order differs between the callback (message, then flag) and the event
        /// object's constructor, which takes the same order; both values pass through unchanged.
        /// </summary>
        public virtual void Message(string bsMsg, short bNewLine)
        {
            _FaxManJrEvents_MessageEvent e = new _FaxManJrEvents_MessageEvent(bsMsg, bNewLine);
            this.parent.RaiseOnMessage(this.parent, e);
        }

        public virtual void NegotiatedParms(FaxStatusObj pStatObj)
        {
            _FaxManJrEvents_NegotiatedParmsEvent e = new _FaxManJrEvents_NegotiatedParmsEvent(pStatObj);
            this.parent.RaiseOnNegotiatedParms(this.parent, e);
        }

        public virtual void Pages(FaxStatusObj pStatObj)
        {
            _FaxManJrEvents_PagesEvent e = new _FaxManJrEvents_PagesEvent(pStatObj);
            this.parent.RaiseOnPages(this.parent, e);
        }

        public virtual void StartTime(FaxStatusObj pStatObj)
        {
            _FaxManJrEvents_StartTimeEvent e = new _FaxManJrEvents_StartTimeEvent(pStatObj);
            this.parent.RaiseOnStartTime(this.parent, e);
        }

        public virtual void EndTime(FaxStatusObj pStatObj)
        {
            _FaxManJrEvents_EndTimeEvent e = new _FaxManJrEvents_EndTimeEvent(pStatObj);
            this.parent.RaiseOnEndTime(this.parent, e);
        }

        public virtual void CompletionStatus(FaxStatusObj pStatObj)
        {
            _FaxManJrEvents_CompletionStatusEvent e = new _FaxManJrEvents_CompletionStatusEvent(pStatObj);
            this.parent.RaiseOnCompletionStatus(this.parent, e);
        }

        /// <summary>
        /// A fresh event object starts with pnAction at 0, so if no handler assigns it, 0 is what
        /// the out parameter returns to the control.
        /// </summary>
        public virtual void Ring(out short pnAction)
        {
            _FaxManJrEvents_RingEvent e = new _FaxManJrEvents_RingEvent();
            this.parent.RaiseOnRing(this.parent, e);
            pnAction = e.pnAction;
        }

        public virtual void ReceiveFileName(FaxStatusObj pStatObj)
        {
            _FaxManJrEvents_ReceiveFileNameEvent e = new _FaxManJrEvents_ReceiveFileNameEvent(pStatObj);
            this.parent.RaiseOnReceiveFileName(this.parent, e);
        }
    }
}
