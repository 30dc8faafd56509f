Imports System.Diagnostics
Imports System.ServiceProcess
Imports System.IO
Imports Microsoft.Win32
Imports System.Threading

''' <summary>
''' Runs as a Windows service that keeps the hidden briletec.exe running whenever schedules are due.
''' OnStart reads the database connection and poll interval from the registry, then Init launches
''' the process once. On each Timer tick the service relaunches the process if it has exited and
''' work is due, records the poll in ntservice.info, closes debugger processes and compacts the file
''' database when it is due. A second timer sends queued e-mail. WorkInProgress and the timers'
''' Enabled flags stop ticks from overlapping and pause mail sending while compaction runs.
''' </summary>
Public Class briletec5svc
    Inherits System.ServiceProcess.ServiceBase
    ''' <summary>
    ''' The one process object reused for every launch of briletec.exe; OnStop kills it.
    ''' </summary>
    Dim sProc As System.Diagnostics.Process
    Dim FirstRun As Boolean
    Dim WorkInProgress As Boolean = False
    Dim oDbLock As New Object
    Dim oMutex As Mutex
    Public sKey As String = "Software\SelreTor\BRILETEC"
    Dim oUI As clsMarsUI
    Dim DSN As String

#Region " Component Designer generated code "

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows.Forms Component Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    'UserService overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    ' The main entry point for the process
    <MTAThread()> _
    Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ' More than one NT Service may run within the same process. To add
        ' another service to this process, change the following line to
        ' create a second service object. For example,
        ' ServicesToRun = New System.ServiceProcess.ServiceBase () {New Service1, New MySecondUserService}
        '
        ServicesToRun = New System.ServiceProcess.ServiceBase() {New briletec5svc}
        ' Hands control to the service manager, which then calls OnStart and OnStop.
        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
    Friend WithEvents Timer As System.Timers.Timer
    ''' <summary>
    ''' tmMailer is enabled at design time with a 90-second interval, so mail processing starts with
    ''' the service; Timer stays off until OnStart sets its interval.
    ''' </summary>
    Friend WithEvents tmMailer As System.Timers.Timer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Timer = New System.Timers.Timer
        Me.tmMailer = New System.Timers.Timer
        CType(Me.Timer, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmMailer, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Timer
        '
        Me.Timer.Interval = 30000
        '
        'tmMailer
        '
        Me.tmMailer.Enabled = True
        Me.tmMailer.Interval = 90000.0R
        '
        'briletec5svc
        '
        Me.ServiceName = "GALSAZO"
        CType(Me.Timer, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmMailer, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

#End Region

    Protected Overrides Sub OnStart(ByVal args() As String)
        ' Add code here to start your service.

        Try
            Dim nSec As Integer
            Dim app As String
            Dim createdNew As Boolean

            oUI = New clsMarsUI

            ' A named mutex, held open for the life of the service, allows only one running
            ' instance: if another process already has it, End terminates this process.
            oMutex = New Mutex(False, "SINGLE_INSTANCE_APP_MUTEX", createdNew)

            If createdNew = False Then
                oMutex.Close()
                oMutex = Nothing
                End
            End If

            app = System.Reflection.Assembly.GetExecutingAssembly.Location

            app = app.Replace("\briletec5svc.exe", String.Empty)

            gConfigFile = app & "\crdlive.config"

            Try
                ' The poll interval is in seconds, and any error reading it falls back to 30.
                nSec = oUI.ReadRegistry("Poll", 30, False)
            Catch : nSec = 30
            End Try

            DSN = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
            app & "\crdlive.dat;Persist Security Info=False"

            Dim sType As String

            ' "DAT" selects the local Jet file beside the executable; any other type uses the
            ' ConString value and falls back to the same file when that value is empty.
            sType = Me.oUI.ReadRegistry("ConType", "DAT", False)

            If sType = "DAT" Then
                gCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                    app & "\crdlive.dat;Persist Security Info=False"
            Else
                gCon = oUI.ReadRegistry("ConString", "", False)

                If gCon.Length = 0 Then
                    gCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                    app & "\crdlive.dat;Persist Security Info=False"
                End If
            End If

            ' Launches the hidden process once at start, before polling begins.
            Init()

            ' Converts seconds to milliseconds, so the default of 30 gives a 30000 ms tick.
            Timer.Interval = Convert.ToInt32(nSec) * 1000
            Timer.Enabled = True

            FirstRun = True
        Catch ex As Exception
            ' Errors are logged, not rethrown, so the service still reports that it started, but
            ' the poll timer stays off if the failure came before it was enabled.
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, 0)
        End Try
    End Sub

    Protected Overrides Sub OnStop()
        ' Add code here to perform any tear-down necessary to stop your service.
        On Error Resume Next

        Timer.Enabled = False
        ' Errors are ignored, so stopping still works when briletec.exe was never started or has
        ' already exited.
        sProc.Kill()
    End Sub

    ''' <summary>
    ''' Sets sProc to run briletec.exe from the service's folder with the -hide argument, and starts it
    ''' only when schedulesToRun reports work; any failure to launch is swallowed.
    ''' </summary>
    Public Sub Init()
        Dim app As String
        Dim arg As String

        app = System.Reflection.Assembly.GetExecutingAssembly.Location

        app = app.Replace("briletec5svc.exe", "briletec.exe")

        arg = "-hide"

        sProc = New System.Diagnostics.Process

        Try
            With sProc
                .EnableRaisingEvents = True
                .StartInfo.FileName = app
                .StartInfo.Arguments = arg
                If oUI.schedulesToRun() > 0 Then .Start()
            End With
        Catch
        End Try

        FirstRun = False
    End Sub

    Private Function ProcessIdle() As Boolean
        Try
            Return sProc.HasExited
        Catch ex As InvalidOperationException
            Return True
        End Try
    End Function

    ''' <summary>
    ''' The flag and the disabled timer together keep a new tick from starting while one is still
    ''' running.
    ''' </summary>
    Private Sub Timer_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer.Elapsed
        Dim oMessaging As New clsMarsMessaging
        Dim msg As String
        Dim UI As New clsMarsUI
        Dim intTotal As Integer = 0

        If WorkInProgress = True Then Exit Sub

        WorkInProgress = True

        Timer.Enabled = False

        ' Relaunches only after the previous run has ended, so sProc never has two runs going at
        ' once.
        If ProcessIdle() = True Then
            intTotal = UI.schedulesToRun()

            If intTotal > 0 Then
                sProc.Start()
            End If
        End If

        ' intTotal stays 0 while the process is still running, so the file then reports 0 found.
        msg = "Last Polled: " & Date.Now & vbCrLf & _
        "Last Result: " & intTotal & " found"

        Dim path As String = System.Reflection.Assembly.GetExecutingAssembly.Location

        path = path.Replace("briletec5svc.exe", "ntservice.info")

        ' Overwrites ntservice.info with the latest poll result; addCR False leaves out the
        ' leading line break.
        SaveTextToFile(msg, path, "", False, False)

        Kill_Bill()
        _AutoKompact()

        WorkInProgress = False
        Timer.Enabled = True
    End Sub

    ''' <summary>
    ''' Compacts only when the connection type is DAT and AutoCompact is set. When CompactDue is at
    ''' or before now, every briletec process is killed so the file is not in use, then the database is
    ''' compacted and the due time moves a day ahead, keeping its hour and minute.
    ''' </summary>
    Private Sub _AutoKompact()
        SyncLock oDbLock
        Try
            Dim sTemp As String = oUI.ReadRegistry("ConType", "DAT", False)
            Dim autoKom As Boolean

            If sTemp <> "DAT" Then Exit Sub

            autoKom = Convert.ToBoolean(oUI.ReadRegistry("AutoCompact", 0, False))

            If autoKom = True Then
                Dim dueDate As Date
                Dim sCompactDate As String
                Dim nextDate As Date

                ' Mail sending is paused during compaction and switched back on along every path,
                ' including errors.
                tmMailer.Enabled = False


                dueDate = oUI.ReadRegistry("CompactDue", "", False)

                If dueDate <= Now Then
                    Dim pro() As Process = Process.GetProcessesByName("briletec")
                    For Each p As Process In pro
                        p.Kill()
                    Next

                    oUI.CompactSystem()

                    ' For example, a due time of 02:00 becomes 02:00 the next day, saved as
                    ' "yyyy-MM-dd HH:mm". If that time is still in the past, compaction runs again
                    ' on later ticks until it catches up.
                    nextDate = dueDate.AddDays(1)

                    sCompactDate = nextDate.ToString("yyyy-MM-dd") & " " & dueDate.ToString("HH:mm")

                    oUI.SaveRegistry("CompactDue", sCompactDate, False)
                End If

                tmMailer.Enabled = True
            End If
        Catch
            tmMailer.Enabled = True
        End Try
        End SyncLock
    End Sub

    ''' <summary>
    ''' Kills any drwtsn32 or drwatson process; the first failure ends the loop silently.
    ''' </summary>
    Public Sub Kill_Bill()
        Dim p As Process

        p = New Process

        Try
            For Each p In Process.GetProcesses
                If p.ProcessName = "drwtsn32" Then
                    p.Kill()
                ElseIf p.ProcessName = "drwatson" Then
                    p.Kill()
                End If
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sends the e-mail queue only when MailType is "MAPI". The timer is off while the queue is
    ''' processed, and Finally switches it back on however the handler ends.
    ''' </summary>
    Private Sub tmMailer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmMailer.Elapsed
        SyncLock oDbLock
        Try
            tmMailer.Enabled = False

            Dim method As String = oUI.ReadRegistry("MailType", "", False)

            If method <> "MAPI" Then
                tmMailer.Enabled = True
                Exit Sub
            Else
                Dim oMsg As New clsMarsMessaging

                oMsg.ProcessEmailQueue()

                tmMailer.Enabled = True
            End If

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, 0)
        Finally
            tmMailer.Enabled = True
        End Try
        End SyncLock
    End Sub

End Class
