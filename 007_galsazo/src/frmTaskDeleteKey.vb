''' <summary>
''' Task editor for a task that deletes the registry key in ProgramPath. AddTask writes a new RegistryDeleteKey row to Tasks,
''' EditTask changes a stored one; both open frmTaskRunWhen afterwards when ShowAfter is True.
''' </summary>
Public Class frmTaskDeleteKey
    Inherits frmTaskMaster

    Dim txtName As New TextBox
    Dim txtKey As New TextBox

    Public Sub New()
        Me.Text = "Delete Registry Key"
        AddField("Task Name", txtName)
        AddField("Registry Key", txtKey)
    End Sub

    Public Sub AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        SaveFields(clsMarsData.CreateDataID("", ""), ScheduleID, ShowAfter)
    End Sub

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        SaveFields(nTaskID, 0, ShowAfter)
    End Sub

    Protected Overrides Sub FillFields(ByVal oRs As ADODB.Recordset)
        txtKey.Text = IsNull(oRs("programpath").Value, "")
    End Sub

    Private Sub SaveFields(ByVal nTaskID As Integer, ByVal ScheduleID As Integer, ByVal ShowAfter As Boolean)
        Dim oRs As ADODB.Recordset = ShowTask(txtName, nTaskID, ScheduleID, "RegistryDeleteKey")

        If oRs Is Nothing Then Return

        oRs("ProgramPath").Value = txtKey.Text

        SaveTask(oRs, ShowAfter)
    End Sub
End Class
