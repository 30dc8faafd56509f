// Stand-in for the report engine runtime (ProgId CrystalRuntime.Application.11), a COM renderer not
// available here. It implements the interfaces of galsazo.My.Crystal11.CRAXDRT. A .rpt file is the
// maker's binary format and is not read: OpenReport takes the report's name from its path and, when the
// file is plain text, its definition from "Key=Value" lines (see ReportDefinition.cs). The report keeps
// the parameters, formulas, selection formulas, logons and sections set on it; Export and PrintOut write
// a document of those inputs in the asked format (PDF through PDFsharp, Excel through NPOI, see Output.cs).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.InteropServices;
using CR = galsazo.My.Crystal11.CRAXDRT;

namespace CrystalRuntime
{
    [ProgId("CrystalRuntime.Application.11")]
    public class Application : CR.Application
    {
        /// <summary>A missing file throws, as the engine does, so callers can try another path.</summary>
        public CR.Report OpenReport(string pFileName)
        {
            if (!System.IO.File.Exists(pFileName))
                throw new COMException("File not found: " + pFileName);
            return ReportDefinition.Read(pFileName);
        }

        /// <summary>Exports and prints finish before they return, so nothing holds the engine open.</summary>
        public bool CanClose() { return true; }
    }

    public class Report : CR.Report
    {
        public string FilePath { get; }
        public string ReportTitle { get; set; }
        public string ReportComments { get; set; } = "";
        public CR.Database Database { get; } = new Database();
        public CR.ParameterFieldDefinitions ParameterFields { get; } = new Items<ParameterField>();
        public CR.FormulaFieldDefinitions FormulaFields { get; } = new Items<FormulaField>();
        public CR.Sections Sections { get; } = new Sections();
        public CR.ExportOptions ExportOptions { get; } = new ExportOptions();
        public CR.PrintingStatus PrintingStatus { get; }
        public string RecordSelectionFormula { get; set; } = "";
        public string GroupSelectionFormula { get; set; } = "";
        public CR.CRFormulaSyntax FormulaSyntax { get; set; }
        /// <summary>
        /// EnableParameterPrompting and DisplayProgressDialog are only kept in this stub: nothing
        /// prompts for parameter values or shows progress, while the engine prompts for parameters
        /// that have no current values and shows a progress dialog while it works.
        /// </summary>
        public bool EnableParameterPrompting { get; set; } = true;
        public bool DisplayProgressDialog { get; set; } = true;
        public DateTime PrintDate { get; set; } = DateTime.Now;
        public CR.CRPaperSize PaperSize { get; set; }
        public CR.CRPaperOrientation PaperOrientation { get; set; }
        public string PrinterName { get; private set; } = "";

        /// <summary>The report's data: one group value per group, each group on its own page.</summary>
        public List<string> Groups { get; } = new List<string>();
        public List<Report> Subreports { get; } = new List<Report>();

        public Report(string filePath, string title)
        {
            FilePath = filePath;
            ReportTitle = title;
            PrintingStatus = new PrintStatus(this);
        }

        public int NumberOfGroup { get { return Groups.Count; } }

        public CR.Report OpenSubreport(string pSubreportName)
        {
            Report sub = Subreports.FirstOrDefault(s => string.Equals(s.ReportTitle, pSubreportName, StringComparison.OrdinalIgnoreCase));
            if (sub == null) throw new COMException("Invalid subreport name: " + pSubreportName);
            return sub;
        }

        /// <summary>No data is saved with a report here; it is read again at each export.</summary>
        public void DiscardSavedData() { }

        /// <summary>Rows from startRowN (-1 = the first) as [column, row]; no rows gives one empty cell.</summary>
        public object GetNextRows(int startRowN, int nRows)
        {
            int first = Math.Max(startRowN, 1) - 1;
            int n = Math.Max(1, Math.Min(nRows, Groups.Count - first));
            object[,] rows = new object[1, n];
            for (int i = 0; i < n && first + i < Groups.Count; i++) rows[0, i] = Groups[first + i];
            return rows;
        }

        /// <summary>
        /// Only the printer name is kept in this stub; the driver and port names are ignored, while
        /// the engine uses all three to choose the printer.
        /// </summary>
        public void SelectPrinter(string pDriverName, string pPrinterName, string pPortName) { PrinterName = pPrinterName ?? ""; }

        /// <summary>
        /// promptUser is ignored in this stub, so no print dialog appears, while the engine shows
        /// one when it is true.
        /// </summary>
        public void PrintOut(bool promptUser = true, int numberOfCopy = 1, bool collated = true, int startPageN = 0, int stopPageN = 0)
        {
            Output.Print(this, PrinterName, numberOfCopy, collated, startPageN, stopPageN);
        }

