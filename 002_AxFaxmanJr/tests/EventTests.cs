using System.Windows.Forms;
using AxFaxmanJr;
using Xunit;

public class EventTests
{
    private class Status : FaxmanJr.FaxStatusObj
    {
        public string CurrentStatusDesc => "Failed";
        public int ErrorCode => 1;
        public string ErrorDesc => "No Response to Command";
    }

    // The control's callbacks reach the host's events through the multicaster, with the host as
    // sender; Ring hands back the action the handler chose.
    [Fact]
    public void ControlCallbacksReachTheHostEvents()
    {
        var host = new AxFaxmanJr.AxFaxmanJr();
        var sink = new AxFaxmanJrEventMulticaster(host);
        object sender = null;
        FaxmanJr.FaxStatusObj got = null;
        host.CompletionStatus += (s, e) => { sender = s; got = e.pStatObj; };
        host.Ring += (s, e) => e.pnAction = 2;
        var status = new Status();

        sink.CompletionStatus(status);
        sink.Ring(out short action);

        Assert.Same(host, sender);
        Assert.Same(status, got);
        Assert.Equal(2, action);
    }

    // frmDestinationSelect shows both hosts in its fax group and lists devices through the
    // finder. With no control behind them, making their windows must not throw, and the listing
    // fails with AxHost's own exception, which the form's error handling reports.
    [Fact]
    public void HostsWithoutTheirControlShowAndReportThatNoneIsAttached()
    {
        var finder = new AxFaxFinder();
        var fax = new AxFaxmanJr.AxFaxmanJr();

        finder.CreateControl();
        fax.CreateControl();

        Assert.Throws<AxHost.InvalidActiveXStateException>(() => finder.DeviceCount);
        Assert.Throws<AxHost.InvalidActiveXStateException>(() => fax.Port = 3);
    }
}
