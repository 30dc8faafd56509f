''' <summary>
''' Task editor for a task that runs a program (ProgramPath, ProgramParameters, WindowStyle). AddTask writes a new Program row to Tasks,
''' EditTask changes a stored one; both open frmTaskRunWhen afterwards when ShowAfter is True.
''' </summary>
Public Class frmTaskProgram
    Inherits frmTaskMaster

    Dim txtName As New TextBox
    Dim txtPath As New TextBox
    Dim txtParameters As New TextBox
    Dim cmbStyle As New ComboBox

    Public Sub New()
        Me.Text = "Run Program"
        AddField("Task Name", txtName)
        AddField("Program", txtPath)
        AddField("Parameters", txtParameters)
        AddField("Window Style", cmbStyle)
        cmbStyle.DropDownStyle = ComboBoxStyle.DropDownList
        cmbStyle.Items.AddRange(New String() {"Normal", "Maximized", "Minimized", "Hidden"})
        cmbStyle.SelectedIndex = 0
    End Sub

    Public Sub AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        SaveFields(clsMarsData.CreateDataID("", ""), ScheduleID, ShowAfter)
    End Sub

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        SaveFields(nTaskID, 0, ShowAfter)
    End Sub

    Protected Overrides Sub FillFields(ByVal oRs As ADODB.Recordset)
        txtPath.Text = IsNull(oRs("programpath").Value, "")
        txtParameters.Text = IsNull(oRs("programparameters").Value, "")
        cmbStyle.Text = StrConv(IsNull(oRs("windowstyle").Value, "Normal"), VbStrConv.ProperCase)
    End Sub

    Private Sub SaveFields(ByVal nTaskID As Integer, ByVal ScheduleID As Integer, ByVal ShowAfter As Boolean)
        Dim oRs As ADODB.Recordset = ShowTask(txtName, nTaskID, ScheduleID, "Program")

        If oRs Is Nothing Then Return

        oRs("ProgramPath").Value = txtPath.Text
        oRs("ProgramParameters").Value = txtParameters.Text
        oRs("WindowStyle").Value = cmbStyle.Text.ToLower

        SaveTask(oRs, ShowAfter)
    End Sub
End Class
