Partial Public Class frmWindow
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' List item tags follow a "type:id" pattern, so Split(":")(1) yields the ID part; for example
    ''' a Tag of "package:7" passes "7" to the test form together with destination index 0.
    ''' </summary>
    Private Sub mnuTestPackage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTestPackage.Click
        ' SelectedItems(0) would throw without a selection, so the handler returns first.
        If Me.lsvWindow.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim oTest As New frmTestDestination

        oTest._SelectDestination(0, lsvWindow.SelectedItems(0).Tag.Split(":")(1))

    End Sub
#End Region

    Private Sub tvFolders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvFolders.Click
        oSelTree = tvFolders
    End Sub

    Private Sub tvSmartFolders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvSmartFolders.Click
        oSelTree = tvSmartFolders
    End Sub
    Private Sub mnuEventTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEventTest.Click
        '//run the selected event

        If Me.lsvWindow.SelectedItems.Count = 0 Then Exit Sub

        Dim nEventId As Integer


        ' A Tag such as "event:15" gives "15", which is converted implicitly to Integer; a
        ' non-numeric ID part raises a conversion error here.
        nEventId = lsvWindow.SelectedItems(0).Tag.Split(":")(1)

        clsMarsEvent.RunEvents6(nEventId)

        ' The completion message follows the call, so it appears only once RunEvents6 has
        ' returned.
        MessageBox.Show("The event based schedule has completed", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)


        ' The item's display text is logged as the schedule name, and only after the user closes
        ' the message box.
        clsMarsAudit._LogAudit(lsvWindow.SelectedItems(0).Text, clsMarsAudit.ScheduleType.EVENTS, clsMarsAudit.AuditAction.EXECUTE)
    End Sub

    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem24.Click
        If lsvWindow.SelectedItems.Count = 0 Then Exit Sub

        Dim nPackID, nReportID As Integer

        nPackID = lsvWindow.SelectedItems(0).Tag.Split(":")(1)
        ' The second ID comes from the node selected in tvFolders rather than from the list, so a
        ' folder must be selected there or SelectedNode is Nothing and the Split call fails.
        nReportID = tvFolders.SelectedNode.Tag.Split(":")(1)

        Dim oThread As New clsMarsThreading

        oThread.xReportID = nPackID
        oThread.xPackID = nReportID

        ' AppStatus(True) and AppStatus(False) bracket the direct call to PackageScheduleThread,
        ' so the busy status lasts until that call returns.
        AppStatus(True)

        oThread.PackageScheduleThread()

        AppStatus(False)

        clsMarsAudit._LogAudit(lsvWindow.SelectedItems(0).Text, clsMarsAudit.ScheduleType.PACKED, clsMarsAudit.AuditAction.EXECUTE)
    End Sub

    Private Sub lsvWindow_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lsvWindow.ItemDrag
        ' The empty Catch absorbs the exception raised when no folder is selected and m_node.Text
        ' cannot be read, so the drag still starts.
        Try
            m_node = tvFolders.SelectedNode
            Console.WriteLine(m_node.Text)
        Catch : End Try

        ' The ListViewItem itself becomes the drag data, and tvFolders_DragDrop recognises it by
        ' that type.
        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' Handles three payloads: a TreeNode moves a folder or package inside the tree, dropped files
    ''' are moved on disk into the path held in the target node's Tag, and a ListViewItem moves a
    ''' schedule or folder into a folder. Tree moves are done by updating the Parent column of the
    ''' matching table, then rebuilding the view.
    ''' </summary>
    Private Sub tvFolders_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvFolders.DragDrop
        Dim clsMarsData As clsMarsData = New clsMarsData

        Try
            Dim pt As Point
            Dim DestinationNode As TreeNode
            Dim nodeFromID As Integer
            Dim NodeToID As Integer
            Dim sType As String

            ' e.X and e.Y are screen coordinates and must be converted to client coordinates
            ' before GetNodeAt, or the hit test would find the wrong node or none.
            pt = New Point(e.X, e.Y)
            pt = tvFolders.PointToClient(pt)
            DestinationNode = Me.tvFolders.GetNodeAt(pt)
            ' A drop on empty space leaves the method here, before the highlight reset and
            ' reselection that follow the Try block.
            If DestinationNode Is Nothing Then Exit Sub

            If e.Data.GetDataPresent(GetType(System.Windows.Forms.TreeNode)) Then

                Dim SourceNode As TreeNode

                SourceNode = CType(e.Data.GetData(GetType(System.Windows.Forms.TreeNode)), System.Windows.Forms.TreeNode)

                Dim nodeFromType As String
                Dim nodeToType As String
                Dim sRoot As String

                nodeFromType = SourceNode.Tag.Split(":")(0)
                nodeFromID = SourceNode.Tag.Split(":")(1)
                ' The dragged node's full Tag is kept so FindNode can select the same node again
                ' after RefreshView rebuilds the tree.
                sRoot = SourceNode.Tag

                nodeToType = DestinationNode.Tag.Split(":")(0)
                NodeToID = DestinationNode.Tag.Split(":")(1)

                ' Whenever IsNotChild returns False, the move is abandoned and the view is redrawn
                ' without writing anything.
                If oUI.IsNotChild(nodeFromID, NodeToID) = False Then
                    ResetTreeviewNodeColor()
                    oUI.RefreshView(Me)
                    Exit Sub
                End If

                ' Only folders may go onto the desktop node, whether it is matched by its text or
                ' by its tag type; any other kind dropped there is ignored.
                If DestinationNode.Text.ToLower = "desktop" And nodeFromType.ToLower <> "folder" Then
                    Exit Sub
                ElseIf nodeFromType.ToLower <> "folder" And nodeToType.ToLower = "desktop" Then
                    Exit Sub
                End If

                ' Only folder and package nodes can be moved within the tree, and a drop onto a
                ' node with the same ID does nothing; for example "folder:5" dropped on "folder:9"
                ' builds "UPDATE Folders SET Parent =9 WHERE FolderID =5".
                Select Case nodeFromType.ToLower
                    Case "folder"
                        If nodeFromID = NodeToID Then
                            ResetTreeviewNodeColor(DestinationNode)
                            oUI.RefreshView(Me)
                            Exit Sub
                        End If
                        sType = "UPDATE Folders SET Parent =" & NodeToID & " WHERE FolderID =" & nodeFromID
                    Case "package"
                        If nodeFromID = NodeToID Then
                            ResetTreeviewNodeColor(DestinationNode)
                            oUI.RefreshView(Me)
                            Exit Sub
                        End If
                        sType = "UPDATE PackageAttr SET Parent =" & NodeToID & " WHERE PackID =" & nodeFromID
                    Case Else
                        ResetTreeviewNodeColor(DestinationNode)
                        oUI.RefreshView(Me)
                        Exit Sub
                End Select

                ' The tree is refreshed and the moved node reselected only when the write
                ' succeeds; after a failed write the tree stays as it is.
                If clsMarsData.WriteData(sType) = True Then
                    ResetTreeviewNodeColor()
                    oUI.RefreshView(Me)
                    oUI.FindNode(sRoot, Me.tvFolders, Me.tvFolders.Nodes(0))
                End If
            ElseIf e.Data.GetDataPresent(DataFormats.FileDrop) Then
                Dim astrFilez() As String

                astrFilez = e.Data.GetData(DataFormats.FileDrop)

                For Each s As String In astrFilez
                    Dim oldPath As String = s
                    ' The target node's whole Tag is treated as a directory; for example a Tag of
                    ' "D:\In" and a dropped file "a.txt" give "D:\In\a.txt".
                    Dim newPath As String = DestinationNode.Tag & IO.Path.DirectorySeparatorChar & IO.Path.GetFileName(s)

                    ' Existing files are never overwritten: on a name clash a message is shown,
                    ' that file is skipped and the remaining files are still processed.
                    If IO.File.Exists(newPath) = True Then
                        MsgBox(IO.Path.GetFileName(newPath) & " already exists. Ignoring.", MsgBoxStyle.Information, "File Already Exists")
                        Continue For
                    Else
                        ' The file is moved rather than copied, so it no longer exists at its
                        ' source path.
                        IO.File.Move(oldPath, newPath)
                    End If

                Next
            ElseIf e.Data.GetDataPresent(GetType(System.Windows.Forms.ListViewItem)) Then
                Dim SourceNode As ListViewItem = e.Data.GetData(GetType(System.Windows.Forms.ListViewItem))

                Dim nodeFromType As String
                Dim nodeToType As String


                nodeToType = DestinationNode.Tag.Split(":")(0)
                NodeToID = DestinationNode.Tag.Split(":")(1)

                nodeFromType = SourceNode.Tag.Split(":")(0)
                nodeFromID = SourceNode.Tag.Split(":")(1)

                If oUI.IsNotChild(nodeFromID, NodeToID) = False Then
                    ResetTreeviewNodeColor()
                    oUI.RefreshView(Me)
                    Exit Sub
                End If

                ' Only tags of type "folder" or "desktop" can receive list items, and the desktop
                ' accepts folders alone.
                If nodeToType.ToLower <> "folder" And nodeToType.ToLower <> "desktop" Then
                    ResetTreeviewNodeColor()
                    oUI.RefreshView(Me)
                    Exit Sub
                ElseIf nodeToType.ToLower = "desktop" And nodeFromType.ToLower <> "folder" Then
                    ResetTreeviewNodeColor()
                    oUI.RefreshView(Me)
                    Exit Sub
                End If

                ' Each schedule kind is stored in its own table; for example "report:42" dropped
                ' on "folder:3" builds "UPDATE ReportAttr SET Parent =3 WHERE ReportID =42", while
                ' unknown kinds only clear the highlight.
                Select Case nodeFromType.ToLower
                    Case "folder"
                        If nodeFromID = NodeToID Then
                            ResetTreeviewNodeColor()
                            oUI.RefreshView(Me)
                            Exit Sub
                        End If
                        sType = "UPDATE Folders SET Parent =" & NodeToID & " WHERE FolderID =" & nodeFromID
                    Case "report"
                        sType = "UPDATE ReportAttr SET Parent =" & NodeToID & " WHERE ReportID =" & nodeFromID
                    Case "package"
                        sType = "UPDATE PackageAttr SET Parent =" & NodeToID & " WHERE PackID =" & nodeFromID

                    Case "event"
                        sType = "UPDATE EventAttr6 SET Parent =" & NodeToID & " WHERE EventID =" & nodeFromID

                    Case "automation"
                        sType = "UPDATE AutomationAttr SET Parent =" & NodeToID & " WHERE AutoID =" & nodeFromID

                    Case Else
                        ResetTreeviewNodeColor()
                        Exit Sub
                End Select

                If clsMarsData.WriteData(sType) = True Then
                    oUI.RefreshView(Me)
                End If
            End If
        Catch ex As Exception
            ' Any exception is passed to _ErrorHandle with the method name and a line taken from
            ' the stack trace, and the cleanup below still runs afterwards.
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
        End Try
        ' Cleanup clears the drag highlight, removes the selection and reselects the node saved in
        ' m_node by ItemDrag or DragEnter, if one was selected then.
        ResetTreeviewNodeColor()
        Me.tvFolders.SelectedNode = Nothing
        If m_node IsNot Nothing Then oUI.FindNode(m_node.Tag, Me.tvFolders, Nothing)
    End Sub

    Private Sub tvFolders_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvFolders.DragOver
        If TypeOf sender Is TreeView = False Then Exit Sub

        Dim oTree As TreeView
        oTree = CType(sender, TreeView)

        Dim ptAbs As New Point(e.X, e.Y)
        Dim ptRelative As Point = oTree.PointToClient(ptAbs)

        ' The pointer's distance from the bottom of the tree decides the scroll direction; with
        ' Height 200 and Y 150 the distance is 50, which is in the lower half, so the next visible
        ' node is revealed. At exactly half the height neither branch runs.
        Dim DistanceFromBottom As Integer = oTree.Height - ptRelative.Y

        If DistanceFromBottom < oTree.Height / 2 And DistanceFromBottom > 0 Then
            Dim targetNode As TreeNode = oTree.GetNodeAt(ptRelative.X, ptRelative.Y)
            If targetNode IsNot Nothing AndAlso Not targetNode.NextVisibleNode Is Nothing Then
                targetNode.NextVisibleNode.EnsureVisible()
            End If
        End If

        If DistanceFromBottom > oTree.Height / 2 And DistanceFromBottom < oTree.Height Then
            Dim targetNode As TreeNode = oTree.GetNodeAt(ptRelative.X, ptRelative.Y)
            If targetNode IsNot Nothing AndAlso Not targetNode.PrevVisibleNode Is Nothing Then
                targetNode.PrevVisibleNode.EnsureVisible()
            End If
        End If

        Dim pt As New Point(e.X, e.Y)
        pt = oTree.PointToClient(pt)
        Dim node As TreeNode = oTree.GetNodeAt(pt)

        If node Is Nothing Then Exit Sub

        ' The tree is repainted only when the pointer reaches a node that is not yet highlighted,
        ' so repeated DragOver events over the same node do no work; the reset starts from
        ' Nodes(0) and so covers only the first root's branch.
        If node.BackColor.Equals(SystemColors.Highlight) = False Then
            ResetTreeviewNodeColor(oTree.Nodes(0))
            node.BackColor = SystemColors.Highlight
            node.ForeColor = SystemColors.HighlightText
        End If
    End Sub

    Private Sub tvFolders_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles tvFolders.DragEnter
        ' Storing and then clearing the selection leaves the drag highlight as the only marked
        ' node; m_node is used after the drop to restore the selection.
        m_node = tvFolders.SelectedNode

        If m_node IsNot Nothing Then Console.WriteLine(m_node.Text)

        tvFolders.SelectedNode = Nothing

        ' Move is allowed for tree nodes and list items and Copy for dropped files; None refuses
        ' any other data, so DragDrop never fires for it.
        If e.Data.GetDataPresent(GetType(System.Windows.Forms.TreeNode)) Then
            e.Effect = DragDropEffects.Move
        ElseIf e.Data.GetDataPresent(GetType(System.Windows.Forms.ListViewItem)) Then
            e.Effect = DragDropEffects.Move
        ElseIf e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub tvFolders_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles tvFolders.ItemDrag
        DoDragDrop(e.Item, DragDropEffects.Move)
    End Sub

    ''' <summary>
    ''' With a node given, the method clears that node and, recursively, all expanded descendants;
    ''' with no node, it clears only the top-level nodes of tvFolders. Any exception is ignored.
    ''' </summary>
    Private Sub ResetTreeviewNodeColor(Optional ByVal node As TreeNode = Nothing)
        Try
            If node IsNot Nothing Then

                If node.BackColor.Equals(Color.Empty) = False Then

                    node.BackColor = Color.Empty
                    node.ForeColor = Color.Empty

                End If

                ' Collapsed branches are not visited, so a highlighted node inside a collapsed
                ' branch keeps its colours.
                If node.FirstNode IsNot Nothing AndAlso node.IsExpanded Then

                    For Each xNode As TreeNode In node.Nodes

                        If xNode.BackColor.Equals(Color.Empty) = False Then
                            xNode.BackColor = Color.Empty
                            xNode.ForeColor = Color.Empty
                        End If

                        If xNode.FirstNode IsNot Nothing AndAlso xNode.IsExpanded Then

                            ResetTreeviewNodeColor(xNode)

                        End If

                    Next

                End If

                Exit Sub
            Else
                ' Only the root nodes are cleared here; highlighted children stay coloured.
                For Each xNode As TreeNode In tvFolders.Nodes
                    xNode.BackColor = Color.Empty
                    xNode.ForeColor = Color.Empty
                Next

                Exit Sub
            End If
        Catch
        End Try
    End Sub


    Private Sub tvFolders_DragLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvFolders.DragLeave
        ResetTreeviewNodeColor()
    End Sub

