// Part of the report engine stand-in: reads a report definition. The maker's binary .rpt format is not
// read; a report file in plain text describes its report in "Key=Value" lines, and any other file gives
// a report titled after its file name with the five standard sections and nothing else:
//   Title=Sales by Region            Comments=Monthly figures
//   Table=Orders;C:\data\sales.mdb   Field=Amount;Number        (a field of the last table)
//   Parameter=Region;String;North|South   Parameter=Period;Date;Range   Parameter=Codes;Number;Multiple
//   Formula=Total;Number             Group=North                (one group value per line, one page each)
//   Subreport=Returns
// Types are String, Number, Boolean, Date and DateTime; a parameter's third part lists its default values,
// or Range / Multiple.
using System;
using System.IO;
using System.Linq;
using CR = galsazo.My.Crystal11.CRAXDRT;

namespace CrystalRuntime
{
    public static class ReportDefinition
    {
        public static Report Read(string path)
        {
            Report report = new Report(path, Path.GetFileNameWithoutExtension(path));
            string[] lines = IsText(path) ? File.ReadAllLines(path) : new string[0];
            DatabaseTable table = null;
            foreach (string line in lines)
            {
                int eq = line.IndexOf('=');
                if (eq < 1) continue;
                string value = line.Substring(eq + 1).Trim();
                string[] part = value.Split(';').Select(p => p.Trim()).ToArray();
                switch (line.Substring(0, eq).Trim().ToLowerInvariant())
                {
                    case "title": report.ReportTitle = value; break;
                    case "comments": report.ReportComments = value; break;
                    case "table":
                        table = new DatabaseTable(part[0], part.Length > 1 ? part[1] : part[0]);
                        ((Items<DatabaseTable>)report.Database.Tables).List.Add(table);
                        break;
                    case "field":
                        if (table != null) ((Items<DatabaseField>)table.Fields).List.Add(new DatabaseField(table, part[0], TypeOf(part)));
                        break;
                    case "parameter":
                        string more = part.Length > 2 ? part[2] : "";
                        bool range = more.Equals("Range", StringComparison.OrdinalIgnoreCase);
                        bool multiple = more.Equals("Multiple", StringComparison.OrdinalIgnoreCase);
                        ((Items<ParameterField>)report.ParameterFields).List.Add(new ParameterField(part[0], TypeOf(part),
                            range ? CR.CRDiscreteOrRangeKind.crRangeValue : CR.CRDiscreteOrRangeKind.crDiscreteValue, multiple,
                            range || multiple || more.Length == 0 ? new string[0] : more.Split('|')));
                        break;
                    case "formula": ((Items<FormulaField>)report.FormulaFields).List.Add(new FormulaField(part[0], TypeOf(part))); break;
                    case "group": report.Groups.Add(value); break;
                    case "subreport": report.Subreports.Add(new Report(path, value)); break;
                }
            }
            Items<Section> sections = (Items<Section>)report.Sections;
            foreach (string name in report.Groups.Count > 0 ? new[] { "RH", "PH", "GH1", "D", "GF1", "PF", "RF" } : new[] { "RH", "PH", "D", "PF", "RF" })
                sections.List.Add(new Section(name));
            Section details = sections["D"];
            foreach (Report sub in report.Subreports) details.Objects.List.Add(new SubreportObject(sub.ReportTitle));
            foreach (Report sub in report.Subreports)
            {
                foreach (DatabaseTable t in ((Items<DatabaseTable>)report.Database.Tables).List)
                    ((Items<DatabaseTable>)sub.Database.Tables).List.Add(new DatabaseTable(t.Name, t.Location));
                ((Items<Section>)sub.Sections).List.AddRange(new[] { "RH", "D", "RF" }.Select(n => new Section(n)));
            }
            return report;
        }

        private static CR.CRFieldValueType TypeOf(string[] part)
        {
            switch (part.Length > 1 ? part[1].ToLowerInvariant() : "string")
            {
                case "number": return CR.CRFieldValueType.crNumberField;
                case "boolean": return CR.CRFieldValueType.crBooleanField;
                case "date": return CR.CRFieldValueType.crDateField;
                case "datetime": return CR.CRFieldValueType.crDateTimeField;
                case "string": return CR.CRFieldValueType.crStringField;
                default: return CR.CRFieldValueType.crUnknownField;
            }
        }

        /// <summary>A file with a NUL byte in its first 4 KB is binary.</summary>
        private static bool IsText(string path)
        {
            byte[] head = new byte[4096];
            int n;
            using (FileStream f = File.OpenRead(path)) n = f.Read(head, 0, head.Length);
            return Array.IndexOf(head, (byte)0, 0, n) < 0;
        }
    }
}
