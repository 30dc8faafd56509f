/*
 * Carries the FaxStatusObj from the control's StartTime notification to StartTime handlers.
 */
namespace AxFaxmanJr
{
    using FaxmanJr;

    public class _FaxManJrEvents_StartTimeEvent
    {
        public FaxStatusObj pStatObj;

        public _FaxManJrEvents_StartTimeEvent(FaxStatusObj pStatObj)
        {
            this.pStatObj = pStatObj;
        }
    }
}
