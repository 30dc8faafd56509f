Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Windows.Forms
Imports galsazo
Imports Xunit

''' <summary>
''' Delivery as the engine and the editor's windows do it: bursting, deferred and queued mail, a
''' send-to override, a package's reports merged into one Excel book, and the lists that show each
''' schedule's status.
''' </summary>
Partial Public Class GalsazoTests
    ''' <summary>The port, free when the test began, where WithMailServer listens.</summary>
    Private mailPort As Integer

    ''' <summary>
    ''' Mail goes by SMTP to this machine's mailPort.
    ''' </summary>
    Private Sub UseMailServer()
        Dim probe As New TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        mailPort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
        File.WriteAllText(Path.Combine(dir, "crdlive.config"), "<settings><setting name=""XML Trans""><value>1</value></setting>" &
                          "<setting name=""ErrorHandle""><value>log</value></setting><setting name=""MailType""><value>SMTP</value></setting>" &
                          "<setting name=""SMTPServer""><value>127.0.0.1:" & mailPort & "</value></setting>" &
                          "<setting name=""SMTPSenderAddress""><value>briletec@localhost</value></setting></settings>")
        ' Main's _SetGlobalVars reads the mail type from those settings.
        MailType = gMailType.SMTP
        RemoveHeldFiles()
    End Sub

    ''' <summary>
    ''' The files an earlier test's delivery left held (queued, deferred) go, as in a fresh install.
    ''' </summary>
    Private Sub RemoveHeldFiles()
        For Each held As String In {"Output", "Defer"}
            If Directory.Exists(Path.Combine(dir, held)) Then Directory.Delete(Path.Combine(dir, held), True)
        Next
    End Sub

    ''' <summary>
    ''' Schedule 500's destination becomes an e-mail to ops@localhost, copied to audit@localhost.
    ''' </summary>
    Private Sub MailTheSchedule(ByVal defer As Integer)
        Sql("UPDATE DestinationAttr SET DestinationType = 'Email', SendTo = 'ops@localhost', CC = 'audit@localhost', BCC = '', Subject = 'Sales', " &
            "Message = 'Attached.', Extras = '', MailFormat = 'TEXT', SMTPServer = 'Default', DeferDelivery = @p0, DeferBy = '0' WHERE DestinationID = 502", defer)
    End Sub

    ''' <summary>
    ''' Runs the action while a mail server listens on 127.0.0.1:mailPort; returns what the mails
    ''' carried (envelope and DATA).
    ''' </summary>
    Private Function WithMailServer(ByVal run As Action) As String
        Dim listener As New TcpListener(IPAddress.Loopback, mailPort)
        Dim mail As New Text.StringBuilder
        listener.Start()
        Dim server As Threading.Tasks.Task = Threading.Tasks.Task.Run(
            Sub()
                Try
                    Do
                        Using client As TcpClient = listener.AcceptTcpClient(), reader As New StreamReader(client.GetStream()),
                              writer As New StreamWriter(client.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
                            writer.WriteLine("220 localhost")
                            Dim line As String = reader.ReadLine()
                            Do Until line Is Nothing OrElse line.ToUpper = "QUIT"
                                mail.AppendLine(line)
                                If line.ToUpper = "DATA" Then
                                    writer.WriteLine("354 go on")
                                    Do Until line = "."
                                        line = reader.ReadLine()
                                        mail.AppendLine(line)
                                    Loop
                                End If
                                writer.WriteLine("250 ok")
                                line = reader.ReadLine()
                            Loop
                            writer.WriteLine("221 bye")
                        End Using
                    Loop
                Catch ex As SocketException
                    ' The listener stopped.
                End Try
            End Sub)
        Try
            run()
        Finally
            listener.Stop()
            server.Wait(5000)
        End Try
        Return mail.ToString()
    End Function

    ''' <summary>
    ''' The due "Daily Sales" burst on Orders.Region: group East to out/east in eastFormat (destination
    ''' 502), group West to out/west in westFormat (503), as the bursting page writes them.
    ''' </summary>
    Private Sub AddEastWestBursting(ByVal eastFormat As String, ByVal westFormat As String)
        AddDiskSchedule(Now.AddMinutes(-5))
        Directory.CreateDirectory(Path.Combine(outDir, "east"))
        Directory.CreateDirectory(Path.Combine(outDir, "west"))
        Sql("UPDATE ReportAttr SET Bursting = 1 WHERE ReportID = 500")
        Sql("UPDATE DestinationAttr SET OutputFormat = @p1, OutputPath = @p0 WHERE DestinationID = 502", Path.Combine(outDir, "east") & "/", eastFormat)
        Sql("CREATE TEMP TABLE d AS SELECT * FROM DestinationAttr WHERE DestinationID = 502; UPDATE d SET DestinationID = 503, OutputFormat = @p1, " &
            "OutputPath = @p0; INSERT INTO DestinationAttr SELECT * FROM d", Path.Combine(outDir, "west") & "/", westFormat)
        Sql("INSERT INTO BurstAttr (BurstID, ReportID, DestinationID, GroupValue, GroupColumn) VALUES (504, 500, 502, 'East', 'Orders.Region')")
        Sql("INSERT INTO BurstAttr (BurstID, ReportID, DestinationID, GroupValue, GroupColumn) VALUES (505, 500, 503, 'West', 'Orders.Region')")
    End Sub

    <Fact>
    Public Sub HiddenPassRunsAnUnreadReceiptsTasksOnceWhenTheyDoNotRepeat()
        File.WriteAllText(Path.Combine(dir, "crdlive.config"), "<settings><setting name=""XML Trans""><value>1</value></setting>" &
                          "<setting name=""ErrorHandle""><value>log</value></setting><setting name=""MailType""><value>MAPI</value></setting></settings>")
        AddDiskSchedule(Now.AddDays(1))
        ' Mail to ops@localhost an hour ago, whose receipt was awaited for a minute, with no repeat.
        Sql("INSERT INTO ReadReceiptsAttr (ReceiptID, DestinationID, [repeat], repeatevery, waitlength) VALUES (506, 502, 0, 5, 1)")
        Sql("INSERT INTO ReadReceiptsLog (LogID, DestinationID, EmailSubject, SentTo, EntryDate, NextCheck, RRStatus) VALUES (507, 502, 'Sales', 'ops@localhost', @p0, @p0, 'Pending')",
            Now.AddHours(-1).ToString("yyyy-MM-dd HH:mm:ss"))
        Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, Msg, ProgramPath, ReplaceFiles, RunWhen, AfterType, OrderID) VALUES (508, 506, 'WriteFile', 'Chase', 'unread', @p0, 0, 'AFTER', 'Delivery', 1)",
            Path.Combine(outDir, "chase.txt"))

        RunEngine("-hide")
        RunEngine("-hide")

        Assert.Equal("unread", File.ReadAllText(Path.Combine(outDir, "chase.txt")))
    End Sub

    <Fact>
    Public Sub BurstingRunDeliversOneOutputPerGroupToItsDestination()
        AddEastWestBursting("Text (*.txt)", "Text (*.txt)")

        RunEngine("-hide")

        Assert.Contains("{Orders.Region} = 'East'", File.ReadAllText(Path.Combine(outDir, "east", "Daily Sales.txt")))
        Assert.Contains("{Orders.Region} = 'West'", File.ReadAllText(Path.Combine(outDir, "west", "Daily Sales.txt")))

        ' The bursting page's list: each item's tag names its burst row and destination, which
        ' the edit and remove handlers open.
        StartAsMainDoes()
        Dim page As New ucBursting With {.nReportID = 500}
        page.LoadAll()
        Assert.Equal({"504:502", "505:503"}, page.lsvBursting.Items.Cast(Of ListViewItem).Select(Function(i) CStr(i.Tag)).OrderBy(Function(t) t))

        ' Import on East, which has its destination already: no second East row.
        page.cmbGroups.Text = "East"
        WhenShown(Of frmTestDestination)(Sub(f)
                                             f.Controls.OfType(Of ListView)().Single().Items(0).Selected = True
                                             f.AcceptButton.PerformClick()
                                         End Sub)
        page.cmdImport.PerformClick()
        Assert.Equal(1L, CLng(Sql("SELECT COUNT(*) FROM BurstAttr WHERE GroupValue = 'East'")))
    End Sub

    <Fact>
    Public Sub BurstRowAfterAnHtmlRowDeliversItsOwnGroup()
        AddEastWestBursting("HTML (*.htm)", "Text (*.txt)")

        RunEngine("-hide")

        Assert.Equal({"Daily Sales.txt"}, Directory.GetFiles(Path.Combine(outDir, "west")).Select(Function(f) Path.GetFileName(f)))
        Assert.Contains("{Orders.Region} = 'West'", File.ReadAllText(Path.Combine(outDir, "west", "Daily Sales.txt")))
    End Sub

    <Fact>
    Public Sub GroupBurstingListsEachGroupOfTheReport()
        File.WriteAllText(report, "Title=Sales" & vbLf & "Group=East" & vbLf & "Group=West" & vbLf & "Group=East" & vbLf)
        StartAsMainDoes()
        _CreateCrystal()

        Using f As New frmGroupBursting With {.oRpt = oApp.OpenReport(report)}
            f.Show()
            f.cmdGet.PerformClick()

            Assert.Equal({"East", "West"}, f.cmbGroups.Items.Cast(Of String))
        End Using
    End Sub

    <Fact>
    Public Sub ExplorerAndSystemMonitorShowEachScheduleWithItsStatus()
        AddDiskSchedule(Now.AddMinutes(-5))
        Sql("INSERT INTO ReportAttr (ReportID, ReportTitle, Parent, PackID, Bursting, Dynamic, Owner) VALUES (510, 'Stock', 1, 0, 0, 0, 'BRILETECAdmin')")
        Sql("INSERT INTO ScheduleAttr (ScheduleID, ReportID, PackID, AutoID, SmartID, Frequency, NextRun, EndDate, Status) VALUES (511, 510, 0, 0, 0, 'Daily', @p0, @p0, 0)",
            Now.AddYears(1).ToString("yyyy-MM-dd HH:mm:ss"))
        Sql("INSERT INTO PackageAttr (PackID, PackageName, Parent, Owner) VALUES (520, 'Month End', 1, 'BRILETECAdmin')")
        Sql("INSERT INTO ReportAttr (ReportID, ReportTitle, Parent, PackID, PackOrderID) VALUES (521, 'Ledger', 0, 520, 1)")
        Sql("INSERT INTO PackagedReportAttr (AttrID, PackID, ReportID, Status) VALUES (522, 520, 521, 1)")
        StartAsMainDoes()
        ' The administrator, logged in as the login window does.
        gUser = "admin"
        gRole = "Administrator"

        ' The explorer: a folder's schedules, each with the icon of its state, and a package's reports.
        Dim win As New frmWindow
        Call New clsMarsUI().BuildFolderDetails(1, win)
        Dim shown = win.lsvWindow.Items.Cast(Of ListViewItem).ToDictionary(Function(i) i.Text, Function(i) i.ImageIndex)
        Assert.Equal(1, shown("Daily Sales"))
        Assert.Equal(3, shown("Stock"))
        Call New clsMarsUI().OpenPackage(New TreeNode With {.Tag = "Package:520"}, win.lsvWindow)
        Assert.Equal("Ledger", win.lsvWindow.Items.Cast(Of ListViewItem).Single().Text)

        ' The System Monitor, here without the main window: the due schedule in the Schedule
        ' Manager, both in the history.
        oMain = Nothing
        Dim monitor As New frmSystemMonitor
        Try
            monitor.Show()
            monitor.ScheduleMonitor()
            Assert.Contains("Daily Sales", monitor.lsvTaskManager.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
            monitor.optSingleDesc.Checked = True
            Dim history = monitor.tvSingle.Nodes(0).Nodes.Cast(Of TreeNode).ToDictionary(Function(n) n.Text, Function(n) n.Nodes(0).Text)
            Assert.StartsWith("Recurring", history("Daily Sales"))
            Assert.Equal("Disabled", history("Stock"))
        Finally
            monitor.Close()
        End Try

        ' A new folder is put in its maker's view.
        Call New clsMarsUsers().AssignView(530, "admin", clsMarsUsers.enViewType.ViewFolder)
        Assert.Equal(530L, Sql("SELECT FolderID FROM UserView WHERE UserID = 'admin'"))
    End Sub

    <Fact>
    Public Sub DeferredMailCarriesItsReport()
        UseMailServer()
        AddDiskSchedule(Now.AddDays(1))
        MailTheSchedule(1)
        RunEngine("""-s schedulename=Daily Sales""")
        Assert.NotNull(Sql("SELECT DeferID FROM DeferDeliveryAttr"))

        ' The next pass delivers what is due.
        Dim mail As String = WithMailServer(Sub() RunEngine("-hide"))

        Assert.Contains("filename=""Daily Sales.pdf""", mail)
        Assert.Null(Sql("SELECT DeferID FROM DeferDeliveryAttr"))
    End Sub

    <Fact>
    Public Sub SystemMonitorSendsMailTheEngineQueued()
        UseMailServer()
        AddDiskSchedule(Now.AddDays(1))
        MailTheSchedule(0)
        ' No server listens yet: the engine keeps the mail in its queue.
        RunEngine("""-s schedulename=Daily Sales""")
        StartAsMainDoes()
        oMain = Nothing
        Dim monitor As New frmSystemMonitor

        Try
            monitor.Show()
            monitor.tabBRILETEC.SelectedTab = monitor.tabBRILETEC.Tabs.Cast(Of DevComponents.DotNetBar.TabItem).First(Function(t) t.Text = "Email Queue")
            monitor.lsvEmailQueue.Items(0).Selected = True
            Dim mail As String = WithMailServer(Sub() monitor.cmdSendNow.PerformClick())

            Assert.Contains("filename=""Daily Sales.pdf""", mail)
            Assert.Null(Sql("SELECT QueueNumber FROM SendWait"))
        Finally
            monitor.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SendToOverrideMailsTheScheduleToTheGivenAddress()
        UseMailServer()
        AddDiskSchedule(Now.AddDays(1))
        MailTheSchedule(0)
        StartAsMainDoes()

        ' The run that -s schedulename=Daily Sales;sendto=boss@localhost starts behind its edition
        ' check, which only the licence step can pass.
        Dim sent As Boolean
        Dim mail As String = WithMailServer(Sub() sent = New clsMarsReport().RunSingleSchedule(500, False, False, "", "boss@localhost", "", "", True, False, ""))

        Assert.True(sent, ErrorLog())
        Assert.Contains("RCPT TO:<boss@localhost>", mail)
        Assert.DoesNotContain("ops@localhost", mail)
    End Sub

    ''' <summary>
    ''' Package 600's two reports as its report window writes them, both in the format given: Sales
    ''' (read from salesFile), then Stock (a report in out/).
    ''' </summary>
    Private Sub AddPackagedSalesAndStock(ByVal salesFile As String, ByVal format As String)
        Dim stock As String = Path.Combine(outDir, "Stock.rpt")
        File.WriteAllText(stock, "Title=Stock" & vbLf & "Field=Items;Number" & vbLf)
        For Each r In {New With {.ID = 603, .Name = "Sales", .File = salesFile}, New With {.ID = 605, .Name = "Stock", .File = stock}}
            Sql("INSERT INTO ReportAttr (ReportID, PackID, DatabasePath, ReportName, Parent, ReportTitle, Retry, SelectionFormula, Owner, UseLogin, UseSavedData, " &
                "CachePath, PackOrderID) VALUES (@p0, 600, @p1, @p2, 0, @p3, 0, '', 'BRILETECAdmin', 0, 0, @p1, @p0)", r.ID, r.File, r.Name, r.ID & ":" & r.Name)
            Sql("INSERT INTO PackagedReportAttr (AttrID, PackID, ReportID, OutputFormat, CustomExt, AppendDateTime, DateTimeFormat, CustomName, Status, AdjustStamp) " &
                "VALUES (@p0, 600, @p1, @p2, '', 0, '', '', 1, 0)", r.ID + 1, r.ID, format)
        Next
    End Sub

    ''' <summary>
    ''' Package 600, "Merged Book": its two Excel reports merged into one book on disk in out/, as the
    ''' package wizard and its report window write it.
    ''' </summary>
    Private Sub AddMergedBookPackage()
        Sql("INSERT INTO PackageAttr (PackID, PackageName, Parent, Retry, AssumeFail, CheckBlank, Owner, FailOnOne, MergePDF, MergeXL, MergePDFName, " &
            "MergeXLName, DateTimeStamp, StampFormat, Dynamic, AdjustPackageStamp) VALUES (600, 'Merged Book', 1, 0, 0, 0, 'BRILETECAdmin', 0, 0, 1, '', 'Merged Book', 0, '', 0, 0)")
        Sql("INSERT INTO ScheduleAttr (ScheduleID, PackID, ReportID, AutoID, SmartID, Frequency, Status) VALUES (601, 600, 0, 0, 0, 'Daily', 1)")
        Sql("INSERT INTO DestinationAttr (DestinationID, ReportID, PackID, SmartID, DestinationType, DestinationName, OutputPath, IncludeAttach, EnabledStatus, " &
            "DestOrderID, Compress, AppendDateTime, DeferDelivery, UseDUN, encryptzip) VALUES (602, 0, 600, 0, 'Disk', 'Out', @p0, 1, 1, 0, 0, 0, 0, 0, 0)", outDir & "/")
        AddPackagedSalesAndStock(report, "MS Excel 97-2000 (*.xls)")
    End Sub

    <Fact>
    Public Sub PackageMergedIntoOneBookHoldsEachReportsSheet()
        AddMergedBookPackage()

        RunEngine("""-p schedulename=Merged Book""")

        Using book As New NPOI.HSSF.UserModel.HSSFWorkbook(File.OpenRead(Path.Combine(outDir, "Merged Book.xls")))
            Dim titles = Enumerable.Range(0, book.NumberOfSheets).Select(Function(i) book.GetSheetAt(i).GetRow(0).GetCell(1).StringCellValue)
            Assert.Equal({"Sales", "Stock"}, titles)
        End Using
    End Sub

    <Fact>
    Public Sub PackageMergeThatCannotCopyASheetDeliversNoBook()
        AddMergedBookPackage()
        ' Stock's sheet takes its report's title, and "[" is no character of a sheet's name.
        Sql("UPDATE ReportAttr SET ReportTitle = '605:Stock [North]' WHERE ReportID = 605")

        RunEngine("""-p schedulename=Merged Book""")

        Assert.False(File.Exists(Path.Combine(outDir, "Merged Book.xls")))
        Assert.Contains("Stock [North]", ErrorLog())
    End Sub

    <Fact>
    Public Sub PackageThatGoesOnPastAFailedReportDeliversTheOthers()
        Sql("INSERT INTO PackageAttr (PackID, PackageName, Parent, Retry, CheckBlank, FailOnOne, MergePDF, DateTimeStamp) VALUES (600, 'Month End', 1, 0, 0, 0, 0, 0)")
        Sql("INSERT INTO DestinationAttr (DestinationID, ReportID, PackID, SmartID, DestinationType, DestinationName, OutputPath, OutputFormat, IncludeAttach, " &
            "EnabledStatus, DestOrderID, Compress, AppendDateTime, DeferDelivery, UseDUN, encryptzip) VALUES (602, 0, 600, 0, 'Disk', 'Out', @p0, " &
            "'Acrobat Format (*.pdf)', 1, 1, 0, 0, 0, 0, 0, 0)", outDir & "/")
        ' Sales is first and its file is gone.
        AddPackagedSalesAndStock(Path.Combine(outDir, "gone.rpt"), "Acrobat Format (*.pdf)")
        StartAsMainDoes()

        Assert.True(New clsMarsReport().RunPackageWithDefault(600, 602), ErrorLog())
        Assert.NotEmpty(Directory.GetFiles(outDir, "Stock*"))
    End Sub

    <Fact>
    Public Sub EditingAnFtpDestinationKeepsItsServerList()
        StartAsMainDoes()
        AddDiskSchedule(Now.AddDays(1))
        ' The FTP lists as the destination window saves them: each entry ends with "|".
        Sql("UPDATE DestinationAttr SET DestinationType = 'FTP', FTPServer = 'ftp.example.com|', FTPUserName = 'up|', " &
            "FTPPassword = @p0, FTPPath = 'in|', FTPType = 'FTP|' WHERE DestinationID = 502", _EncryptDBValue("pw") & "|")
        ' The edition that the licence step would have set for FTP.
        gnEdition = gEdition.ENTERPRISEPRO
        Try
            ' The user's part: OK, with nothing changed.
            WhenShown(Of frmDestinationSelect)(Sub(f) f.cmdOK.PerformClick())
            Call New frmDestinationSelect().EditDestinaton(502)
        Finally
            gnEdition = Nothing
        End Try

        Assert.Equal("ftp.example.com|", Sql("SELECT FTPServer FROM DestinationAttr WHERE DestinationID = 502"))
    End Sub

    <Fact>
    Public Sub PackagedReportBurstOnANumberColumnFiltersEachGroupByItsNumber()
        ' A package of one Excel report burst on its number column, whose group values show
        ' thousands separators; the report's options page stores the column's type by name.
        File.WriteAllText(report, "Title=Sales" & vbLf & "Field=Amount;Number" & vbLf & "Group=1,250" & vbLf & "Group=2,500" & vbLf)
        Sql("INSERT INTO PackageAttr (PackID, PackageName, Parent, Retry, AssumeFail, CheckBlank, Owner, FailOnOne, MergePDF, MergeXL, DateTimeStamp, " &
            "Dynamic, AdjustPackageStamp) VALUES (600, 'Burst Book', 1, 0, 0, 0, 'BRILETECAdmin', 0, 0, 0, 0, 0, 0)")
        Sql("INSERT INTO ScheduleAttr (ScheduleID, PackID, ReportID, AutoID, SmartID, Frequency, Status) VALUES (601, 600, 0, 0, 0, 'Daily', 1)")
        Sql("INSERT INTO DestinationAttr (DestinationID, ReportID, PackID, SmartID, DestinationType, DestinationName, OutputPath, IncludeAttach, EnabledStatus, " &
            "DestOrderID, Compress, AppendDateTime, DeferDelivery, UseDUN, encryptzip) VALUES (602, 0, 600, 0, 'Disk', 'Out', @p0, 1, 1, 0, 0, 0, 0, 0, 0)", outDir & "/")
        Sql("INSERT INTO ReportAttr (ReportID, PackID, DatabasePath, ReportName, Parent, ReportTitle, Retry, SelectionFormula, Owner, UseLogin, UseSavedData, " &
            "CachePath, PackOrderID) VALUES (603, 600, @p0, 'Sales', 0, '603:Sales', 0, '', 'BRILETECAdmin', 0, 0, @p0, 1)", report)
        Sql("INSERT INTO PackagedReportAttr (AttrID, PackID, ReportID, OutputFormat, CustomExt, AppendDateTime, DateTimeFormat, CustomName, Status, AdjustStamp) " &
            "VALUES (604, 600, 603, 'MS Excel 97-2000 (*.xls)', '', 0, '', '', 1, 0)")
        Sql("INSERT INTO ReportOptions (OptionID, ReportID, excelbursting, excelburstcolumn, CrystalFieldType) VALUES (605, 603, 1, 'Orders.Amount', 'crNumberField')")

        RunEngine("""-p schedulename=Burst Book""")

        Using book As New NPOI.HSSF.UserModel.HSSFWorkbook(File.OpenRead(Path.Combine(outDir, "Sales.xls")))
            Dim cells = From i In Enumerable.Range(0, book.NumberOfSheets), row As NPOI.SS.UserModel.IRow In book.GetSheetAt(i), c In row.Cells Select text = c.ToString()
            Assert.Contains("{Orders.Amount} = ToNumber(1250)", cells)
            Assert.Contains("{Orders.Amount} = ToNumber(2500)", cells)
        End Using
    End Sub
End Class
