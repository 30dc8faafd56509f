Imports System.IO

''' <summary>
''' For tests that run the programs as a user would: a fresh install folder copied from the repo's
''' bin/ (which the solution's build fills) to a lower-case temporary path, a display of the test's
''' own for their windows, and xdotool to answer their message boxes there. Shared by the tests of
''' 003, 006, 010, 015 and 016, and 007's: its first run stops what it started with StopPrograms, its
''' backup runs in a fresh install.
''' </summary>
Public Module InstallFolder
    ''' <summary>A copy of bin/ as built, its folders empty, without a system database, debug files or logs.</summary>
    Public Function Fresh(ByVal testDir As String) As String
        Dim bin As String = Path.GetFullPath(Path.Combine(testDir, "..", "..", "..", "..", "bin"))
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "install" & Guid.NewGuid().ToString("N"))).FullName
        For Each f As String In Directory.GetFiles(bin)
            Dim name As String = Path.GetFileName(f)
            If name = "crdlive.dat" OrElse name.EndsWith(".pdb") OrElse name.EndsWith(".info") OrElse name.EndsWith(".log") Then Continue For
            File.Copy(f, Path.Combine(folder, name))
        Next
        For Each d As String In Directory.GetDirectories(bin)
            Directory.CreateDirectory(Path.Combine(folder, Path.GetFileName(d)))
        Next
        Return folder
    End Function

    ''' <summary>An Xvfb display that the test alone uses; display gets its name (":N").</summary>
    Public Function StartDisplay(ByRef display As String) As Process
        Dim xvfb As Process = Process.Start(New ProcessStartInfo("Xvfb", "-displayfd 1 -nolisten tcp -noreset") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        display = ":" & xvfb.StandardOutput.ReadLine().Trim()
        Return xvfb
    End Function

    ''' <summary>Starts folder's program under Mono on the display, as the README's start commands do.</summary>
    Public Function Start(ByVal folder As String, ByVal exe As String, ByVal display As String) As Process
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(folder, exe) & """") With {.UseShellExecute = False, .WorkingDirectory = folder}
        psi.EnvironmentVariables("DISPLAY") = display
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Return Process.Start(psi)
    End Function

    ''' <summary>Waits up to a minute for a window of that name on the display.</summary>
    Public Function Shown(ByVal display As String, ByVal windowName As String) As Boolean
        Return Xdotool(display, "search --sync --name """ & windowName & """", 60000)
    End Function

    ''' <summary>Once the window is shown, presses Return, as on its focused default button.</summary>
    Public Function PressReturnOn(ByVal display As String, ByVal windowName As String) As Boolean
        If Not Shown(display, windowName) Then Return False
        Threading.Thread.Sleep(500)
        Return Xdotool(display, "key Return", 10000)
    End Function

    Public Function Xdotool(ByVal display As String, ByVal args As String, ByVal timeout As Integer) As Boolean
        Dim psi As New ProcessStartInfo("xdotool", args) With {.UseShellExecute = False, .RedirectStandardOutput = True}
        psi.EnvironmentVariables("DISPLAY") = display
        Using p As Process = Process.Start(psi)
            If Not p.WaitForExit(timeout) Then
                p.Kill()
                Return False
            End If
            Return p.ExitCode = 0
        End Using
    End Function

    ''' <summary>Waits up to the seconds given for the file to exist; tells whether it does.</summary>
    Public Function WaitFor(ByVal file As String, ByVal seconds As Integer) As Boolean
        For i As Integer = 1 To seconds * 10
            If IO.File.Exists(file) Then Return True
            Threading.Thread.Sleep(100)
        Next
        Return IO.File.Exists(file)
    End Function

    ''' <summary>The ID of the process that started p.</summary>
    Public Function ParentOf(ByVal p As Process) As Integer
        Return CInt(File.ReadAllText("/proc/" & p.Id & "/stat").Split(")"c).Last().Trim().Split(" "c)(1))
    End Function

    ''' <summary>
    ''' Ends, by process ID, what runs from the folder: the watchdog first (it would start
    ''' crdapp.exe again), then the other programs.
    ''' </summary>
    Public Sub StopPrograms(ByVal folder As String)
        For Each exe As String In {"crdappmon.exe", "crdapp.exe", "briletec.exe", "nineorten.exe", "ServiceMonitor.exe"}
            StopProgram(folder, exe)
        Next
    End Sub

    ''' <summary>Ends, by process ID, the copies of one program that run from the folder.</summary>
    Public Sub StopProgram(ByVal folder As String, ByVal exe As String)
        For Each p As Process In AppProcesses.Running(folder, exe)
            Try
                p.Kill()
                p.WaitForExit(5000)
            Catch
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Stops the folder's programs, then the display, and removes the folder (with rm: a name
    ''' holding "\" can't be reached through MONO_IOMAP).
    ''' </summary>
    Public Sub Remove(ByVal folder As String, ByVal xvfb As Process)
        StopPrograms(folder)
        If xvfb IsNot Nothing Then xvfb.Kill()
        Process.Start("rm", "-rf """ & folder & """").WaitForExit()
    End Sub
End Module
