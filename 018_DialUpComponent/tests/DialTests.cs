using System.Collections.Generic;
using DialUpComponent;
using Xunit;

public class DialTests
{
    // clsNetworking._DialConnection opens a connection by name, dials it and waits until Connected
    // or Disconnected has been raised, reading the error its Error handler kept. With no entry of
    // that name on this machine, the dial must report the error first and then end the wait.
    [Fact]
    public void DialingAnUnknownEntryReportsTheErrorThenDisconnects()
    {
        DialUpSession session = new DialUpSessionClass();
        session.LicenseKey = "YOUR_LICENSE_KEY";
        DialUpConnection connection = session.OpenConnection("Office");
        var raised = new List<string>();
        connection.Error += (code, text) => raised.Add(code + " " + text);
        connection.Disconnected += () => raised.Add("Disconnected");
        connection.Connected += () => raised.Add("Connected");

        connection.Dial();

        Assert.Equal(2, raised.Count);
        Assert.StartsWith("623 ", raised[0]);
        Assert.Contains("\"Office\"", raised[0]);
        Assert.Equal("Disconnected", raised[1]);
    }
}
