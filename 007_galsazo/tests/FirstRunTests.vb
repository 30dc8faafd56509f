Imports System.IO
Imports System.Windows.Forms
Imports galsazo
Imports Xunit

Partial Public Class GalsazoTests
    ''' <summary>
    ''' The editor's first run on a fresh system, behind the edition step: frmMain's Load installs
    ''' the background-app scheduler and starts crdapp.exe and its watchdog crdappmon.exe from the
    ''' editor's folder, then the options window opens for the first settings, and the main window
    ''' opens behind it.
    ''' </summary>
    <Fact>
    Public Sub FirstRunStartsTheSchedulerAndItsWatchdogAndOpensTheEditor()
        StartAsMainDoes()

        Dim oUser As New clsMarsUsers
        Assert.True(oUser.AddUser("admin", "secret", "Ad", "Min", "Administrator", True))
        ' FirstRun stays unset: this is the first run. The tips are not part of it.
        Dim oUI As New clsMarsUI
        oUI.SaveRegistry("ShowTips", 0, False, "")
        File.Delete(Path.Combine(dir, "bgservice.info"))

        ' The user's part: the options window of the first run is closed as it comes.
        Dim optionsShown As Boolean = False
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms.OfType(Of frmOptions)().FirstOrDefault()
                               If f Is Nothing OrElse Not f.Visible Then Return
                               optionsShown = True
                               f.Close()
                           End Sub
        t.Start()

        ShowEditor()
        t.Stop()
        Try

            Assert.True(optionsShown)
            Assert.True(oMain.Visible)
            Assert.True(oWindow(0).Visible)
            Assert.Equal("WindowsApp", CStr(oUI.ReadRegistry("BRILETECService", "NONE", False, "")))

            ' crdapp.exe runs: its status file is written once its start (5 s) is over and its timer
            ' ticks. The watchdog beside it runs too.
            Dim info As String = Path.Combine(dir, "bgservice.info")
            Assert.True(InstallFolder.WaitFor(info, 30), "crdapp.exe did not run")
            ' The one the editor started runs, not one that the watchdog started in its place.
            Assert.Contains(crdappmon.AppProcesses.Running(dir, "crdapp.exe"), Function(p) InstallFolder.ParentOf(p) = Process.GetCurrentProcess().Id)
            Assert.Single(crdappmon.AppProcesses.Running(dir, "crdappmon.exe"))
        Finally
            oMain.Close()
            oMain.Dispose()
            InstallFolder.StopPrograms(dir)
            Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)?.DeleteValue("BRILETEC", False)
            Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)?.DeleteValue("CRDMON", False)
        End Try
    End Sub
End Class
