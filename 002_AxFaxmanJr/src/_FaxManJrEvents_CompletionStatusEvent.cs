/*
 * Carries the FaxStatusObj from the control's CompletionStatus notification to CompletionStatus
 * handlers.
 */
namespace AxFaxmanJr
{
    using FaxmanJr;

    public class _FaxManJrEvents_CompletionStatusEvent
    {
        public FaxStatusObj pStatObj;

        public _FaxManJrEvents_CompletionStatusEvent(FaxStatusObj pStatObj)
        {
            this.pStatObj = pStatObj;
        }
    }
}
