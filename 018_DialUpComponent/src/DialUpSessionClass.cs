/*
 * Declares the creatable COM session object that creates, opens and removes named connections and
 * shows About.
 */
namespace DialUpComponent
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// There is no COM here, so instantiating this class makes the session itself rather than the
    /// COM object registered under this Guid; ClassInterfaceType.None exposes only its declared
    /// interfaces.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None), Guid("16CDC804-7A6D-46BB-ACB3-5656294F7116"), TypeLibType(TypeLibTypeFlags.FCanCreate)]
    public partial class DialUpSessionClass : IDialUpSession, DialUpSession
    {
        /// <summary>
        /// The returned connection is marshalled as a COM interface pointer and wrapped as a
        /// DialUpConnection.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020004)]
        public virtual extern DialUpConnection CreateConnection([MarshalAs(UnmanagedType.BStr), In] string Name);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020007)]
        public virtual extern void About();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020006)]
        public virtual extern void RemoveConnection([MarshalAs(UnmanagedType.BStr), In] string Name);
        [return: MarshalAs(UnmanagedType.Interface)]
        [DispId(0x60020005)]
        public virtual DialUpConnection OpenConnection([MarshalAs(UnmanagedType.BStr), In] string Name) => new DialUpConnectionClass { Name = Name };
    }
}
