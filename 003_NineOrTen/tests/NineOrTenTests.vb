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
End Class
