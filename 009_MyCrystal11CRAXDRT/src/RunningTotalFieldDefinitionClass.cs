/*
 * Holds one running-total field that lives inside the report engine. Every member is an extern
 * stub whose call the runtime forwards to the COM object by its dispatch ID, so nothing is stored
 * on the managed side. The Set methods choose what is summarized and which conditions drive
 * evaluation and reset. The IFieldDefinition getters are implemented explicitly, so they can only
 * be reached through a cast to that interface.
 */
namespace galsazo.My.Crystal11.CRAXDRT
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// With ComImport and ClassInterfaceType.None, creating this class with new creates the COM
    /// coclass with this GUID, and only the listed interfaces are exposed, with no generated class
    /// interface.
    /// </summary>
    [ComImport, Guid("043C43ED-093C-4E58-91A1-BBADE89FF54F"), ClassInterface(ClassInterfaceType.None)]
    public class RunningTotalFieldDefinitionClass : IRunningTotalFieldDefinition, RunningTotalFieldDefinition, IFieldDefinition
    {
        [MethodImpl(MethodImplOptions.InternalCall), DispId(700)]
        public virtual extern void SetSummarizedField([In, MarshalAs(UnmanagedType.Struct)] object SummarizedField);
        /// <summary>
        /// DispIds 700 and 701 are decimal. The field argument is sent as a VARIANT, so any boxed
        /// object reaches the engine unchecked; if the engine refuses it, the failing HRESULT comes
        /// back as an exception.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(701)]
        public virtual extern void SetSecondarySummarizedField([In, MarshalAs(UnmanagedType.Struct)] object secondarySummariedField);
        /// <summary>
        /// 0x21d and 0x21e are 541 and 542. The matching field setters below use 0x2be and 0x2bf,
        /// which are 702 and 703.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x21d)]
        public virtual extern void SetNoEvaluateCondition();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x21e)]
        public virtual extern void SetNoResetCondition();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2be)]
        public virtual extern void SetEvaluateConditionField([In, MarshalAs(UnmanagedType.Struct)] object pEvaluateConditionField);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x2bf)]
        public virtual extern void SetResetConditionField([In, MarshalAs(UnmanagedType.Struct)] object pResetConditionField);

        /// <summary>
        /// These members are explicit implementations, so a RunningTotalFieldDefinitionClass
        /// reference cannot see them without a cast, as in ((IFieldDefinition)rt).Name.
        /// </summary>
        extern CRFieldKind IFieldDefinition.Kind { [MethodImpl(MethodImplOptions.InternalCall)] get; }

        [ComAliasName("galsazo.My.Crystal11.CRAXDRT.CRFieldValueType")]
        extern CRFieldValueType IFieldDefinition.ValueType { [MethodImpl(MethodImplOptions.InternalCall)] [return: ComAliasName("galsazo.My.Crystal11.CRAXDRT.CRFieldValueType")] get; }

        extern short IFieldDefinition.NumberOfBytes { [MethodImpl(MethodImplOptions.InternalCall)] get; }

        extern string IFieldDefinition.Name { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.BStr)] get; }

        extern object IFieldDefinition.Value { [MethodImpl(MethodImplOptions.InternalCall)] [return: MarshalAs(UnmanagedType.Struct)] get; }

        extern Report IFieldDefinition.Parent { [return: MarshalAs(UnmanagedType.Interface)] [MethodImpl(MethodImplOptions.InternalCall)] get; }

        extern object IFieldDefinition.PreviousValue { [return: MarshalAs(UnmanagedType.Struct)] [MethodImpl(MethodImplOptions.InternalCall)] get; }

        extern object IFieldDefinition.NextValue { [return: MarshalAs(UnmanagedType.Struct)] [MethodImpl(MethodImplOptions.InternalCall)] get; }
    }
}
