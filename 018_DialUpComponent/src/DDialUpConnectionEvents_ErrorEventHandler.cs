/*
 * Managed handler for Error, receiving the component's numeric code and text description.
 */
using System.Runtime.InteropServices;

namespace DialUpComponent
{
    [ComVisible(false)]
    public delegate void DDialUpConnectionEvents_ErrorEventHandler([In] int Code, [In, MarshalAs(UnmanagedType.BStr)] string Description);
}
