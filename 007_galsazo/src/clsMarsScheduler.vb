#If BRILETECVersion = 8 Then
Imports galsazo.My.Crystal85.ReportAppServer
#Else
Imports galsazo.My.Crystal11.ReportAppServer
#End If
Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.IO
Imports System.Threading
Imports System.Diagnostics
Imports System.ServiceProcess

''' <summary>
''' Scheduling engine shared by the polling loop and by per-item runs. Schedule scans ScheduleAttr
''' for due rows and either runs each item in this process or starts briletec.exe with a !x argument,
''' then calls OtherScheduleProcesses for mail, backups, refreshes, events, deferred deliveries and
''' housekeeping. ScheduleThread runs one item by ID, guarded by a ThreadManager row. GetNextRun and
''' its helpers turn frequency, repeat and calendar settings into the next NextRun.
''' SetScheduleHistory and TaskManager keep the history and in-progress tables that
''' DrawScheduleHistory and ScheduleForCluster read.
''' </summary>
Public Class clsMarsScheduler
    ''' <summary>
    ''' Shared instance created with the type; the class's instance members can be reached through
    ''' it without constructing another.
    ''' </summary>
    Public Shared globalItem As New clsMarsScheduler

    ''' <summary>
    ''' Selects which column identifies the item: REPORT maps to ReportID, PACKAGE to PackID,
    ''' AUTOMATION to AutoID, SMARTFOLDER to SmartID and EVENTBASED to EventID. ScheduleThread and
    ''' DrawScheduleHistory branch on it, and ScheduleThread handles EVENTBASED apart because events
    ''' have no ScheduleAttr row.
    ''' </summary>
    Public Enum enScheduleType
        REPORT = 0
        PACKAGE = 1
        AUTOMATION = 2
        SMARTFOLDER = 3
        EVENTBASED = 4
    End Enum

    ''' <summary>
    ''' Returns True when any CalendarAttr row of the named calendar falls on the same day as
    ''' checkDate. Each row of the calendar is read in turn until one matches, so the cost grows
    ''' with the calendar's size. A missing recordset or an empty calendar gives False. Schedule and
    ''' ScheduleThread both call it with the schedule's NextRun before running anything.
    ''' </summary>
    Public Shared Function IsDateAnException(ByVal checkDate As Date, ByVal calendarName As String) As Boolean
        Dim SQL As String = "SELECT * FROM CalendarAttr WHERE CalendarName ='" & MarsCommon.SQLPrepare(calendarName) & "'"
        Dim Rs As ADODB.Recordset

        Rs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Rs Is Nothing = False Then
            Do While Rs.EOF = False
                Dim nDate As Date = Rs.Fields("calendardate").Value

                ' Both sides go through ConDate, which gives only the date part, so the time of
                ' day plays no part: 09:00 and 23:30 of the same day match.
                If ConDate(nDate) = ConDate(checkDate) Then
                    ' The recordset is closed on both the early-return path and the end-of-loop
                    ' path.
                    Rs.Close()
                    Return True
                End If
                Rs.MoveNext()
            Loop
            Rs.Close()
        End If

        Return False
    End Function

    ''' <summary>
    ''' Maps one item ID to its ScheduleAttr.ScheduleID. Only the first positive argument in the
    ''' order report, package, automation, smart folder is used, so passing both a report and a
    ''' package ID looks up the report. A failure to read the first row, such as ADO raising at EOF
    ''' when nothing matches, is caught and yields 0.
    ''' </summary>
    Public Shared Function GetScheduleID(Optional ByVal nReportID As Integer = 0, Optional ByVal nPackID As Integer = 0, Optional ByVal nAutoID As Integer = 0, Optional ByVal nSmartID As Integer = 0) As Integer
        Dim SQL As String = ""
        Dim Rs As ADODB.Recordset
        Dim nScheduleID As Integer

        If nReportID > 0 Then
            SQL = "SELECT ScheduleID FROM ScheduleAttr WHERE ReportID = " & nReportID
        ElseIf nPackID > 0 Then
            SQL = "SELECT ScheduleID FROM ScheduleAttr WHERE PackID = " & nPackID
        ElseIf nAutoID > 0 Then
            SQL = "SELECT ScheduleID FROM ScheduleAttr WHERE AutoID = " & nAutoID
        ElseIf nSmartID > 0 Then
            SQL = "SELECT ScheduleID FROM ScheduleAttr WHERE SmartID = " & nSmartID
        End If

        Rs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            nScheduleID = Rs("scheduleid").Value
        Catch ex As Exception
            Console.WriteLine(ex.ToString)
            nScheduleID = 0
        End Try


        ' Reached after both outcomes of the read, so the recordset is released before returning.
        clsMarsData.DataItem.DisposeRecordset(Rs)

        Return nScheduleID
    End Function

    ''' <summary>
    ''' Runs one item of the given type to completion inside the current process. A ThreadManager
    ''' row keyed on the item's ID acts as a run lock: if one exists the method returns at once.
    ''' Otherwise it inserts one, runs the item, advances NextRun through GetNextRun, writes history
    ''' and deletes the row. Schedule checks the same ThreadManager columns before it starts a
    ''' briletec.exe child for an item, so a duplicate launch is also skipped there. In a cluster the
    ''' data connection is first re-pointed at the folder named in the registry.
    ''' </summary>
    Public Sub ScheduleThread(ByVal nID As Integer, ByVal oType As enScheduleType)
        Dim sCalendarName As String = ""
        Dim oStatus As Boolean
        Dim InCluster As Boolean = False
        Dim bUseHoliday As Boolean = False
        Dim sException As String = ""
        Dim sWhere As String = ""
        Dim oRpt As New clsMarsReport
        Dim dueDate As Date
        Dim sFrequency As String
        Dim dIncr As Double
        Dim nScheduleID As Integer
        Dim SQL As String
        Dim Rs As ADODB.Recordset
        Dim startDate As Date
        Dim startTime As Date
        Dim sRepeat As String
        Dim ClusterTemp As String

        Try
            ' A SystemEnvironment registry value of 'BRILETEC Cluster' switches this run to the
            ' cluster's shared data store.
            If clsMarsUI.MainUI.ReadRegistry("SystemEnvironment", "", False, "") = "BRILETEC Cluster" Then
                InCluster = True
            End If

            'get the connection details if we are in a cluster
            If InCluster = True Then
                ' The main connection is closed first because sCon, sAppPath and gConfigFile are
                ' replaced below. OpenMainDataConnection afterwards opens against the new
                ' settings.
                clsMarsData.DataItem.CloseMainDataConnection()

                ' ClusterType defaults to 'Slave' when the registry value is absent.
                ClusterTemp = clsMarsUI.MainUI.ReadRegistry("ClusterType", "Slave", False, "")

                Dim ClusterPath As String

                ' A slave reads the master's folder from ClusterMaster, and any other ClusterType
                ' uses this machine's own sAppPath. For example, ClusterMaster '\\host\briletec' gets a
                ' trailing backslash and the config file becomes '\\host\briletec\crdlive.config'.
                If ClusterTemp = "Slave" Then
                    ClusterPath = clsMarsUI.MainUI.ReadRegistry("ClusterMaster", "", False, "")
                Else
                    ClusterPath = sAppPath
                End If

                If ClusterPath.EndsWith("\") = False Then ClusterPath &= "\"

                ' gConfigFile and sAppPath are globals. Every later path built from sAppPath in
                ' this process, such as the scheduler.debug log, therefore resolves inside the
                ' cluster folder.
                gConfigFile = ClusterPath & "crdlive.config"
                sAppPath = ClusterPath

                ' ConType defaults to 'DAT' when the registry value is absent.
                Dim sType As String = clsMarsUI.MainUI.ReadRegistry("ConType", "DAT", False, "")

                gConType = sType

                ' 'DAT' selects the Jet provider over crdlive.dat in the cluster folder, and any
                ' other ConType takes the full connection string from ConString. gConType is set
                ' just above because the [date] substitution below depends on it.
                If sType = "DAT" Then
                    sCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ClusterPath & "crdlive.dat;Persist Security Info=False"
                Else
                    sCon = clsMarsUI.MainUI.ReadRegistry("ConString", "", False, "")
                End If

                clsMarsData.DataItem.OpenMainDataConnection()
            End If

            ' ScheduleStart is a shared global that SetScheduleHistory stores as the run's
            ' StartDate, so it has to be set before the item runs.
            ScheduleStart = Now

            ' Each branch resolves the ScheduleID and returns early if ThreadManager already has a
            ' row for this item. It then prepares the ThreadManager insert and records the column
            ' name used later to delete that row.
            If oType = enScheduleType.REPORT Then

                nScheduleID = GetScheduleID(nID)

                ' An existing row means this item is already running. Exiting here skips the run,
                ' the NextRun update and the history entry, leaving all of them to the run that
                ' holds the row.
                If clsMarsData.IsDuplicate("ThreadManager", "ReportID", nID, False) = True Then

                    Exit Sub
                End If

                ' [date] is a placeholder that is replaced below with the provider's current-time
                ' function.
                SQL = "INSERT INTO ThreadManager (ReportID,PackID,AutoID,EventID,SmartID,EntryDate) VALUES (" & _
                nID & ",0,0,0,0,[date])"

                sWhere = "ReportID"

                ' Report, package and automation runs also get a TaskManager row tagged with this
                ' machine's name.
                TaskManager("Add", nID, 0, 0)
            ElseIf oType = enScheduleType.PACKAGE Then

                nScheduleID = GetScheduleID(0, nID)

                If clsMarsData.IsDuplicate("ThreadManager", "PackID", nID, False) = True Then
                    Exit Sub
                End If

                SQL = "INSERT INTO ThreadManager (ReportID,PackID,AutoID,EventID,SmartID,EntryDate) VALUES (" & _
        "0," & nID & ",0,0,0,[date])"

                sWhere = "PackID"

                TaskManager("Add", 0, nID, 0)
            ElseIf oType = enScheduleType.AUTOMATION Then

                nScheduleID = GetScheduleID(0, 0, nID)

                If clsMarsData.IsDuplicate("ThreadManager", "AutoID", nID, False) = True Then
                    Exit Sub
                End If

                SQL = "INSERT INTO ThreadManager (ReportID,PackID,AutoID,EventID,SmartID,EntryDate) VALUES (" & _
    "0,0," & nID & ",0,0,[date])"

                sWhere = "AutoID"

                TaskManager("Add", 0, 0, nID)
            ElseIf oType = enScheduleType.SMARTFOLDER Then

                ' Smart folder runs get a ThreadManager row but no TaskManager row.
                nScheduleID = GetScheduleID(0, 0, 0, nID)

                If clsMarsData.IsDuplicate("ThreadManager", "SmartID", nID, False) Then
                    Exit Sub
                End If

                SQL = "INSERT INTO ThreadManager (ReportID,PackID,AutoID,EventID,SmartID,EntryDate) VALUES (" & _
            "0,0,0,0," & nID & ",[date])"

                sWhere = "SmartID"
            ElseIf oType = enScheduleType.EVENTBASED Then
                ' Event runs have no ScheduleAttr row, so no ScheduleID is looked up and no
                ' NextRun is advanced later.
                nScheduleID = 0

                If clsMarsData.IsDuplicate("ThreadManager", "EventID", nID, False) = True Then
                    Exit Sub
                End If

                SQL = "INSERT INTO ThreadManager (ReportID,PackID,AutoID,EventID,SmartID,EntryDate) VALUES (" & _
                "0,0,0," & nID & ",0,[date])"

                sWhere = "EventID"

            End If

            ' Jet (gConType 'DAT') uses Now() and SQL Server uses GetDate(). For report 12 on Jet
            ' the insert reads VALUES (12,0,0,0,0,Now()).
            If gConType = "DAT" Then
                SQL = SQL.Replace("[date]", "Now()")
            Else
                SQL = SQL.Replace("[date]", "GetDate()")
            End If

            ' Writes the lock row. The matching DELETE runs after history is written, or in the
            ' Catch if anything throws.
            clsMarsData.WriteData(SQL, True, True)

            ' Event runs read nothing from this row; the query still runs, with ScheduleID 0.
            SQL = "SELECT * FROM ScheduleAttr WHERE ScheduleID =" & nScheduleID

            Rs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If Rs Is Nothing Then
                clsMarsData.WriteData("DELETE FROM ThreadManager WHERE " & sWhere & " = " & nID, False, False)
                Return
            End If

            ' Everything up to the skip label applies to scheduled items; events take the Else
            ' branch.
            If oType <> enScheduleType.EVENTBASED Then

                ' Only the first matching ScheduleAttr row is read.
                If Rs.EOF = False Then
                    sFrequency = Rs.Fields("Frequency").Value
                    startDate = Rs.Fields("StartDate").Value
                    startTime = Rs.Fields("StartTime").Value
                    dueDate = Rs.Fields("NextRun").Value

                    ' A null calendar name becomes an empty string.
                    sCalendarName = MarsCommon.IsNull(Rs("calendarname").Value, "")

                    ' Reading or converting the exception columns can fail, for example
                    ' Convert.ToBoolean on a DBNull value. The catch then turns the exception
                    ' calendar off for this run.
                    Try
                        bUseHoliday = Convert.ToBoolean(Rs("useexception").Value)
                        sException = MarsCommon.IsNull(Rs("exceptioncalendar").Value, "")
                    Catch ex As Exception
                        bUseHoliday = False
                    End Try

                    ' A null or unreadable repeat interval becomes 0 hours.
                    Try
                        dIncr = Rs("repeatinterval").Value
                    Catch
                        dIncr = 0
                    End Try

                    ' RepeatUntil is normalised to ConTime's time text when it converts. Otherwise
                    ' the raw column value is kept for GetNextRun to parse.
                    Try
                        sRepeat = ConTime(Rs("RepeatUntil").Value)
                    Catch
                        sRepeat = Rs("RepeatUntil").Value
                    End Try
                End If

                'If we are not using the exception as a processing calendar and the current run date
                'has been included on the processing calendar then don't execute the schedule!
                If IsDateAnException(dueDate, sException) = True And bUseHoliday = True Then
                    ' The item is not run, but execution still falls through to the NextRun update
                    ' and the history step below. The skipped run is therefore logged as a failure
                    ' with this message and ' [0]' as its error number.
                    oStatus = False

                    gErrorDesc = "Schedule not executed as execution date was included in exception calendar"
                    gErrorNumber = 0

                    If oType = enScheduleType.REPORT Then TaskManager("Remove", nID, 0, 0)
                    If oType = enScheduleType.PACKAGE Then TaskManager("Remove", 0, nID, 0)
                    If oType = enScheduleType.AUTOMATION Then TaskManager("Remove", 0, 0, nID)

                    GoTo skip
                End If

                ' Runs the item; oStatus carries True for success into the history step.
                Select Case oType
                    Case enScheduleType.AUTOMATION
                        Dim oRun As New clsMarsTask

                        ' Automation tasks are keyed on the ScheduleID, not the AutoID, and run
                        ' with the DELIVERY after-type.
                        oStatus = oRun.ProcessTasks(nScheduleID, "NONE", clsMarsTask.enAfterType.DELIVERY)

                        ' Removal uses the same ID triple that was added above, so the TaskManager
                        ' row goes as soon as the run returns.
                        TaskManager("Remove", 0, 0, nID)

                    Case enScheduleType.PACKAGE
                        ' Dynamic packages take a separate run path, chosen from the package's
                        ' flag at run time.
                        If clsMarsData.IsScheduleDynamic(nID, "Package") Then
                            oStatus = oRpt.RunDynamicPackageSchedule(nID, False, "")
                        Else
                            oStatus = oRpt.RunPackageSchedule(nID, False, "", 0, False, Nothing, False, True, "")
                        End If

                        TaskManager("Remove", 0, nID, 0)

                    Case enScheduleType.REPORT
                        ' The Dynamic and Bursting flags choose the run path. Dynamic is tested
                        ' first, so a report with both set runs as dynamic.
                        SQL = "SELECT Dynamic,Bursting FROM ReportAttr WHERE ReportID =" & nID

                        Dim oData As ADODB.Recordset = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                        Try
                            If MarsCommon.IsNull(oData("dynamic").Value, 0) = 1 Then
                                oStatus = oRpt.RunDynamicSchedule(nID, False, "")
                            ElseIf MarsCommon.IsNull(oData("bursting").Value, 0) = "1" Then
                                oStatus = oRpt.RunBurstingSchedule(nID, False, "")
                            Else
                                oStatus = oRpt.RunSingleSchedule(nID, False, False, "", "", "", "", True, False, "")

                                ' A single-report run that returns False without leaving anything
                                ' in gErrorDesc is counted as a success for history.
                                If oStatus = False And gErrorDesc.Length = 0 Then oStatus = True
                            End If
                        Catch ex As Exception
                            ' Reached if the flags cannot be read, for example when ReportAttr has
                            ' no row for this ID and ADO raises at EOF. The report then runs as a
                            ' plain single schedule.
                            oStatus = oRpt.RunSingleSchedule(nID, False, False, "", "", "", "", True, False, "")
                        End Try

                        oData.Close()

                        TaskManager("Remove", nID, 0, 0)

                    Case enScheduleType.SMARTFOLDER
                        ' Smart folders are generated through the form class's _GenerateReport.
                        Dim oSmart As New frmSmartReport

                        oStatus = oSmart._GenerateReport(nID)

                End Select
skip:

            Else
                Dim oThreadEvent As New clsMarsEvent

                ' Event runs go straight to the shared RunEvents6 with this event's ID; they have
                ' no schedule to skip or reschedule.
                clsMarsEvent.RunEvents6(nID)
            End If

            If oType <> enScheduleType.EVENTBASED Then
                ' Recomputes NextRun from the schedule's own frequency, start date and time,
                ' repeat flag, interval, until time and calendar. The result is written as it
                ' comes.
                dueDate = GetNextRun(nScheduleID, sFrequency, startDate, startTime, Convert.ToBoolean(Rs("Repeat").Value), dIncr, sRepeat, sCalendarName)

                ' ConDateTime renders the date for the SQL literal, and the update is keyed on the
                ' ScheduleID resolved at the start.
                SQL = "UPDATE ScheduleAttr SET NextRun = '" & ConDateTime(dueDate) & "' WHERE ScheduleID =" & nScheduleID

                clsMarsData.WriteData(SQL, True, True)
            End If

            ' History goes to the column that matches the type, then the ThreadManager lock row is
            ' deleted so the next launch for this item is allowed. A failure message is the global
            ' error text followed by the number in brackets, for example 'Timeout [5]'.
            If oType = enScheduleType.REPORT Then
                If oStatus = True Then
                    SetScheduleHistory(True, "", nID)
                Else
                    SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", nID)
                End If

                ' Because the lock row is deleted only after history is written, a new launch for
                ' this report is refused until the history entry exists.
                clsMarsData.WriteData("DELETE FROM ThreadManager WHERE ReportID =" & nID, True, True)
            ElseIf oType = enScheduleType.PACKAGE Then
                If oStatus = True Then
                    SetScheduleHistory(True, "", 0, nID)
                Else
                    SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", 0, nID)
                End If

                clsMarsData.WriteData("DELETE FROM ThreadManager WHERE PackID =" & nID, True, True)
            ElseIf oType = enScheduleType.AUTOMATION Then
                If oStatus = True Then
                    SetScheduleHistory(True, "", 0, 0, nID)
                Else
                    SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", 0, 0, nID)
                End If
                clsMarsData.WriteData("DELETE FROM ThreadManager WHERE AutoID =" & nID, True, True)
            ElseIf oType = enScheduleType.SMARTFOLDER Then
                If oStatus = True Then
                    SetScheduleHistory(True, "", 0, 0, 0, nID)
                Else
                    SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", 0, 0, 0, nID)
                End If
                clsMarsData.WriteData("DELETE FROM ThreadManager WHERE SmartID =" & nID, True, False)
            ElseIf oType = enScheduleType.EVENTBASED Then
                Dim oEvent As New clsMarsEvent
                clsMarsData.WriteData("DELETE FROM ThreadManager WHERE EventID =" & nID, True, False)
            End If

        Catch ex As Exception

            ' On any exception the lock row is removed through the column recorded in sWhere, so
            ' later runs of the item are not blocked. The error is then reported through
            ' _ErrorHandle.
            clsMarsData.WriteData("DELETE FROM ThreadManager WHERE " & sWhere & " = " & nID, False, False)

            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, 0, "", False)
        End Try
        oRpt = Nothing
    End Sub

    ''' <summary>
    ''' Runs the non-report chores of a polling pass in a fixed order: mail queue, automatic backup,
    ''' automatic refresh, event-based schedules, MAPI read receipts, deferred deliveries and
    ''' housekeeping. Event-based schedules run inline or as briletec.exe children. All steps share one
    ''' Try, so an exception in any step skips every later step until the next pass. Registry values
    ''' decide which optional steps run.
    ''' </summary>
    Public Sub OtherScheduleProcesses(Optional ByVal WithEvent As Boolean = True)
        'this method handles processing of other BRILETEC related tasks that
        'are not necessarily reports
        'these tasks include email processing, system backup, refresher etc
        Dim ProcessPriority As ProcessPriorityClass
        Dim oMarsUI As New clsMarsUI
        Dim oEvt As New clsMarsEvent
        Dim oMsg As New clsMarsMessaging
        Dim oSys As clsSystemTools

        Try


            ' BRILETECService gives the configured host service type; it matters only for the MAPI mail
            ' decision below.
            Dim OSType As String = oMarsUI.ReadRegistry("BRILETECService", "NONE", False, "")

            'nb: we have to run this to prevent the email queue from building
            If MailType <> gMailType.MAPI Then
                ' The queue is processed for every non-MAPI mail type, and for MAPI unless the
                ' service type is 'WindowsNT'. MAPI under 'WindowsNT' is the only combination that
                ' skips it.
                oMsg.ProcessEmailQueue()
            ElseIf OSType <> "WindowsNT" Then
                oMsg.ProcessEmailQueue()
            End If


            Dim bAutoBackup As Boolean
            Dim bAutoRefresh As Boolean

            Try
                ' The flag is stored as a number, so '1' becomes 1 and then True. Anything that is
                ' not a number falls into the catch and disables the step.
                bAutoBackup = Convert.ToBoolean(Convert.ToInt32(oMarsUI.ReadRegistry("AutoBackUp", 0, False, "")))
            Catch
                bAutoBackup = False
            End Try

            If bAutoBackup = True Then
                RunSystemBackup()
            End If

            Try
                bAutoRefresh = Convert.ToBoolean(Convert.ToInt32(oMarsUI.ReadRegistry("AutoRefresh", 0, False, "")))
            Catch
                bAutoRefresh = False
            End Try

            ' RefreshSchedules selects only refresher rows that are already due, so this flag just
            ' enables the check on each pass.
            If bAutoRefresh = True Then
                RefreshSchedules()
            End If

            ' Schedule always passes True, so event processing runs on every normal pass.
            If WithEvent = True Then
                Dim bThread As Boolean = False
                Try
                    bThread = Convert.ToBoolean(Convert.ToInt32(oMarsUI.ReadRegistry("BRILETECThreading", 0, False, "")))
                Catch ex As Exception
                    bThread = False
                End Try

                ' Without the BRILETECThreading flag, events are handed to RunEvents6 in this process
                ' with 0 as the ID. With the flag, one briletec.exe child is started per enabled event,
                ' throttled to ThreadCount.
                If bThread = False Then
                    clsMarsEvent.RunEvents6(0)
                Else

                    Dim nPriority As String = oMarsUI.ReadRegistry("CPU Priority", "Normal", False, "")

                    'Process event based
                    Dim oEvent As ADODB.Recordset
                    Dim sEvent As String
                    Dim oProcessEvent As Process
                    Dim nThreadCount As Integer = 4

                    ' Maps the 'CPU Priority' registry text to a process priority, with 'Low'
                    ' mapping to Idle. An unlisted name leaves the variable at zero, which is not
                    ' a ProcessPriorityClass member. Assigning it later fails inside the empty
                    ' Catch, and the child keeps its default priority.
                    Select Case nPriority
                        Case "Real Time"
                            ProcessPriority = ProcessPriorityClass.RealTime
                        Case "High"
                            ProcessPriority = ProcessPriorityClass.High
                        Case "Above Normal"
                            ProcessPriority = ProcessPriorityClass.AboveNormal
                        Case "Normal"
                            ProcessPriority = ProcessPriorityClass.Normal
                        Case "Below Normal"
                            ProcessPriority = ProcessPriorityClass.BelowNormal
                        Case "Low"
                            ProcessPriority = ProcessPriorityClass.Idle
                    End Select

                    ' The registry value replaces the default of 4 and caps how many children may
                    ' run, as counted by clsMarsThreading.GetThreadCount.
                    nThreadCount = oMarsUI.ReadRegistry("ThreadCount", 4, False, "")

                    ' Only events with Status 1 are launched.
                    sEvent = "SELECT * FROM EventAttr6 WHERE Status =1"

                    oEvent = clsMarsData.GetData(sEvent, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    ' A missing recordset skips event launching for this pass.
                    If oEvent Is Nothing = False Then
                        Do While oEvent.EOF = False
                            ' Waits until GetThreadCount reports fewer than nThreadCount, while
                            ' Application.DoEvents keeps the message loop serviced. With a limit
                            ' of 4 and four running, no new child starts until one finishes.
                            Do
                                Application.DoEvents()
                            Loop While clsMarsThreading.GetThreadCount >= nThreadCount

                            oProcessEvent = New Process

                            With oProcessEvent

                                ' The child receives '!xe ' followed by the first column of the
                                ' EventAttr6 row, for example '!xe 17'.
                                .StartInfo.Arguments = "!xe " & oEvent(0).Value
                                .StartInfo.FileName = sAppPath & "briletec.exe"
                                .Start()

                                ' The priority is applied after Start. A failure here, such as the
                                ' child having already exited, is ignored and the child runs on.
                                Try
                                    .PriorityClass = ProcessPriority
                                Catch
                                End Try
                            End With

                            oEvent.MoveNext()
                        Loop

                        oEvent.Close()
                    End If

                End If

            End If

            ' Read receipts are processed only for MAPI mail.
            If MailType = gMailType.MAPI Then
                clsReadReceipts.ProcessReceipts()
            End If

            ' Deferred deliveries are checked on every pass, whatever the registry flags say.
            ScheduleDeferred()


            oSys = New clsSystemTools

            ' Housekeeping runs last, after all scheduling work of the pass.
            oSys._HouseKeeping(0, "", "")

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _
    _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Sets Status to 0, which takes the schedule out of Schedule's due query (Status = 1) and out
    ''' of the filtered history tree. Write failures are swallowed.
    ''' </summary>
    Public Sub DisableSchedule(ByVal nScheduleID As Integer)
        Dim sql As String

        Try
            sql = "UPDATE ScheduleAttr SET Status = 0 WHERE ScheduleID = " & nScheduleID

            clsMarsData.WriteData(sql, True, False)
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Sets Status back to 1 so Schedule picks the row up again at its stored NextRun. Errors are
    ''' swallowed.
    ''' </summary>
    Public Sub EnableSchedule(ByVal nScheduleID As Integer)
        Dim sql As String

        Try
            sql = "UPDATE ScheduleAttr SET Status = 1 WHERE ScheduleID = " & nScheduleID

            clsMarsData.WriteData(sql, True, False)
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Returns the display name of the item behind a schedule: the report title, package name or
    ''' automation name. The first positive ID in that order decides which. Any exception gives an
    ''' empty string.
    ''' </summary>
    Public Function GetScheduleName(ByVal nScheduleID As Integer) As String
        Dim sql As String
        Dim rs As ADODB.Recordset
        Dim nReportID As Integer, nPackID As Integer, nAutoID As Integer

        Try
            sql = "SELECT ReportID,PackID,AutoID FROM ScheduleAttr WHERE ScheduleID =" & nScheduleID

            rs = clsMarsData.GetData(sql, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' A missing recordset or no matching row leaves all three IDs at 0.
            If rs IsNot Nothing Then
                If rs.EOF = False Then
                    nReportID = IsNull(rs(0).Value, 0)
                    nPackID = IsNull(rs(1).Value, 0)
                    nAutoID = IsNull(rs(2).Value, 0)
                End If

                rs.Close()
            End If

            If nReportID > 0 Then
                sql = "SELECT ReportTitle FROM ReportAttr WHERE ReportID =" & nReportID
            ElseIf nPackID > 0 Then
                sql = "SELECT PackageName FROM PackageAttr WHERE PackID =" & nPackID
            ElseIf nAutoID > 0 Then
                sql = "SELECT AutoName FROM AutomationAttr WHERE AutoID =" & nAutoID
            End If

            ' Only the first column of the first row is read, and no row gives an empty name.
            rs = clsMarsData.GetData(sql, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If rs IsNot Nothing Then
                Dim ScheduleName As String

                If rs.EOF = False Then
                    ScheduleName = rs(0).Value
                Else
                    ScheduleName = String.Empty
                End If

                rs.Close()

                Return ScheduleName
            Else
                Return String.Empty
            End If
        Catch
            Return String.Empty
        End Try


    End Function

    ''' <summary>
    ''' One polling pass. Outside a cluster it reads every enabled ScheduleAttr row whose frequency
    ''' is not None and whose end date has not passed. Each row whose NextRun has arrived is run
    ''' here when threading is off, or handed to briletec.exe with '!xp', '!xs', '!xa' or '!xf' and its
    ''' ID when threading is on. Inline runs then get a new NextRun, a stale-NextRun guard, history
    ''' and a read-back of the stored value. In a cluster ScheduleForCluster does the work instead,
    ''' and OtherScheduleProcesses follows in both cases. The numeric labels are what Erl() reports.
    ''' </summary>
    Public Sub Schedule(Optional ByVal InCluster As Boolean = False)

        Dim oRpt As New clsMarsReport
        Dim nPackID As Integer
        Dim nRptID As Integer
        Dim ProcessPriority As ProcessPriorityClass
        Dim oStatus As Boolean

        Try
            Dim oUser As New clsMarsUI
            Dim sCalendarName As String = ""
            Dim oProcess As New Process
            Dim bThreading As Boolean = False
            Dim bIsSysGenerated As Boolean = False
            Dim bUseExceptionCalendar As Boolean = False
            Dim sException As String = ""
            Dim nPriority As String = "Normal"
            Dim nThreadCount As Integer = 4
            Dim sSQL As String
            Dim oRs As ADODB.Recordset
            Dim sFrequency As String
            Dim dIncrement As Double
            Dim nDueDate As Date
            Dim nID As Integer
            Dim nScheduleID As Integer
            Dim nSmartID As Integer
            Dim nStartDate As Date
            Dim nStartTime As Date
            Dim sUntil As String
            Dim sWhere As String
            Dim dueDate As Date
            Dim currentDate As Date
            Dim oData As ADODB.Recordset
            Dim oTask As clsMarsTask
            Dim oSmart As frmSmartReport
            Dim isRepeatTemp As Boolean
            Dim nNext As Date
            Dim oRes As ADODB.Recordset

170:
            ' BRILETECThreading '1' selects child processes; anything unreadable means inline runs.
            Try
180:            bThreading = Convert.ToBoolean(Convert.ToInt32(oUser.ReadRegistry("BRILETECThreading", 0, False, "")))
190:
            Catch ex As Exception
200:            bThreading = False
210:
            End Try

211:        bIsSysGenerated = True
212:        nPriority = oUser.ReadRegistry("CPU Priority", "Normal", False, "")
213:
            ' Same priority mapping as in OtherScheduleProcesses, with 'Low' mapping to Idle.
            Select Case nPriority
                Case "Real Time"
214:                ProcessPriority = ProcessPriorityClass.RealTime
                Case "High"
                    ProcessPriority = ProcessPriorityClass.High
                Case "Above Normal"
215:                ProcessPriority = ProcessPriorityClass.AboveNormal
                Case "Normal"
216:                ProcessPriority = ProcessPriorityClass.Normal
                Case "Below Normal"
217:                ProcessPriority = ProcessPriorityClass.BelowNormal
                Case "Low"
218:                ProcessPriority = ProcessPriorityClass.Idle
            End Select

219:        nThreadCount = oUser.ReadRegistry("ThreadCount", 4, False, "")

            Try
220:
                ' The debug log is deleted at the start of each pass, so scheduler.debug starts
                ' fresh with this pass's entries. A locked or missing file is ignored.
                If IO.File.Exists(sAppPath & "scheduler.debug") Then
221:                IO.File.Delete(sAppPath & "scheduler.debug")
                End If
            Catch
            End Try

330:
            ' InCluster comes from the caller. When it is True the ScheduleAttr scan is skipped
            ' and ScheduleForCluster works from TaskManager instead.
            If InCluster = False Then

340:            sSQL = "SELECT * FROM ScheduleAttr WHERE Status = 1 AND Frequency <> 'None' AND DATEDIFF ([d], EndDate,[cd]) <= 0"

                ' The query keeps rows where DATEDIFF in days from EndDate to now is <= 0, meaning
                ' today is on or before the end date. With EndDate the 10th, the 9th gives -1 and
                ' is kept, and the 11th gives 1 and is dropped. Jet needs the interval quoted as
                ' 'd' plus Now(); SQL Server takes a bare d and GetDate().
                If gConType = "DAT" Then
                    sSQL = sSQL.Replace("[d]", "'d'").Replace("[cd]", "Now()")
                Else
                    sSQL = sSQL.Replace("[d]", "d").Replace("[cd]", "GetDate()")
                End If

390:            oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                ' No recordset ends the pass here, before OtherScheduleProcesses.
                If oRs Is Nothing Then
                    Return
                End If

                ' Rows are handled one at a time, in the order the query returns them; each is
                ' finished before the next is read.
                Do While oRs.EOF = False
                    dueDate = oRs.Fields("nextrun").Value
                    currentDate = Now

                    ' A missing or null useexception turns the exception calendar off for that
                    ' row.
                    Try
                        bUseExceptionCalendar = Convert.ToBoolean(oRs("useexception").Value)
                        sException = IsNull(oRs("exceptioncalendar").Value, "")
                    Catch ex As Exception
                        bUseExceptionCalendar = False
                    End Try

391:
                    ' bIsSysGenerated is always True here, so NextRun and the current time are
                    ' both converted to UTC before the comparison.
                    If bIsSysGenerated = True Then
392:                    dueDate = dueDate.ToUniversalTime

393:                    currentDate = Now.ToUniversalTime
                    End If

394:
                    ' A row is due when its NextRun, rendered by ConDateTime, is not after now
                    ' rendered the same way. Rows not yet due are passed over with nothing
                    ' written.
                    If ConDateTime(dueDate) <= ConDateTime(currentDate) Then
420:
                        ' With threading on, the scan waits here until GetThreadCount drops below
                        ' ThreadCount before handling the due row. This caps the number of
                        ' children the loop starts.
                        If bThreading = True Then
430:
                            Do
440:                            Application.DoEvents()
450:
                            Loop While clsMarsThreading.GetThreadCount >= nThreadCount
460:
                        End If

                        'if a report starts running then set the error description to empty
470:                    gErrorDesc = String.Empty

                        ' nDueDate keeps the stored local NextRun so the recomputed value can be
                        ' compared with it below. gErrorDesc was cleared just above so an earlier
                        ' schedule's error does not reach this one's history.
                        nDueDate = oRs("nextrun").Value

480:                    nScheduleID = oRs("scheduleid").Value

490:                    nPackID = IsNull(oRs("PackID").Value, 0)

500:                    nRptID = IsNull(oRs("ReportID").Value, 0)

510:                    nID = IsNull(oRs("autoid").Value, 0)

520:                    sFrequency = oRs("Frequency").Value
530:                    nStartDate = oRs("StartDate").Value
540:                    nStartTime = oRs("StartTime").Value

550:                    sCalendarName = IsNull(oRs("calendarname").Value, "")

                        ' The branch below tests the IDs in the order package, report, automation,
                        ' smart folder.
                        nSmartID = IsNull(oRs("smartid").Value, 0)

560:
                        ' A null or missing repeat interval means 0 hours.
                        Try
570:                        dIncrement = oRs("repeatinterval").Value
580:
                        Catch
590:                        dIncrement = 0
600:
                        End Try

610:
                        ' RepeatUntil is normalised as in ScheduleThread, and a null value becomes
                        ' an empty string.
                        Try
620:                        sUntil = ConTime(oRs("RepeatUntil").Value)
630:
                        Catch
640:                        sUntil = IsNull(oRs("RepeatUntil").Value, "")
650:
                        End Try

660:                    sWhere = " WHERE PackID = " & nPackID & " AND ReportID = " & nRptID

670:                    ScheduleStart = Now
671:
                        ' On an exception-calendar hit the item is not run and oStatus is False
                        ' with a fixed message. Because bUseExceptionCalendar is True, the NextRun
                        ' block below still runs, so the skipped run is rescheduled and logged as
                        ' a failure.
                        If IsDateAnException(nDueDate, sException) = True And bUseExceptionCalendar = True Then
                            oStatus = False

                            gErrorDesc = "Schedule not executed as execution date was included in exception calendar"
                            gErrorNumber = 0
672:
                        Else
680:
                            Try
690:
                                ' The package ID is tested first, so a row with both PackID and
                                ' ReportID set runs as a package.
                                If nPackID > 0 Then 'this was a package
700:
                                    ' Inline package run, bracketed by TaskManager Add and Remove
                                    ' so the in-progress table shows it while it runs.
                                    If bThreading = False Then
710:                                    TaskManager("Add", 0, nPackID, 0)

                                        'run the package schedule
                                        If clsMarsData.IsScheduleDynamic(nPackID, "Package") = False Then
720:                                        oStatus = oRpt.RunPackageSchedule(nPackID, False, "", 0, False, Nothing, False, True, "")
                                        Else
721:                                        oStatus = oRpt.RunDynamicPackageSchedule(nPackID, False, "")
                                        End If

730:                                    TaskManager("Remove", 0, nPackID, 0)
740:
                                    Else
750:
                                        ' IsDuplicate checks ThreadManager, where ScheduleThread
                                        ' keeps a row while it runs a package. If a row exists the
                                        ' launch is skipped and the item waits for a later pass.
                                        If clsMarsData.IsDuplicate("ThreadManager", "PackID", nPackID, False) = False Then
760:
                                            ' oProcess is a single Process object created once per
                                            ' pass and reused for each launch, with only the
                                            ' arguments changing, for example '!xp 12' for package
                                            ' 12.
                                            With oProcess
770:                                            .StartInfo.Arguments = "!xp " & nPackID
780:                                            .StartInfo.FileName = sAppPath & "briletec.exe"

790:                                            .Start()

781:                                            .PriorityClass = ProcessPriority
800:
                                            End With
810:                                        _Delay(1)
820:
                                        End If
830:
                                    End If
840:
                                ElseIf nRptID > 0 Then
850:
                                    ' With threading on, report rows start a briletec.exe child with
                                    ' '!xs' and the ID, after the same ThreadManager check.
                                    ' Without threading the report runs here.
                                    If bThreading = True Then
860:
                                        If clsMarsData.IsDuplicate("ThreadManager", "ReportID", nRptID, False) = False Then
870:
                                            With oProcess
880:                                            .StartInfo.Arguments = "!xs " & nRptID

890:                                            .StartInfo.FileName = sAppPath & "briletec.exe"

900:                                            .Start()

                                                Try
891:                                                .PriorityClass = ProcessPriority
                                                Catch
                                                End Try
910:
                                            End With
920:                                        _Delay(1)
930:
                                        End If
940:
                                    Else
950:                                    TaskManager("Add", nRptID, 0, 0)

960:                                    sSQL = "SELECT Dynamic,Bursting FROM ReportAttr WHERE ReportID =" & nRptID

970:                                    oData = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)
980:
                                        Try
990:
                                            ' Dynamic is tested before Bursting. Any error while
                                            ' reading the flags falls back to a single-schedule
                                            ' run in the Catch.
                                            If IsNull(oData("dynamic").Value, 0) = "1" Then
1000:                                           oStatus = oRpt.RunDynamicSchedule(nRptID, False, "")
1010:
                                            ElseIf IsNull(oData("bursting").Value, 0) = "1" Then
1020:                                           oStatus = oRpt.RunBurstingSchedule(nRptID, False, "")
1030:
                                            Else
1040:                                           oStatus = oRpt.RunSingleSchedule(nRptID, False, False, "", "", "", "", True, False, "")
1050:
                                            End If
1060:
                                        Catch e As Exception
                                            Console.WriteLine(e.ToString)
1070:                                       oStatus = oRpt.RunSingleSchedule(nRptID, False, False, "", "", "", "", True, False, "")
1080:
                                        End Try

1090:                                   oData.Close()
1100:
1110:                                   TaskManager("Remove", nRptID, 0, 0)
1120:
                                    End If
1130:
                                ElseIf nID > 0 Then
1140:
                                    ' Automation rows start '!xa' children or run their tasks
                                    ' inline. Inline tasks are keyed on the ScheduleID and no
                                    ' TaskManager row is written.
                                    If bThreading = True Then
1150:
                                        If clsMarsData.IsDuplicate("ThreadManager", "AutoID", nID, False) = False Then
1160:
                                            With oProcess
1170:                                           .StartInfo.Arguments = "!xa " & nID
1180:                                           .StartInfo.FileName = sAppPath & "briletec.exe"

1190:                                           .Start()
1181:
                                                Try
1182:                                               .PriorityClass = ProcessPriority
                                                Catch
                                                End Try
1200:
                                            End With
1210:                                       _Delay(1)
1220:
                                        End If
1230:
                                    Else
1240:                                   oTask = New clsMarsTask

1250:                                   oStatus = oTask.ProcessTasks(nScheduleID, "NONE", clsMarsTask.enAfterType.DELIVERY)
1260:
                                    End If
                                ElseIf nSmartID > 0 Then
1261:
                                    ' Smart folder rows run inline through frmSmartReport, or
                                    ' start '!xf' children after the ThreadManager SmartID check.
                                    If bThreading = False Then
1262:                                   oSmart = New frmSmartReport

1263:                                   oStatus = oSmart._GenerateReport(nSmartID)
                                    Else
1264:
                                        If clsMarsData.IsDuplicate("ThreadManager", "SmartID", nSmartID, False) = False Then
1265:
                                            With oProcess
1266:                                           .StartInfo.Arguments = "!xf " & nSmartID
1267:                                           .StartInfo.FileName = sAppPath & "briletec.exe"

1268:                                           .Start()

                                                Try
1269:                                               .PriorityClass = ProcessPriority
                                                Catch
                                                End Try
                                            End With

1270:                                       _Delay(1)
                                        End If

                                    End If
1271:
                                End If
1280:
                            Catch ex As Exception
                                ' An error in one item's run is logged to scheduler.debug together
                                ' with the last numeric label reached, then folded into the error
                                ' globals. The message is prepended to any earlier error text, and
                                ' the scan continues with this row's NextRun step and the rows
                                ' after it.
                                SaveTextToFile(nScheduleID & " :" & Now & ": schedule errored. " & ex.Message & " [" & Erl() & "]", sAppPath & "scheduler.debug", "", True, True)
1290:                           gErrorDesc = ex.Message & "; " & gErrorDesc
1300:                           gErrorNumber = Err.Number
1310:                           gErrorLine = Erl()
                                gErrorSource = Reflection.MethodInfo.GetCurrentMethod.Name
1320:
                            End Try

                        End If

1330:
                        ' NextRun is advanced here only for inline runs or for rows skipped by
                        ' the exception calendar. For rows launched as children, the scan leaves
                        ' NextRun and history to ScheduleThread.
                        If bThreading = False Or (bUseExceptionCalendar = True AndAlso IsDateAnException(nDueDate, sException) = True) Then
1340:                       isRepeatTemp = False

                            ' A null or missing repeat flag is treated as no repeat.
                            Try
1341:                           isRepeatTemp = Convert.ToBoolean(oRs("repeat").Value)
                            Catch
1342:                           isRepeatTemp = False
                            End Try

1350:                       dueDate = GetNextRun(nScheduleID, sFrequency, nStartDate, _
                            nStartTime, isRepeatTemp, dIncrement, sUntil, sCalendarName)

                            ' If the recomputed time equals the NextRun just processed, the row
                            ' would be due again on every pass, so the error is reported and the
                            ' schedule disabled. For example, NextRun 09:00 recomputed as 09:00
                            ' triggers this. The unchanged value is still written below.
                            If dueDate = nDueDate Then
1351:                           _ErrorHandle(nScheduleID & ": Catastrophic scheduler processing error." _
                                & "Next run not incremented for schedule '" & GetScheduleName(nScheduleID) & _
                                "'. The schedule will be disabled to avoid repeatition.", _
                                -2417187, "_Schedule", _
                                1350, _
                                "Please set the next run date manually from the schedule's properties.", False)

1352:                           DisableSchedule(nScheduleID)
                            End If

1361:                       sSQL = "UPDATE ScheduleAttr SET NextRun = '" & ConDateTime(dueDate) & "' WHERE ScheduleID =" & nScheduleID

1370:
                            ' A failed write is reported but does not stop the pass; the
                            ' verification loop below writes it again.
                            If clsMarsData.WriteData(sSQL, True, True) = False Then
1371:                           _ErrorHandle("Fatal Scheduler Error: Could not update schedule's next runtime for " & _
                                             " Schedule: " & nScheduleID, -214768951, "clsMarsScheduler._Schedule", 1371, _
                                             "", False)
                            End If

1372:                       _Delay(4)

1380:
                            ' All four IDs are passed; the ones that were 0 on the ScheduleAttr
                            ' row are stored as 0.
                            If oStatus = True Then
1390:                           SetScheduleHistory(True, "", nRptID, nPackID, nID, nSmartID)
                            Else
1400:                           SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", nRptID, nPackID, nID, nSmartID)
1410:
                            End If
1411:
                            ' Read-back check: NextRun is read again and compared with the
                            ' computed value. While they differ, the update is rewritten and a
                            ' persist error reported. The loop ends when the values match, when
                            ' the row is gone, or on any exception.
                            Do
                                Try
                                    'also ensure that the table next run in the schedule attr has been updated
1412:
1413:                               oRes = New ADODB.Recordset

                                    ' This read bypasses clsMarsData.GetData and opens its own
                                    ' static, read-only recordset from the sCon string.
                                    oRes.Open("SELECT NextRun FROM ScheduleAttr WHERE ScheduleID =" & _
                                    nScheduleID, sCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

1414:
                                    If oRes.EOF = False Then
1415:                                   nNext = oRes(0).Value

1416:
                                        ' A mismatch rewrites the same UPDATE through WriteData
                                        ' and reports it, then the loop reads again.
                                        If nNext <> dueDate Then
                                            'update it again
1417:                                       clsMarsData.WriteData(sSQL, False, False)

                                            _ErrorHandle("Data Persist Error - NextRun not updated for '" & GetScheduleName(nScheduleID) & "'", _
                                                         -2147689187, "clsMarsSchedule._Schedule", 1418, "", False)
                                        Else
                                            ' A match is logged to scheduler.debug, and the Loop
                                            ' While test then sees equal values and stops.
                                            SaveTextToFile(nScheduleID & " :" & Now & ": nextrun verified as " & nNext, sAppPath & "scheduler.debug", "", True, True)
1418:
                                        End If
                                    Else
                                        ' No row means the schedule no longer exists, so there is
                                        ' nothing to verify.
                                        Exit Do
                                    End If

1420:                               oRes.Close()

1421:                               oRes = Nothing
1422:
                                Catch ex As Exception
                                    ' A read failure ends verification for this row only; the scan
                                    ' moves on.
                                    _ErrorHandle("Data Persist Error - " & ex.Message, Err.Number, _
                                    Reflection.MethodInfo.GetCurrentMethod.Name, Erl(), "", False)
1423:
                                    Exit Do
                                End Try
                            Loop While nNext <> dueDate

                        End If

                        ' Written for every due row, whether it ran inline, was launched or was
                        ' skipped by the exception calendar.
                        SaveTextToFile(nScheduleID & " :" & Now & ": processing of schedule completed.", sAppPath & "scheduler.debug", "", True, True)

                    End If
1430:               oRs.MoveNext()
1431:
                Loop
                oRs.Close()
1440:
            Else
1450:           ScheduleForCluster()
            End If

1460:       OtherScheduleProcesses(True)

        Catch ex As Exception
            ' An exception outside the per-item Try aborts the rest of the pass, including
            ' OtherScheduleProcesses. nPackID and nRptID still hold the last row read, so that
            ' item's TaskManager row is removed. The error is then recorded in the globals and
            ' reported.
            Try


                If nPackID > 0 Then
                    TaskManager("Remove", 0, nPackID, 0)
                ElseIf nRptID > 0 Then
                    TaskManager("Remove", nRptID, 0, 0)
                End If
            Catch
            End Try

            gErrorDesc = ex.Message
            gErrorNumber = Err.Number
            gErrorLine = Erl()

            _ErrorHandle(gErrorDesc, gErrorNumber, _
            Reflection.MethodInfo.GetCurrentMethod.Name, Erl(), "", False)
        End Try

        oRpt = Nothing
    End Sub

    ''' <summary>
    ''' Cluster variant of the pass. Instead of checking due dates, it works through the TaskManager
    ''' rows whose PCName is this machine's name. Each row is matched to its ScheduleAttr row by
    ''' ReportID and PackID, run inline, removed from TaskManager, given a new NextRun and logged to
    ''' history. Any exception ends the loop and is reported.
    ''' </summary>
    Public Sub ScheduleForCluster()
        '*****
        'Schedule part will be in this sub
        '*****

        Dim sSQL As String
        Dim sFrequency As String
        Dim dIncrement As Double
        Dim nDueDate As Date
        Dim nScheduleID As Integer
        Dim nPackID As Integer
        Dim nRptID As Integer
        Dim oRs As ADODB.Recordset
        Dim oRs1 As ADODB.Recordset
        Dim oMarsUI As New clsMarsUI
        Dim oRpt As New clsMarsReport
        Dim oStatus As Boolean

        ' PCName is filled by TaskManager('Add') with Environment.MachineName, and this query
        ' filters on the same value.
        sSQL = "SELECT * FROM TaskManager WHERE PCName = '" & SQLPrepare(Environment.MachineName) & "'"

        oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' The Try covers the whole loop, so a missing TaskManager recordset surfaces as an
        ' exception here and is reported.
        Try


            Do While oRs.EOF = False
                nRptID = oRs("reportid").Value
                nPackID = oRs("packid").Value

                ' The schedule row must carry the same pair as the TaskManager row, for example
                ' ReportID 0 and PackID 12 for package 12.
                sSQL = "SELECT * FROM ScheduleAttr WHERE ReportID =" & nRptID & " AND PackID =" & nPackID

                oRs1 = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                ' TaskManager entries without a matching schedule row are passed over.
                If oRs1.EOF = False Then
                    nScheduleID = oRs1("scheduleid").Value

                    sFrequency = oRs1("Frequency").Value
                    Dim nStartDate As Date = oRs1("StartDate").Value
                    Dim nStartTime As Date = oRs1("StartTime").Value

                    Try
                        dIncrement = oRs1("repeatinterval").Value
                    Catch
                        dIncrement = 0
                    End Try

                    ' RepeatUntil is passed on unconverted here, whereas Schedule and
                    ' ScheduleThread normalise it with ConTime. GetNextRun parses it only when the
                    ' schedule repeats.
                    Dim nUntil As String = oRs1("RepeatUntil").Value

                    Dim sWhere As String = " WHERE PackID = " & nPackID & " AND ReportID = " & nRptID
                    ScheduleStart = Now

                    ' Packages are tested before reports, as in Schedule.
                    If nPackID > 0 Then
                        ' The Status text shows in TaskManager while the item runs.
                        clsMarsData.WriteData("UPDATE TaskManager SET Status = 'Processing....' WHERE PackID =" & nPackID, False, False)
                        'run the package schedule
                        If clsMarsData.IsScheduleDynamic(nPackID, "Package") = False Then
                            oStatus = oRpt.RunPackageSchedule(nPackID, False, "", 0, False, Nothing, False, True, "")
                        Else
                            oStatus = oRpt.RunDynamicPackageSchedule(nPackID, False, "")
                        End If

                        TaskManager("Remove", 0, nPackID, 0)
                    ElseIf nRptID > 0 Then

                        clsMarsData.WriteData("UPDATE TaskManager SET Status = 'Processing...' WHERE ReportID =" & nRptID, False, False)

                        Dim oData As ADODB.Recordset = clsMarsData.GetData("SELECT Dynamic,Bursting FROM ReportAttr WHERE ReportID =" & nRptID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                        If oData IsNot Nothing Then
                            If oData.EOF = False Then
                                ' Column 0 is Dynamic and column 1 is Bursting, tested in that
                                ' order.
                                If IsNull(oData(0).Value, 0) = "1" Then
                                    oStatus = oRpt.RunDynamicSchedule(nRptID, False, "")
                                ElseIf IsNull(oData(1).Value, 0) = "1" Then
                                    oStatus = oRpt.RunBurstingSchedule(nRptID, False, "")
                                Else
                                    oStatus = oRpt.RunSingleSchedule(nRptID, False, False, "", "", "", "", True, False, "")
                                End If

                            End If

                            oData.Close()
                        End If

                        TaskManager("Remove", nRptID, 0, 0)
                    End If

                    ' CalendarName is passed empty and ForceTomorrow is False.
                    nDueDate = GetNextRun(nScheduleID, sFrequency, nStartDate, _
                    nStartTime, Convert.ToBoolean(oRs1("Repeat").Value), dIncrement, nUntil, "", False)

                    ' sWhere selects the row by its ReportID/PackID pair rather than by
                    ' ScheduleID.
                    sSQL = "UPDATE ScheduleAttr SET NextRun = '" & ConDateTime(nDueDate) & "' " & sWhere

                    clsMarsData.WriteData(sSQL, True, False)

                    If oStatus = True Then
                        SetScheduleHistory(True, "", nRptID, nPackID)
                    Else
                        SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", nRptID, nPackID)
                    End If
                End If

                oRs1.Close()

                oRs.MoveNext()
            Loop

            oRs.Close()

        Catch ex As Exception

            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _
            _GetLineNumber(ex.StackTrace), "", False)

        End Try

        oRpt = Nothing
    End Sub

    ''' <summary>
    ''' Delivers every deferred delivery whose due time has passed. On success the owning schedule's
    ''' after-delivery tasks run and a success history row is written. On failure a failed row with
    ''' the global error text is written. An exception in one delivery is reported and the loop
    ''' moves on; a missing recordset is reported and ends the loop.
    ''' </summary>
    Public Sub ScheduleDeferred()
        'get deferred deliveries and run them
        Dim sSQL As String
        Dim oRpt As New clsMarsReport
        Dim oRs As ADODB.Recordset
        Dim nReportID As Integer
        Dim nPackID As Integer
        Dim oStatus As Boolean

        nPackID = 0
        nReportID = 0

        ' DATEDIFF in minutes from now to DueDate is <= 0 once the due time is reached. DueDate
        ' 10:05 checked at 10:07 gives -2 and is picked up, and 10:05 checked at 10:05 gives 0 and
        ' is picked up too. Jet needs 'n' quoted; SQL Server takes a bare n.
        sSQL = "SELECT d.DeferID, x.ReportID, x.PackID FROM DeferDeliveryAttr d INNER JOIN DestinationAttr x ON d.DestinationID = " & _
              "x.DestinationID WHERE DATEDIFF([n],[CurrentDate],DueDate) <= 0"

        If gConType = "DAT" Then
            sSQL = sSQL.Replace("[CurrentDate]", "Now()").Replace("[n]", "'n'")
        Else
            sSQL = sSQL.Replace("[CurrentDate]", "GetDate()").Replace("[n]", "n")
        End If

        oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            Do While oRs.EOF = False
                Try
                    nReportID = oRs("reportid").Value
                    nPackID = oRs("packid").Value

                    ' DeliverDefered receives the DeferID and reports success as a Boolean.
                    oStatus = oRpt.DeliverDefered(oRs("deferid").Value)

                    If oStatus = True Then

                        Dim oTask As New clsMarsTask
                        Dim ThisNextID As Integer

                        'run the tasks!
                        If nPackID > 0 Then
                            ' GetScheduleID tests the report ID first. It is cleared when a package ID
                            ' is present so that the lookup returns the package's schedule.
                            nReportID = 0
                        End If

                        ThisNextID = GetScheduleID(nReportID, nPackID, 0)

                        ' Tasks set to run after delivery (AFTERDEL) are processed for that schedule.
                        oTask.TaskPreProcessor(ThisNextID, clsMarsTask.enRunTime.AFTERDEL)

                        SetScheduleHistory(True, "Deferred delivery peformed successfully", nReportID, nPackID)
                    Else
                        SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", nReportID, nPackID)
                    End If
                Catch ex As Exception
                    _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _
                    _GetLineNumber(ex.StackTrace), "", False)
                End Try

                oRs.MoveNext()
            Loop
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _
            _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Gives the next run date by frequency alone. It uses the same per-frequency rules as
    ''' GetNextRun's non-repeating branch but has no repeat handling and no debug logging. Its
    ''' weekly, monthly and yearly loops compare Date values directly instead of through ConDate.
    ''' </summary>
    Public Function ForceGetNextRun(ByVal nScheduleID As Integer, _
    ByVal sFrequency As String, ByVal StartDate As Date, ByVal StartTime As Date, Optional ByVal CalendarName As String = "") As Date
        Dim nextRun As Date
        Dim sTime As String = ConTime(StartTime)
        Dim oData As New clsMarsData
        Dim bUseTime As Boolean = False


        ' Frequency is matched case-insensitively through UCase.
        Select Case UCase(sFrequency)
            Case "DAILY"
                Dim sSQL As String

                sSQL = "SELECT * FROM ScheduleOptions WHERE ScheduleID = " & nScheduleID & " AND ScheduleType = 'Daily'"

                Dim oRs As ADODB.Recordset = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oRs Is Nothing Then
                    nextRun = Date.Now.Date.AddDays(1)
                ElseIf oRs.EOF Then
                    nextRun = Date.Now.Date.AddDays(1)
                Else
                    Try
                        nextRun = Date.Now.AddDays(oRs("ncount").Value)
                    Catch
                        nextRun = Date.Now.Date.AddDays(1)
                    End Try
                End If
            Case "WEEKLY"
                'run every week
                Dim sSQL As String

                sSQL = "SELECT * FROM ScheduleOptions WHERE ScheduleID = " & nScheduleID & " AND ScheduleType = 'Weekly'"

                Dim oRs As ADODB.Recordset = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oRs Is Nothing Then
                    nextRun = StartDate.AddDays(7)

                    Do Until nextRun > Date.Now.Date
                        nextRun = nextRun.AddDays(7)
                    Loop
                ElseIf oRs.EOF Then
                    nextRun = StartDate.AddDays(7)

                    Do Until nextRun > Date.Now.Date
                        nextRun = nextRun.AddDays(7)
                    Loop
                Else
                    nextRun = GetNextRunForWeekly(StartDate, oRs("ncount").Value, oRs("monthsin").Value)
                End If


            Case "MONTHLY"

                Dim sSQL As String

                sSQL = "SELECT * FROM ScheduleOptions WHERE ScheduleID = " & nScheduleID & " AND ScheduleType = 'Monthly'"

                Dim oRs As ADODB.Recordset = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oRs Is Nothing Then
                    nextRun = StartDate.AddMonths(1)

                    Do Until nextRun > Date.Now.Date
                        nextRun = nextRun.AddMonths(1)
                    Loop
                ElseIf oRs.EOF Then
                    nextRun = StartDate.AddMonths(1)

                    Do Until nextRun > Date.Now.Date
                        nextRun = nextRun.AddMonths(1)
                    Loop

                    oRs.Close()
                Else
                    Dim nMonth As Date

                    nMonth = GetNextMonth(oRs("monthsin").Value)

                    nextRun = GetNthDayOfMonth(nMonth, oRs("weekno").Value, oRs("dayno").Value)


                    oRs.Close()
                End If

            Case "WEEK-DAILY", "WEEKDAYS"
                'run every weekday
                nextRun = Date.Now.Date.AddDays(1)

                Do Until nextRun.DayOfWeek <> DayOfWeek.Saturday And nextRun.DayOfWeek <> DayOfWeek.Sunday
                    nextRun = nextRun.AddDays(1)
                Loop
            Case "WEEKENDS"
                'run on weekends

                nextRun = Date.Now.AddDays(1)

                Do Until nextRun.DayOfWeek = DayOfWeek.Saturday Or nextRun.DayOfWeek = DayOfWeek.Sunday
                    nextRun = nextRun.AddDays(1)
                Loop

            Case "YEARLY"

                nextRun = StartDate.AddYears(1)

                Do Until nextRun > Date.Now.Date
                    nextRun = nextRun.AddYears(1)
                Loop

            Case "CUSTOM" 'find the next given custom date

                nextRun = GetCustomNextRunDate(CalendarName)

                If Convert.ToDateTime(ConDate(nextRun) & " " & sTime) < Now Then
                    nextRun = Now.AddDays(1)
                End If
            Case Else
                nextRun = Date.Now.AddDays(1)
        End Select

        Return Convert.ToDateTime(ConDate(nextRun) & " " & sTime)
    End Function

    ''' <summary>
    ''' Computes the next NextRun for a schedule. If the schedule repeats and another interval still
    ''' fits before today's RepeatUntil time, today is kept and the start time is stepped forward by
    ''' the interval until it passes DueTime, which is now by default. Otherwise the date moves on
    ''' by frequency and the time is the schedule's start time. Each decision is written to
    ''' scheduler.debug.
    ''' </summary>
    Public Function GetNextRun(ByVal nScheduleID As Integer, _
    ByVal sFrequency As String, ByVal StartDate As Date, ByVal StartTime As Date, _
    ByVal IsRepeat As Boolean, ByVal Repeat As Double, ByVal sUntil As String, _
    Optional ByVal CalendarName As String = "", Optional ByVal ForceTomorrow As Boolean = False, _
    Optional ByVal ForceNext As Boolean = False, _
    Optional ByVal DueTime As String = "") As Date
        Dim nextRun As Date
        Dim sTime As String
        Dim oData As New clsMarsData
        Dim bUseTime As Boolean = False

        ' sTime starts as the schedule's start time and becomes the time of day of every result.
        sTime = ConTime(StartTime)

        ' Every call writes its repeat flag, its increment decision and its result to
        ' scheduler.debug under the schedule ID.
        SaveTextToFile(nScheduleID & " :" & Now & ": Schedule Repeat = " & IsRepeat.ToString, sAppPath & "scheduler.debug", "", True, True)

        If IsRepeat = True Then
            'get the time span 
            nextRun = Date.Now.Date

            ' ForceTomorrow skips intra-day repeating even when another interval would still fit
            ' today.
            If ForceTomorrow = True Then
                bUseTime = False
            'add another check and ensure that if the repeat time will be the next day 
            'then don't add it to today
            ElseIf Repeat > 0 AndAlso Date.Now.AddMinutes(Convert.ToDouble(Repeat) * 60) <= Convert.ToDateTime(Date.Now.Date & " " & ConTime(CDate(sUntil))) Then
                ' Repeat is in hours, hence the *60. The next slot must fit before today's
                ' RepeatUntil: with Repeat 0.5, now 14:10 and until 17:00, 14:40 <= 17:00, so the
                ' schedule repeats today. Unless ForceNext is set, DueTime becomes the current
                ' time as text.
                If ForceNext = False Then DueTime = Date.Now

                ' Steps from the start time in Repeat-hour increments until the slot is later than
                ' DueTime. With start 09:00, Repeat 0.5 and now 14:10, it walks 09:00, 09:30 …
                ' 14:00 and stops at 14:30.
                Do
                    If Convert.ToDateTime(Date.Now.Date & " " & sTime) > Convert.ToDateTime(DueTime) Then
                        Exit Do
                    End If
                    sTime = ConTime(Convert.ToDateTime(Date.Now.Date & " " & sTime).AddMinutes(Convert.ToDouble(Repeat * 60)))
                Loop

                ' bUseTime keeps today's date, since nextRun was set to today above, and skips the
                ' frequency step.
                bUseTime = True
            Else
                ' The next slot would pass RepeatUntil, so the date moves on by frequency and the
                ' time resets to the start time. Repeat 1 at 16:30 with until 17:00 goes to the
                ' next scheduled day.
                bUseTime = False
            End If
        Else
            bUseTime = False
        End If

        Dim bIncDate As Boolean
        ' bIncDate is only written to the debug log.
        bIncDate = Not bUseTime

        SaveTextToFile(nScheduleID & " :" & Now & ": Increment Date = " & bIncDate.ToString, sAppPath & "scheduler.debug", "", True, True)

        If bUseTime = False Then
            Select Case UCase(sFrequency)
                ' Daily: ncount from the Daily ScheduleOptions row is the day step, so ncount 2 on
                ' the 10th gives the 12th at the start time. No row or an unreadable count means
                ' tomorrow.
                Case "DAILY"
                    Dim sSQL As String

                    sSQL = "SELECT * FROM ScheduleOptions WHERE ScheduleID = " & nScheduleID & " AND ScheduleType = 'Daily'"

                    Dim oRs As ADODB.Recordset = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    If oRs Is Nothing Then
                        nextRun = Date.Now.Date.AddDays(1)
                    ElseIf oRs.EOF Then
                        nextRun = Date.Now.Date.AddDays(1)
                    Else
                        Try
                            nextRun = Date.Now.AddDays(oRs("ncount").Value)
                        Catch
                            nextRun = Date.Now.Date.AddDays(1)
                        End Try
                    End If
                ' Weekly without options starts one week after StartDate and adds weeks until the
                ' date is past today, keeping StartDate's weekday. With StartDate on Monday the
                ' 1st and today the 10th, the 8th is not past, so the result is the 15th.
                Case "WEEKLY"
                    'run every week

                    Dim sSQL As String

                    sSQL = "SELECT * FROM ScheduleOptions WHERE ScheduleID = " & nScheduleID & " AND ScheduleType = 'Weekly'"

                    Dim oRs As ADODB.Recordset = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    If oRs Is Nothing Then
                        nextRun = StartDate.AddDays(7)

                        If ConDate(nextRun) > ConDate(Date.Now.Date) Then
                            SaveTextToFile(nScheduleID & " :" & Now & ": Nextrun not incremented = " & nextRun, sAppPath & "scheduler.debug", "", True, True)
                        End If

                        Do Until ConDate(nextRun) > ConDate(Date.Now.Date)
                            nextRun = nextRun.AddDays(7)

                            SaveTextToFile(nScheduleID & " :" & Now & ": Nextrun incremented to = " & nextRun, sAppPath & "scheduler.debug", "", True, True)
                        Loop
                    ElseIf oRs.EOF Then
                        nextRun = StartDate.AddDays(7)

                        If ConDate(nextRun) > ConDate(Date.Now.Date) Then
                            SaveTextToFile(nScheduleID & " :" & Now & ": Nextrun not incremented = " & nextRun, sAppPath & "scheduler.debug", "", True, True)
                        End If

                        Do Until ConDate(nextRun) > ConDate(Date.Now.Date)
                            nextRun = nextRun.AddDays(7)

                            SaveTextToFile(nScheduleID & " :" & Now & ": Nextrun incremented to = " & nextRun, sAppPath & "scheduler.debug", "", True, True)
                        Loop
                    Else
                        ' Weekly with options: ncount is the week step, and the monthsin column
                        ' holds the pipe-separated weekday numbers passed to GetNextRunForWeekly.
                        nextRun = GetNextRunForWeekly(StartDate, oRs("ncount").Value, oRs("monthsin").Value)
                    End If

                ' Monthly without options steps whole months from StartDate until the date is
                ' after today. With options, GetNextMonth picks the first listed month after the
                ' current one, and GetNthDayOfMonth picks the weekno-th dayno weekday in it.
                Case "MONTHLY"

                    Dim sSQL As String

                    sSQL = "SELECT * FROM ScheduleOptions WHERE ScheduleID = " & nScheduleID & " AND ScheduleType = 'Monthly'"

                    Dim oRs As ADODB.Recordset = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    If oRs Is Nothing Then
                        nextRun = StartDate.AddMonths(1)

                        Do While ConDate(nextRun) <= ConDate(Date.Now.Date)
                            nextRun = nextRun.AddMonths(1)

                            SaveTextToFile(nScheduleID & " :" & Now & ": Nextrun incremented to = " & nextRun, sAppPath & "scheduler.debug", "", True, True)
                        Loop
                    ElseIf oRs.EOF Then
                        nextRun = StartDate.AddMonths(1)

                        Do While ConDate(nextRun) <= ConDate(Date.Now.Date)
                            nextRun = nextRun.AddMonths(1)

                            SaveTextToFile(nScheduleID & " :" & Now & ": Nextrun incremented to = " & nextRun, sAppPath & "scheduler.debug", "", True, True)
                        Loop

                        oRs.Close()
                    Else
                        Dim nMonth As Date

                        nMonth = GetNextMonth(oRs("monthsin").Value)


                        nextRun = GetNthDayOfMonth(nMonth, oRs("weekno").Value, oRs("dayno").Value)

                        oRs.Close()
                    End If

                ' Weekdays: tomorrow, moved past Saturday and Sunday, so Friday gives Monday.
                Case "WEEK-DAILY", "WEEKDAYS"
                    'run every weekday
                    nextRun = Date.Now.Date.AddDays(1)

                    Do Until nextRun.DayOfWeek <> DayOfWeek.Saturday And nextRun.DayOfWeek <> DayOfWeek.Sunday
                        nextRun = nextRun.AddDays(1)
                    Loop
                ' Weekends: tomorrow, moved forward to the first Saturday or Sunday. Wednesday
                ' gives Saturday and Saturday gives Sunday.
                Case "WEEKENDS"
                    'run on weekends

                    nextRun = Date.Now.AddDays(1)

                    Do Until nextRun.DayOfWeek = DayOfWeek.Saturday Or nextRun.DayOfWeek = DayOfWeek.Sunday
                        nextRun = nextRun.AddDays(1)
                    Loop

                Case "YEARLY"

                    ' Yearly steps whole years from StartDate until the date is after today.
                    nextRun = StartDate.AddYears(1)

                    Do Until ConDate(nextRun) > ConDate(Date.Now.Date)
                        nextRun = nextRun.AddYears(1)
                    Loop

                Case "CUSTOM" 'find the next given custom date

                    ' Custom: the first calendar date after today, or the calendar's last date
                    ' when none is left. If that date at the start time is already past, as
                    ' happens once the calendar is used up, tomorrow is used instead.
                    nextRun = GetCustomNextRunDate(CalendarName)

                    If Convert.ToDateTime(ConDate(nextRun) & " " & sTime) < Now Then
                        nextRun = Now.AddDays(1)
                    End If
                Case Else
                    ' Any other frequency text runs again tomorrow.
                    nextRun = Date.Now.AddDays(1)
            End Select
        End If

        SaveTextToFile(nScheduleID & " : " & Now & ": _GetNextRun = " & Convert.ToDateTime(ConDate(nextRun) & " " & sTime), _
                       sAppPath & "scheduler.debug", "", True, True)

        ' ConDate keeps only the date part of nextRun, so the time always comes from sTime: the
        ' stepped slot when repeating, otherwise the start time.
        Return Convert.ToDateTime(ConDate(nextRun) & " " & sTime)
    End Function

    ''' <summary>
    ''' Inserts one ScheduleHistory row with EntryDate set to now and StartDate set to the global
    ''' ScheduleStart. A caller that does not set ScheduleStart before running the item stores the
    ''' previous run's start. Success is stored as 1 or 0 through Convert.ToInt32, and
    ''' DrawScheduleHistory tests for 1. The message is escaped with SQLPrepare, and IDs not given
    ''' are stored as 0.
    ''' </summary>
    Public Sub SetScheduleHistory(ByVal Success As Boolean, Optional ByVal sErrMsg As String = "", _
    Optional ByVal nReportID As Integer = 0, Optional ByVal nPackID As Integer = 0, _
    Optional ByVal nAutoID As Integer = 0, Optional ByVal nSmartID As Integer = 0)

        Dim sCols As String
        Dim sVals As String
        Dim SQL As String

        ' The column order must match the value list built next.
        sCols = "HistoryID,ReportID,PackID,AutoID,EntryDate,Success,ErrMsg,StartDate,SmartID"

        sVals = clsMarsData.CreateDataID("", "") & "," & nReportID & "," & nPackID & "," & _
        nAutoID & ", '" & ConDateTime(Date.Now) & "'," & Convert.ToInt32(Success) & ",'" & _
        SQLPrepare(sErrMsg) & "','" & ConDateTime(ScheduleStart) & "'," & nSmartID

        SQL = "INSERT INTO ScheduleHistory (" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(SQL, False, False)
    End Sub

    ''' <summary>
    ''' Maintains the TaskManager in-progress table. 'Add' inserts a row for the
    ''' ReportID/PackID/AutoID triple, with this machine's name and 'Executing...' status, unless a
    ''' row with that triple exists. 'Remove' deletes every row with the triple, whichever machine
    ''' wrote it. Any other text does nothing, and Log adds a failed 'User cancelled' history entry
    ''' for either action.
    ''' </summary>
    Public Sub TaskManager(ByVal AddOrRemove As String, Optional ByVal nReportID As Integer = 0, _
    Optional ByVal nPackID As Integer = 0, Optional ByVal nAutoID As Integer = 0, _
    Optional ByVal Log As Boolean = False)
        'adds the task's ID to the TaskManager table 
        'and checks that it doesn't already exist

        Dim sSQL As String
        Dim sCols As String
        Dim sVals As String
        Dim oData As ADODB.Recordset

        Select Case AddOrRemove
            Case "Add"
                ' Existence is tested on the three IDs only, not on the machine name, so an entry
                ' written by another machine blocks this insert.
                sSQL = "SELECT * FROM TaskManager WHERE ReportID =" & nReportID & _
                " AND PackID =" & nPackID & " AND AutoID = " & nAutoID

                oData = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                ' If the existence check cannot be read, for example because there is no
                ' recordset, the error is swallowed and the insert goes ahead.
                Try
                    If oData.EOF = False Then
                        oData.Close()
                        Exit Sub
                    Else
                        oData.Close()
                    End If
                Catch
                End Try

                sCols = "MonitorID,ReportID,PackID,AutoID,EntryDate,PCName,Status"

                ' MonitorID comes from CreateDataID for TaskManager.MonitorID. PCName is the value
                ' ScheduleForCluster later filters on.
                sVals = clsMarsData.CreateDataID("TaskManager", "MonitorID") & "," & nReportID & _
                "," & nPackID & "," & nAutoID & _
                                        ",'" & ConDateTime(Date.Now) & "','" & _
                                        Environment.MachineName & "','Executing...'"

                sSQL = "INSERT INTO TaskManager (" & sCols & ") VALUES (" & sVals & ")"

                clsMarsData.WriteData(sSQL, False, False)
            Case "Remove"
                sSQL = "DELETE FROM TaskManager WHERE ReportID = " & nReportID & " AND PackID = " & _
                nPackID & " AND AutoID =" & nAutoID

                clsMarsData.WriteData(sSQL, False, False)
        End Select


        If Log = True Then
            SetScheduleHistory(False, "User cancelled schedule execution", nReportID, nPackID)
        End If
    End Sub

    ''' <summary>
    ''' Fills a TreeView with schedules and their history for one item type. Each distinct Frequency
    ''' is a root, and under it each item is a node tagged with its ID. Each item node holds a
    ''' status child ('Disabled', or 'Recurring' plus NextRun) and one child per history row,
    ''' ordered by HistoryID in SortOrder. nID 0 shows all items of the type, and Filter limits the
    ''' tree to Status 1.
    ''' </summary>
    Public Sub DrawScheduleHistory(ByVal oTree As TreeView, ByVal sType As enScheduleType, _
    Optional ByVal nID As Integer = 0, Optional ByVal SortOrder As String = " ASC ", Optional ByVal Filter As Boolean = False)
        'draws history in a treeview

        Dim oNode As TreeNode
        Dim oRoot As TreeNode
        Dim cNode As TreeNode
        Dim oChild As TreeNode
        Dim sCol As String
        Dim sTable As String
        Dim sSQL As String
        Dim oRs As ADODB.Recordset
        Dim oRs1 As ADODB.Recordset, oRs2 As ADODB.Recordset
        Dim nID1 As Integer
        Dim sWhere As String = ""
        Dim oTable As String
        Dim nCount As Integer

        Try
            Select Case sType
                Case enScheduleType.REPORT
                    sCol = "ReportID"
                    sTable = "ReportAttr"
                    sWhere = " AND R.ReportID = " & nID
                Case enScheduleType.PACKAGE
                    sCol = "PackID"
                    sTable = "PackageAttr"
                    sWhere = " AND R.PackID = " & nID
                Case enScheduleType.AUTOMATION
                    sCol = "AutoID"
                    sTable = "AutomationAttr"
                    sWhere = " AND R.AutoID = " & nID
                Case enScheduleType.SMARTFOLDER
                    sCol = "SmartID"
                    sTable = "SmartFolders"
                    sWhere = "AND R.SmartID = " & nID
            End Select


            ' With nID 0, the frequency list covers every schedule of this type (ID column not 0)
            ' and the per-item condition is dropped, leaving Filter as the only extra condition.
            If nID = 0 Then
                oTable = " WHERE " & sCol & " <> 0"

                If Filter = False Then
                    sWhere = String.Empty
                Else
                    sWhere = " AND Status = 1"
                End If
            Else
                ' With a specific ID, both the frequency list and the item query are narrowed to
                ' that item.
                oTable = " WHERE " & sCol & " = " & nID

                If Filter = True Then
                    sWhere &= " AND Status = 1"
                End If
            End If

            ' The distinct Frequency values become the root nodes, and each value is then used to
            ' fetch the items under it.
            sSQL = "SELECT DISTINCT(Frequency) FROM ScheduleAttr " & oTable

            If Filter = True Then
                sSQL &= " AND Status =1"
            End If

            oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' BeginUpdate suspends repainting while the tree is rebuilt.
            oTree.BeginUpdate()
            oTree.Nodes.Clear()

            If oRs Is Nothing = False AndAlso oRs.EOF = False Then
                Do While oRs.EOF = False
                    oRoot = oTree.Nodes.Add(oRs("frequency").Value)
                    oRoot.ImageIndex = 1
                    oRoot.SelectedImageIndex = 1
                    oRoot.Tag = String.Empty

                    Select Case sType
                        Case enScheduleType.REPORT
                            ' Only reports with PackID 0 are listed, so reports inside packages do
                            ' not appear as separate report entries.
                            sSQL = "SELECT ReportTitle, R.ReportID, NextRun, Status FROM ReportAttr R INNER JOIN ScheduleAttr S " & _
                            "ON R.ReportID = S.ReportID WHERE R.PackID = 0 AND Frequency = '" & SQLPrepare(oRoot.Text) & "'" & sWhere
                        Case enScheduleType.PACKAGE
                            sSQL = "SELECT PackageName, R.PackID, NextRun, Status FROM PackageAttr R INNER JOIN ScheduleAttr S " & _
                            "ON R.PackID = S.PackID WHERE Frequency = '" & SQLPrepare(oRoot.Text) & "'" & sWhere
                        Case enScheduleType.AUTOMATION
                            sSQL = "SELECT AutoName, R.AutoID, NextRun, Status FROM AutomationAttr R INNER JOIN ScheduleAttr S " & _
                            "ON R.AutoID = S.AutoID WHERE Frequency = '" & SQLPrepare(oRoot.Text) & "'" & sWhere
                        Case enScheduleType.SMARTFOLDER
                            sSQL = "SELECT SmartName, R.SmartID, NextRun, Status FROM SmartFolders R INNER JOIN ScheduleAttr S " & _
                            "ON R.SmartID = S.SmartID WHERE Frequency = '" & SQLPrepare(oRoot.Text) & "'" & sWhere
                    End Select

                    oRs1 = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    Do While oRs1.EOF = False
                        cNode = oRoot.Nodes.Add(oRs1(0).Value)

                        nID1 = oRs1(1).Value

                        Try
                            ' A missing or unreadable Status counts as enabled.
                            nCount = oRs1("status").Value
                        Catch ex As Exception
                            nCount = 1
                        End Try

                        cNode.ImageIndex = 0
                        cNode.SelectedImageIndex = 0

                        cNode.Tag = nID1

                        ' Frequency 'none' in any case, or Status 0, shows as Disabled. Otherwise
                        ' the label is 'Recurring ' plus the NextRun value.
                        If oRoot.Text.ToLower = "none" Or nCount = 0 Then
                            oChild = cNode.Nodes.Add("Disabled")
                        Else
                            oChild = cNode.Nodes.Add("Recurring " & oRs1(2).Value)
                        End If

                        oChild.ImageIndex = 4
                        oChild.SelectedImageIndex = 4

                        ' History rows are matched on the type's ID column, and SortOrder (' ASC '
                        ' by default) is appended to the ORDER BY on HistoryID.
                        sSQL = "SELECT * FROM ScheduleHistory WHERE " & sCol & "=" & nID1 & " ORDER BY HistoryID " & SortOrder

                        oRs2 = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                        Do While oRs2.EOF = False
                            ' Success rows show 'Success:' plus any message and use image 2.
                            ' Failures show the stored message and use image 3.
                            If oRs2("success").Value = 1 Then
                                oNode = cNode.Nodes.Add(oRs2("entrydate").Value & " - Success: " & _
                                IsNull(oRs2("errmsg").Value, ""))
                                oNode.ImageIndex = 2
                                oNode.SelectedImageIndex = 2
                            Else
                                oNode = cNode.Nodes.Add(oRs2("entrydate").Value & " - " & oRs2("errmsg").Value)
                                oNode.ImageIndex = 3
                                oNode.SelectedImageIndex = 3
                            End If

                            Dim subChild As TreeNode

                            ' Each history node gets a child showing StartDate, the time the run
                            ' began.
                            subChild = oNode.Nodes.Add("Schedule Initiated @ " & IsNull(oRs2("startdate").Value, ""))
                            subChild.ImageIndex = 5
                            subChild.SelectedImageIndex = 5
                            oNode.Tag = "History"
                            oRs2.MoveNext()
                        Loop

                        oRs2.Close()

                        oRs1.MoveNext()
                    Loop

                    oRs1.Close()

                    oRs.MoveNext()
                Loop

                oRs.Close()
            End If

            ' Only top-level nodes are visited. Their tags are empty rather than 'History', so
            ' every frequency root is expanded.
            For Each child As TreeNode In oTree.Nodes
                If child.Tag <> "History" Then
                    child.Expand()
                End If
            Next

            oTree.EndUpdate()

        Catch ex As Exception
            oTree.EndUpdate()
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _
            _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first CalendarAttr date of the named calendar that is strictly after StartDate,
    ''' or after today when StartDate is omitted. When no later date exists, the calendar's last
    ''' date from GetCustomEndDate is returned, which may be in the past. No recordset gives an
    ''' empty string. With dates on the 5th, 12th and 19th, today the 12th gives the 19th, and the
    ''' 20th also gives the 19th.
    ''' </summary>
    Public Function GetCustomNextRunDate(ByVal CalendarName As String, Optional ByVal StartDate As String = "") As String
        Dim sql As String
        Dim rs As ADODB.Recordset

        ' StartDate is text. When it is empty today's ConDate is used, and either way it passes
        ' through CDate and ConDate for the SQL literal.
        If StartDate.Length = 0 Then
            StartDate = ConDate(Now.Date)
        End If

        ' TOP 1 with ORDER BY CalendarDate yields the earliest qualifying date, and the strict >
        ' excludes the boundary date itself.
        sql = "SELECT TOP 1 CalendarDate FROM CalendarAttr WHERE CalendarName = '" & _
        SQLPrepare(CalendarName) & "' AND CalendarDate > '" & ConDate(CDate(StartDate)) & _
        "' ORDER BY CalendarDate"

        rs = clsMarsData.GetData(sql, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If rs Is Nothing = False Then
            If rs.EOF = True Then
                'get the last item of this  calendar
                Return GetCustomEndDate(CalendarName)
            Else
                Return rs.Fields(0).Value
            End If

        Else
            Return String.Empty
        End If
    End Function

    ''' <summary>
    ''' Runs the automatic backup from settings in backup.xml. When the stored nextrun has passed,
    ''' it backs up to the configured path and deletes backup subfolders older than keepfor periods
    ''' of the frequency. It then advances nextrun by one repeat step and writes the XML back. The
    ''' step is added to the old due date, not to now, so a daily backup with repeat 1, due the 1st
    ''' and checked on the 4th, gets the 2nd and runs again on the next pass.
    ''' </summary>
    Public Sub RunSystemBackup()
        Dim oData As ADODB.Recordset = New ADODB.Recordset
        Dim oSys As clsSystemTools
        Dim sPath As String

        sPath = sAppPath & "backup.xml"
        Dim oParser As New clsMarsParser

        ' No backup.xml means automatic backup is not configured, and nothing happens.
        If IO.File.Exists(sPath) = False Then Exit Sub

        ' GetXML loads the file as a recordset, and the settings are read from its current row.
        oData = clsMarsData.GetXML(sPath)

        Try
            Dim dueDate As Date
            Dim repeat As Integer
            Dim keepfor As Integer
            Dim sBackupPath As String
            Dim sFrequency As String

            sFrequency = oData("frequency").Value
            repeat = oData("repeatevery").Value
            sBackupPath = oData("backuppath").Value
            dueDate = oData("nextrun").Value

            Try
                ' A missing keepfor falls back to keeping 5 periods.
                keepfor = oData("keepfor").Value
            Catch
                keepfor = 5
            End Try

            ' The path is passed through _CreateUNC before use.
            sBackupPath = _CreateUNC(sBackupPath)

            ' Nothing happens until the stored nextrun is in the past.
            If dueDate < Now Then
                oSys = New clsSystemTools

                oSys._BackupSystem(sBackupPath, False)

                'delete old files past the set date
                Dim sOldFiles() As String
                Dim I As Integer
                Dim sFile As String
                Dim oDate As Date

                Try
                    ' Only subdirectories of the backup path are candidates, aged by creation
                    ' time. Weekly with keepfor 5 deletes folders more than 35 days old, and
                    ' monthly and yearly count calendar boundaries through DateDiff. Errors here
                    ' are swallowed so that nextrun is still advanced.
                    sOldFiles = Directory.GetDirectories(sBackupPath)

                    For I = 0 To sOldFiles.Length - 1
                        sFile = sOldFiles(I)

                        oDate = Directory.GetCreationTime(sFile)

                        Select Case sFrequency.ToLower
                            Case "daily"
                                If DateDiff(DateInterval.Day, oDate, Now.Date) > keepfor Then
                                    Directory.Delete(sFile, True)
                                End If
                            Case "weekly"
                                If DateDiff(DateInterval.Day, oDate, Now.Date) > (keepfor * 7) Then
                                    Directory.Delete(sFile, True)
                                End If
                            Case "monthly"
                                If DateDiff(DateInterval.Month, oDate, Now.Date) > keepfor Then
                                    Directory.Delete(sFile, True)
                                End If
                            Case "yearly"
                                If DateDiff(DateInterval.Year, oDate, Now.Date) > keepfor Then
                                    Directory.Delete(sFile, True)
                                End If
                        End Select


                    Next
                Catch
                End Try

                'calculate the next runtime
                Select Case sFrequency.ToLower
                    ' Repeat is in units of the frequency, so weekly with repeat 2 adds 14 days.
                    Case "daily"
                        dueDate = dueDate.AddDays(repeat)
                    Case "weekly"
                        dueDate = dueDate.AddDays(repeat * 7)
                    Case "monthly"
                        dueDate = dueDate.AddMonths(repeat)
                    Case "yearly"
                        dueDate = dueDate.AddYears(repeat)
                End Select

                ' The updated recordset is saved back to backup.xml, so the next pass sees the new
                ' due date.
                oData("nextrun").Value = dueDate
                oData.Update()

                clsMarsData.CreateXML(oData, sPath)
            End If

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _
            _GetLineNumber(ex.StackTrace), "", False)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the latest date in the named calendar as ConDate text. With no recordset, or no row,
    ''' it returns tomorrow.
    ''' </summary>
    Public Function GetCustomEndDate(ByVal CalendarName As String) As String
        Dim sql As String
        Dim rs As ADODB.Recordset

        sql = "SELECT MAX(CalendarDate) FROM CalendarAttr WHERE CalendarName = '" & _
        SQLPrepare(CalendarName) & "'"

        rs = clsMarsData.GetData(sql, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If rs Is Nothing = False Then
            If rs.EOF = True Then
                Return ConDate(Now.Date.AddDays(1))
            Else
                Dim nextDate As Date = rs(0).Value

                Return ConDate(nextDate)
            End If
        Else
            Return ConDate(Now.Date.AddDays(1))
        End If
    End Function

    ''' <summary>
    ''' Returns the first day of the next listed month. sMonths is a pipe-separated list of month
    ''' numbers read in order. The first entry greater than nMonth (the current month by default) is
    ''' used in the current year; if none is greater, the first entry is used in the next year. With
    ''' '1|4|7|10' in month 5 the result is the 1st of month 7 this year, and in month 11 the 1st of
    ''' month 1 next year.
    ''' </summary>
    Public Function GetNextMonth(ByVal sMonths As String, Optional ByVal nMonth As Integer = 0) As Date
        Dim arMonth() As String = sMonths.Split("|")
        Dim I As Integer
        Dim oMonth As Integer
        Dim oYear As Integer
        Dim value As Integer

        If nMonth = 0 Then nMonth = Now.Month

        For I = 0 To arMonth.GetUpperBound(0)
            Try
                ' Non-numeric entries count as 0 and are never chosen, since nMonth is at least 1.
                value = arMonth(I)
            Catch : value = 0
            End Try

            ' Entries are taken in list order, so the list must be ascending for 'first greater'
            ' to mean 'next'.
            If value > nMonth Then
                oMonth = arMonth(I)
                oYear = Now.Year
                Exit For
            End If
        Next

        If oMonth = 0 Then
            oMonth = arMonth(0)
            oYear = Now.Year + 1
        End If

        ' The date is built from the text 'year-month-01' through CDate.
        Return CDate(oYear & "-" & oMonth & "-" & "01")
    End Function

    ''' <summary>
    ''' Finds a day in StartDate's month. nDay uses DayOfWeek numbering (0 Sunday to 6 Saturday) and
    ''' n is the occurrence. For n 2 and nDay 1 in a month starting on a Wednesday, the walk passes
    ''' the Monday on the 6th and stops on the 13th. If the month has fewer occurrences than n the
    ''' last one is used, so a fifth Friday in a four-Friday month becomes the fourth.
    ''' </summary>
    Public Function GetNthDayOfMonth(ByVal StartDate As Date, ByVal n As Integer, ByVal nDay As Integer) As Date
        Dim vDate As Date = StartDate
        Dim nCount As Integer

        Select Case nDay
            Case 7 'we have the last xxxday in the month
                Select Case n
                    Case 5
                        ' n 5 with nDay 7 gives the last day of the month: one month ahead, then
                        ' back by that date's day number. A 31-day month entered on its 1st goes
                        ' to the 1st of the next month and back one day to the 31st. Other n
                        ' values give day n of the month.
                        vDate = vDate.AddMonths(1)
                        vDate = vDate.AddDays(-vDate.Day) '1st day of next month - this num of days
                    Case Else
                        vDate = New Date(vDate.Year, vDate.Month, n)
                End Select

                Return vDate
        End Select

        ' The first pass counts how many times nDay occurs in the month.
        Do While vDate.Month = StartDate.Month
            If vDate.DayOfWeek = nDay Then
                nCount += 1
            End If

            vDate = vDate.AddDays(1)
        Loop

        ' Clamping n to the count found makes any n above the month's count mean 'last'.
        If n > nCount Then
            n = nCount
        End If

        vDate = StartDate
        nCount = 0

        ' The second pass walks from the start again and stops on the n-th occurrence.
        Do While vDate.Month = StartDate.Month
            If vDate.DayOfWeek = nDay Then
                nCount += 1

                If nCount = n Then
                    Exit Do
                End If
            End If

            vDate = vDate.AddDays(1)
        Loop

        Return vDate
    End Function


    ''' <summary>
    ''' Returns the next run day for a weekly schedule with selected weekdays. sDays is a
    ''' pipe-separated list of DayOfWeek numbers read in order. The first listed day later than
    ''' today's weekday is used in the current week, and today itself never qualifies. When none is
    ''' later, the first listed day is taken nCount weeks on. With '1|3|5', a Thursday gives
    ''' tomorrow (Friday), and a Saturday with nCount 1 gives the Monday two days later.
    ''' </summary>
    Public Function GetNextRunForWeekly(ByVal StartDate As Date, ByVal nCount As Integer, ByVal sDays As String) As Date
        Dim oDay As Integer = Now.DayOfWeek
        Dim vDay As Integer
        Dim nDay As Integer = 0
        Dim vDate As Date
        Dim arDays() As String
        Dim sDay As String
        Dim bNextWeek As Boolean

        ' A trailing pipe is trimmed so that Split does not produce an empty last entry.
        If sDays.EndsWith("|") Then
            sDays = sDays.Substring(0, sDays.Length - 1)
        End If

        arDays = sDays.Split("|")

        ' Entries that are not numbers count as 0, which never beats today's weekday.
        For Each sDay In arDays
            Try
                vDay = sDay
            Catch ex As Exception
                vDay = 0
            End Try

            If vDay > oDay Then
                nDay = vDay
                Exit For
            End If
        Next

        If nDay = 0 Then
            nDay = arDays(0)
            bNextWeek = True
        End If

        'add the number of weeks
        If bNextWeek = True Then
            ' Moves nCount weeks ahead, back to that week's Sunday, then forward to the chosen
            ' weekday. The time of day from Now is kept, but GetNextRun uses only the date.
            vDate = Now.AddDays(nCount * 7)

            Do Until vDate.DayOfWeek = DayOfWeek.Sunday
                vDate = vDate.AddDays(-1)
            Loop

            Do Until vDate.DayOfWeek = nDay
                vDate = vDate.AddDays(1)
            Loop
        Else
            vDate = Date.Now.Date
            Do Until vDate.DayOfWeek = nDay
                vDate = vDate.AddDays(1)
            Loop
        End If

        Return vDate
    End Function


    ''' <summary>
    ''' Returns the nearest listed weekday after today, or else the first listed weekday. Unlike
    ''' GetNextRunForWeekly there is no week step, and the scan stops at the first non-numeric
    ''' entry. With '2|4' on a Friday it returns the following Tuesday. With '3' on a Wednesday no
    ''' entry is later and the first equals today, so today is returned.
    ''' </summary>
    Public Function GetNextWeek(ByVal sDays As String) As Date
        Dim vDay As Integer
        Dim nDay As Integer = 0
        Dim vDate As Date = Date.Now.Date
        Dim arDays() As String
        Dim I As Integer

        If sDays.EndsWith("|") Then
            sDays = sDays.Substring(0, sDays.Length - 1)
        End If

        arDays = sDays.Split("|")

        For I = 0 To arDays.GetUpperBound(0)
            Try
                vDay = arDays(I)
            Catch ex As Exception
                vDay = 0
                Exit For
            End Try

            If vDay > vDate.DayOfWeek Then
                nDay = vDay
                Exit For
            End If
        Next

        If nDay = 0 Then
            nDay = arDays(0)
        End If

        If vDate.DayOfWeek <> nDay Then
            Do Until vDate.DayOfWeek = nDay
                vDate = vDate.AddDays(1)
            Loop
        End If

        Return vDate
    End Function

    ''' <summary>
    ''' Deletes all history of one kind, selected by its non-zero ID column (automation, package or
    ''' report), then shows a confirmation message box.
    ''' </summary>
    Public Sub DeleteAllHistory(ByVal oType As enScheduleType)
        Dim sWhere As String

        Select Case oType
            Case enScheduleType.AUTOMATION
                sWhere = "DELETE FROM ScheduleHistory WHERE AutoID > 0"
            Case enScheduleType.PACKAGE
                sWhere = "DELETE FROM ScheduleHistory WHERE PackID > 0"
            Case enScheduleType.REPORT
                sWhere = "DELETE FROM ScheduleHistory WHERE ReportID > 0"
        End Select

        clsMarsData.WriteData(sWhere, False, False)
        MessageBox.Show("History cleared successfully!", Application.ProductName, MessageBoxButtons.OK, _
        MessageBoxIcon.Information)
        _Delay(1)
    End Sub

    ''' <summary>
    ''' Runs the due refresher jobs. Each RefresherAttr row whose NextRun has passed refreshes a
    ''' report, a package, or all reports and packages directly in a folder. Its LastRun is then set
    ''' to now and its NextRun to today plus the repeat step at its start time, counting from today
    ''' rather than from the old NextRun. A failed refresh is reported and its row is still
    ''' rescheduled; any other exception is reported and ends the loop.
    ''' </summary>
    Public Sub RefreshSchedules()
        Dim oRpt As New clsMarsReport

        Try
            Dim dueDate As Date
            Dim frequency As String
            Dim startTime As String
            Dim sObjectName, sObjectType As String
            Dim nObjectID As Integer
            Dim nRepeat As Integer
            Dim SQL As String
            Dim oData As ADODB.Recordset
            Dim nRefreshID As Integer


            If gConType = "DAT" Then
                SQL = "SELECT * FROM RefresherAttr WHERE NextRun <= Now()"
            Else
                SQL = "SELECT * FROM RefresherAttr WHERE NextRun <= GetDate()"
            End If

            oData = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' A missing recordset raises here and is reported, ending the loop.
            Do While oData.EOF = False
                sObjectType = oData("objecttype").Value
                nObjectID = oData("objectid").Value
                nRefreshID = oData("refreshid").Value
                frequency = oData("frequency").Value
                nRepeat = oData("repeatevery").Value
                startTime = oData("starttime").Value
                sObjectName = oData("objectname").Value

                ' Object types are matched case-insensitively; rows of any other type are not
                ' refreshed but are still rescheduled.
                Try
                Select Case sObjectType.ToLower
                    Case "report"
                        oRpt.RefreshReport(nObjectID, "")
                    Case "package"
                        oRpt.RefreshPackage(nObjectID)
                    ' 'desktop' as the object name means the root: all reports with PackID 0 and
                    ' every package. For any other folder, only items whose Parent is the folder's
                    ' ID are refreshed, without descending into subfolders.
                    Case "folder", "desktop"
                        Dim sTemp As String

                        'only get the reports immediately within the root folder
                        If sObjectName.ToLower = "desktop" Then
                            sTemp = "SELECT * FROM ReportAttr WHERE PackID =0"
                        Else
                            sTemp = "SELECT ReportID FROM ReportAttr WHERE Parent = " & nObjectID
                        End If

                        Dim oTemp As ADODB.Recordset

                        oTemp = clsMarsData.GetData(sTemp, ADODB.CursorTypeEnum.adOpenForwardOnly)

                        Do While oTemp.EOF = False
                            oRpt.RefreshReport(oTemp(0).Value, "")

                            oTemp.MoveNext()
                        Loop

                        oTemp.Close()

                        If sObjectName.ToLower = "desktop" Then
                            sTemp = "SELECT * FROM PackageAttr"
                        Else
                            sTemp = "SELECT PackID FROM PackageAttr WHERE Parent =" & nObjectID
                        End If

                        oTemp = clsMarsData.GetData(sTemp, ADODB.CursorTypeEnum.adOpenForwardOnly)

                        Do While oTemp.EOF = False
                            oRpt.RefreshPackage(oTemp(0).Value)

                            oTemp.MoveNext()
                        Loop

                        oTemp.Close()
                End Select
                Catch ex As Exception
                    _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _
                    _GetLineNumber(ex.StackTrace), "", False)
                End Try

                ' Frequency matching here is case-sensitive ('Daily', 'Weekly', 'Monthly',
                ' 'Yearly').
                Select Case frequency
                    Case "Daily"
                        dueDate = Now.Date.AddDays(nRepeat)
                    Case "Weekly"
                        dueDate = Now.Date.AddDays(nRepeat * 7)
                    Case "Monthly"
                        dueDate = Now.Date.AddMonths(nRepeat)
                    Case "Yearly"
                        dueDate = Now.Date.AddYears(nRepeat)
                End Select

                ' The date text and the start time are joined and converted back to a Date: Daily
                ' with repeat 2 and starttime 08:00, run on the 10th, gives the 12th at 08:00.
                dueDate = ConDate(dueDate) & " " & startTime

                ' LastRun and NextRun both go through ConDateTime.
                SQL = "UPDATE RefresherAttr SET LastRun = '" & ConDateTime(Date.Now) & _
                "', NextRun ='" & ConDateTime(dueDate) & "' WHERE RefreshID = " & nRefreshID

                clsMarsData.WriteData(SQL, False, False)

                oData.MoveNext()
            Loop

            oData.Close()

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _
            _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub
End Class
