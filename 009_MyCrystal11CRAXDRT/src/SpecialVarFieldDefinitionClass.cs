/*
 * Wraps a special-variable field definition that exposes only the IFieldDefinition getters. With
 * no setters, its kind, type, name and values are read-only from managed code. Each getter is an
 * extern call forwarded to the COM object. Because the getters are explicit, the caller must cast
 * first, as in ((IFieldDefinition)field).ValueType.
 */
namespace galsazo.My.Crystal11.CRAXDRT
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("5DC2D80B-7011-42F2-A739-9DBFCD838145"), ComImport, ClassInterface(ClassInterfaceType.None)]
    public class SpecialVarFieldDefinitionClass : ISpecialVarFieldDefinition, SpecialVarFieldDefinition, IFieldDefinition
    {
        extern CRFieldKind IFieldDefinition.Kind { [MethodImpl(MethodImplOptions.InternalCall)] get; }

        [ComAliasName("galsazo.My.Crystal11.CRAXDRT.CRFieldValueType")]
        extern CRFieldValueType IFieldDefinition.ValueType { [return: ComAliasName("galsazo.My.Crystal11.CRAXDRT.CRFieldValueType")] [MethodImpl(MethodImplOptions.InternalCall)] get; }

        extern short IFieldDefinition.NumberOfBytes { [MethodImpl(MethodImplOptions.InternalCall)] get; }

        extern string IFieldDefinition.Name { [return: MarshalAs(UnmanagedType.BStr)] [MethodImpl(MethodImplOptions.InternalCall)] get; }

        /// <summary>
        /// Value, PreviousValue and NextValue come back as VARIANTs converted to object, so callers
        /// must test or cast the runtime type before use.
        /// </summary>
        extern object IFieldDefinition.Value { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Struct)] get; }

        extern Report IFieldDefinition.Parent { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; }

        extern object IFieldDefinition.PreviousValue { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Struct)] get; }

        extern object IFieldDefinition.NextValue { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Struct)] get; }
    }
}
