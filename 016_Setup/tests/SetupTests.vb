Imports Microsoft.Win32
Imports Xunit

Public Class SetupTests

    ' The maintenance check of an installed copy (run with MONO_IOMAP=all, as the program is): with
    ' no licence number there is nothing to check, and one that is not a real licence stays refused,
    ' so frmCheckMaint keeps asking for one.
    <Fact>
    Public Sub MaintenanceCheckRefusesAMadeUpLicence()
        Dim sKey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\{87884856-5ABE-4C5D-B755-9D2587357B82}"
        Dim sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(sDir)
        Dim frm As New Setup.frmCheckMaint
        Dim validate As Reflection.MethodInfo = GetType(Setup.frmCheckMaint).GetMethod("ValidateInstall", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Try
            Registry.LocalMachine.CreateSubKey(sKey).SetValue("InstallLocation", sDir)
            With SelreTor.Settings.clsSettingsManager.Appconfig
                .SaveSettingValue("RegNo", "", sDir & "\crdlive.config", False)
                Assert.True(CBool(validate.Invoke(frm, Nothing)))
                .SaveSettingValue("RegNo", "NOT-A-REAL-KEY", sDir & "\crdlive.config", False)
                .SaveSettingValue("RegFirstName", "Ann", sDir & "\crdlive.config", False)
                .SaveSettingValue("RegLastName", "Lee", sDir & "\crdlive.config", False)
                .SaveSettingValue("RegCo", "Acme", sDir & "\crdlive.config", False)
            End With
            Assert.False(CBool(validate.Invoke(frm, Nothing)))
        Finally
            Registry.LocalMachine.DeleteSubKeyTree(sKey, False)
            frm.Dispose()
            IO.Directory.Delete(sDir, True)
        End Try
    End Sub

    ' Next, on an install whose background-app scheduler runs, stops the scheduler and its
    ' watchdog before the installer's first message.
    <Fact>
    Public Sub NextStopsTheSchedulerOfItsFolder()
        Dim folder As String = InstallFolder.Fresh(AppDomain.CurrentDomain.BaseDirectory)
        Dim display As String = Nothing
        Dim xvfb As Process = InstallFolder.StartDisplay(display)
        Dim setup As Process = Nothing
        Try
            InstallFolder.Start(folder, "crdapp.exe", display)
            Assert.True(InstallFolder.WaitFor(IO.Path.Combine(folder, "bgservice.info"), 30))
            setup = InstallFolder.Start(folder, "Setup.exe", display)
            Assert.True(InstallFolder.Xdotool(display, "search --sync --name ^&Next$ mousemove --window %1 5 5 click 1", 60000))
            Assert.True(InstallFolder.Shown(display, "Important Message"))
            Assert.Empty(AppProcesses.Running(folder, "crdapp.exe"))
            Assert.Empty(AppProcesses.Running(folder, "crdappmon.exe"))
        Finally
            setup?.Kill()
            InstallFolder.Remove(folder, xvfb)
        End Try
    End Sub
End Class
