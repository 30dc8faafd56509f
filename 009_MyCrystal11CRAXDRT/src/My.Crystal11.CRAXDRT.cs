/*
 * Managed declarations that let .NET code call the report engine's COM objects. Each class is a
 * ComImport proxy: its extern members have no managed body, and the CLR forwards every call to the
 * underlying COM object by dispatch identifier. Strings are marshaled as BSTRs and loosely typed
 * arguments as VARIANTs. No state is kept on the managed side; the connections, tables, field
 * lists and options all live in the COM objects. The collection classes also implement
 * IEnumerable, so foreach can walk the engine's items.
 */
using System;
using System.Collections;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;

namespace galsazo.My.Crystal11.CRAXDRT
{
   /// <summary>
   /// The Guid is the COM class identifier the runtime binds this proxy to. ClassInterfaceType.None
   /// means no managed class interface is exposed, so callers normally reach these members through
   /// IDatabase or Database.
   /// </summary>
   [Guid("5B869D00-1C1E-490E-9299-4A636FDE2465"), ComImport, ClassInterface(ClassInterfaceType.None)]
   public class DatabaseClass : IDatabase, Database
   {
       public virtual extern DatabaseTables Tables { [MethodImpl(MethodImplOptions.InternalCall)] get; }
       /// <summary>
       /// Only the DLL name and server name are required. Database name, user ID and password are
       /// optional VARIANTs, and a caller can pass Type.Missing to leave them unspecified. A
       /// failing HRESULT from the COM call surfaces as a COMException.
       /// </summary>
       [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xe4)]
       public virtual extern void LogOnServer([In, MarshalAs(UnmanagedType.BStr)] string pDllName, [In, MarshalAs(UnmanagedType.BStr)] string pServerName, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pDatabaseName, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pUserID, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pPassword);
       /// <summary>
       /// Takes exactly the same argument list as LogOnServer.
       /// </summary>
       [DispId(0xe5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
       public virtual extern void LogOffServer([In, MarshalAs(UnmanagedType.BStr)] string pDllName, [In, MarshalAs(UnmanagedType.BStr)] string pServerName, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pDatabaseName, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pUserID, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pPassword);
       /// <summary>
       /// The data and both optional selectors travel as VARIANTs, so any object or boxed value is
       /// accepted. This reuses the DispId of DatabaseTableClass.SetDataSource without a clash,
       /// because dispatch identifiers are scoped to their own interface.
       /// </summary>
       [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xea)]
       public virtual extern void SetDataSource([In, MarshalAs(UnmanagedType.Struct)] object data, [In, Optional, MarshalAs(UnmanagedType.Struct)] object dataTag, [In, Optional, MarshalAs(UnmanagedType.Struct)] object tableNumber);
       /// <summary>
       /// Takes no arguments and returns nothing. Any failure is reported only through the
       /// exception the runtime raises from the returned HRESULT.
       /// </summary>
       [DispId(0x142), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
       public virtual extern void Verify();
       /// <summary>
       /// Both strings are required. Unlike the logon methods, nothing here is wrapped in a
       /// VARIANT.
       /// </summary>
       [DispId(0x21b), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
       public virtual extern void AddOLEDBSource([MarshalAs(UnmanagedType.BStr)] string pConnectionString, [MarshalAs(UnmanagedType.BStr)] string pTableName);
       /// <summary>
       /// Connection and command are required VARIANTs, so the caller passes the COM objects
       /// themselves rather than their text.
       /// </summary>
       [DispId(540), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
       public virtual extern void AddADOCommand([MarshalAs(UnmanagedType.Struct)] object pConnection, [MarshalAs(UnmanagedType.Struct)] object pCommand);
       /// <summary>
       /// Adds server type and connection string as trailing optionals. Because they come last, a
       /// positional call that supplies only the first five arguments lines up exactly with a
       /// LogOnServer call.
       /// </summary>
       [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x221)]
       public virtual extern void LogOnServerEx([In, MarshalAs(UnmanagedType.BStr)] string pDllName, [In, MarshalAs(UnmanagedType.BStr)] string pServerName, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pDatabaseName, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pUserID, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pPassword, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pServerType, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pConnectionString);
       /// <summary>
       /// FHidden only hides the member from type-library browsers; it stays callable like any
       /// other method. The private info goes across as a VARIANT.
       /// </summary>
       [DispId(0x2d5), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(TypeLibFuncFlags.FHidden)]
       public virtual extern void LogOnServerWithPrivateInfo([In, MarshalAs(UnmanagedType.BStr)] string pDllName, [In, MarshalAs(UnmanagedType.Struct)] object privateInfo);
       /// <summary>
       /// In COM interop the bool is marshaled by default as a VARIANT_BOOL.
       /// </summary>
       [TypeLibFunc(TypeLibFuncFlags.FHidden), DispId(0x2d1), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
       public virtual extern void ConvertDatabaseDriver([In, MarshalAs(UnmanagedType.BStr)] string pDllName, [In] bool blDoImmediateConvert);
   }

   /// <summary>
   /// Every member is an explicit IFieldDefinition implementation. A variable typed as this class
   /// therefore cannot read Kind, Name or Value until it is cast to IFieldDefinition. All members
   /// are read-only getters.
   /// </summary>
   [ComImport, Guid("1B3AB16F-780E-44C9-AA01-FEF75EB76C5F"), ClassInterface(ClassInterfaceType.None)]
   public class DatabaseFieldDefinitionClass : IDatabaseFieldDefinition, DatabaseFieldDefinition, IFieldDefinition
   {
       public virtual extern string DatabaseFieldName { [MethodImpl(MethodImplOptions.InternalCall)] get; }
       extern CRFieldKind IFieldDefinition.Kind { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; }
       extern string IFieldDefinition.Name { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.BStr)] get; }
       extern Report IFieldDefinition.Parent { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.Interface)] get; }
       /// <summary>
       /// PreviousValue, Value and NextValue come back as boxed objects whose CLR type follows
       /// whatever VARIANT type the COM side returns. Callers must test or convert the result
       /// rather than cast it blindly.
       /// </summary>
       extern object IFieldDefinition.PreviousValue { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.Struct)] get; }
       /// <summary>
       /// ComAliasName only records the type library's alias name; it does not change how the value
       /// is marshaled.
       /// </summary>
       [ComAliasName("galsazo.My.Crystal11.CRAXDRT.CRFieldValueType")]
       extern CRFieldValueType IFieldDefinition.ValueType { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: ComAliasName("galsazo.My.Crystal11.CRAXDRT.CRFieldValueType")] get; }
       extern object IFieldDefinition.Value { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.Struct)] get; }
       extern object IFieldDefinition.NextValue { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] [return: MarshalAs(UnmanagedType.Struct)] get; }
       /// <summary>
       /// A 16-bit value, so any count above 32767 cannot be represented here.
       /// </summary>
       extern short IFieldDefinition.NumberOfBytes { [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)] get; }
   }

   /// <summary>
   /// A name-indexed collection of database field definitions that foreach can walk through its
   /// IEnumerable implementation.
   /// </summary>
   [ComImport, Guid("380986F9-52A2-4AB0-A9CB-EEB3C65C1DC2"), ClassInterface(ClassInterfaceType.None)]
   public class DatabaseFieldDefinitionsClass : IDatabaseFieldDefinitions, DatabaseFieldDefinitions, IEnumerable
   {
       public virtual extern int Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
       public virtual extern DatabaseFieldDefinition this[int index] { [MethodImpl(MethodImplOptions.InternalCall)] get; }
       /// <summary>
       /// DispId -4 is the standard COM new-enumerator identifier. The custom marshaler wraps the
       /// returned IEnumVARIANT in an IEnumerator, and each item arrives as object and must be
       /// cast.
       /// </summary>
       [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(-4)]
       [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
       public virtual extern IEnumerator GetEnumerator();
       /// <summary>
       /// The name is sent as a BSTR, and the match comes back as an interface reference wrapped by
       /// the runtime.
       /// </summary>
       [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(750)]
       [return: MarshalAs(UnmanagedType.Interface)]
       public virtual extern DatabaseFieldDefinition GetItemByName([In, MarshalAs(UnmanagedType.BStr)] string Name);
   }

   /// <summary>
   /// Per-table operations. The logon and location setters act on one table, while DatabaseClass
   /// acts on the whole report.
   /// </summary>
   [Guid("93984E31-2F5F-4BD0-B2E8-37A32B6BC0C2"), ClassInterface(ClassInterfaceType.None), ComImport]
   public class DatabaseTableClass : IDatabaseTable, DatabaseTable
   {
       public virtual extern string Name { [MethodImpl(MethodImplOptions.InternalCall)] get; }
       public virtual extern string Location { [MethodImpl(MethodImplOptions.InternalCall)] get; }
       public virtual extern ConnectionProperties ConnectionProperties { [MethodImpl(MethodImplOptions.InternalCall)] get; }
       public virtual extern DatabaseFieldDefinitions Fields { [MethodImpl(MethodImplOptions.InternalCall)] get; }
       /// <summary>
       /// A hidden member that takes an integer tag and a VARIANT payload.
       /// </summary>
       [DispId(0xe9), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(TypeLibFuncFlags.FHidden)]
       public virtual extern void SetPrivateData([In] int dataTag, [In, MarshalAs(UnmanagedType.Struct)] object data);
       [DispId(0xea), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
       public virtual extern void SetDataSource([In, MarshalAs(UnmanagedType.Struct)] object data, [In, Optional, MarshalAs(UnmanagedType.Struct)] object dataTag);
       /// <summary>
       /// The bool return is marshaled from a VARIANT_BOOL. A false result and a thrown
       /// COMException are distinct outcomes, so callers may need to handle both.
       /// </summary>
       [DispId(0x13e), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
       public virtual extern bool TestConnectivity();
       /// <summary>
       /// Only the server name is required; the remaining credentials are optional VARIANTs, as in
       /// DatabaseClass.LogOnServer.
       /// </summary>
       [DispId(0x13f), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), TypeLibFunc(TypeLibFuncFlags.FHidden)]
       public virtual extern void SetLogOnInfo([In, MarshalAs(UnmanagedType.BStr)] string pServerName, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pDatabaseName, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pUserID, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pPassword);
       [DispId(320), TypeLibFunc(TypeLibFuncFlags.FHidden), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
       public virtual extern void SetSessionInfo([In, MarshalAs(UnmanagedType.BStr)] string pSessionUserID, [In, MarshalAs(UnmanagedType.BStr)] string pSessionPassword);
       /// <summary>
       /// Both results are out parameters. Although reserved is marked Optional, C# still requires
       /// a variable for every out argument, so callers must supply one even if they ignore it.
       /// </summary>
       [DispId(0x28b), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
       public virtual extern void CheckDifferences(out int pDifferences, [Optional, MarshalAs(UnmanagedType.Struct)] out object reserved);
       /// <summary>
       /// All three location strings are required BSTRs, with no optionals. The third parameter's
       /// name is used exactly as declared.
       /// </summary>
       [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x28e)]
       public virtual extern void SetTableLocation([In, MarshalAs(UnmanagedType.BStr)] string pLocation, [In, MarshalAs(UnmanagedType.BStr)] string pSubLocation, [In, MarshalAs(UnmanagedType.BStr)] string pConnectBufferSting);
   }

   /// <summary>
   /// Table collection: enumerate with foreach, add tables or stored procedures, or delete by
   /// index.
   /// </summary>
   [ComImport, Guid("A3EA6D03-646F-42B8-8266-F6665A12B3B6"), ClassInterface(ClassInterfaceType.None)]
   public class DatabaseTablesClass : IDatabaseTables, DatabaseTables, IEnumerable
   {
       public virtual extern int Count { [MethodImpl(MethodImplOptions.InternalCall)] get; }
       public virtual extern DatabaseTable this[int index] { [MethodImpl(MethodImplOptions.InternalCall)] get; }
       [DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
       [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
       public virtual extern IEnumerator GetEnumerator();
       /// <summary>
       /// Only pLocation is required; the other nine are positional optional VARIANTs. Named
       /// arguments let a caller skip ahead, as in Add(location, pServerName: server), which leaves
       /// every other slot missing.
       /// </summary>
       [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0xe6)]
       public virtual extern void Add([In, MarshalAs(UnmanagedType.BStr)] string pLocation, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pSubLocation, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pConnectInfo, [In, Optional, MarshalAs(UnmanagedType.Struct)] object tableType, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pDllName, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pServerName, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pServerType, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pDatabaseName, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pUserID, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pPassword);
       /// <summary>
       /// Deletes by integer index, whereas FieldDefinitionsClass.Delete takes the field object
       /// itself.
       /// </summary>
       [DispId(0x179), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
       public virtual extern void Delete([In] int index);
       /// <summary>
       /// Takes the same parameter list as Add, plus paramValueInfos appended last.
       /// </summary>
       [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x2db)]
       public virtual extern void AddStoredProcedure([In, MarshalAs(UnmanagedType.BStr)] string pLocation, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pSubLocation, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pConnectInfo, [In, Optional, MarshalAs(UnmanagedType.Struct)] object tableType, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pDllName, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pServerName, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pServerType, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pDatabaseName, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pUserID, [In, Optional, MarshalAs(UnmanagedType.Struct)] object pPassword, [In, Optional, MarshalAs(UnmanagedType.Struct)] object paramValueInfos);
   }

   /// <summary>
   /// Two parameterless operations on the export settings. Reset takes no input, and
   /// PromptForExportOptions returns nothing; any settings it gathers stay in the COM object.
   /// </summary>
   [Guid("CA5E1C27-100B-432E-B99C-8850B4F98284"), ClassInterface(ClassInterfaceType.None), ComImport]
   public class ExportOptionsClass : IExportOptions, ExportOptions
   {
       public virtual extern CRExportFormatType FormatType { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
       public virtual extern CRExportDestinationType DestinationType { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
       public virtual extern string DiskFileName { [MethodImpl(MethodImplOptions.InternalCall)] get; [MethodImpl(MethodImplOptions.InternalCall)] set; }
       [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x11e)]
       public virtual extern void Reset();
       [DispId(0x11f), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
       public virtual extern void PromptForExportOptions();
   }

   /// <summary>
   /// Add and Delete take the field as a VARIANT. They share DispIds with DatabaseTablesClass but
   /// have different signatures, which is valid because each interface has its own dispatch table.
   /// </summary>
   [Guid("A9871FEB-F433-4F66-925E-21C8E5BC4453"), ClassInterface(ClassInterfaceType.None), ComImport]
   public class FieldDefinitionsClass : IFieldDefinitions, FieldDefinitions, IEnumerable
   {
       [DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
       [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
       public virtual extern IEnumerator GetEnumerator();
       [DispId(0xe6), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
       public virtual extern void Add([In, MarshalAs(UnmanagedType.Struct)] object Field);
       [MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime), DispId(0x179)]
       public virtual extern void Delete([In, MarshalAs(UnmanagedType.Struct)] object Field);
   }

   /// <summary>
   /// Exposes one method for adjusting a field element's line spacing.
   /// </summary>
   [ComImport, ClassInterface(ClassInterfaceType.None), Guid("55C1F08B-D0B1-4DA1-BF6A-83946786AD4C")]
   public class FieldElementClass : IFieldElement, FieldElement
   {
       /// <summary>
       /// The spacing is a double, and the enum is marshaled as its underlying integer value.
       /// </summary>
       [DispId(0x1f7), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
       public virtual extern void SetLineSpacing([In] double LineSpacing, [In] CRLineSpacingType LineSpacingType);
   }

   /// <summary>
   /// Ordered field-element collection: Add inserts at a given position, and Delete removes by
   /// index.
   /// </summary>
   [Guid("6606BAE8-F9D5-4F80-8B0D-F315FE7BC123"), ClassInterface(ClassInterfaceType.None), ComImport]
   public class FieldElementsClass : IFieldElements, FieldElements, IEnumerable
   {
       [DispId(-4), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
       [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=1.0.5000.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
       public virtual extern IEnumerator GetEnumerator();
       /// <summary>
       /// The position is an int, and the field travels as a VARIANT, unlike
       /// FieldDefinitionsClass.Add, which takes only the field.
       /// </summary>
       [DispId(0xe6), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
       public virtual extern void Add([In] int position, [In, MarshalAs(UnmanagedType.Struct)] object Field);
       [DispId(0x179), MethodImpl(MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
       public virtual extern void Delete([In] int index);
   }
}
