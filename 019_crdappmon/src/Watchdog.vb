''' <summary>
''' crdappmon.exe, the background-app scheduler's watchdog ("Monitors BRILETEC scheduler"). The
''' editor, crdapp.exe and nineorten start it beside crdapp.exe, and whoever stops that scheduler
''' (the editor's options, crdapp's Exit, Setup) kills it first. While it runs it keeps crdapp.exe,
''' from its own folder, running: every CheckEvery it looks, and starts crdapp.exe when none runs.
''' </summary>
Public Module Watchdog
    ''' <summary>
    ''' Time between two looks. The first look comes one period after the start, so a crdapp.exe
    ''' started at the same moment (the editor starts both, so does the logon) is running by then.
    ''' </summary>
    Private ReadOnly CheckEvery As TimeSpan = TimeSpan.FromSeconds(10)

    Public Sub Main()
        Dim folder As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)

        ' One watchdog to a folder: crdapp.exe starts one unless it sees one, and so do the editor
        ' and nineorten, so a later copy leaves the work to the one already there.
        If AnOlderWatchdogRuns(folder) Then Return

        Do
            Threading.Thread.Sleep(CheckEvery)
            KeepSchedulerRunning(folder)
        Loop
    End Sub

    ''' <summary>
    ''' Starts crdapp.exe from the folder when no crdapp.exe of that folder runs. A failed start
    ''' (a file being replaced, say) is tried again at the next look.
    ''' </summary>
    Private Sub KeepSchedulerRunning(ByVal folder As String)
        If AppProcesses.Running(folder, "crdapp.exe").Length > 0 Then Return
        Try
            Process.Start(folder & Path.DirectorySeparatorChar & "crdapp.exe")
        Catch
        End Try
    End Sub

    Private Function AnOlderWatchdogRuns(ByVal folder As String) As Boolean
        Dim self As Process = Process.GetCurrentProcess()
        For Each other As Process In AppProcesses.Running(folder, "crdappmon.exe")
            If other.Id = self.Id Then Continue For
            Try
                ' Two started at the same moment: the lower process ID stays.
                If other.StartTime < self.StartTime OrElse (other.StartTime = self.StartTime AndAlso other.Id < self.Id) Then Return True
            Catch
                ' It ended while being looked at.
            End Try
        Next
        Return False
    End Function
End Module
