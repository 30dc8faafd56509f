Imports Microsoft.Win32
Imports System.Math
Partial Public Class frmWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every toolbar or menu click passes through two dispatches in turn. The first matches the
    ''' item's display text and the second matches its Name, so an item whose text and name both
    ''' match runs two actions. Any exception thrown by a branch is swallowed by the outer Try, and
    ''' control still reaches the final status-bar reset. Branches that use Exit Sub skip both the
    ''' name-based dispatch and that reset.
    ''' </summary>
    Private Sub DotNetBarManager1_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DotNetBarManager1.ItemClick
        Try
            Dim oData As New clsMarsData
            ' oMulti is shared form-level state, and it is cleared on every click before either
            ' dispatch runs.
            oMulti = False

            Dim sPath As String

            Dim oItem As DevComponents.DotNetBar.BaseItem
            Dim oRes As DialogResult
            Dim oParent As TreeNode, oChild As TreeNode
            Dim nFolder As Integer

            ' With no folder selected, sPath falls back to "Desktop". Otherwise it takes the
            ' node's Tag, which has the form Type:id (for example "Folder:12").
            If tvFolders.SelectedNode Is Nothing Then
                sPath = "Desktop"
            Else
                sPath = tvFolders.SelectedNode.Tag
            End If

            ' Smart-folder branches below read oSelTree. Defaulting it to the folder tree keeps
            ' them from dereferencing Nothing when no tree has been chosen yet.
            If oSelTree Is Nothing Then oSelTree = tvFolders

            oItem = sender

            ' The text is lower-cased and its accelerator ampersands are removed before matching,
            ' so "&New Schedule" and "New Schedule" both match "new schedule".
            Select Case oItem.Text.ToLower.Replace("&", "")
                Case "custom calendar"
                    ' Each feature below is guarded by a group-access check on its own right name.
                    ' A failed check leaves the Select without doing anything further in that
                    ' branch.
                    If clsMarsSecurity._HasGroupAccess("Custom Calendar") = True Then
                        Dim oCalendar As New frmCalendarExplorer

                        oCalendar.MdiParent = oMain
                        oCalendar.Show()
                    End If
                Case "folder up"
                    ' Moving up a folder is allowed only on the first navigation tab and only with
                    ' a node selected.
                    If tvFolders.SelectedNode Is Nothing Then Exit Sub
                    If tbNav.SelectedTabIndex <> 0 Then Exit Sub

                    oParent = tvFolders.SelectedNode
                    oChild = oParent.Parent

                    ' A root node has no Parent, so at the top of the tree the selection simply
                    ' stays where it is.
                    If oChild IsNot Nothing Then
                        tvFolders.SelectedNode = oChild
                    End If
                Case "cancel search"
                    ' Clearing the search box text cancels the search.
                    oTextBoxItem.ControlText = String.Empty
                Case "new schedule"
                    If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = True Then
                        Dim oSchedule As New frmSingleScheduleWizard
                        ' Unlike the "single report schedule" item, this wizard is shown with the
                        ' main form as its owner.
                        oSchedule.ShowDialog(oMain)
                    End If
                Case "smart folder"
                    If clsMarsSecurity._HasGroupAccess("Smart Folder Mngmnt") = True Then
                        Dim oSmart As New frmSmartFolders

                        oSmart.ShowDialog(oMain)
                    End If
                Case "new folder", "folder"
                    Dim sShortPath As String

                    ' With no node selected, reading Tag throws. The fallback "xfolder" matches
                    ' none of the types tested next, so the user is sent to the parent-folder
                    ' picker instead.
                    Try
                        sShortPath = tvFolders.SelectedNode.Tag.Split(":")(0)
                    Catch
                        sShortPath = "xfolder"
                    End Try

                    ' When the selected node is already a folder or the desktop, its own id
                    ' becomes the parent of the new folder, and no dialog is shown.
                    If sShortPath.ToLower = "folder" Or sShortPath.ToLower = "new folder" Or sShortPath.ToLower = "desktop" Then
                        ' The second colon-delimited field of the tag is the folder id. This
                        ' matches the "Folder:" & nFolder form used to reselect the node after
                        ' creation.
                        nFolder = GetDelimitedWord(tvFolders.SelectedNode.Tag, 2, ":")
                        sPath = tvFolders.SelectedNode.Text
                    Else
                        Dim oForm As New frmFolders
                        Dim sFolder() As String

                        ' Allowing the desktop in the picker lets a folder be created at the top
                        ' level.
                        oForm.SelectDeskTop = True

                        ' GetFolder returns the chosen path in element 0 and its folder id in
                        ' element 1. It returns Nothing when the dialog is dismissed, and that
                        ' aborts the command.
                        sFolder = oForm.GetFolder("Please select the parent folder")

                        If sFolder Is Nothing Then Exit Sub

                        nFolder = sFolder(1)
                        sPath = sFolder(0)

                        If sPath.Length = 0 Then Exit Sub

                        ' Only the last backslash-separated segment is kept. For example,
                        ' "Desktop\Sales\Monthly" becomes "Monthly".
                        sPath = sPath.Split("\")(sPath.Split("\").GetUpperBound(0))

                    End If

                    ' The folder is created under nFolder. The whole view is then rebuilt, and the
                    ' parent is located again by its "Folder:<id>" tag so the user sees the new
                    ' child.
                    oUI.NewFolder(nFolder)

                    oUI.RefreshView(Me)
                    oUI.FindNode("Folder:" & nFolder, tvFolders, tvFolders.Nodes(0))
                Case "delete"
                    ' bCancel starts True and is handed to DeleteDesktopItem. If it is still True
                    ' afterwards, the handler leaves at once, which skips the name dispatch and
                    ' the status reset.
                    Dim bCancel As Boolean = True

                    DeleteDesktopItem(sender, e, bCancel)

                    If bCancel = True Then Exit Sub
                Case "options"
                    If clsMarsSecurity._HasGroupAccess("Options") = True Then
                        Dim oOptions As New frmOptions

                        oOptions.ShowDialog()
                    End If
                Case "system monitor"
                    If clsMarsSecurity._HasGroupAccess("System Monitor") = True Then
                        Dim oMonitor As New frmSystemMonitor

                        oMonitor.Show()
                    End If
                Case "preview"
                    Dim nID As Integer

                    ' Only the first selected list item is previewed. Its tag's second field is
                    ' taken as the report id.
                    If lsvWindow.SelectedItems.Count = 0 Then Exit Sub

                    nID = GetDelimitedWord(lsvWindow.SelectedItems(0).Tag, 2, ":")

                    Dim oThread As New clsMarsThreading

                    oThread.xReportID = nID

                    oThread.PreviewReport()
                Case "help"
                    Try
                        ' The help file is expected beside the application in sAppPath. A missing
                        ' file or a failed launch is ignored.
                        Process.Start(sAppPath & "briletec.chm")
                    Catch : End Try
                Case "single report schedule"
                    If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = True Then
                        Dim oSchedule As New frmSingleScheduleWizard

                        oSchedule.ShowDialog()
                    End If
                Case "packaged reports schedule"
                    If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = True Then
                        Dim oSchedule As New frmPackWizard

                        oSchedule.ShowDialog()
                    End If
                Case "automation schedule"
                    If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = True Then
                        Dim oSchedule As New frmAutoScheduleWizard
                        oSchedule.ShowDialog()
                    End If
                Case "dynamic schedule"
                    If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = True Then
                        Dim oSchedule As New frmDynamicSchedule

                        oSchedule.ShowDialog()
                    End If
                Case "event-based schedule"
                    If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = True Then
                        Dim oSchedule As New frmEventWizard6

                        oSchedule.ShowDialog()
                    End If
                Case "bursting schedule"
                    If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = True Then
                        Dim oSchedule As New frmBurstSchedule

                        oSchedule.ShowDialog()
                    End If
                Case "dynamic package schedule"
                    If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = True Then
                        Dim oSchedule As New frmDynamicPackage

                        oSchedule.ShowDialog()
                    End If
                Case "data items"
                    Dim oDataItems As New frmDataItems

                    oDataItems.ViewDataItems()
                Case "user manager"
                    If clsMarsSecurity._HasGroupAccess("User Manager") = True Then
                        Dim oUsers As New frmUserManager
                        oUsers.MdiParent = oMain

                        oUsers.Show()
                    End If
                Case "smtp servers"
                    ' SMTP server management needs an edition number of at least 6. Lower editions
                    ' get the upgrade prompt and leave the handler.
                    If gnEdition < 6 Then
                        _NeedUpgrade(gEdition.ENTERPRISEPRO)
                        Exit Sub
                    End If

                    Dim oSMTP As New frmSMTPServers
                    oSMTP.IsDialog = False
                    oSMTP.MdiParent = oMain

                    oSMTP.Show()
                Case "connect"
                    If clsMarsSecurity._HasGroupAccess("Remote Administration") = True Then
                        Dim oConnect As New frmRemoteAdmin
                        oConnect.MdiParent = oMain

                        oConnect.Show()
                    End If
                Case "disconnect"
                    ' Disconnect is called on a new remote-admin form rather than on any window
                    ' already open.
                    Dim oConnect As New frmRemoteAdmin

                    oConnect.Disconnect()
                Case "backup system"
                    Dim oTools As New clsSystemTools

                    ' The backup is requested with an empty path and True as its two arguments.
                    oTools._BackupSystem("", True)
                Case "restore system"
                    Dim oTools As New clsSystemTools

                    oTools._RestoreSystem()
                Case "compact system"
                    Dim oTools As New clsSystemTools

                    oTools._CompactSystem()
                Case "export schedules"
                    Dim oWizard As New frmExportWizard

                    oWizard.ShowDialog()
            End Select

            ' This second dispatch keys on the item's internal Name, lower-cased. It covers the
            ' context-menu shortcuts for reports, packages, folders, automation, events and smart
            ' folders, and most of them just forward to the matching menu handler.
            Select Case oItem.Name.ToLower
                Case "mcopy" 'report copy
                    mnuReportCopy_Click(sender, e)
                Case "mpaste"
                    mnuReportPaste_Click(sender, e)
                Case "mrename"
                    mnuReportRename_Click(sender, e)
                Case "mstatus"
                    mnuReportDisable_Click(sender, e)
                Case "mpreview"
                    mnuReportSingle_Click(sender, e)
                Case "mexecute"
                    mnuSingleExecute_Click(sender, e)
                Case "mdelete"
                    mnuReportDelete_Click(sender, e)
                Case "madhoc"
                    Dim oAdhoc As New frmAdhocSend
                    Dim nID As Integer

                    ' The report id is the second field of the first selected item's tag.
                    ' AdHocSend receives it in the first argument with 0 in the second, while the
                    ' package branch reverses the two positions.
                    nID = lsvWindow.SelectedItems(0).Tag.Split(":")(1)

                    oAdhoc.AdHocSend(nID, 0)
                Case "mtopackage"
                    mnuToPackage_Click(sender, e)
                Case "mproperties"
                    mnuReportProperties_Click(sender, e)
                Case "mrefresh"
                    mnuSingleRefresh_Click(sender, e)
                Case "msingletest"
                    mnuTestSchedule_Click(sender, e)
                Case "btnsinglerr"
                    mnuSingleRR_Click(sender, e)

                    'package shortcuts
                Case "mpackageadhoc"
                    Dim oAdhoc As New frmAdhocSend
                    Dim nID As Integer

                    nID = lsvWindow.SelectedItems(0).Tag.Split(":")(1)

                    oAdhoc.AdHocSend(0, nID)
                Case "mpackaddreport"
                    mnuPackageAdd_Click(sender, e)
                Case "mpackstatus"
                    mnuPackageDisable_Click(sender, e)
                Case "mpackrename"
                    mnuPackageRename_Click(sender, e)
                Case "mpackopen"
                    mnuPackageOpen_Click(sender, e)
                Case "mpackexecute"
                    mnuPackageExecute_Click(sender, e)
                Case "mpackdelete"
                    mnuPackageDelete_Click(sender, e)
                Case "mpackproperties"
                    mnuPackageProperties_Click(sender, e)
                Case "mpackcopy"
                    mnuPackageCopy_Click(sender, e)
                Case "mpackpaste"
                    mnuPackagePaste_Click(sender, e)
                Case "msplitpackage"
                    mnuSplitPackage_Click(sender, e)
                Case "mpackagerefresh"
                    mnuPackageRefresh_Click(sender, e)
                Case "mpackagetest"
                    mnuTestPackage_Click(sender, e)
                Case "btnpackagerr"
                    mnuPackageRR_Click(sender, e)
                    'folder shortcuts
                Case "mfolderopen"
                    mnuFolderOpen_Click(sender, e)
                Case "mfoldermove"
                    mnuFolderMove_Click(sender, e)
                Case "mfolderrename"
                    mnuFolderRename_Click(sender, e)
                Case "mfolderdelete"
                    mnuFolderDelete_Click(sender, e)
                Case "malldisable" 'desktop shortcuts 
                    mnuDisableAll_Click(sender, e)
                Case "mallenable"
                    mnuEnableAll_Click(sender, e)
                Case "mallexecute"
                    mnuExecuteAll_Click(sender, e)
                Case "mallrefresh"
                    mnuRefreshAll_Click(sender, e)
                    'packed shortcuts
                Case "mpackedadd"
                    ' Items inside a package are handled by generically named menu handlers. Their
                    ' refresh reuses the single-report refresh.
                    MenuItem1_Click(sender, e)
                Case "mpackedrename"
                    MenuItem5_Click(sender, e)
                Case "mpackeddelete"
                    MenuItem9_Click(sender, e)
                Case "mpackedproperties"
                    MenuItem13_Click(sender, e)
                Case "mpackedrefresh"
                    mnuSingleRefresh_Click(sender, e)
                Case "mpackedexecute"
                    MenuItem24_Click(sender, e)
                Case "mpackedstatus"
                    mnuPackedStatus_Click(sender, e)
                    'automation shortcuts
                Case "mautocopy"
                    mnuAutoCopy_Click(sender, e)
                Case "mautopaste"
                    mnuAutoPaste_Click(sender, e)
                Case "mautorename"
                    mnuAutoRename_Click(sender, e)
                Case "mautostatus"
                    mnuAutoStatus_Click(sender, e)
                Case "mautoexecute"
                    mnuAutoExecute_Click(sender, e)
                Case "mautodelete"
                    mnuAutoDelete_Click(sender, e)
                Case "mautoproperties"
                    mnuAutoProperties_Click(sender, e)
                Case "msmartrename" 'smart shortcuts
                    ' Renaming a smart folder only starts label editing on the selected node of
                    ' whichever tree oSelTree points to.
                    oSelTree.SelectedNode.BeginEdit()
                Case "msmartdelete"
                    If clsMarsSecurity._HasGroupAccess("Smart Folder Mngmnt") = False Then Exit Select

                    Dim oAnswer As DialogResult
                    Dim nSmart As Integer

                    ' The smart folder id is the second colon-separated field of the node tag. For
                    ' example, "Smart:7" gives 7.
                    nSmart = oSelTree.SelectedNode.Tag.Split(":")(1)

                    oAnswer = MessageBox.Show("Delete the '" & oSelTree.SelectedNode.Text & "' smart folder?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    ' The smart folder is dropped and the view rebuilt only after the user answers
                    ' Yes.
                    If oAnswer = DialogResult.Yes Then
                        oUI.DropSmartFolder(nSmart)

                        oUI.RefreshView(Me)
                    End If
                Case "msmartproperties"
                    If clsMarsSecurity._HasGroupAccess("Smart Folder Mngmnt") = False Then Exit Select

                    Dim oSmart As New frmSmartProp
                    Dim nSmart As Integer

                    nSmart = oSelTree.SelectedNode.Tag.Split(":")(1)

                    oSmart.EditSmartFolder(nSmart)
                Case "msmartprint"
                    Dim nSmart As Integer

                    Try
                        ' SmartQueryBuilder turns the smart folder's id into the string array that
                        ' the report renderer consumes. Any failure in building or rendering is
                        ' silently ignored.
                        nSmart = oSelTree.SelectedNode.Tag.Split(":")(1)

                        Dim sVals() As String = oUI.SmartQueryBuilder(nSmart)
                        Dim x As New frmSmartReport

                        x._RenderReport(sVals, oSelTree.SelectedNode.Text, True, "", False)
                    Catch : End Try
                Case "meventcopy" 'event shortcuts
                    mnuEventCopy_Click(sender, e)
                Case "meventpaste"
                    mnuEventPaste_Click(sender, e)
                Case "meventrename"
                    mnuEventRename_Click(sender, e)
                Case "meventstatus"
                    mnuEventStatus_Click(sender, e)
                Case "meventdelete"
                    mnuEventDelete_Click(sender, e)
                Case "meventproperties"
                    mnuEventProperties_Click(sender, e)
                Case "meventexecute"
                    mnuEventTest_Click(sender, e)
                Case "meventrecreate"
                    mnuRecreateDB_Click(sender, e)
                Case "mdesktoppaste" 'desktop paste
                    ' gClipboard(0) holds the type of the last copied item, and the matching paste
                    ' handler is chosen from it. Any other value, or an empty clipboard entry,
                    ' pastes nothing.
                    Select Case gClipboard(0)
                        Case "Report"
                            mnuReportPaste_Click(sender, e)
                        Case "Automation"
                            mnuAutoPaste_Click(sender, e)
                        Case "Event"
                            mnuEventPaste_Click(sender, e)
                        Case "Package"
                            mnuPackagePaste_Click(sender, e)
                    End Select
                Case "mdesktoprefresh"
                    oUI.RefreshView(Me)
                Case "mtreeopen"
                    ' The shared window counter is incremented first. The window array is then
                    ' grown with ReDim Preserve so that the new index exists. For example, a count
                    ' of 2 becomes 3, and the array's upper bound becomes 3 while slots 0 to 2
                    ' keep their windows.
                    nWindowCount += 1

                    ' The selected tag is captured before the new window exists, so that the new
                    ' window's tree can be moved to the same folder.
                    Dim oPath As String = tvFolders.SelectedNode.Tag
                    ReDim Preserve oWindow(nWindowCount)

                    oWindow(nWindowCount) = New frmWindow

                    With oWindow(nWindowCount)
                        ' The new window becomes the current window, and its Tag stores its index
                        ' in the shared array.
                        nWindowCurrent = nWindowCount

                        .MdiParent = oMain
                        .Show()

                        .Tag = nWindowCount
                        .Text = tvFolders.SelectedNode.Text
                        oUI.FindNode(oPath, .tvFolders, .tvFolders.Nodes(0))

                    End With

                Case "mtreemove"
                    ' The folder id is the tag's second field. MoveFolder is given only that id,
                    ' and the view is rebuilt afterwards.
                    Dim nFolderID As Integer = tvFolders.SelectedNode.Tag.Split(":")(1)

                    oUI.MoveFolder(nFolderID)

                    oUI.RefreshView(Me)
                Case "mtreerename"
                    tvFolders.LabelEdit = True
                    tvFolders.SelectedNode.BeginEdit()
                Case "mtreedelete"
                    ' Deletion removes the folder by id only after a Yes answer, and the message
                    ' warns that its contents go with it.
                    oRes = MessageBox.Show("Delete the '" & tvFolders.SelectedNode.Text & "' folder? All contents will be lost.", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If oRes = DialogResult.Yes Then
                        oUI.DeleteFolder(tvFolders.SelectedNode.Tag.Split(":")(1))

                        oUI.RefreshView(Me)
                    End If
                Case "malldisable1" 'folder tree shortcut menu
                    ' Each folder-tree bulk command requires a selected node and uses the tag's
                    ' second field as the folder id.
                    If tvFolders.SelectedNode Is Nothing Then Exit Sub

                    Dim oFolder As New clsFolders
                    Dim folderid As Integer

                    folderid = tvFolders.SelectedNode.Tag.Split(":")(1)

                    oFolder.DisableFolder(folderid)

                    ' Disable and enable rebuild the view so the changed status shows. The refresh
                    ' and execute branches below only report completion.
                    oUI.RefreshView(Me)

                    MessageBox.Show("The requested task has completed", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Case "mallenable1"
                    If Me.tvFolders.SelectedNode Is Nothing Then Exit Sub

                    Dim oFolder As New clsFolders
                    Dim folderid As Integer

                    folderid = tvFolders.SelectedNode.Tag.Split(":")(1)

                    oFolder.EnableFolder(folderid)

                    oUI.RefreshView(Me)

                    MessageBox.Show("The requested task has completed", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case "mallrefresh1"
                    If tvFolders.SelectedNode Is Nothing Then Exit Sub


                    Dim oFolder As New clsFolders
                    Dim folderid As Integer

                    folderid = tvFolders.SelectedNode.Tag.Split(":")(1)

                    oFolder.RefreshFolder(folderid)

                    MessageBox.Show("The requested task has completed", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case "mallexecute1"
                    If tvFolders.SelectedNode Is Nothing Then Exit Sub
                    Dim oFolder As New clsFolders
                    Dim folderid As Integer

                    folderid = tvFolders.SelectedNode.Tag.Split(":")(1)

                    oFolder.ExecuteFolder(folderid)

                    MessageBox.Show("The requested task has completed", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case "msmartrefresh" 'smart folder shortcut menu
                    Dim oUpdate As New clsMarsReport
                    Dim lsvItem As ListViewItem
                    Dim sType As String
                    Dim nID As Integer

                    ' Every item listed in the window is processed, not just the selected ones.
                    ' Reports and packages are refreshed by id, and other types are passed over.
                    For Each lsvItem In lsvWindow.Items

                        sType = lsvItem.Tag.Split(":")(0)
                        nID = lsvItem.Tag.Split(":")(1)

                        Select Case sType.ToLower
                            Case "report"
                                oUpdate.RefreshReport(nID, "")
                            Case "package"
                                oUpdate.RefreshPackage(nID)
                        End Select

                    Next

                    MessageBox.Show("The requested operation completed successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case "msmartdisable"
                    Dim oDisable As New clsMarsReport
                    Dim sSQL As String

                    Dim lsvItem As ListViewItem
                    Dim sType As String
                    Dim nID As Integer
                    Dim sSmartPath As String

                    ' The smart folder's tag is saved before the loop so the same node can be
                    ' selected again after the updates.
                    sSmartPath = tvSmartFolders.SelectedNode.Tag

                    For Each lsvItem In lsvWindow.Items

                        sType = lsvItem.Tag.Split(":")(0)
                        nID = lsvItem.Tag.Split(":")(1)

                        ' The id column depends on the item type. Reports, packages and automation
                        ' schedules share ScheduleAttr through ReportID, PackID and AutoID, while
                        ' events use EventAttr. Status 0 disables, and DisabledDate is stamped
                        ' with the current time.
                        Select Case sType.ToLower
                            Case "report"
                                sSQL = "UPDATE ScheduleAttr SET Status = 0, DisabledDate = '" & ConDateTime(Date.Now) & "' WHERE ReportID = " & nID
                            Case "package"
                                sSQL = "UPDATE ScheduleAttr SET Status = 0, DisabledDate = '" & ConDateTime(Date.Now) & "' WHERE PackID = " & nID
                            Case "automation"
                                sSQL = "UPDATE ScheduleAttr SET Status = 0, DisabledDate = '" & ConDateTime(Date.Now) & "' WHERE AutoID = " & nID
                            Case "event"
                                sSQL = "UPDATE EventAttr SET Status = 0, DisabledDate = '" & ConDateTime(Date.Now) & "' WHERE EventID = " & nID
                        End Select

                        clsMarsData.WriteData(sSQL, True, False)

                    Next

                    ' The selection is cleared and then the saved tag is searched for again. This
                    ' makes the smart node's reselection a real change of selection.
                    tvSmartFolders.SelectedNode = Nothing
                    oUI.FindNode(sSmartPath, tvSmartFolders, Nothing)

                    MessageBox.Show("The requested operation completed successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Case "msmartenable"
                    Dim oEnable As New clsMarsReport
                    Dim sSQL As String

                    Dim lsvItem As ListViewItem
                    Dim sType As String
                    Dim nID As Integer
                    Dim sSmartPath As String

                    sSmartPath = tvSmartFolders.SelectedNode.Tag

                    For Each lsvItem In lsvWindow.Items

                        sType = lsvItem.Tag.Split(":")(0)
                        nID = lsvItem.Tag.Split(":")(1)

                        Select Case sType.ToLower
                            Case "report"
                                ' Enabling writes Status 1 through the same per-type tables and
                                ' columns. It also overwrites DisabledDate with the current time.
                                sSQL = "UPDATE ScheduleAttr SET Status = 1, DisabledDate = '" & ConDateTime(Date.Now) & "' WHERE ReportID = " & nID
                            Case "package"
                                sSQL = "UPDATE ScheduleAttr SET Status = 1, DisabledDate = '" & ConDateTime(Date.Now) & "' WHERE PackID = " & nID
                            Case "automation"
                                sSQL = "UPDATE ScheduleAttr SET Status = 1, DisabledDate = '" & ConDateTime(Date.Now) & "' WHERE AutoID = " & nID
                            Case "event"
                                sSQL = "UPDATE EventAttr SET Status = 1, DisabledDate = '" & ConDateTime(Date.Now) & "' WHERE EventID = " & nID
                        End Select

                        clsMarsData.WriteData(sSQL, True, False)

                    Next

                    ' As with disabling, the selection is cleared and then the smart node is
                    ' reselected from its saved tag.
                    tvSmartFolders.SelectedNode = Nothing
                    oUI.FindNode(sSmartPath, tvSmartFolders, Nothing)

                    MessageBox.Show("The requested operation completed successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Case "msmartexecute"
                    Dim oExecute As New clsMarsReport
                    Dim oAuto As New clsMarsAutoSchedule
                    Dim oEvent As New clsMarsEvent
                    Dim oScheduler As New clsMarsScheduler
                    Dim sType As String
                    Dim lsvItem As ListViewItem
                    Dim nID As Integer

                    Dim oRs As ADODB.Recordset

                    ' Each listed item is run directly in its own way. Reports and packages record
                    ' their success or failure in the schedule history, with the id placed in the
                    ' report or package position. Automation and event items run without a history
                    ' entry being written here.
                    For Each lsvItem In lsvWindow.Items

                        sType = lsvItem.Tag.Split(":")(0)
                        nID = lsvItem.Tag.Split(":")(1)

                        Select Case sType.ToLower
                            Case "report"
                                ' The report's Dynamic flag decides between the dynamic run and
                                ' the single-schedule run. If the lookup returns no row, the
                                ' report is skipped.
                                oRs = clsMarsData.GetData("SELECT Dynamic FROM ReportAttr WHERE ReportID =" & nID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                                Try
                                    If oRs.EOF = False Then
                                        ' A null Dynamic value is read as the empty string, so
                                        ' only the exact value "1" selects the dynamic run.
                                        If IsNull(oRs(0).Value, "") = "1" Then
                                            If oExecute.RunDynamicSchedule(nID, False, "") = True Then
                                                oScheduler.SetScheduleHistory(True, "", nID, 0, 0, 0)
                                            Else
                                                ' On failure, the history message is built from the
                                                ' globals gErrorDesc and gErrorNumber. For example,
                                                ' with description "Timeout" and number 5 it reads
                                                ' "Timeout [5]".
                                                oScheduler.SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", nID, 0, 0, 0)
                                            End If
                                        Else
                                            If oExecute.RunSingleSchedule(nID, False, False, "", "", "", "", True, False, "") = True Then
                                                oScheduler.SetScheduleHistory(True, "", nID, 0, 0, 0)
                                            Else
                                                oScheduler.SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", nID, 0, 0, 0)
                                            End If
                                        End If
                                    Else
                                        Continue For
                                    End If
                                Catch
                                    ' Any exception while reading the flag or during either run
                                    ' falls back to a plain single-schedule run. That run is
                                    ' recorded in history the same way, and the loop then moves on
                                    ' to the next item.
                                    If oExecute.RunSingleSchedule(nID, False, False, "", "", "", "", True, False, "") = True Then
                                        oScheduler.SetScheduleHistory(True, "", nID, 0, 0, 0)
                                    Else
                                        oScheduler.SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", nID, 0, 0, 0)
                                    End If
                                    Continue For
                                End Try
                            Case "package"
                                ' Packages ask the data layer whether they are dynamic. The answer
                                ' picks between the dynamic-package run and the normal package
                                ' run, and either result goes into history under the package id
                                ' position.
                                If clsMarsData.IsScheduleDynamic(nID, "Package") Then
                                    If oExecute.RunDynamicPackageSchedule(nID, False, "") = True Then
                                        oScheduler.SetScheduleHistory(True, "", 0, nID, 0, 0)
                                    Else
                                        oScheduler.SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", 0, nID, 0, 0)
                                    End If
                                Else
                                    If oExecute.RunPackageSchedule(nID, False, "", 0, False, Nothing, False, True, "") = True Then
                                        oScheduler.SetScheduleHistory(True, "", 0, nID, 0, 0)
                                    Else
                                        oScheduler.SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", 0, nID, 0, 0)
                                    End If
                                End If
                            Case "automation"
                                oAuto.ExecuteAutomationSchedule(nID)
                            Case "event"
                                oEvent.RunEvents(nID)
                        End Select
                    Next

                    MessageBox.Show("The requested operation completed successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Case "msystemview"
                    mnuViewSystem_Click(sender, e)
            End Select

        Catch
        End Try

        ' Once the dispatch has finished, or an exception has been swallowed, the busy indicator
        ' is cleared and the status text returns to "Ready".
        Me.oUI.BusyProgress(0, "Ready", True)
    End Sub
End Class
