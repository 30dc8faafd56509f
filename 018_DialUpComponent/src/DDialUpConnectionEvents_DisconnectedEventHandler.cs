/*
 * Managed handler for Disconnected, hidden from COM by ComVisible(false).
 */
using System.Runtime.InteropServices;

namespace DialUpComponent
{
    [ComVisible(false)]
    public delegate void DDialUpConnectionEvents_DisconnectedEventHandler();
}
