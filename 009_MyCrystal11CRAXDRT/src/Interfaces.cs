/*
 * The engine's interfaces and enums that the ...Class proxies implement and the program uses:
 * every collection is indexed from 1, as the engine's are. Only the members the program calls are
 * declared. Application is made with New through its CoClass, ApplicationClass, which creates the
 * engine registered under the ProgId, as COM activation would.
 */
namespace galsazo.My.Crystal11.CRAXDRT
{
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;

    /// <summary>
    /// Because this interface carries ComImport and CoClass, C# compiles new Application() into new
    /// ApplicationClass() cast to Application, so the caller gets the managed proxy, and the proxy
    /// holds the engine object.
    /// </summary>
    [ComImport, Guid("AF376804-6120-4E28-96DD-63FD2DC27B7A"), CoClass(typeof(ApplicationClass))]
    public interface Application
    {
        /// <summary>
        /// Takes the report file's path and returns the report that every later setting and the
        /// export work on.
        /// </summary>
        Report OpenReport(string pFileName);
        bool CanClose();
    }

    public class ApplicationClass : Application
    {
        /// <summary>
        /// Field initializers run when ApplicationClass is constructed, so each new Application
        /// starts its own engine object. If the ProgId is not registered, CreateObject throws and
        /// construction fails. If the object lacks this interface, the cast throws
        /// InvalidCastException.
        /// </summary>
        private readonly Application engine = (Application)Microsoft.VisualBasic.Interaction.CreateObject("CrystalRuntime.Application.11");
        /// <summary>
        /// Both members are virtual one-line forwards: arguments go to the engine unchanged, and
        /// its result or exception comes straight back.
        /// </summary>
        public virtual Report OpenReport(string pFileName) { return engine.OpenReport(pFileName); }
        public virtual bool CanClose() { return engine.CanClose(); }
    }

    /// <summary>
    /// Report adds nothing to this interface, so code typed as Report reaches all these members.
    /// The test sets a parameter value, a logon property and the selection formula, then finds them
    /// and the title in the exported PDF.
    /// </summary>
    public interface IReport
    {
        string ReportTitle { get; }
        string ReportComments { get; }
        Database Database { get; }
        ParameterFieldDefinitions ParameterFields { get; }
        FormulaFieldDefinitions FormulaFields { get; }
        Sections Sections { get; }
        ExportOptions ExportOptions { get; }
        PrintingStatus PrintingStatus { get; }
        /// <summary>
        /// The test sets {Orders.Year} = 2026 and finds the same text, spaces removed, in the
        /// export.
        /// </summary>
        string RecordSelectionFormula { get; set; }
        string GroupSelectionFormula { get; set; }
        CRFormulaSyntax FormulaSyntax { get; set; }
        bool EnableParameterPrompting { get; set; }
        bool DisplayProgressDialog { get; set; }
        DateTime PrintDate { get; set; }
        CRPaperSize PaperSize { get; set; }
        CRPaperOrientation PaperOrientation { get; set; }
        int NumberOfGroup { get; }
        Report OpenSubreport(string pSubreportName);
        void DiscardSavedData();
        object GetNextRows(int startRowN, int nRows);
        void SelectPrinter(string pDriverName, string pPrinterName, string pPortName);
        /// <summary>
        /// C# writes these defaults into each caller's call at compile time, so changing one here
        /// changes nothing for callers until they are recompiled. PrintOut() alone means prompt,
        /// one copy, collated.
        /// </summary>
        void PrintOut(bool promptUser = true, int numberOfCopy = 1, bool collated = true, int startPageN = 0, int stopPageN = 0);
        /// <summary>
        /// The test passes false, and before this call it sets DestinationType, FormatType and
        /// DiskFileName on ExportOptions, then opens the PDF at that path.
        /// </summary>
        void Export(bool promptUser = true);
    }

    /// <summary>
    /// The I-prefixed interface holds the members and the plain name adds none; the code and the
    /// test name the plain interface, as with Database, DatabaseTable and the rest below.
    /// </summary>
    public interface Report : IReport { }

    public interface IDatabase { DatabaseTables Tables { get; } }
    public interface Database : IDatabase { }

    public interface IDatabaseTables
    {
        int Count { get; }
        DatabaseTable this[int index] { get; }
    }
    public interface DatabaseTables : IDatabaseTables { }

    public interface IDatabaseTable
    {
        string Name { get; }
        string Location { get; }
        ConnectionProperties ConnectionProperties { get; }
        DatabaseFieldDefinitions Fields { get; }
    }
    public interface DatabaseTable : IDatabaseTable { }

    public interface ConnectionProperties
    {
        /// <summary>An unknown name throws IndexOutOfRangeException (Err.Number 9).</summary>
        ConnectionProperty this[object index] { get; }
        /// <summary>
        /// The test adds User ID = clerk to Tables[1], and the exported text then contains
        /// UserID=clerk once spaces are removed.
        /// </summary>
        void Add(string Name, object Value);
    }

    public interface ConnectionProperty
    {
        string Name { get; }
        object Value { get; set; }
    }

