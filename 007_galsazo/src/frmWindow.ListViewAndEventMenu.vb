#Region "Imports"
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Drawing.Printing

Imports DevComponents.DotNetBar
#End Region

Partial Public Class frmWindow
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens whatever the selected row stands for: a folder opens in a new child window, and other
    ''' types open their own properties dialog with the numeric ID.
    ''' </summary>
    Private Sub lsvWindow_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    lsvWindow.DoubleClick
        Dim ID As Integer
        Dim sText As String
        Dim sTag As String

        If Me.lsvWindow.SelectedItems.Count = 0 Then Exit Sub

        ' Row tags hold the item type and its ID separated by a colon, so a tag such as
        ' "report:42" sends ID 42 to the report properties dialog.
        sText = GetDelimitedWord(Me.lsvWindow.SelectedItems(0).Tag, 1, ":")

        ID = GetDelimitedWord(Me.lsvWindow.SelectedItems(0).Tag, 2, ":")

        sTag = Me.lsvWindow.SelectedItems(0).Tag

        Select Case sText.ToLower
            Case "folder"
                ' Every open window sits in the shared oWindow array; the count grows first so the
                ' resized array has a free last slot for the new form.
                nWindowCount += 1

                ReDim Preserve oWindow(nWindowCount)

                oWindow(nWindowCount) = New frmWindow

                With oWindow(nWindowCount)

                    nWindowCurrent = nWindowCount

                    .MdiParent = oMain

                    .lsvWindow.Items.Clear()

                    .Show()

                    ' The array index is kept in Tag so frmWindow_Activated can make this window
                    ' the current one whenever it regains focus.
                    .Tag = nWindowCount

                    oUI.FindNode(sTag, .tvFolders, Nothing)

                    ' The title is read from the node FindNode just selected, so it relies on
                    ' FindNode matching the folder tag to a node in the new window's tree.
                    .Text = .tvFolders.SelectedNode.FullPath

                    nWindowCurrent = nWindowCount

                End With

            Case "report"
                Dim oRpt As New frmSingleProp
                oRpt.EditSchedule(ID)

            Case "event"
                Dim oEvt As New frmEventProp

                oEvt.EditSchedule(ID)

            Case "automation"
                Dim oAuto As New frmAutoProp

                oAuto.EditSchedule(ID)
            Case "package"
                Dim oPack As New frmPackageProp

                oPack.EditPackage(ID)

            Case "packed report"
                Dim oRpt As New frmPackedReport

                oRpt.EditReport(ID)
        End Select
    End Sub

    ''' <summary>
    ''' Saves an inline rename to the table for the item's type and logs a rename audit entry; On
    ''' Error Resume Next means a failing step is skipped and the rest still run.
    ''' </summary>
    Private Sub lsvWindow_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles lsvWindow.AfterLabelEdit
        On Error Resume Next

        If Me.lsvWindow.SelectedItems.Count = 0 Then Exit Sub

        Dim SQL As String
        Dim clsMars As New clsMarsData
        Dim ID As Integer

        ID = CInt(GetDelimitedWord(lsvWindow.SelectedItems(0).Tag, 2, ":"))
        Dim rsTemp As ADODB.Recordset

        Dim sType As String = GetDelimitedWord(Me.lsvWindow.SelectedItems(0).Tag, 1, ":").ToLower

        rsTemp = New ADODB.Recordset

        Dim CurPath As String

        ' The selected folder is captured up front so a folder rename can reselect the same node
        ' once the tree has been rebuilt.
        CurPath = Me.tvFolders.SelectedNode.Tag

        ' A null label means the edit ended without a new name, so nothing is written; an empty
        ' label is refused outright so the item keeps its old name.
        If e.Label Is Nothing Then Exit Sub

        If e.Label.Length = 0 Then
            e.CancelEdit = True
            Exit Sub
        End If

        Dim eventName As String
        Dim scheduleName As String
        Dim eventPack As Integer = 0
        Dim isDynamic As Integer = 0
        Dim isBurst As Integer = 0

        Select Case sType
            Case "report"

                ' Each branch checks the group right that governs that item type and cancels the
                ' edit when it is missing, leaving both the database and the list unchanged.
                If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then
                    e.CancelEdit = True
                    Exit Sub
                End If

                SQL = "UPDATE ReportAttr SET ReportTitle = '" & _
                SQLPrepare(e.Label) & "' WHERE ReportID = " & ID

                ' The current row is read before the UPDATE at the end runs, so the audit entry
                ' records the name the schedule had before the rename.
                rsTemp = clsMarsData.GetData("SELECT ReportTitle,PackID,Dynamic,Bursting FROM ReportAttr WHERE ReportID =" & ID)

                If Not rsTemp Is Nothing Then
                    If rsTemp.EOF = False Then
                        scheduleName = rsTemp(0).Value
                        eventPack = IsNull(rsTemp(1).Value, 0)
                        isDynamic = IsNull(rsTemp(2).Value, 0)
                        isBurst = IsNull(rsTemp(3).Value, 0)
                    End If

                    rsTemp.Close()
                End If

                ' Order decides the audit type: a report with PackID above 0 is logged as packed
                ' even when its Dynamic or Bursting flag is also set, and only a report with none
                ' of these is logged as a single.
                If eventPack > 0 Then
                    clsMarsAudit._LogAudit(scheduleName, clsMarsAudit.ScheduleType.PACKED, clsMarsAudit.AuditAction.RENAME)
                ElseIf isDynamic = 1 Then
                    clsMarsAudit._LogAudit(scheduleName, clsMarsAudit.ScheduleType.DYNAMIC, clsMarsAudit.AuditAction.RENAME)
                ElseIf isBurst = 1 Then
                    clsMarsAudit._LogAudit(scheduleName, clsMarsAudit.ScheduleType.BURST, clsMarsAudit.AuditAction.RENAME)
                Else
                    clsMarsAudit._LogAudit(scheduleName, clsMarsAudit.ScheduleType.SINGLES, clsMarsAudit.AuditAction.RENAME)
                End If
            Case "package"
                If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then
                    e.CancelEdit = True
                    Exit Sub
                End If

                SQL = "UPDATE PackageAttr SET PackageName = '" & _
                SQLPrepare(e.Label) & "' WHERE PackID = " & ID

                rsTemp = clsMarsData.GetData("SELECT PackageName FROM PackageAttr WHERE PackID =" & ID)

                If Not rsTemp Is Nothing Then
                    If rsTemp.EOF = False Then
                        scheduleName = rsTemp(0).Value
                    End If

                    rsTemp.Close()
                End If

                clsMarsAudit._LogAudit(scheduleName, clsMarsAudit.ScheduleType.PACKAGE, clsMarsAudit.AuditAction.RENAME)
            Case "folder"
                If clsMarsSecurity._HasGroupAccess("Folder Management") = False Then
                    e.CancelEdit = True
                    Exit Sub
                End If

                SQL = "UPDATE Folders SET FolderName = '" & _
                SQLPrepare(e.Label) & "' WHERE FolderID = " & ID

                rsTemp = clsMarsData.GetData("SELECT FolderName FROM FolderAttr WHERE FolderID =" & ID)

                If Not rsTemp Is Nothing Then
                    If rsTemp.EOF = False Then
                        scheduleName = rsTemp(0).Value
                    End If

                    rsTemp.Close()
                End If

                clsMarsAudit._LogAudit(scheduleName, clsMarsAudit.ScheduleType.FOLDER, clsMarsAudit.AuditAction.RENAME)

            Case "automation"
                If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then
                    e.CancelEdit = True
                    Exit Sub
                End If

                SQL = "UPDATE AutomationAttr SET AutoName = '" & _
                SQLPrepare(e.Label) & "' WHERE AutoID = " & ID

                rsTemp = clsMarsData.GetData("SELECT AutoName FROM AutomationAttr WHERE AutoID =" & ID)

                If Not rsTemp Is Nothing Then
                    If rsTemp.EOF = False Then
                        scheduleName = rsTemp(0).Value
                    End If

                    rsTemp.Close()
                End If

                clsMarsAudit._LogAudit(scheduleName, clsMarsAudit.ScheduleType.AUTOMATION, clsMarsAudit.AuditAction.RENAME)
            Case "event"
                If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then
                    e.CancelEdit = True
                    Exit Sub
                End If

                rsTemp = clsMarsData.GetData("SELECT EventName FROM EventAttr6 WHERE EventID = " & ID)

                If rsTemp Is Nothing = False Then
                    If rsTemp.EOF = False Then
                        eventName = rsTemp(0).Value
                    End If
                    rsTemp.Close()
                End If


                SQL = "UPDATE EventAttr6 SET EventName ='" & _
                SQLPrepare(e.Label) & "' WHERE EventID = " & ID

                clsMarsAudit._LogAudit(eventName, clsMarsAudit.ScheduleType.EVENTS, clsMarsAudit.AuditAction.RENAME)
        End Select

        ' One write covers every branch; only the SQL string built in the matching case changes.
        clsMarsData.WriteData(SQL)

        ' Folder names appear in the tree, so it is rebuilt and the node saved in CurPath is
        ' selected again.
        If sType = "folder" Then
            oUI.BuildTree(tvFolders)
            oUI.FindNode(CurPath, tvFolders, tvFolders.Nodes(0))
        End If

    End Sub

    ''' <summary>
    ''' Fills the list from the chosen smart or system folder, whose node tag holds the kind and an
    ''' ID, for example "smartfolder:5".
    ''' </summary>
    Private Sub tvSmartFolders_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvSmartFolders.AfterSelect

        Dim sTag As String = Convert.ToString(tvSmartFolders.SelectedNode.Tag)
        Dim ID As Integer = sTag.Split(":")(1)
        Dim sType As String = Me.tvSmartFolders.SelectedNode.Tag.Split(":")(0)
        Dim oFolderUI As New clsMarsUI

        Select Case sType.ToLower
            Case "smartfolder"
                oFolderUI.OpenSmartFolder(ID, Me.lsvWindow)
            Case "systemfolder"
                oFolderUI.ViewSystemFolder(ID, Me.lsvWindow)
        End Select

        ' With an empty list this becomes an array of length zero and the loop below does not run.
        ReDim gItemList(Me.lsvWindow.Items.Count - 1)

        For I As Integer = 0 To Me.lsvWindow.Items.Count - 1
            gItemList(I) = Me.lsvWindow.Items(I)
        Next

        Dim lblStatus As LabelItem
        lblStatus = DotNetBarManager1.GetItem("lblStatus", True)
        ' The status bar shows the item count, such as "12 items" after twelve rows are loaded.
        lblStatus.Text = Me.lsvWindow.Items.Count & " items"

        ' Design and Properties on the main form are switched off after a folder is opened.
        oMain.btnDesign.Enabled = False
        oMain.btnProperties.Enabled = False
    End Sub

    ''' <summary>
    ''' Copies only the first selected event by placing its type and ID in the shared clipboard,
    ''' then enables both paste commands.
    ''' </summary>
    Private Sub mnuEventCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEventCopy.Click

        If lsvWindow.SelectedItems.Count = 0 Then
            Return
        End If

        Dim ID As Integer = Me.lsvWindow.SelectedItems(0).Tag.Split(":")(1)

        gClipboard(0) = "Event"
        gClipboard(1) = ID

        Dim btn As ButtonItem
        btn = DotNetBarManager1.GetItem("mEventPaste", True)
        btn.Enabled = True

        btn = DotNetBarManager1.GetItem("mDesktopPaste", True)
        btn.Enabled = True

    End Sub

    Private Sub mnuEventRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEventRename.Click
        If Me.lsvWindow.SelectedItems.Count = 0 Then Exit Sub

        Me.lsvWindow.SelectedItems(0).BeginEdit()
    End Sub

    ''' <summary>
    ''' Pastes the copied event into the selected folder, whose ID is the second colon-separated
    ''' part of that folder's tag; gClipboard(1) must already hold an event ID.
    ''' </summary>
    Private Sub mnuEventPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEventPaste.Click
        Dim oData As New clsMarsEvent

        oData.PasteSchedule(CInt(gClipboard(1)), CStr(Me.tvFolders.SelectedNode.Tag).Split(":")(1))
    End Sub

    ''' <summary>
    ''' Toggles the selected event schedule: the checked state of the mEventStatus bar item reflects
    ''' its current state, so unchecked enables it and checked disables it.
    ''' </summary>
    Private Sub mnuEventStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEventStatus.Click
        Dim bDisable As Boolean = True
        Dim status As Integer
        Dim eventID As Integer
        Dim clsMars As New clsMarsData

        eventID = GetDelimitedWord(CType(lsvWindow.SelectedItems(0).Tag, String), 2, ":")

        Dim lsvItem As ListViewItem
        Dim SQL As String

        With Me.lsvWindow

            lsvItem = lsvWindow.SelectedItems(0)

            Dim mnuEventStatus As ButtonItem = DotNetBarManager1.GetItem("mEventStatus", True)

            If mnuEventStatus Is Nothing Then Exit Sub

            Select Case mnuEventStatus.Checked
                ' Unchecked enables: status 1 with image 9 and navy text; checked goes to the
                ' bDisable case, which is True, giving status 0, image 10 and gray text.
                Case False
                    status = 1

                    lsvItem.ImageIndex = 9

                    For Each lsvSub As ListViewItem.ListViewSubItem In lsvItem.SubItems
                        lsvSub.ForeColor = Color.Navy
                    Next

                Case bDisable
                    status = 0

                    lsvItem.ImageIndex = 10

                    For Each lsvSub As ListViewItem.ListViewSubItem In lsvItem.SubItems
                        lsvSub.ForeColor = Color.Gray
                    Next

            End Select

            ' DisabledDate is set to the current time on both enable and disable, and the audit
            ' entry below uses the row text as the schedule name.
            SQL = "UPDATE EventAttr6 SET Status = " & status & ",DisabledDate = '" & _
            ConDateTime(Date.Now) & "' WHERE EventID =" & eventID

            clsMarsData.WriteData(SQL, True, False)

            If status = 1 Then
                clsMarsAudit._LogAudit(lsvItem.Text, clsMarsAudit.ScheduleType.EVENTS, clsMarsAudit.AuditAction.ENABLE)
            Else
                clsMarsAudit._LogAudit(lsvItem.Text, clsMarsAudit.ScheduleType.EVENTS, clsMarsAudit.AuditAction.DISABLE)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Sends the event delete through DeleteDesktopItem, passing True as the third argument because
    ''' bSilent is False.
    ''' </summary>
    Private Sub mnuEventDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEventDelete.Click
        Dim bSilent As Boolean = False
        Me.DeleteDesktopItem(sender, e, Not bSilent)
    End Sub

    ''' <summary>
    ''' Opens the event properties dialog for the first selected row after the access check; any
    ''' exception, such as having no row selected, is caught and ignored.
    ''' </summary>
    Private Sub mnuEventProperties_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEventProperties.Click
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Return

        Dim oProp As New frmEventProp
        Try
            Dim nID As Integer = GetDelimitedWord(CType(lsvWindow.SelectedItems(0).Tag, String), 2, ":")
            oProp.EditSchedule(nID)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub tvSmartFolders_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles tvSmartFolders.MouseUp

    End Sub

    ''' <summary>
    ''' Delete removes the selected items after confirmation, and Enter opens the properties dialog
    ''' for the first selected item.
    ''' </summary>
    Private Sub lsvWindow_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsvWindow.KeyUp
        If Me.lsvWindow.SelectedItems.Count = 0 Then Exit Sub

        Dim sFolder As String

        ' With no folder selected, "Desktop:0" stands in as the folder to reselect after a package
        ' delete rebuilds the tree.
        If Me.tvFolders.SelectedNode Is Nothing Then
            sFolder = "Desktop:0"
        Else
            sFolder = Me.tvFolders.SelectedNode.Tag
        End If

        If e.KeyCode = Keys.Delete Then
            Dim lsvItem As ListViewItem

            If lsvWindow.SelectedItems.Count > 1 Then
                oMulti = True
            Else
                oMulti = False
            End If

            ' For several rows the question is asked once, and the stored answer covers every
            ' report and package in the loop below; a single row gets its own named prompt
            ' instead.
            If oMulti = True Then
                oMultiRes = MessageBox.Show("Are you sure you would like to delete these " & _
                lsvWindow.SelectedItems.Count & " items?", _
                Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            End If

            For Each lsvItem In Me.lsvWindow.SelectedItems
                Select Case GetDelimitedWord(lsvItem.Tag, 1, ":").ToLower
                    Case "report"
                        If oMulti = True Then
                            If oMultiRes = DialogResult.Yes Then
                                oUI.DeleteReport(GetDelimitedWord(lsvItem.Tag, 2, ":").ToLower, 0)
                                lsvItem.Remove()
                            End If
                        Else
                            If MessageBox.Show("Delete the '" & lsvItem.Text & "' schedule?", _
                            Application.ProductName, MessageBoxButtons.YesNo, _
                            MessageBoxIcon.Question) = DialogResult.Yes Then
                                oUI.DeleteReport(GetDelimitedWord(lsvItem.Tag, 2, ":").ToLower, 0)
                                lsvItem.Remove()
                            End If
                        End If
                    Case "package"
                        If oMulti = True Then
                            If oMultiRes = DialogResult.Yes Then
                                oUI.DeletePackage(CInt(GetDelimitedWord(lsvItem.Tag, 2, ":").ToLower))
                                lsvItem.Remove()
                                ' Deleting a package rebuilds the folder tree, reselecting
                                ' sFolder, between BeginUpdate and EndUpdate so the tree redraws
                                ' once.
                                Me.tvFolders.BeginUpdate()
                                oUI.BuildTree(Me.tvFolders, False, False)
                                oUI.FindNode(sFolder, Me.tvFolders, Me.tvFolders.Nodes(0))
                                Me.tvFolders.EndUpdate()
                            End If
                        Else
                            If MessageBox.Show("Delete the '" & lsvItem.Text & "' package?", _
                                    Application.ProductName, MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Question) = DialogResult.Yes Then
                                oUI.DeletePackage(CInt(GetDelimitedWord(lsvItem.Tag, 2, ":").ToLower))
                                lsvItem.Remove()
                                Me.tvFolders.BeginUpdate()
                                oUI.BuildTree(Me.tvFolders, False, False)
                                oUI.FindNode(sFolder, Me.tvFolders, Me.tvFolders.Nodes(0))
                                Me.tvFolders.EndUpdate()
                            End If
                        End If
                    ' Folders, automations and events are passed to their own menu handlers once
                    ' per selected row, and each handler does its own confirming.
                    Case "folder"
                        Me.mnuFolderDelete_Click(sender, e)
                    Case "automation"
                        Me.mnuAutoDelete_Click(sender, e)
                    Case "event"
                        Me.mnuEventDelete_Click(sender, e)
                End Select
            Next
        ElseIf e.KeyCode = Keys.Enter Then
            ' Same tag split as on double-click: the first part picks the dialog and the second is
            ' the ID it opens.
            Dim ID As Integer = Me.lsvWindow.SelectedItems(0).Tag.Split(":")(1)

            Select Case Me.lsvWindow.SelectedItems(0).Tag.Split(":")(0).ToLower
                Case "report"
                    Dim oRpt As New frmSingleProp

                    oRpt.EditSchedule(ID)
                Case "package"
                    Dim oPack As New frmPackageProp

                    oPack.EditPackage(ID)
                Case "event"
                    Dim oEvt As New frmEventProp

                    oEvt.EditSchedule(ID)
                Case "automation"
                    Dim oAuto As New frmAutoProp

                    oAuto.EditSchedule(ID)
                Case "packed report"
                    Dim oRpt As New frmPackedReport

                    oRpt.EditReport(ID)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Sorts the list by the clicked column and marks the header with "&gt; " for ascending or
    ''' "&lt; " for descending.
    ''' </summary>
    Private Sub lsvWindow_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsvWindow.ColumnClick
        Dim new_sorting_column As ColumnHeader = _
            Me.lsvWindow.Columns(e.Column)

        Dim sort_order As System.Windows.Forms.SortOrder
        ' Example: the first click on Name sorts ascending as "> Name"; a second click on Name
        ' sees "> " and switches to descending as "< Name"; clicking Type then restores "Name" and
        ' shows "> Type".
        If m_SortingColumn Is Nothing Then

            sort_order = System.Windows.Forms.SortOrder.Ascending
        Else

            If new_sorting_column.Equals(m_SortingColumn) Then

                If m_SortingColumn.Text.StartsWith("> ") Then
                    sort_order = System.Windows.Forms.SortOrder.Descending
                Else
                    sort_order = System.Windows.Forms.SortOrder.Ascending
                End If
            Else

                sort_order = System.Windows.Forms.SortOrder.Ascending
            End If

            ' The previous header always carries a two-character marker by this point, so removing
            ' two characters gives back its plain text before the new marker is added.
            m_SortingColumn.Text = m_SortingColumn.Text.Substring(2)
        End If

        m_SortingColumn = new_sorting_column

        If sort_order = System.Windows.Forms.SortOrder.Ascending Then
            m_SortingColumn.Text = "> " & m_SortingColumn.Text
        Else
            m_SortingColumn.Text = "< " & m_SortingColumn.Text
        End If

        ' A new comparer is built for each click from the column index and chosen order, and Sort
        ' applies it straight away.
        Me.lsvWindow.ListViewItemSorter = New ListViewComparer(e.Column, sort_order)

        Me.lsvWindow.Sort()
    End Sub

    ''' <summary>
    ''' Makes the shared current-window index follow focus, using the array index stored in Tag when
    ''' the window was opened.
    ''' </summary>
    Private Sub frmWindow_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        nWindowCurrent = Me.Tag
    End Sub

    ''' <summary>
    ''' Copies the first selected package's ID into the shared clipboard and enables every package
    ''' paste command, including the desktop one.
    ''' </summary>
    Private Sub mnuPackageCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPackageCopy.Click
        If Me.lsvWindow.SelectedItems.Count > 0 Then
            gClipboard(0) = "Package"
            gClipboard(1) = GetDelimitedWord(Me.lsvWindow.SelectedItems(0).Tag, 2, ":")
            Me.mnuPackagePaste.Enabled = True

            Dim btn As ButtonItem
            btn = DotNetBarManager1.GetItem("mPackPaste", True)
            btn.Enabled = True

            btn = DotNetBarManager1.GetItem("mDesktopPaste", True)
            btn.Enabled = True
        End If

    End Sub
End Class
