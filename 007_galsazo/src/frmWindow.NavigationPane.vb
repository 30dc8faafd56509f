Imports ADODB
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports System.Security
Imports galsazo.admin
Imports System.ServiceProcess

Partial Public Class frmWindow
    Inherits System.Windows.Forms.Form

    Private Delegate Sub DeleteDesktopItem_A(ByVal sender As Object, ByVal e As System.EventArgs, ByRef shouldReturn As Boolean)

    Private Sub mnuViewSystem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewSystem.Click
        ' Each branch below fills exactly one of the four slots and blanks the others. x records
        ' which slot holds the query: 0 for single-report queries and 1 for package queries. The
        ' whole array is passed to _RenderReport.
        Dim SQL(0 To 3) As String
        Dim x As Integer
        Dim sMatch As String
        Dim oRpt As frmSmartReport

        If IsNothing(tvSystemFolders.SelectedNode) Then Return

        ' Matching is done on the lowercased node label, so the label must equal one of the four
        ' phrases below, in any casing.
        sMatch = tvSystemFolders.SelectedNode.Text.ToLower

        If sMatch = "packages due" Then
            SQL(0) = ""
            SQL(2) = ""
            SQL(3) = ""

            x = 1

            ' A day-interval DATEDIFF of zero or less from the current date to NextRun selects
            ' active schedules (Status = 1) whose next run is today or already past.
            SQL(1) = "SELECT * FROM PackageAttr INNER JOIN ScheduleAttr ON PackageAttr.PackID = ScheduleAttr.PackID " & _
                "WHERE Status = 1 AND DATEDIFF([d], [CurrentDate], NextRun) <=0"

        ElseIf sMatch = "single schedules due" Then
            SQL(1) = ""
            SQL(2) = ""
            SQL(3) = ""

            x = 0

            SQL(0) = "SELECT * FROM ReportAttr INNER JOIN ScheduleAttr ON ReportAttr.ReportID = ScheduleAttr.ReportID " & _
                "WHERE Status = 1 AND DATEDIFF([d], [CurrentDate],NextRun) <= 0"

        ElseIf sMatch = "todays failed packages" Then
            SQL(0) = ""
            SQL(2) = ""
            SQL(3) = ""

            x = 1

            ' Joins each package to its history rows and its schedule. It keeps history entries
            ' marked unsuccessful whose EntryDate falls on the current day (DATEDIFF = 0).
            SQL(1) = "SELECT * FROM (PackageAttr INNER JOIN ScheduleHistory ON PackageAttr.PackID = ScheduleHistory.PackID) " & _
                "INNER JOIN ScheduleAttr ON PackageAttr.PackID = ScheduleAttr.PackID WHERE Success =0 AND " & _
                "DATEDIFF([d], [CurrentDate],EntryDate) = 0"

        ElseIf sMatch = "todays failed single schedules" Then
            SQL(1) = ""
            SQL(2) = ""
            SQL(3) = ""

            x = 0

            SQL(0) = "SELECT * FROM (ReportAttr INNER JOIN ScheduleHistory ON ReportAttr.ReportID = ScheduleHistory.ReportID) " & _
                "INNER JOIN ScheduleAttr ON ReportAttr.ReportID = ScheduleAttr.ReportID WHERE Success =0 AND " & _
                "DATEDIFF([d], [CurrentDate],EntryDate) = 0"
        Else
            Return
        End If

        ' Fills in the placeholders to suit the connection type. For "DAT", "DATEDIFF([d],
        ' [CurrentDate], NextRun)" becomes "DATEDIFF('d', Now(), NextRun)". Otherwise it becomes
        ' "DATEDIFF(d, GetDate(), NextRun)". Only the slot at index x is rewritten.
        If gConType = "DAT" Then
            SQL(x) = SQL(x).Replace("[CurrentDate]", "Now()").Replace("[d]", "'d'")
        Else
            SQL(x) = SQL(x).Replace("[CurrentDate]", "GetDate()").Replace("[d]", "d")
        End If

        oRpt = New frmSmartReport

        ' The clicked node's text is passed through as the report's title argument.
        oRpt._RenderReport(SQL, tvSystemFolders.SelectedNode.Text, True, "", True)
    End Sub

    Private Sub tvSmartFolders_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles tvSmartFolders.AfterLabelEdit
        Dim oData As clsMarsData
        Dim smartName As String
        Dim SQL As String
        Dim sType As String
        Dim nID As Integer

        smartName = e.Node.Text
        ' The node Tag holds "type:id". Both parts are read before the label checks, so a Tag
        ' without a colon fails here, even for an edit that is later cancelled.
        sType = e.Node.Tag.Split(":")(0).tolower
        nID = e.Node.Tag.Split(":")(1)

        ' Label is Nothing when the edit ends without a change. Cancelling in that case, and for
        ' an empty name, keeps the node's existing text.
        If e.Label Is Nothing Then
            e.CancelEdit = True
            Return
        ElseIf e.Label.Length = 0 Then
            e.CancelEdit = True
            Return
        End If

        oData = New clsMarsData

        ' Names must be unique across the smartfolders table. On a clash the error is reported and
        ' the edit is cancelled, so the tree keeps the old name.
        If clsMarsData.IsDuplicate("smartfolders", "smartname", e.Label, False) = True Then
            _ErrorHandle("A smart folder with that name already exists", -91, "frmWindow.tvFolders_AfterLabelEdit", _
            2019, "", False)
            e.CancelEdit = True
            Exit Sub
        End If

        ' The new label passes through SQLPrepare before being embedded. The row is matched by the
        ' id taken from the Tag.
        SQL = "UPDATE SmartFolders SET SmartName = '" & SQLPrepare(e.Label) & "' " & _
        "WHERE SmartID = " & nID

        Dim result As Boolean

        result = clsMarsData.WriteData(SQL, True, False)

        ' Cancelling on a failed write keeps the node text in line with the value stored in the
        ' database.
        If result = False Then e.CancelEdit = True
    End Sub

    Private Sub exSplitter_ExpandedChanged(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles exSplitter.ExpandedChanged

        ' Stored as 1 or 0 under ExpandSplitter.
        If exSplitter.Expanded = True Then
            oUI.SaveRegistry("ExpandSplitter", 1, False, "")
        Else
            oUI.SaveRegistry("ExpandSplitter", 0, False, "")
        End If

    End Sub

    Private Sub tbNav_SelectedTabChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.TabStripTabChangedEventArgs) Handles tbNav.SelectedTabChanged
        On Error Resume Next

        ' Each tab selects a default node in its own tree and clears the selection in the other
        ' two, so only one tree holds a selection at a time. btnUp is enabled only on the tbcrd
        ' tab. Errors are ignored, so an empty tree or a missing button does not raise.
        Select Case e.NewTab.Name.ToLower
            Case "tbcrd"
                On Error Resume Next
                With tvFolders
                    Dim node As TreeNode

                    node = tvFolders.Nodes(0)

                    ' Selects the first child of the first root node.
                    tvFolders.SelectedNode = node.Nodes(0)

                    tvSmartFolders.SelectedNode = Nothing
                    tvSystemFolders.SelectedNode = Nothing

                    Dim btnUp As ButtonItem = CType(Me.DotNetBarManager1.GetItem("btnUp", True), ButtonItem)

                    btnUp.Enabled = True
                End With
            Case "tbsmartfolders"
                On Error Resume Next
                tvSmartFolders.SelectedNode = tvSmartFolders.Nodes(0)

                tvFolders.SelectedNode = Nothing
                tvSystemFolders.SelectedNode = Nothing

                Dim btnUp As ButtonItem = CType(Me.DotNetBarManager1.GetItem("btnUp", True), ButtonItem)

                btnUp.Enabled = False
            Case "tbsystemfolders"
                On Error Resume Next
                tvSystemFolders.SelectedNode = tvSystemFolders.Nodes(0)

                tvSmartFolders.SelectedNode = Nothing
                tvFolders.SelectedNode = Nothing

                Dim btnUp As ButtonItem = CType(Me.DotNetBarManager1.GetItem("btnUp", True), ButtonItem)

                btnUp.Enabled = False
        End Select
    End Sub

    Private Sub tbNav_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNav.SizeChanged
        If IsLoaded = False Then Return

        oUI.SaveRegistry("NavBar", Me.tbNav.Width, False, "")
    End Sub

    Private Sub frmWindow_ResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Try
            If Me.IsFormLoaded = False Then Return

            ' Saved as a single "width,height" string, e.g. "1024,768". Any failure here is
            ' swallowed.
            oUI.SaveRegistry("frmWindow", CStr(Me.Width) & "," & CStr(Me.Height), False, "")
        Catch : End Try

    End Sub

    Private Sub frmWindow_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.IsFormLoaded = False Then Return

        ' The state is saved as its name: "Maximized", "Normal" or "Minimized".
        Select Case Me.WindowState
            Case FormWindowState.Maximized
                oUI.SaveRegistry("MainWindowState", "Maximized", False, "")
            Case FormWindowState.Normal
                oUI.SaveRegistry("MainWindowState", "Normal", False, "")
            Case FormWindowState.Minimized
                oUI.SaveRegistry("MainWindowState", "Minimized", False, "")
        End Select
    End Sub

    Private Sub mnuPackageRR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPackageRR.Click
        Dim oData As Recordset
        Dim SQL As String
        Dim nID As Integer
        Dim nPackID As Integer = 0

        If Me.lsvWindow.SelectedItems.Count = 0 Then Return

        ' Only the first selected item is used. Its Tag is "type:id", and the part after the colon
        ' is taken as the package id.
        nPackID = lsvWindow.SelectedItems(0).Tag.Split(":")(1)

        ' Only destinations that currently have read receipts switched on are returned, so running
        ' this again finds nothing left to change.
        SQL = "SELECT * FROM DestinationAttr WHERE PackID =" & nPackID & " AND ReadReceipts  = 1"

        oData = clsMarsData.GetData(SQL, CursorTypeEnum.adOpenForwardOnly)

        If oData Is Nothing Then Return

        With oData
            Do Until .EOF = True
                ' For each destination, its log rows are first marked 'Disabled' and then its
                ' ReadReceipts flag is cleared. These are two separate WriteData calls.
                nID = oData("destinationid").Value

                clsMarsData.WriteData("UPDATE ReadReceiptsLog SET RRStatus = 'Disabled' WHERE DestinationID =" & nID, True, False)
                clsMarsData.WriteData("UPDATE DestinationAttr SET ReadReceipts = 0 WHERE DestinationID =" & nID, True, False)

                .MoveNext()
            Loop

            ' The forward-only recordset is read in a single pass and then closed.
            .Close()
        End With


    End Sub

    Private Sub mnuSingleRR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSingleRR.Click
        Dim oData As Recordset
        Dim SQL As String
        Dim nID As Integer
        Dim nReportID As Integer = 0

        If Me.lsvWindow.SelectedItems.Count = 0 Then Return

        ' Same flow as mnuPackageRR_Click, but destinations are matched by report id instead of
        ' package id.
        nReportID = lsvWindow.SelectedItems(0).Tag.Split(":")(1)

        SQL = "SELECT * FROM DestinationAttr WHERE reportID =" & nReportID & " AND ReadReceipts  = 1"

        oData = clsMarsData.GetData(SQL, CursorTypeEnum.adOpenForwardOnly)

        If oData Is Nothing Then Return

        With oData
            Do Until .EOF = True
                nID = oData("destinationid").Value

                clsMarsData.WriteData("UPDATE ReadReceiptsLog SET RRStatus = 'Disabled' WHERE DestinationID =" & nID, True, False)
                clsMarsData.WriteData("UPDATE DestinationAttr SET ReadReceipts = 0 WHERE DestinationID =" & nID, True, False)

                .MoveNext()
            Loop

            .Close()
        End With

    End Sub

    Private Sub tmRefresh_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmRefresh.Elapsed
        On Error Resume Next

        ' Each timer tick asks the UI helper to refresh this window. Any error during the refresh
        ' is ignored.
        oUI.RefreshView(Me)
    End Sub

End Class
