' Loads the explorer window, keeps the list of the chosen tree node, and carries out menu commands
' on the selected list items. Each tree node and list item carries a tag of the form type:id, and
' every handler splits it to choose the kind of item and its ID. Copy and paste share the two-slot
' gClipboard: slot 0 holds the kind and slot 1 the ID. Enable and disable share ToggleSelected,
' which pairs an enabled icon with a disabled one. The rename and delete commands of every menu
' funnel into the single-report handlers.
Imports DevComponents.DotNetBar

''' <summary>
''' The explorer window's own events and the handlers of its context menus: the folder tree and
''' the list it fills, copy/paste, rename, enable/disable, execute, delete and properties of single
''' schedules, packages, packaged reports, automation schedules and folders. The toolbar and
''' shortcut menus reach the same handlers through DotNetBarManager1_ItemClick.
''' </summary>
Partial Public Class frmWindow
    Inherits System.Windows.Forms.Form

#Region "Window and tree"
    Private Sub frmWindow_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        FormatForWinXP(Me)
        ' The search box is the bar definition's "txtSearch" item.
        oTextBoxItem = DotNetBarManager1.GetItem("txtSearch", True)

        ' The tree is built before the view style is applied and before its first node is selected
        ' at the end of Load.
        oUI.BuildTree(tvFolders, False, False)
        oUI.AddSmartFolders(tvSmartFolders, True)
        oUI.AddSystemFolders(tvSystemFolders)

        ' The stored style is compared in lower case, and any value other than the three named
        ' ones, including the LargeIcon default, gives the large-icon view.
        Select Case CStr(oUI.ReadRegistry("WindowViewStyle", "LargeIcon", False, "")).ToLower
            Case "details"
                lsvWindow.View = View.Details
            Case "list"
                lsvWindow.View = View.List
            Case "tile"
                lsvWindow.View = View.Tile
            Case Else
                lsvWindow.View = View.LargeIcon
        End Select

        ' Selecting the first root raises tvFolders_AfterSelect, so the list is filled while the
        ' form is still loading.
        If tvFolders.Nodes.Count > 0 Then tvFolders.SelectedNode = tvFolders.Nodes(0)

        ' Set last, so it becomes True only after the trees and the first listing are in place.
        IsFormLoaded = True
    End Sub

    Private Sub frmWindow_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        SaveColumnData()
    End Sub

    ''' <summary>
    ''' Keeps the width of each list column, by caption, in columns.dat beside the program, where
    ''' clsMarsUI.LoadFolderSettings reads them back for BuildFolderDetails.
    ''' </summary>
    Public Sub SaveColumnData()
        ' In any view other than Details, or with no columns, the method returns before the file
        ' is touched, so widths saved earlier stay as they were.
        If lsvWindow.View <> View.Details Or lsvWindow.Columns.Count = 0 Then Return

        Dim oFolders As New Hashtable
        Dim oFmt As New Runtime.Serialization.Formatters.Binary.BinaryFormatter

        For Each oCol As ColumnHeader In lsvWindow.Columns
            ' Widths are keyed by caption, so two columns with the same caption keep only the
            ' width of the later one.
            oFolders(oCol.Text) = oCol.Width
        Next

        ' FileMode.Create replaces the whole file each time, so only the current columns are kept.
        Using oStream As New IO.FileStream(sAppPath & "columns.dat", IO.FileMode.Create, IO.FileAccess.Write)
            oFmt.Serialize(oStream, oFolders)
        End Using
    End Sub

    ''' <summary>
    ''' A folder or the desktop lists its contents; a package lists its reports.
    ''' </summary>
    Private Sub tvFolders_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvFolders.AfterSelect
        If tvFolders.SelectedNode Is Nothing Then Return

        ' Tags split on the colon, so a tag such as Package:7 gives the kind "package" and the ID
        ' 7.
        Dim sType As String = GetDelimitedWord(tvFolders.SelectedNode.Tag, 1, ":").ToLower
        ' The ID part is converted implicitly to Integer.
        Dim nID As Integer = GetDelimitedWord(tvFolders.SelectedNode.Tag, 2, ":")

        ' Records which tree last filled the list.
        oSelTree = tvFolders

        If sType = "package" Then
            ' A package node lists its reports through OpenPackage. Every other node, folder or
            ' desktop, goes through BuildFolderDetails with its ID.
            oUI.OpenPackage(tvFolders.SelectedNode, lsvWindow)
        Else
            oUI.BuildFolderDetails(nID, Me, "", "", "", "", False, False)
        End If

        ' With no items the upper bound is -1, which leaves gItemList empty. The copy below keeps
        ' a snapshot of the items that were just listed.
        ReDim gItemList(lsvWindow.Items.Count - 1)

        For I As Integer = 0 To lsvWindow.Items.Count - 1
            gItemList(I) = lsvWindow.Items(I)
        Next

        Dim lblStatus As LabelItem = DotNetBarManager1.GetItem("lblStatus", True)

        ' A bar definition without lblStatus only skips the count.
        If lblStatus IsNot Nothing Then lblStatus.Text = lsvWindow.Items.Count & " items"

        IsLoaded = True
    End Sub

    Private Sub tvFolders_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles tvFolders.AfterLabelEdit
        ' Label editing is switched off again at the end of every edit, whether the edit is
        ' accepted or cancelled.
        tvFolders.LabelEdit = False

        ' An empty or unchanged label (Nothing) is cancelled, and the node keeps its old text.
        If e.Label Is Nothing OrElse e.Label.Length = 0 Then
            e.CancelEdit = True
            Return
        End If

        ' Only folder nodes may be renamed, and only by users with Folder Management access. Or
        ' evaluates both sides, so the tag is split even when access is denied.
        If clsMarsSecurity._HasGroupAccess("Folder Management") = False Or e.Node.Tag.Split(":")(0).ToLower <> "folder" Then
            e.CancelEdit = True
            Return
        End If

        Dim oRs As New ADODB.Recordset

        ' A keyset cursor with optimistic locking lets the row be changed in place and saved with
        ' Update.
        oRs.Open(clsMarsData.MakeCommand("SELECT * FROM Folders WHERE FolderID = ?", CInt(e.Node.Tag.Split(":")(1))), , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If oRs.EOF = False Then
            oRs("FolderName").Value = e.Label
            oRs.Update()
            ' At this point e.Node.Text still holds the name before the edit, so the audit entry
            ' names the folder as it was.
            clsMarsAudit._LogAudit(e.Node.Text, clsMarsAudit.ScheduleType.FOLDER, clsMarsAudit.AuditAction.RENAME)
        End If

        oRs.Close()
    End Sub

    Private Sub tvFolders_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvFolders.MouseUp
        If e.Button <> MouseButtons.Right Then Return

        Dim oNode As TreeNode = tvFolders.GetNodeAt(e.X, e.Y)

        If oNode Is Nothing Then Return

        ' The node under the pointer is selected first, so its listing is refreshed and the menu
        ' commands act on that node. Only folder nodes get the mnuTree menu.
        tvFolders.SelectedNode = oNode

        If GetDelimitedWord(oNode.Tag, 1, ":").ToLower = "folder" Then oUI.PopUpMenu(DotNetBarManager1, "mnuTree")
    End Sub

    ''' <summary>
    ''' Shows the shortcut menu of the kind of item under the mouse, or the desktop's menu, with
    ''' its enabled item checked from the item's icon.
    ''' </summary>
    Private Sub lsvWindow_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvWindow.MouseUp
        If e.Button <> MouseButtons.Right Then Return

        ' The hit test uses the mouse event's client coordinates, so no conversion is needed.
        Dim oItem As ListViewItem = lsvWindow.GetItemAt(e.X, e.Y)

        If oItem Is Nothing Then
            ' A right-click on empty space shows the desktop menu.
            oUI.PopUpMenu(DotNetBarManager1, "mnuDesktop")
            Return
        End If

        Select Case GetDelimitedWord(oItem.Tag, 1, ":").ToLower
            Case "report"
                ' Image indexes 1, 7 and 11 are the report icons of the enabled state, so the
                ' menu's status item is checked when the item shows one of them.
                SetChecked("mStatus", Array.IndexOf(New Integer() {1, 7, 11}, oItem.ImageIndex) > -1)
                oUI.PopUpMenu(DotNetBarManager1, "mnuSingle")
            Case "package"
                ' Packages show 2 or 13 when enabled; packaged reports show 1, automation
                ' schedules 5 and events 9.
                SetChecked("mPackStatus", oItem.ImageIndex = 2 Or oItem.ImageIndex = 13)
                oUI.PopUpMenu(DotNetBarManager1, "mnuPackage")
            Case "packed report"
                SetChecked("mPackedStatus", oItem.ImageIndex = 1)
                oUI.PopUpMenu(DotNetBarManager1, "mnuPacked")
            Case "automation"
                SetChecked("mAutoStatus", oItem.ImageIndex = 5)
                oUI.PopUpMenu(DotNetBarManager1, "mnuAuto")
            Case "event"
                SetChecked("mEventStatus", oItem.ImageIndex = 9)
                oUI.PopUpMenu(DotNetBarManager1, "mnuEvent")
            Case "folder"
                oUI.PopUpMenu(DotNetBarManager1, "mnuFolder")
        End Select
    End Sub

    Private Sub SetChecked(ByVal sName As String, ByVal bChecked As Boolean)
        Dim oItem As ButtonItem = DotNetBarManager1.GetItem(sName, True)

        ' A menu item missing from the bar definition is ignored.
        If oItem IsNot Nothing Then oItem.Checked = bChecked
    End Sub

    ''' <summary>
    ''' Design and Properties on the main window's dock pane act on one selected schedule.
    ''' </summary>
    Private Sub lsvWindow_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvWindow.SelectedIndexChanged
        Dim bOne As Boolean = False

        If lsvWindow.SelectedItems.Count = 1 Then
            ' Folders do not count, so the buttons light up only for exactly one selected
            ' schedule.
            bOne = (GetDelimitedWord(lsvWindow.SelectedItems(0).Tag, 1, ":").ToLower <> "folder")
        End If

        ' The main window or its dock pane may not exist yet, in which case the buttons are left
        ' alone.
        If oMain IsNot Nothing AndAlso oMain.dock IsNot Nothing Then
            oMain.dock.btnDesign.Enabled = bOne
            oMain.dock.btnProperties.Enabled = bOne
        End If
    End Sub

    Private Sub mnuSingleReport_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSingleReport.Popup
        If lsvWindow.SelectedItems.Count = 0 Then Return

        ' The check mark is worked out from the first selected item's icon, in the same way as
        ' lsvWindow_MouseUp.
        mnuReportDisable.Checked = Array.IndexOf(New Integer() {1, 7, 11}, lsvWindow.SelectedItems(0).ImageIndex) > -1
        ' Paste is offered only when the clipboard's kind slot holds "Report", as written by
        ' CopyToClipboard.
        mnuReportPaste.Enabled = (gClipboard(0) = "Report")
    End Sub

    Private Sub mnuPackage_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPackage.Popup
        If lsvWindow.SelectedItems.Count = 0 Then Return

        mnuPackageDisable.Checked = (lsvWindow.SelectedItems(0).ImageIndex = 2 Or lsvWindow.SelectedItems(0).ImageIndex = 13)
        mnuPackagePaste.Enabled = (gClipboard(0) = "Package")
    End Sub

    Private Sub mnuSingleSchedule_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSingleSchedule.Click
        ' Without the Create/Edit Schedules right the wizard simply does not open, and no message
        ' is shown.
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Return

        Dim oSchedule As New frmSingleScheduleWizard

        oSchedule.ShowDialog()
    End Sub

    Private Sub mnuPackagedSchedule_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPackagedSchedule.Click
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Return

        Dim oSchedule As New frmPackWizard

        oSchedule.ShowDialog()
    End Sub
