Imports System.IO
Imports System.Windows.Forms
Imports galsazo
Imports Xunit

''' <summary>
''' The task editors on a stored task, and a new user added in the user manager.
''' </summary>
Partial Public Class GalsazoTests
    ' The user opens a stored print task and a stored zip task and presses OK on each.
    <Fact>
    Public Sub PrintAndZipTasksEditedWithOKKeepTheirFileLists()
        StartAsMainDoes()
        Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, PrinterName, FileList, OrderID) VALUES (730, 701, 'Print', 'Print', 'Printer', 'a.pdf|b.doc|', 1)")
        Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, ProgramPath, FileList, OrderID) VALUES (731, 701, 'ZipFiles', 'Zip', @p0, 'a.pdf|b.doc|', 2)", Path.Combine(outDir, "a.zip"))

        WhenShown(Of frmTaskPrint)(Sub(f)
                                       f.cmbPrinterName.SelectedItem = "Printer"
                                       f.cmdOK.PerformClick()
                                   End Sub)
        Call New frmTaskPrint().EditTask(730, False)
        WhenShown(Of frmTaskZip)(Sub(f) f.cmdOK.PerformClick())
        Call New frmTaskZip().EditTask(731, False)

        Assert.Equal("a.pdf|b.doc|", CStr(Sql("SELECT FileList FROM Tasks WHERE TaskID = 730")))
        Assert.Equal("a.pdf|b.doc|", CStr(Sql("SELECT FileList FROM Tasks WHERE TaskID = 731")))
    End Sub

    ' The administrator adds a user and applies it with the role that Add User puts in the box.
    <Fact>
    Public Sub NewUserKeepsTheRoleThatAddUserOffers()
        StartAsMainDoes()
        gUser = "BRILETECAdmin"
        Dim f As New frmUserManager
        Try
            f.Show()
            Pump()
            f.cmdAddUser.PerformClick()
            f.txtFirstName.Text = "Jane"
            f.txtLastName.Text = "Doe"
            f.txtUserID.Text = "jdoe"
            f.txtPassword.Text = "secret"
            f.cmdApply.PerformClick()
        Finally
            f.Close()
            gUser = Nothing
        End Try

        Assert.Equal("User", CStr(Sql("SELECT UserRole FROM BRILETECUsers WHERE UserID = 'jdoe'")))
    End Sub
End Class
