''' <summary>
''' Task editor for a task that runs the SQL script file in ProgramPath on the data source in
''' ProgramParameters (DSN|user|password|).
''' </summary>
Public Class frmTaskSQLScript
    Inherits frmTaskFields

    Dim txtDSN As New TextBox
    Dim txtUserID As New TextBox
    Dim txtPassword As New TextBox

    Public Sub New()
        MyBase.New("Execute SQL Script", "SQLScript")
        AddColumn("Script File", New TextBox, "ProgramPath")
        AddField("DSN", txtDSN)
        AddField("User ID", txtUserID)
        AddField("Password", txtPassword)
        txtPassword.PasswordChar = "*"c
    End Sub

    Protected Overrides Sub FillFields(ByVal oRs As ADODB.Recordset)
        MyBase.FillFields(oRs)
        Dim params As String = IsNull(oRs("programparameters").Value, "")

        txtDSN.Text = GetDelimitedWord(params, 1, "|")
        txtUserID.Text = GetDelimitedWord(params, 2, "|")
        txtPassword.Text = GetDelimitedWord(params, 3, "|")
    End Sub

    Protected Overrides Sub WriteFields(ByVal oRs As ADODB.Recordset)
        MyBase.WriteFields(oRs)
        oRs("ProgramParameters").Value = txtDSN.Text & "|" & txtUserID.Text & "|" & txtPassword.Text & "|"
    End Sub
End Class