#End Region

#Region "Shared steps"
    Private Function SelectedID() As Integer
        ' The ID is always read from the first selected item, so callers check that something is
        ' selected before calling.
        Return GetDelimitedWord(lsvWindow.SelectedItems(0).Tag, 2, ":")
    End Function

    ''' <summary>
    ''' The folder the selected tree node stands for, or one the user picks when it is not a
    ''' folder; -1 when the pick is cancelled.
    ''' </summary>
    Private Function TargetFolder() As Integer
        ' A folder node chosen in the tree is used directly, without asking the user.
        If tvFolders.SelectedNode IsNot Nothing AndAlso GetDelimitedWord(tvFolders.SelectedNode.Tag, 1, ":").ToLower = "folder" Then
            Return GetDelimitedWord(tvFolders.SelectedNode.Tag, 2, ":")
        End If

        Dim oFolder As New frmFolders
        Dim arrPath() As String = oFolder.GetFolder("Please select the folder")

        If arrPath Is Nothing Then Return -1

        ' The folder dialog returns its pick as an array whose second element is the folder ID,
        ' converted to Integer here.
        Return arrPath(1)
    End Function

    ''' <summary>
    ''' Flips the Status of a ScheduleAttr row (or of a PackagedReportAttr row) from the state the
    ''' item shows, records the date and returns the new status.
    ''' </summary>
    Private Function ToggleStatus(ByVal sTable As String, ByVal sIDColumn As String, ByVal nID As Integer, ByVal bEnabled As Boolean) As Integer
        Dim oRs As New ADODB.Recordset
        ' An item that shows as enabled gets status 0 and one that shows as disabled gets 1, so
        ' the stored status is always the opposite of what the icon showed.
        Dim nStatus As Integer = IIf(bEnabled, 0, 1)

        ' The table and column names come from the calling code as fixed text, while the ID goes
        ' in as a command parameter.
        oRs.Open(clsMarsData.MakeCommand("SELECT * FROM " & sTable & " WHERE " & sIDColumn & " = ?", nID), , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If oRs.EOF = False Then
            oRs("Status").Value = nStatus
            ' DisabledDate is stamped on both enabling and disabling.
            oRs("DisabledDate").Value = Date.Now
            oRs.Update()
        End If

        oRs.Close()

        For Each lsvSub As ListViewItem.ListViewSubItem In lsvWindow.SelectedItems(0).SubItems
            ' Enabled items are painted navy and disabled ones gray across every subitem.
            lsvSub.ForeColor = IIf(nStatus = 1, Color.Navy, Color.Gray)
        Next

        Return nStatus
    End Function

    ''' <summary>
    ''' Flips the Status of the selected schedule (its ScheduleAttr row by sIDColumn), shows the
    ''' icon of the new state and logs the change.
    ''' </summary>
    Private Sub ToggleSelected(ByVal sIDColumn As String, ByVal bEnabled As Boolean, ByVal nOnImage As Integer, ByVal nOffImage As Integer, ByVal nType As clsMarsAudit.ScheduleType)
        Dim oItem As ListViewItem = lsvWindow.SelectedItems(0)

        ' A return of 1 means the schedule is now enabled, so it gets the enabled icon and an
        ' ENABLE audit entry.
        If ToggleStatus("ScheduleAttr", sIDColumn, SelectedID(), bEnabled) = 1 Then
            oItem.ImageIndex = nOnImage
            clsMarsAudit._LogAudit(oItem.Text, nType, clsMarsAudit.AuditAction.ENABLE)
        Else
            oItem.ImageIndex = nOffImage
            clsMarsAudit._LogAudit(oItem.Text, nType, clsMarsAudit.AuditAction.DISABLE)
        End If
    End Sub

    ''' <summary>
    ''' Runs the selected schedule through oRun with the busy status shown, and logs the run.
    ''' </summary>
    Private Sub ExecuteSelected(ByVal oRun As MethodInvoker, ByVal nType As clsMarsAudit.ScheduleType)
        ' The run is synchronous on the window's thread, and the busy status covers its whole
        ' length.
        AppStatus(True)

        oRun()

        AppStatus(False)

        ' The audit entry is written after the run returns.
        clsMarsAudit._LogAudit(lsvWindow.SelectedItems(0).Text, nType, clsMarsAudit.AuditAction.EXECUTE)
    End Sub

    ''' <summary>
    ''' Properties open for one selected item, to users who may edit schedules.
    ''' </summary>
    Private Function CanEditSelected() As Boolean
        ' AndAlso skips the access check when nothing is selected.
        Return lsvWindow.SelectedItems.Count > 0 AndAlso clsMarsSecurity._HasGroupAccess("Create/Edit Schedules")
    End Function

    Private Sub CopyToClipboard(ByVal sType As String, ByVal sPasteItem As String)
        If lsvWindow.SelectedItems.Count = 0 Then Return

        gClipboard(0) = sType
        ' Only the first selected item is copied.
        gClipboard(1) = SelectedID()

        ' Paste is switched on in both the item's own menu and the desktop menu, so the copy can
        ' be pasted from either.
        For Each sName As String In New String() {sPasteItem, "mDesktopPaste"}
            Dim btn As ButtonItem = DotNetBarManager1.GetItem(sName, True)

            If btn IsNot Nothing Then btn.Enabled = True
        Next
    End Sub

    ''' <summary>
    ''' Deletes the selected items after the user agrees, each through its own delete step, and
    ''' refreshes the view. shouldReturn tells the caller that the command was handled (done or
    ''' declined); it is False when nothing was selected.
    ''' </summary>
    Private Sub DeleteDesktopItem(ByVal sender As Object, ByVal e As System.EventArgs, ByRef shouldReturn As Boolean)
        If lsvWindow.SelectedItems.Count = 0 Then
            shouldReturn = False
            Return
        End If

        ' From here on the command counts as handled, even if the user answers No.
        shouldReturn = True

        Dim sPrompt As String

        If lsvWindow.SelectedItems.Count = 1 Then
            sPrompt = "Delete '" & lsvWindow.SelectedItems(0).Text & "'?"
        Else
            sPrompt = "Delete the " & lsvWindow.SelectedItems.Count & " selected items?"
        End If

        If MessageBox.Show(sPrompt, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Return

        Dim nPackID As Integer = 0

        ' A packaged report is deleted together with the ID of the package open in the tree. When
        ' no package is open that ID is 0.
        If tvFolders.SelectedNode IsNot Nothing AndAlso GetDelimitedWord(tvFolders.SelectedNode.Tag, 1, ":").ToLower = "package" Then
            nPackID = GetDelimitedWord(tvFolders.SelectedNode.Tag, 2, ":")
        End If

        ' Each item is deleted by the routine for its kind, and items of any other kind are passed
        ' over.
        For Each oItem As ListViewItem In lsvWindow.SelectedItems
            Dim nID As Integer = GetDelimitedWord(oItem.Tag, 2, ":")

            Select Case GetDelimitedWord(oItem.Tag, 1, ":").ToLower
                Case "report"
                    oUI.DeleteReport(nID)
                Case "packed report"
                    oUI.DeleteReport(nID, nPackID)
                Case "package"
                    oUI.DeletePackage(nID)
                Case "automation"
                    oUI.DeleteAutoSchedule(nID)
                Case "event"
                    oUI.DeleteEvent(nID)
                Case "folder"
                    ' A user without Folder Management access keeps the folders, but the other
                    ' selected items are still deleted.
                    If clsMarsSecurity._HasGroupAccess("Folder Management") = True Then oUI.DeleteFolder(nID)
            End Select
        Next

        ' The view is refreshed once, after the whole selection has been processed.
        oUI.RefreshView(Me)
    End Sub
#End Region

#Region "Single schedules"
    Private Sub mnuReportCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReportCopy.Click
        CopyToClipboard("Report", "mPaste")
    End Sub

    Private Sub mnuReportPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReportPaste.Click
        ' Guards against pasting a kind other than a report, since this menu item may be enabled
        ' by another copy.
        If gClipboard(0) <> "Report" Then Return

        Dim nFolder As Integer = TargetFolder()

        ' -1 from TargetFolder means the folder pick was cancelled.
        If nFolder < 0 Then Return

        Dim oRpt As New clsMarsReport

        ' The view is refreshed only when CopyReport returns a positive value.
        If oRpt.CopyReport(CInt(gClipboard(1)), nFolder) > 0 Then oUI.RefreshView(Me)
    End Sub

    Private Sub mnuReportRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReportRename.Click
        If lsvWindow.SelectedItems.Count = 0 Then Return

        ' Starts in-place editing of the first selected item's label.
        lsvWindow.SelectedItems(0).BeginEdit()
    End Sub

    Private Sub mnuReportDisable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReportDisable.Click
        If lsvWindow.SelectedItems.Count = 0 Then Return

        Dim oItem As ListViewItem = lsvWindow.SelectedItems(0)
        ' An enabled icon's position in {1, 7, 11} matches its disabled partner's position in {3,
        ' 8, 12}. For icon 7, nEnabled is 1 and nDisabled is -1.
        Dim nEnabled As Integer = Array.IndexOf(New Integer() {1, 7, 11}, oItem.ImageIndex)
        Dim nDisabled As Integer = Array.IndexOf(New Integer() {3, 8, 12}, oItem.ImageIndex)

        ' For icon 7 the off image is {3,8,12}(1) = 8, and since the item was enabled the new
        ' status is 0, so it shows 8. For icon 8 the on image is {1,7,11}(1) = 7. Math.Max turns
        ' the -1 of the unused lookup into a harmless index 0.
        ToggleSelected("ReportID", nEnabled > -1, New Integer() {1, 7, 11}(Math.Max(nDisabled, 0)), New Integer() {3, 8, 12}(Math.Max(nEnabled, 0)), clsMarsAudit.ScheduleType.SINGLES)
    End Sub

    ''' <summary>
    ''' Also serves MenuItem7.
    ''' </summary>
    Private Sub mnuReportSingle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReportSingle.Click, MenuItem7.Click
        If lsvWindow.SelectedItems.Count = 0 Then Return

        Dim oThread As New clsMarsThreading

        oThread.xReportID = SelectedID()
        oThread.PreviewReport()
    End Sub

    Private Sub mnuSingleExecute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSingleExecute.Click
        If lsvWindow.SelectedItems.Count = 0 Then Return

        Dim oThread As New clsMarsThreading
        Dim nID As Integer = SelectedID()

        oThread.xReportID = nID

        ' A dynamic schedule is tested first, then bursting, and only a schedule that is neither
        ' runs as a plain single schedule.
        If clsMarsData.IsScheduleDynamic(nID, "Report") Then
            ExecuteSelected(AddressOf oThread.DynamicScheduleThread, clsMarsAudit.ScheduleType.SINGLES)
        ElseIf clsMarsData.IsScheduleBursting(nID) Then
            ExecuteSelected(AddressOf oThread.BurstingScheduleThread, clsMarsAudit.ScheduleType.SINGLES)
        Else
            ExecuteSelected(AddressOf oThread.SingleScheduleThread, clsMarsAudit.ScheduleType.SINGLES)
        End If
    End Sub

    Private Sub mnuReportDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReportDelete.Click
        Dim bHandled As Boolean = True

        DeleteDesktopItem(sender, e, bHandled)
    End Sub

    Private Sub mnuReportProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuReportProperties.Click
        If CanEditSelected() = False Then Return

        Dim oRpt As New frmSingleProp

        ' Opens the properties form for the selected report's ID.
        oRpt.EditSchedule(SelectedID())
    End Sub
