Imports System.IO
Imports Xunit

Public Class WatchdogTests
    ''' <summary>
    ''' crdappmon.exe in an install folder beside a stand-in crdapp.exe that notes each start with
    ''' its process ID and stays running: the watchdog starts it when none runs, again when it has
    ''' ended, and a second watchdog of the folder leaves the work to the first.
    ''' </summary>
    <Fact>
    Public Sub KeepsTheSchedulerBesideItRunning()
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "crdappmon" & Guid.NewGuid().ToString("N"))).FullName
        File.Copy(GetType(crdappmon.Watchdog).Assembly.Location, Path.Combine(folder, "crdappmon.exe"))
        Dim started As String = Path.Combine(folder, "started.txt")
        Dim app As String = Path.Combine(folder, "crdapp.exe")
        File.WriteAllText(app, "#!/bin/sh" & vbLf & "echo $$ >> """ & started & """" & vbLf & "while true; do sleep 1; done" & vbLf)
        Process.Start("chmod", "+x """ & app & """").WaitForExit()
        Dim starts = Function() If(File.Exists(started), File.ReadAllLines(started), New String() {})
        Dim waitForStarts = Sub(n As Integer)
                                For i As Integer = 1 To 300
                                    If starts().Length >= n Then Exit For
                                    Threading.Thread.Sleep(100)
                                Next
                            End Sub

        Dim watchdog As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(folder, "crdappmon.exe") & """") With {.UseShellExecute = False})
        Dim second As Process = Nothing
        Try
            waitForStarts(1)
            Assert.Single(starts())
            Process.GetProcessById(CInt(starts()(0))).Kill()
            waitForStarts(2)
            Assert.Equal(2, starts().Length)

            second = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(folder, "crdappmon.exe") & """") With {.UseShellExecute = False})
            Assert.True(second.WaitForExit(10000))
            Assert.False(watchdog.HasExited)
        Finally
            watchdog.Kill()
            If second IsNot Nothing AndAlso Not second.HasExited Then second.Kill()
            For Each pid As String In starts()
                Try
                    Process.GetProcessById(CInt(pid)).Kill()
                Catch
                End Try
            Next
            Directory.Delete(folder, True)
        End Try
    End Sub
End Class
