Imports IWshRuntimeLibrary

''' <summary>
''' Switches the scheduler between two run modes, a Windows service ("WindowsNT") and a background
''' startup application ("WindowsApp"). It records the active mode under the "BRILETECService" setting,
''' which StartScheduler, StopScheduler and MigrateBAS read back.
''' </summary>
Public Class clsServiceController

    ''' <summary>
    ''' Used only by InstallNTScheduler, to check the credentials before anything is changed.
    ''' </summary>
    Private oSec As New clsMarsSecurity
    Private Shared oUI As New clsMarsUI
    ''' <summary>
    ''' Double-quote character, wrapped around paths so that a folder containing spaces stays one
    ''' argument to installUtil.exe and one command in Run values.
    ''' </summary>
    Private Shared sChar As Char = Chr(34)
    ''' <summary>
    ''' Machine-wide hive; the service-mode Run values (CRDSVC, GALSAZO) live here, while the
    ''' background-mode values go under the current user.
    ''' </summary>
    Private Shared oReg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine

    Public Shared itemGlobal As New clsServiceController

    ''' <summary>
    ''' Tears down service mode under both the older "GALSAZO" names and the current "BRILETEC" names, so it
    ''' can run on any install whichever of them is present.
    ''' </summary>
    Public Shared Sub RemoveNTService()
        ' Every failure from here on is skipped and the next step still runs: a service that
        ' doesn't exist makes its Status read fail, and a missing executable makes Start fail,
        ' without ending the cleanup.
        On Error Resume Next
        Dim oInstall As Process = New Process
        ' Each pair of services is stopped before installUtil /u runs on its executables, and
        ' every run is waited for before the next starts.
        Dim oService As New ServiceProcess.ServiceController("BRILETEC")
        Dim oMonitor As New ServiceProcess.ServiceController("BRILETEC Monitor")

        'stop the service
        If oService.Status = ServiceProcess.ServiceControllerStatus.Running Then
            oService.Stop()
        End If

        'stop the service monitor
        If oMonitor.Status = ServiceProcess.ServiceControllerStatus.Running Then
            oMonitor.Stop()
        End If

        'remove the service
        With oInstall
            ' The same Process object is reused; each Start after WaitForExit launches a fresh
            ' installUtil run with the new StartInfo.
            With .StartInfo
                ' sAppPath is joined with no separator, so it must end in a backslash for these
                ' paths to resolve.
                .FileName = sAppPath & "installUtil.exe"
                .Arguments = sChar & sAppPath & "crdsvc.exe" & sChar & " /u"
                .WindowStyle = ProcessWindowStyle.Hidden
            End With
            .Start()
            .WaitForExit()
        End With

        'uninstall the monitor
        With oInstall
            With .StartInfo
                .FileName = sAppPath & "installUtil.exe"
                .Arguments = sChar & sAppPath & "crdsvcmonitor.exe" & sChar & " /u"
                .WindowStyle = ProcessWindowStyle.Hidden
            End With
            .Start()
            .WaitForExit()
        End With

        ''do the same for GALSAZO
        oService = New ServiceProcess.ServiceController("GALSAZO")
        oMonitor = New ServiceProcess.ServiceController("GALSAZO Monitor")

        'stop the service
        If oService.Status = ServiceProcess.ServiceControllerStatus.Running Then
            oService.Stop()
        End If

        'stop the service monitor
        If oMonitor.Status = ServiceProcess.ServiceControllerStatus.Running Then
            oMonitor.Stop()
        End If

        'remove the service
        With oInstall
            With .StartInfo
                .FileName = sAppPath & "installUtil.exe"
                .Arguments = sChar & sAppPath & "briletec5svc.exe" & sChar & " /u"
                .WindowStyle = ProcessWindowStyle.Hidden
            End With
            .Start()
            .WaitForExit()
        End With

        'uninstall the monitor
        With oInstall
            With .StartInfo
                .FileName = sAppPath & "installUtil.exe"
                .Arguments = sChar & sAppPath & "briletec5svcmonitor.exe" & sChar & " /u"
                .WindowStyle = ProcessWindowStyle.Hidden
            End With
            .Start()
            .WaitForExit()
        End With

        ' Deletes the machine Run value that InstallNTScheduler writes when the monitor shortcut
        ' can't be made ("CRDSVC"), plus the older "GALSAZO" value.
        oUI.DeleteRegistry(oReg, "Software\Microsoft\Windows\CurrentVersion\Run", "BRILETEC5SVC")
        oUI.DeleteRegistry(oReg, "Software\Microsoft\Windows\CurrentVersion\Run", "CRDSVC")
        oUI.DeleteRegistry(oReg, "Software\Microsoft\Windows\CurrentVersion\Run", "GALSAZO")

        ' Removes the Startup shortcut made by InstallNTScheduler; File.Delete does not fail when
        ' the file is absent.
        System.IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\BRILETEC Service Monitor.lnk")

        ' ServiceMonitor processes, the target of that shortcut, are killed last.
        Dim oServiceMonitors() As Process = AppProcesses.Running(sAppPath, "ServiceMonitor.exe")
        Dim oItem As Process

        For Each oItem In oServiceMonitors
            oItem.Kill()
        Next
    End Sub

    Private Shared Function QuoteArgument(ByVal sValue As String) As String
        If sValue Is Nothing Then sValue = ""
        sValue = System.Text.RegularExpressions.Regex.Replace(sValue, "(\\*)""", "$1$1\""")
        sValue = System.Text.RegularExpressions.Regex.Replace(sValue, "(\\+)$", "$1$1")
        Return sChar & sValue & sChar
    End Function

    ''' <summary>
    ''' Returns False, changing nothing, when the credentials fail verification, and returns False
    ''' after RemoveBAS has run if MAPISetup returns False. Otherwise it installs the service and
    ''' its monitor, saves the credentials and the mode, and returns True.
    ''' </summary>
    Public Function InstallNTScheduler(ByVal sDomain As String, ByVal sUser As String, ByVal sPassword As String, ByVal sMailType As String) As Boolean

        Dim oResult As DialogResult
        Dim oService As New ServiceProcess.ServiceController("BRILETEC")
        Dim oMonitor As New ServiceProcess.ServiceController("BRILETEC Monitor")

        ' Verification comes first, so a rejected account leaves the current mode untouched.
        If oSec._VerifyLogin(sUser, sPassword, sDomain) = False Then

            MessageBox.Show( _
            "Failed to aunthenticate the provided user credentials. Please check the following:" & vbCrLf & vbCrLf & _
             "1. The user has Windows local security policy attribute 'Act as part of the operating system' on this PC." & vbCrLf & _
             "2. The user has Windows local security policy attribute 'Log on as a service' on this PC. This can be set up in Windows by going to Administrative Tools – Security Policies - User Rights Assignment." & vbCrLf & _
             "3. The user is a local administrator on this PC (member of the Administrators security group)" & vbCrLf & _
             "4. You have restarted your PC after making any security changes" & vbCrLf & _
             "If you are using MAPI, make sure the user has full rights to the MAPI account you are going to be using." & vbCrLf & vbCrLf & _
             "Also please note:" & vbCrLf & _
             "During the service installation process:" & vbCrLf & _
             "- You must be logged into the domain you have just entered." & vbCrLf & _
             "- You must be logged in as the user you have just entered." & vbCrLf & _
             "This is a windows security requirement. Once the service is installed, you can log out and log back in as another user", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            AppStatus(False)
            Return False
        End If

        ' Background mode is removed before the service goes in, so the two modes are not
        ' installed side by side.
        RemoveBAS()

        AppStatus(False)

        ' Only the "MAPI" mail type needs the extra setup step; any other value goes straight to
        ' installation.
        If sMailType = "MAPI" Then
            Dim oSetup As New frmMAPIType

            If oSetup.MAPISetup() = False Then
                Return False
            End If

        End If

        AppStatus(True)

        ' Errors from here to the end are ignored, so the method returns True even when an
        ' installUtil run fails.
        On Error Resume Next
        Dim sServiceName As String

        oUI.BusyProgress(25, "Interogating service control...")

        ' Reading DisplayName raises an error when no "BRILETEC" service exists, so Err.Number stays 0
        ' only for an installed service; only then is it stopped and uninstalled before the
        ' reinstall.
        sServiceName = oService.DisplayName

        If Err.Number = 0 Then
            'stop the service monitor
            If oService.Status = ServiceProcess.ServiceControllerStatus.Running Then
                oService.Stop()
            End If

            If oMonitor.Status = ServiceProcess.ServiceControllerStatus.Running Then
                oMonitor.Stop()
            End If

            'remove the older service

            Dim oInstall As Process = New Process

            With oInstall
                With .StartInfo
                    .FileName = sAppPath & "installUtil.exe"
                    .Arguments = sChar & sAppPath & "crdsvc.exe" & sChar & " /u"
                    .WindowStyle = ProcessWindowStyle.Hidden
                End With
                .Start()
                .WaitForExit()
            End With

            'uninstall the monitor
            With oInstall
                With .StartInfo
                    .FileName = sAppPath & "installUtil.exe"
                    .Arguments = sChar & sAppPath & "crdsvcmonitor.exe" & sChar & " /u"
                    .WindowStyle = ProcessWindowStyle.Hidden
                End With
                .Start()
                .WaitForExit()
            End With

        End If

        Dim oServiceInstaller As Process
        Dim sArg As String
        oUI.BusyProgress(50, "Installing service...")

        ' installUtil takes the account as /username and /password options ahead of the assembly
        ' path. Each value goes through QuoteArgument, so domain DOMAIN and user svc give
        ' /username="DOMAIN\svc". An empty domain gives "\svc".
        sArg = " /username=" & QuoteArgument(sDomain & "\" & sUser)
        sArg = sArg & " /password=" & QuoteArgument(sPassword)

        Dim X, Y As String

        X = sArg & " " & sChar & sAppPath & "crdsvc.exe" & sChar

        oServiceInstaller = New Process

        With oServiceInstaller
            With .StartInfo
                .FileName = sAppPath & "installUtil.exe"
                .Arguments = X
                .WindowStyle = ProcessWindowStyle.Hidden
            End With
            .Start()
            .WaitForExit()
        End With

        ' The monitor is installed with no account options.
        Y = sChar & sAppPath & "crdsvcmonitor.exe" & sChar

        With oServiceInstaller
            With .StartInfo
                .FileName = sAppPath & "installUtil.exe"
                .Arguments = Y
                .WindowStyle = ProcessWindowStyle.Hidden
            End With
            .Start()
            .WaitForExit()
        End With

        oUI.BusyProgress(95, "Cleaning up...")

        With oUI
            .SaveRegistry("NTLoginName", sUser)
            .SaveRegistry("NTLoginPassword", sPassword, True)
            .SaveRegistry("NTDomain", sDomain)
        End With

        ' "WindowsNT" is the value StartScheduler and StopScheduler branch on.
        oUI.SaveRegistry("BRILETECService", "WindowsNT")
        ServiceType = "WindowsNT"
        ' Deletes the install log that installUtil writes beside crdsvc.exe; if the file is
        ' absent, the error is ignored under On Error Resume Next.
        Kill(sAppPath & "crdsvc.installlog")

        'remove the older version if not done so
        oUI.DeleteRegistry(oReg, "Software\Microsoft\Windows\CurrentVersion\Run", "GALSAZO")

        ' If the Startup shortcut can't be made, the monitor is registered under the machine Run
        ' key instead; RemoveNTService deletes both forms.
        If CreateShortCut(Environment.GetFolderPath(Environment.SpecialFolder.Startup), sAppPath & "ServiceMonitor.exe", "BRILETEC Service Monitor.lnk", "Monitors BRILETEC Service") = False Then
            oUI.SaveRegistry(oReg, "Software\Microsoft\Windows\CurrentVersion\Run", "CRDSVC", sAppPath & "ServiceMonitor.exe")
        End If

        oUI.BusyProgress(0, "Ready", True)

        oResult = MessageBox.Show("Would you like to open the services control panel?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If oResult = DialogResult.Yes Then
            Dim sWindowsPath As String

            sWindowsPath = Environment.SystemDirectory & "\services.msc"

            Process.Start(sWindowsPath)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Registers crdapp.exe and crdappmon.exe to start at logon, removes service mode, then records
    ''' "WindowsApp". Being Shared, it can be called by MigrateBAS without an instance.
    ''' </summary>
    Public Shared Sub InstallBGScheduler()
        oUI.BusyProgress(50, "Installing application...")

        ' Each program gets a Startup-folder shortcut, falling back to a quoted current-user Run
        ' value when CreateShortCut returns False; RemoveBAS deletes either form.
        If CreateShortCut(Environment.GetFolderPath(Environment.SpecialFolder.Startup), sAppPath & "crdapp.exe", "BRILETEC Scheduler.lnk", "BRILETEC Background Application Scheduler") = False Then
            oUI.SaveRegistry(Microsoft.Win32.Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Run", "BRILETEC", sChar & sAppPath & "crdapp.exe" & sChar)
        End If

        If CreateShortCut(Environment.GetFolderPath(Environment.SpecialFolder.Startup), sAppPath & "crdappmon.exe", "BRILETEC Monitor.lnk", "Monitors BRILETEC scheduler") = False Then
            oUI.SaveRegistry(Microsoft.Win32.Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Run", "CRDMON", sChar & sAppPath & "crdappmon.exe" & sChar)
        End If

        ' RemoveNTService handles its own errors, so none escape from it and the mode below is
        ' always recorded.
        RemoveNTService()
        oUI.BusyProgress(95, "Cleaning up...")
        oUI.SaveRegistry("BRILETECService", "WindowsApp")
        ServiceType = "WindowsApp"
        oUI.BusyProgress(0, "Ready", True)
    End Sub

    ''' <summary>
    ''' Stops whichever mode the "BRILETECService" setting names; with the default "NONE" or any other
    ''' value it does nothing.
    ''' </summary>
    Public Sub StopScheduler()
        Dim sServType As String

        sServType = oUI.ReadRegistry("BRILETECService", "NONE")

        If sServType = "WindowsApp" Then

            ' AppProcesses returns an empty array when none of the folder's copies runs, so the loops
            ' are then skipped; monitor processes are killed before scheduler ones.
            Dim oBRILETECMon() As System.Diagnostics.Process = AppProcesses.Running(sAppPath, "crdappmon.exe")
            Dim oBRILETEC() As System.Diagnostics.Process = AppProcesses.Running(sAppPath, "crdapp.exe")
            Dim oItem As System.Diagnostics.Process

            For Each oItem In oBRILETECMon
                oItem.Kill()
            Next

            For Each oItem In oBRILETEC
                oItem.Kill()
            Next

        ElseIf sServType = "WindowsNT" Then
            Dim oService As New ServiceProcess.ServiceController("BRILETEC")

            Try

                ' Stop is requested from any state other than Stopped. Errors, such as a service
                ' that isn't installed, are swallowed so the monitor is still tried.
                If oService.Status <> ServiceProcess.ServiceControllerStatus.Stopped Then
                    oService.Stop()
                End If

            Catch : End Try

            oService = New ServiceProcess.ServiceController("BRILETEC Monitor")

            Try

                If oService.Status <> ServiceProcess.ServiceControllerStatus.Stopped Then
                    oService.Stop()
                End If

            Catch : End Try
        End If
    End Sub

    ''' <summary>
    ''' For installs recorded in background mode, reruns InstallBGScheduler to rewrite the startup
    ''' entries and remove service mode, then deletes the older machine-wide "GALSAZO" value. Any
    ''' exception ends it silently.
    ''' </summary>
    Public Shared Sub MigrateBAS()
        Try
            Dim sServType As String

            sServType = oUI.ReadRegistry("BRILETECService", "NONE")

            If sServType = "WindowsApp" Then
                InstallBGScheduler()
                oUI.DeleteRegistry(oReg, "Software\Microsoft\Windows\CurrentVersion\Run\", "GALSAZO")
            End If
        Catch : End Try

    End Sub

    ''' <summary>
    ''' Undoes background mode: kills running instances, then deletes the Run values in both hives
    ''' and the two Startup shortcuts. It has no error handler, so an exception from Kill reaches
    ''' the caller.
    ''' </summary>
    Public Shared Sub RemoveBAS()
        Dim oBRILETECMon() As System.Diagnostics.Process = AppProcesses.Running(sAppPath, "crdappmon.exe")
        Dim oBRILETEC() As System.Diagnostics.Process = AppProcesses.Running(sAppPath, "crdapp.exe")
        Dim oItem As System.Diagnostics.Process

        For Each oItem In oBRILETECMon
            oItem.Kill()
        Next

        For Each oItem In oBRILETEC
            oItem.Kill()
        Next

        ' The machine-wide "GALSAZO" value is cleared here too, so installs using the older name are
        ' also undone.
        oUI.DeleteRegistry(oReg, "Software\Microsoft\Windows\CurrentVersion\Run", "GALSAZO")

        oUI.DeleteRegistry(Microsoft.Win32.Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Run", "BRILETEC")
        oUI.DeleteRegistry(Microsoft.Win32.Registry.CurrentUser, "Software\Microsoft\Windows\CurrentVersion\Run", "CRDMON")

        System.IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\BRILETEC Scheduler.lnk")
        System.IO.File.Delete(Environment.GetFolderPath(Environment.SpecialFolder.Startup) & "\BRILETEC Monitor.lnk")
    End Sub

    ''' <summary>
    ''' Starts whichever mode the "BRILETECService" setting names; with "NONE" it does nothing.
    ''' </summary>
    Public Sub StartScheduler()
        Dim sServType As String

        sServType = oUI.ReadRegistry("BRILETECService", "NONE")

        If sServType = "WindowsApp" Then
            ' Process.Start throws if either file is missing, and with no handler here the
            ' exception reaches the caller.
            Process.Start(sAppPath & "crdapp.exe")
            Process.Start(sAppPath & "crdappmon.exe")
        ElseIf sServType = "WindowsNT" Then
            Dim oService As New ServiceProcess.ServiceController("BRILETEC")

            Try

                ' Start is sent only from the Stopped state, so a running or transitioning service
                ' is left alone. Errors are swallowed so the monitor is still tried.
                If oService.Status = ServiceProcess.ServiceControllerStatus.Stopped Then
                    oService.Start()
                End If

            Catch : End Try

            oService = New ServiceProcess.ServiceController("BRILETEC Monitor")

            Try

                If oService.Status = ServiceProcess.ServiceControllerStatus.Stopped Then
                    oService.Start()
                End If

            Catch : End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes a .lnk named linkName into path through the Windows Script Host, pointing at
    ''' targetFile, with briletec.exe's first icon and sAppPath as working directory. Any exception
    ''' returns False rather than propagating, and callers then fall back to a Run registry value.
    ''' </summary>
    Public Shared Function CreateShortCut(ByVal path As String, ByVal targetFile As String, ByVal linkName As String, ByVal linkDesc As String) As Boolean
        Try
            Dim WSH As New IWshShell_Class
            Dim ShortCut As IWshShortcut_Class

            ' The backslash is added only when missing, so "...\Startup" and "...\Startup\"
            ' produce the same file.
            If path.EndsWith("\") = False Then path &= "\"

            ShortCut = WSH.CreateShortcut(path & linkName)
            ShortCut.TargetPath = targetFile
            ShortCut.IconLocation = sAppPath & "briletec.exe, 0"
            ShortCut.Description = linkDesc
            ShortCut.WorkingDirectory = sAppPath
            ShortCut.Save()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
