' Drives the editor's windows the way a user would and checks the database rows and files that
' result. WhenShown sets up the user's actions before the call that opens the window, and those
' actions run once the window appears. Sql seeds rows and reads back results. Most tests call
' StartAsMainDoes before opening a window. Where a test changes shared globals such as gRole,
' gUser, gnEdition or oWindow, it sets them itself, and the tests that change gnEdition reset it
' in Finally.
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports galsazo
Imports Xunit

''' <summary>
''' The editor's folder picker, smart folder menu, custom calendars and remote administration.
''' </summary>
Partial Public Class GalsazoTests
    <Fact>
    Public Sub FolderPickerReturnsTheFolderChosenWithOK()
        ' WhenShown is set up before GetFolder, which does not return until the picker has closed.
        StartAsMainDoes()
        WhenShown(Of frmFolders)(Sub(f)
                                     ' Weekly is looked up among the children of the first root
                                     ' node, the Desktop, so the expected path is Desktop\Weekly.
                                     f.tvFolders.SelectedNode = f.tvFolders.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Weekly")
                                     f.cmdOK.PerformClick()
                                 End Sub)

        ' GetFolder returns a pair: index 0 is the path shown in the tree, and index 1 is the
        ' folder's ID as text.
        Dim chosen() As String = New frmFolders().GetFolder()

        Assert.Equal("Desktop\Weekly", chosen(0))
        Assert.Equal(CStr(Sql("SELECT FolderID FROM Folders WHERE FolderName = 'Weekly'")), chosen(1))
    End Sub

    <Fact>
    Public Sub FolderPickerThatTakesTheDesktopRefusesAPackage()
        ' A package in Weekly: the tree shows it beside the folders.
        Sql("INSERT INTO PackageAttr (PackID, PackageName, Parent) SELECT 520, 'Month End', FolderID FROM Folders WHERE FolderName = 'Weekly'")
        ' Status 1 and PackID 520 put the package's schedule row beside the folders, so the
        ' package appears in the tree.
        Sql("INSERT INTO ScheduleAttr (ScheduleID, ReportID, PackID, AutoID, SmartID, Status) VALUES (521, 0, 520, 0, 0, 1)")
        StartAsMainDoes()
        gRole = "Administrator"

        ' The form is shown modeless so the test can set SelectedNode itself and read cmdOK
        ' between steps.
        Using f As New frmFolders With {.SelectDeskTop = True}
            f.Show()
            Dim weekly As TreeNode = f.tvFolders.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Weekly")
            f.tvFolders.SelectedNode = weekly
            f.tvFolders.SelectedNode = weekly.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Month End")

            ' With SelectDeskTop set, selecting the package node must leave OK disabled.
            Assert.False(f.cmdOK.Enabled)

            ' The user's click on the Desktop, which selects it and then clicks the tree.
            f.tvFolders.SelectedNode = f.tvFolders.Nodes(0)
            ' OnClick is protected, so reflection is the way to raise the tree's Click the way a
            ' mouse click would; setting SelectedNode alone does not stand in for that click.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.tvFolders, {EventArgs.Empty})
            Assert.True(f.cmdOK.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub SmartFolderMenuSavesItsPropertiesAndPrintsItsReport()
        StartAsMainDoes()
        AddDiskSchedule(Now.AddDays(1))
        ' An 'ALL' smart folder with one criterion, Status = 1; Owner 'admin' is the user
        ' AddAdminOfAnInstalledSystem sets up.
        Sql("INSERT INTO SmartFolders (SmartID, Owner, SmartDesc, SmartName, SmartType) VALUES (600, 'admin', '', 'Enabled', 'ALL')")
        Sql("INSERT INTO SmartFolderAttr (SmartDefID, SmartColumn, SmartCriteria, SmartID) VALUES (601, 'Status', '= 1', 600)")
        AddAdminOfAnInstalledSystem()
        ShowEditor()
        Try
            Dim tree As TreeView = oWindow(0).tvSmartFolders
            ' Node 0 is the only smart folder seeded, 600.
            tree.SelectedNode = tree.Nodes(0)
            ' The user's click on the smart folder, then the menu's Properties.
            GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tree, {EventArgs.Empty})
            WhenShown(Of frmSmartProp)(Sub(f)
                                           f.txtDesc.Text = "Enabled schedules"
                                           f.cmdOK.PerformClick()
                                       End Sub)

            ' The menu item is looked up by its name, mSmartProperties, not by its text.
            tree.ContextMenuStrip.Items("mSmartProperties").PerformClick()

            Assert.Equal("Enabled schedules", CStr(Sql("SELECT SmartDesc FROM SmartFolders WHERE SmartID = 600")))

            ' Print Report opens the smart folder's report in the editor; its toolbar's Preview shows
            ' it, then Print prints it on the printer that the print dialog offers.
            tree.ContextMenuStrip.Items("mSmartPrint").PerformClick()
            ' The toolbar is the first ToolStrip inside bar1 of the visible frmSmartReport that
            ' Print Report opened.
            Dim toolbar As ToolStrip = Application.OpenForms.OfType(Of frmSmartReport)().First(Function(f) f.Visible).dtMan.Bars("bar1").Controls.OfType(Of ToolStrip)().First()
            WhenShown(Of PrintPreviewDialog)(Sub(f) f.Close())
            toolbar.Items("btnPreview").PerformClick()
            ' The second argument limits this handler to a form captioned Print, the print dialog
            ' whose OK sends the page to the printer.
            WhenShown(Of Form)(Sub(f) f.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick(), "Print")

            toolbar.Items("btnPrint").PerformClick()

            ' The printed page's text: the strings that its PostScript shows.
            Dim shown As String = String.Concat(Regex.Matches(File.ReadAllText(Directory.GetFiles(outDir, "*.ps").Single()), "\[([^\]]*)\]\s*TJ").Cast(Of Match)().
                                                Select(Function(line) String.Concat(Regex.Matches(line.Groups(1).Value, "\(([^)]*)\)").Cast(Of Match)().Select(Function(m) m.Groups(1).Value)) & vbLf))
            ' Three column headers, one row (type, name, owner), then the page footer, in print
            ' order.
            Assert.Equal("Schedule Type" & vbLf & "Name" & vbLf & "Owner" & vbLf & "Single Schedule" & vbLf & "Daily Sales" & vbLf & "BRILETECAdmin" & vbLf & "Page 1" & vbLf, shown)
        Finally
            ' oMain is closed and disposed even when an assertion fails, so that the next test
            ' starts without an open editor.
            oMain.Close()
            oMain.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub AnyCriterionSmartFolderShowsAUserOnlyTheSchedulesInTheirView()
        AddDiskSchedule(Now.AddDays(1))
        Sql("INSERT INTO ReportAttr (ReportID, ReportTitle, Parent, PackID, Bursting, Dynamic, Owner) VALUES (510, 'Stock', 1, 0, 0, 0, 'bob')")
        Sql("INSERT INTO ScheduleAttr (ScheduleID, ReportID, PackID, AutoID, SmartID, Frequency, Status) VALUES (511, 510, 0, 0, 0, 'Daily', 0)")
        Sql("INSERT INTO UserView (ViewID, ReportID, UserID) VALUES (512, 510, 'bob')")
        ' SmartType 'Any' with the two criteria = 1 and = 0 lets a schedule of either status
        ' qualify, so only bob's view can narrow the list.
        Sql("INSERT INTO SmartFolders (SmartID, Owner, SmartDesc, SmartName, SmartType) VALUES (600, 'bob', '', 'Either state', 'Any')")
        Sql("INSERT INTO SmartFolderAttr (SmartDefID, SmartColumn, SmartCriteria, SmartID) VALUES (601, 'Status', '= 1', 600)")
        Sql("INSERT INTO SmartFolderAttr (SmartDefID, SmartColumn, SmartCriteria, SmartID) VALUES (602, 'Status', '= 0', 600)")
        StartAsMainDoes()
        gUser = "bob"
        gRole = "User"
        Dim win As New frmWindow
        ' The new window becomes the only entry in oWindow and the current one, before
        ' OpenSmartFolder fills its list.
        oWindow = {win}
        nWindowCurrent = 0

        Call New clsMarsUI().OpenSmartFolder(600, win.lsvWindow)

        ' Only report 510, the one UserView lists for bob, is expected, even though the Any
        ' criteria exclude no status.
        Assert.Equal({"Stock"}, win.lsvWindow.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
    End Sub

    <Fact>
    Public Sub DeletingAScheduleDeletesEachOfItsDestinations()
        AddDiskSchedule(Now.AddDays(1))
        Sql("INSERT INTO DestinationAttr (DestinationID, ReportID, PackID, SmartID, DestinationType, DestinationName) VALUES (503, 500, 0, 0, 'Disk', 'Copy')")
        StartAsMainDoes()

        Call New clsMarsUI().DeleteReport(500)

        ' A second destination is added for report 500 so the test can check that every
        ' destination goes, not just one.
        Assert.Equal(0L, Sql("SELECT COUNT(*) FROM DestinationAttr WHERE ReportID = 500"))
    End Sub

    <Fact>
    Public Sub CopiedReportKeepsItsPrinterOnItsPrinterDestinationOnly()
        AddDiskSchedule(Now.AddDays(1))
        Sql("INSERT INTO DestinationAttr (DestinationID, ReportID, PackID, SmartID, DestinationType, DestinationName) VALUES (503, 500, 0, 0, 'Printer', 'Print')")
        Sql("INSERT INTO PrinterAttr (PrinterID, ReportID, PrinterName, Copies, DestinationID) VALUES (504, 500, 'Printer', 1, 503)")
        StartAsMainDoes()

        ' As a package's copy copies each of its reports.
        Dim copy As Integer = New clsMarsReport().CopyReport(500, 0, True)

        ' group_concat gathers the type of each destination that the copy's printer rows point at,
        ' so a printer row attached to a copied Disk destination would give "Printer,Disk" and
        ' fail the assertion.
        Assert.Equal("Printer", Sql("SELECT group_concat(d.DestinationType) FROM PrinterAttr p INNER JOIN DestinationAttr d ON p.DestinationID = d.DestinationID " &
                                    "WHERE p.ReportID = @p0", copy))
    End Sub

    <Fact>
    Public Sub CopiedBurstingReportLinksEachGroupToTheCopyOfItsOwnDestinationAndKeepsItsTableLogins()
        AddDiskSchedule(Now.AddDays(1))
        Sql("INSERT INTO DestinationAttr (DestinationID, ReportID, PackID, SmartID, DestinationType, DestinationName) VALUES (503, 500, 0, 0, 'Disk', 'East')")
        ' The groups stand in another order than their destinations, and one group's destination is gone.
        Sql("INSERT INTO BurstAttr (BurstID, ReportID, DestinationID, GroupValue, GroupColumn) VALUES (505, 500, 503, 'East', 'Region'), " &
            "(506, 500, 502, 'Out', 'Region'), (507, 500, 509, 'West', 'Region')")
        ' A table login row, which the copy must carry over under the copy's report ID.
        Sql("INSERT INTO ReportTable (RptTableID, ReportID, tablename) VALUES (508, 500, 'Orders')")
        StartAsMainDoes()

        Dim copy As Integer = New clsMarsReport().CopyReport(500, 0, True)

        ' The expected 2 are East and Out, each of whose copies must point at a copied destination
        ' named like its group; West's 509 has no destination row, so it adds nothing.
        Assert.Equal(2L, Sql("SELECT COUNT(*) FROM BurstAttr b INNER JOIN DestinationAttr d ON b.DestinationID = d.DestinationID " &
                             "WHERE b.ReportID = @p0 AND d.ReportID = @p0 AND d.DestinationName = b.GroupValue", copy))
        Assert.Equal(1L, Sql("SELECT COUNT(*) FROM ReportTable WHERE ReportID = @p0 AND tablename = 'Orders'", copy))
    End Sub

    <Fact>
    Public Sub PreviewOfAReportThatUsesItsSavedDataSetsNoParameters()
        ' The report file declares a Region string parameter with choices North and South, and
        ' ReportParameter saves South for it.
        File.WriteAllText(report, "Title=Sales" & vbLf & "Parameter=Region;String;North|South" & vbLf)
        AddDiskSchedule(Now.AddDays(1))
        Sql("UPDATE ReportAttr SET UseSavedData = 1 WHERE ReportID = 500")
        Sql("INSERT INTO ReportParameter (ParID, ReportID, ParName, ParValue, ParType, ParNull) VALUES (510, 500, 'Region', 'South', 0, 0)")
        StartAsMainDoes()
        _CreateCrystal()

        Call New clsMarsReport().ViewReport(500)
        ' The preview is closed so that no window stays open after the test; greportItem is read
        ' afterwards.
        Application.OpenForms.OfType(Of frmPreview)().Single().Close()

        ' With UseSavedData set, the saved South must not be applied to the parameter at index 1.
        Assert.Null(greportItem.ParameterFields(1).Value)
    End Sub

    <Fact>
    Public Sub DataItemDialogClosedByItsWindowAddsNoItem()
        StartAsMainDoes()
        WhenShown(Of frmEditDataItem)(Sub(f) f.Close())

        ' Closing through the window rather than with OK must yield Nothing and write no DataItems
        ' row.
        Assert.Null(New frmEditDataItem().AddDataItem())
        Assert.Equal(0L, Sql("SELECT COUNT(*) FROM DataItems"))
    End Sub

    <Fact>
    Public Sub CalendarExplorerListsTheSavedCalendars()
        StartAsMainDoes()
        ' The row is inserted after StartAsMainDoes and before the explorer opens, so the list has
        ' to come from the table as it is at load time.
        Sql("INSERT INTO CalendarAttr (CalendarID, CalendarDate, CalendarName) VALUES (610, @p0, 'Holidays')", Today.ToString("yyyy-MM-dd"))

        Using f As New frmCalendarExplorer
            f.Show()

            Assert.Equal({"Holidays"}, f.lsvList.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        End Using
    End Sub

    <Fact>
    Public Sub HousekeepingRuleClosedWithTheCloseBoxIsNotSaved()
        StartAsMainDoes()
        ' The user's part: a folder typed in, then the window's close box instead of OK.
        WhenShown(Of frmAddHouseKeeper)(Sub(f)
                                            f.txtTempFolder.Text = outDir & "/"
                                            f.Close()
                                        End Sub)
        Dim house As New frmAddHouseKeeper
        ' _AddPath opens the dialog, and the close box replaces OK.
        house._AddPath()

        Assert.Equal(0L, CLng(Sql("SELECT COUNT(*) FROM HouseKeepingPaths")))
    End Sub

    <Fact>
    Public Sub RemoteAdminConnectsToAMountedSystemFolder()
        StartAsMainDoes()
        ' The edition that the licence step would have set for this feature.
        gnEdition = gEdition.ENTERPRISEPRO
        Dim remote As String = Path.Combine(outDir, "server", "briletec")
        Directory.CreateDirectory(remote)
        ' The remote folder qualifies by holding a copy of the database file, crdlive.dat.
        File.Copy(dat, Path.Combine(remote, "crdlive.dat"))
        Try
            ' The expected name is the third slash-separated segment of the remote path.
            Assert.Equal(remote.Split("/"c)(2), New frmRemoteAdmin().ConnectRemote(remote))
            ' outDir holds crdlive.dat only in its subfolder, not at its top, so ConnectRemote
            ' gives an empty string.
            Assert.Equal("", New frmRemoteAdmin().ConnectRemote(outDir))
        Finally
            gnEdition = Nothing
        End Try
    End Sub
End Class
