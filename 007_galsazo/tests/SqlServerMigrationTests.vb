Imports System.IO
Imports System.Windows.Forms
Imports galsazo
Imports Xunit

''' <summary>
''' The system database on SQL Server/ODBC, with MariaDB standing in for SQL Server behind the DSN
''' BRILETEC (database dbo, sql_mode=MSSQL; the README and .ci/run set it up).
''' </summary>
Partial Public Class GalsazoTests
    Private Const Dsn As String = "BRILETEC"

    Private Function DsnValue(ByVal query As String) As Object
        Dim con As New ADODB.Connection
        con.Open(Dsn, "", "")
        Try
            Return con.Execute(query).Fields(0).Value
        Finally
            con.Close()
        End Try
    End Function

    ''' <summary>
    ''' Tools → Migrate to SQL Server/ODBC as frmSQLAdmin's Go runs it, and the settings it saves.
    ''' </summary>
    Private Sub MigrateToDsn()
        Try
            DsnValue("SELECT 1")
        Catch ex As Exception
            Assert.True(False, "The DSN " & Dsn & " (MariaDB standing in for SQL Server, see the README) is not there: " & ex.Message)
        End Try

        Assert.True(clsMigration.MigrateSystem(Dsn, "", ""), ErrorLog())
        clsMarsUI.MainUI.SaveRegistry("ConType", "ODBC")
        clsMarsUI.MainUI.SaveRegistry("ConString", "Provider=MSDASQL.1;Password=;Persist Security Info=True;User ID=;Data Source=" & Dsn)
    End Sub

    <Fact>
    Public Sub MigrationMovesTheSystemToTheDsnAndBack()
        StartAsMainDoes()
        AddDiskSchedule(Now.AddDays(1))
        AddAdminOfAnInstalledSystem()

        MigrateToDsn()

        ' The editor comes back on the DSN, as Main sets it from ConType and ConString; its
        ' administrator logs in from the copied users.
        File.Delete(dat)
        gConType = clsMarsUI.MainUI.ReadRegistry("ConType", "DAT")
        sCon = clsMarsUI.MainUI.ReadRegistry("ConString", "")
        clsMarsData.DataItem.OpenMainDataConnection()
        ' The edition that the licence step (link.exe, not here) gives a system on SQL Server/ODBC.
        gnEdition = gEdition.ENTERPRISE
        Try
            ShowEditor()
            Assert.Equal("Connection : SQL Server/ODBC", oMain.DotNetBarManager1.GetItem("taskCon", True).Text)
            Assert.Contains("Daily", oWindow(0).tvFolders.Nodes(0).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text))
        Finally
            gnEdition = 0
            oMain.Close()
            oMain.Dispose()
        End Try

        ' Migrate to File System: crdlive.dat, made again from briletec.dat, filled from the DSN.
        File.Copy(Path.Combine(dir, "briletec.dat"), dat)
        Assert.True(clsMigration.MigrateSystem(clsMigration.m_datConString, "", ""), ErrorLog())
        Assert.Equal("Daily Sales", CStr(Sql("SELECT ReportTitle FROM ReportAttr WHERE ReportID = 500")))
        Assert.Equal("Administrator", CStr(Sql("SELECT UserRole FROM BRILETECUsers WHERE UserID = 'admin'")))
    End Sub

    <Fact>
    Public Sub HiddenPassRunsADueScheduleOnTheDsn()
        StartAsMainDoes()
        AddDiskSchedule(Now.AddMinutes(-5))
        MigrateToDsn()
        File.Delete(dat)

        RunEngine("-hide")

        Assert.True(File.Exists(Path.Combine(outDir, "Daily Sales.pdf")), ErrorLog())
        Assert.True(CDate(DsnValue("SELECT NextRun FROM ScheduleAttr WHERE ScheduleID = 501")) > Now)
    End Sub
End Class
