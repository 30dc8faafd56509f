/*
 * Carries the FaxStatusObj from the control's NegotiatedParms notification to NegotiatedParms
 * handlers.
 */
namespace AxFaxmanJr
{
    using FaxmanJr;

    public class _FaxManJrEvents_NegotiatedParmsEvent
    {
        public FaxStatusObj pStatObj;

        public _FaxManJrEvents_NegotiatedParmsEvent(FaxStatusObj pStatObj)
        {
            this.pStatObj = pStatObj;
        }
    }
}
