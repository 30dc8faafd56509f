''' <summary>
''' Lists the XML task-list files in the Tasks folder under sAppPath and returns the path of the one
''' the user picks. _GetTaskListPath shows the form modally and, once it closes, returns either an
''' empty string, if the Cancel flag was set, or the Tag of the selected item. Every item's Tag must
''' therefore hold that file's current full path. Rename and delete change the file first and then
''' the item, so the list and the disk stay in step. Selecting an item reads its tasks through
''' clsMarsData.GetXML into the list's tooltip.
''' </summary>
Public Class frmTaskManager
    ''' <summary>
    ''' Set before ShowDialog, cleared only by the Select button, and read by _GetTaskListPath after
    ''' the dialog closes.
    ''' </summary>
    Dim UserCancel As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmTaskManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Files() As String
        Dim f As String
        Dim lsv As ListViewItem

        ' Creating the folder first lets GetFiles succeed on a first run, which leaves the list
        ' empty.
        If System.IO.Directory.Exists(sAppPath & "Tasks") = False Then
            System.IO.Directory.CreateDirectory(sAppPath & "Tasks")
        End If

        Files = System.IO.Directory.GetFiles(sAppPath & "Tasks", "*.xml")

        For Each f In Files
            lsv = New ListViewItem

            ' Only the display text loses ".xml", so a file named Weekly.xml shows as Weekly.
            lsv.Text = ExtractFileName(f).Replace(".xml", String.Empty)
            lsv.ImageIndex = 0
            ' The full path kept here is what rename, delete, the tooltip and _GetTaskListPath all
            ' act on.
            lsv.Tag = f

            Me.lsvTasks.Items.Add(lsv)
        Next



    End Sub


    Private Sub lsvTasks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvTasks.SelectedIndexChanged
        Dim tasks As ADODB.Recordset
        Dim TooltipText As String
        Dim cmd As clsMarsData = New clsMarsData

        ' This event also fires when the selection is cleared, so no item may be selected.
        If lsvTasks.SelectedItems.Count = 0 Then Return

        tasks = clsMarsData.GetXML(lsvTasks.SelectedItems(0).Tag)

        If tasks Is Nothing Then
            ToolTip1.SetToolTip(Me.lsvTasks, String.Empty)
            Return
        End If

        Do While tasks.EOF = False
            ' Each task adds a line such as "- type: name". The tooltip belongs to the whole list,
            ' so it shows the tasks of the last list selected.
            TooltipText &= "- " & tasks.Fields("tasktype").Value & ": " & tasks.Fields("taskname").Value & Environment.NewLine

            tasks.MoveNext()
        Loop

        ToolTip1.SetToolTip(Me.lsvTasks, TooltipText)

        tasks.Close()

    End Sub

    Private Sub lsvTasks_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvTasks.MouseUp
        If lsvTasks.SelectedItems.Count = 0 Then Return

        If e.Button = Windows.Forms.MouseButtons.Right Then
            Me.mnuTasks.Show(Me.lsvTasks, New Point(e.X, e.Y))
        End If
    End Sub

    Private Sub mnuRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRename.Click
        If lsvTasks.SelectedItems.Count = 0 Then Return

        ' Editing works because LabelEdit is on; the new name arrives in lsvTasks_AfterLabelEdit.
        Me.lsvTasks.SelectedItems(0).BeginEdit()
    End Sub

    Private Sub lsvTasks_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles lsvTasks.AfterLabelEdit
        ' A cancelled or empty edit keeps the old text and moves no file.
        If e.Label Is Nothing OrElse e.Label.Length = 0 Then
            e.CancelEdit = True
            Return
        End If

        Dim lsv As ListViewItem = lsvTasks.Items(e.Item)

        ' The file is moved before Tag changes, so Tag only takes the new path once the move has
        ' succeeded.
        Try
            System.IO.File.Move(lsv.Tag, sAppPath & "Tasks\" & e.Label & ".xml")
            lsv.Tag = sAppPath & "Tasks\" & e.Label & ".xml"
        Catch ex As Exception
            e.CancelEdit = True
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        If lsvTasks.SelectedItems.Count = 0 Then Return

        Dim res As DialogResult = MessageBox.Show("Delete the selected task list?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If res = Windows.Forms.DialogResult.Yes Then
            Dim lsv As ListViewItem = lsvTasks.SelectedItems(0)

            System.IO.File.Delete(lsv.Tag)
            lsv.Remove()
        End If
    End Sub


    Public Function _GetTaskListPath() As String

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then
            Return String.Empty
        Else
            ' Select closes the form only when an item is selected, so item 0 exists here.
            Return Me.lsvTasks.SelectedItems(0).Tag
        End If
    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        If lsvTasks.SelectedItems.Count = 0 Then
            MessageBox.Show("Please select the task list", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' Clearing UserCancel lets _GetTaskListPath return the selected path.
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub lsvTasks_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvTasks.DoubleClick
        If lsvTasks.SelectedItems.Count = 0 Then Return

        cmdSelect_Click(sender, e)
    End Sub
End Class
