Imports System.Data.OleDb
Imports System.ServiceProcess
Imports Microsoft.Win32
''' <summary>
''' A modal dialog defines a task that creates a registry key, storing the parent key path in the
''' ProgramPath column and the new key name in FileList. AddTask and EditTask both call ShowDialog
''' and then read UserCancel to decide whether to write. Both set it first; the OK handler clears
''' it and closes the form only after validation passes. AddTask inserts a new Tasks row of type
''' RegistryCreateKey, while EditTask first loads the row into the controls and then updates it.
''' Both open frmTaskRunWhen for the task afterwards, but only when ShowAfter is True.
''' </summary>
Public Class frmTaskAddKey
    Inherits frmTaskMaster
    ''' <summary>
    ''' Set to True before ShowDialog, cleared only by cmdOK_Click and read after ShowDialog returns.
    ''' </summary>
    Dim UserCancel As Boolean

    Private Sub frmTaskAddKey_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub
    ''' <summary>
    ''' ScheduleID defaults to 99999 when the caller gives none.
    ''' </summary>
    Public Sub AddTask(Optional ByVal ScheduleID As Int32 = 99999, Optional ByVal ShowAfter As Boolean = True)

        UserCancel = True
        Me.ShowDialog()

        If UserCancel Then Return

        Dim nTaskID As Int32
        Dim oData As New clsMarsData
        Dim oRunWhen As frmTaskRunWhen
        Dim clsMarsTask As New clsMarsTask

        nTaskID = clsMarsData.CreateDataID("", "")

        Dim FieldNames As String = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath,FileList,OrderID"
        ' Values follow the FieldNames order. Text values go through SQLPrepare and are quoted,
        ' while numbers are not.
        Dim FieldValues As String = nTaskID & "," & _
        ScheduleID & ",'" & _
        "RegistryCreateKey" & "','" & _
        SQLPrepare(txtName.Text) & "','" & _
        SQLPrepare(ucReg.lblPath.Text) & "','" & _
        SQLPrepare(txtKey.Text) & "'," & _
        clsMarsTask.GetOrderID(ScheduleID)


        Dim SQL As String = "INSERT INTO Tasks (" & FieldNames & ") VALUES (" & _
        FieldValues & ")"

        clsMarsData.WriteData(SQL, True, False)

        _Delay(0.5)
        oRunWhen = New frmTaskRunWhen

        ' The form is always created but shown only when ShowAfter is True.
        If ShowAfter = True Then oRunWhen.SetTaskRunWhen(nTaskID)

    End Sub
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oRs As ADODB.Recordset
        Dim SQL As String
        Dim oData As New clsMarsData
        Dim oRunWhen As frmTaskRunWhen

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' The controls are filled only when a row is found; otherwise the dialog opens blank.
        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            txtName.Text = oRs("taskname").Value
            txtKey.Text = oRs("filelist").Value
            ucReg.lblPath.Text = oRs("programpath").Value
        End If

        If Not oRs Is Nothing Then oRs.Close()

        UserCancel = True
        Me.ShowDialog()

        If UserCancel Then Return

        Dim sVals As String

        ' Only these three columns change, so TaskType, ScheduleID and OrderID keep their stored
        ' values.
        sVals = "TaskName = '" & SQLPrepare(txtName.Text) & "'," & _
        "FileList = '" & SQLPrepare(txtKey.Text) & "'," & _
        "ProgramPath = '" & SQLPrepare(ucReg.lblPath.Text) & "'"

        SQL = "UPDATE Tasks SET " & _
        sVals & " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL, True, False)

        oRunWhen = New frmTaskRunWhen

        If ShowAfter = True Then oRunWhen.SetTaskRunWhen(nTaskID)

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        ' The checks run in order: task name, key name, a selected node, and a node that is not
        ' the root. The first failure flags its control and returns with the dialog still open.
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please provide the name for the task")
            txtName.Focus()

            Return
        ElseIf txtKey.Text.Length = 0 Then
            ep.SetError(txtKey, "Please enter the name of the new key")
            txtKey.Focus()
            Return
        ElseIf ucReg.tvRegistry.SelectedNode Is Nothing Then
            ep.SetError(ucReg, "Please select the node to add the key into")
            Return
        ElseIf ucReg.tvRegistry.SelectedNode.Text = "My Computer" Then
            ep.SetError(ucReg, "Please select a valid key")
            Return
        Else

            UserCancel = False
            Me.Close()

        End If

    End Sub
End Class
