Imports System.Diagnostics
Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' Finds the running copies of one of the install folder's programs. On Windows that is
''' Process.GetProcessesByName, as the scheduler's programs have always looked. Under Mono every
''' managed program's process is named after the runtime ("mono-sgen"), so there the program is
''' found by its path on the process's command line (/proc/ID/cmdline, a relative path taken from
''' the process's working folder), and only a copy of this folder's program counts.
''' Shared by crdappmon.exe (019) and crdapp.exe (010).
''' </summary>
Public Module AppProcesses
    Public Function Running(ByVal folder As String, ByVal exeName As String) As Process()
        If Environment.OSVersion.Platform = PlatformID.Win32NT OrElse Not Directory.Exists("/proc") Then
            Return Process.GetProcessesByName(Path.GetFileNameWithoutExtension(exeName))
        End If

        Dim target As String = Path.GetFullPath(Path.Combine(folder, exeName))
        Dim found As New List(Of Process)
        For Each procDir As String In Directory.GetDirectories("/proc")
            Dim pid As Integer
            If Not Integer.TryParse(Path.GetFileName(procDir), pid) Then Continue For
            Try
                If RunsProgram(procDir, exeName, target) Then found.Add(Process.GetProcessById(pid))
            Catch
                ' It ended, or it is not ours to read.
            End Try
        Next
        Return found.ToArray()
    End Function

    Private Function RunsProgram(ByVal procDir As String, ByVal exeName As String, ByVal target As String) As Boolean
        ' The program is the first argument after the runtime ("mono-sgen /…/crdapp.exe", "mono
        ' --debug crdapp.exe") or the script's interpreter, past its options; a program named
        ' further on ("xvfb-run -a mono crdapp.exe", "timeout 5 mono …") only starts it.
        Dim args() As String = File.ReadAllText(procDir & "/cmdline").Split(ChrW(0))
        Dim i As Integer = 1
        While i < args.Length AndAlso args(i).StartsWith("-")
            i += 1
        End While
        If i >= args.Length Then Return False
        ' A path joined with "\" ("/…/bin/\crdapp.exe") is the same file under MONO_IOMAP.
        Dim a As String = args(i).Replace("\"c, "/"c)
        If Not a.EndsWith("/" & exeName, StringComparison.OrdinalIgnoreCase) AndAlso Not String.Equals(a, exeName, StringComparison.OrdinalIgnoreCase) Then Return False
        If Not Path.IsPathRooted(a) Then
            Dim cwd As String = ReadLink(procDir & "/cwd")
            If cwd Is Nothing Then Return False
            a = Path.Combine(cwd, a)
        End If
        Return String.Equals(Path.GetFullPath(a), target, StringComparison.OrdinalIgnoreCase)
    End Function

    <DllImport("libc", EntryPoint:="readlink", SetLastError:=True)>
    Private Function NativeReadLink(ByVal path As String, ByVal buffer As Byte(), ByVal size As IntPtr) As IntPtr
    End Function

    Private Function ReadLink(ByVal path As String) As String
        Dim buffer(4095) As Byte
        Dim n As Integer = NativeReadLink(path, buffer, New IntPtr(buffer.Length)).ToInt32()
        If n <= 0 Then Return Nothing
        Return Text.Encoding.UTF8.GetString(buffer, 0, n)
    End Function
End Module
