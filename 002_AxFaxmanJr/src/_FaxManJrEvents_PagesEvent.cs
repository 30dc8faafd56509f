/*
 * Carries the FaxStatusObj from the control's Pages notification to Pages handlers.
 */
namespace AxFaxmanJr
{
    using FaxmanJr;

    public class _FaxManJrEvents_PagesEvent
    {
        public FaxStatusObj pStatObj;

        public _FaxManJrEvents_PagesEvent(FaxStatusObj pStatObj)
        {
            this.pStatObj = pStatObj;
        }
    }
}
