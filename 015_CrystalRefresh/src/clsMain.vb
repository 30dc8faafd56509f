Imports Microsoft.Win32
Imports System.IO
Imports System.ServiceProcess
Imports CrystalRefresh.clsSettingsManager
Imports System.Security
Imports System.Security.Cryptography


Public Class clsMain
    Dim sKey As String = "Software\SelreTor\BRILETEC"
    ''' <summary>
    ''' Settings file read by the first _ReadRegistry overload; it sits beside the executable, so
    ''' the folder the tool runs from decides which settings apply.
    ''' </summary>
    Dim gConfigFile As String = Application.StartupPath & "\crdlive.config"


    Public Sub New()

    End Sub

    ''' <summary>
    ''' GetCommandLineArgs includes the executable path, so a length of 1 means no arguments were
    ''' passed and the progress window is shown; any argument runs without it.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Dim briletecStart As New clsMain
        If Environment.GetCommandLineArgs().Length = 1 Then
            briletecStart._Action(True)
        Else
            briletecStart._Action(False)
        End If
    End Sub

    'Purpose: To eliminate BRILETEC lock on Interop file.
    Public Sub _Action(ByVal Progress As Boolean)
        Dim isRunning, serviceRunning As Boolean
        Dim keyData As String
        Dim fvi As FileVersionInfo
        Dim myForm As Form1
        Try
            myForm = New Form1

            myForm.ProgressShow = Progress

            myForm._ShowProgress("Stopping the BRILETEC scheduler...")


            'Determine if running under Service or application mode
            keyData = _ReadRegistry("BRILETECService", "NONE", gConfigFile)
            ' BRILETECService defaults to NONE when absent; any value other than windowsapp or
            ' windowsnt, in any case, stops no scheduler and so restarts none.
            Select Case keyData.ToLower
                Case "windowsapp"
                    For Each proc As Process In AppProcesses.Running(Application.StartupPath, "crdapp.exe")
                        serviceRunning = True
                        proc.Kill()
                    Next
                Case "windowsnt"
                    ' BRILETEC Monitor is stopped before BRILETEC and is started after it below.
                    Dim scService As New ServiceController("BRILETEC Monitor")
                    If scService.Status <> ServiceControllerStatus.Stopped Then
                        serviceRunning = True
                        scService.Stop()
                        scService.WaitForStatus(ServiceControllerStatus.Stopped)
                    End If
                    scService = New ServiceController("BRILETEC")
                    If scService.Status <> ServiceControllerStatus.Stopped Then
                        serviceRunning = True
                        scService.Stop()
                        scService.WaitForStatus(ServiceControllerStatus.Stopped)
                    End If

            End Select

            'Perform regular refresh behavior
            myForm._ShowProgress("Stopping BRILETEC...")
            ' isRunning is True only if at least one briletec process was killed, and only then is
            ' briletec.exe relaunched at the end.
            For Each proc As Process In AppProcesses.Running(Application.StartupPath, "briletec.exe")
                isRunning = True
                proc.Kill()
            Next

            myForm._ShowProgress("Validating Crystal version...")

            Dim sPath As String = Application.StartupPath
            Dim sInteropName As String
            Dim sInteropDLL As String
            If Not sPath.EndsWith(IO.Path.DirectorySeparatorChar) Then
                sPath &= IO.Path.DirectorySeparatorChar
            End If

            ' CRAXVersion is the text after the first slash in the Comments field of briletec.exe's
            ' version resource: Comments "x/90" gives "90". Without a slash, index 1 throws and
            ' the error box appears before any file is changed.
            fvi = FileVersionInfo.GetVersionInfo(sPath & "briletec.exe")
            sInteropName = fvi.Comments
            Dim delimstr(0) As Char
            delimstr(0) = "/"
            Dim CRAXVersion As String = sInteropName.Split(delimstr)(1)

            fvi = Nothing

            myForm._ShowProgress("Cleaning Interop files...")

            ' For example "100" selects interop10.dll. Any other value stops the refresh before
            ' any file is changed.
            Select Case CRAXVersion
                Case "85"
                    sInteropName = "interop.CRAXDRT85.dll"
                    sInteropDLL = "interop85.dll"
                Case "90"
                    sInteropName = "interop.CRAXDRT90.dll"
                    sInteropDLL = "interop90.dll"
                Case "100"
                    sInteropName = "interop.CRAXDRT10.dll"
                    sInteropDLL = "interop10.dll"
                Case "110"
                    sInteropName = "interop.CRAXDRT11.dll"
                    sInteropDLL = "interop11.dll"
                Case Else
                    Throw New InvalidOperationException("Unsupported Crystal version: " & CRAXVersion)
            End Select

            ' Kill returns without waiting for exit, so this pause gives it time to release
            ' briletec.exe before it is deleted.
            System.Threading.Thread.Sleep(5000)

            File.Delete(sPath & "briletec.exe")

            myForm._ShowProgress("Refreshing Interop files...")
            ' The version-specific copy stays in place; briletec.exe is replaced by a duplicate of it.
            File.Copy(sPath & sInteropDLL, sPath & "briletec.exe", True)

            If serviceRunning Then
                myForm._ShowProgress("Restarting BRILETEC scheduler...")

                Select Case keyData.ToLower
                    Case "windowsapp"
                        Process.Start(sPath & "crdapp.exe")
                    Case "windowsnt"
                        Dim scService As New ServiceController("BRILETEC")
                        If scService.Status = ServiceControllerStatus.Stopped Then
                            scService.Start()
                        End If
                        scService = New ServiceController("BRILETEC Monitor")
                        If scService.Status = ServiceControllerStatus.Stopped Then
                            scService.Start()
                        End If

                End Select
            End If

            If isRunning Then
                myForm._ShowProgress("Restarting BRILETEC...")
                Process.Start(sPath & "briletec.exe")
            End If

        Catch ex As Exception
            ' The full exception text is shown; Finally then exits whether or not an error
            ' occurred.
            MessageBox.Show(ex.ToString, "BRILETEC Refresh", MessageBoxButtons.OK, _
               MessageBoxIcon.Error)

        Finally
            Application.Exit()
        End Try
        Application.Exit()

    End Sub

    'Overloaded methods for reading values from registry
    Function _ReadRegistry(ByVal SettingName As String, ByVal DefaultValue As Object, ByVal ConfigFile As String) As Object
        ' Reads the XML settings file, not the registry, through the shared clsSettingsManager
        ' with decryption off.
        Return clsSettingsManager.Appconfig.GetSettingValue(SettingName, DefaultValue, ConfigFile, False)
    End Function

    ''' <summary>
    ''' Returns the value, or the caller's original Value when the subkey or value is missing or
    ''' opening fails; the key is opened read-only.
    ''' Value is ByRef and is overwritten with the read result, even Nothing.
    ''' </summary>
    Function _ReadRegistry(ByVal ParentKey As RegistryKey, ByVal SubKey As String, ByVal ValueName As String, ByRef Value As Object) As Object
        Dim defaultValue As Object = Value
        Dim currKey As RegistryKey

        Try
            currKey = ParentKey.OpenSubKey(SubKey, False)

            If currKey Is Nothing Then
                Return defaultValue
            Else
                Value = currKey.GetValue(ValueName)
                currKey.Close()

                If Value Is Nothing Then
                    Return defaultValue
                Else
                    Return Value
                End If
            End If
        Catch ex As Exception
            Return defaultValue
        End Try
    End Function

End Class
