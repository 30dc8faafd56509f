Imports System.Windows.Forms
Imports galsazo
Imports Xunit

''' <summary>
''' The file task editors' save after an edit.
''' </summary>
Partial Public Class GalsazoTests
    <Fact>
    Public Sub FileTasksEditedAndSavedKeepTheirFileList()
        StartAsMainDoes()
        Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, FileList, OrderID) VALUES (703, 701, 'DeleteFile', 'Delete', 'a.txt|b.txt|', 1)")
        Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, ProgramPath, FileList, ReplaceFiles, OrderID) VALUES (704, 701, 'CopyFile', 'Copy', @p0, 'a.txt|', 1, 2)", outDir & "\")

        ' The user's part: OK on the task as it was stored.
        WhenShown(Of frmTaskDeleteFile)(Sub(f) f.cmdOK.PerformClick())
        Call New frmTaskDeleteFile().EditTask(703, False)
        WhenShown(Of frmTaskCopyFile)(Sub(f) f.cmdOK.PerformClick())
        Call New frmTaskCopyFile().EditTask(704, False)

        Assert.Equal("a.txt|b.txt|", CStr(Sql("SELECT FileList FROM Tasks WHERE TaskID = 703")))
        Assert.Equal("a.txt|", CStr(Sql("SELECT FileList FROM Tasks WHERE TaskID = 704")))
    End Sub
End Class
