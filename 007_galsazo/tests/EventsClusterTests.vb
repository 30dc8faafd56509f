' Runs the engine with -hide against seeded event rows and checks EventHistory, task output files
' and ScheduleHistory. Conditions cover a running process, an open window, a file, a POP3 mailbox
' and database records, and a cluster of a master and a slave engine on this machine. AddEvent
' creates the event row that each condition and task then hangs off by EventID. ServeLines and
' ServeMailbox start a local server on a background thread before the engine runs, so the engine's
' pass finds it listening. The cluster tests write each install's crdlive.config and start the
' slave as a separate process, which they kill in Finally.
Imports System.IO
Imports System.Windows.Forms
Imports galsazo
Imports Xunit

''' <summary>
''' Event conditions that watch a process, a window, a file or a POP3 mailbox, and a cluster of a master and a
''' slave install on this machine.
''' </summary>
Partial Public Class GalsazoTests
    ''' <summary>
    ''' Status 1, AnyAll 'ANY', ScheduleType 'none', Parent 1; tests that need an existing schedule
    ''' update ScheduleType afterwards.
    ''' </summary>
    Private Sub AddEvent(ByVal eventID As Integer, ByVal name As String)
        Sql("INSERT INTO EventAttr6 (EventID, EventName, Status, AnyAll, ScheduleType, ExecutionFlow, Parent, Owner) VALUES (@p0, @p1, 1, 'ANY', 'none', 'AFTER', 1, 'BRILETECAdmin')", eventID, name)
    End Sub

    <Fact>
    Public Sub HiddenPassFiresAProcessEventAndGoesOnToTheNextEvent()
        Dim trigger As String = Path.Combine(outDir, "trigger.txt")
        File.WriteAllText(trigger, "go")
        AddEvent(810, "On process")
        ' The condition looks for a process named sleep, which the test starts with Process.Start
        ' just before the pass.
        Sql("INSERT INTO EventConditions (ConditionID, EventID, ConditionName, ConditionType, ReturnValue, SearchCriteria, OrderID) VALUES (812, 810, 'sleeper', 'process exists', 1, 'sleep', 1)")
        AddEvent(811, "On file")
        Sql("INSERT INTO EventConditions (ConditionID, EventID, ConditionName, ConditionType, ReturnValue, FilePath, OrderID) VALUES (813, 811, 'trigger', 'file exists', 1, @p0, 1)", trigger)

        ' The sleeper lives only across the engine pass, and Using disposes the handle after Kill.
        Using sleeper As Process = Process.Start("sleep", "60")
            RunEngine("-hide")
            sleeper.Kill()
        End Using

        ' Both events must have fired in the one pass: 810 on the process and 811 on the trigger
        ' file.
        Assert.Equal(2L, Sql("SELECT COUNT(*) FROM EventHistory WHERE EventID IN (810, 811) AND Status = 1"))
    End Sub

    <Fact>
    Public Sub HiddenPassPassesAnEventStillWaitingForItsFileAndFiresTheNextOne()
        AddDiskSchedule(Now.AddDays(1))
        Dim trigger As String = Path.Combine(outDir, "trigger.txt")
        File.WriteAllText(trigger, "go")
        AddEvent(850, "One")
        ' The awaited file is never created, so event 850 stays waiting and its task must not
        ' write one.txt.
        Sql("INSERT INTO EventConditions (ConditionID, EventID, ConditionName, ConditionType, ReturnValue, FilePath, OrderID) VALUES (851, 850, 'awaited', 'file exists', 1, @p0, 1)", Path.Combine(outDir, "absent.txt"))
        Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, Msg, ProgramPath, ReplaceFiles, RunWhen, AfterType, OrderID) VALUES (852, 850, 'WriteFile', 'Note', 'one', @p0, 1, 'AFTER', 'Delivery', 1)", Path.Combine(outDir, "one.txt"))
        ' "Two" runs the existing single schedule, then its task.
        AddEvent(860, "Two")
        Sql("UPDATE EventAttr6 SET ScheduleType = 'existing' WHERE EventID = 860")
        Sql("INSERT INTO EventConditions (ConditionID, EventID, ConditionName, ConditionType, ReturnValue, FilePath, OrderID) VALUES (861, 860, 'trigger', 'file exists', 1, @p0, 1)", trigger)
        ' ScheduleID 500 with ScheduleType 'Report' makes event 860 run the report schedule that
        ' AddDiskSchedule created, whose output is Daily Sales.pdf.
        Sql("INSERT INTO EventSchedule (ID, EventID, ScheduleID, ScheduleType, Status) VALUES (862, 860, 500, 'Report', 1)")
        Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, Msg, ProgramPath, ReplaceFiles, RunWhen, AfterType, OrderID) VALUES (863, 860, 'WriteFile', 'Note', 'two', @p0, 1, 'AFTER', 'Delivery', 1)", Path.Combine(outDir, "two.txt"))

        RunEngine("-hide")

        Assert.True(File.Exists(Path.Combine(outDir, "Daily Sales.pdf")), ErrorLog())
        Assert.Equal("two", File.ReadAllText(Path.Combine(outDir, "two.txt")).Trim())
        ' one.txt must be absent: the waiting event was passed over without running its task.
        Assert.False(File.Exists(Path.Combine(outDir, "one.txt")))
        Assert.Equal("", ErrorLog())
    End Sub

    <Fact>
    Public Sub HiddenPassFiresAWindowEventWhileTheWindowIsOpen()
        StartAsMainDoes()
        AddEvent(830, "On window")
        ' Its task writes the ID of the process whose window the condition found.
        Dim note As String = Path.Combine(outDir, "window.txt")
        ' The message is filled from the condition named popup, its ID field, so the file should
        ' hold this test process's ID.
        Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, Msg, ProgramPath, ReplaceFiles, RunWhen, AfterType, OrderID) VALUES (832, 830, 'WriteFile', 'Note', '<[e]popup;ID>', @p0, 1, 'AFTER', 'Delivery', 1)", note)

        ' This test's own window, on the display that the engine's pass runs on; closed before the second pass.
        Using f As New Form With {.Text = "Invoice ready"}
            f.Show()
            ' The condition form is set to list windows; m_Type picks the WINDOW_EXISTS mode.
            Dim condition As New frmEventProcessExists With {.m_Type = frmEventProcessExists.TYPES.WINDOW_EXISTS}
            ' The user's part, once the form has listed the windows: a name, this window's title from the list, then OK.
            AddHandler condition.Shown, Sub()
                                            condition.txtName.Text = "popup"
                                            condition.cmbName.SelectedIndex = condition.cmbName.Items.IndexOf("Invoice ready")
                                            ' If the title is not in the list the form is closed
                                            ' rather than confirmed, so no wrong condition is
                                            ' saved and the later asserts fail instead.
                                            If condition.cmbName.SelectedIndex < 0 Then condition.Close() Else condition.btnOK.PerformClick()
                                        End Sub
            ' AddCondition shows the form for event 830, condition order 1; the Shown handler
            ' above does the user's part.
            condition.AddCondition(830, 1)

            ' The first pass runs while the window is still open and should fire.
            RunEngine("-hide")
        End Using
        ' Its close reaches the X server as the messages are pumped.
        Application.DoEvents()
        ' The second pass runs after the window has closed, so it must add no history row; the
        ' count stays 1.
        RunEngine("-hide")

        Assert.Equal(1L, Sql("SELECT COUNT(*) FROM EventHistory WHERE EventID = 830"))
        Assert.Equal(CStr(Process.GetCurrentProcess().Id), File.ReadAllText(note).Trim())
    End Sub

    ''' <summary>
    ''' A line server on 127.0.0.1 for the given number of sessions: it greets each client, then writes
    ''' answer's reply to each line it reads, until the client's QUIT or its end.
    ''' </summary>
    Private Sub ServeLines(ByVal port As Integer, ByVal sessions As Integer, ByVal greeting As String, ByVal answer As Func(Of String, String))
        ' The listener starts on the calling thread, so clients that connect before the thread
        ' reaches AcceptTcpClient wait in the backlog rather than being refused.
        Dim server As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, port)
        server.Start()
        Dim serving As New Threading.Thread(
            Sub()
                ' Sessions are served one at a time; a second client waits until the first sends
                ' QUIT or disconnects.
                For session As Integer = 1 To sessions
                    Using client As Net.Sockets.TcpClient = server.AcceptTcpClient(), s As Net.Sockets.NetworkStream = client.GetStream(),
                          r As New StreamReader(s), w As New StreamWriter(s) With {.NewLine = vbCrLf, .AutoFlush = True}
                        w.WriteLine(greeting)
                        Dim cmd As String
                        Do
                            ' A null read means the client closed the connection; it is treated as
                            ' QUIT so the loop ends.
                            cmd = If(r.ReadLine(), "QUIT")
                            ' A reply is written even for QUIT, so the answer function decides
                            ' what QUIT returns.
                            w.WriteLine(answer(cmd))
                        Loop Until cmd.Split(" "c)(0).ToUpper = "QUIT"
                    End Using
                Next
                ' The port is released only after the last session, which lets a later call listen
                ' on it again.
                server.Stop()
            End Sub) With {.IsBackground = True}
        serving.Start()
    End Sub

    ''' <summary>
    ''' A POP3 server on 127.0.0.1 for one session, whose mailbox holds the messages given.
    ''' </summary>
    Private Sub ServeMailbox(ByVal port As Integer, ByVal ParamArray messages() As String)
        ServeLines(port, 1, "+OK ready",
            Function(cmd)
                ' Only the command word, upper-cased, picks the reply, so "user x" and "USER x"
                ' are answered alike.
                Select Case cmd.Split(" "c)(0).ToUpper
                    Case "USER", "NOOP", "DELE", "RSET", "QUIT" : Return "+OK"
                    ' Only the exact line "PASS secret" logs in.
                    Case "PASS" : Return If(cmd = "PASS secret", "+OK", "-ERR")
                    ' STAT gives the count and the total length of all messages; for example, two
                    ' messages of 40 and 38 characters give "+OK 2 78".
                    Case "STAT" : Return "+OK " & messages.Length & " " & String.Concat(messages).Length
                    ' RETR n takes message n counting from 1, followed by the "." line that ends a
                    ' multi-line POP3 reply.
                    Case "RETR" : Return "+OK" & vbCrLf & messages(CInt(cmd.Split(" "c)(1)) - 1) & vbCrLf & "."
                    Case Else : Return "-ERR"
                End Select
            End Function)
    End Sub

    <Fact>
    Public Sub HiddenPassFiresAnEmailEventThatItsFormSaved()
        StartAsMainDoes()
        AddEvent(820, "On mail")

        ' The user's part: the mailbox and a rule on the subject, then OK.
        WhenShown(Of frmEventEmailExists)(Sub(f)
                                              ' The five text boxes are filled in the order the
                                              ' form's Controls collection holds them: mailbox
                                              ' name, server:port, user, password and the rule's
                                              ' value.
                                              Dim boxes() As TextBox = f.Controls.OfType(Of TextBox)().ToArray()
                                              boxes(0).Text = "invoices"
                                              boxes(1).Text = "127.0.0.1:20620"
                                              boxes(2).Text = "reports"
                                              boxes(3).Text = "secret"
                                              boxes(4).Text = "invoice_42"
                                              f.Controls.OfType(Of Button)().First(Function(b) b.Text = "Add rule").PerformClick()
                                              f.Controls.OfType(Of Button)().First(Function(b) b.Text = "&OK").PerformClick()
                                          End Sub)
        ' AddCondition opens the form for event 820, and the handler above saves the condition
        ' through OK.
        Call New frmEventEmailExists().AddCondition(820, 1)

        ' A mail that the rule doesn't take, though it holds the rule's value up to its underscore, fires nothing, and its download is removed.
        Dim downloads As String = Path.Combine(dir, "Output", "Downloaded Emails")
        ' The download folder is removed first, so the Empty check sees only what this pass left.
        If Directory.Exists(downloads) Then Directory.Delete(downloads, True)
        ServeMailbox(20620, "From: sales@example.com" & vbCrLf & "To: reports@localhost" & vbCrLf & "Subject: invoice 7" & vbCrLf & vbCrLf & "Attached.")
        RunEngine("-hide")
        Assert.Empty(Directory.GetFiles(downloads))
        ' LastPolled is moved a day back so that the final check, which expects it within the last
        ' minute, shows that the second pass wrote it.
        Sql("UPDATE EventConditions SET LastPolled = @p0 WHERE EventID = 820", Now.AddDays(-1).ToString("yyyy-MM-dd HH:mm:ss"))

        ' The second mailbox session serves a subject equal to the rule's value, invoice_42.
        ServeMailbox(20620, "From: sales@example.com" & vbCrLf & "To: reports@localhost" & vbCrLf & "Subject: invoice_42" & vbCrLf & vbCrLf & "Attached.")
        RunEngine("-hide")

        Assert.Equal(1L, Sql("SELECT COUNT(*) FROM EventHistory WHERE EventID = 820 AND Status = 1"))
        Assert.True(CDate(Sql("SELECT LastPolled FROM EventConditions WHERE EventID = 820")) > Now.AddMinutes(-1))
    End Sub

    <Fact>
    Public Sub HiddenPassRedirectsEachMatchedMailToTheAddressItsOwnDataGives()
        UseMailServer()
        AddEvent(825, "Redirect")
        ' The password is stored through _EncryptDBValue, and LastPolled is set a day back;
        ' RedirectTo is filled from each mail's from field.
        Sql("INSERT INTO EventConditions (ConditionID, EventID, ConditionName, ConditionType, ReturnValue, PopServer, PopUser, PopPassword, PopRemove, SearchCriteria, " &
            "AnyAll, LastPolled, RedirectMail, RedirectTo, OrderID) VALUES (826, 825, 'mail', 'unread email is present', 1, '127.0.0.1:20623', 'reports', @p0, 0, '', " &
            "'ANY', @p1, 1, '<[e]mail;from>', 1)", _EncryptDBValue("secret"), Now.AddDays(-1).ToString("yyyy-MM-dd HH:mm:ss"))
        ' Two messages from different senders; each should be redirected to its own From address.
        ServeMailbox(20623, "From: north@localhost" & vbCrLf & "Subject: one" & vbCrLf & vbCrLf & "1", "From: south@localhost" & vbCrLf & "Subject: two" & vbCrLf & vbCrLf & "2")

        ' WithMailServer returns the mail that the local SMTP server received during the pass.
        Dim mail As String = WithMailServer(Sub() RunEngine("-hide"))

        ' The second message's sender appears, so the address was taken from each mail rather than
        ' only the first.
        Assert.Contains("<south@localhost>", mail)
    End Sub

    <Fact>
    Public Sub HiddenPassRunsAnExistingScheduleEventOnEachMatchedRecord()
        AddEvent(870, "Per region")
        Sql("UPDATE EventAttr6 SET ScheduleType = 'existing' WHERE EventID = 870")
        ' The query yields two rows keyed by k: 1 north and 2 south; 'ALL' with KeyColumn k makes
        ' the event run once for each row.
        Sql("INSERT INTO EventConditions (ConditionID, EventID, ConditionName, ConditionType, ReturnValue, ConnectionString, SearchCriteria, KeyColumn, AnyAll, OrderID) " &
            "VALUES (871, 870, 'regions', 'database record exists', 1, @p0, 'SELECT * FROM (SELECT 1 AS k, ''north'' AS region UNION SELECT 2, ''south'') t', 'k', 'ALL', 1)",
            Dsn & "|briletec|" & _EncryptDBValue("briletec"))
        Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, Msg, ProgramPath, ReplaceFiles, RunWhen, AfterType, OrderID) VALUES (872, 870, 'WriteFile', 'Note', '<[e]regions;region>', @p0, 0, 'AFTER', 'Delivery', 1)",
            Path.Combine(outDir, "regions.txt"))

        RunEngine("-hide")

        ' ReplaceFiles is 0, so both runs' regions end up in one file, north first, as the key
        ' order gives.
        Assert.Equal("northsouth", File.ReadAllText(Path.Combine(outDir, "regions.txt")))
    End Sub

    <Fact>
    Public Sub LegacyChangedRecordEventFiresWhenARecordChanged()
        StartAsMainDoes()
        Dim con As String = Dsn & "|briletec|" & _EncryptDBValue("briletec")
        ' CacheData stores a snapshot of key 1 with the value 'old' under the name Prices, which
        ' the event row below also uses.
        Assert.True(clsMarsEvent.CacheData("Prices", "SELECT 1 AS k, 'old' AS v", con, "k"))
        ' The event's query returns 'new' for the same key 1, so the record differs from the
        ' cached one and the event should fire.
        Sql("INSERT INTO EventAttr (EventID, EventName, eventtype, firewhen, search1, search2, filepath, popremove, Status) VALUES (875, 'Prices', 'database record has changed', 'True', @p0, 'SELECT 1 AS k, ''new'' AS v', 'k', 0, 1)", con)

        ' RunEvents is called directly for the one event, without an engine pass.
        Call New clsMarsEvent().RunEvents(875)

        Assert.Equal(1L, Sql("SELECT COUNT(*) FROM EventHistory WHERE EventID = 875"))
    End Sub

    <Fact>
    Public Sub PastingAnEventUnderAnExistingNameIsRefused()
        StartAsMainDoes()
        AddEvent(880, "On file")
        AddEvent(881, "Monthly")
        ' The prompts carry the assembly's name as their caption, and WhenShown matches on it.
        Dim caption As String = GetType(frmMain).Assembly.GetName().Name
        ' The user's part: the existing name, then Cancel at "already exists".
        WhenShown(Of Form)(Sub(f)
                               f.Controls.OfType(Of TextBox)().First().Text = "Monthly"
                               ' AcceptButton confirms the name prompt without relying on the
                               ' button's text.
                               f.AcceptButton.PerformClick()
                           End Sub, caption)
        WhenShown(Of Form)(Sub(f)
                               ' The "already exists" prompt must offer Retry; the & is stripped
                               ' because mnemonics mark the button text.
                               Assert.Contains(f.Controls.OfType(Of Button)(), Function(b) b.Text.Replace("&", "") = "Retry")
                               f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Cancel").PerformClick()
                           End Sub, caption)
        ' A paste that goes through opens the copy's properties window.
        WhenShown(Of frmEventProp)(Sub(f) f.Close())

        Call New clsMarsEvent().PasteSchedule(880, 1)

        ' Only the original Monthly remains after the cancelled paste.
        Assert.Equal(1L, Sql("SELECT COUNT(*) FROM EventAttr6 WHERE EventName = 'Monthly'"))
    End Sub

    <Fact>
    Public Sub HiddenPassRunsTheTaskThatTheEventWizardAdded()
        StartAsMainDoes()
        Dim trigger As String = Path.Combine(outDir, "trigger.txt")
        File.WriteAllText(trigger, "go")
        AddAdminOfAnInstalledSystem()
        ShowEditor()
        ' The edition that the licence step would have set for event-based schedules.
        gnEdition = gEdition.ENTERPRISEPROPLUS
        Try
            ' The user's part: a name, the folder, a file condition, no reports, and in the tasks step a
            ' text file task; then Next and Finish.
            WhenShown(Of frmEventWizard6)(Sub(f)
                                              ' Load ends by giving the schedule list its images (it lets events through before
                                              ' that); until then the next tick tries again.
                                              Assert.Same(gImages, f.lsvSchedules.SmallImageList)
                                              f.txtName.Text = "On trigger"
                                              f.txtLocation.Text = "Daily"
                                              f.txtLocation.Tag = 1
                                              ' The condition's row, under the wizard's 99999, as the condition window saves it.
                                              Sql("INSERT INTO EventConditions (ConditionID, EventID, ConditionName, ConditionType, ReturnValue, FilePath, OrderID) VALUES (841, 99999, 'trigger', 'file exists', 1, @p0, 1)", trigger)
                                              ' LoadConditions rereads the conditions, so the row
                                              ' inserted just above appears in the wizard.
                                              f.UcConditions1.LoadConditions()
                                              f.cmbAnyAll.Text = "ANY"
                                              f.optNone.Checked = True
                                              ' Three Next clicks move the wizard to its tasks
                                              ' step.
                                              For i As Integer = 1 To 3
                                                  f.cmdNext.PerformClick()
                                              Next
                                              ' The task selection window opens the Write Text
                                              ' File dialog after Select, so that dialog's handler
                                              ' is set up first.
                                              WhenShown(Of frmTaskSelection)(Sub(s)
                                                                                 WhenShown(Of frmTaskWriteFile)(Sub(t)
                                                                                                                    t.txtName.Text = "Note"
                                                                                                                    t.txtPath.Text = Path.Combine(outDir, "fired.txt")
                                                                                                                    t.txtText.Text = "fired"
                                                                                                                    t.cmdOK.PerformClick()
                                                                                                                End Sub)
                                                                                 ' Task types are grouped under parent nodes; the
                                                                                 ' search looks one level down for Write Text File.
                                                                                 s.tvTaskTypes.SelectedNode = s.tvTaskTypes.Nodes.Cast(Of TreeNode).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)).First(Function(n) n.Text = "Write Text File")
                                                                                 s.cmdSelect.PerformClick()
                                                                                 ' The selection window stays open after Select and
                                                                                 ' is closed by hand, which returns control to
                                                                                 ' UcTasks1's Add.
                                                                                 s.Close()
                                                                             End Sub)
                                              f.UcTasks1.cmdAdd.PerformClick()
                                              f.cmdNext.PerformClick()
                                              f.cmdFinish.PerformClick()
                                          End Sub)
            ' The wizard runs modally over oMain, and the handler above drives it to Finish.
            Call New frmEventWizard6().ShowDialog(oMain)
        Finally
            gnEdition = Nothing
            oMain.Close()
            oMain.Dispose()
        End Try

        ' The engine runs only after the editor has closed, so it reads the event the wizard
        ' saved.
        RunEngine("-hide")

        Assert.Equal("fired", File.ReadAllText(Path.Combine(outDir, "fired.txt")).Trim())
    End Sub

    <Fact>
    Public Sub EventWizardRemovingAReportKeepsOtherEventsSubstitutions()
        StartAsMainDoes()
        ' gImages is set up here because the wizard's handler asserts that the schedule list uses
        ' it.
        gImages = MarsCommon.InitImages
        AddEvent(850, "On file")
        ' A substitution belonging to event 850 for report 500, which the wizard's Remove must
        ' leave alone.
        Sql("INSERT INTO EventSubAttr (EventSubID, EventID, ParName, ParValue, ReportID) VALUES (851, 850, 'Region', 'North', 500)")
        gnEdition = gEdition.ENTERPRISEPROPLUS
        Try
            ' The user's part: list the report, remove it again, then Cancel.
            WhenShown(Of frmEventWizard6)(Sub(f)
                                              Assert.Same(gImages, f.lsvSchedules.SmallImageList)
                                              ' The Tag Report:500 names the same report as event
                                              ' 850's substitution.
                                              f.lsvSchedules.Items.Add(New ListViewItem("Daily Sales") With {.Tag = "Report:500"}).Selected = True
                                              f.btnRemove.PerformClick()
                                              f.cmdCancel.PerformClick()
                                          End Sub)
            Call New frmEventWizard6().ShowDialog()
        Finally
            gnEdition = Nothing
        End Try

        ' The substitution for event 850 is still there after Remove and Cancel.
        Assert.Equal(1L, Sql("SELECT COUNT(*) FROM EventSubAttr WHERE EventID = 850"))
    End Sub

    <Fact>
    Public Sub ClusterMasterHandsDueItemsToItsSlave()
        ' The slave is a second install, in dir/slave, pointed at the master's folder, dir.
        Dim slave As String = Path.Combine(dir, "slave")
        Directory.CreateDirectory(slave)
        ' Only the top-level files of dir are copied; the slave gets the same database and
        ' executable.
        For Each f As String In Directory.GetFiles(dir)
            File.Copy(f, Path.Combine(slave, Path.GetFileName(f)), True)
        Next
        ' Settings shared by both installs: the cluster environment and port 20621; each config
        ' then adds its own ClusterType.
        Dim cluster As String = "<setting name=""XML Trans""><value>1</value></setting><setting name=""ErrorHandle""><value>log</value></setting>" &
                                "<setting name=""SystemEnvironment""><value>BRILETEC Cluster</value></setting><setting name=""ClusterPort""><value>20621</value></setting>"
        File.WriteAllText(Path.Combine(dir, "crdlive.config"), "<settings>" & cluster & "<setting name=""ClusterType""><value>Master</value></setting></settings>")
        ' The slave's ClusterMaster is the master's folder, dir.
        File.WriteAllText(Path.Combine(slave, "crdlive.config"), "<settings>" & cluster & "<setting name=""ClusterType""><value>Slave</value></setting>" &
                          "<setting name=""ClusterMaster""><value>" & dir & "</value></setting></settings>")
        ' The slave, listed under two names: the master keeps the first due item and sends the next two at once.
        Sql("INSERT INTO Slaves (SlaveID, SlaveName, SlavePath, IPAddress) VALUES (901, 'localhost', @p0, '127.0.0.1'), (902, '127.0.0.1', @p0, '127.0.0.1')", slave & "/")

        ' A due report, kept in the master's report cache, and two due automations.
        AddDiskSchedule(Now.AddMinutes(-5))
        Directory.CreateDirectory(Path.Combine(dir, "Cache"))
        File.Copy(report, Path.Combine(dir, "Cache", "Sales.rpt"), True)
        For Each id As Integer In {700, 710}
            Sql("INSERT INTO AutomationAttr (AutoID, AutoName, Owner, Parent) VALUES (@p0, 'Write file', 'BRILETECAdmin', 1)", id)
            ' Each automation gets schedule id + 1, copying timing from schedule 501, and a
            ' write-file task id + 2 writing id.txt; 700 gives 701, 702 and 700.txt.
            Sql("INSERT INTO ScheduleAttr (ScheduleID, AutoID, ReportID, PackID, SmartID, Frequency, StartDate, EndDate, NextRun, StartTime, Status, [Repeat], UseException) " &
                "SELECT @p0, @p1, 0, 0, 0, Frequency, StartDate, EndDate, NextRun, StartTime, 1, 0, 0 FROM ScheduleAttr WHERE ScheduleID = 501", id + 1, id)
            Sql("INSERT INTO Tasks (TaskID, ScheduleID, TaskType, TaskName, Msg, ProgramPath, ReplaceFiles, OrderID) VALUES (@p0, @p1, 'WriteFile', 'Write', 'done', @p2, 1, 1)",
                id + 2, id + 1, Path.Combine(outDir, id & ".txt"))
        Next
        ' Without a WHERE clause, every schedule's RepeatUntil becomes 23:00 today.
        Sql("UPDATE ScheduleAttr SET RepeatUntil = @p0", Now.Date.AddHours(23).ToString("yyyy-MM-dd HH:mm:ss"))

        ' The slave runs under mono from its own folder, so it reads its own crdlive.config.
        Dim p As New ProcessStartInfo("mono", """" & Path.Combine(slave, "briletec.exe") & """ -hide") With {.WorkingDirectory = slave, .UseShellExecute = False}
        Using listener As Process = Process.Start(p)
            Try
                ' The test waits up to 30 seconds (60 × 500 ms) for the slave to listen on 20621
                ' before the master's pass.
                For i As Integer = 1 To 60
                    ' Mono lists a closed connection that still waits on the port (TIME_WAIT) as a listener, so the state is asked.
                    If Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties().GetActiveTcpConnections().Any(Function(c) c.LocalEndPoint.Port = 20621 AndAlso c.State = Net.NetworkInformation.TcpState.Listen) Then Exit For
                    Threading.Thread.Sleep(500)
                Next
                RunEngine("-hide")
                ' The test waits up to 60 seconds for three successes: the report and both
                ' automations, some of which the slave runs.
                For i As Integer = 1 To 60
                    If CLng(Sql("SELECT COUNT(*) FROM ScheduleHistory WHERE Success = 1")) = 3 Then Exit For
                    Threading.Thread.Sleep(1000)
                Next
            Finally
                ' The slave is killed even when the waits or the pass throw, so no engine outlives
                ' the test.
                listener.Kill()
            End Try
        End Using

        Assert.True(File.Exists(Path.Combine(outDir, "Daily Sales.pdf")), ErrorLog())
        ' Both automations succeeded, whichever install ran them.
        Assert.Equal(2L, Sql("SELECT COUNT(*) FROM ScheduleHistory WHERE AutoID IN (700, 710) AND Success = 1"))
        Assert.Equal("done", File.ReadAllText(Path.Combine(outDir, "710.txt")).Trim())
    End Sub

    <Fact>
    Public Sub ClusterMasterRunsADueScheduleWhoseExceptionCalendarIsNotInUse()
        ' Master only, with no slave rows and no ClusterPort.
        File.WriteAllText(Path.Combine(dir, "crdlive.config"), "<settings><setting name=""XML Trans""><value>1</value></setting><setting name=""ErrorHandle""><value>log</value></setting>" &
                          "<setting name=""SystemEnvironment""><value>BRILETEC Cluster</value></setting><setting name=""ClusterType""><value>Master</value></setting></settings>")
        AddDiskSchedule(Now.AddMinutes(-5))
        Directory.CreateDirectory(Path.Combine(dir, "Cache"))
        File.Copy(report, Path.Combine(dir, "Cache", "Sales.rpt"), True)
        ' The calendar, which holds today, stays named after its box was cleared (UseException 0).
        Sql("UPDATE ScheduleAttr SET ExceptionCalendar = 'Holidays', RepeatUntil = @p0 WHERE ScheduleID = 501", Now.Date.AddHours(23).ToString("yyyy-MM-dd HH:mm:ss"))
        ' The calendar lists today, which the schedule must ignore because its exception calendar
        ' is not in use.
        Sql("INSERT INTO CalendarAttr (CalendarID, CalendarName, CalendarDate) VALUES (1, 'Holidays', @p0)", Today.ToString("yyyy-MM-dd"))

        RunEngine("-hide")

        ' The master hands the run to an engine of its own, which it does not wait for.
        Assert.True(InstallFolder.WaitFor(Path.Combine(outDir, "Daily Sales.pdf"), 60), ErrorLog())
    End Sub
End Class
