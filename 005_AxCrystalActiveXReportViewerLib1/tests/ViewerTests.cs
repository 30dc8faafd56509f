using System;
using System.Collections.Generic;
using System.IO;
using Xunit;
using CRAXDRT = galsazo.My.Crystal11.CRAXDRT;

public class ViewerTests
{
    // Group bursting (ucBursting.GetGroupValues): the hidden viewer is stepped through the pages, then
    // given the report and told to view it; each group header formatted raises Format with that group's
    // value in its first object.
    [Fact]
    public void ViewingTheReportFormatsEachGroupHeader()
    {
        string rpt = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") + ".rpt");
        File.WriteAllLines(rpt, new[] { "Group=North", "Group=South", "Group=West" });
        CRAXDRT.Report report = new CRAXDRT.Application().OpenReport(rpt);
        CRAXDRT.Section section = report.Sections["GH1"];
        var values = new List<object>();
        section.Format += info => values.Add(((dynamic)section.ReportObjects[1]).Value);

        using (var crp = new AxCRVIEWER9Lib.AxCRViewer9())
        {
            for (int i = 1; i <= report.PrintingStatus.NumberOfPages; i++)
            {
                Assert.False(crp.IsBusy);
                crp.ShowNextPage();
            }
            crp.ReportSource = report;
            crp.ViewReport();
            Assert.Equal(new object[] { "North", "South", "West" }, values);

            crp.ShowNextPage();
            Assert.Equal(2, crp.GetCurrentPageNumber());
        }
        Assert.Equal("South", values[3]);
        File.Delete(rpt);
    }
}
