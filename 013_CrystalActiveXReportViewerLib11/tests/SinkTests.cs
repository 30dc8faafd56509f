using CrystalActiveXReportViewerLib11;
using Xunit;

public class SinkTests
{
    // The viewer calls the sink; the handler attached to the event's field runs, and what it writes
    // into by-reference arguments goes back to the viewer. An event with no handler is dropped.
    [Fact]
    public void SinkForwardsViewerEventsAndReturnsTheHandlersAnswers()
    {
        var sink = new _ICRViewerEvents_SinkHelper();
        sink.m_SelectionFormulaButtonClickedDelegate = (out string formula, ref bool useDefault) => { formula = "{Orders.Region} = 'North'"; useDefault = false; };
        CRDrillType seen = CRDrillType.crDrillOnGraph;
        sink.m_DrillOnGroupDelegate = (ref object path, CRDrillType type, ref bool useDefault) => { seen = type; useDefault = false; };

        string text = "";
        bool flag = true;
        sink.SelectionFormulaButtonClicked(ref text, ref flag);
        Assert.Equal("{Orders.Region} = 'North'", text);
        Assert.False(flag);

        object group = "North";
        flag = true;
        sink.DrillOnGroup(ref group, CRDrillType.crDrillOnGroupTree, ref flag);
        Assert.Equal(CRDrillType.crDrillOnGroupTree, seen);
        Assert.False(flag);

        flag = true;
        sink.PrintButtonClicked(ref flag);
        Assert.True(flag);
    }
}
