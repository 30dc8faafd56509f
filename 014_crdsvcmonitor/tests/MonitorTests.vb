Imports System.IO
Imports System.Reflection
Imports Xunit

Public Class MonitorTests
    ' On each tick the watchdog reads BRILETECService from the crdlive.config beside its own exe
    ' (creating an empty one when it is missing); it runs as "BRILETEC Monitor", the name every
    ' other part installs, starts and stops.
    <Fact>
    Public Sub TickReadsTheConfigBesideCrdsvcmonitorExe()
        Dim svc As New crdsvcmonitor.Service1
        Assert.Equal("BRILETEC Monitor", svc.ServiceName)

        Dim exe = GetType(crdsvcmonitor.Service1).Assembly.Location
        Dim config = Path.Combine(Path.GetDirectoryName(exe), "crdlive.config")
        File.Delete(config)

        Dim tick = GetType(crdsvcmonitor.Service1).GetMethod("Timer1_Elapsed", BindingFlags.NonPublic Or BindingFlags.Instance)
        tick.Invoke(svc, New Object() {Nothing, Nothing})

        Assert.True(File.Exists(config))
    End Sub
End Class
