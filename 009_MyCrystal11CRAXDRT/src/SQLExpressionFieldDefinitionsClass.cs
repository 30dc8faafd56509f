/*
 * Wraps the report's collection of SQL expression fields. Add builds a named field from its SQL
 * text and returns the new definition, GetItemByName fetches one, Delete removes one, and
 * GetEnumerator lets foreach walk them. It uses the same dispatch IDs (230, 0x179 and 750) as the
 * running-total collection, and every call goes to the COM object.
 */
namespace galsazo.My.Crystal11.CRAXDRT
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, Guid("0A91D185-8866-4C5B-B19F-AA97484F6C3D"), ClassInterface(ClassInterfaceType.None)]
    public class SQLExpressionFieldDefinitionsClass : ISQLExpressionFieldDefinitions, SQLExpressionFieldDefinitions, IEnumerable
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
        /// <summary>
        /// Both strings are marshaled as BSTRs, and nothing here checks the expression text.
        /// Calling Check on the returned definition reports whether the engine accepts it.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall), DispId(230)]
        public virtual extern SQLExpressionFieldDefinition Add([In, MarshalAs(UnmanagedType.BStr)] string SQLExpressionName, [In, MarshalAs(UnmanagedType.BStr)] string Text);
        /// <summary>
        /// The index travels as a VARIANT, so the caller can pass any boxed value and the engine
        /// decides what it accepts.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x179)]
        public virtual extern void Delete([In, MarshalAs(UnmanagedType.Struct)] object index);
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall), DispId(750)]
        public virtual extern SQLExpressionFieldDefinition GetItemByName([In, MarshalAs(UnmanagedType.BStr)] string Name);
    }
}
