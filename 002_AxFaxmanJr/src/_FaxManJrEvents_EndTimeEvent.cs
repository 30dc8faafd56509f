/*
 * Carries the FaxStatusObj from the control's EndTime notification to EndTime handlers.
 */
namespace AxFaxmanJr
{
    using FaxmanJr;

    public class _FaxManJrEvents_EndTimeEvent
    {
        public FaxStatusObj pStatObj;

        public _FaxManJrEvents_EndTimeEvent(FaxStatusObj pStatObj)
        {
            this.pStatObj = pStatObj;
        }
    }
}
