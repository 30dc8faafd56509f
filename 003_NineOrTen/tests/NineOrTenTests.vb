Imports System.IO
Imports Microsoft.Win32
Imports Xunit

Public Class NineOrTenTests

    ' InstallNTScheduler reads NTLoginPassword, which the editor (007) saves encrypted; the value
    ' below is what the editor's settings class wrote for "s3cret".
    <Fact>
    Public Sub ReadsThePasswordTheEditorSaved()
        Dim cfg As String = Path.GetTempFileName()
        File.WriteAllText(cfg, "<?xml version=""1.0"" encoding=""utf-8""?><settings><setting name=""NTLoginPassword""><value>7Ib2KdmtuekA</value></setting></settings>")
        Assert.Equal("s3cret", SelreTor.Settings.clsSettingsManager.Appconfig.GetSettingValue("NTLoginPassword", "", cfg, True))
        File.Delete(cfg)
    End Sub

    ' The Crystal-version step: the newest Crystal keycode key present wins, none means 8.5.
    <Fact>
    Public Sub CrystalVersionIsTheNewestKeycodeKeyPresent()
        Dim keys() As String = {"Software\Crystal Decisions\9.0\Shared Tools\Keycode.dll", _
            "Software\Crystal Decisions\10.0\Shared Tools\Keycode.dll", _
            "Software\Business Objects\Suite 11.0\Shared Tools\Keycode.dll"}
        Dim oMain As New NineOrTen.clsMain
        Try
            Assert.Equal("8.5", oMain._GetCRVersion())
            Registry.LocalMachine.CreateSubKey(keys(0)).SetValue("Path", "C:\keycode.dll")
            Assert.Equal("9", oMain._GetCRVersion())
            Registry.LocalMachine.CreateSubKey(keys(1)).SetValue("Path", "C:\keycode.dll")
            Assert.Equal("10", oMain._GetCRVersion())
            Registry.LocalMachine.CreateSubKey(keys(2)).SetValue("Path", "C:\keycode.dll")
            Assert.Equal("11", oMain._GetCRVersion())
        Finally
            For Each k As String In keys
                Registry.LocalMachine.DeleteSubKeyTree(k, False)
            Next
        End Try
    End Sub

    ' The cdb step's migration: every table but tmpfolders is copied row by row, quotes doubled
    ' and dates rewritten as yyyy-MM-dd HH:mm:ss.
    <Fact>
    Public Sub MigrationCopiesEveryTableButTmpFolders()
        Dim src As String = Path.GetTempFileName(), dst As String = Path.GetTempFileName()
        Dim jet As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
        For Each f As String In {src, dst}
            Dim con As New ADODB.Connection
            con.Open(jet & f)
            con.Execute("CREATE TABLE Folders (folderid INTEGER, foldername TEXT, parent INTEGER)")
            con.Execute("CREATE TABLE tmpfolders (folderid INTEGER)")
            con.Execute("CREATE TABLE ScheduleAttr (scheduleid INTEGER, nextrun DATETIME)")
            If f = src Then
                con.Execute("INSERT INTO Folders VALUES (1, 'O''Neil', 0)")
                con.Execute("INSERT INTO tmpfolders VALUES (7)")
                con.Execute("INSERT INTO ScheduleAttr VALUES (3, '2024-03-15T08:30:00')")
            End If
            con.Close()
        Next

        Dim frm As New NineOrTen.frmDataStorage
        frm._CopyData(jet & src, jet & dst)

        Dim check As New ADODB.Connection
        check.Open(jet & dst)
        Dim rs As ADODB.Recordset = check.Execute("SELECT foldername FROM Folders")
        Assert.Equal("O'Neil", rs.Fields(0).Value)
        Assert.True(check.Execute("SELECT * FROM tmpfolders").EOF)
        rs = check.Execute("SELECT nextrun || '' FROM ScheduleAttr")
        Assert.Equal("2024-03-15 08:30:00", rs.Fields(0).Value)
        check.Close()
        frm.Dispose()
    End Sub

    ' The Crystal-version step on an install with Crystal 11 and the background-app scheduler
    ' running: the scheduler is stopped, "Yes" puts the Crystal 11 build, interop11.dll, in
    ' briletec.exe's place, and the scheduler and its watchdog that it then starts run from the
    ' install folder, one of each.
    <Fact>
    Public Sub VersionStepPutsTheCrystal11BuildInPlaceAndStartsTheScheduler()
        Dim key As String = "Software\Business Objects\Suite 11.0\Shared Tools\Keycode.dll"
        Dim folder As String = InstallFolder.Fresh(AppDomain.CurrentDomain.BaseDirectory)
        Dim engine As String = Path.Combine(folder, "briletec.exe")
        File.AppendAllText(engine, "older build")
        File.WriteAllText(Path.Combine(folder, "crdlive.config"), "<settings><setting name=""XML Trans""><value>1</value></setting>" &
                          "<setting name=""BRILETECService""><value>WindowsApp</value></setting></settings>")
        ' Closed, so that the registry is written before nineorten reads it.
        Using k As RegistryKey = Registry.LocalMachine.CreateSubKey(key)
            k.SetValue("Path", "C:\keycode.dll")
        End Using
        Dim display As String = Nothing
        Dim xvfb As Process = InstallFolder.StartDisplay(display)
        Try
            ' crdapp.exe writes its status file once its start (5 s) is over. Its watchdog is
            ' stopped: it would start crdapp.exe again by itself while nineorten asks.
            Dim info As String = Path.Combine(folder, "bgservice.info")
            InstallFolder.Start(folder, "crdapp.exe", display)
            Assert.True(InstallFolder.WaitFor(info, 30))
            InstallFolder.StopProgram(folder, "crdappmon.exe")

            Dim nineorten As Process = InstallFolder.Start(folder, "nineorten.exe", display)
            Assert.True(InstallFolder.PressReturnOn(display, "Crystal Versions"))
            ' Its closing message comes once it has started the scheduler.
            Assert.True(InstallFolder.Shown(display, "^nineorten$"))
            File.Delete(info)
            Assert.True(InstallFolder.WaitFor(info, 30), "crdapp.exe did not run")
            ' The one nineorten started runs, alone.
            Assert.Equal(nineorten.Id, InstallFolder.ParentOf(Assert.Single(AppProcesses.Running(folder, "crdapp.exe"))))
            Assert.Single(AppProcesses.Running(folder, "crdappmon.exe"))
            Assert.Equal(File.ReadAllBytes(Path.Combine(folder, "interop11.dll")), File.ReadAllBytes(engine))
        Finally
            InstallFolder.Remove(folder, xvfb)
            Registry.LocalMachine.DeleteSubKeyTree(key, False)
            Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)?.DeleteValue("BRILETEC", False)
        End Try
    End Sub
End Class
