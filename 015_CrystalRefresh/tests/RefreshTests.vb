Imports System.IO
Imports Xunit

Public Class RefreshTests
    Private Shared Function RunRefresh(dir As String) As Integer
        Dim exe = Path.Combine(dir, "crfr.exe")
        File.Copy(GetType(CrystalRefresh.clsMain).Assembly.Location, exe)
        ' Any argument runs the swap without the progress window.
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ quiet") With {.UseShellExecute = False}
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p = Process.Start(psi)
            Assert.True(p.WaitForExit(60000))
            Return p.ExitCode
        End Using
    End Function

    ' briletec.exe says in its version Comments which Crystal build it is ("…/110"), and the
    ' swap puts the matching interop11.dll in its place.
    <Fact>
    Public Sub SwapsBriletecForTheInteropOfItsCrystalVersion()
        Dim dir = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "crfr" & Guid.NewGuid().ToString("N"))).FullName
        File.Copy(GetType(RefreshTests).Assembly.Location, Path.Combine(dir, "briletec.exe"))
        File.WriteAllText(Path.Combine(dir, "interop11.dll"), "build for Crystal 11")
        File.WriteAllText(Path.Combine(dir, "interop10.dll"), "build for Crystal 10")

        Assert.Equal(0, RunRefresh(dir))

        Assert.Equal("build for Crystal 11", File.ReadAllText(Path.Combine(dir, "briletec.exe")))
        Assert.True(File.Exists(Path.Combine(dir, "interop11.dll")))
        Directory.Delete(dir, True)
    End Sub
End Class
