Public Class frmTaskRunSchedule
    Inherits frmTaskMaster
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by cmdOK_Click; AddTask and EditTask read it
    ''' after ShowDialog returns, and when it is True they write nothing to Tasks.
    ''' </summary>
    Dim UserCancel As Boolean

    Private Sub frmTaskRunSchedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' ScheduleID defaults to 99999 when omitted and is used both as the new row's ScheduleID and
    ''' as the key passed to GetOrderID.
    ''' </summary>
    Public Sub AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        Dim clsMarsUI As New clsMarsUI
        Dim sCols As String
        Dim sVals As String
        Dim SQL As String
        Dim nextID As Integer
        Dim scheduleType As String
        Dim scheduleDet As Integer
        Dim frmRunType As frmTaskRunWhen
        Dim taskName As String

        AppStatus(True)

        clsMarsUI.BuildTree(tvMars, True, True)

        tvMars.Nodes(0).Expand()

        ' Selecting the root fires tvMars_AfterSelect, so txtPath already shows a path when the
        ' dialog opens.
        tvMars.SelectedNode = tvMars.Nodes(0)

        AppStatus(False)

        ' Blocks until cmdOK_Click closes the form after validation, or until Cancel closes it.
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        Dim clsMarsData As New clsMarsData
        Dim clsTask As New clsMarsTask

        nextID = clsMarsData.CreateDataID("", "")
        sCols = "TaskID, ScheduleID,TaskType,TaskName,Subject,PauseInt,ProgramPath,OrderID"
        ' The selected node's Tag holds two colon-separated parts. For a Tag of "A:42", Subject
        ' gets 'A' and PauseInt gets 42.
        scheduleType = GetDelimitedWord(tvMars.SelectedNode.Tag, 1, ":")
        scheduleDet = GetDelimitedWord(tvMars.SelectedNode.Tag, 2, ":")

        ' Values follow the sCols order. The task name has its single quotes doubled, and the
        ' tree's full path goes into ProgramPath.
        sVals = nextID & "," & _
        ScheduleID & "," & _
        "'RunSchedule','" & _
        txtName.Text.Replace("'", "''") & "','" & _
        scheduleType & "'," & _
        scheduleDet & ",'" & _
        SQLPrepare(tvMars.SelectedNode.FullPath) & "'," & _
        clsTask.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(SQL, True, False)

        _Delay(0.5)

        frmRunType = New frmTaskRunWhen

        ' SetTaskRunWhen receives the TaskID that was just inserted.
        If ShowAfter = True Then
            frmRunType.SetTaskRunWhen(nextID)
        End If
    End Sub

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oTask As New clsMarsData
        Dim SQL As String
        Dim oData As ADODB.Recordset
        Dim frmRunType As frmTaskRunWhen
        Dim clsMarsUI As New clsMarsUI
        Dim pauseInt As Integer
        Dim Subject As String
        Dim PATH As String

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oData = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        clsMarsUI.BuildTree(tvMars, True, True)

        ' The stored Subject and PauseInt are joined back into the "Subject:PauseInt" Tag form so
        ' that FindNode can reselect the task's schedule in the rebuilt tree.
        If oData Is Nothing = False AndAlso oData.EOF = False Then
            pauseInt = oData.Fields("pauseint").Value
            Subject = oData.Fields("subject").Value
            txtName.Text = oData.Fields("taskname").Value
            PATH = oData.Fields("programpath").Value

            ' If no node is selected yet, reading FullPath throws, and the stored ProgramPath is
            ' shown instead.
            Try
                txtPath.Text = tvMars.SelectedNode.FullPath
            Catch
                txtPath.Text = PATH
            End Try

            clsMarsUI.FindNode(Subject & ":" & pauseInt, tvMars, tvMars.Nodes(0))

        End If

        ' Runs whether or not a row was found.
        If oData Is Nothing = False Then oData.Close()

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        ' The values are taken again from the node chosen in the dialog, using the same Tag split
        ' as AddTask.
        Subject = GetDelimitedWord(tvMars.SelectedNode.Tag, 1, ":")
        pauseInt = GetDelimitedWord(tvMars.SelectedNode.Tag, 2, ":")

        SQL = "TaskName = '" & txtName.Text.Replace("'", "''") & "'," & _
        "ProgramPath = '" & SQLPrepare(tvMars.SelectedNode.FullPath) & "'," & _
        "Subject = '" & Subject & "'," & _
        "PauseInt = " & pauseInt

        ' Only the name, path, Subject and PauseInt change. TaskType, ScheduleID and OrderID keep
        ' their stored values.
        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL, True, False)

        frmRunType = New frmTaskRunWhen

        If ShowAfter = True Then
            frmRunType.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    ''' <summary>
    ''' Checks run in order: a node must be selected, the name must not be empty, and the node's Tag
    ''' type must not be folder or desktop. Only when all three pass does the form close with
    ''' UserCancel cleared.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        'validate

        If tvMars.SelectedNode Is Nothing Then
            Me.ep.SetError(tvMars, "Please select the schedule to execute")
            tvMars.Focus()
            Exit Sub
        ElseIf txtName.Text.Length = 0 Then
            Me.ep.SetError(txtName, "Please provide a name for the task")
            txtName.Focus()
            Exit Sub
        ElseIf tvMars.SelectedNode.Tag.split(":")(0).ToLower = "folder" Or tvMars.SelectedNode.Tag.split(":")(0).ToLower = "desktop" Then
            Me.ep.SetError(tvMars, "Please select the schedule to execute")
            tvMars.Focus()
            Exit Sub
        End If

        UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears any tree error and keeps txtPath in step with the selection.
    ''' </summary>
    Private Sub tvMars_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvMars.AfterSelect
        Me.ep.SetError(Me.tvMars, "")

        Me.txtPath.Text = Me.tvMars.SelectedNode.FullPath

        Me.tvMars.SelectedNode.Expand()
    End Sub

    ''' <summary>
    ''' Clears the missing-name error as soon as the user types.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Me.ep.SetError(txtName, "")
    End Sub
End Class
