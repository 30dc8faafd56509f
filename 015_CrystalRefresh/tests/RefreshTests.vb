Imports System.IO
Imports System.Reflection
Imports System.Reflection.Emit
Imports Xunit

Public Class RefreshTests
    ' On an install with the background-app scheduler, crdapp.exe and the editor running: crfr stops
    ' both, puts the Crystal 11 build, interop11.dll (briletec.exe's version Comments end in "/110"),
    ' in briletec.exe's place, and starts both again, the editor up to the licence step (its loader's
    ' last message before it; link.exe is not here).
    <Fact>
    Public Sub SwapsBriletecForTheInteropOfItsCrystalVersionAndRestartsWhatRan()
        Dim folder As String = InstallFolder.Fresh(AppDomain.CurrentDomain.BaseDirectory)
        Dim engine As String = Path.Combine(folder, "briletec.exe")
        File.AppendAllText(engine, "older build")
        File.WriteAllText(Path.Combine(folder, "crdlive.config"), "<settings><setting name=""XML Trans""><value>1</value></setting>" &
                          "<setting name=""BRILETECService""><value>WindowsApp</value></setting></settings>")
        Dim display As String = Nothing
        Dim xvfb As Process = InstallFolder.StartDisplay(display)
        Try
            Dim crdapp As Process = InstallFolder.Start(folder, "crdapp.exe", display)
            Dim editor As Process = InstallFolder.Start(folder, "briletec.exe", display)
            Assert.True(InstallFolder.Shown(display, "Building  application UX"))
            ' The watchdog that crdapp.exe starts would start crdapp.exe again by itself; stopped, so
            ' that the crdapp.exe running afterwards is crfr's.
            Assert.True(InstallFolder.WaitFor(Path.Combine(folder, "bgservice.info"), 30))
            InstallFolder.StopProgram(folder, "crdappmon.exe")

            Dim crfr As Process = InstallFolder.Start(folder, "crfr.exe", display)
            Assert.True(crfr.WaitForExit(60000))
            Assert.True(crdapp.HasExited And editor.HasExited)
            Assert.Equal(File.ReadAllBytes(Path.Combine(folder, "interop11.dll")), File.ReadAllBytes(engine))
            Assert.True(InstallFolder.Shown(display, "Building  application UX"))
            Assert.Contains(AppProcesses.Running(folder, "crdapp.exe"), Function(p) p.Id <> crdapp.Id)
        Finally
            InstallFolder.Remove(folder, xvfb)
        End Try
    End Sub

    ' A briletec.exe whose version Comments name a Crystal version with no build (here "/120"): crfr
    ' reports it and leaves briletec.exe as it was.
    <Fact>
    Public Sub LeavesBriletecInPlaceForACrystalVersionWithoutABuild()
        Dim folder As String = InstallFolder.Fresh(AppDomain.CurrentDomain.BaseDirectory)
        Dim engine As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("briletec"), AssemblyBuilderAccess.Save, folder)
        engine.SetCustomAttribute(New CustomAttributeBuilder(GetType(AssemblyDescriptionAttribute).GetConstructor({GetType(String)}), {"Crystal/120"}))
        engine.DefineDynamicModule("briletec", "briletec.exe")
        engine.DefineVersionInfoResource()
        engine.Save("briletec.exe")
        Dim built As Byte() = File.ReadAllBytes(Path.Combine(folder, "briletec.exe"))
        Dim display As String = Nothing
        Dim xvfb As Process = InstallFolder.StartDisplay(display)
        Try
            Dim crfr As Process = InstallFolder.Start(folder, "crfr.exe", display)
            Assert.True(InstallFolder.PressReturnOn(display, "BRILETEC Refresh"))
            Assert.True(crfr.WaitForExit(60000))
            Assert.Equal(built, File.ReadAllBytes(Path.Combine(folder, "briletec.exe")))
        Finally
            InstallFolder.Remove(folder, xvfb)
        End Try
    End Sub
End Class
