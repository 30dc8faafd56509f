' Tests of the scheduler service, run on a fresh copy of the shipped database in the folder of the
' service's assembly. The constructor runs before each test. It overwrites crdlive.dat, deletes
' files that earlier tests left behind, and repoints the shared config path and connection string.
' Run writes rows straight through SQLite, and AddSchedule builds ScheduleAttr rows with it.
' StandInEngine writes an executable shell script named briletec.exe beside the service. Tests
' reach private members by reflection and switch both timers off afterwards, so no tick outlives
' its test.
Imports System.IO
Imports System.Reflection
Imports System.ServiceProcess
Imports briletec5svc
Imports Mono.Data.Sqlite
Imports Xunit

''' <summary>
''' Runs the service's own code in the folder that holds crdsvc.exe, as in an install folder, on a
''' crdlive.dat copied from the shipped briletec.dat.
''' </summary>
Public Class SchedulerServiceTests
    ''' <summary>
    ''' The assembly's own folder: briletec.dat is copied from here, and every file the tests check
    ''' is written here.
    ''' </summary>
    Private ReadOnly dir As String = Path.GetDirectoryName(GetType(briletec5svc.briletec5svc).Assembly.Location)
    Private ReadOnly dat As String = Path.Combine(dir, "crdlive.dat")

    Public Sub New()
        ' The overwrite flag lets each test start from the shipped data, whatever rows an earlier
        ' test added. Deleting the log, started.txt and the config keeps stale lines from
        ' satisfying an assertion.
        File.Copy(Path.Combine(dir, "briletec.dat"), dat, True)
        For Each f As String In {"crdlive.config", "crderror.log", "started.txt"}
            File.Delete(Path.Combine(dir, f))
        Next
        gConfigFile = Path.Combine(dir, "crdlive.config")
        gCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & dat
    End Sub

    Private Sub Run(sql As String, ParamArray values() As Object)
        Using con As New SqliteConnection("Data Source=" & dat)
            con.Open()
            Using cmd As New SqliteCommand(sql, con)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>Puts a stand-in briletec.exe, a shell script of that line, beside crdsvc.exe; gives its path.</summary>
    Private Function StandInEngine(ByVal line As String) As String
        Dim engine As String = Path.Combine(dir, "briletec.exe")
        ' Lines end in LF alone; a CR after "#!/bin/sh" would become part of the interpreter's
        ' name and the script would not start.
        File.WriteAllText(engine, "#!/bin/sh" & vbLf & line & vbLf)
        ' Waiting for chmod ensures the execute bit is set before any test starts the file.
        Process.Start("chmod", "+x """ & engine & """").WaitForExit()
        Return engine
    End Function

    Private Sub AddSchedule(id As Integer, status As Integer, frequency As String, nextRun As Date, endDate As Date)
        ' The dates are stored as 24-hour text with the year first, so text order matches time
        ' order.
        Run("INSERT INTO ScheduleAttr (ScheduleID, Status, Frequency, NextRun, EndDate) VALUES (@p0, @p1, @p2, @p3, @p4)",
            id, status, frequency, nextRun.ToString("yyyy-MM-dd HH:mm:ss"), endDate.ToString("yyyy-MM-dd HH:mm:ss"))
    End Sub

    <Fact>
    Public Sub PollStartsTheHiddenEngineOnceAScheduleIsDue()
        ' A stand-in briletec.exe beside crdsvc.exe notes each start with its arguments.
        StandInEngine("echo ""$@"" >> """ & Path.Combine(dir, "started.txt") & """")

        Dim svc As New briletec5svc.briletec5svc
        Try
            ' Nothing is due at the start, so Init starts nothing.
            GetType(ServiceBase).GetMethod("OnStart", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(svc, {New String() {}})
            ' The row counts as due: it is active (status 1), its next run was five minutes ago,
            ' and it ends in 30 days.
            AddSchedule(1, 1, "Daily", Now.AddMinutes(-5), Now.AddDays(30))
            GetType(briletec5svc.briletec5svc).GetMethod("Timer_Elapsed", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(svc, {Nothing, Nothing})

            Dim started As String = Path.Combine(dir, "started.txt")
            ' Waits up to 100 × 100 ms = 10 s for the first start. The later 500 ms pause gives
            ' any second start time to append, so the check that only one "-hide" line exists
            ' means something.
            For i As Integer = 1 To 100
                If File.Exists(started) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Threading.Thread.Sleep(500)
            Assert.Equal({"-hide"}, File.ReadAllLines(started))
            Assert.Contains("Last Result: 1 found", File.ReadAllText(Path.Combine(dir, "ntservice.info")))
        Finally
            ' Done in Finally so a failed assertion still stops the timers from ticking on the
            ' shared files during later tests.
            svc.Timer.Enabled = False
            svc.tmOthers.Enabled = False
        End Try
    End Sub

    <Fact>
    Public Sub OnlyActiveRecurringDueUnendedSchedulesAndActiveEventsCount()
        ' Of these five rows only ID 1 qualifies. ID 2 is inactive, 3 is an hour ahead, 4 ended
        ' two days ago, and 5 has frequency "None". One active event added to that gives 2.
        AddSchedule(1, 1, "Daily", Now.AddHours(-1), Now.AddDays(1))
        AddSchedule(2, 0, "Daily", Now.AddHours(-1), Now.AddDays(1))
        AddSchedule(3, 1, "Daily", Now.AddHours(1), Now.AddDays(1))
        AddSchedule(4, 1, "Daily", Now.AddHours(-1), Now.AddDays(-2))
        AddSchedule(5, 1, "None", Now.AddHours(-1), Now.AddDays(1))
        Run("INSERT INTO EventAttr6 (EventID, Status) VALUES (@p0, @p1)", 1, 1)
        Run("INSERT INTO EventAttr6 (EventID, Status) VALUES (@p0, @p1)", 2, 0)

        Assert.Equal(2, New clsMarsUI().schedulesToRun())
    End Sub

    <Fact>
    Public Sub ADatabaseThatCannotBeOpenedCountsAsWorkDue()
        Dim ui As New clsMarsUI
        ' Points the connection at a file that the constructor never creates.
        ui.SaveRegistry("ConType", "ODBC")
        ui.SaveRegistry("ConString", "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(dir, "missing.dat"))

        Assert.Equal(1, ui.schedulesToRun())
    End Sub

    <Fact>
    Public Sub QueuedMailThatMapiCannotSendStaysOnlyWhenRetryIsOn()
        Dim ui As New clsMarsUI
        ' A lambda, so each assertion re-runs the query and sees the queue as it is now.
        Dim queued = Function() clsMarsData.GetData("SELECT * FROM SendWait").RecordCount

        ' With retry on, the unsent mail stays queued; once retry is off, the next pass drops it.
        ui.SaveRegistry("EmailRetry", "1")
        Call New clsMarsMessaging().AddToMailQueue("someone@example.com", "Report", "Body", "Single")
        Call New clsMarsMessaging().ProcessEmailQueue()
        Assert.Equal(1, queued())
        Assert.Contains("MAPI unavailable", File.ReadAllText(Path.Combine(dir, "crderror.log")))

        ui.SaveRegistry("EmailRetry", "0")
        Call New clsMarsMessaging().ProcessEmailQueue()
        Assert.Equal(0, queued())
    End Sub

    ' The service's compaction once it is due: the engine beside crdsvc.exe is stopped first, the
    ' data stays, with a backup, and the next one is due a day later.
    <Fact>
    Public Sub CompactingStopsTheEngineAndKeepsTheDataAndABackup()
        ' NextRun is now, so this row exists in the data being compacted and must survive it.
        AddSchedule(7, 1, "Daily", Now, Now.AddDays(1))
        File.Delete(Path.Combine(dir, "crdlive.bak"))
        ' The script loops forever, so it ends only if the compaction stops it.
        Dim running As Process = Process.Start(StandInEngine("while :; do sleep 1; done"))
        Dim ui As New clsMarsUI
        ui.SaveRegistry("AutoCompact", "1")
        ui.SaveRegistry("CompactDue", "2024-03-15 03:00")
        Dim svc As New briletec5svc.briletec5svc
        ' Replaces the service's oUI so _AutoKompact reads the AutoCompact and CompactDue values
        ' saved above.
        GetType(briletec5svc.briletec5svc).GetField("oUI", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(svc, ui)

        GetType(briletec5svc.briletec5svc).GetMethod("_AutoKompact", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(svc, Nothing)

        Dim stopped As Boolean = running.WaitForExit(5000)
        ' Kills a process that is still running before asserting, so a failure leaves no endless
        ' script behind.
        If Not stopped Then running.Kill()
        Assert.True(stopped, "the engine still runs")
        Assert.True(File.Exists(Path.Combine(dir, "crdlive.bak")))
        ' temp.tmp goes only once the compact into temp1.tmp, which becomes crdlive.dat, succeeded.
        Assert.False(File.Exists(Path.Combine(dir, "temp.tmp")))
        Assert.Equal(1, clsMarsData.GetData("SELECT * FROM ScheduleAttr WHERE ScheduleID = 7").RecordCount)
        ' The due time moves forward exactly one day and keeps the same hour and minute.
        Assert.Equal("2024-03-16 03:00", ui.ReadRegistry("CompactDue", "", False))
    End Sub

    ' A tick that fires while another still does the work skips it and leaves that tick busy,
    ' so no third tick starts the work beside it.
    <Fact>
    Public Sub APollTickThatOverlapsARunningOneLeavesItBusy()
        Dim svc As New briletec5svc.briletec5svc
        Dim busy As FieldInfo = GetType(briletec5svc.briletec5svc).GetField("WorkInProgress", BindingFlags.NonPublic Or BindingFlags.Instance)
        Try
            ' Marks work as already in progress before the tick, as if an earlier tick were still
            ' running.
            busy.SetValue(svc, True)
            GetType(briletec5svc.briletec5svc).GetMethod("Timer_Elapsed", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(svc, {Nothing, Nothing})

            Assert.True(CBool(busy.GetValue(svc)))
            Assert.False(svc.Timer.Enabled)
        Finally
            svc.Timer.Enabled = False
            svc.tmOthers.Enabled = False
        End Try
    End Sub
End Class
