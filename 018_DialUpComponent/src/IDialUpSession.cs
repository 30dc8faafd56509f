/*
 * Dual interface for managing named connections: create, open or remove one by name, and show
 * About.
 */
namespace DialUpComponent
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Vtable slots follow declaration order, and DispIds 0x60020004 to 0x60020007 rise in that
    /// same order, so reordering the members breaks early-bound calls.
    /// </summary>
    [ComImport, Guid("16CDC904-7A6D-46BB-ACB3-5656294F7116"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
    public interface IDialUpSession
    {
        /// <summary>
        /// Name goes in as a BSTR, and the connection comes back as an interface pointer.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020004)]
        DialUpConnection CreateConnection([MarshalAs(UnmanagedType.BStr), In] string Name);
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020005)]
        DialUpConnection OpenConnection([MarshalAs(UnmanagedType.BStr), In] string Name);
        [DispId(0x60020006), MethodImpl(MethodImplOptions.InternalCall)]
        void RemoveConnection([In, MarshalAs(UnmanagedType.BStr)] string Name);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020007)]
        void About();
    }
}