#End Region

#Region "Packages and packaged reports"
    ''' <summary>
    ''' Adds report files to the selected package (or to the package that is open), each after
    ''' the package's last report.
    ''' </summary>
    Private Sub mnuPackageAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPackageAdd.Click
        Dim nPackID As Integer

        ' A package selected in the list takes precedence over a package open in the tree. Without
        ' either, nothing happens.
        If lsvWindow.SelectedItems.Count > 0 AndAlso GetDelimitedWord(lsvWindow.SelectedItems(0).Tag, 1, ":").ToLower = "package" Then
            nPackID = SelectedID()
        ElseIf tvFolders.SelectedNode IsNot Nothing AndAlso GetDelimitedWord(tvFolders.SelectedNode.Tag, 1, ":").ToLower = "package" Then
            nPackID = GetDelimitedWord(tvFolders.SelectedNode.Tag, 2, ":")
        Else
            Return
        End If

        Dim ofd As New OpenFileDialog

        ofd.Filter = "Crystal Reports|*.rpt"
        ofd.Multiselect = True

        If ofd.ShowDialog() <> DialogResult.OK Then Return

        For Each sFile As String In ofd.FileNames
            Dim nNext As Integer = 1
            ' The highest order number is read again for each file. Once AddReport has stored a
            ' report, the next file follows it: with a maximum of 3 the files get 4, then 5.
            Dim oRs As ADODB.Recordset = clsMarsData.GetDataWith("SELECT MAX(PackOrderID) FROM ReportAttr WHERE PackID = ?", nPackID)

            If oRs IsNot Nothing Then
                ' MAX over a package with no reports is NULL, which IsNull turns into 0, so the
                ' first report gets 1.
                If oRs.EOF = False Then nNext = CInt(IsNull(oRs(0).Value, 0)) + 1

                oRs.Close()
            End If

            Dim oRpt As New frmPackedReport

            oRpt.AddReport(nNext, sFile, nPackID)
        Next

        oUI.RefreshView(Me)
    End Sub

    Private Sub mnuPackageDisable_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPackageDisable.Click
        If lsvWindow.SelectedItems.Count = 0 Then Return

        Dim oItem As ListViewItem = lsvWindow.SelectedItems(0)
        ' Icons 13 and 14 mark the dynamic kind of package, and 2 and 4 the plain kind. For icon
        ' 14 the on image is 13 and the off image 14, so a disabled dynamic package becomes 13.
        Dim bDynamic As Boolean = (oItem.ImageIndex = 13 Or oItem.ImageIndex = 14)

        ToggleSelected("PackID", oItem.ImageIndex = 2 Or oItem.ImageIndex = 13, IIf(bDynamic, 13, 2), IIf(bDynamic, 14, 4), clsMarsAudit.ScheduleType.PACKAGE)
    End Sub

    Private Sub mnuPackageOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPackageOpen.Click
        If lsvWindow.SelectedItems.Count = 0 Then Return

        ' The package's node is found in the tree by its tag, searching from the first root.
        oUI.FindNode("Package:" & SelectedID(), tvFolders, tvFolders.Nodes(0))
    End Sub

    Private Sub mnuPackageExecute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPackageExecute.Click
        If lsvWindow.SelectedItems.Count = 0 Then Return

        Dim oThread As New clsMarsThreading

        oThread.xPackID = SelectedID()
        ' Runs the selected package through ExecuteSelected, so the busy status and audit entry
        ' match the other schedule kinds.
        ExecuteSelected(AddressOf oThread.PackageScheduleThread, clsMarsAudit.ScheduleType.PACKAGE)
    End Sub

    Private Sub mnuPackageProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPackageProperties.Click
        If CanEditSelected() = False Then Return

        Dim oPack As New frmPackageProp

        oPack.EditPackage(SelectedID())
    End Sub

    Private Sub MenuItem13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        If lsvWindow.SelectedItems.Count = 0 Then Return

        Dim oRpt As New frmPackedReport

        ' Opens the packaged-report form for the selected item's ID.
        oRpt.EditReport(SelectedID())
    End Sub
