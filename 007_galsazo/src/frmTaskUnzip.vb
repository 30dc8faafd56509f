''' <summary>
''' Task editor for a task that unzips the file in ProgramPath into the folder in FileList. AddTask writes a new UnzipFile row to Tasks,
''' EditTask changes a stored one; both open frmTaskRunWhen afterwards when ShowAfter is True.
''' </summary>
Public Class frmTaskUnzip
    Inherits frmTaskMaster

    Dim txtName As New TextBox
    Dim txtPath As New TextBox
    Dim txtTarget As New TextBox

    Public Sub New()
        Me.Text = "Unzip File"
        AddField("Task Name", txtName)
        AddField("Zip File", txtPath)
        AddField("Unzip To", txtTarget)
    End Sub

    Public Sub AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        SaveFields(clsMarsData.CreateDataID("", ""), ScheduleID, ShowAfter)
    End Sub

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        SaveFields(nTaskID, 0, ShowAfter)
    End Sub

    Protected Overrides Sub FillFields(ByVal oRs As ADODB.Recordset)
        txtPath.Text = IsNull(oRs("programpath").Value, "")
        txtTarget.Text = IsNull(oRs("filelist").Value, "")
    End Sub

    Private Sub SaveFields(ByVal nTaskID As Integer, ByVal ScheduleID As Integer, ByVal ShowAfter As Boolean)
        Dim oRs As ADODB.Recordset = ShowTask(txtName, nTaskID, ScheduleID, "UnzipFile")

        If oRs Is Nothing Then Return

        oRs("ProgramPath").Value = txtPath.Text
        oRs("FileList").Value = txtTarget.Text

        SaveTask(oRs, ShowAfter)
    End Sub
End Class
