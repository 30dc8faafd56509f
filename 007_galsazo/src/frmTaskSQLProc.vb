#Region "Imports"
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports DevComponents.DotNetBar
#End Region

''' <summary>
''' Collects the settings for a task that runs a stored procedure and saves them to the Tasks table.
''' AddTask and EditTask each set UserCancel, show the form as a modal dialog, then check the flag,
''' which only OK clears; OK closes the form only when a procedure and a task name are filled in. The
''' Connect button validates the data source control, enables the procedure group and fills the
''' procedure list. The DSN, user ID and password are packed into one pipe-delimited string, and
''' EditTask splits it back apart with GetDelimitedWord.
''' </summary>
Public Class frmTaskSQLProc
    Inherits frmTaskMaster
    ''' <summary>
    ''' Set to True before ShowDialog, cleared only by cmdOK_Click and read after ShowDialog returns
    ''' to decide whether anything is saved.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Passed to the inserter and data-item forms when values are inserted into the parameter text.
    ''' </summary>
    Public m_eventID As Integer = 99999

#Region "Add Tasks"
    ''' <summary>
    ''' The dialog is shown first, so every value read below is what the user left in the controls;
    ''' a cancelled dialog returns Nothing and writes no row.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Return Nothing

        Dim sSQL As String
        Dim TaskID As Integer
        Dim sCols As String
        Dim sVals As String
        Dim oData As New clsMarsData
        Dim oWindow As frmTaskRunWhen

        Dim oTask As New clsMarsTask

        ' The ID is created before the insert so the same value can later go to frmTaskRunWhen.
        TaskID = clsMarsData.CreateDataID("", "")

        Dim params As String

        ' Each field is followed by a pipe, e.g. DSN "Sales", user "sa", password "pw" gives
        ' "Sales|sa|pw|", which EditTask reads back as words 1, 2 and 3.
        params = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"

        sCols = "TaskID,ScheduleID,TaskType,TaskName,PrinterName,ProgramPath,ProgramParameters, OrderID"

        ' Generic columns are reused: PrinterName holds the procedure name and ProgramPath the
        ' parameter text, matching the reads in EditTask.
        sVals = TaskID & "," & _
                ScheduleID & "," & _
                "'SQLProc','" & MarsCommon.SQLPrepare(Me.txtName.Text) & "','" & _
                SQLPrepare(Me.cmbProc.Text) & "','" & _
                SQLPrepare(Me.txtParameters.Text) & "','" & _
                SQLPrepare(params) & "'," & _
                oTask.GetOrderID(ScheduleID)

        sSQL = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(sSQL, True, False)

        _Delay(0.5)

        oWindow = New frmTaskRunWhen

        If ShowAfter = True Then
            ' The run timing is set only when ShowAfter is true, although the window is created
            ' either way.
            oWindow.SetTaskRunWhen(TaskID)
        End If

    End Function
#End Region


#Region "Edit Tasks"
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oMars As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim oWindow As frmTaskRunWhen
        Dim params As String
        Dim sSQL As String
        'read information and display it to the user

        sSQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' Fields are loaded only if the row exists; otherwise the dialog opens empty and the later
        ' UPDATE still targets nTaskID.
        If oRs Is Nothing = False AndAlso oRs.EOF = False Then
            Me.txtName.Text = oRs("taskname").Value
            Me.cmbProc.Text = oRs("printername").Value
            txtParameters.Text = oRs("programpath").Value

            params = oRs("programparameters").Value

            ' Reverses the pipe packing used when saving.
            UcDSN.cmbDSN.Text = GetDelimitedWord(params, 1, "|")
            UcDSN.txtUserID.Text = GetDelimitedWord(params, 2, "|")
            UcDSN.txtPassword.Text = GetDelimitedWord(params, 3, "|")
        End If

        If oRs Is Nothing = False Then
            oRs.Close()
        End If

        ' grpProc starts disabled, so the procedure and parameters can be changed only after
        ' Connect succeeds again.
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Return

        ' Built the same way as in AddTask so both paths store one format.
        params = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"

        'write the new information to the database

        sSQL = "TaskName = '" & SQLPrepare(Me.txtName.Text) & "'," & _
        "PrinterName = '" & SQLPrepare(Me.cmbProc.Text) & "'," & _
        "ProgramPath = '" & SQLPrepare(Me.txtParameters.Text) & "'," & _
        "ProgramParameters = '" & SQLPrepare(params) & "' "

        ' ScheduleID and OrderID are left as they were.
        sSQL = "UPDATE Tasks SET " & sSQL & _
        " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(sSQL, True, False)

        oWindow = New frmTaskRunWhen

        'set the run when frame for the task
        If ShowAfter = True Then
            oWindow.SetTaskRunWhen(nTaskID)
        End If

    End Sub
#End Region

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Checks run in order, so only the first missing field gets an error marker and focus, and
        ' the dialog stays open.
        If Me.cmbProc.Text = "" Then
            ep.SetError(Me.cmbProc, "Please select the stored procedure name")
            Me.cmbProc.Focus()
            Return
        ElseIf txtName.Text = "" Then
            ep.SetError(txtName, "Please enter the task name")
            txtName.Focus()
            Return
        End If

        ' Clearing UserCancel before closing lets the caller go on to save.
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub frmTaskSQLProc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MarsGlobal.FormatForWinXP(Me)
    End Sub


    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' Clears the marker as soon as the user types a name.
        ep.SetError(txtName, "")
    End Sub

    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        txtParameters.Undo()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        txtParameters.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        txtParameters.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        txtParameters.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' Replacing the selection with an empty string deletes it without using the clipboard.
        txtParameters.SelectedText = String.Empty
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        Me.txtParameters.SelectAll()
    End Sub

    Private Sub mnuMars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMars.Click
        Dim oInsert As New frmInserter(Me.m_eventID)
        oInsert.cmbType.Text = "@@BRILETEC Constants"
        oInsert.GetConstants(Me, Nothing)
    End Sub

    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        Dim oItems As New frmDataItems

        Dim sVal As String = oItems._GetDataItem(m_eventID)

        ' An empty result means nothing was chosen; otherwise the value replaces the selection at
        ' the caret.
        If sVal.Length > 0 Then
            Me.txtParameters.SelectedText = sVal
        End If
    End Sub

    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        ' On failure the group is disabled again, so no procedure can be picked from a connection
        ' that did not validate.
        If UcDSN._Validate = True Then
            Me.grpProc.Enabled = True

            Dim odata As New clsMarsData

            ' Lists the procedures using the DSN and credentials currently entered.
            odata.GetStoredProcedures(Me.cmbProc, Me.UcDSN.cmbDSN.Text, Me.UcDSN.txtUserID.Text, Me.UcDSN.txtPassword.Text)
        Else
            Me.grpProc.Enabled = False
        End If
    End Sub

    Private Sub cmbProc_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProc.SelectedIndexChanged
        ' Clears the marker once a procedure is picked.
        ep.SetError(cmbProc, "")
    End Sub
End Class
