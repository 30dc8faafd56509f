Imports System.ServiceProcess
Imports System.IO

Public Class clsMain
    ''' <summary>
    ''' Entry point. It lets startup continue only if the scheduler setting is right and both
    ''' services exist. Otherwise it ends the process, after offering to launch briletec.exe. After that
    ''' it sets up frmMain and runs it.
    ''' </summary>
    Public Shared Sub Main()
        Application.EnableVisualStyles()
        Application.DoEvents()
        Dim sAppName As String
        ' Now look for BRILETEC monitor service name and confirm its presence.
        Dim frmMain As frmMain
        Dim sAppPath As String
        sAppPath = My.Application.Info.DirectoryPath
        ' Makes sure there is a trailing separator so file names can be added directly. It is the
        ' platform's own: under Mono a program started as "/a/bin\x.exe" gets /a as its base.
        If Not sAppPath.EndsWith(IO.Path.DirectorySeparatorChar) Then sAppPath = sAppPath & IO.Path.DirectorySeparatorChar
        Dim SCManager As ServiceController
        Dim results As DialogResult
        Dim sched As String = SelreTor.Settings.clsSettingsManager.Appconfig.GetSettingValue("BRILETECService", "NONE", sAppPath & "crdlive.config", False)
        ' Compared in lowercase, so the stored value can be in any case.
        If sched.ToLower <> "windowsnt" Then
            results = MessageBox.Show("BRILETEC has not been set up to use the NT service scheduler. Would you like to open BRILETEC and " & _
                "change your scheduler options?", "Service Monitor", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Exclamation)
            If results = DialogResult.Yes Then
                ' briletec.exe is started only when no briletec.exe of this folder is running. The End below
                ' stops this program whichever button is chosen.
                Dim liveBRILETEC As Integer = AppProcesses.Running(sAppPath, "briletec.exe").GetLength(0)
                If liveBRILETEC < 1 Then System.Diagnostics.Process.Start(sAppPath & "briletec.exe")
                End
            Else : End
            End If
        End If
        ' Checks the main service and then the monitor service picked by AppName. Reading Status asks the
        ' service manager, so a service that is not installed throws here, and that exception is the test.
        Dim sChkMain As String = "BRILETEC"
        Dim sChkMon As String = "BRILETEC Monitor"
        Select Case My.Settings.AppName.ToLower
            Case "mars"
                sChkMain = "MARS"
                sChkMon = "MARS Monitor"
            Case "sqlrd"
                sChkMain = "SQL-RD"
                sChkMon = "SQL-RD Monitor"
        End Select
        For k As Integer = 0 To 1
            Dim sSvcName As String = ""
            Try
                If k = 0 Then
                    sSvcName = sChkMain
                Else
                    sSvcName = sChkMon
                End If
                SCManager = New ServiceController(sSvcName)
                Dim sRunning As String = SCManager.Status.ToString
            Catch ex As Exception
                Dim liveBRILETEC As Integer = AppProcesses.Running(sAppPath, "briletec.exe").GetLength(0)
                results = MessageBox.Show("The '" & sSvcName & "' service appears to be missing." & _
                    " Would you like to open BRILETEC and reinstall the service?", "Service Monitor", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
                If results = DialogResult.Yes Then
                    If liveBRILETEC < 1 Then System.Diagnostics.Process.Start(sAppPath & "briletec.exe")
                    End
                Else : End
                End If
            Finally
                If SCManager IsNot Nothing Then SCManager.Dispose()
                SCManager = Nothing
            End Try
        Next


        ' Now both services should be present.

        frmMain = New ServiceMonitor.frmMain
        sAppName = My.Settings.AppName
        ' AppName, in lowercase, picks the pair of service names. A name that matches no case sets
        ' neither field.
        Select Case sAppName.ToLower
            Case "briletec"
                frmMain.mainSvc = "BRILETEC"
                frmMain.monSvc = "BRILETEC Monitor"
            Case "mars"
                frmMain.mainSvc = "MARS"
                frmMain.monSvc = "MARS Monitor"
            Case "sqlrd"
                frmMain.mainSvc = "SQL-RD"
                frmMain.monSvc = "SQL-RD Monitor"
        End Select

        ' With no command-line arguments, the form runs hidden in the tray: it is invisible, not
        ' in the taskbar, and only the notify icon shows. With any argument, the window is shown
        ' normally.
        If My.Application.CommandLineArgs.Count = 0 Then
            frmMain.Opacity = 0
            frmMain.ShowInTaskbar = False
            frmMain.notify.Visible = True
        Else
            frmMain.Opacity = 1
            frmMain.ShowInTaskbar = True
            frmMain.notify.Visible = False
        End If
        ' Runs the message loop until frmMain closes.
        Application.Run(frmMain)
    End Sub 'Main

    ' This routine reads in an ASCII file and returns the result as a
    ' string.  No processing (e.g., translation of ASCII codes,
    ' etc.) is done.
    Public Shared Function ReadTextFromFile(ByVal sPath As String) As String
        ' If the file is missing or cannot be read, the remaining lines are skipped and the
        ' function returns Nothing instead of throwing.
        On Error Resume Next
        Dim inpfile As StreamReader
        inpfile = File.OpenText(sPath)
        ' Assigning to the function name sets the return value, which is the whole file unchanged.
        ReadTextFromFile = inpfile.ReadToEnd
        inpfile.Close()
    End Function 'ReadTextFromFile
End Class
