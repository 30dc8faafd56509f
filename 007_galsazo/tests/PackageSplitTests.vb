' Turns the disk schedule fixture into package 520, holding one report whose stored title is
' "1:Sales: East", and opens the editor. It selects the Daily folder and then the package, and
' runs Split Package. It expects the report to keep "Sales: East", so only the text up to the
' first colon is dropped.
Imports System.Windows.Forms
Imports galsazo
Imports Xunit

Partial Public Class GalsazoTests
    ' Split Package on a package whose report title holds a colon after its order prefix: the
    ' single schedule keeps the whole title.
    <Fact>
    Public Sub SplittingAPackageKeepsTheWholeReportTitle()
        StartAsMainDoes()
        AddDiskSchedule(Now.AddDays(1))
        Sql("INSERT INTO PackageAttr (PackID, PackageName, Parent, Owner, Retry, CheckBlank, FailOnOne) VALUES (520, 'Regions', 1, 'BRILETECAdmin', 0, 0, 0)")
        Sql("INSERT INTO PackagedReportAttr (AttrID, PackID, ReportID, Status, OutputFormat, CustomExt, AppendDateTime, DateTimeFormat, CustomName) " &
            "VALUES (521, 520, 500, 1, 'Acrobat Format (*.pdf)', '', 0, '', '')")
        ' The title has two colons, so an implementation that cuts at the last colon would leave "
        ' East".
        Sql("UPDATE ReportAttr SET PackID = 520, Parent = 0, ReportTitle = '1:Sales: East'")
        Sql("UPDATE ScheduleAttr SET ReportID = 0, PackID = 520")
        Sql("UPDATE DestinationAttr SET ReportID = 0, PackID = 520")
        AddAdminOfAnInstalledSystem()
        ShowEditor()
        Try
            Dim oWin As frmWindow = oWindow(0)
            oWin.tvFolders.SelectedNode = oWin.tvFolders.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Daily")
            ' The folder selection is pumped first, so the list view is filled before "Regions" is
            ' searched for in it.
            Pump()
            oWin.lsvWindow.Items.Cast(Of ListViewItem).First(Function(n) n.Text = "Regions").Selected = True

            oWin.mnuSplitPackage.PerformClick()

            ' The assertion sits inside Try, so the main window is closed and disposed whether it
            ' passes or fails.
            Assert.Equal("Sales: East", CStr(Sql("SELECT ReportTitle FROM ReportAttr WHERE ReportID = 500")))
        Finally
            oMain.Close()
            oMain.Dispose()
        End Try
    End Sub
End Class
