Imports System.ServiceProcess
Imports System.Reflection
Imports Xunit

Public Class ServiceMonitorTests

    ' The tray form as clsMain.Main builds it for the AppName the project ships: the BRILETEC pair,
    ' and each service state shown with its icon, caption and the commands it allows.
    <Fact>
    Public Sub ShowsEachServiceStateWithTheCommandsItAllows()
        Assert.Equal("briletec", ServiceMonitor.My.MySettings.Default.AppName.ToLower)
        Dim frm As New ServiceMonitor.frmMain
        Dim setStatus As MethodInfo = GetType(ServiceMonitor.frmMain).GetMethod("setStatus", BindingFlags.NonPublic Or BindingFlags.Instance)

        setStatus.Invoke(frm, New Object() {ServiceControllerStatus.Running})
        Assert.Equal("The service is running.", frm.txtStatus.Text)
        Assert.NotNull(frm.picBox.Image)
        Assert.False(frm.picStart.Enabled)
        Assert.True(frm.picStop.Enabled And frm.picRestart.Enabled)

        setStatus.Invoke(frm, New Object() {ServiceControllerStatus.Stopped})
        Assert.Equal("The service is not running.", frm.txtStatus.Text)
        Assert.True(frm.picStart.Enabled)
        Assert.False(frm.picStop.Enabled Or frm.picRestart.Enabled)
        frm.Dispose()
    End Sub

    ' Started on a system not set up for the service scheduler, it offers to open the editor:
    ' "Yes" starts briletec.exe from the install folder, which runs up to the licence step (its
    ' loader's last message before it; link.exe is not here); with the editor running, it starts
    ' no second one.
    <Fact>
    Public Sub YesOpensTheEditorBesideIt()
        Dim folder As String = InstallFolder.Fresh(AppDomain.CurrentDomain.BaseDirectory)
        Dim display As String = Nothing
        Dim xvfb As Process = InstallFolder.StartDisplay(display)
        Try
            InstallFolder.Start(folder, "ServiceMonitor.exe", display)
            Assert.True(InstallFolder.PressReturnOn(display, "Service Monitor"))
            Assert.True(InstallFolder.Shown(display, "Building  application UX"))
            Dim editor As Process = Assert.Single(AppProcesses.Running(folder, "briletec.exe"))

            Dim monitor As Process = InstallFolder.Start(folder, "ServiceMonitor.exe", display)
            Assert.True(InstallFolder.PressReturnOn(display, "Service Monitor"))
            Assert.True(monitor.WaitForExit(30000))
            Assert.Equal(editor.Id, Assert.Single(AppProcesses.Running(folder, "briletec.exe")).Id)
        Finally
            InstallFolder.Remove(folder, xvfb)
        End Try
    End Sub
End Class
