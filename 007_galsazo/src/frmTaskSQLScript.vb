''' <summary>
''' Task editor for a task that runs the SQL script file in ProgramPath on the data source in ProgramParameters (DSN|user|password|). AddTask writes a new SQLScript row to Tasks,
''' EditTask changes a stored one; both open frmTaskRunWhen afterwards when ShowAfter is True.
''' </summary>
Public Class frmTaskSQLScript
    Inherits frmTaskMaster

    Dim txtName As New TextBox
    Dim txtPath As New TextBox
    Dim txtDSN As New TextBox
    Dim txtUserID As New TextBox
    Dim txtPassword As New TextBox

    Public Sub New()
        Me.Text = "Execute SQL Script"
        AddField("Task Name", txtName)
        AddField("Script File", txtPath)
        AddField("DSN", txtDSN)
        AddField("User ID", txtUserID)
        AddField("Password", txtPassword)
        txtPassword.PasswordChar = "*"c
    End Sub

    Public Sub AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        SaveFields(clsMarsData.CreateDataID("", ""), ScheduleID, ShowAfter)
    End Sub

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        SaveFields(nTaskID, 0, ShowAfter)
    End Sub

    Protected Overrides Sub FillFields(ByVal oRs As ADODB.Recordset)
        txtPath.Text = IsNull(oRs("programpath").Value, "")
        Dim params As String = IsNull(oRs("programparameters").Value, "")

        txtDSN.Text = GetDelimitedWord(params, 1, "|")
        txtUserID.Text = GetDelimitedWord(params, 2, "|")
        txtPassword.Text = GetDelimitedWord(params, 3, "|")
    End Sub

    Private Sub SaveFields(ByVal nTaskID As Integer, ByVal ScheduleID As Integer, ByVal ShowAfter As Boolean)
        Dim oRs As ADODB.Recordset = ShowTask(txtName, nTaskID, ScheduleID, "SQLScript")

        If oRs Is Nothing Then Return

        oRs("ProgramPath").Value = txtPath.Text
        oRs("ProgramParameters").Value = txtDSN.Text & "|" & txtUserID.Text & "|" & txtPassword.Text & "|"

        SaveTask(oRs, ShowAfter)
    End Sub
End Class
