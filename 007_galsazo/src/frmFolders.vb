Public Class frmFolders
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set before ShowDialog and cleared only by OK, so Cancel, Escape and any other close count as
    ''' a cancel; GetFolder reads it and then clears it.
    ''' </summary>
    Dim isCancel As Boolean
    ''' <summary>
    ''' The node selected when OK was clicked; Mono clears the tree's selection once the dialog
    ''' closes, so GetFolder returns this one.
    ''' </summary>
    Dim oChosen As TreeNode
    ''' <summary>
    ''' When True, selecting a "Desktop" node also enables OK.
    ''' </summary>
    Public SelectDeskTop As Boolean = False

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        isCancel = True
        Me.Close()
    End Sub

    Private Sub frmFolders_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oUI As New clsMarsUI

        MarsGlobal.FormatForWinXP(Me)

        ' Rebuilds the whole tree; expanding Nodes(0) assumes BuildTree always adds at least one
        ' root node.
        oUI.BuildTree(tvFolders, False, False)
        tvFolders.Nodes(0).Expand()
    End Sub

    ''' <summary>
    ''' Shows the form modally and returns two strings: the node path and the second ":" field of
    ''' its Tag, e.g. Tag "Folder:12" gives "12". On cancel it returns "" and "0".
    ''' </summary>
    Function GetFolder(Optional ByVal sTitle As String = "Please select the folder") As String()
        Dim Values(1) As String

        Label1.Text = sTitle

        isCancel = True
        Me.ShowDialog()

        If isCancel = True Then
            Values(0) = ""
            Values(1) = 0
            Me.Close()
            isCancel = False
            Return Values
        End If

        ' OK is only enabled after a node is selected, so oChosen is set when the dialog
        ' closes without cancelling.
        Values(0) = oChosen.FullPath
        Values(1) = GetDelimitedWord(oChosen.Tag, 2, ":")

        Return Values

    End Function

    Private Sub tvFolders_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvFolders.AfterSelect
        ' Tags look like "Type:Id"; the first field decides which buttons are available.
        Dim nodeType As String = GetDelimitedWord(tvFolders.SelectedNode.Tag, 1, ":")

        If nodeType = "Folder" Then
            cmdOK.Enabled = True
        ElseIf Me.SelectDeskTop Then
            If nodeType = "Desktop" Then
                cmdOK.Enabled = True
            Else
                cmdOK.Enabled = False
            End If
        Else
            cmdOK.Enabled = False
        End If

        If nodeType = "Folder" Or nodeType = "Desktop" Then
            btnNewFolder.Enabled = True
        Else
            btnNewFolder.Enabled = False
        End If
    End Sub



    Private Sub tvFolders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvFolders.Click
        On Error Resume Next

        ' Enables OK for Folder nodes, and for the Desktop when SelectDeskTop is set, as AfterSelect
        ' does; any error, such as having no selection, is ignored and leaves OK disabled.
        Dim nodeType As String = GetDelimitedWord(tvFolders.SelectedNode.Tag, 1, ":")

        If nodeType = "Folder" Or (Me.SelectDeskTop And nodeType = "Desktop") Then
            cmdOK.Enabled = True
        Else
            cmdOK.Enabled = False
        End If

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        oChosen = tvFolders.SelectedNode
        isCancel = False
        Me.Close()
    End Sub

    Private Sub tvFolders_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvFolders.DoubleClick
        ' GetNodeCount(True) counts all descendants, so double-click acts as OK only on a leaf
        ' node.
        If cmdOK.Enabled = True And tvFolders.SelectedNode.GetNodeCount(True) = 0 Then

            cmdOK_Click(sender, e)

        End If
    End Sub

    Private Sub btnNewFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewFolder.Click
        On Error Resume Next
        ' The new folder's parent id is the second field of the selected node's Tag.
        Dim parent As Integer = tvFolders.SelectedNode.Tag.split(":")(1)
        Dim folderValues As Hashtable

        folderValues = clsMarsUI.MainUI.NewFolder(parent)

        ' Nothing means no folder was created, so the tree is left as it is.
        If folderValues Is Nothing Then Return

        clsMarsUI.MainUI.BuildTree(tvFolders, False, False)
        tvFolders.Nodes(0).Expand()

        ' The tree was rebuilt, so the new folder is found again by its Tag.
        clsMarsUI.MainUI.FindNode(folderValues("Tag"), tvFolders, Nothing)

        'refresh the views
        For Each vw As frmWindow In MarsGlobal.oWindow
            clsMarsUI.MainUI.RefreshView(vw)
        Next
    End Sub
End Class
