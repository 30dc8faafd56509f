/*
 * Wraps a report's section collection. Add inserts a section and returns its Section wrapper,
 * Delete removes one, and GetEnumerator walks the sections in the order the engine reports them.
 * Every call is forwarded to the COM object.
 */
namespace galsazo.My.Crystal11.CRAXDRT
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("1BEE8D05-97EE-441E-980B-E924F76CFE21"), ClassInterface(ClassInterfaceType.None), ComImport]
    public class SectionsClass : ISections, Sections, IEnumerable
    {
        public virtual extern int Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        public virtual extern Section this[object index] { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
        /// <summary>
        /// index is optional. Leaving it out passes Type.Missing, and the engine then decides where
        /// the new section goes.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall), DispId(230)]
        public virtual extern Section Add([In, Optional, MarshalAs(UnmanagedType.Struct)] object index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x179)]
        public virtual extern void Delete([In, MarshalAs(UnmanagedType.Struct)] object index);
    }
}
