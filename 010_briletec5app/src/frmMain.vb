Imports Microsoft.Win32
''' <summary>
''' Hidden tray form that owns the engine process and three timers: Timer1 counts down to each poll,
''' tmOthers launches a periodic run every 30 minutes, and tmKiller relaunches this program every
''' two hours. All three timers use this form as SynchronizingObject, so their handlers run on the
''' UI thread and never overlap with the menu handlers.
''' </summary>
Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private gsKey As String = "Software\SelreTor\BRILETEC"
    Private sProc As Process
    Private appLaunchMutex As Threading.Mutex
    Private gConfigFile As String
    ''' <summary>
    ''' Set when the form is built, so the status text has a time to show before the first poll.
    ''' </summary>
    Private lastPoll As Date = Now
    ''' <summary>
    ''' Count of due schedules plus active events from the last poll, shown in the tray balloon and
    ''' status file.
    ''' </summary>
    Private lastResult As Integer = 0
    Private priority As System.Diagnostics.ProcessPriorityClass
    ''' <summary>
    ''' Seconds left until the next poll; Timer1 decrements it once per second.
    ''' </summary>
    Private Poll As Integer
    ''' <summary>
    ''' Re-read at the start of every cycle, so a changed "Poll" setting takes effect from the next
    ''' countdown without a restart.
    ''' </summary>
    Private ReadOnly Property m_Poll() As Integer
        Get
            Try
                Return ReadRegistry("Poll", 60)
            Catch
                Return 60
            End Try
        End Get
    End Property

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When tmKiller relaunches this program, the old instance may still hold the mutex; the
        ' five-second wait gives it time to end before the check below.
        Threading.Thread.Sleep(5000)
        Dim UniqueAppLaunchMutex As New Threading.Mutex(False, "SINGLE_INSTANCE_APP_MUTEX")
        ' WaitOne(0) does not block; if another instance owns the mutex, this one hides its icon
        ' and ends at once.
        If (Not UniqueAppLaunchMutex.WaitOne(0, False)) Then
            UniqueAppLaunchMutex.Close()
            UniqueAppLaunchMutex = Nothing
            systray.Visible = False
            End
        End If
        appLaunchMutex = UniqueAppLaunchMutex
        sProc = New Process

        Me.ShowInTaskbar = False
        Me.Visible = False
        Dim AppPath As String = Application.StartupPath & IO.Path.DirectorySeparatorChar & "briletec.exe"
        Dim Parameters As String = "-hide"
        ' Must be set before any ReadRegistry(settingName, ...) call, because every setting is
        ' read from this file.
        gConfigFile = Application.StartupPath & "\" & "crdlive.config"
        Dim cpuprio As String = ReadRegistry("CPU Priority", "Normal")
        ' Text not listed here leaves priority unassigned; applying it is wrapped in an empty Try,
        ' so a failure never stops the engine from starting.
        Select Case cpuprio
            Case "Real Time"
                priority = Diagnostics.ProcessPriorityClass.RealTime
            Case "High"
                priority = Diagnostics.ProcessPriorityClass.High
            Case "Above Normal"
                priority = Diagnostics.ProcessPriorityClass.AboveNormal
            Case "Normal"
                priority = Diagnostics.ProcessPriorityClass.Normal
            Case "Below Normal"
                priority = Diagnostics.ProcessPriorityClass.BelowNormal
            Case "Low"
                priority = Diagnostics.ProcessPriorityClass.Idle
        End Select

        Try
            With sProc
                .EnableRaisingEvents = True
                .StartInfo.FileName = AppPath
                .StartInfo.Arguments = Parameters
                .Start()
                Try
                    ' The priority can only be set after Start, once a process is attached.
                    .PriorityClass = priority
                Catch : End Try
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "BRILETEC", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try

        Try
            Poll = ReadRegistry("Poll", 60)
        Catch
            Poll = 60
        End Try
        ' Overrides the designer interval of 10000, so each tick is one second of the Poll
        ' countdown. For example, Poll = 60 gives a poll every 60 ticks.
        Timer1.Interval = 1000
        Timer1.Enabled = True
        Try
            ' Starts crdappmon.exe only if no crdappmon is running (AppProcesses finds it under Mono
            ' too, where every managed program's process is named "mono-sgen"); any failure is
            ' ignored.
            Dim appmons() As Process = AppProcesses.Running(Application.StartupPath, "crdappmon.exe")
            If appmons.Length = 0 Then
                Process.Start(Application.StartupPath & IO.Path.DirectorySeparatorChar & "crdappmon.exe")
            End If
        Catch
        End Try
    End Sub

    Private Sub Timer1_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles Timer1.Elapsed
        Poll -= 1
        If Poll <= 0 Then
            lastPoll = Now
            Poll = m_Poll
            ' Counts the running copies of this program (under Mono, those of its folder); if more
            ' than one runs, this instance ends and leaves the work to the other.
            Dim sRunning As Process() = AppProcesses.Running(Application.StartupPath, "crdapp.exe")

            If sRunning.Length > 1 Then End

            'AutoCompact
            Dim compactAllowed As Boolean
            Try
                ' The stored value is converted through Int32, so it is expected as 0 or 1 rather
                ' than True/False text.
                compactAllowed = Convert.ToBoolean(Convert.ToInt32(ReadRegistry("AutoCompact", 0)))
                If compactAllowed = True Then
                    Dim compactAt As Date = ReadRegistry("CompactDue", "")
                    If compactAt <= Now Then
                        Dim p As Process
                        ' Every briletec.exe of this folder is killed first so the database file is
                        ' free to copy, delete and replace.
                        For Each p In AppProcesses.Running(Application.StartupPath, "briletec.exe")
                            p.Kill()
                        Next
                        _CompactSystem()
                        ' The next due time keeps the time of day and moves one day ahead. For
                        ' example, a due time of 03:00 becomes 03:00 the next day. If several days
                        ' were missed, it stays in the past and compacts again at the next poll.
                        Dim d As String = compactAt.AddDays(1).ToString("yyyy-MM-dd") & " " & compactAt.ToString("HH:mm")
                        SaveRegistry("CompactDue", d)
                    End If
                End If
            Catch
            End Try
            'Check schedule
            Try
                ' The engine is restarted only after it has exited on its own and schedulesToRun
                ' reports something due. tmOthers is stopped and started around the restart, which
                ' also resets its 30-minute countdown.
                If sProc.HasExited Then
                    lastResult = schedulesToRun()
                    If lastResult > 0 Then
                        tmOthers.Stop()
                        sProc.Start()
                        Try
                            sProc.PriorityClass = priority
                        Catch
                        End Try
                        tmOthers.Start()
                    End If
                End If
            Catch ex As Exception
                ' HasExited throws when sProc has no process attached, for example if the start in
                ' Load failed. A fresh Process is then built and started if work is due, without
                ' setting the CPU priority.
                sProc = Nothing
                sProc = New Process
                Me.ShowInTaskbar = False
                Me.Visible = False
                Dim AppPath As String = Application.StartupPath & IO.Path.DirectorySeparatorChar & "briletec.exe"
                Dim Parameters As String = "-hide"
                lastResult = schedulesToRun()
                If lastResult > 0 Then
                    With sProc
                        .EnableRaisingEvents = True
                        .StartInfo.FileName = AppPath
                        .StartInfo.Arguments = Parameters
                        Try
                            .Start()
                        Catch
                        End Try
                    End With
                End If

            End Try
        End If
        Try
            ' Overwrites the status file every second with the same text the tray balloon shows;
            ' addCR False keeps the first line at the top.
            Dim afilename As String = Application.StartupPath & "\bgservice.info"
            Dim sText As String = "Last Polled: " & lastPoll & vbCrLf
            sText &= "Last Result: " & lastResult & " schedules found." & vbCrLf
            sText &= "Time to next poll: " & Poll & " seconds"
            SaveTextToFile(sText, afilename, "", False, False)
        Catch
        End Try
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim afile As String = Application.StartupPath & IO.Path.DirectorySeparatorChar & "briletec.exe"
        Try
            Process.Start(afile)
        Catch ex As Exception
            MessageBox.Show(ex.ToString, "BRILETEC", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Exit kills crdappmon processes and ends this program; any error along the way is skipped so
    ''' the exit always happens.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        On Error Resume Next
        systray.Visible = False
        Dim p As Process
        ' The watchdog goes first, or it would start this program again.
        Dim appmons() As Process = AppProcesses.Running(Application.StartupPath, "crdappmon.exe")
        For Each p In appmons
            p.Kill()
        Next
        End
    End Sub
    ''' <summary>
    ''' Reads a value straight from the Windows registry. If the subkey is missing, it exits without
    ''' assigning a result, so it returns Nothing; on error it returns Value unchanged.
    ''' </summary>
    Private Function ReadRegistry(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String, ByVal ValueName As String, ByRef Value As Object) As Object
        Try
            Dim r As RegistryKey = ParentKey.OpenSubKey(SubKey, True)
            If r Is Nothing Then Exit Function
            Value = r.GetValue(ValueName)
            Return Value
        Catch ex As Exception
            Return Value
        End Try
    End Function
    ''' <summary>
    ''' All named settings go through clsSettingsManager against gConfigFile, not the registry,
    ''' despite the name.
    ''' </summary>
    Public Function ReadRegistry(ByVal settingName As String, ByVal defaultValue As Object, Optional ByVal decryptValue As Boolean = False) As Object
        Return clsSettingsManager.Appconfig.GetSettingValue(settingName, defaultValue, gConfigFile, decryptValue)
    End Function
    Public Function SaveRegistry(ByVal settingName As String, ByVal settingValue As Object, Optional ByVal encryptValue As Boolean = False) As Boolean
        Return clsSettingsManager.Appconfig.SaveSettingValue(settingName, settingValue, gConfigFile, encryptValue)
    End Function
    Public Function _DeleteRegistry(ByVal settingName As String) As Boolean
        Return clsSettingsManager.Appconfig.DeleteSetting(settingName, gConfigFile)
    End Function
    ''' <summary>
    ''' Creates the subkey when it does not exist and stores Nothing as an empty string; returns
    ''' False on any failure.
    ''' </summary>
    Public Function SaveRegistry(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String, ByVal ValueName As String, ByRef Value As Object) As Boolean
        If Value Is Nothing Then Value = ""
        Dim r As RegistryKey
        Dim e As Object = Value
        Try
            r = ParentKey.OpenSubKey(SubKey, True)
            If r Is Nothing Then
                r = ParentKey
                r = r.CreateSubKey(SubKey)
            End If
            r.SetValue(ValueName, Value)
            r.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ends every process named drwtsn32 or drwatson; errors while walking the process list are
    ''' ignored.
    ''' </summary>
    Public Sub Kill_Bill()
        'Dr. Watson produces a dialog box that won't dismiss without
        'user intervention.
        Dim p As New Process

        Try
            Dim oProcess As Process
            For Each oProcess In Process.GetProcesses
                If oProcess.ProcessName = "drwtsn32" Then
                    oProcess.Kill()
                ElseIf oProcess.ProcessName = "drwatson" Then
                    oProcess.Kill()
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub tmKiller_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmKiller.Elapsed
        ' Fires every 7200000 ms (two hours). It kills a running engine, starts a new copy of this
        ' executable, and ends. The new copy waits five seconds in Load before taking the
        ' single-instance mutex.
        On Error Resume Next

        'Prevent memory leaks by restarting service
        If sProc.HasExited = False Then
            sProc.Kill()
        End If

        Dim sEXE As String = Application.ExecutablePath
        Dim p As New Process
        p.StartInfo.FileName = sEXE
        systray.Visible = False
        p.Start()
        End
    End Sub
    ''' <summary>
    ''' Compacts crdlive.dat through a copy: the original is first copied to crdlive.bak, then
    ''' temp.tmp is compacted into temp1.tmp, which replaces crdlive.dat. Any exception stops the
    ''' steps silently.
    ''' </summary>
    Public Sub _CompactSystem()
        Dim ProviderString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
        Dim path As String
        Dim subkey As String = "Software\SelreTor\BRILETEC"

        path = Application.StartupPath()
        If Not path.EndsWith("\") Then
            path &= "\"
        End If
        Dim sType As String = ReadRegistry("BRILETECService", "NONE")

        Try
            Dim je As New JRO.JetEngine

            ' Leftover files are removed first, because File.Copy without overwrite and
            ' CompactDatabase both fail when the target file already exists.
            If System.IO.File.Exists(path & "crdlive.bak") = True Then
                System.IO.File.Delete(path & "crdlive.bak")
            End If
            If System.IO.File.Exists(path & "temp.tmp") = True Then
                System.IO.File.Delete(path & "temp.tmp")
            End If
            If System.IO.File.Exists(path & "temp1.tmp") = True Then
                System.IO.File.Delete(path & "temp1.tmp")
            End If
            System.IO.File.Copy(path & "crdlive.dat", path & "crdlive.bak")
            System.IO.File.Copy(path & "crdlive.dat", path & "temp.tmp")
            je.CompactDatabase(ProviderString & path & "temp.tmp", ProviderString & path & "temp1.tmp")
            System.IO.File.Delete(path & "temp.tmp")
            System.IO.File.Delete(path & "crdlive.dat")
            System.IO.File.Move(path & "temp1.tmp", path & "crdlive.dat")

        Catch ex As Exception
            If System.IO.File.Exists(path & "crdlive.dat") = False AndAlso System.IO.File.Exists(path & "crdlive.bak") Then System.IO.File.Copy(path & "crdlive.bak", path & "crdlive.dat")
        End Try


    End Sub

    Private Sub mnuPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPause.Click
        ' The menu text itself holds the paused state. Only polling stops; tmKiller and tmOthers
        ' keep running.
        If mnuPause.Text = "Pause" Then
            Timer1.Enabled = False
            mnuPause.Text = "Resume"
        Else
            Timer1.Enabled = True
            mnuPause.Text = "Pause"
        End If
    End Sub

    Private Sub systray_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles systray.MouseClick
        If e.Button = MouseButtons.Left Then
            Dim s As String
            ' Poll drops to zero only while a poll is in progress, so the balloon then shows
            ' "Polling..." instead of stale figures.
            If Poll > 0 Then
                s = "Last Polled: " & lastPoll & vbCrLf
                s &= "Last Result: " & lastResult & " schedules found." & vbCrLf
                s &= "Time to next poll: " & Poll & " seconds"
            Else
                s = "Polling..."
            End If
            systray.ShowBalloonTip(2000, "BRILETEC", s, ToolTipIcon.Info)
        End If
    End Sub

    Private Sub systray_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles systray.MouseDoubleClick
        MenuItem1_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Produces "yyyy-MM-dd HH:mm:ss". This fixed-width, largest-unit-first form lets
    ''' schedulesToRun compare times as strings.
    ''' </summary>
    Public Function ConDateTime(ByVal iDate As Date) As String
        Return ConDate(iDate) & " " & ConTime(iDate)
    End Function
    Public Function ConTime(ByVal iTime As Date) As String
        Return iTime.ToString("HH:mm:ss")
    End Function
    Public Function ConDate(ByVal iDate As Date) As String
        On Error Resume Next
        ConDate = iDate.ToString("yyyy-MM-dd")
    End Function

    ''' <summary>
    ''' Returns how many schedules are due plus how many events are active. Any failure returns 1,
    ''' so an unreadable database still counts as due and the engine is restarted.
    ''' </summary>
    Private Function schedulesToRun() As Integer
        Dim oRs As ADODB.Recordset = Nothing
        Dim oCn As ADODB.Connection = Nothing
        Try
            oRs = New ADODB.Recordset
            oCn = New ADODB.Connection
            Dim ConString As String = ""
            Dim ConType As String

            Dim jobCount As Integer = 0
            ConType = ReadRegistry("ConType", "DAT")
            ' "DAT" uses the local crdlive.dat file. Any other type uses the stored connection
            ' string, falling back to the local file when that string is empty.
            If ConType = "DAT" Then
                ConString = Application.StartupPath & "\crdlive.dat"
                ConString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ConString & ";Persist Security Info=False"
            Else
                'We will base the ConString on the username and server of the BRILETEC connection database on the same subkey...
                ConString = ReadRegistry("ConString", "")
                If ConString.Length = 0 Then
                    ConString = Application.StartupPath & "\crdlive.dat"
                    ConString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & ConString & ";Persist Security Info=False"
                End If
            End If
            oCn.Open(ConString)
            Dim sSQL As String
            ' [d] and [cd] are placeholders filled per dialect. The file database needs the
            ' interval quoted with Now(); a server uses a bare d with GetDate(). The filter keeps
            ' active, recurring schedules whose EndDate is today or later.
            sSQL = "SELECT * FROM ScheduleAttr WHERE Status = 1 AND Frequency <> 'None' AND DATEDIFF ([d], EndDate,[cd]) <= 0"

            If ConType = "DAT" Then
                sSQL = sSQL.Replace("[d]", "'d'").Replace("[cd]", "Now()")
            Else
                sSQL = sSQL.Replace("[d]", "d").Replace("[cd]", "GetDate()")
            End If
            Dim universalTime As Boolean = False
            Try
                universalTime = Convert.ToBoolean(Convert.ToInt32(ReadRegistry("UniversalTime", False)))
            Catch ex As Exception
                universalTime = False
            End Try
            oRs.Open(sSQL, oCn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            While oRs.EOF = False
                Dim dtNextrun As Date = oRs.Fields("nextrun").Value
                Dim dtNow As Date = Now
                ' Both times are converted to UTC together, so the comparison stays consistent.
                If universalTime Then
                    dtNextrun = dtNextrun.ToUniversalTime
                    dtNow = Now.ToUniversalTime
                End If
                ' Compares formatted strings rather than Date values. For example, "2020-01-05
                ' 09:00:00" <= "2020-01-05 09:30:00" holds because the characters order the same
                ' way as the times.
                If ConDateTime(dtNextrun) <= ConDateTime(dtNow) Then
                    jobCount += 1
                End If
                oRs.MoveNext()
            End While
            oRs.Close()
            'end of Sched run...now checking events run
            sSQL = "SELECT * FROM EventAttr6 WHERE Status = 1"
            oRs.Open(sSQL, oCn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            ' Every active event adds to the count with no time check, so any active event
            ' restarts the engine whenever it has exited. The static cursor makes RecordCount
            ' available.
            jobCount += oRs.RecordCount
            oRs.Close()

            oCn.Close()

            oRs = Nothing
            oCn = Nothing


            Return jobCount
        Catch ex As Exception
            Try
                If oRs IsNot Nothing AndAlso oRs.State <> ADODB.ObjectStateEnum.adStateClosed Then oRs.Close()
            Catch
            End Try
            Try
                If oCn IsNot Nothing AndAlso oCn.State <> ADODB.ObjectStateEnum.adStateClosed Then oCn.Close()
            Catch
            End Try
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' Fires every 1800000 ms (30 minutes) and launches a separate briletec.exe run with the "!xo"
    ''' argument; start failures are ignored.
    ''' </summary>
    Private Sub tmOthers_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmOthers.Elapsed
        Try
            Dim p As New Process
            Dim AppPath As String = Application.StartupPath & IO.Path.DirectorySeparatorChar & "briletec.exe"
            p.StartInfo.FileName = AppPath
            p.StartInfo.Arguments = "!xo"
            p.Start()
        Catch
        End Try
    End Sub

    Public Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String, Optional ByRef ErrInfo As String = "", Optional ByVal Append As Boolean = False, Optional ByVal addCR As Boolean = True) As Boolean
        Dim bAns As Boolean = False
        Dim objWriter As System.IO.StreamWriter = Nothing
        Try
            ' A line break is prepended only when addCR is set and the text does not already start
            ' with one.
            If Not strData.StartsWith(vbCrLf) And Not strData.StartsWith(Environment.NewLine) And addCR Then
                strData = vbCrLf & strData
            End If
            ' Append False replaces the file contents; True adds to the end.
            objWriter = New System.IO.StreamWriter(FullPath, Append)
            objWriter.Write(strData)
            objWriter.Close()
            bAns = True
        Catch Ex As Exception
            ErrInfo = Ex.Message
            bAns = False
        Finally
            If objWriter IsNot Nothing Then objWriter.Close()
        End Try
        Return bAns
    End Function

End Class
