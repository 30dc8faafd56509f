/*
 * Carries a message string and its new-line flag from the control to Message handlers.
 */
namespace AxFaxmanJr
{
    public class _FaxManJrEvents_MessageEvent
    {
        public short bNewLine;
        public string bsMsg;

        public _FaxManJrEvents_MessageEvent(string bsMsg, short bNewLine)
        {
            this.bsMsg = bsMsg;
            this.bNewLine = bNewLine;
        }
    }
}
