/*
 * Wraps one report section and the ways of placing objects on it. Each Add method asks the engine
 * to create an object in this section at a Left and Top position and returns the typed wrapper for
 * it, and DeleteObject removes an object again. Field-based adds take the field as a VARIANT,
 * while lines and boxes take a full rectangle plus an optional end section. The class also sources
 * ISectionEvent, so handlers attached through ISectionEvent_Event are connected to the COM
 * object's connection point.
 */
namespace galsazo.My.Crystal11.CRAXDRT
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComSourceInterfaces takes a list of names separated by null characters and ended by a double
    /// null. Here it names the single event interface that the coclass raises.
    /// </summary>
    [ComImport, ClassInterface(ClassInterfaceType.None), ComSourceInterfaces("galsazo.My.Crystal11.CRAXDRT.ISectionEvent\0\0"), Guid("89B48BC9-B291-43BB-B3C1-4034D9EEC792")]
    public class SectionClass : ISection, Section, ISectionEvent_Event
    {
        public virtual extern event ISectionEvent_FormatEventHandler Format;
        public virtual extern bool Suppress { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
        public virtual extern ReportObjects ReportObjects { [MethodImpl(MethodImplOptions.InternalCall)] get; }
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1ce)]
        public virtual extern FieldObject AddFieldObject([In, MarshalAs(UnmanagedType.Struct)] object Field, [In] int Left, [In] int Top);
        /// <summary>
        /// formatText is optional. A caller that leaves it out passes Type.Missing, which interop
        /// sends as the missing-argument VARIANT.
        /// </summary>
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1cf)]
        public virtual extern TextObject AddTextObject([In, MarshalAs(UnmanagedType.BStr)] string pText, [In] int Left, [In] int Top, [In, Optional, MarshalAs(UnmanagedType.Struct)] object formatText);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x229)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern BlobFieldObject AddBlobFieldObject([In, MarshalAs(UnmanagedType.Struct)] object Field, [In] int Left, [In] int Top);
        /// <summary>
        /// The special variable is chosen by CRSpecialVarType, so no field object is needed, and
        /// the result is an ordinary FieldObject.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x22b)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern FieldObject AddSpecialVarFieldObject([In] CRSpecialVarType specialVarType, [In] int Left, [In] int Top);
        /// <summary>
        /// AddSubreportObject takes a subreport name, while ImportSubreport takes a file name. Both
        /// return a SubreportObject placed at the given position.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(560)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern SubreportObject AddSubreportObject([In, MarshalAs(UnmanagedType.BStr)] string pSubreportName, [In] int Left, [In] int Top);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x231)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern SubreportObject ImportSubreport([In, MarshalAs(UnmanagedType.BStr)] string subreportFileName, [In] int Left, [In] int Top);
        /// <summary>
        /// The object to remove goes across as a VARIANT, so a wrapper returned by one of the Add
        /// methods travels as its COM interface inside that VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x22a)]
        public virtual extern void DeleteObject([In, MarshalAs(UnmanagedType.Struct)] object reportObject);
        /// <summary>
        /// Lines and boxes take all four coordinates instead of just a top-left point. pEndSection
        /// is optional and can be left out with Type.Missing.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x22e)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern LineObject AddLineObject([In] int Left, [In] int Top, [In] int Right, [In] int Bottom, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pEndSection);
        [return: MarshalAs(UnmanagedType.Interface)]
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x22f)]
        public virtual extern BoxObject AddBoxObject([In] int Left, [In] int Top, [In] int Right, [In] int Bottom, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pEndSection);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x22d)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern CrossTabObject AddCrossTabObject([In] int Left, [In] int Top);
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x22c)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern OleObject AddPictureObject([In, MarshalAs(UnmanagedType.BStr)] string pImageFilePath, [In] int Left, [In] int Top);
        /// <summary>
        /// pCrossTabObject is optional and is sent as a VARIANT, so an object returned by
        /// AddCrossTabObject can be handed in here.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x232)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern GraphObject AddGraphObject([In] CRGraphDataType graphDataType, [In] int Left, [In] int Top, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pCrossTabObject);
        /// <summary>
        /// secondSummaryFieldOrFactor is a single optional VARIANT; the engine interprets its
        /// contents according to the SummaryType passed. Leave it as Type.Missing when no second
        /// value is given.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x1df)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern FieldObject AddSummaryFieldObject([In, MarshalAs(UnmanagedType.Struct)] object Field, [In] CRSummaryType SummaryType, [In] int Left, [In] int Top, [In, MarshalAs(UnmanagedType.Struct), Optional] object secondSummaryFieldOrFactor);
        /// <summary>
        /// An unbound field has no source field, so only its value type is given. ComAliasName
        /// records the COM type name of that enum.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall), DispId(0x214)]
        [return: MarshalAs(UnmanagedType.Interface)]
        public virtual extern FieldObject AddUnboundFieldObject([In, ComAliasName("galsazo.My.Crystal11.CRAXDRT.CRFieldValueType")] CRFieldValueType ValueType, [In] int Left, [In] int Top);
    }
}
