/*
 * Declares the creatable COM connection object, whose Save, Dial and HangUp calls go straight to
 * the component. ComSourceInterfaces names DDialUpConnectionEvents as the event interface the
 * provider attaches sinks to.
 */
namespace DialUpComponent
{
    using System;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, ClassInterface(ClassInterfaceType.None), Guid("16CDC803-7A6D-46BB-ACB3-5656294F7116"), TypeLibType(TypeLibTypeFlags.FCanCreate), DefaultMember("Name"), ComSourceInterfaces("DialUpComponent.DDialUpConnectionEvents\0\0")]
    public partial class DialUpConnectionClass : IDialUpConnection, DialUpConnection, DDialUpConnectionEvents_Event
    {
        /// <summary>
        /// These DispIds equal those in IDialUpConnection, so calls through the class and through
        /// the interface reach the same members.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020018)]
        public virtual extern void Dial();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020019)]
        public virtual extern void HangUp();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020017)]
        public virtual extern void Save();
    }
}
