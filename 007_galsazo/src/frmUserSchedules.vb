Public Class frmUserSchedules
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by the OK click. AssignSchedules reads it
    ''' after ShowDialog returns, so only OK saves the assignments.
    ''' </summary>
    Dim UserCancel As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Runs inside ShowDialog, after AssignSchedules has already filled the tree. Nodes(0) must
    ''' therefore exist, and it becomes the initial selection so that AfterSelect sets the Add
    ''' button state straight away.
    ''' </summary>
    Private Sub frmUserSchedules_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
        tvAll.SelectedNode = tvAll.Nodes(0)
        tvAll.Nodes(0).Expand()
    End Sub

    ''' <summary>
    ''' Builds the schedule tree and fills the list with the user's stored items. It then blocks on
    ''' the modal dialog and, unless cancelled, replaces the user's UserView rows with the final
    ''' list contents.
    ''' </summary>
    Public Sub AssignSchedules(ByVal sUserID As String)
        Dim SQL As String
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim oTemp As ADODB.Recordset
        Dim UI As New clsMarsUI
        Dim ID As Integer
        Dim Ok As Boolean


        UI.BuildTree(tvAll, True, False)

        ' Single quotes are doubled so the ID can sit inside a SQL literal; for example O'Neil
        ' becomes O''Neil.
        SQL = "SELECT * FROM UserView WHERE UserID = '" & Replace(sUserID, "'", "''") & "'"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs IsNot Nothing Then
          Do While oRs.EOF = False
            ' Each row is checked for reportid, then packid, then autoid, and the first one that
            ' is non-null and not "0" decides the item kind. A row with none of the three adds
            ' nothing to the list.
            If IsNull(oRs("reportid").Value, "0") <> "0" Then
                ID = oRs("reportid").Value

                ' ID is an Integer, so it is concatenated without quoting. If no ReportAttr row
                ' matches, no item is added for this assignment.
                oTemp = clsMarsData.GetData("SELECT ReportTitle FROM ReportAttr WHERE ReportID = " & ID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oTemp Is Nothing = False Then
                    If oTemp.EOF = False Then
                        Dim oItem As New ListViewItem

                        oItem.Text = oTemp.Fields(0).Value
                        ' The tag has the same "Kind:ID" shape the tree nodes carry and the save
                        ' loop splits on; for example "Report:42" gives kind "Report" and ID "42".
                        oItem.Tag = "Report:" & ID
                        ' Index into imgFolders. The same index is used per kind in cmdNext_Click:
                        ' 6 report, 3 package, 7 automation, 1 folder, 5 smart folder.
                        oItem.ImageIndex = 6

                        Me.lsvSelected.Items.Add(oItem)
                    End If

                    oTemp.Close()

                End If
            ElseIf IsNull(oRs("packid").Value, "0") <> "0" Then
                ID = oRs("packid").Value

                oTemp = clsMarsData.GetData("SELECT PackageName FROM PackageAttr WHERE PackID = " & ID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oTemp Is Nothing = False Then
                    If oTemp.EOF = False Then
                        Dim oItem As New ListViewItem

                        oItem.Text = oTemp.Fields(0).Value
                        oItem.Tag = "Package:" & ID
                        oItem.ImageIndex = 3

                        Me.lsvSelected.Items.Add(oItem)
                    End If

                    oTemp.Close()

                End If
            ElseIf IsNull(oRs("autoid").Value, "0") <> "0" Then
                ID = oRs("autoid").Value

                oTemp = clsMarsData.GetData("SELECT AutoName FROM AutomationAttr WHERE AutoID = " & ID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oTemp Is Nothing = False Then
                    If oTemp.EOF = False Then
                        Dim oItem As New ListViewItem

                        oItem.Text = oTemp.Fields(0).Value
                        oItem.Tag = "Automation:" & ID
                        oItem.ImageIndex = 7

                        Me.lsvSelected.Items.Add(oItem)
                    End If

                    oTemp.Close()

                End If

            End If


            oRs.MoveNext()
          Loop

          oRs.Close()
          End If


        For Each nd As TreeNode In tvAll.Nodes
            nd.Expand()
        Next

        ' Blocks until the form closes through OK or Cancel. Nothing below runs while the dialog
        ' is open.
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then
            Exit Sub
        Else
            Dim oUser As New clsMarsUsers

            ' Every stored row for the user is deleted before re-inserting. The stored set
            ' afterwards is exactly the list, so removing an item from the list drops that
            ' assignment.
            SQL = "DELETE FROM UserView WHERE UserID = '" & Replace(sUserID, "'", "''") & "'"

            clsMarsData.WriteData(SQL, True, False)

            For Each item As ListViewItem In lsvSelected.Items
                ' Part 0 of the tag is the kind, matched case-sensitively here, and part 1 is the
                ' ID string passed to AssignView. A kind with no matching case is not written
                ' back.
                Select Case item.Tag.Split(":")(0)
                    Case "Report"
                        oUser.AssignView(item.Tag.Split(":")(1), sUserID, clsMarsUsers.enViewType.ViewSingle)
                    Case "Automation"
                        oUser.AssignView(item.Tag.Split(":")(1), sUserID, clsMarsUsers.enViewType.ViewAutomation)
                    Case "Package"
                        oUser.AssignView(item.Tag.Split(":")(1), sUserID, clsMarsUsers.enViewType.ViewPackage)
                    Case "Folder"
                        oUser.AssignView(item.Tag.Split(":")(1), sUserID, clsMarsUsers.enViewType.ViewFolder)
                    Case "SmartFolder"
                        oUser.AssignView(item.Tag.Split(":")(1), sUserID, clsMarsUsers.enViewType.ViewSmartFolder)
                    Case "Event"
                        oUser.AssignView(item.Tag.Split(":")(1), sUserID, clsMarsUsers.enViewType.ViewEvent)
                End Select
            Next
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected tree node into the list, using the node's own tag and an icon chosen by
    ''' kind. Nothing is written to the database until OK.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        If Me.tvAll.SelectedNode Is Nothing Then Exit Sub

        ' The Desktop node is a container, not an assignable item, so it is never added.
        If Me.tvAll.SelectedNode.Tag = "Desktop" Then Exit Sub

        ' The kind is lowercased only for matching. The list item keeps the node's tag unchanged,
        ' and that tag is what the save loop compares case-sensitively.
        Select Case Me.tvAll.SelectedNode.Tag.split(":")(0).ToLower
            Case "report"
                For Each item As ListViewItem In lsvSelected.Items
                    ' Duplicates are detected by display text plus kind, not by ID. A second item
                    ' of the same kind with an identical title is therefore refused.
                    If item.Text = Me.tvAll.SelectedNode.Text And item.Tag.split(":")(0) = "Report" Then Exit Sub
                Next

                Dim oItem As New ListViewItem

                With oItem
                    .Text = Me.tvAll.SelectedNode.Text
                    .Tag = Me.tvAll.SelectedNode.Tag
                    .ImageIndex = 6
                End With

                Me.lsvSelected.Items.Add(oItem)
            Case "automation"
                For Each item As ListViewItem In Me.lsvSelected.Items
                    If item.Text = Me.tvAll.SelectedNode.Text And item.Tag.Split(":")(0) = "Automation" Then Exit Sub
                Next

                Dim oItem As New ListViewItem

                With oItem
                    .Text = Me.tvAll.SelectedNode.Text
                    .Tag = Me.tvAll.SelectedNode.Tag
                    .ImageIndex = 7
                End With

                Me.lsvSelected.Items.Add(oItem)
            Case "package"
                For Each item As ListViewItem In Me.lsvSelected.Items
                    If item.Text = Me.tvAll.SelectedNode.Text And item.Tag.Split(":")(0) = "Package" Then Exit Sub
                Next

                Dim oItem As New ListViewItem


                With oItem
                    .Text = Me.tvAll.SelectedNode.Text
                    .Tag = Me.tvAll.SelectedNode.Tag
                    .ImageIndex = 3
                End With

                Me.lsvSelected.Items.Add(oItem)
            Case "folder"
                For Each item As ListViewItem In Me.lsvSelected.Items
                    If item.Text = Me.tvAll.SelectedNode.Text And item.Tag.Split(":")(0) = "Folder" Then Exit Sub
                Next

                Dim oItem As New ListViewItem
                With oItem
                    .Text = Me.tvAll.SelectedNode.Text
                    .Tag = Me.tvAll.SelectedNode.Tag
                    .ImageIndex = 1
                End With

                Me.lsvSelected.Items.Add(oItem)
            Case "smartfolder"
                For Each item As ListViewItem In Me.lsvSelected.Items
                    If item.Text = Me.tvAll.SelectedNode.Text And item.Tag.Split(":")(0) = "SmartFolder" Then Exit Sub
                Next

                Dim oItem As New ListViewItem
                With oItem
                    .Text = Me.tvAll.SelectedNode.Text
                    .Tag = Me.tvAll.SelectedNode.Tag
                    .ImageIndex = 5
                End With

                Me.lsvSelected.Items.Add(oItem)
        End Select

    End Sub

    ''' <summary>
    ''' The designer sets this button's DialogResult to Cancel, which closes the modal dialog. This
    ''' handler only records that the save must be skipped.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.UserCancel = True
    End Sub

    ''' <summary>
    ''' Clears UserCancel, so AssignSchedules goes on to rewrite the stored assignments.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' Only the first selected item is removed, even if several are selected.
        If Me.lsvSelected.SelectedItems.Count = 0 Then Exit Sub

        Me.lsvSelected.SelectedItems(0).Remove()

    End Sub

    ''' <summary>
    ''' Keeps the Add button in step with the selected node's kind.
    ''' </summary>
    Private Sub tvAll_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvAll.AfterSelect
        If Me.tvAll.SelectedNode Is Nothing Then Exit Sub

        Dim Tag As String = Me.tvAll.SelectedNode.Tag.split(":")(0).ToLower

        Select Case Tag.ToLower
            ' Add is disabled for folder, smart folder and desktop nodes and enabled for every
            ' other kind.
            Case "folder", "smartfolder", "desktop"
                Me.cmdNext.Enabled = False
            Case Else
                Me.cmdNext.Enabled = True
        End Select

    End Sub

End Class
