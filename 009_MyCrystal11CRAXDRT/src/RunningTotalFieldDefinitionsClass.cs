/*
 * Wraps the engine's collection of running-total definitions. Add creates one from a name and
 * returns its wrapper, GetItemByName looks one up, Delete removes one, and enumeration walks the
 * set. Each member calls the COM object directly, so a foreach sees whatever the engine holds when
 * it runs.
 */
namespace galsazo.My.Crystal11.CRAXDRT
{
    using System;
    using System.Collections;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    [Guid("9EEAFA4F-58AC-4A5F-8079-69DD716DEA7A"), ClassInterface(ClassInterfaceType.None), ComImport]
    public class RunningTotalFieldDefinitionsClass : IRunningTotalFieldDefinitions, RunningTotalFieldDefinitions, IEnumerable
    {
        /// <summary>
        /// DispId -4 marks the standard enumerator member. The custom marshaler turns the returned
        /// IEnumVARIANT into an IEnumerator so that foreach works.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(-4)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        public virtual extern IEnumerator GetEnumerator();
        [MethodImpl(MethodImplOptions.InternalCall), DispId(230)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern RunningTotalFieldDefinition Add([In, MarshalAs(UnmanagedType.BStr)] string runningTotalName);
        /// <summary>
        /// The index is sent as a VARIANT, so a boxed int arrives as an integer and a string
        /// arrives as a BSTR. The engine decides which of these forms it accepts.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x179)]
        public virtual extern void Delete([In, MarshalAs(UnmanagedType.Struct)] object index);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(750)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern RunningTotalFieldDefinition GetItemByName([In, MarshalAs(UnmanagedType.BStr)] string Name);
    }
}
