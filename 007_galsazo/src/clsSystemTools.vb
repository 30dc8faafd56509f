Public Class clsSystemTools
    ''' <summary>
    ''' Class-level data helper; _RestoreSystem reopens the main connection through it. The Catch in
    ''' _CompactSystem also uses this instance, because the oData declared inside that Try block is
    ''' out of scope in its Catch.
    ''' </summary>
    Dim oData As New clsMarsData
    ''' <summary>
    ''' One folder dialog serves both _BackupSystem and _RestoreSystem, so its SelectedPath carries
    ''' over from one call to the next.
    ''' </summary>
    Dim ofd As New FolderBrowserDialog

    ''' <summary>
    ''' Walks every ReportID in ReportAttr on a forward-only cursor and hands each one to
    ''' RefreshReport with an empty second argument, reusing a single clsMarsReport instance for all
    ''' rows. An empty table just closes the recordset.
    ''' </summary>
    Sub _RefreshAll()
        Dim oRs As ADODB.Recordset
        Dim SQL As String
        Dim oReport As New clsMarsReport

        SQL = "SELECT ReportID FROM ReportAttr"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Do While oRs.EOF = False
            oReport.RefreshReport(oRs(0).Value, "")

            oRs.MoveNext()
        Loop

        oRs.Close()

    End Sub

    ''' <summary>
    ''' When ShowPrompt is False, the Yes answer is forced, so the scheduler is stopped and the
    ''' process ends without asking.
    ''' </summary>
    Sub _DeactivateSystem(ByVal ShowPrompt As Boolean)
        Dim Ans As DialogResult
        Dim SQL As String, sBriletecNtService As String
        Dim oRs As ADODB.Recordset
        Dim oProcess As New clsServiceController

        Dim sMsg As String = "Deactivation means you will no longer be able to use BRILETEC on " & _
        "this machine. Are you sure you want to Deactivate BRILETEC?"


        If ShowPrompt = True Then
            Ans = MessageBox.Show(sMsg, Application.ProductName, MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question)
        Else
            Ans = Windows.Forms.DialogResult.Yes
        End If

        If Ans = Windows.Forms.DialogResult.Yes Then
            ' The scheduler is stopped before link.exe is launched with "unregwiz". Launching does
            ' not wait for that process to finish.
            oProcess.StopScheduler()

            Dim oRun As New Process, oP As Process

            With oRun
                With .StartInfo
                    .FileName = sAppPath & "link.exe"
                    .Arguments = "unregwiz"
                End With

                .Start()
            End With

            ' Every briletec.exe of this folder is killed, which can include the current one. If it
            ' survives, the End statement below terminates the application at once without running
            ' Finally blocks or disposing forms.
            For Each oP In AppProcesses.Running(sAppPath, "briletec.exe")
                oP.Kill()
            Next
            End
        End If
    End Sub

    ''' <summary>
    ''' Same sequence as _DeactivateSystem but passes "regwiz" to link.exe. ShowPrompt False forces
    ''' OK. ExitAfter only controls the kill loop, because End runs either way once OK is chosen.
    ''' </summary>
    Sub _ActivateSystem(ByVal ShowPrompt As Boolean, ByVal ExitAfter As Boolean)
        Dim Ans As DialogResult
        Dim SQL As String, sBriletecNtService As String
        Dim oRs As ADODB.Recordset
        Dim oProcess As New clsServiceController

        If ShowPrompt = True Then
            Ans = MessageBox.Show("BRILETEC will now close all sessions and the scheduling " & _
            "services in order to complete this process.", Application.ProductName, _
            MessageBoxButtons.OKCancel, MessageBoxIcon.Information)
        Else
            Ans = Windows.Forms.DialogResult.OK
        End If

        If Ans = Windows.Forms.DialogResult.OK Then
            oProcess.StopScheduler()

            Dim oRun As New Process, oP As Process

            With oRun
                With .StartInfo
                    .FileName = sAppPath & "link.exe"
                    .Arguments = "regwiz"
                End With

                .Start()
            End With

            If ExitAfter = True Then
                For Each oP In AppProcesses.Running(sAppPath, "briletec.exe")
                    oP.Kill()
                Next
            End If
            End
        End If

    End Sub

    ''' <summary>
    ''' Gated by the "Backup &amp; Restore" group right. Any exception is routed to _ErrorHandle, so
    ''' a half-written backup folder can be left behind.
    ''' </summary>
    Sub _BackupSystem(Optional ByVal sLoc As String = "", Optional ByVal ShowMsg As Boolean = True)
        Dim sFile As String, sNewPath As String
        Dim oRs As ADODB.Recordset, SQL As String
        Dim oReg As clsMarsUI
        Dim oParse As clsMarsParser

        Try
            If clsMarsSecurity._HasGroupAccess("Backup & Restore") = False Then
                Return
            End If

            oParse = New clsMarsParser

            ' For a non-DAT connection type, MigrateSystem runs with the DAT connection string
            ' before any file is copied.
            If gConType <> "DAT" Then
                Dim oSQL As New frmSQLAdmin

                clsMigration.MigrateSystem(clsMigration.m_datConString, "", "")
            End If

            ' An empty sLoc means interactive use. Callers passing a folder skip the dialog, and
            ' ShowMsg False keeps the run silent.
            If sLoc = "" Then

                With ofd
                    .Description = "Please select the folder to backup to"
                    .ShowNewFolderButton = True
                    If .ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
                End With
                sLoc = ofd.SelectedPath
            End If

            ' Guards the Substring below, which would throw on an empty string.
            If sLoc = "" Then Exit Sub

            If sLoc.Substring(sLoc.Length - 1, 1) <> "\" Then sLoc &= "\"

            ' The path is converted with _CreateUNC and run through ParseDirectory. The trailing
            ' backslash is checked again afterwards in case either step changed the ending.
            sLoc = _CreateUNC(sLoc)

            oParse.ParseDirectory(sLoc)

            If sLoc.EndsWith("\") = False Then sLoc &= "\"

            ' Each run writes to a new subfolder named "Backup" plus twelve digits of year, month,
            ' day, hour and minute. Two runs within the same minute hit the same folder, and the
            ' non-overwriting copy of crdlive.dat then throws.
            sLoc &= "Backup" & Now.ToString("yyyyMMddHHmm") & "\"

            IO.Directory.CreateDirectory(sLoc)

            ' crdlive.dat must exist; its copy failing aborts the whole backup. The config file is
            ' optional.
            IO.File.Copy(sAppPath & "crdlive.dat", sLoc & "crdlive.dat")

            If IO.File.Exists(sAppPath & "crdlive.config") Then
                IO.File.Copy(sAppPath & "crdlive.config", sLoc & "crdlive.config", True)
            End If


            If IO.Directory.Exists(sLoc & "Cache") = False Then
                IO.Directory.CreateDirectory(sLoc & "Cache")
            End If


            ' Cache files are copied flat into Cache with no overwrite flag. ExtractFileName keeps
            ' only the file name, so the destination mirrors the source folder's names.
            For Each s As String In IO.Directory.GetFiles(clsMarsReport.m_CacheFolder)
                sFile = ExtractFileName(s)

                IO.File.Copy(s, sLoc & "Cache\" & sFile)
            Next

            ' Skipped when the cached-data path is missing or a single character long.
            If IO.Directory.Exists(clsMarsEvent.m_CachedDataPath) And clsMarsEvent.m_CachedDataPath.Length > 1 Then

                Dim sDir As String, sName As String
                Dim sTempLoc As String
                Dim sIncluded As String

                If IO.Directory.Exists(sLoc & "Cached Data") = False Then
                    IO.Directory.CreateDirectory(sLoc & "Cached Data")
                End If

                ' Only first-level subfolders and their files are copied. Files sitting directly
                ' in the cached-data root and anything deeper are not.
                For Each sDir In IO.Directory.GetDirectories(clsMarsEvent.m_CachedDataPath)
                    ' Takes the last segment after splitting on backslashes, e.g.
                    ' "D:\Data\Event12" yields "Event12", which becomes the folder name under
                    ' "Cached Data".
                    sName = sDir.Split("\")(sDir.Split("\").GetUpperBound(0))

                    sTempLoc = sLoc & "Cached Data\" & sName

                    If IO.Directory.Exists(sTempLoc) = False Then
                        IO.Directory.CreateDirectory(sTempLoc)
                    End If

                    For Each s As String In IO.Directory.GetFiles(sDir)
                        IO.File.Copy(s, sTempLoc & "\" & ExtractFileName(s))
                    Next
                Next
            End If

            oReg = New clsMarsUI
            ' Settings stored under sKey are exported beside the data files as briletec.reg.
            oReg.ExportRegistry(sKey, sLoc & "briletec.reg")

            If ShowMsg = True Then
                MessageBox.Show("System backed up successfully", _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Restores in this order: database and config, cache files, cached-data folders, registry
    ''' file, then reopen or migrate and restart. It requires a folder laid out as _BackupSystem
    ''' writes it.
    ''' </summary>
    Sub _RestoreSystem()
        Dim sLoc As String
        Dim oConData As clsMarsData
        Dim sFile As String
        Dim LiveFolder As String
        Dim sDir As String
        Dim sName As String
        Dim sTempLoc As String
        Dim sIncluded As String

        With ofd
            .Description = "Please select the folder containing the backup files"
            .ShowNewFolderButton = False
            If .ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        End With
        sLoc = ofd.SelectedPath

        ' A cancelled dialog has already returned above; an empty SelectedPath also stops here.
        If sLoc.Length = 0 Then Exit Sub

        ' Both crdlive.dat and the Cache subfolder must be present. Either one missing rejects the
        ' backup before anything is touched.
        If IO.File.Exists(sLoc & "\crdlive.dat") = False Or _
        IO.Directory.Exists(sLoc & "\Cache") = False Then
            MessageBox.Show("Cannot find crdlive.dat.This back up is invalid or corrupt.  " & _
            "Please try restoring from another backup", _
            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try
            If MessageBox.Show("This will overwrite the existing system files and cached " & _
            "report files. Continue to restore?", Application.ProductName, MessageBoxButtons.YesNo, _
            MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                AppStatus(True)

                ' The main data connection is closed first so crdlive.dat can be overwritten; an
                ' open connection would keep the file locked.
                oConData = New clsMarsData
                oConData.CloseMainDataConnection()

                IO.File.Copy(sLoc & "\crdlive.dat", sAppPath & "\crdlive.dat", True)

                If IO.File.Exists(sLoc & "\crdlive.config") Then
                    IO.File.Copy(sLoc & "\crdlive.config", sAppPath & "crdlive.config", True)
                End If

                ' Live cache files are deleted one at a time, ignoring any that fail. Survivors
                ' are then overwritten by the copy loop below, which passes True for overwrite.
                For Each s As String In IO.Directory.GetFiles(clsMarsReport.m_CacheFolder)
                    Try
                        IO.File.Delete(s)
                    Catch : End Try
                Next

                For Each s As String In IO.Directory.GetFiles(sLoc & "\Cache")
                    ' Relies on m_CacheFolder ending in a backslash, since the file name is
                    ' appended directly.
                    IO.File.Copy(s, clsMarsReport.m_CacheFolder & ExtractFileName(s), True)
                Next

                ' The live cached-data folder is wiped and recreated only when the backup has a
                ' "Cached Data" folder. Otherwise existing cached data stays untouched.
                If IO.Directory.Exists(sLoc & "\Cached Data") Then

                    LiveFolder = clsMarsEvent.m_CachedDataPath

                    If IO.Directory.Exists(LiveFolder) Then
                        IO.Directory.Delete(LiveFolder, True)
                    End If
                    IO.Directory.CreateDirectory(LiveFolder)

                    For Each sDir In IO.Directory.GetDirectories(sLoc & "\Cached Data")
                        sName = sDir.Split("\")(sDir.Split("\").GetUpperBound(0))

                        ' LiveFolder & sName also assumes m_CachedDataPath ends with a separator.
                        IO.Directory.CreateDirectory(LiveFolder & sName)

                        For Each s As String In IO.Directory.GetFiles(sDir)
                            IO.File.Copy(s, LiveFolder & sName _
                            & "\" & ExtractFileName(s))
                        Next
                    Next
                End If
            Else
                Exit Sub
            End If

        Catch ex As Exception
            ' The extra text asks the user to stop the scheduler, since files still held open by
            ' it make the copies throw. The early exit skips the registry import and restart.
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "Please make sure that the scheduler has been stopped", False)
            If oConData IsNot Nothing Then oData.OpenMainDataConnection()
            Exit Sub
        End Try


        ' Reached only when the overwrite prompt was accepted and the copy block completed.
        ' The .reg file is opened through the shell, so its registered
        ' handler performs the import.
        If IO.File.Exists(sLoc & "\galsazo.reg") Then
            Process.Start(sLoc & "\galsazo.reg")
        End If

        If gConType <> "DAT" Then
            Dim oSQL As frmSQLAdmin
            Dim oReg As clsMarsUI
            Dim SQL As String
            Dim sTempPassword As String

            oSQL = New frmSQLAdmin
            oReg = New clsMarsUI

            ' Assigns the connection string used by OpenMainDataConnection so the just-restored
            ' Jet file on the startup path is opened before migration.
            sCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
            Application.StartupPath & "\crdlive.dat;Persist Security Info=False"

            oData.OpenMainDataConnection()

            sTempPassword = oReg.ReadRegistry("ConString", "", False, "")

            ' The restart and exit happen only when MigrateSystem returns True. On False the
            ' method simply returns with the application still running.
            If clsMigration.MigrateSystem(clsMigration.m_datConString, "", "") Then
                MessageBox.Show("Restore completed. BRILETEC will now exit so that the changes " & _
                "can be applied", Application.ProductName, MessageBoxButtons.OK, _
                MessageBoxIcon.Information)

                ' A new instance is started before End terminates this one, so the restored files
                ' are read from a fresh process.
                Process.Start(Application.ExecutablePath)

                End
            End If
        Else

            Process.Start(Application.ExecutablePath)

            End
        End If
    End Sub

    ''' <summary>
    ''' Gated by the "Compact System" right and a Yes answer. The background scheduler is stopped
    ''' according to the BRILETECService registry value, "WindowsApp" for a process and "WindowsNT" for a
    ''' service; any other value leaves it alone.
    ''' </summary>
    Sub _CompactSystem()
        Dim dResult As DialogResult

        If clsMarsSecurity._HasGroupAccess("Compact System") = False Then
            Exit Sub
        End If

        If gConType <> "DAT" Then Exit Sub

        dResult = MessageBox.Show("To obtain optimum results, BRILETEC will shutdown the background scheduling applications. Proceed?", _
        Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning)

        If dResult = Windows.Forms.DialogResult.No Then Exit Sub

        Dim oRes As clsMarsUI = New clsMarsUI
        ' Local Jet connection prefix with Data Source left open; file paths are appended to it in
        ' the CompactDatabase call.
        Dim sCon As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
        Dim ServType As String

        ServType = oRes.ReadRegistry("BRILETECService", "NONE", False, "")

        If ServType = "WindowsApp" Then

            ' Only the first process named crdapp is killed, then the loop exits.
            For Each P As Process In Process.GetProcesses
                If P.ProcessName = "crdapp" Then
                    P.Kill()
                    Exit For
                End If
            Next

        ElseIf ServType = "WindowsNT" Then
            ' Failures to reach or stop the service are ignored, e.g. when no service with that
            ' name is installed.
            Try
                Dim oServCont As New ServiceProcess.ServiceController("BRILETEC")

                If oServCont.Status = ServiceProcess.ServiceControllerStatus.Running Then
                    oServCont.Stop()
                End If
            Catch : End Try
        End If

        Try
            ' Non-DAT databases have already returned above, before the scheduler was stopped.
            If gConType <> "DAT" Then
                Return
            End If


            Dim oJet As JRO.JetEngine = New JRO.JetEngine
            Dim oData As New clsMarsData
            Dim dTime As Date

            oRes.BusyProgress(10, "Closing data connection...", False)
            oData.CloseMainDataConnection()

            AppStatus(True)

            ' Waits up to 60 seconds for the Jet lock file to disappear, pumping messages
            ' meanwhile so the UI stays responsive. After the timeout it carries on regardless.
            dTime = Now.AddSeconds(60)

            Do : Application.DoEvents()
            Loop Until (IO.File.Exists(sAppPath & "\crdlive.ldb") = False) Or dTime < Now

            oRes.BusyProgress(25, "Validating file system...", False)

            ' Leftovers from an earlier run are removed because File.Copy without overwrite and
            ' CompactDatabase both fail if their target file already exists.
            If IO.File.Exists(sAppPath & "crdlive.bak") Then IO.File.Delete(sAppPath & "crdlive.bak")
            If IO.File.Exists(sAppPath & "temp.tmp") Then IO.File.Delete(sAppPath & "temp.tmp")
            If IO.File.Exists(sAppPath & "temp1.tmp") Then IO.File.Delete(sAppPath & "temp1.tmp")

            oRes.BusyProgress(50, "Creating backup of system...", False)
            ' crdlive.bak keeps an untouched copy of the database. Compaction works on temp.tmp,
            ' so a failure before the swap leaves crdlive.dat intact.
            IO.File.Copy(sAppPath & "crdlive.dat", sAppPath & "crdlive.bak")

            oRes.BusyProgress(60, "Creating working file...", False)
            IO.File.Copy(sAppPath & "crdlive.dat", sAppPath & "temp.tmp")

            oRes.BusyProgress(80, "Compacting system database...", False)
            oJet.CompactDatabase(sCon & sAppPath & "temp.tmp", sCon & sAppPath & "temp1.tmp")

            oRes.BusyProgress(90, "Cleaning up...", False)
            ' The swap: the compacted temp1.tmp replaces crdlive.dat. If Move fails after the
            ' delete, crdlive.bak is the remaining copy.
            IO.File.Delete(sAppPath & "temp.tmp")
            IO.File.Delete(sAppPath & "crdlive.dat")
            IO.File.Move(sAppPath & "temp1.tmp", sAppPath & "crdlive.dat")

            oRes.BusyProgress(95, "Restoring data connection...", False)
            oRes.BusyProgress(0, "Ready", True)

            MessageBox.Show("System compacted and repaired successfully! BRILETEC will now exit so that the update can be applied", _
            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            'default back...if the service is not running start it again
            If ServType = "WindowsApp" Then
                Try
                    Process.Start(sAppPath & "crdapp.exe")
                Catch : End Try
            ElseIf ServType = "WindowsNT" Then
                Try
                    Dim oServCont As New ServiceProcess.ServiceController("BRILETEC")

                    If oServCont.Status = ServiceProcess.ServiceControllerStatus.Stopped Then
                        oServCont.Start()
                    End If
                Catch : End Try
            End If

            Process.Start(Application.ExecutablePath)

            End

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "Please make sure that the background scheduler or the NT Service have been stopped. If this does not solve the problem then please restart your pc.", False)
            ' On failure the main connection is reopened through the class-level instance so the
            ' application can keep working.
            oData.OpenMainDataConnection()
        End Try
    End Sub
    ''' <summary>
    ''' Only applies to DAT storage. A nonzero DoNotAutoCompact registry value turns the check off;
    ''' the default 0 converts to False.
    ''' </summary>
    Sub _CheckSysSize()
        Dim oRes As clsMarsUI = New clsMarsUI
        Dim lAns As DialogResult

        If gConType <> "DAT" Then Return

        If Convert.ToBoolean(Convert.ToInt32(oRes.ReadRegistry("DoNotAutoCompact", 0, False, ""))) = True Then
            Return
        End If

        Dim oInfo As New IO.FileInfo(sAppPath & "crdlive.dat")
        Dim lSize As Double = oInfo.Length

        ' Size is in decimal megabytes: 52,428,800 bytes gives 52.43, which exceeds 50 and
        ' prompts; exactly 50,000,000 bytes gives 50 and does not.
        lSize = lSize / 1000000

        If lSize > 50 Then
            lAns = MessageBox.Show("The system database is now more than 50MB in size, would like to compact it now?", _
            Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If lAns = Windows.Forms.DialogResult.Yes Then
                _CompactSystem()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads the first Status value from ScheduleAttr. Any exception while reading or closing marks
    ''' the file as corrupt and offers a compact. Only that read and close are inside the Try; the
    ''' query itself runs before it.
    ''' </summary>
    Sub _CheckSysIntegrity()
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim Corrupt As Boolean

        If gConType <> "DAT" Then Return

        SQL = "SELECT TOP 1 Status FROM ScheduleAttr "

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Corrupt = False

        Try
            If oRs.EOF = False Then
                ' The value is fetched only to force the read; a damaged file throws here.
                Dim s As Object = oRs(0).Value
            End If

            oRs.Close()
            Corrupt = False
        Catch ex As Exception
            Corrupt = True
        End Try

        oRs = Nothing

        If Corrupt = True Then
            If MessageBox.Show("The BRILETEC system files have become fragmented and this might be affecting " & _
            "system stability." & vbCrLf & "Would you like to compact and defragment the system file now?", _
            Application.ProductName, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                _CompactSystem()
            End If
        End If
    End Sub

    ''' <summary>
    ''' With DestinationID 0, every HouseKeepingPaths row is processed. Otherwise the
    ''' HouseKeepingAttr age for that destination is applied to the caller's sPath. A failing row is
    ''' reported through _ErrorHandle and does not stop the rest; other errors are swallowed.
    ''' </summary>
    Function _HouseKeeping(Optional ByVal DestinationID As Int32 = 0, Optional ByVal sPath As String = "", Optional ByVal sTitle As String = "")
        Dim oRes As clsMarsUI = New clsMarsUI
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim Keep As Int32
        Dim KeepUnit As String
        Dim Dt As Date
        Dim Diff As Long

        Try
            If DestinationID = 0 Then
                SQL = "SELECT * FROM HouseKeepingPaths"

                oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                Do While oRs.EOF = False
                    Try
                    Keep = oRs("keepfor").Value
                    KeepUnit = oRs("keepunit").Value
                    sPath = oRs("folderpath").Value

                    Dim oParse As New clsMarsParser

                    ' Folder paths may contain placeholders, so they are expanded before use.
                    sPath = oParse.ParseString(sPath, False, False)

                    ' Maps stored unit names to DateDiff interval codes. Hours become minutes with
                    ' Keep scaled, e.g. Keep 2 Hours gives 120 "n". A file last written 150
                    ' minutes ago then gives Diff 150 > 120 and is deleted. At exactly 120 it is
                    ' kept, because the test is strictly greater. An unrecognised unit is passed
                    ' to DateDiff unchanged.
                    Select Case KeepUnit
                        Case "Minutes"
                            KeepUnit = "n"
                        Case "Hours"
                            KeepUnit = "n"
                            Keep = Keep * 60
                        Case "Days"
                            KeepUnit = "d"
                        Case "Weeks"
                            KeepUnit = "ww"
                        Case "Months"
                            KeepUnit = "m"
                    End Select

                    ' Only the top level is examined: old files are deleted, and old subfolders
                    ' are deleted recursively based on the subfolder's own last-write time.
                    For Each s As String In IO.Directory.GetFiles(sPath)
                        Dt = IO.File.GetLastWriteTime(s)

                        Diff = DateDiff(KeepUnit, Dt, Date.Now)

                        If Diff > Keep Then IO.File.Delete(s)
                    Next

                    For Each s As String In IO.Directory.GetDirectories(sPath)
                        Dt = IO.Directory.GetLastWriteTime(s)

                        Diff = DateDiff(KeepUnit, Dt, Date.Now)

                        If Diff > Keep Then IO.Directory.Delete(s, True)
                    Next

                    Catch ex As Exception
                        _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
                    End Try

                    oRs.MoveNext()
                Loop

                ' After the loop, control falls through to the block below, which runs once more
                ' with sPath, Keep and KeepUnit as left by the last row. Those values are already
                ' converted, so the Select below leaves them unchanged. With no rows, sPath stays
                ' as passed in.
                oRs.Close()
            Else
                SQL = "SELECT * FROM HouseKeepingAttr WHERE DestinationID =" & DestinationID

                oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                ' A destination with no housekeeping row returns Nothing without touching any
                ' folder.
                If oRs.EOF = False Then
                    Keep = oRs("agevalue").Value
                    KeepUnit = oRs("ageunit").Value
                    oRs.Close()
                Else
                    oRs.Close()
                    Return Nothing
                End If
            End If

            Select Case KeepUnit
                Case "Minutes"
                    KeepUnit = "n"
                Case "Hours"
                    KeepUnit = "n"
                    Keep = Keep * 60
                Case "Days"
                    KeepUnit = "d"
                Case "Weeks"
                    KeepUnit = "ww"
                Case "Months"
                    KeepUnit = "m"
            End Select

            For Each s As String In IO.Directory.GetFiles(sPath)
                Dt = IO.File.GetLastWriteTime(s)

                Diff = DateDiff(KeepUnit, Dt, Date.Now)

                If Diff > Keep Then IO.File.Delete(s)
            Next

            For Each s As String In IO.Directory.GetDirectories(sPath)
                Dt = IO.Directory.GetLastWriteTime(s)

                Diff = DateDiff(KeepUnit, Dt, Date.Now)

                If Diff > Keep Then IO.Directory.Delete(s, True)
            Next
        Catch ex As Exception
            If oRs IsNot Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
        End Try
    End Function

    ''' <summary>
    ''' Writes product name, file version of briletec.exe, its Comments field as the build, and the
    ''' connection type. The version is written as four numeric parts joined by dots. Returns False
    ''' on any exception, such as briletec.exe being absent.
    ''' </summary>
    Function _CreateSysInfoFile(ByVal sPath As String) As Boolean
        Try
            Dim oInfo As System.Diagnostics.FileVersionInfo = _
            System.Diagnostics.FileVersionInfo.GetVersionInfo(sAppPath & "briletec.exe")

            Dim sInfo As String

            sInfo = "Product Name: " & Application.ProductName & vbCrLf & _
            "Version: " & oInfo.FileMajorPart & "." & oInfo.FileMinorPart & "." & _
            oInfo.FileBuildPart & "." & oInfo.FilePrivatePart & vbCrLf & _
            "Build: " & oInfo.Comments & vbCrLf & _
            "File Type: " & gConType

            ' Arguments as passed here are assumed to overwrite the target; the empty third
            ' argument and the flags belong to SaveTextToFile.
            SaveTextToFile(sInfo, sPath, "", False, True)
            Return True
        Catch
            Return False
        End Try
    End Function
End Class
