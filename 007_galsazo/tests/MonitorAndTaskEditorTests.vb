' Three tests of the shared test class, each driving real forms. The first stores four file tasks
' whose FileList values end in "|". It queues an OK click with WhenShown before each EditTask call
' that shows the editor, then reads every list back unchanged. The second types column names into
' the update wizard's boxes through xdotool on the test display, then builds one SET and one WHERE
' clause. The third stores an automation whose daily schedule is already due, removes it in the
' System Monitor with no main window, and expects one ScheduleHistory row for it.
Imports System.IO
Imports System.Windows.Forms
Imports galsazo
Imports Xunit

''' <summary>
''' The file task editors' save after an edit, and the System Monitor's removal of a due item.
''' </summary>
Partial Public Class GalsazoTests
    <Fact>
    Public Sub FileTasksEditedWithOKKeepTheirFileLists()
        StartAsMainDoes()
        ' Task 703's list "a.txt|b.txt|" must come back byte for byte, trailing separator
        ' included.
        Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, FileList, OrderID) VALUES (703, 701, 'DeleteFile', 'Delete', 'a.txt|b.txt|', 1)")
        Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, ProgramPath, FileList, ReplaceFiles, OrderID) VALUES (704, 701, 'CopyFile', 'Copy', @p0, 'a.txt|', 1, 2)", outDir & "\")
        Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, PrinterName, FileList, OrderID) VALUES (730, 701, 'Print', 'Print', 'Printer', 'a.pdf|b.doc|', 1)")
        Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, ProgramPath, FileList, OrderID) VALUES (731, 701, 'ZipFiles', 'Zip', @p0, 'a.pdf|b.doc|', 2)", Path.Combine(outDir, "a.zip"))

        ' The user's part: OK on the task as it was stored.
        WhenShown(Of frmTaskDeleteFile)(Sub(f) f.cmdOK.PerformClick())
        Call New frmTaskDeleteFile().EditTask(703, False)
        WhenShown(Of frmTaskCopyFile)(Sub(f) f.cmdOK.PerformClick())
        Call New frmTaskCopyFile().EditTask(704, False)
        ' The handler picks the same printer stored in task 730's PrinterName before OK, so the
        ' save sees the stored value rather than an empty selection.
        WhenShown(Of frmTaskPrint)(Sub(f)
                                       f.cmbPrinterName.SelectedItem = "Printer"
                                       f.cmdOK.PerformClick()
                                   End Sub)
        Call New frmTaskPrint().EditTask(730, False)
        WhenShown(Of frmTaskZip)(Sub(f) f.cmdOK.PerformClick())
        Call New frmTaskZip().EditTask(731, False)

        ' Each assertion compares the exact stored string, so a dropped or doubled trailing "|"
        ' fails.
        Assert.Equal("a.txt|b.txt|", CStr(Sql("SELECT FileList FROM Tasks WHERE TaskID = 703")))
        Assert.Equal("a.txt|", CStr(Sql("SELECT FileList FROM Tasks WHERE TaskID = 704")))
        Assert.Equal("a.pdf|b.doc|", CStr(Sql("SELECT FileList FROM Tasks WHERE TaskID = 730")))
        Assert.Equal("a.pdf|b.doc|", CStr(Sql("SELECT FileList FROM Tasks WHERE TaskID = 731")))
    End Sub

    ' The database update wizard's SET and WHERE columns typed into their boxes, not picked.
    <Fact>
    Public Sub DatabaseUpdateWizardTakesTypedColumnNames()
        StartAsMainDoes()
        ' The form's Text becomes its window name, which the xdotool search below finds it by.
        Using f As New frmTaskDBUpdate With {.Text = "Typed columns"}
            f.Show()
            ' The same typing runs once for the SET box and once for the WHERE box.
            For Each box As ComboBox In {f.cmbUpdateColumn, f.cmbWhere}
                ' As the table's column list holds a text column.
                box.Items.Add(New clsMyList("Region", 202))
                box.Focus()
                ' xdotool focuses the window, waits for that, and types the keys, with up to 10
                ' seconds allowed; a non-zero exit or a timeout fails the test.
                Assert.True(Xdotool(Environment.GetEnvironmentVariable("DISPLAY"), "search --name ""Typed columns"" windowfocus --sync type Region", 10000))
                ' Pump runs before the loop moves on, so the typed keys reach this box before the
                ' next one takes focus.
                Pump()
            Next
            f.cmbUpdateValue.Text = "East"
            f.cmdAddUpdate.PerformClick()
            f.cmbOperator.SelectedItem = "="
            f.cmbWhereValue.Text = "West"
            f.cmdAddWhere.PerformClick()

            ' The two lists format differently: SET items have spaces around "=", WHERE items have
            ' none.
            Assert.Equal("Region = 'East'", f.lsvUpdate.Items(0).Text)
            Assert.Equal("Region='West'", f.lsvWhere.Items(0).Text)
        End Using
    End Sub

    <Fact>
    Public Sub SystemMonitorRemovesADueAutomationIntoItsOwnHistory()
        Sql("INSERT INTO AutomationAttr (AutoID, AutoName, Owner, Parent) VALUES (700, 'Write file', 'BRILETECAdmin', 1)")
        ' A daily schedule of the automation, due five minutes ago.
        Dim due As Date = Now.AddMinutes(-5)
        ' For example, if Now is 12:00, NextRun is 11:55 today and StartTime is "11:55:00".
        ' StartDate is ten days earlier and EndDate five years on, so the schedule counts as
        ' active and due.
        Sql("INSERT INTO ScheduleAttr (ScheduleID, AutoID, ReportID, PackID, SmartID, Frequency, StartDate, EndDate, NextRun, StartTime, " &
            "Status, [Repeat], RepeatInterval, RepeatUntil, UseException) VALUES (701, 700, 0, 0, 0, 'Daily', @p0, @p1, @p2, @p3, 1, 0, '0', '23:59:59', 0)",
            due.AddDays(-10).ToString("yyyy-MM-dd HH:mm:ss"), Now.AddYears(5).ToString("yyyy-MM-dd HH:mm:ss"),
            due.ToString("yyyy-MM-dd HH:mm:ss"), due.ToString("HH:mm:ss"))
        ' The rows are inserted before StartAsMainDoes, so the startup already sees the due
        ' schedule.
        StartAsMainDoes()
        oMain = Nothing
        Dim monitor As New frmSystemMonitor

        Try
            monitor.Show()
            ' The user's Remove on the due automation in the Schedule Manager.
            monitor.lsvTaskManager.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = "Write file").Selected = True
            monitor.mnuRemove.PerformClick()
        Finally
            ' The monitor is closed even when the selection or the Remove click throws.
            monitor.Close()
        End Try

        ' AutoID 700 with PackID 0 shows the history row came from the automation and not from a
        ' package.
        Assert.Equal(700L, CLng(Sql("SELECT AutoID FROM ScheduleHistory")))
        Assert.Equal(0L, CLng(Sql("SELECT PackID FROM ScheduleHistory")))
    End Sub
End Class