#End Region

#Region "Folders"
    Private Sub mnuFolderOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFolderOpen.Click
        If lsvWindow.SelectedItems.Count = 0 Then Return

        ' The folder item's full tag is the key for finding its tree node.
        oUI.FindNode(lsvWindow.SelectedItems(0).Tag, tvFolders, tvFolders.Nodes(0))
    End Sub

    Private Sub mnuFolderMove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFolderMove.Click
        If lsvWindow.SelectedItems.Count = 0 Then Return

        ' The view is refreshed only when MoveFolder returns True.
        If oUI.MoveFolder(SelectedID()) = True Then oUI.RefreshView(Me)
    End Sub
#End Region

#Region "Automation schedules"
    Private Sub mnuAutoCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAutoCopy.Click
        CopyToClipboard("Automation", "mAutoPaste")
    End Sub

    ''' <summary>
    ''' Copies the automation schedule in the clipboard, with its schedule and tasks, into the
    ''' selected folder under the name the user gives.
    ''' </summary>
    Private Sub mnuAutoPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAutoPaste.Click
        If gClipboard(0) <> "Automation" Then Return

        Dim nAutoID As Integer = gClipboard(1)
        ' The target folder is settled before anything is read, so a cancelled pick changes
        ' nothing.
        Dim nFolder As Integer = TargetFolder()
        Dim sName As String = ""

        If nFolder < 0 Then Return

        Dim oRs As ADODB.Recordset = clsMarsData.GetDataWith("SELECT AutoName FROM AutomationAttr WHERE AutoID = ?", nAutoID)

        If oRs Is Nothing Then Return

        ' With no matching row the suggested name falls back to "Copy of " and nothing more.
        If oRs.EOF = False Then sName = oRs(0).Value

        oRs.Close()

        sName = InputBox("Please enter the name of the copied schedule", Application.ProductName, "Copy of " & sName)

        ' A cancelled InputBox returns an empty string, which ends the paste.
        If sName.Length = 0 Then Return

        ' CopyRow takes its WHERE clause as SQL text, so the (Integer) IDs are written into it.
        Dim nNewAuto As Integer = clsMarsData.DataItem.CopyRow("AutomationAttr", nAutoID, " WHERE AutoID =" & nAutoID, "AutoID", "AutoName", sName, 0, 0, 0, 0, 0, 0, "", nFolder)

        ' A new ID of 0 means the schedule row was not copied, so its schedule and tasks are not
        ' copied either.
        If nNewAuto = 0 Then Return

        ' The original's schedule ID is read before any schedule row is copied. Its tasks are
        ' found through this ID.
        Dim nOldSchedule As Integer = clsMarsScheduler.GetScheduleID(0, 0, nAutoID)
        ' The schedule row is copied and linked to the new automation ID. The task copies below
        ' need the new schedule ID it returns, so it must come first.
        Dim nNewSchedule As Integer = clsMarsData.DataItem.CopyRow("ScheduleAttr", 0, " WHERE AutoID =" & nAutoID, "ScheduleID", "", "", 0, 0, nNewAuto)

        oRs = clsMarsData.GetDataWith("SELECT TaskID FROM Tasks WHERE ScheduleID = ?", nOldSchedule)

        If oRs IsNot Nothing Then
            Do While oRs.EOF = False
                ' Each task of the original schedule is copied and attached to the new schedule.
                clsMarsData.DataItem.CopyRow("Tasks", 0, " WHERE TaskID =" & oRs(0).Value, "TaskID", "", "", 0, 0, 0, 0, nNewSchedule)
                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        ' The audit records a CREATE under the name the user gave.
        clsMarsAudit._LogAudit(sName, clsMarsAudit.ScheduleType.AUTOMATION, clsMarsAudit.AuditAction.CREATE)

        oUI.RefreshView(Me)
    End Sub

    Private Sub mnuAutoStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAutoStatus.Click
        If lsvWindow.SelectedItems.Count = 0 Then Return

        ' Automation schedules have a single icon pair: 5 when enabled and 6 when disabled.
        ToggleSelected("AutoID", lsvWindow.SelectedItems(0).ImageIndex = 5, 5, 6, clsMarsAudit.ScheduleType.AUTOMATION)
    End Sub

    Private Sub mnuAutoExecute_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAutoExecute.Click
        If lsvWindow.SelectedItems.Count = 0 Then Return

        Dim oThread As New clsMarsThreading

        oThread.xAutoID = SelectedID()
        ' Runs the selected automation schedule through ExecuteSelected, like the other kinds.
        ExecuteSelected(AddressOf oThread.AutoScheduleThread, clsMarsAudit.ScheduleType.AUTOMATION)
    End Sub

    Private Sub mnuAutoProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAutoProperties.Click
        If CanEditSelected() = False Then Return

        Dim oAuto As New frmAutoProp

        ' Properties open only when CanEditSelected allows it.
        oAuto.EditSchedule(SelectedID())
    End Sub
#End Region
#Region "Same steps under the other menus' names"
    Private Sub mnuPackageRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPackageRename.Click
        ' Every kind of item is renamed the same way, by editing the list label.
        mnuReportRename_Click(sender, e)
    End Sub

    Private Sub mnuFolderRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFolderRename.Click
        mnuReportRename_Click(sender, e)
    End Sub

    Private Sub mnuAutoRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAutoRename.Click
        mnuReportRename_Click(sender, e)
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' MenuItem5 also starts a rename.
        mnuReportRename_Click(sender, e)
    End Sub

    Private Sub mnuPackageDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPackageDelete.Click
        ' Every delete command goes through DeleteDesktopItem, which acts on the whole selection
        ' whatever its kinds.
        mnuReportDelete_Click(sender, e)
    End Sub

    Private Sub mnuFolderDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFolderDelete.Click
        mnuReportDelete_Click(sender, e)
    End Sub

    Private Sub mnuAutoDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuAutoDelete.Click
        mnuReportDelete_Click(sender, e)
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        ' MenuItem9 is another delete command.
        mnuReportDelete_Click(sender, e)
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' MenuItem1 adds report files to a package, as mnuPackageAdd does.
        mnuPackageAdd_Click(sender, e)
    End Sub
#End Region
End Class