    public interface IFieldDefinition
    {
        CRFieldKind Kind { get; }
        string Name { get; }
        Report Parent { get; }
        object PreviousValue { get; }
        CRFieldValueType ValueType { get; }
        object Value { get; }
        object NextValue { get; }
        short NumberOfBytes { get; }
    }

    public interface IDatabaseFieldDefinition : IFieldDefinition { string DatabaseFieldName { get; } }
    public interface DatabaseFieldDefinition : IDatabaseFieldDefinition { }

    public interface IDatabaseFieldDefinitions
    {
        int Count { get; }
        DatabaseFieldDefinition this[int index] { get; }
    }
    public interface DatabaseFieldDefinitions : IDatabaseFieldDefinitions { }

    public interface FormulaFieldDefinition
    {
        string FormulaFieldName { get; }
        CRFieldValueType ValueType { get; }
    }

    public interface FormulaFieldDefinitions
    {
        int Count { get; }
        FormulaFieldDefinition this[int index] { get; }
    }

    public interface ParameterFieldDefinition
    {
        string ParameterFieldName { get; }
        CRFieldValueType ValueType { get; }
        CRDiscreteOrRangeKind DiscreteOrRangeKind { get; }
        bool EnableMultipleValues { get; set; }
        bool EnableNullValue { get; set; }
        int NumberOfDefaultValues { get; }
        object MinimumValue { get; }
        object MaximumValue { get; }
        object Value { get; }
        object GetNthDefaultValue(int index);
        /// <summary>
        /// The test adds North to the Region parameter, and the export then reads Parameter Region:
        /// North.
        /// </summary>
        void AddCurrentValue(object CurrentValue);
        /// <summary>
        /// rangeInfo combines CRRangeInfo flags: IncludeLowerValue | IncludeUpperValue is 2 | 1 =
        /// 3, both bounds included. IncludeLowerValue | NoUpperValue is 2 | 4 = 6, lower bound
        /// included and no upper bound. A value of 0 excludes both bounds.
        /// </summary>
        void AddCurrentRange(object startValue, object endValue, CRRangeInfo rangeInfo);
        void ClearCurrentValueAndRange();
    }

    /// <summary>
    /// This is the only collection here that derives IEnumerable, so foreach works on it; the
    /// others are walked by index from 1 to Count.
    /// </summary>
    public interface ParameterFieldDefinitions : IEnumerable
    {
        int Count { get; }
        ParameterFieldDefinition this[int index] { get; }
    }

    public delegate void ISectionEvent_FormatEventHandler(object pFormattingInfo);
    public interface ISectionEvent_Event { event ISectionEvent_FormatEventHandler Format; }

    public interface ISection
    {
        bool Suppress { get; set; }
        ReportObjects ReportObjects { get; }
    }
    /// <summary>
    /// Joining ISection and ISectionEvent_Event lets one Section reference set Suppress and also
    /// attach a Format handler with +=.
    /// </summary>
    public interface Section : ISection, ISectionEvent_Event { }

    public interface ISections
    {
        int Count { get; }
        /// <summary>By number from 1, or by name such as "GH1".</summary>
        Section this[object index] { get; }
    }
    public interface Sections : ISections { }

    /// <summary>Items are the section's objects, read late-bound (Kind, Value, SubreportName).</summary>
    public interface ReportObjects
    {
        int Count { get; }
        object this[object index] { get; }
    }

    public interface PrintingStatus { int NumberOfPages { get; } }

    public interface IExportOptions
    {
        CRExportFormatType FormatType { get; set; }
        CRExportDestinationType DestinationType { get; set; }
        /// <summary>
        /// This is the path Export writes to when DestinationType is crEDTDiskFile; in the test it
        /// is sales.pdf in a fresh temporary folder.
        /// </summary>
        string DiskFileName { get; set; }
    }
    public interface ExportOptions : IExportOptions { }

    public interface SubreportObject { string SubreportName { get; } }

    /// <summary>
    /// These interfaces declare no members, so code can name the types in declarations or casts but
    /// can call nothing through them.
    /// </summary>
    public interface IFieldDefinitions { }
    public interface FieldDefinitions : IFieldDefinitions { }
    public interface IFieldElement { }
    public interface FieldElement : IFieldElement { }
    public interface IFieldElements { }
    public interface FieldElements : IFieldElements { }
    public interface IRunningTotalFieldDefinition { }
    public interface RunningTotalFieldDefinition : IRunningTotalFieldDefinition { }
    public interface IRunningTotalFieldDefinitions { }
    public interface RunningTotalFieldDefinitions : IRunningTotalFieldDefinitions { }
    public interface ISQLExpressionFieldDefinition { }
    public interface SQLExpressionFieldDefinition : ISQLExpressionFieldDefinition { }
    public interface ISQLExpressionFieldDefinitions { }
    public interface SQLExpressionFieldDefinitions : ISQLExpressionFieldDefinitions { }
    public interface ISpecialVarFieldDefinition { }
    public interface SpecialVarFieldDefinition : ISpecialVarFieldDefinition { }
    public interface ISortFields { }
    public interface SortFields : ISortFields { }
    public interface ISubreportLinks { }
    public interface SubreportLinks : ISubreportLinks { }
    public interface SubreportLink { }
    public interface FieldObject { }
    public interface TextObject { }
    public interface BlobFieldObject { }
    public interface LineObject { }
    public interface BoxObject { }
    public interface CrossTabObject { }
    public interface OleObject { }
    public interface GraphObject { }