        /// <summary>
        /// promptUser is ignored and only a disk file is accepted as the destination in this stub,
        /// while the engine asks for export options when promptUser is true and can also send an
        /// export to other destinations, such as mail or an application.
        /// </summary>
        public void Export(bool promptUser = true)
        {
            ExportOptions o = (ExportOptions)ExportOptions;
            if (o.DestinationType != CR.CRExportDestinationType.crEDTDiskFile || string.IsNullOrEmpty(o.DiskFileName))
                throw new COMException("No export destination: set DestinationType to crEDTDiskFile and DiskFileName.");
            Output.Write(this, o.FormatType, o.DiskFileName);
        }

        /// <summary>
        /// What a viewer does when it shows page n: the sections on that page are formatted in order,
        /// each raising Format, with the group sections holding page n's group value.
        /// </summary>
        public void FormatPage(int n)
        {
            int pages = PrintingStatus.NumberOfPages;
            if (n < 1 || n > pages) return;
            string group = Groups.Count >= n ? Groups[n - 1] : "";
            Sections all = (Sections)Sections;
            foreach (Section s in all.List)
            {
                if (s.Name.StartsWith("RH") && n != 1 || s.Name.StartsWith("RF") && n != pages) continue;
                if (s.Name.StartsWith("G")) s.GroupField.Value = group;
                if (!s.Suppress) s.RaiseFormat();
            }
        }
    }

    public class PrintStatus : CR.PrintingStatus
    {
        private readonly Report report;
        public PrintStatus(Report report) { this.report = report; }
        /// <summary>
        /// In this stub the page count is one page per group value, and at least one, while the
        /// engine counts the pages it has formatted.
        /// </summary>
        public int NumberOfPages { get { return Math.Max(1, report.Groups.Count); } }
    }

    /// <summary>A collection indexed from 1, or by name where its items have one.</summary>
    public class Items<T> : CR.ParameterFieldDefinitions, CR.FormulaFieldDefinitions, CR.DatabaseTables, CR.DatabaseFieldDefinitions, CR.ReportObjects
    {
        public List<T> List { get; } = new List<T>();
        public int Count { get { return List.Count; } }
        public T this[object index]
        {
            get
            {
                if (index is string name)
                {
                    foreach (T item in List)
                        if (string.Equals(NameOf(item), name, StringComparison.OrdinalIgnoreCase)) return item;
                    throw new IndexOutOfRangeException("No item named " + name);
                }
                int i = Convert.ToInt32(index);
                if (i < 1 || i > List.Count) throw new IndexOutOfRangeException("Index " + i + " is out of 1 to " + List.Count);
                return List[i - 1];
            }
        }
        private static string NameOf(T item)
        {
            return (item as CR.ConnectionProperty)?.Name ?? (item as Section)?.Name ?? (item as ParameterField)?.ParameterFieldName ?? (item as DatabaseTable)?.Name ?? (item as FieldObject)?.Name ?? (item as SubreportObject)?.Name;
        }
        public IEnumerator GetEnumerator() { return List.GetEnumerator(); }
        CR.ParameterFieldDefinition CR.ParameterFieldDefinitions.this[int index] { get { return (CR.ParameterFieldDefinition)this[index]; } }
        CR.FormulaFieldDefinition CR.FormulaFieldDefinitions.this[int index] { get { return (CR.FormulaFieldDefinition)this[index]; } }
        CR.DatabaseTable CR.IDatabaseTables.this[int index] { get { return (CR.DatabaseTable)this[index]; } }
        CR.DatabaseFieldDefinition CR.IDatabaseFieldDefinitions.this[int index] { get { return (CR.DatabaseFieldDefinition)this[index]; } }
        object CR.ReportObjects.this[object index] { get { return this[index]; } }
    }

    public class Sections : Items<Section>, CR.Sections
    {
        CR.Section CR.ISections.this[object index] { get { return this[index]; } }
    }

    public class ConnectionProperties : Items<CR.ConnectionProperty>, CR.ConnectionProperties
    {
        public void Add(string Name, object Value) { List.Add(new ConnectionProperty(Name, Value)); }
    }

    public class ConnectionProperty : CR.ConnectionProperty
    {
        public ConnectionProperty(string name, object value) { Name = name; Value = value; }
        public string Name { get; }
        public object Value { get; set; }
    }

    public class Database : CR.Database
    {
        public CR.DatabaseTables Tables { get; } = new Items<DatabaseTable>();
    }

    public class DatabaseTable : CR.DatabaseTable
    {
        public DatabaseTable(string name, string location) { Name = name; Location = location; }
        public string Name { get; }
        public string Location { get; }
        public CR.ConnectionProperties ConnectionProperties { get; } = new ConnectionProperties();
        public CR.DatabaseFieldDefinitions Fields { get; } = new Items<DatabaseField>();
    }

    public class DatabaseField : CR.DatabaseFieldDefinition
    {
        public DatabaseField(DatabaseTable table, string name, CR.CRFieldValueType type) { Table = table; DatabaseFieldName = name; ValueType = type; }
        public DatabaseTable Table { get; }
        public string DatabaseFieldName { get; }
        public CR.CRFieldValueType ValueType { get; }
        public CR.CRFieldKind Kind { get { return CR.CRFieldKind.crDatabaseField; } }
        public string Name { get { return "{" + Table.Name + "." + DatabaseFieldName + "}"; } }
        /// <summary>
        /// Parent, the three values and NumberOfBytes are fixed at null or 0 in this stub, while
        /// the engine gives the owning report, the field's values while the report is being
        /// formatted, and the field's size.
        /// </summary>
        public CR.Report Parent { get { return null; } }
        public object PreviousValue { get { return null; } }
        public object Value { get { return null; } }
        public object NextValue { get { return null; } }
        public short NumberOfBytes { get { return 0; } }
    }

