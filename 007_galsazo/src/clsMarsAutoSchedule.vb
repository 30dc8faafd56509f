''' <summary>
''' Runs an automation schedule: the tasks of the ScheduleAttr row that holds its AutoID, as the
''' scheduler's own pass does. Its callers write no history for it.
''' </summary>
Public Class clsMarsAutoSchedule

    Public Function ExecuteAutomationSchedule(ByVal nAutoID As Integer) As Boolean
        Dim oRs As ADODB.Recordset
        Dim nScheduleID As Integer = 0

        oRs = clsMarsData.GetDataWith("SELECT ScheduleID FROM ScheduleAttr WHERE AutoID = ?", nAutoID)

        If oRs Is Nothing Then Return False

        If oRs.EOF = False Then nScheduleID = oRs(0).Value

        oRs.Close()

        If nScheduleID = 0 Then Return False

        Dim oTask As New clsMarsTask

        Return oTask.ProcessTasks(nScheduleID, "NONE", clsMarsTask.enAfterType.DELIVERY)
    End Function
End Class
