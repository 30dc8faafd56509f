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
            gVisible = False
            oMain.Close()
            oMain.Dispose()
        End Try

        ' Migrate to File System: crdlive.dat, made again from briletec.dat, filled from the DSN.
        File.Copy(Path.Combine(dir, "briletec.dat"), dat)
        Assert.True(clsMigration.MigrateSystem(clsMigration.m_datConString, "", ""), ErrorLog())
        Assert.Equal("Daily Sales", CStr(Sql("SELECT ReportTitle FROM ReportAttr WHERE ReportID = 500")))
        Assert.Equal("Administrator", CStr(Sql("SELECT UserRole FROM BRILETECUsers WHERE UserID = 'admin'")))

        ' The system back on the file goes to the DSN again.
        StartAsMainDoes()
        MigrateToDsn()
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

    ''' <summary>
    ''' The scheduler service crdsvc.exe, started beside briletec.exe as the README says, counts the
    ''' due schedule on the DSN and starts the engine, which runs it.
    ''' </summary>
    <Fact>
    Public Sub SchedulerServiceRunsADueScheduleOnTheDsn()
        StartAsMainDoes()
        AddDiskSchedule(Now.AddMinutes(-5))
        MigrateToDsn()
        File.Delete(dat)
        Dim debug As String = Path.Combine(dir, "schedulesToRun.debug")
        File.Delete(debug)

        Using svc As Process = Process.Start(New ProcessStartInfo("mono-service", "--no-daemon -l:""" & Path.Combine(outDir, "crdsvc.lock") & """ -d:""" & dir & """ crdsvc.exe") With {.UseShellExecute = False})
            Try
                Dim pdf As String = Path.Combine(outDir, "Daily Sales.pdf")
                InstallFolder.WaitFor(pdf, 60)
                Assert.True(File.Exists(pdf), ErrorLog())
                Assert.Contains("501 added to queue", File.ReadAllText(debug))
            Finally
                svc.Kill()
                InstallFolder.StopPrograms(dir)
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Tools → Update ODBC Login Info on the system on the DSN: the login typed opens the DSN (Connect),
    ''' finds the system's tables there (OK), and is saved as the connection string of the next start.
    ''' </summary>
    <Fact>
    Public Sub OdbcLoginUpdateSavesTheLoginItCheckedOnTheDsn()
        StartAsMainDoes()
        MigrateToDsn()
        WhenShown(Of frmODBCLogin)(Sub(f)
                                       f.UcDSN.txtUserID.Text = "briletec"
                                       f.UcDSN.txtPassword.Text = "briletec"
                                       f.cmdTest.PerformClick()
                                       f.cmdOK.PerformClick()
                                       ' OK leaves the window open when its check fails.
                                       If f.DialogResult = DialogResult.None Then f.cmdCancel.PerformClick()
                                   End Sub)
        ' "The new login information will take effect after BRILETEC is restarted", in a message box
        ' captioned with the program's product name.
        WhenShown(Of Form)(Sub(f) f.Close(), GetType(frmODBCLogin).Assembly.GetName().Name)

        Assert.True(New frmODBCLogin().EditLogins(), ErrorLog())

        Assert.Equal("Provider=MSDASQL.1;Password=briletec;Persist Security Info=True;User ID=briletec;Data Source=" & Dsn,
                     CStr(clsMarsUI.MainUI.ReadRegistry("ConString", "")))
    End Sub

    <Fact>
    Public Sub DatabaseConditionKeepsItsKeyColumnWhenItsListIsFilled()
        StartAsMainDoes()
        Sql("INSERT INTO EventConditions (ConditionID, EventID, ConditionName, ConditionType, ConnectionString, SearchCriteria, KeyColumn, DetectInserts, " &
            "ReturnValue, AnyAll) VALUES (830, 831, 'New rows', 'database record exists', @p0, 'SELECT 1 AS zeta, 2 AS alpha', 'zeta', 0, 1, 'NEW')",
            Dsn & "|briletec|" & _EncryptDBValue("briletec"))
        Dim shown As String = Nothing
        ' The user's part: the key column's list opened, then the window closed.
        WhenShown(Of frmEventDatabaseExists)(Sub(f)
                                                 GetType(ComboBox).GetMethod("OnDropDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                                                     Invoke(f.cmbKeyColumn, {EventArgs.Empty})
                                                 shown = f.cmbKeyColumn.Text
                                                 f.Close()
                                             End Sub)

        Call New frmEventDatabaseExists().EditCondition(830)

        Assert.Equal("zeta", shown)
    End Sub

    ''' <summary>
    ''' Address book on the DSN, a contact renamed: a long recipient list that names it keeps all its
    ''' addresses, and a longer name that ends in the old one stays as it is.
    ''' </summary>
    <Fact>
    Public Sub ContactRenamedOnTheDsnKeepsLongRecipientListsWhole()
        StartAsMainDoes()
        Sql("INSERT INTO ContactAttr (ContactID, ContactName, ContactType) VALUES (700, 'Sales', 'contact')")
        Sql("INSERT INTO ContactDetail (DetailID, ContactID, EmailAddress) VALUES (701, 700, 'sales@example.com')")
        Sql("INSERT INTO DestinationAttr (DestinationID, ReportID, PackID, SmartID, DestinationType, Cc, Bcc) VALUES (703, 500, 0, 0, 'Email', '', '')")
        MigrateToDsn()
        ' The list, on a SendTo column as wide as a memo field's on SQL Server.
        Dim clerks As String = String.Join(";", Enumerable.Range(1, 60).Select(Function(i) "clerk" & i & "@example.com"))
        Dim con As New ADODB.Connection
        con.Open(Dsn, "", "")
        con.Execute("ALTER TABLE DestinationAttr MODIFY SendTo TEXT")
        con.Execute("UPDATE DestinationAttr SET SendTo = '<[a]East Sales>;<[a]Sales>;" & clerks & "' WHERE DestinationID = 703")
        con.Close()
        gConType = "ODBC"
        sCon = clsMarsUI.MainUI.ReadRegistry("ConString", "")
        clsMarsData.DataItem.OpenMainDataConnection()
        ' The user's part: the new name, OK, and OK on the message that follows.
        WhenShown(Of frmAddContact)(Sub(f)
                                        f.txtName.Text = "Team"
                                        WhenShown(Of Form)(Sub(m) m.Close(), GetType(frmAddContact).Assembly.GetName().Name)
                                        f.cmdOK.PerformClick()
                                    End Sub)

        Call New frmAddContact With {.isEdit = True}.EditContact(700)

        Assert.Equal("<[a]East Sales>;<[a]Team>;" & clerks, CStr(DsnValue("SELECT SendTo FROM DestinationAttr WHERE DestinationID = 703")))
    End Sub
End Class
