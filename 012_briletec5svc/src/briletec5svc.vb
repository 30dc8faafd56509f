''' <summary>
''' A poll timer relaunches the hidden scheduler through the process object that Init prepares. The
''' same tick writes a status file, closes crash-dump tools, compacts the database and sends queued
''' mail. tmMailer and tmOthers run on their own schedules.
''' </summary>
Public Class briletec5svc
    Inherits System.ServiceProcess.ServiceBase
    ''' <summary>
    ''' Created once in Init and reused by Timer_Elapsed, which calls Start on it again, so the path
    ''' and "-hide" argument set in Init apply to every relaunch.
    ''' </summary>
    Private sProc As Process
    Private FirstRun As Boolean
    ''' <summary>
    ''' Makes a tick that overlaps a running one skip the work; the Finally block of Timer_Elapsed
    ''' clears it again.
    ''' </summary>
    Private WorkInProgress As Boolean = False
    Private instanceMutex As System.Threading.Mutex
    Friend WithEvents tmOthers As System.Timers.Timer
    Public sKey As String = "Software\SelreTor\BRILETEC"
    Private oUI As clsMarsUI
    Private DSN As String
    ''' <summary>
    ''' Set by Init from the registry text; an unrecognised value leaves it at its default, and
    ''' every assignment of it to a process sits in an empty Catch.
    ''' </summary>
    Private priority As ProcessPriorityClass

#Region " Component Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'The main entry point for the process
    <MTAThread()> Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ' More than one user Service may run within the same process. To add
        ' another service to this process, change the following line to
        ' create a second service object.
        ServicesToRun = New System.ServiceProcess.ServiceBase() {New briletec5svc()}

        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    Friend WithEvents Timer As System.Timers.Timer
    Friend WithEvents tmMailer As System.Timers.Timer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Timer = New System.Timers.Timer
        Me.tmMailer = New System.Timers.Timer
        Me.tmOthers = New System.Timers.Timer
        CType(Me.Timer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmMailer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmOthers, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Timer
        '
        Me.Timer.Interval = 30000
        '
        'tmMailer
        '
        Me.tmMailer.Interval = 90000
        '
        'tmOthers
        '
        Me.tmOthers.Enabled = True
        Me.tmOthers.Interval = 1800000
        '
        'briletec5svc
        '
        Me.ServiceName = "BRILETEC"
        CType(Me.Timer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmMailer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmOthers, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Protected Overrides Overloads Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

    ''' <summary>
    ''' Reads settings, builds the connection strings and launches the scheduler through Init before
    ''' enabling the poll timer. An exception before that point goes to _ErrorHandle and leaves the
    ''' timer disabled.
    ''' </summary>
    Protected Overrides Sub OnStart(ByVal args() As String)
        Try
            oUI = New clsMarsUI

            Dim nPoll As Integer

            Dim unc As String

            Try
                ' The handle is kept open for the life of the service; if the named mutex already
                ' exists, End terminates this process. Any error creating the mutex is ignored.
                Dim createdNew As Boolean
                instanceMutex = New System.Threading.Mutex(False, "SINGLE_INSTANCE_APP_MUTEX", createdNew)
                If createdNew = False Then
                    instanceMutex.Close()
                    instanceMutex = Nothing
                    End
                End If
            Catch
            End Try


            ' The install folder is the executable path minus the separator and "crdsvc.exe", e.g.
            ' C:\App\crdsvc.exe becomes C:\App. Replace is case-sensitive, so a differently cased
            ' file name leaves the full path in place.
            unc = System.Reflection.Assembly.GetExecutingAssembly.Location

            unc = unc.Replace(IO.Path.DirectorySeparatorChar & "crdsvc.exe", vbNullString)

            gConfigFile = unc & "\crdlive.config"

            ' The poll period is in seconds, and a failed registry read falls back to 30.
            Try
                nPoll = oUI.ReadRegistry("Poll", 30, False)
            Catch
                nPoll = 30
            End Try

            DSN = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & unc & "\crdlive.dat;Persist Security Info=False"

            ' "DAT" selects the local Jet file. Any other type uses the ConString registry value,
            ' and an empty ConString falls back to the same local file.
            Dim sType As String = oUI.ReadRegistry("ConType", "DAT", False)

            If sType = "DAT" Then
                gCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & unc & "\crdlive.dat;Persist Security Info=False"
            Else
                gCon = oUI.ReadRegistry("ConString", "", False)

                If gCon.Length = 0 Then gCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & unc & "\crdlive.dat;Persist Security Info=False"
            End If

            Init()


            ' Seconds to milliseconds, e.g. a poll of 30 gives 30000.
            Timer.Interval = Convert.ToInt32(nPoll) * 1000
            Timer.Enabled = True

            FirstRun = True

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, "")
        End Try
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets shutdown continue when Kill throws, for example because the
    ''' scheduler was never started or has already exited.
    ''' </summary>
    Protected Overrides Sub OnStop()
        'Disable the timers
        On Error Resume Next
        Timer.Enabled = False
        sProc.Kill()
    End Sub
    ''' <summary>
    ''' Maps the priority text, then builds the scheduler process. It is started only when schedules
    ''' are due, but the object is always created so Timer_Elapsed can inspect and start it later.
    ''' </summary>
    Public Sub Init()
        Dim nPriority As String = oUI.ReadRegistry("CPU Priority", "Normal", False)
        Dim app As String

        Select Case nPriority
            Case "Real Time"
                priority = ProcessPriorityClass.RealTime
            Case "High"
                priority = ProcessPriorityClass.High
            Case "Above Normal"
                priority = ProcessPriorityClass.AboveNormal
            Case "Normal"
                priority = ProcessPriorityClass.Normal
            Case "Below Normal"
                priority = ProcessPriorityClass.BelowNormal
            Case "Low"
                priority = ProcessPriorityClass.Idle
        End Select

        app = System.Reflection.Assembly.GetExecutingAssembly.Location
        ' Same folder, different executable, e.g. C:\App\crdsvc.exe becomes C:\App\briletec.exe.
        app = app.Replace("crdsvc.exe", "briletec.exe")

        Dim arg As String = "-hide"

        sProc = New Process()

        Try
            With sProc
                .EnableRaisingEvents = True
                .StartInfo.FileName = app
                .StartInfo.Arguments = arg

                If oUI.schedulesToRun > 0 Then
                    .Start()
                    Try
                        .PriorityClass = priority
                    Catch
                    End Try
                End If
            End With
        Catch
        End Try

        FirstRun = False
    End Sub

    ''' <summary>
    ''' The timer is stopped first so slow work cannot stack ticks; Finally restarts both Timer and
    ''' tmOthers and clears WorkInProgress on every path of a tick that did the work.
    ''' </summary>
    Private Sub Timer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer.Elapsed
        Dim ownsWork As Boolean = False
        Try
            Timer.Stop()

            Dim oMsg As New clsMarsMessaging
            Dim Count As Integer
            Dim oUI As New clsMarsUI

            Count = 0

            If WorkInProgress = True Then
                GoTo EndTask
            Else
                WorkInProgress = True
                ownsWork = True
            End If

            Try
                ' HasExited throws on a process that was never started, as happens when Init found
                ' no due schedules. The Catch branch therefore repeats the same count-and-launch
                ' step.
                If sProc.HasExited = True Then
                    Count = oUI.schedulesToRun

                    If Count > 0 Then
                        ' tmOthers is paused while the scheduler launches and is resumed
                        ' immediately after.
                        tmOthers.Stop()
                        sProc.Start()
                        Try
                            sProc.PriorityClass = priority
                        Catch
                        End Try
                        tmOthers.Start()
                    End If
                End If
            Catch
                Count = oUI.schedulesToRun

                If Count > 0 Then
                    tmOthers.Stop()
                    sProc.Start()
                    Try
                        sProc.PriorityClass = priority
                    Catch
                    End Try
                    tmOthers.Start()
                End If
            End Try

            Dim sValue As String

            ' Count stays 0 while the scheduler is still running, because schedules are counted
            ' only after it has exited, e.g. "Last Result: 0 found".
            sValue = "Last Polled: " & Now & vbCrLf & "Last Result: " & Count & " found"

            Dim sPath As String = System.Reflection.Assembly.GetExecutingAssembly.Location

            sPath = sPath.Replace("crdsvc.exe", "ntservice.info")

            SaveTextToFile(sValue, sPath, "", False, False)

            Kill_Bill()

            _AutoKompact()

            oMsg.ProcessEmailQueue()

