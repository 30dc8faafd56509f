/*
 * Dual interface for a single connection: save it, dial it and hang it up.
 */
namespace DialUpComponent
{
    using System;
    using System.Reflection;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// For a ComImport interface the vtable slots follow declaration order, so Save, Dial and
    /// HangUp must stay in this order.
    /// </summary>
    [ComImport, Guid("16CDC903-7A6D-46BB-ACB3-5656294F7116"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), DefaultMember("Name")]
    public interface IDialUpConnection
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020017)]
        void Save();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x60020018)]
        void Dial();
        [DispId(0x60020019), MethodImpl(MethodImplOptions.InternalCall)]
        void HangUp();
    }
}
