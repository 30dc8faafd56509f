' Tests delivery, the file tasks and the command-line backup by writing rows straight into the
' schedule database and then running the engine, a task list or a report method. The two private
' helpers work together for the FTP tests. ServeRefusingFtp starts a local line server on a port
' that signs the user in and then refuses every other command. FtpTheDestination points a
' destination row at that port. Each FTP test uses its own port, from 20630 to 20634, so their
' servers can't answer one another.
Imports System.IO
Imports galsazo
Imports Xunit

''' <summary>
''' Delivery on this platform's paths: a Disk destination's new folder and its PDF options, the fax
''' format, the Move Folder, Merge PDF and FTP Upload tasks, uploads that the server refuses and the command-line backup.
''' </summary>
Partial Public Class GalsazoTests

    ''' <summary>
    ''' The output folder outDir/a/b doesn't exist yet, so the run has to create both levels itself.
    ''' </summary>
    <Fact>
    Public Sub DiskDestinationMakesItsFolderAndProtectsThePdfAsItsOptionsSay()
        AddDiskSchedule(Now.AddDays(1))
        Dim folder As String = Path.Combine(outDir, "a", "b")
        ' The trailing "/" is this platform's separator, written the way the destination window
        ' stores a folder.
        Sql("UPDATE DestinationAttr SET OutputPath = @p0 WHERE DestinationID = 502", folder & "/")
        ' The options as the destination's PDF options window stores them.
        Sql("INSERT INTO ReportOptions (OptionID, DestinationID, ReportID, PDFSecurity, PDFPassword, UserPassword, CanPrint, CanCopy, CanEdit, " &
            "CanNotes, CanFill, CanAccess, CanAssemble, CanPrintFull, PDFWaterMark, InfoTitle, InfoAuthor, InfoSubject, InfoKeyWords, InfoCreated, " &
            "InfoProducer) VALUES (600, 502, 0, 1, @p0, @p1, 1, 0, 0, 0, 0, 1, 0, 1, '', 'Sales', 'Ops', '', '', '2026-01-01 00:00:00', '')",
            _EncryptDBValue("owner"), _EncryptDBValue("reader"))

        ' The double quotes keep "schedulename=Daily Sales" as a single argument despite its
        ' space.
        RunEngine("""-s schedulename=Daily Sales""")

        Dim pdf As String = Path.Combine(folder, "Daily Sales.pdf")
        Assert.True(File.Exists(pdf), ErrorLog())
        ' A PDF writer puts an /Encrypt entry in the trailer of an encrypted file, so finding that
        ' text shows the options were applied.
        Assert.Contains("/Encrypt", File.ReadAllText(pdf))
    End Sub

    <Fact>
    Public Sub FaxDestinationExportsTheFaxFormatAndReachesTheFaxDevice()
        AddDiskSchedule(Now.AddDays(1))
        Sql("UPDATE DestinationAttr SET DestinationType = 'Fax', OutputFormat = 'Fax Format', SendTo = '5551234', " &
            "Subject = 'Class1 Device on Port:1', Message = '', CC = '', BCC = '' WHERE DestinationID = 502")

        RunEngine("""-s schedulename=Daily Sales""")

        ' No fax device answers in the test, so this error text is the sign that the export
        ' reached the device stage.
        Assert.Contains("No Response to Command", ErrorLog())
    End Sub

    <Fact>
    Public Sub MoveFolderTaskTakesAPathOfThisPlatformWithOrWithoutTheEndingSeparator()
        StartAsMainDoes()
        Directory.CreateDirectory(Path.Combine(outDir, "src", "inner"))
        Directory.CreateDirectory(Path.Combine(outDir, "src2"))
        Directory.CreateDirectory(Path.Combine(outDir, "dst"))
        ' Task 702 gives both paths with a trailing "/" and task 703 gives them without one.
        ' OrderID runs them in that order. Both must move the source folder itself into dst, so
        ' dst/src/inner and dst/src2 must exist afterward.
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
        ' FileList holds the input paths, each followed by "|", including the last one.
        Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, ProgramPath, FileList, ReplaceFiles, OrderID) VALUES (705, 701, 'MergePDF', 'Merge', @p0, @p1, 1, 1)",
            merged, Path.Combine(outDir, "a.pdf") & "|" & Path.Combine(outDir, "b.pdf") & "|")
        ' Security ticked as the task's window stores it, with no password, which the PDF toolkit
        ' here can't protect a file with.
        Sql("INSERT INTO TaskOptions (OptionID, TaskID, PDFPassword, PDFWaterMark, UserPassword, CanPrint, CanCopy, CanEdit, CanNotes, CanFill, CanAccess, " &
            "CanAssemble, CanPrintFull, PDFSecurity, InfoTitle, InfoAuthor, InfoSubject, InfoKeyWords, InfoCreated, InfoProducer) " &
            "VALUES (706, 705, @p0, '', @p0, 1, 0, 0, 0, 0, 1, 0, 1, 1, '', '', '', '', '2026-01-01 00:00:00', '')", _EncryptDBValue(""))

        Dim done As Boolean = New clsMarsTask().ProcessTasks(701, "NONE")

        ' Failing is acceptable here. Only a reported success whose merged file lacks /Encrypt
        ' makes the test fail.
        Assert.True(Not done OrElse File.ReadAllText(merged).Contains("/Encrypt"), "done, with the merged PDF unprotected")
    End Sub

    ''' <summary>
    ''' An FTP server on 127.0.0.1 that signs the user in, names its folder and refuses all else.
    ''' </summary>
    Private Sub ServeRefusingFtp(ByVal port As Integer)
        ' The greeting is sent first, then each command is answered by its first word in upper
        ' case. For example, "STOR a.txt" gets "550 refused", so any upload attempt fails after
        ' login.
        ServeLines(port, Integer.MaxValue, "220 ready",
            Function(cmd)
                Select Case cmd.Split(" "c)(0).ToUpper
                    Case "USER" : Return "331 password"
                    Case "PASS" : Return "230 in"
                    ' A 257 reply carries the folder name in double quotes, which is why the VB
                    ' string doubles them.
                    Case "PWD" : Return "257 ""/"""
                    Case "QUIT" : Return "221 bye"
                    Case Else : Return "550 refused"
                End Select
            End Function)
    End Sub

    ''' <summary>
    ''' Points the destination at that server, with the lists as the destination window saves them.
    ''' </summary>
    Private Sub FtpTheDestination(ByVal destinationID As Integer, ByVal port As Integer)
        ' Each FTP column holds a list with "|" after every item. The server item is host:port,
        ' the password is encrypted before its "|", and FTPPath "|" is one empty item.
        Sql("UPDATE DestinationAttr SET DestinationType = 'FTP', FTPServer = @p1, FTPUserName = 'reports|', FTPPassword = @p2, FTPPath = '|', " &
            "FTPType = 'FTP|' WHERE DestinationID = @p0", destinationID, "127.0.0.1:" & port & "|", _EncryptDBValue("secret") & "|")
    End Sub

    <Fact>
    Public Sub FtpUploadTaskWhoseFileTheServerRefusesFails()
        StartAsMainDoes()
        ServeRefusingFtp(20630)
        File.WriteAllText(Path.Combine(outDir, "a.txt"), "a")
        ' Unlike the destination columns, this task row stores the password as plain text and the
        ' file list ends in "|".
        Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, FTPServer, FTPPort, FTPUser, FTPPassword, FTPDirectory, FileList, OrderID) " &
            "VALUES (707, 701, 'FTPUpload', 'Upload', '127.0.0.1:20630', 21, 'reports', 'secret', '', @p0, 1)", Path.Combine(outDir, "a.txt") & "|")

        Assert.False(New clsMarsTask().ProcessTasks(701, "NONE"))
        ' The error text must name the task type as well, not just report failure.
        Assert.Contains("FTP Upload", gErrorDesc)
    End Sub

    <Fact>
    Public Sub BurstingToAnFtpServerThatRefusesTheFileFails()
        AddEastWestBursting("Text (*.txt)", "Text (*.txt)")
        ServeRefusingFtp(20631)
        FtpTheDestination(502, 20631)
        FtpTheDestination(503, 20631)
        ' StartAsMainDoes runs only after the rows and the server are in place.
        StartAsMainDoes()

        Assert.False(New clsMarsReport().RunBurstingSchedule(500))
    End Sub

    <Fact>
    Public Sub PackageToAnFtpServerThatRefusesTheFileFails()
        Sql("INSERT INTO PackageAttr (PackID, PackageName, Parent, Retry, CheckBlank, FailOnOne, MergePDF, DateTimeStamp) VALUES (600, 'Month End', 1, 0, 0, 0, 0, 0)")
        Sql("INSERT INTO DestinationAttr (DestinationID, ReportID, PackID, SmartID, DestinationType, DestinationName, IncludeAttach, EnabledStatus, DestOrderID, " &
            "Compress, AppendDateTime, DeferDelivery, UseDUN, encryptzip) VALUES (602, 0, 600, 0, 'FTP', 'Up', 1, 1, 0, 0, 0, 0, 0, 0)")
        ' The package's reports are added after its destination, so that destination is already
        ' there when they are.
        AddPackagedSalesAndStock(report, "Acrobat Format (*.pdf)")
        ServeRefusingFtp(20632)
        FtpTheDestination(602, 20632)
        StartAsMainDoes()

        ' One destination's failure is logged, and the package goes on.
        Call New clsMarsReport().RunPackageSchedule(600, False, "", 0, False, Nothing, False, True, "")
        Assert.Contains("Destination Error: Up", ErrorLog())
        ' Run alone through that destination, the package must report the failure as its result.
        Assert.False(New clsMarsReport().RunPackageWithDefault(600, 602))
    End Sub

    <Fact>
    Public Sub SmartFolderReportToAnFtpServerThatRefusesTheFileFails()
        StartAsMainDoes()
        AddDiskSchedule(Now.AddDays(1))
        ' The smart folder selects schedules whose Status is 1. Destination 602 belongs to it
        ' through SmartID 600.
        Sql("INSERT INTO SmartFolders (SmartID, Owner, SmartDesc, SmartName, SmartType) VALUES (600, 'BRILETECAdmin', '', 'Enabled', 'ALL')")
        Sql("INSERT INTO SmartFolderAttr (SmartDefID, SmartColumn, SmartCriteria, SmartID) VALUES (601, 'Status', '= 1', 600)")
        Sql("INSERT INTO DestinationAttr (DestinationID, ReportID, PackID, SmartID, DestinationName, OutputFormat, EnabledStatus, DestOrderID, Compress, " &
            "AppendDateTime, UseDUN, encryptzip, CustomName, CustomExt) VALUES (602, 0, 0, 600, 'Up', 'xml (*.xml)', 1, 1, 0, 0, 0, 0, 'Smart', '')")
        ServeRefusingFtp(20633)
        FtpTheDestination(602, 20633)

        Assert.False(New frmSmartReport()._GenerateReport(600))
    End Sub

    <Fact>
    Public Sub DeferredUploadThatTheServerRefusesIsKeptForTheNextPass()
        ' Held files from earlier runs are removed so that they can't count as this run's
        ' deferral.
        RemoveHeldFiles()
        AddDiskSchedule(Now.AddDays(1))
        ServeRefusingFtp(20634)
        FtpTheDestination(502, 20634)
        ' With DeferBy '0' the upload is held but due at once, so the next pass will try it.
        Sql("UPDATE DestinationAttr SET DeferDelivery = 1, DeferBy = '0' WHERE DestinationID = 502")
        RunEngine("""-s schedulename=Daily Sales""")
        Assert.NotNull(Sql("SELECT DeferID FROM DeferDeliveryAttr"))

        ' The "-hide" run is that next pass. It retries the upload and is refused again.
        RunEngine("-hide")

        Assert.NotNull(Sql("SELECT DeferID FROM DeferDeliveryAttr"))
        ' The refused retry must keep its DeferDeliveryAttr row and write a failed history entry
        ' whose message mentions uploading.
        Assert.Contains("uploading", CStr(Sql("SELECT errmsg FROM ScheduleHistory WHERE Success = 0")))
    End Sub

    <Fact>
    Public Sub BackupOnTheCommandLineTakesAPathOfThisPlatform()
        ' A fresh install, with the folders the build ships.
        Dim install As String = InstallFolder.Fresh(dir)
        Dim target As String = Path.Combine(outDir, "backup")
        Try
            ' The target path follows "-b/" directly, with no space.
            RunEngine("-b/" & target, install)

            Assert.False(File.Exists(Path.Combine(install, "crderror.log")), ErrorLog(install))
            ' Single throws unless exactly one Backup folder was made.
            Dim backup As String = Directory.GetDirectories(target, "Backup*").Single()
            Assert.True(File.Exists(Path.Combine(backup, "crdlive.dat")))
            Assert.True(Directory.Exists(Path.Combine(backup, "Cache")))
        Finally
            ' The install folder is removed even when an assertion fails.
            InstallFolder.Remove(install, Nothing)
        End Try
    End Sub
End Class
