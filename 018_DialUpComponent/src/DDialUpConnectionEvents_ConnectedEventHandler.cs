/*
 * Managed handler for Connected, hidden from COM by ComVisible(false).
 */
using System.Runtime.InteropServices;

namespace DialUpComponent
{
    [ComVisible(false)]
    public delegate void DDialUpConnectionEvents_ConnectedEventHandler();
}
