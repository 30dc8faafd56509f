/*
 * Wraps the report's list of sort fields. Add registers a field definition with a sort direction,
 * Delete removes one by position, and GetEnumerator walks the current list. All calls are
 * forwarded to the COM object.
 */
namespace galsazo.My.Crystal11.CRAXDRT
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("64B20BF0-C639-4A70-B1C4-74ECDBE875AC"), ClassInterface(ClassInterfaceType.None), ComImport]
    public class SortFieldsClass : ISortFields, SortFields, IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
        /// <summary>
        /// Unlike the other collections, Add takes the field as an IFieldDefinition interface
        /// rather than a VARIANT and returns nothing. Delete accepts only an int position.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(230)]
        public virtual extern void Add([In, MarshalAs(UnmanagedType.Interface)] IFieldDefinition pFieldDefinition, [In] CRSortDirection SortDirection);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x179)]
        public virtual extern void Delete([In] int index);
    }
}
