/*
 * Declares the dispatch-only outgoing interface through which the component reports connection
 * progress and errors.
 */
namespace DialUpComponent
{
    using System;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// The component calls these members through IDispatch by DispId, so the ids, not the names or
    /// the order, decide which sink method runs.
    /// </summary>
    [ComImport, Guid("16CDC902-7A6D-46BB-ACB3-5656294F7116"), TypeLibType(TypeLibTypeFlags.FDispatchable), InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface DDialUpConnectionEvents
    {
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(1)]
        void Initialising();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(2)]
        void Dialing();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(3)]
        void Authenticating();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(4)]
        void Connected();
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(5)]
        void Disconnected();
        /// <summary>
        /// Code arrives as an int and Description as a BSTR converted to a managed string.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall), DispId(6)]
        void Error([In] int Code, [In, MarshalAs(UnmanagedType.BStr)] string Description);
    }
}
