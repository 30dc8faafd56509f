' Runs as a post-install step for BRILETEC, or as a command-line database tool. With a first
' argument it either creates the database or runs a SQL action on frmDataStorage, then exits.
' Otherwise it stops running copies and services, detects the Crystal Reports version and copies
' the matching interop file over briletec.exe. It then compacts the crdlive.dat data file,
' reinstalls and restarts the scheduler in the mode read from crdlive.config, and reports success.
' The shared gConfigFile must be set before _StartServices runs, because the settings overload of
' _ReadRegistry reads from that file.
Imports Microsoft.Win32
Imports System.Windows.Forms
Imports System.ServiceProcess
Imports System.IO
Imports System.Text
Public Class clsMain
    Dim sKey As String = "Software\SelreTor\BRILETEC"

    ''' <summary>
    ''' Full path to crdlive.config in the startup folder. Main sets it before any settings read,
    ''' and InstallNTScheduler sets it again to the same path.
    ''' </summary>
    Shared gConfigFile As String

    <STAThread()> Shared Sub Main()
        Application.EnableVisualStyles()
        Application.DoEvents()

        Dim CRVersion As String
        Dim oMainClass As clsMain
        Dim oStartup As New frmDataStorage
        Dim oRes As DialogResult

        'LoadUp the commmand line args if some available
        Dim sargs() As String = Environment.GetCommandLineArgs
        oMainClass = New clsMain
        ' The first argument "cdb" only creates the database; End stops the process, so no install
        ' steps follow.
        If sargs.Length > 1 Then
            If sargs(1) = "cdb" Then
                oStartup._CreateDatabase()
                End
            End If
        End If

        ' Any other first argument selects the SQL option and runs the form's action, then ends.
        ' Command-line use never reaches the service and file steps below.
        If sargs.Length > 1 Then
            oStartup.optSQL.Checked = True
            oStartup._Action()
            End
        End If

        ' Stopping briletec.exe first matters because Windows keeps a running executable locked,
        ' which would make the later File.Copy over it fail.
        oMainClass._StopServices()
        Dim BRILETECAppPath As String = Application.StartupPath
        ' The startup path may lack a trailing separator, and every path below is built by plain
        ' concatenation.
        If BRILETECAppPath.EndsWith("\") = False Then BRILETECAppPath &= "\"

        gConfigFile = BRILETECAppPath & "crdlive.config"

        'get version of crystal reports that is being used
        CRVersion = oMainClass._GetCRVersion()
        oRes = MessageBox.Show("The installer has determined that you are using Crystal Reports " & CRVersion & "." & vbCrLf & "If this is correct, then please press 'Yes', or to manually select your Crystal Reports version, select 'No'", "Crystal Versions", MessageBoxButtons.YesNo, MessageBoxIcon.Information)


        ' For example, a detected "10" copies interop10.dll over briletec.exe, overwriting it.
        ' _GetCRVersion only returns the four listed values, so one case always matches.
        If oRes = DialogResult.Yes Then
            'ok set the wright version to the right interop to be used by the app
            Select Case CRVersion
                Case "8.5"
                    File.Copy(BRILETECAppPath & "interop85.dll", BRILETECAppPath & "briletec.exe", True)
                Case "9"
                    File.Copy(BRILETECAppPath & "interop90.dll", BRILETECAppPath & "briletec.exe", True)
                Case "10"
                    File.Copy(BRILETECAppPath & "interop10.dll", BRILETECAppPath & "briletec.exe", True)
                Case "11"
                    File.Copy(BRILETECAppPath & "interop11.dll", BRILETECAppPath & "briletec.exe", True)
            End Select
        Else
            'show form1 to allow user to select
            Dim frm As New Form1
            ' Application.Run blocks until Form1 closes, and only then does the install carry on.
            Application.Run(frm)

        End If
        ' Compaction runs while the processes and services stopped earlier are still down.
        oMainClass._CompactSystem()
        'Start the appropriate version of BRILETEC
        oMainClass._StartServices()
        ' The rename is best effort. File.Move throws if the source is missing or the target
        ' already exists, and the empty Catch ignores it.
        Try
            File.Move(BRILETECAppPath & "wPDFControl02.dll_xxx", BRILETECAppPath & "wPDFControl02.dll")
        Catch
        End Try
        MessageBox.Show("Installation completed successfully. Thank you for using BRILETEC!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End

    End Sub


    ''' <summary>
    ''' Probes the newest version first and returns the first whose Keycode.dll key has a Path
    ''' value. If the 11 and 9 keys both exist, the result is "11". With none found it returns "8.5"
    ''' without any registry check.
    ''' </summary>
    Public Function _GetCRVersion() As String

        Dim sVer As String

        ' "NONE" is the default the registry overload returns when the key or value is absent or
        ' reading fails.
        sVer = _ReadRegistry(Registry.LocalMachine, "Software\Business Objects\Suite 11.0\Shared Tools\Keycode.dll", "Path", "NONE")
        If sVer <> "NONE" Then Return "11"

        sVer = _ReadRegistry(Registry.LocalMachine, "Software\Crystal Decisions\10.0\Shared Tools\Keycode.dll", "Path", "NONE")
        If sVer <> "NONE" Then Return "10"

        sVer = _ReadRegistry(Registry.LocalMachine, "Software\Crystal Decisions\9.0\Shared Tools\Keycode.dll", "Path", "NONE")
        If sVer <> "NONE" Then Return "9"

        Return "8.5"

    End Function

    ''' <summary>
    ''' Despite its name, this overload reads a setting from the config file at gConfigFile, so it
    ''' gives wrong results if called before gConfigFile is set.
    ''' </summary>
    Public Function _ReadRegistry(ByVal settingName As String, ByVal defaultValue As Object, Optional ByVal decryptValue As Boolean = False) As Object
        _ReadRegistry = clsSettingsManager.Appconfig.GetSettingValue(settingName, defaultValue, gConfigFile, decryptValue)

    End Function

    ''' <summary>
    ''' Value arrives as the default and is ByRef, so the caller's variable is overwritten with the
    ''' raw read (possibly Nothing). The default is returned when the subkey is missing, the value
    ''' is missing, or any exception occurs.
    ''' </summary>
    Public Function _ReadRegistry(ByVal ParentKey As RegistryKey, ByVal SubKey As String, ByVal ValueName As String, ByRef Value As Object) As Object
        Dim oTargetKey As RegistryKey
        Dim oDefV As Object
        ' The default is saved here because Value is reassigned with the registry result below.
        oDefV = Value
        Try
            oTargetKey = ParentKey.OpenSubKey(SubKey, False)
            If oTargetKey Is Nothing Then
                Return oDefV
            End If

            Value = oTargetKey.GetValue(ValueName)
            oTargetKey.Close()

            If Value Is Nothing Then Return oDefV

            Return Value
        Catch ex As Exception
            Return oDefV
        End Try

    End Function

    ''' <summary>
    ''' Keeps crdlive.bak as a backup, compacts a copy of crdlive.dat with DAO into temp1.tmp, then
    ''' swaps the compacted file in. The .bak stays on disk afterwards.
    ''' </summary>
    Public Sub _CompactSystem()
        Dim path As String = Application.StartupPath
        If path.EndsWith("\") = False Then path &= "\"

        Try
            Dim oDB As New DAO.DBEngine
            ' File.Copy without the overwrite flag throws if its target exists, so leftovers from
            ' an earlier run are removed first.
            If File.Exists(path & "crdlive.bak") Then File.Delete(path & "crdlive.bak")
            If File.Exists(path & "temp.tmp") Then File.Delete(path & "temp.tmp")
            If File.Exists(path & "temp1.tmp") Then File.Delete(path & "temp1.tmp")

            File.Copy(path & "crdlive.dat", path & "crdlive.bak")
            File.Copy(path & "crdlive.dat", path & "temp.tmp")
            ' A copy is compacted rather than the original, so a compaction failure leaves
            ' crdlive.dat untouched.
            oDB.CompactDatabase(path & "temp.tmp", path & "temp1.tmp")
            File.Delete(path & "temp.tmp")
            File.Delete(path & "crdlive.dat")
            File.Move(path & "temp1.tmp", path & "crdlive.dat")
        Catch
            ' This covers a failure after crdlive.dat was deleted but before temp1.tmp was moved
            ' into its place; the data file is then restored from the backup.
            If File.Exists(path & "crdlive.dat") = False AndAlso File.Exists(path & "crdlive.bak") Then File.Copy(path & "crdlive.bak", path & "crdlive.dat")
        End Try
    End Sub

    ''' <summary>
    ''' The BRILETECService setting chooses the mode, case-insensitively. "windowsapp" installs a
    ''' startup entry and launches the two app processes. "windowsnt" swaps the old services for new
    ''' ones and starts them. Any other value, including the "NONE" default, only shows and closes
    ''' the message form. On Error Resume Next lets later steps run after one fails.
    ''' </summary>
    Public Sub _StartServices()
        'start the appropriate version of BRILETEC
        On Error Resume Next
        ' The form is shown modeless, and DoEvents lets it paint before the blocking work starts.
        Dim omsg As New frmMsg
        omsg.Show()
        Application.DoEvents()
        Dim schedMode As String
        schedMode = _ReadRegistry("BRILETECService", "NONE", False)
        Select Case schedMode.ToLower()
            Case "windowsapp"
                RemoveBRILETEC5App()
                InstallBAS()
                System.Diagnostics.Process.Start(Application.StartupPath & IO.Path.DirectorySeparatorChar & "crdapp.exe")
                System.Diagnostics.Process.Start(Application.StartupPath & IO.Path.DirectorySeparatorChar & "crdappmon.exe")
            Case "windowsnt"
                RemoveBRILETEC5Svc()
                InstallNTScheduler()
                Dim oSvc As New ServiceController("BRILETEC")
                If oSvc.Status <> ServiceControllerStatus.Running Then oSvc.Start()
                oSvc = New ServiceController("BRILETEC Monitor")
                If oSvc.Status <> ServiceControllerStatus.Running Then oSvc.Start()

                System.Diagnostics.Process.Start(Application.StartupPath & IO.Path.DirectorySeparatorChar & "ServiceMonitor.exe")
        End Select
        omsg.Close()

    End Sub

    ''' <summary>
    ''' Kills the briletec.exe and crdapp.exe processes that AppProcesses.Running returns for the
    ''' startup folder, then stops both services. Reading Status of a service that is not installed
    ''' throws, and On Error Resume Next carries on past it.
    ''' </summary>
    Private Sub _StopServices()
        ' end the appropriate services
        On Error Resume Next
        Dim prcs() As System.Diagnostics.Process = AppProcesses.Running(Application.StartupPath, "briletec.exe")
        For Each p As System.Diagnostics.Process In prcs
            p.Kill()
        Next

        prcs = AppProcesses.Running(Application.StartupPath, "crdapp.exe")
        For Each p As System.Diagnostics.Process In prcs
            p.Kill()
        Next

        Dim oSvc As New ServiceController("BRILETEC")
        ' Stop only requests the stop; the code does not wait for the Stopped state.
        If oSvc.Status = ServiceControllerStatus.Running Then oSvc.Stop()
        oSvc = New ServiceController("BRILETEC Monitor")
        If oSvc.Status = ServiceControllerStatus.Running Then oSvc.Stop()

    End Sub

    ''' <summary>
    ''' Deletes the GALSAZO value from the machine-wide Run key. A missing key or value raises an
    ''' error, which is swallowed.
    ''' </summary>
    Private Sub RemoveBRILETEC5App()
        On Error Resume Next
        Dim rkey As RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
        rkey.DeleteValue("GALSAZO")
    End Sub

    ''' <summary>
    ''' Stops the two GALSAZO services, then uninstalls their executables with installUtil /u. The
    ''' one Process object is reused, and WaitForExit keeps the second run from starting before the
    ''' first ends.
    ''' </summary>
    Private Sub RemoveBRILETEC5Svc()
        On Error Resume Next
        Dim osvc As New ServiceController("GALSAZO")
        Dim osvc1 As New ServiceController("GALSAZO Monitor")
        Dim processInstall As New Process
        Dim spath As String = Application.StartupPath
        ' Paths are wrapped in quotes so a startup folder containing spaces stays a single
        ' argument.
        Dim quote As Char = """"c

        If spath.EndsWith("\") = False Then spath &= "\"
        'make sure the service is not running
        If osvc.Status = ServiceControllerStatus.Running Then osvc.Stop()
        If osvc1.Status = ServiceControllerStatus.Running Then osvc1.Stop()

        ' Uninstall the Service.
        With processInstall
            .StartInfo.FileName = spath & "installUtil.exe"
            .StartInfo.Arguments = quote & spath & "briletec5svc.exe" & quote & " /u"
            .StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        End With
        processInstall.Start()
        processInstall.WaitForExit()

        ' Uninstall the Service.
        With processInstall
            .StartInfo.FileName = spath & "installUtil.exe"
            .StartInfo.Arguments = quote & spath & "briletec5svcmonitor.exe" & quote & " /u"
            .StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        End With
        processInstall.Start()
        processInstall.WaitForExit()
    End Sub
    ''' <summary>
    ''' Creates "BRILETEC Scheduler.lnk" in the given folder through the Windows Script Host, using
    ''' the first icon of briletec.exe. Any exception returns False, which InstallBAS uses to fall
    ''' back to the registry.
    ''' </summary>
    Public Shared Function CreateShortCut(ByVal path As String, ByVal targetFile As String) As Boolean
        Try
            Dim sDir As String = System.Windows.Forms.Application.StartupPath
            If sDir.EndsWith("\") = False Then sDir = sDir & "\"

            Dim link As IWshRuntimeLibrary.IWshShortcut_Class
            Dim shell As IWshRuntimeLibrary.IWshShell_Class
            shell = New  _
             IWshRuntimeLibrary.IWshShell_ClassClass
            If path.EndsWith("\") = False Then path &= "\"
            link = shell.CreateShortcut(path & "BRILETEC Scheduler.lnk")
            link.TargetPath = targetFile
            link.IconLocation = sDir & "briletec.exe, 0"
            link.Description = "BRILETEC Background Application Scheduler"
            link.WorkingDirectory = sDir
            link.Save()
            Return True
        Catch ex As System.Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prefers a shortcut in the user's Startup folder. If that fails, it writes a BRILETEC value
    ''' to the current user's Run key. Declared without a return type, it returns Nothing.
    ''' </summary>
    Public Function InstallBAS()
        On Error Resume Next
        Dim sDir As String = System.Windows.Forms.Application.StartupPath
        Dim oReg As Microsoft.Win32.RegistryKey
        Dim quote As Char = """"c
        If sDir.EndsWith("\") = False Then sDir = sDir & "\"

        If CreateShortCut(Environment.GetFolderPath(Environment.SpecialFolder.Startup), sDir & "crdapp.exe") Then
            'success
        Else
            ' install by making the startup registry entry
            oReg = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
            oReg.SetValue("BRILETEC", sDir & "crdapp.exe")
            oReg.Close()
        End If
    End Function


    ''' <summary>
    ''' Reads the service account from the config (the password with decryption on). It installs
    ''' crdsvc.exe with those credentials and crdsvcmonitor.exe without any, then deletes the
    ''' install log. Every path returns True.
    ''' </summary>
    Public Function InstallNTScheduler() As Boolean
        Dim command As Process
        Dim servicename As String
        Dim sPath As String
        Dim quote As Char = """"c
        Dim sDomain As String
        Dim sUser As String
        Dim sPass As String
        Dim cmdline1 As String
        Dim oSvc As New ServiceController("BRILETEC")
        Dim oSvc1 As New ServiceController("BRILETEC Monitor")

        sPath = Application.StartupPath
        If sPath.EndsWith("\") = False Then sPath &= "\"

        On Error Resume Next
        gConfigFile = sPath & "crdlive.config"
        sDomain = clsSettingsManager.Appconfig.GetSettingValue("NTDomain", "", gConfigFile, False)
        sUser = clsSettingsManager.Appconfig.GetSettingValue("NTLoginName", "", gConfigFile, False)
        sPass = clsSettingsManager.Appconfig.GetSettingValue("NTLoginPassword", "", gConfigFile, True)

        'Only run install utility if there's no registered display name
        servicename = oSvc.DisplayName
        ' Reading DisplayName throws when no "BRILETEC" service is registered, leaving Err.Number
        ' nonzero. Zero means the service exists, so installation is skipped.
        If Err.Number = 0 Then Return True

        'We also need to add the logon as service user info
        cmdline1 = " " & QuoteArgument("/username=" & sDomain & "\" & sUser)
        cmdline1 &= " " & QuoteArgument("/password=" & sPass)
        cmdline1 = cmdline1 & " " & quote & sPath & "crdsvc.exe" & quote

        command = New Process
        With command
            .StartInfo.FileName = sPath & "installUtil.exe"
            .StartInfo.Arguments = cmdline1
            .StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        End With
        command.Start()
        command.WaitForExit()


        cmdline1 = quote & sPath & "crdsvcmonitor.exe" & quote
        With command
            .StartInfo.FileName = sPath & "installUtil.exe"
            .StartInfo.Arguments = cmdline1
            .StartInfo.WindowStyle = ProcessWindowStyle.Hidden
        End With
        command.Start()
        command.WaitForExit()

        ' VB's Kill deletes the file; if the log is absent, the error is swallowed.
        Kill(sPath & "crdsvc.installlog")

        Return True

    End Function

    ' wraps a value in quotes so that it is passed on as a single command line argument
    Private Shared Function QuoteArgument(ByVal value As String) As String
        ' Follows the usual Windows command-line parsing rules. Backslashes are counted and
        ' doubled only when they precede a quote or the closing quote, and each embedded quote
        ' becomes \". For example, a\"b becomes "a\\\"b", and C:\dir\ becomes "C:\dir\\" so the
        ' last backslash cannot escape the closing quote.
        Dim sb As New StringBuilder
        Dim slashes As Integer = 0
        ' Nothing becomes "", which yields "" (two quotes), so an empty argument still takes its
        ' place.
        If value Is Nothing Then value = ""
        sb.Append(""""c)
        For Each ch As Char In value
            If ch = "\"c Then
                slashes += 1
            ElseIf ch = """"c Then
                sb.Append("\"c, slashes * 2 + 1)
                sb.Append(""""c)
                slashes = 0
            Else
                sb.Append("\"c, slashes)
                sb.Append(ch)
                slashes = 0
            End If
        Next
        sb.Append("\"c, slashes * 2)
        sb.Append(""""c)
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Returns True only if a Windows-authenticated connection to the BRILETEC catalog opens and a
    ''' one-row read from ReportAttr succeeds. Any exception gives False.
    ''' </summary>
    Private Function _CRDSQLExists() As Boolean
        Try
            Dim sSQL As String
            Dim oConn As ADODB.Connection
            Dim oRs As ADODB.Recordset
            ' A Data Source of the bare machine name targets the default SQL Server instance on
            ' this computer.
            sSQL = "Provider=SQLOLEDB.1;Integrated Security=SSPI;Persist Security Info=False;Initial Catalog=BRILETEC;Data Source=" & Environment.MachineName

            oConn = New ADODB.Connection
            oRs = New ADODB.Recordset
            oConn.Open(sSQL)

            sSQL = "SELECT TOP 1 * FROM ReportAttr"
            oRs.Open(sSQL, oConn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
            oRs.Close()
            oConn.Close()

            Return True

        Catch
            Return False
        End Try
    End Function
End Class
