''' <summary>
''' Task editor for a task that waits PauseInt seconds. AddTask writes a new Pause row to Tasks,
''' EditTask changes a stored one; both open frmTaskRunWhen afterwards when ShowAfter is True.
''' </summary>
Public Class frmTaskPause
    Inherits frmTaskMaster

    Dim txtName As New TextBox
    Dim txtPause As New NumericUpDown

    Public Sub New()
        Me.Text = "Wait/Pause"
        AddField("Task Name", txtName)
        AddField("Pause (seconds)", txtPause)
        txtPause.Maximum = 86400
    End Sub

    Public Sub AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        SaveFields(clsMarsData.CreateDataID("", ""), ScheduleID, ShowAfter)
    End Sub

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        SaveFields(nTaskID, 0, ShowAfter)
    End Sub

    Protected Overrides Sub FillFields(ByVal oRs As ADODB.Recordset)
        txtPause.Value = IsNull(oRs("pauseint").Value, 0)
    End Sub

    Private Sub SaveFields(ByVal nTaskID As Integer, ByVal ScheduleID As Integer, ByVal ShowAfter As Boolean)
        Dim oRs As ADODB.Recordset = ShowTask(txtName, nTaskID, ScheduleID, "Pause")

        If oRs Is Nothing Then Return

        oRs("PauseInt").Value = CInt(txtPause.Value)

        SaveTask(oRs, ShowAfter)
    End Sub
End Class
