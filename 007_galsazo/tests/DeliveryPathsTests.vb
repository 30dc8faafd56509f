Imports System.IO
Imports galsazo
Imports Xunit

''' <summary>
''' Delivery on this platform's paths: a Disk destination's new folder and its PDF options, the fax
''' format, the Move Folder and Merge PDF tasks and the command-line backup.
''' </summary>
Partial Public Class GalsazoTests

    <Fact>
    Public Sub DiskDestinationMakesItsFolderAndProtectsThePdfAsItsOptionsSay()
        AddDiskSchedule(Now.AddDays(1))
        Dim folder As String = Path.Combine(outDir, "a", "b")
        Sql("UPDATE DestinationAttr SET OutputPath = @p0 WHERE DestinationID = 502", folder & "/")
        ' The options as the destination's PDF options window stores them.
        Sql("INSERT INTO ReportOptions (OptionID, DestinationID, ReportID, PDFSecurity, PDFPassword, UserPassword, CanPrint, CanCopy, CanEdit, " &
            "CanNotes, CanFill, CanAccess, CanAssemble, CanPrintFull, PDFWaterMark, InfoTitle, InfoAuthor, InfoSubject, InfoKeyWords, InfoCreated, " &
            "InfoProducer) VALUES (600, 502, 0, 1, @p0, @p1, 1, 0, 0, 0, 0, 1, 0, 1, '', 'Sales', 'Ops', '', '', '2026-01-01 00:00:00', '')",
            _EncryptDBValue("owner"), _EncryptDBValue("reader"))

        RunEngine("""-s schedulename=Daily Sales""")

        Dim pdf As String = Path.Combine(folder, "Daily Sales.pdf")
        Assert.True(File.Exists(pdf), ErrorLog())
        Assert.Contains("/Encrypt", File.ReadAllText(pdf))
    End Sub

    <Fact>
    Public Sub FaxDestinationExportsTheFaxFormatAndReachesTheFaxDevice()
        AddDiskSchedule(Now.AddDays(1))
        Sql("UPDATE DestinationAttr SET DestinationType = 'Fax', OutputFormat = 'Fax Format', SendTo = '5551234', " &
            "Subject = 'Class1 Device on Port:1', Message = '', CC = '', BCC = '' WHERE DestinationID = 502")

        RunEngine("""-s schedulename=Daily Sales""")

        Assert.Contains("No Response to Command", ErrorLog())
    End Sub

    <Fact>
    Public Sub MoveFolderTaskTakesAPathOfThisPlatformWithOrWithoutTheEndingSeparator()
        StartAsMainDoes()
        Directory.CreateDirectory(Path.Combine(outDir, "src", "inner"))
        Directory.CreateDirectory(Path.Combine(outDir, "src2"))
        Directory.CreateDirectory(Path.Combine(outDir, "dst"))
        Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, ProgramPath, FileList, OrderID) VALUES (702, 701, 'MoveFolder', 'Move', @p0, @p1, 1)",
            outDir & "/src/", outDir & "/dst/")
        Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, ProgramPath, FileList, OrderID) VALUES (703, 701, 'MoveFolder', 'Move', @p0, @p1, 2)",
            outDir & "/src2", outDir & "/dst")

        Assert.True(New clsMarsTask().ProcessTasks(701, "NONE"), gErrorDesc)
        Assert.True(Directory.Exists(Path.Combine(outDir, "dst", "src", "inner")))
        Assert.True(Directory.Exists(Path.Combine(outDir, "dst", "src2")))
    End Sub

    <Fact>
    Public Sub MergePdfTaskThatCannotProtectTheMergedFileFails()
        StartAsMainDoes()
        ' The merge's work folder, as a schedule's run leaves it.
        Directory.CreateDirectory(clsMarsReport.m_OutputFolder)
        For Each name As String In {"a.pdf", "b.pdf"}
            Using doc As New PdfSharp.Pdf.PdfDocument()
                doc.AddPage()
                doc.Save(Path.Combine(outDir, name))
            End Using
        Next
        Dim merged As String = Path.Combine(outDir, "merged.pdf")
        Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, ProgramPath, FileList, ReplaceFiles, OrderID) VALUES (705, 701, 'MergePDF', 'Merge', @p0, @p1, 1, 1)",
            merged, Path.Combine(outDir, "a.pdf") & "|" & Path.Combine(outDir, "b.pdf") & "|")
        ' Security ticked as the task's window stores it, with no password, which the PDF toolkit
        ' here can't protect a file with.
        Sql("INSERT INTO TaskOptions (OptionID, TaskID, PDFPassword, PDFWaterMark, UserPassword, CanPrint, CanCopy, CanEdit, CanNotes, CanFill, CanAccess, " &
            "CanAssemble, CanPrintFull, PDFSecurity, InfoTitle, InfoAuthor, InfoSubject, InfoKeyWords, InfoCreated, InfoProducer) " &
            "VALUES (706, 705, @p0, '', @p0, 1, 0, 0, 0, 0, 1, 0, 1, 1, '', '', '', '', '2026-01-01 00:00:00', '')", _EncryptDBValue(""))

        Dim done As Boolean = New clsMarsTask().ProcessTasks(701, "NONE")

        Assert.True(Not done OrElse File.ReadAllText(merged).Contains("/Encrypt"), "done, with the merged PDF unprotected")
    End Sub

    <Fact>
    Public Sub BackupOnTheCommandLineTakesAPathOfThisPlatform()
        ' A fresh install, with the folders the build ships.
        Dim install As String = InstallFolder.Fresh(dir)
        Dim target As String = Path.Combine(outDir, "backup")
        Try
            RunEngine("-b/" & target, install)

            Assert.False(File.Exists(Path.Combine(install, "crderror.log")), ErrorLog(install))
            Dim backup As String = Directory.GetDirectories(target, "Backup*").Single()
            Assert.True(File.Exists(Path.Combine(backup, "crdlive.dat")))
            Assert.True(Directory.Exists(Path.Combine(backup, "Cache")))
        Finally
            InstallFolder.Remove(install, Nothing)
        End Try
    End Sub
End Class
