/*
 * Holds the pnAction value that Ring handlers set for return to the control.
 */
namespace AxFaxmanJr
{
    public class _FaxManJrEvents_RingEvent
    {
        public short pnAction;

        public _FaxManJrEvents_RingEvent()
        {
        }
    }
}
