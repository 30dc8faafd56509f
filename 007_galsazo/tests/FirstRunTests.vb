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

    ''' <summary>
    ''' Tools → Options, the scheduler choice: from the background app to none, answered Yes, stops
    ''' the folder's crdapp.exe and its watchdog crdappmon.exe.
    ''' </summary>
    <Fact>
    Public Sub OptionsStopTheBackgroundSchedulerWhenNoneIsChosen()
        StartAsMainDoes()
        AddAdminOfAnInstalledSystem()
        clsMarsUI.MainUI.SaveRegistry("BRILETECService", "WindowsApp", False, "")
        clsServiceController.itemGlobal.StartScheduler()
        ShowEditor()
        Try
            Assert.Single(crdappmon.AppProcesses.Running(dir, "crdapp.exe"))
            Assert.Single(crdappmon.AppProcesses.Running(dir, "crdappmon.exe"))
            ' The user's part: the Scheduling tab, No scheduling, Apply, Yes to "no reports will be sent
            ' automatically", close.
            WhenShown(Of frmOptions)(Sub(f)
                                         f.tabOptions.SelectedTab = f.tbScheduling
                                         f.optNoScheduling.Checked = True
                                         WhenShown(Of Form)(Sub(m) m.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Yes").PerformClick(),
                                                            GetType(frmMain).Assembly.GetName().Name)
                                         f.cmdServiceApply.PerformClick()
                                         f.Close()
                                     End Sub)

            Dim tools As ToolStripMenuItem = oMain.DotNetBarManager1.Bars("mainmenu").Controls.OfType(Of MenuStrip)().Single().Items("mnuTools")
            tools.DropDownItems("item_130").PerformClick()
            Pump()

            Assert.Equal("NONE", CStr(clsMarsUI.MainUI.ReadRegistry("BRILETECService", "", False, "")))
            Assert.Empty(crdappmon.AppProcesses.Running(dir, "crdapp.exe"))
            Assert.Empty(crdappmon.AppProcesses.Running(dir, "crdappmon.exe"))
        Finally
            oMain.Close()
            oMain.Dispose()
            InstallFolder.StopPrograms(dir)
        End Try
    End Sub

    <Fact>
    Public Sub MailSettingsSavedToASlaveKeepTheErrorAlerts()
        StartAsMainDoes()
        MailType = gMailType.NONE
        Dim slaveConfig As String = Path.Combine(outDir, "slave.config")

        Using f As New frmOptions
            f.lsvSlaves.Items.Add("SLAVE1")
            f.optErrorLog.Checked = True
            f.SaveMailSettingsToSlaves(slaveConfig)
        End Using

        Assert.Equal("1", CStr(clsMarsUI.MainUI.ReadRegistry("ErrorByLog", "", False, slaveConfig)))
    End Sub

    ''' <summary>
    ''' Both migrations (Tools → Migrate to File System, and frmSQLAdmin's Go) stop the scheduler
    ''' before the data moves and start it after: then one crdapp.exe and one watchdog run.
    ''' </summary>
    <Fact>
    Public Sub MigrationsRestartOneSchedulerAndItsWatchdog()
        StartAsMainDoes()
        clsMarsUI.MainUI.SaveRegistry("BRILETECService", "WindowsApp", False, "")
        clsServiceController.itemGlobal.StartScheduler()
        Try
            clsServiceController.itemGlobal.StopScheduler()
            clsServiceController.itemGlobal.StartScheduler()
            ' crdapp.exe's Load (5 s) is over: it starts no watchdog beside the one there.
            Threading.Thread.Sleep(7000)

            Assert.Single(crdappmon.AppProcesses.Running(dir, "crdapp.exe"))
            Assert.Single(crdappmon.AppProcesses.Running(dir, "crdappmon.exe"))
        Finally
            InstallFolder.StopPrograms(dir)
        End Try
    End Sub
End Class
