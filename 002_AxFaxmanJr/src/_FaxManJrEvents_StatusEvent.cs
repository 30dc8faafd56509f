/*
 * Carries the FaxStatusObj from the control's Status notification to StatusEvent handlers.
 */
namespace AxFaxmanJr
{
    using FaxmanJr;

    public class _FaxManJrEvents_StatusEvent
    {
        public FaxStatusObj pStatObj;

        public _FaxManJrEvents_StatusEvent(FaxStatusObj pStatObj)
        {
            this.pStatObj = pStatObj;
        }
    }
}
