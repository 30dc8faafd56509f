/*
 * Wraps the collection that links fields of a main report to fields of a subreport. Add pairs one
 * field from each and returns the new SubreportLink, Delete removes a link by its int position,
 * and GetEnumerator walks the links. Every call is forwarded to the COM object.
 */
namespace galsazo.My.Crystal11.CRAXDRT
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("5D8027A0-178D-4585-8DE6-6FBE6307E5EA"), ClassInterface(ClassInterfaceType.None), ComImport]
    public class SubreportLinksClass : ISubreportLinks, SubreportLinks, IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
        /// <summary>
        /// Both fields are passed as VARIANTs, with the main report field first. Swapping the
        /// arguments sends the two fields in the wrong roles.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(230)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern SubreportLink Add([In, MarshalAs(UnmanagedType.Struct)] object MainReportField, [In, MarshalAs(UnmanagedType.Struct)] object SubreportField);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x179)]
        public virtual extern void Delete([In] int index);
    }
}
