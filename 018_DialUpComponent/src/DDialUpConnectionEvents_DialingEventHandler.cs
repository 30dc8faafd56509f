/*
 * Managed handler for Dialing, hidden from COM by ComVisible(false).
 */
using System.Runtime.InteropServices;

namespace DialUpComponent
{
    [ComVisible(false)]
    public delegate void DDialUpConnectionEvents_DialingEventHandler();
}
