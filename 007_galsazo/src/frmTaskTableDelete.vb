' Defines a dialog for creating or editing a scheduled task that drops one database table. AddTask
' and EditTask each show the form modally and save only if the UserCancel flag is False
' afterwards, which only a validated OK click sets. The task is stored as a row in Tasks: the DSN,
' user ID and password joined with "|" go in ProgramParameters, the table name in ProgramPath, and
' the DROP TABLE statement in Msg. The table list is filled only after cmdValidate confirms the
' DSN settings.
Imports System.Windows.Forms
Partial Public Class frmTaskTableDelete
    Inherits frmTaskMaster
    ''' <summary>
    ''' True means the dialog closed without a validated OK, so the caller must not save.
    ''' </summary>
    Dim UserCancel As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The table group stays disabled until the DSN control validates, and validating again reloads
    ''' cmbTables with that connection's tables.
    ''' </summary>
    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        If UcDSN._Validate = True Then
            grpTable.Enabled = True

            Dim Data As New clsMarsData

            Data.GetTables(cmbTables, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

        Else
            grpTable.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The error provider marks the first empty field and the form stays open.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please specify the name for the task")
            txtName.Focus()
            Exit Sub
        ElseIf cmbTables.Text = "" Then
            ep.SetError(cmbTables, "Please select the table to delete")
            cmbTables.Focus()
            Exit Sub
        End If

        UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' This only sets the flag, and nothing here closes the form.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

   
    Public Sub AddTask(ByVal ScheduleID As Integer, Optional ByVal ShowAfter As Boolean = True)

        ' The flag is preset so that closing the dialog any way other than a validated OK counts
        ' as a cancel.
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        Dim nTaskID As Integer
        Dim oData As New clsMarsData
        Dim sCols As String
        Dim sVals As String
        Dim sdb As String
        Dim sConstr As String
        Dim sSQL As String
        Dim oTask As New clsMarsTask

        nTaskID = clsMarsData.CreateDataID("", "")

        'conn string stored in programparameters
        'sql string stored in msg

        sConstr = UcDSN.cmbDSN.Text & "|" & _
            UcDSN.txtUserID.Text & "|" & _
            UcDSN.txtPassword.Text & "|"

        sSQL = "DROP TABLE " & cmbTables.Text

        sCols = "TaskID,ScheduleID,TaskType,TaskName,ProgramParameters,ProgramPath,Msg,OrderID"

        ' The values follow the order in sCols, and every text value goes through SQLPrepare. The
        ' new task takes the OrderID that GetOrderID returns for its schedule.
        sVals = nTaskID & "," & ScheduleID & ",'DBDeleteTable','" & _
            MarsCommon.SQLPrepare(txtName.Text) & "','" & _
            MarsCommon.SQLPrepare(sConstr) & "','" & _
            MarsCommon.SQLPrepare(cmbTables.Text) & "','" & _
            MarsCommon.SQLPrepare(sSQL) & "'," & oTask.GetOrderID(ScheduleID)

        sSQL = "INSERT INTO Tasks(" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(sSQL, True, False)

        _Delay(0.5)

        Dim oUI As New frmTaskRunWhen

        ' The run-when settings are only opened when ShowAfter is True.
        If ShowAfter = True Then
            oUI.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim sCols As String
        Dim sConstr As String
        Dim sSQL As String

        sSQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' If there is no recordset or no matching row, the method returns without showing the
        ' dialog.
        If oRs Is Nothing = False Then

            If oRs.EOF = False Then

                Me.txtName.Text = oRs("taskname").Value
                sConstr = oRs("programparameters").Value

                ' The first three fields of the stored string are read, so "Sales|sa|pw|" fills in
                ' Sales, sa and pw.
                UcDSN.cmbDSN.Text = MarsCommon.GetDelimitedWord(sConstr, 1, "|")
                UcDSN.txtUserID.Text = MarsCommon.GetDelimitedWord(sConstr, 2, "|")
                UcDSN.txtPassword.Text = MarsCommon.GetDelimitedWord(sConstr, 3, "|")

                cmbTables.Text = oRs("programpath").Value

                oRs.Close()

                ' As in AddTask, nothing is saved unless OK passes its checks.
                UserCancel = True
                Me.ShowDialog()

                If UserCancel = True Then Exit Sub

                sConstr = UcDSN.cmbDSN.Text & "|" & _
                UcDSN.txtUserID.Text & "|" & _
                UcDSN.txtPassword.Text & "|"

                sSQL = "DROP TABLE " & cmbTables.Text


                ' Only these four columns are rewritten, so TaskID, ScheduleID, TaskType and
                ' OrderID keep their stored values.
                sCols = "TaskName = '" & MarsCommon.SQLPrepare(txtName.Text) & "'," & _
                "ProgramParameters = '" & MarsCommon.SQLPrepare(sConstr) & "'," & _
                "ProgramPath = '" & MarsCommon.SQLPrepare(cmbTables.Text) & "'," & _
                "Msg = '" & MarsCommon.SQLPrepare(sSQL) & "'"

                sSQL = "UPDATE Tasks SET " & sCols & " WHERE TaskID = " & nTaskID

                clsMarsData.WriteData(sSQL, True, False)

                Dim oUI As New frmTaskRunWhen

                If ShowAfter = True Then
                    oUI.SetTaskRunWhen(nTaskID)
                End If

            Else
                oRs.Close()
            End If
        End If


    End Sub

    Private Sub frmTaskTableDelete_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call MarsGlobal.FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Typing clears the name error left by cmdOK.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Me.ep.SetError(Me.txtName, "")
    End Sub

    ''' <summary>
    ''' Picking a table clears the table error left by cmdOK.
    ''' </summary>
    Private Sub cmbTables_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTables.SelectedIndexChanged
        ep.SetError(Me.cmbTables, "")
    End Sub
End Class
