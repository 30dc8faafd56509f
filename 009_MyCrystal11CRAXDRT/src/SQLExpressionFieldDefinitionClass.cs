/*
 * Wraps one SQL expression field of a report. Check asks the engine to validate the expression and
 * returns the outcome through two out parameters. The explicit IFieldDefinition getters read the
 * field's kind, type, name and values through a cast to that interface. Nothing is kept in managed
 * code, and every call goes to the COM object.
 */
namespace galsazo.My.Crystal11.CRAXDRT
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [ComImport, Guid("B01DB520-B176-4CD0-8D2D-82A907F0B58D"), ClassInterface(ClassInterfaceType.None)]
    public  class SQLExpressionFieldDefinitionClass : ISQLExpressionFieldDefinition, SQLExpressionFieldDefinition, IFieldDefinition
    {
        /// <summary>
        /// Both results come back as out parameters instead of a return value. pBool carries the
        /// verdict, and ppErrorString carries the message, marshaled from a BSTR into a managed
        /// string.
        /// </summary>
        [DispId(0x180), MethodImpl(MethodImplOptions.InternalCall)]
        public virtual extern void Check(out bool pBool, [MarshalAs(UnmanagedType.BStr)] out string ppErrorString);

        /// <summary>
        /// As in the other field definition wrappers, these members are explicit. Code holding a
        /// SQLExpressionFieldDefinitionClass must cast to IFieldDefinition to read them.
        /// </summary>
        extern CRFieldKind IFieldDefinition.Kind { [MethodImpl(MethodImplOptions.InternalCall)] get; }

        [ComAliasName("galsazo.My.Crystal11.CRAXDRT.CRFieldValueType")]
        extern CRFieldValueType IFieldDefinition.ValueType { [return: ComAliasName("galsazo.My.Crystal11.CRAXDRT.CRFieldValueType")] [MethodImpl(MethodImplOptions.InternalCall)] get; }

        extern short IFieldDefinition.NumberOfBytes { [MethodImpl(MethodImplOptions.InternalCall)] get; }

        extern string IFieldDefinition.Name { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; }

        extern object IFieldDefinition.Value { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Struct)] get; }

        extern Report IFieldDefinition.Parent { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; }

        extern object IFieldDefinition.PreviousValue { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Struct)] get; }

        extern object IFieldDefinition.NextValue { [return: MarshalAs(UnmanagedType.Struct)] [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }
}