' Reached directly when a tick overlaps; both paths then pass through Finally.
EndTask: If ownsWork Then WorkInProgress = False
        Catch : Finally
            If ownsWork Then
                Timer.Start()
                tmOthers.Start()
                WorkInProgress = False
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Runs only for the local DAT store when AutoCompact is "1". Mail processing is paused and
    ''' every briletec.exe of the service's folder is killed before compacting. An empty or unparsable CompactDue
    ''' throws, and the Catch re-enables the mailer.
    ''' </summary>
    Private Sub _AutoKompact()
        Try
            If oUI.ReadRegistry("ConType", "DAT", False) <> "DAT" Then Exit Sub

            Dim autoKom As Boolean = Convert.ToBoolean(Convert.ToInt32(oUI.ReadRegistry("AutoCompact", 0, False)))

            If autoKom = True Then
                tmMailer.Enabled = False


                Dim nextRun As Date = oUI.ReadRegistry("CompactDue", "", False)

                If nextRun <= Date.Now Then
                    Dim oldKom As Process() = AppProcesses.Running(IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "briletec.exe")

                    For Each kom As Process In oldKom
                        kom.Kill()
                    Next

                    oUI.CompactSystem()

                    ' Adds one day to the old due date, not to now, and keeps its time of day.
                    ' After several missed days the date is still in the past, so compaction runs
                    ' again on following ticks until it catches up.
                    Dim newDate As String = nextRun.AddDays(1).ToString("yyyy-MM-dd") & " " & nextRun.ToString("HH:mm")

                    oUI.SaveRegistry("CompactDue", newDate, False)
                End If

                tmMailer.Enabled = True
            End If
        Catch
            tmMailer.Enabled = True
        End Try

    End Sub


    ''' <summary>
    ''' Kills processes named drwtsn32 or drwatson. The first Kill that throws ends the whole loop
    ''' through the Catch.
    ''' </summary>
    Public Sub Kill_Bill()
        Dim proc As New Process

        Try
            For Each proc In Process.GetProcesses
                If proc.ProcessName = "drwtsn32" Then
                    proc.Kill()
                ElseIf proc.ProcessName = "drwatson" Then
                    proc.Kill()
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Acts only when MailType is "MAPI". The timer is disabled while the queue is processed, and
    ''' Finally re-enables it even after an error.
    ''' </summary>
    Private Sub tmMailer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmMailer.Elapsed
        Try

            tmMailer.Enabled = False

            Dim MailType As String = oUI.ReadRegistry("MailType", "", False)

            If MailType <> "MAPI" Then
                tmMailer.Enabled = True
                Exit Sub
            End If

            Dim oMsg As New clsMarsMessaging

            oMsg.ProcessEmailQueue()

            tmMailer.Enabled = True

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, 0, "")
        Finally
            tmMailer.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Every 1800000 ms (30 minutes) it launches briletec.exe with "!xo" as a separate process,
    ''' independent of sProc. Launch failures are ignored.
    ''' </summary>
    Private Sub tmOthers_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmOthers.Elapsed
        Try
            Dim p As New Process

            Dim MyExecutable As String = System.Reflection.Assembly.GetExecutingAssembly.Location
            MyExecutable = MyExecutable.Replace("crdsvc.exe", "briletec.exe")

            p.StartInfo.FileName = MyExecutable
            p.StartInfo.Arguments = "!xo"

            p.Start()
        Catch
        End Try
    End Sub
End Class
