Imports System.IO
Imports System.Windows.Forms
Imports galsazo
Imports Mono.Data.Sqlite
Imports Xunit

''' <summary>
''' The editor's administration windows: the schedule export wizard, the ODBC login editor, the
''' user group editor and the address book.
''' </summary>
Partial Public Class GalsazoTests
    ''' <summary>
    ''' Tools → Export Schedules: a report with two destinations goes to another system file, into
    ''' the second of two folders named alike there. Exported there again, it clashes with the
    ''' schedule that system holds under its ID: the rows written go, and that schedule stays whole.
    ''' </summary>
    <Fact>
    Public Sub ExportWizardCopiesEveryRowIntoTheFolderChosen()
        StartAsMainDoes()
        AddDiskSchedule(Now.AddDays(1))
        Sql("INSERT INTO DestinationAttr (DestinationID, ReportID, PackID, SmartID, DestinationType, DestinationName, OutputPath, OutputFormat) " &
            "VALUES (503, 500, 0, 0, 'Disk', 'Copy', @p0, 'Acrobat Format (*.pdf)')", outDir & "/")
        Dim remote As String = Path.Combine(outDir, "remote")
        Directory.CreateDirectory(remote)
        File.Copy(Path.Combine(dir, "briletec.dat"), Path.Combine(remote, "crdlive.dat"))
        Using con As New SqliteConnection("Data Source=" & Path.Combine(remote, "crdlive.dat"))
            con.Open()
            Call New SqliteCommand("INSERT INTO Folders (FolderID, FolderName, Parent) VALUES (9, 'Daily', 2)", con).ExecuteNonQuery()
        End Using
        ' The administrator, logged in as the login window does.
        gUser = "admin"
        gRole = "Administrator"

        For round As Integer = 1 To 2
            Dim wiz As New frmExportWizard
            wiz.Show()
            Try
                ' The user's part: the schedule, the destination system and its second Daily folder, Finish.
                wiz.tvFolders.SelectedNode = wiz.tvFolders.Nodes.Cast(Of TreeNode).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)).
                    SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)).First(Function(n) n.Text = "Daily Sales")
                wiz.cmdAdd.PerformClick()
                wiz.cmdNext.PerformClick()
                wiz.optDat.Checked = True
                wiz.txtDatPath.Text = remote & Path.DirectorySeparatorChar
                wiz.cmdTest.PerformClick()
                wiz.cmbFolders.SelectedIndex = wiz.cmbFolders.Items.Cast(Of Object).ToList().LastIndexOf("Daily")
                wiz.cmdNext.PerformClick()
                WhenShown(Of Form)(Sub(f) f.Close(), GetType(frmExportWizard).Assembly.GetName().Name)
                wiz.cmdFinish.PerformClick()
            Finally
                wiz.Dispose()
            End Try
            ' The copy and its two destinations there become that system's own schedule, the
            ' destinations under IDs of their own.
            Using con As New SqliteConnection("Data Source=" & Path.Combine(remote, "crdlive.dat"))
                con.Open()
                Assert.Equal(2, New SqliteCommand("UPDATE DestinationAttr SET DestinationID = DestinationID + 400", con).ExecuteNonQuery())
            End Using
        Next

        Using con As New SqliteConnection("Data Source=" & Path.Combine(remote, "crdlive.dat"))
            con.Open()
            Assert.Equal(2L, New SqliteCommand("SELECT COUNT(*) FROM DestinationAttr WHERE ReportID = 500", con).ExecuteScalar())
            Assert.Equal(9L, New SqliteCommand("SELECT Parent FROM ReportAttr WHERE ReportID = 500", con).ExecuteScalar())
        End Using
    End Sub

    ''' <summary>
    ''' Tools → Update ODBC Login Info shows the saved login as it was typed, "=" and ";" in the
    ''' password included; a local SQL Server's connection string opens the editor too.
    ''' </summary>
    <Fact>
    Public Sub OdbcLoginEditorShowsTheSavedLoginWhole()
        StartAsMainDoes()
        Dim shown As New List(Of String)
        For Each con As String In {"Provider=MSDASQL.1;Password=p;w=1;Persist Security Info=True;User ID=ops;Data Source=BRILETEC",
                                   "Provider=SQLOLEDB.1;Integrated Security=SSPI;Persist Security Info=False;Initial Catalog=BRILETEC;Data Source=PC01"}
            clsMarsUI.MainUI.SaveRegistry("ConString", con)
            ' The user's part: look, then Cancel.
            WhenShown(Of frmODBCLogin)(Sub(f)
                                           shown.Add(f.UcDSN.txtPassword.Text & "|" & f.UcDSN.txtUserID.Text & "|" & f.UcDSN.cmbDSN.Text)
                                           f.cmdCancel.PerformClick()
                                       End Sub)

            Assert.False(New frmODBCLogin().EditLogins())
        Next

        Assert.Equal("p;w=1|ops|BRILETEC", shown(0))
    End Sub

    ''' <summary>
    ''' Tools → User Manager, a group's properties: its description can be changed under its own
    ''' name, but it can't take another group's name.
    ''' </summary>
    <Fact>
    Public Sub GroupEditorKeepsGroupNamesUnique()
        StartAsMainDoes()
        Sql("INSERT INTO GroupAttr (GroupID, GroupName, GroupDesc) VALUES (700, 'Sales', ''), (701, 'Finance', '')")
        For Each name As String In {"Sales", "Finance"}
            ' The user's part: the name and a description, OK, and Cancel when OK leaves the window open.
            WhenShown(Of frmGroupAttr)(Sub(f)
                                           f.txtGroupName.Text = name
                                           f.txtGroupDesc.Text = "Edited as " & name
                                           f.cmdOK.PerformClick()
                                           If f.Visible Then f.cmdCancel.PerformClick()
                                       End Sub)

            Call New frmGroupAttr().EditGroup(700)
        Next

        Assert.Equal("Sales", CStr(Sql("SELECT GroupName FROM GroupAttr WHERE GroupID = 700")))
        Assert.Equal("Edited as Sales", CStr(Sql("SELECT GroupDesc FROM GroupAttr WHERE GroupID = 700")))
    End Sub

    ''' <summary>
    ''' Address book, a group renamed: each schedule that sends to it sends to the new name, also
    ''' where its Cc is empty, and a longer name that ends in the old one stays as it is.
    ''' </summary>
    <Fact>
    Public Sub AddressBookGroupRenamedInEveryScheduleThatSendsToIt()
        StartAsMainDoes()
        Sql("INSERT INTO ContactAttr (ContactID, ContactName, ContactType) VALUES (700, 'Sales', 'group'), (702, 'East Sales', 'group')")
        Sql("INSERT INTO ContactDetail (DetailID, ContactID, EmailAddress) VALUES (701, 700, 'sales@example.com')")
        Sql("INSERT INTO DestinationAttr (DestinationID, ReportID, PackID, SmartID, DestinationType, SendTo) VALUES (703, 500, 0, 0, 'Email', '<[a]East Sales>;<[a]Sales>;')")
        ' The user's part: the new name, OK, and OK on the message that follows.
        WhenShown(Of frmAddContact)(Sub(f)
                                        f.txtGroupName.Text = "Team"
                                        WhenShown(Of Form)(Sub(m) m.Close(), GetType(frmAddContact).Assembly.GetName().Name)
                                        f.cmdOK.PerformClick()
                                    End Sub)

        Call New frmAddContact With {.isEdit = True}.EditGroup(700)

        Assert.Equal("<[a]East Sales>;<[a]Team>;", CStr(Sql("SELECT SendTo FROM DestinationAttr WHERE DestinationID = 703")))
    End Sub
End Class
