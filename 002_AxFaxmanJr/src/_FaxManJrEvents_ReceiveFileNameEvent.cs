/*
 * Carries the FaxStatusObj from the control's ReceiveFileName notification to ReceiveFileName
 * handlers.
 */
namespace AxFaxmanJr
{
    using FaxmanJr;

    public class _FaxManJrEvents_ReceiveFileNameEvent
    {
        public FaxStatusObj pStatObj;

        public _FaxManJrEvents_ReceiveFileNameEvent(FaxStatusObj pStatObj)
        {
            this.pStatObj = pStatObj;
        }
    }
}