    /// <summary>
    /// Values skip from 2 to 6. Casting any other number to CRFieldKind gives an unnamed value
    /// rather than an error, so a switch over it falls to its default branch.
    /// </summary>
    public enum CRFieldKind { crDatabaseField = 1, crFormulaField = 2, crParameterField = 6 }
    public enum CRFieldValueType { crUnknownField = 0, crNumberField = 1, crStringField = 2, crBooleanField = 3, crDateField = 4, crDateTimeField = 5 }
    /// <summary>
    /// crDiscreteParameter and crRangeParameter equal 0 and 1. A switch therefore cannot use an
    /// alias and its original as two case labels, and ToString on 0 may give either name.
    /// </summary>
    public enum CRDiscreteOrRangeKind { crDiscreteValue = 0, crRangeValue = 1, crDiscreteAndRangeValue = 2, crDiscreteParameter = crDiscreteValue, crRangeParameter = crRangeValue }

    /// <summary>Flags: a bound is included, left open (No) or, when neither flag is set, excluded.</summary>
    [Flags]
    public enum CRRangeInfo
    {
        crRangeNotIncludeUpperLowerValue = 0, crRangeIncludeUpperValue = 1, crRangeIncludeLowerValue = 2, crRangeNoUpperValue = 4, crRangeNoLowerValue = 8,
        /// <summary>
        /// These names repeat the same numbers, so crRangeIncludeLowerBound equals
        /// crRangeIncludeLowerValue (2), and the two spellings combine freely.
        /// </summary>
        crRangeNotIncludeUpperLowerBound = 0, crRangeIncludeUpperBound = 1, crRangeIncludeLowerBound = 2, crRangeNoUpperBound = 4, crRangeNoLowerBound = 8
    }

    public enum CRFormulaSyntax { crCrystalSyntaxFormula = 0, crBasicSyntaxFormula = 1 }
    public enum CRObjectKind { crFieldObject = 1, crTextObject = 2, crSubreportObject = 6 }
    public enum CRPaperOrientation { crDefaultPaperOrientation = 0, crPortrait = 1, crLandscape = 2 }

    /// <summary>
    /// Only crDefaultPaperSize and crPaperUser have set values; the rest count up by one. So
    /// crPaperLetter is 1, crPaperA4 is 9 and crPaperFanfoldLegalGerman is 41, and inserting or
    /// moving a name shifts every later number.
    /// </summary>
    public enum CRPaperSize
    {
        crDefaultPaperSize = 0, crPaperLetter, crPaperLetterSmall, crPaperTabloid, crPaperLedger, crPaperLegal, crPaperStatement,
        crPaperExecutive, crPaperA3, crPaperA4, crPaperA4Small, crPaperA5, crPaperB4, crPaperB5, crPaperFolio, crPaperQuarto,
        crPaper10x14, crPaper11x17, crPaperNote, crPaperEnvelope9, crPaperEnvelope10, crPaperEnvelope11, crPaperEnvelope12,
        crPaperEnvelope14, crPaperCsheet, crPaperDsheet, crPaperEsheet, crPaperEnvelopeDL, crPaperEnvelopeC5, crPaperEnvelopeC3,
        crPaperEnvelopeC4, crPaperEnvelopeC6, crPaperEnvelopeC65, crPaperEnvelopeB4, crPaperEnvelopeB5, crPaperEnvelopeB6,
        crPaperEnvelopeItaly, crPaperEnvelopeMonarch, crPaperEnvelopePersonal, crPaperFanfoldUS, crPaperFanfoldStdGerman,
        crPaperFanfoldLegalGerman, crPaperUser = 256
    }

    /// <summary>
    /// Values are numbered by position from 0: crEFTPortableDocFormat, which the test exports, is
    /// 2, and crEFTTaggedImageFileFormat is 13. Adding a name anywhere but the end renumbers those
    /// after it.
    /// </summary>
    public enum CRExportFormatType
    {
        crEFTNoFormat = 0, crEFTCrystalReport, crEFTPortableDocFormat, crEFTExcel70, crEFTExcel80, crEFTText, crEFTTabSeparatedText,
        crEFTCommaSeparatedValues, crEFTHTML40, crEFTHTML32Standard, crEFTRichText, crEFTWordForWindows, crEFTXML,
        crEFTTaggedImageFileFormat
    }

    public enum CRExportDestinationType { crEDTNoDestination = 0, crEDTDiskFile = 1 }

    /// <summary>
    /// These enums have no members, so a variable holds only what is cast to it, and default gives
    /// 0.
    /// </summary>
    public enum CRLineSpacingType { }
    public enum CRSpecialVarType { }
    public enum CRGraphDataType { }
    public enum CRSummaryType { }
    public enum CRSortDirection { }
}
