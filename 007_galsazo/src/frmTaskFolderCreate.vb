Public Class frmTaskFolderCreate
    Inherits frmTaskMaster
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by cmdOK_Click; AddTask and EditTask check it
    ''' after ShowDialog returns and then skip every database write.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Event ID handed to the Insert &gt; Constants and Database Field pickers; it stays 99999
    ''' unless a caller sets m_EventID.
    ''' </summary>
    Dim eventID As Integer = 99999

    Public Property m_EventID() As Int32
        Get
            Return eventID
        End Get
        Set(ByVal Value As Int32)
            eventID = Value
        End Set
    End Property

    ''' <summary>
    ''' Fills txtPath from the folder browser and ignores the dialog's result, so only an empty
    ''' SelectedPath leaves the box unchanged.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        fbd.ShowDialog()

        Dim path As String = fbd.SelectedPath

        If path = "" Then Return

        ' The trailing backslash is forced so that the saved path plus the folder name join into
        ' one path, e.g. "\\srv\share" becomes "\\srv\share\" and, with "Reports",
        ' "\\srv\share\Reports".
        txtPath.Text = _CreateUNC(path)

        If txtPath.Text.EndsWith("\") = False Then txtPath.Text &= "\"
    End Sub

    ''' <summary>
    ''' Only an empty folder name keeps the dialog open; the error icon is set against the
    ''' folder-name box.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        If txtFolderName.Text.Length = 0 Then
            ep.SetError(txtFolderName, "Please enter a folder name")
            txtFolderName.Text = ""
            txtFolderName.Focus()
            Exit Sub
        End If

        UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Creates a new Task and adds it to the specified schedule.
    ''' </summary>
    ''' <param name="ScheduleID">The ID of the schedule that this task will be added to.</param>
    ''' <param name="ShowAfter">Indicates whether to show the 'Run When' dialog once the task is added. Defaults to true.</param>
    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)

        ' Modal: the code below runs only after the form closes through OK or Cancel.
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Function

        Dim oRes As DialogResult
        Dim TaskID As Integer
        Dim clsMarsData As New clsMarsData
        Dim SQL As String
        Dim oTask As frmTaskRunWhen
        Dim Fields As String
        Dim Values As String
        Dim oTaskX As New clsMarsTask

        ' A new TaskID is taken from the tasks table before the insert so that the same ID can be
        ' handed to the Run When dialog.
        TaskID = clsMarsData.CreateDataID("tasks", "taskid")

        '***Insert the task into the table
        Fields = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath,OrderID"
        ' ProgramPath stores the parent path and the folder name as one string; single quotes are
        ' doubled so the name cannot break the SQL literal. OrderID comes from the schedule's
        ' current tasks.
        Values = TaskID & "," & ScheduleID & ",'CreateFolder','" & txtName.Text.Replace("'", "''") & _
            "','" & (txtPath.Text & txtFolderName.Text).Replace("'", "''") & "'," & oTaskX.GetOrderID(ScheduleID)


        SQL = "INSERT INTO Tasks (" & Fields & ") VALUES (" & Values & ")"
        clsMarsData.WriteData(SQL, , False)

        _Delay(0.5)

        '***Add the run when dialog
        oTask = New frmTaskRunWhen

        ' The Run When form is always constructed, but the task's timing is set only when
        ' ShowAfter is True.
        If ShowAfter = True Then
            oTask.SetTaskRunWhen(TaskID)
        End If

    End Function

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim clsMarsData As New clsMarsData
        Dim rstTasks As ADODB.Recordset
        Dim oTask As frmTaskRunWhen
        Dim SQL As String
        '***Load the info based on nTaskID. then show the dialog and update the task
        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        ' Loads the task so the dialog opens with its current values; if no row is found the boxes
        ' stay empty.
        rstTasks = clsMarsData.GetData(SQL)

        With rstTasks
            If rstTasks IsNot Nothing And (rstTasks.EOF = False) Then
                txtName.Text = rstTasks("taskname").Value
                Dim progpath As String = rstTasks("programpath").Value

                ' Splits the stored ProgramPath at its last backslash: "\\srv\share\Reports" gives
                ' the folder name "Reports" and, by subtracting that length, the path
                ' "\\srv\share\". A path that ends in "\" gives an empty folder name and the whole
                ' path.
                txtFolderName.Text = progpath.Split("\")(progpath.Split("\").Length - 1)

                txtPath.Text = progpath.Substring(0, progpath.Length - txtFolderName.Text.Length)
            End If
            .Close()
        End With

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        ' Writes back the same combined path that AddTask builds, so the split above and this join
        ' stay inverse operations.
        SQL = "TaskName = '" & txtName.Text.Replace("'", "''") & "',ProgramPath = '" & (txtPath.Text & txtFolderName.Text).Replace("'", "''") & "'"
        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL)

        oTask = New frmTaskRunWhen

        If ShowAfter = True Then
            oTask.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True

        Me.Close()
    End Sub

    Private Sub txtFolderName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFolderName.TextChanged
        ' Typing in a box clears any error icon shown beside that box.
        ep.SetError(sender, "")
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPath.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub frmTaskFolderCreate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
        ' The clipboard and insert menu is attached only to the path and folder-name boxes, not to
        ' the task name.
        txtFolderName.ContextMenu = Me.mnuInserter
        txtPath.ContextMenu = Me.mnuInserter
    End Sub

    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        ' If the focused control is not a TextBox the cast fails and the error is swallowed, so
        ' each edit command below does nothing.
        On Error Resume Next

        Dim ctl As TextBox = Me.ActiveControl

        ctl.Undo()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        On Error Resume Next
        Dim ctl As TextBox = Me.ActiveControl

        ctl.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        On Error Resume Next
        Dim ctl As TextBox = Me.ActiveControl

        ctl.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        On Error Resume Next
        Dim ctl As TextBox = Me.ActiveControl

        ctl.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        On Error Resume Next
        Dim ctl As TextBox = Me.ActiveControl

        ' Assigning an empty string removes the selected text.
        ctl.SelectedText = ""
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        On Error Resume Next
        Dim ctl As TextBox = Me.ActiveControl

        ctl.SelectAll()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim oInsert As New frmInserter(Me.m_EventID)

        oInsert.GetConstants(Me, Nothing)
    End Sub

    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next
        Dim dsnInsert As New frmDataItems
        Dim ctl As TextBox = Me.ActiveControl

        ' The chosen data item replaces the current selection, or is inserted at the caret when
        ' nothing is selected.
        ctl.SelectedText = dsnInsert._GetDataItem(Me.m_EventID)
    End Sub
End Class