#Region "Group Tree Handlers"

    ''' <summary>
    ''' Fills lsvWindow with the contents of the chosen system folder, copies the resulting items
    ''' into gItemList, shows the item count and disables the design and properties buttons on
    ''' oMain.
    ''' </summary>
    Private Sub tvSystemFolders_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvSystemFolders.AfterSelect
        Dim oView As New clsMarsUI
        Dim nId As Integer
        Dim oLab As DevComponents.DotNetBar.LabelItem


        If Me.tvSystemFolders.SelectedNode Is Nothing Then Exit Sub


        nId = Me.tvSystemFolders.SelectedNode.Tag.Split(":")(1)

        oView.ViewSystemFolder(nId, Me.lsvWindow)

        ' For an empty list the bounds become 0 To -1, which gives a zero-length array; with 3
        ' items the indices run from 0 to 2.
        ReDim gItemList(0 To lsvWindow.Items.Count - 1)

        For I As Integer = 0 To lsvWindow.Items.Count - 1
            gItemList(I) = lsvWindow.Items(I)
        Next

        ' The "lblStatus" item must exist, otherwise oLab is Nothing and setting Text fails.
        oLab = Me.DotNetBarManager1.GetItem("lblStatus", True)

        oLab.Text = lsvWindow.Items.Count & " items"

        oMain.btnDesign.Enabled = False
        oMain.btnProperties.Enabled = False
    End Sub

    ''' <summary>
    ''' Toggles a packaged report according to the menu item's Checked state. Unchecked enables it
    ''' (status 1, image 1, navy text); checked disables it (status 0, image 3, gray text).
    ''' </summary>
    Private Sub mnuPackedStatus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPackedStatus.Click
        Dim packid As Integer
        Dim nStatus As Integer
        Dim sSC As String
        Dim clsMarsData As clsMarsData = New clsMarsData

        packid = GetDelimitedWord(lsvWindow.SelectedItems(0).Tag, 2, ":")

        Dim oItem As DevComponents.DotNetBar.ButtonItem = Me.DotNetBarManager1.GetItem("mPackedStatus", True)

        Dim oSender As ListViewItem = lsvWindow.SelectedItems(0)


        ' If the mPackedStatus item cannot be found, neither the list nor the database is changed.
        If oItem Is Nothing Then Exit Sub

        If oItem.Checked = False Then
            nStatus = 1
            oSender.ImageIndex = 1


            For Each itm As ListViewItem.ListViewSubItem In oSender.SubItems
                itm.ForeColor = System.Drawing.Color.Navy
            Next
        ElseIf oItem.Checked = True Then
            nStatus = 0
            oSender.ImageIndex = 3

            For Each itm As ListViewItem.ListViewSubItem In oSender.SubItems
                itm.ForeColor = System.Drawing.Color.Gray
            Next

        End If

        ' DisabledDate is stamped with the current time formatted by ConDateTime in both
        ' directions, not only on disable.
        sSC = "UPDATE PackagedReportAttr SET Status = " & nStatus & _
        ",DisabledDate = '" & ConDateTime(Date.Now) & "' WHERE ReportID = " & _
        packid

        clsMarsData.WriteData(sSC)

        ' The audit action follows the new status, so the log matches what was written to the
        ' database.
        If nStatus = 1 Then
            clsMarsAudit._LogAudit(oSender.Text, clsMarsAudit.ScheduleType.PACKED, clsMarsAudit.AuditAction.ENABLE)
        Else
            clsMarsAudit._LogAudit(oSender.Text, clsMarsAudit.ScheduleType.PACKED, clsMarsAudit.AuditAction.DISABLE)
        End If


    End Sub

    ''' <summary>
    ''' Rebuilds the data snapshot for the selected event, but only when its EventAttr row holds one
    ''' of the two database event types; any other type gets a warning.
    ''' </summary>
    Private Sub mnuRecreateDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecreateDB.Click
        Dim SQL As String
        Dim sTEventType As String
        Dim nID As Integer
        Dim oRs As ADODB.Recordset
        Dim filepath As String
        Dim search1, search2, popserver As String

        nID = lsvWindow.SelectedItems(0).Tag.Split(":")(1)

        SQL = "SELECT * FROM EventAttr WHERE EventID =" & nID

        oRs = clsMarsData.GetData(SQL)

        ' A missing recordset or no matching row ends the handler without any message.
        If oRs Is Nothing Then Exit Sub
        If oRs.EOF = True Then
            oRs.Close()
            Exit Sub
        End If

        sTEventType = oRs("eventtype").Value


        Select Case sTEventType.ToLower
            Case "database record has changed", "database record exists"
                search1 = IsNull(oRs("search1").Value, "")
                search2 = IsNull(oRs("search2").Value, "")
                filepath = IsNull(oRs("filepath").Value, "")
                popserver = IsNull(oRs("popserver").Value, "")
                oRs.Close()
                Dim oEvent As New clsMarsEvent

                ' CacheData receives the item text, search2, search1 and filepath in that order;
                ' the success message appears only when it returns True, and a False result shows
                ' nothing here.
                If oEvent.CacheData(lsvWindow.SelectedItems(0).Text, search2, search1, filepath) = True Then

                    MessageBox.Show("Database snapshot recreated successfully!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Case Else
                oRs.Close()
                MessageBox.Show("The selected action is not valid for this type of Event-Based Schedule", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
        End Select
    End Sub

#End Region

End Class
