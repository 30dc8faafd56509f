using System;
using System.IO;
using System.Linq;
using UglyToad.PdfPig;
using Xunit;
using CRAXDRT = galsazo.My.Crystal11.CRAXDRT;

public class ReportTests
{
    // The scheduler's job: New Application (as clsMarsReport.SingleSchedule does) reaches the engine registered
    // under the ProgId; the report opened through it takes a parameter, a logon and a selection
    // formula, and Export writes the PDF asked for, naming what was set.
    [Fact]
    public void NewApplicationOpensReportAndExportsItsInputsToPdf()
    {
        string dir = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"));
        Directory.CreateDirectory(dir);
        string rpt = Path.Combine(dir, "Sales.rpt");
        File.WriteAllLines(rpt, new[] { "Title=Sales by Region", "Table=Orders;sales.db", "Parameter=Region;String;North|South" });

        CRAXDRT.Application app = new CRAXDRT.Application();
        CRAXDRT.Report report = app.OpenReport(rpt);
        CRAXDRT.ParameterFieldDefinition region = report.ParameterFields[1];
        region.AddCurrentValue("North");
        report.Database.Tables[1].ConnectionProperties.Add("User ID", "clerk");
        report.RecordSelectionFormula = "{Orders.Year} = 2026";
        report.ExportOptions.DestinationType = CRAXDRT.CRExportDestinationType.crEDTDiskFile;
        report.ExportOptions.FormatType = CRAXDRT.CRExportFormatType.crEFTPortableDocFormat;
        report.ExportOptions.DiskFileName = Path.Combine(dir, "sales.pdf");
        report.Export(false);

        using (PdfDocument pdf = PdfDocument.Open(Path.Combine(dir, "sales.pdf")))
        {
            string text = string.Join(" ", pdf.GetPages().Select(p => p.Text));
            Assert.Contains("SalesbyRegion", text.Replace(" ", ""));
            Assert.Contains("ParameterRegion:North", text.Replace(" ", ""));
            Assert.Contains("UserID=clerk", text.Replace(" ", ""));
            Assert.Contains("{Orders.Year}=2026", text.Replace(" ", ""));
        }
        Assert.True(app.CanClose());
        Directory.Delete(dir, true);
    }
}
