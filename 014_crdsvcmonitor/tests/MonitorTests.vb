Imports System.Configuration.Install
Imports System.ServiceProcess
Imports Xunit

Public Class MonitorTests
    ' Every other part installs, starts and stops the watchdog as "BRILETEC Monitor".
    <Fact>
    Public Sub ServiceAndInstallerUseTheNameTheOtherPartsUse()
        Dim svc As New crdsvcmonitor.Service1
        Assert.Equal("BRILETEC Monitor", svc.ServiceName)

        Dim inst As New crdsvcmonitor.SvcInstaller
        Dim ctx As New InstallContext()
        inst.Context = ctx
        Dim m = GetType(crdsvcmonitor.SvcInstaller).GetMethod("initInstaller", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        m.Invoke(inst, Nothing)
        Dim si = inst.Installers.OfType(Of ServiceInstaller)().Single()
        Assert.Equal("BRILETEC Monitor", si.ServiceName)
    End Sub
End Class