    public class FormulaField : CR.FormulaFieldDefinition
    {
        public FormulaField(string name, CR.CRFieldValueType type) { FormulaFieldName = name; ValueType = type; }
        public string FormulaFieldName { get; }
        public CR.CRFieldValueType ValueType { get; }
    }

    public class ParameterField : CR.ParameterFieldDefinition
    {
        public ParameterField(string name, CR.CRFieldValueType type, CR.CRDiscreteOrRangeKind kind, bool multiple, IEnumerable<string> defaults)
        {
            ParameterFieldName = name; ValueType = type; DiscreteOrRangeKind = kind; EnableMultipleValues = multiple;
            Defaults.AddRange(defaults);
        }
        public string ParameterFieldName { get; }
        public CR.CRFieldValueType ValueType { get; }
        public CR.CRDiscreteOrRangeKind DiscreteOrRangeKind { get; }
        public bool EnableMultipleValues { get; set; }
        public bool EnableNullValue { get; set; }
        public List<string> Defaults { get; } = new List<string>();
        /// <summary>The current values, a range written as [lo .. hi], (lo .. hi) or open at a missing end.</summary>
        public List<string> Current { get; } = new List<string>();
        public int NumberOfDefaultValues { get { return Defaults.Count; } }
        public object MinimumValue { get { return Defaults.FirstOrDefault(); } }
        public object MaximumValue { get { return Defaults.LastOrDefault(); } }
        public object Value { get { return Current.FirstOrDefault(); } }

        public object GetNthDefaultValue(int index)
        {
            if (index < 1 || index > Defaults.Count) throw new IndexOutOfRangeException("Default value " + index + " is out of 1 to " + Defaults.Count);
            return Defaults[index - 1];
        }

        public void AddCurrentValue(object CurrentValue)
        {
            if (CurrentValue == null && !EnableNullValue) throw new COMException("Null is not allowed for parameter " + ParameterFieldName);
            if (!EnableMultipleValues) Current.Clear();
            // In this stub every value is stored as text, with null stored as "(null)", while the
            // engine keeps the value itself.
            Current.Add(CurrentValue == null ? "(null)" : Convert.ToString(CurrentValue));
        }

        public void AddCurrentRange(object startValue, object endValue, CR.CRRangeInfo rangeInfo)
        {
            string lo = (rangeInfo & CR.CRRangeInfo.crRangeNoLowerValue) != 0 ? "(" : ((rangeInfo & CR.CRRangeInfo.crRangeIncludeLowerValue) != 0 ? "[" : "(") + startValue + " ";
            string hi = (rangeInfo & CR.CRRangeInfo.crRangeNoUpperValue) != 0 ? ")" : " " + endValue + ((rangeInfo & CR.CRRangeInfo.crRangeIncludeUpperValue) != 0 ? "]" : ")");
            if (!EnableMultipleValues) Current.Clear();
            Current.Add(lo + ".." + hi);
        }

        public void ClearCurrentValueAndRange() { Current.Clear(); }
    }

    public class Section : CR.Section
    {
        public Section(string name) { Name = name; if (name.StartsWith("G")) { GroupField = new FieldObject(name + "Value"); Objects.List.Add(GroupField); } }
        public string Name { get; }
        public bool Suppress { get; set; }
        public Items<object> Objects { get; } = new Items<object>();
        public CR.ReportObjects ReportObjects { get { return Objects; } }
        /// <summary>The group name field of a group section.</summary>
        public FieldObject GroupField { get; }
        public event CR.ISectionEvent_FormatEventHandler Format;
        /// <summary>
        /// In this stub the handler gets null as its formatting info, while the engine passes an
        /// object that describes the current formatting.
        /// </summary>
        public void RaiseFormat() { Format?.Invoke(null); }
    }

    public class FieldObject
    {
        public FieldObject(string name) { Name = name; }
        public string Name { get; }
        public CR.CRObjectKind Kind { get { return CR.CRObjectKind.crFieldObject; } }
        public object Value { get; set; }
    }

    public class SubreportObject : CR.SubreportObject
    {
        public SubreportObject(string name) { SubreportName = name; }
        public string SubreportName { get; }
        public string Name { get { return SubreportName; } }
        public CR.CRObjectKind Kind { get { return CR.CRObjectKind.crSubreportObject; } }
    }

    public class ExportOptions : CR.ExportOptions
    {
        public CR.CRExportFormatType FormatType { get; set; }
        public CR.CRExportDestinationType DestinationType { get; set; }
        public string DiskFileName { get; set; }
    }
}
