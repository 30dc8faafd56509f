/*
 * Off Windows there is no ActiveX, and AxHost throws NotSupportedException when it is asked for
 * the control's window. There the two hosts stay windowless, so a form holding them still shows;
 * ocx stays null, and each member reports that no control is attached.
 */
namespace AxFaxmanJr
{
    using System;

    public partial class AxFaxmanJr
    {
        protected override void CreateHandle()
        {
            if (Environment.OSVersion.Platform == PlatformID.Win32NT) base.CreateHandle();
        }
    }

    public partial class AxFaxFinder
    {
        protected override void CreateHandle()
        {
            if (Environment.OSVersion.Platform == PlatformID.Win32NT) base.CreateHandle();
        }
    }
}
