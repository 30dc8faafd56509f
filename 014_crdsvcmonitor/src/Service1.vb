' A Windows service that, every two hours, restarts another Windows service if a settings file
' says that service runs as an NT service. OnStart and OnStop only enable and disable a timer. All
' the work happens in the timer's Elapsed handler. It reads the setting from a config file beside
' this executable, then stops and restarts the target service, or just starts it if it is not
' running, and logs any error to the event log.
Imports System.ServiceProcess
Imports System.Timers

Public Class Service1
    Inherits System.ServiceProcess.ServiceBase
    ''' <summary>
    ''' InitializeComponent sets the interval to 7200000 ms, which is two hours; Elapsed fires again
    ''' each period because AutoReset defaults to true.
    ''' </summary>
    Friend WithEvents Timer1 As System.Timers.Timer

    Private components As System.ComponentModel.IContainer

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows.NET Component Designer.
        InitializeComponent()
    End Sub

    ' The main entry point for the process
    <MTAThread()> Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ' More than one NT Service may run within the same process. To add
        ' another service to this process, change the following line to
        ' create a second service object. For example,
        '
        '   ServicesToRun = New System.ServiceProcess.ServiceBase () {New Service1, New MySecondUserService}
        '
        ServicesToRun = New System.ServiceProcess.ServiceBase() {New Service1}

        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
    End Sub


    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.Timer1 = New System.Timers.Timer
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Timer1
        '
        Me.Timer1.Interval = 7200000
        '
        'Service1
        '
        Me.ServiceName = "BRILETEC Monitor"
        CType(Me.Timer1, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub


    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub


    Protected Overrides Sub OnStart(ByVal args() As String)
        ' The first restart happens one full interval after start, not at start.
        Timer1.Enabled = True

    End Sub

    Protected Overrides Sub OnStop()
        Timer1.Enabled = False
    End Sub


    Private Sub Timer1_Elapsed(ByVal sender As Object, ByVal e As ElapsedEventArgs) Handles Timer1.Elapsed
        Try
        Dim processname As New Process
        Dim strConfigFile As String = System.Reflection.Assembly.GetExecutingAssembly.Location
        ' The config path comes from swapping the executable's file name for the config name; if
        ' the executable has another name, the string stays unchanged.
        strConfigFile = strConfigFile.Replace("crdsvcmonitor.exe", "crdlive.config")

        ' A missing setting yields "NONE", which fails the check below, so nothing happens.
        Dim BRILETECServicetype As String = clsSettingsManager.Appconfig.GetSettingValue("BRILETECService", "NONE", strConfigFile)
        If BRILETECServicetype.ToLower = "windowsnt" Then
            Dim sc As New ServiceProcess.ServiceController("BRILETEC")
            Dim sName As String = sc.ServiceName
            If Not Err.Number = 0 Then
                Exit Sub
            End If
            If Not sc Is Nothing Then
                If sc.Status = ServiceProcess.ServiceControllerStatus.Running Then
                    sc.Stop()
                    ' Without a timeout, this blocks the handler until the service reports
                    ' Stopped, so that Start is not called while it is still stopping.
                    sc.WaitForStatus(ServiceProcess.ServiceControllerStatus.Stopped)
                    sc.Start()
                Else
                    sc.Start()
                End If
            End If

        End If
        Catch ex As Exception
            ' Failures such as a service that is not installed are logged, and the timer keeps
            ' running.
            Me.EventLog.WriteEntry(ex.Message, System.Diagnostics.EventLogEntryType.Error)
        End Try

    End Sub

    Private Function IsBRILETECRunning() As Boolean
        Dim p As New Process
        Try
            For Each p In Process.GetProcesses()
                If p.ProcessName.ToLower = "briletec" Then
                    Return True
                End If
            Next
        Catch ex As Exception

        End Try
        Return False
    End Function

    Private Function _Delay(ByVal nMuch As Integer)
        Dim iNewCount As Integer
        ' nMuch is in seconds; for example, 5 becomes 5000 ms.
        iNewCount = nMuch * 1000
        Threading.Thread.Sleep(iNewCount)
    End Function

    Public Function _ReadRegistry(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String, ByVal ValueName As String, ByRef Value As Object)
        ' The caller's incoming Value is the fallback when the key is missing, the value is empty
        ' or anything throws.
        Dim defaultReturn As Object = Value
        Try
            Dim RegionKey As Microsoft.Win32.RegistryKey
            RegionKey = ParentKey.OpenSubKey(SubKey, True)

            If RegionKey Is Nothing Then
                Return defaultReturn
            End If
            Value = RegionKey.GetValue(ValueName)
            RegionKey.Close()

            If Value.length = 0 Then
                Return defaultReturn
            Else
                Return Value
            End If


        Catch ex As Exception
            Return defaultReturn
        End Try
    End Function

End Class
