' Runs the custom actions attached to a schedule and keeps their order in the Tasks table.
' TaskPreProcessor turns a run stage into one or more ProcessTasks calls. Each call selects the
' schedule's Tasks rows by RunWhen and AfterType, ordered by OrderID, and passes each row's
' tasktype to a private helper for files, folders, registry, mail, SQL, FTP, zip or other
' schedules. Many helpers pass their strings through clsMarsParser.ParseString first, and any
' exception a helper throws ends the run in ProcessTasks's handler. FTP uploads share the oFtp,
' ThreadFile and ThreadError fields with a worker thread, so one instance can run only one upload
' at a time.
Imports ADODB
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports Xceed.Ftp

Public Class clsMarsTask
    Dim oData As clsMarsData = New clsMarsData
    ''' <summary>
    ''' Shared progress display: ProcessTasks updates it before each action, and the FTP
    ''' transfer-status handler reports upload percentages through it.
    ''' </summary>
    Dim oUI As clsMarsUI = New clsMarsUI
    ''' <summary>
    ''' Handoff from FTPUpload to FTPUploadThread: the path of the file the worker thread should
    ''' send, set just before each thread starts.
    ''' </summary>
    Dim ThreadFile As String
    ''' <summary>
    ''' Handoff back from FTPUploadThread: the worker clears it and stores any send exception, and
    ''' FTPUpload rethrows it on its own thread once the worker has finished.
    ''' </summary>
    Dim ThreadError As Exception
    ''' <summary>
    ''' Only FTPUpload assigns this field. The other FTP helpers connect through local variables, so
    ''' only uploads raise FileTransferStatus into the progress handler below.
    ''' </summary>
    Friend WithEvents oFtp As FtpClient

    ''' <summary>
    ''' Stage of a schedule run passed to TaskPreProcessor. Only BEFORE, AFTERDEL and AFTERPROD
    ''' select tasks there; BOTH and NONE match no case and run nothing.
    ''' </summary>
    Enum enRunTime
        BEFORE = 0
        AFTERDEL = 1
        AFTERPROD = 2
        BOTH = 3
        NONE = 4
    End Enum

    ''' <summary>
    ''' Chooses which AfterType column value ('Delivery' or 'Production') ProcessTasks filters on
    ''' for AFTER and BOTH tasks.
    ''' </summary>
    Enum enAfterType
        DELIVERY
        PRODUCTION
    End Enum

    ''' <summary>
    ''' Direction for MoveTask: Up lowers a task's OrderID by one, Down raises it by one.
    ''' </summary>
    Enum TaskDirection
        Up = 1
        Down = 2
    End Enum

    ''' <summary>
    ''' Maps a run stage to ProcessTasks calls, with results discarded. A BOTH task runs at the
    ''' BEFORE stage and again after its own AfterType. For example, a BOTH/Delivery task runs first
    ''' in the BEFORE pass, ahead of the plain BEFORE tasks, and again in the AFTERDEL pass after
    ''' the AFTER/Delivery tasks. Within each call, tasks run in OrderID order.
    ''' </summary>
    Public Function TaskPreProcessor(ByVal nScheduleID As Integer, ByVal oRunTime As enRunTime)

        Select Case oRunTime
            Case enRunTime.BEFORE
                ProcessTasks(nScheduleID, "BOTH", enAfterType.DELIVERY)
                ProcessTasks(nScheduleID, "BOTH", enAfterType.PRODUCTION)
                ProcessTasks(nScheduleID, "BEFORE")
            Case enRunTime.AFTERDEL
                ProcessTasks(nScheduleID, "AFTER", enAfterType.DELIVERY)
                ProcessTasks(nScheduleID, "BOTH", enAfterType.DELIVERY)
            Case enRunTime.AFTERPROD
                ProcessTasks(nScheduleID, "AFTER", enAfterType.PRODUCTION)
                ProcessTasks(nScheduleID, "BOTH", enAfterType.PRODUCTION)
        End Select

    End Function

    ''' <summary>
    ''' Removes the task row and its TaskOptions row, which MergePDFs reads for PDF details and
    ''' security. Remaining tasks keep their OrderID values; nothing is renumbered.
    ''' </summary>
    Public Function DeleteTask(ByVal nTaskID As Integer)
        Dim SQL As String = _
        "DELETE FROM Tasks WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL)

        SQL = "DELETE FROM TaskOptions WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL)

    End Function

    ''' <summary>
    ''' Swaps a task's OrderID with its neighbour's in the same schedule. For example, moving the
    ''' task at 3 up parks the task at 2 on 99999, sets the moving task to 2, then sets the parked
    ''' row to 3.
    ''' </summary>
    Public Function MoveTask(ByVal ScheduleID As Integer, ByVal nTaskID As Integer, ByVal oDirection As TaskDirection)
        Dim SQL As String
        Dim nOrderID As Integer
        Dim oRs As ADODB.Recordset

        SQL = "SELECT OrderID FROM Tasks WHERE TaskID = " & nTaskID

        oRs = clsMarsData.GetData(SQL)

        ' The task must exist; reading a field of an empty recordset raises, which propagates to
        ' the caller.
        nOrderID = oRs.Fields("orderid").Value

        Select Case oDirection
            Case TaskDirection.Up
                ' Position 1 is the top, so an Up request there is ignored.
                If nOrderID <> 1 Then

                    ' The neighbour is parked on a temporary value first. Otherwise, after the
                    ' next update, both rows would share the same OrderID and the final update
                    ' could not tell them apart.
                    clsMarsData.WriteData("UPDATE Tasks SET OrderID = 99999 WHERE OrderID = " & nOrderID - 1 & " AND ScheduleID = " & ScheduleID)

                    clsMarsData.WriteData("UPDATE Tasks SET OrderID = " & nOrderID - 1 & " WHERE TaskID = " & nTaskID)
                    ' Moves the parked neighbour into the slot the moving task has just left.
                    clsMarsData.WriteData("UPDATE Tasks SET OrderID = " & nOrderID & " WHERE OrderID = 99999")
                End If
            Case TaskDirection.Down
                ' GetOrderID returns the highest OrderID plus one, so this is the last position.
                ' With orders 1 to 4 it returns 5, and a task at 4 is not moved down.
                If nOrderID <> Me.GetOrderID(ScheduleID) - 1 Then

                    clsMarsData.WriteData("UPDATE Tasks SET OrderID = 99999 WHERE OrderID = " & nOrderID + 1 & " AND ScheduleID = " & ScheduleID)

                    clsMarsData.WriteData("UPDATE Tasks SET OrderID = " & nOrderID + 1 & " WHERE TaskID = " & nTaskID)
                    clsMarsData.WriteData("UPDATE Tasks SET OrderID = " & nOrderID & " WHERE OrderID = 99999")
                End If
        End Select
    End Function

    ''' <summary>
    ''' Returns the next free OrderID for a schedule: the current maximum plus one. When the
    ''' schedule has no tasks, MAX yields a null or no row, every branch leaves 0, and the result is
    ''' 1.
    ''' </summary>
    Public Function GetOrderID(ByVal ScheduleID As Integer) As Integer
        Dim SQL As String = "SELECT MAX(OrderID) FROM Tasks WHERE ScheduleID =" & ScheduleID
        Dim oRs As ADODB.Recordset
        Dim nOrderID As Integer

        oRs = clsMarsData.GetData(SQL)

        If oRs Is Nothing = False Then
            If oRs.EOF = False Then
                If IsNull(oRs(0).Value, "") <> "" Then
                    nOrderID = oRs(0).Value
                Else
                    nOrderID = 0
                End If
            Else
                nOrderID = 0
            End If
        Else
            nOrderID = 0
        End If

        nOrderID += 1

        Return nOrderID
    End Function

    ''' <summary>
    ''' Runs one schedule's tasks for one run stage and returns True when all of them complete. Each
    ''' row's tasktype chooses a helper, and the generic Tasks columns mean different things per
    ''' type, as the comments on each case note. The first exception stops the remaining tasks,
    ''' records the failing task's type and name in the global error fields, and returns False.
    ''' </summary>
    Public Function ProcessTasks(ByVal nScheduleID As Integer, Optional ByVal sRunTime As String = "AFTER", _
    Optional ByVal oAfterType As enAfterType = enAfterType.DELIVERY) As Boolean
        Dim oRs As ADODB.Recordset
        Dim SQL As String
        Dim sType As String
        Dim sName As String
        Dim bIsHTML As Boolean
        Dim sMessage As String
        Dim oMsg As clsMarsMessaging
        Dim oParser As clsMarsParser
        Dim VBTaskType As String

10:     gErrorSuggest = String.Empty

        Try
20:         Dim oData As clsMarsData = New clsMarsData

60:         SQL = "SELECT * FROM Tasks " & _
            " WHERE ScheduleID = " & nScheduleID

70:         Select Case sRunTime
                ' AFTER and BOTH also filter on AfterType, so the same schedule can hold separate
                ' task lists for the delivery and production stages.
                Case "AFTER"
90:                 Select Case oAfterType
                        Case enAfterType.DELIVERY
100:                        SQL = SQL & " AND RunWhen = 'AFTER' AND AfterType = 'Delivery'"
                        Case enAfterType.PRODUCTION
110:                        SQL = SQL & " AND RunWhen = 'AFTER' AND AfterType = 'Production'"
                    End Select
                Case "BOTH"
                    Select Case oAfterType
                        Case enAfterType.DELIVERY
130:                        SQL = SQL & " AND RunWhen = 'BOTH' AND AfterType = 'Delivery'"
                        Case enAfterType.PRODUCTION
140:                        SQL = SQL & " AND RunWhen = 'BOTH' AND AfterType = 'Production'"
                    End Select
                Case "BEFORE"
160:                SQL = SQL & " AND RunWhen = 'BEFORE'"
                ' NONE adds no filter, so every task of the schedule runs whatever its RunWhen.
                ' Any other string not listed here has the same effect, because the Select has no
                ' Case Else.
                Case "NONE"
180:                SQL = SQL & ""
            End Select


190:        SQL = SQL & " ORDER BY OrderID"

200:        oRs = clsMarsData.GetData(SQL)

210:        If oRs Is Nothing = False Then

220:            Do While oRs.EOF = False
230:                sType = oRs("tasktype").Value
240:                sName = oRs("taskname").Value

250:                Select Case sType.ToLower
                        ' programpath is the merged output file, filelist the pipe-separated
                        ' source PDFs, and replacefiles the overwrite flag. The TaskID is passed
                        ' so MergePDFs can read TaskOptions.
                        Case "mergepdf"
260:                        VBTaskType = "Merge PDF"
270:                        oUI.BusyProgress(75, "Custom actions: Merge PDF Files...")
280:                        MergePDFs(oRs("taskid").Value, oRs("programpath").Value, oRs("filelist").Value, oRs("replacefiles").Value)
                        ' programpath is the destination folder, filelist the pipe-separated
                        ' sources (wildcards allowed), and replacefiles decides whether existing
                        ' copies are overwritten.
                        Case "copyfile"
300:                        VBTaskType = "Copy File"
310:                        oUI.BusyProgress(75, "Custom actions: Copy File...")
320:                        CopyFiles(oRs("programpath").Value, oRs("filelist").Value, oRs("replacefiles").Value)
                        ' filelist holds pipe-separated paths or wildcard patterns to delete.
                        Case "deletefile"
340:                        VBTaskType = "Delete File"
350:                        oUI.BusyProgress(75, "Custom actions: Delete File...")
360:                        DeleteFiles(oRs("filelist").Value)
                        ' Mail tasks are built field by field from the row. Subject, body,
                        ' recipients and attachments all pass through the parser before sending.
                        Case "sendmail"
380:                        VBTaskType = "Send Mail"
390:                        oUI.BusyProgress(75, "Custom actions: Send Mail...")

400:                        oMsg = New clsMarsMessaging

500:                        oParser = New clsMarsParser

                            ' programpath holds the message format for mail tasks. "HTML" makes
                            ' the body parse in HTML mode, and the raw format string is also
                            ' passed on to SendSMTP.
                            Dim sFormat As String
                            Dim sendTo As String
                            Dim attachments As String
                            Dim subject As String
                            Dim cc As String
                            Dim bcc As String
                            Dim printerName As String

650:                        sFormat = ""
660:                        attachments = ""
670:                        printerName = ""
680:                        bIsHTML = False

690:                        sFormat = oRs("programpath").Value

700:                        If sFormat = "HTML" Then
710:                            bIsHTML = True
                            End If

730:                        sendTo = clsMarsMessaging.ResolveEmailAddress(oRs("sendto").Value)
740:                        subject = oRs("subject").Value

750:                        subject = oParser.ParseString(subject)

760:                        sMessage = oRs("msg").Value
770:                        sMessage = oParser.ParseString(sMessage, bIsHTML)

780:                        cc = clsMarsMessaging.ResolveEmailAddress(oRs("cc").Value)
790:                        bcc = clsMarsMessaging.ResolveEmailAddress(oRs("bcc").Value)

800:                        Console.WriteLine(sMessage)

810:                        attachments = IsNull(oRs("filelist").Value, "")

820:                        attachments = oParser.ParseString(attachments)
830:                        printerName = IsNull(oRs("printername").Value, "Default")


840:                        sendTo = oParser.ParseString(sendTo)
850:                        cc = oParser.ParseString(cc)
860:                        bcc = oParser.ParseString(bcc)


                            'Send the message

880:                        If MailType = gMailType.MAPI Then
890:                            clsMarsMessaging.SendMAPI(sendTo, subject, sMessage, "Single", "", 0, attachments, cc, bcc)
                            ElseIf MailType = gMailType.SMTP Or MailType = gMailType.CRDMAIL Then
910:                            clsMarsMessaging.SendSMTP(sendTo, subject, sMessage, "Single", "", 0, attachments, cc, bcc, "", False, "", True, True, sFormat, printerName)
                            ElseIf MailType = gMailType.GROUPWISE Then
930:                            clsMarsMessaging.SendGROUPWISE(sendTo, cc, bcc, subject, sMessage, "", "Single", attachments)
                            End If
                        ' programpath is the folder to create. Parsing and creation happen in
                        ' CreateFolder.
                        Case "createfolder"
960:                        VBTaskType = "Create Folder"
970:                        oUI.BusyProgress(75, "Custom actions: Create Folder...")
980:                        CreateFolder(oRs("programpath").Value)
                        ' programpath is the folder to move, and filelist the parent folder it
                        ' moves into under its own name.
                        Case "movefolder"
1010:                       VBTaskType = "Move Folder"
1020:                       oUI.BusyProgress(75, "Custom actions: Move Folder...")
1030:                       MoveFolder(oRs("programpath").Value, oRs("filelist").Value)
                        ' pauseint holds the delay amount handed to _Delay. The next task waits
                        ' until it returns.
                        Case "pause"
1050:                       VBTaskType = "Pause"
1060:                       oUI.BusyProgress(75, "Custom actions: Pause...")
1070:                       _Delay(oRs("pauseint").Value)
                        ' filelist holds the pipe-separated files to print, and printername the
                        ' printer to make default while they are sent.
                        Case "print"
1090:                       VBTaskType = "Print File"
1100:                       oUI.BusyProgress(75, "Custom actions: Print File...")
1110:                       PrintFiles(oRs("filelist").Value, oRs("printername").Value)
                        ' programpath is the executable, programparameters its arguments, and
                        ' windowstyle one of normal, maximized, minimized or hidden.
                        Case "program"
1130:                       VBTaskType = "Run Program"
1140:                       oUI.BusyProgress(75, "Custom actions: Run Program...")
1150:                       RunProgram(oRs("programpath").Value, oRs("programparameters").Value, oRs("windowstyle").Value)
                        ' programpath is the current path or wildcard pattern, filelist the new
                        ' path, and replacefiles the overwrite flag.
                        Case "renamefile"
1170:                       VBTaskType = "Rename File"
1180:                       oUI.BusyProgress(75, "Custom actions: Rename File...")
1190:                       RenameFile(oRs("programpath").Value, oRs("filelist").Value, oRs("replacefiles").Value)
                        ' programpath is started through a Process with only its file name set.
                        ' The task continues at once, without waiting for it.
                        Case "webbrowse"
1210:                       VBTaskType = "Web Browse"
1220:                       Dim oProcess As New Process
1230:                       oUI.BusyProgress(75, "Custom actions: Web Browse...")
1240:                       oProcess.StartInfo.FileName = oRs("programpath").Value
1250:                       oProcess.Start()

                        ' msg is the text to write, programpath the target file, and replacefiles
                        ' chooses between replacing and the other SaveTextToFile mode.
                        Case "writefile"
1270:                       VBTaskType = "Write to File"
1280:                       oUI.BusyProgress(75, "Custom actions: Write to File...")
1290:                       WriteText(oRs("msg").Value, oRs("programpath").Value, oRs("replacefiles").Value)
                        ' programpath is the script file and programparameters the pipe-delimited
                        ' connection details read by ExecuteQuery.
                        Case "sqlscript"
1310:                       VBTaskType = "Execute SQL Script"
1320:                       oUI.BusyProgress(75, "Custom actions: Execute SQL Script...")
1330:                       ExecuteFromFile(oRs("programpath").Value, oRs("programparameters").Value)

                        ' The columns shift for procedures: printername holds the procedure name,
                        ' programpath its parameters and programparameters the connection details.
                        Case "sqlproc"
1350:                       VBTaskType = "Execute SQL Procedure"
1360:                       oUI.BusyProgress(75, "Custom actions: Execute SQL Proc...")
1370:                       ExecuteProc(oRs("printername").Value, oRs("programpath").Value, oRs("programparameters").Value)
                        ' All of these table-changing types share one path: msg holds the full
                        ' statement and programparameters the connection details.
                        Case "dbupdate", "dbinsert", "dbdelete", "dbcreatetable", "dbdeletetable", "dbmodifytable_add", "dbmodifytable_drop"
1390:                       VBTaskType = "DB Modify"
1400:                       oUI.BusyProgress(75, "Custom actions: Execute Query...")

1410:                       ExecuteQuery(oRs("msg").Value, oRs("programparameters").Value)
                        ' FTPUpload traps its own errors and returns False with gErrorDesc set, so
                        ' the task rethrows that text to reach the handler below. Uploads pass
                        ' "FTP" as the connection type rather than the row's ftptype.
                        Case "ftpupload"
1430:                       VBTaskType = "FTP Upload"
1440:                       oUI.BusyProgress(75, "Custom actions: Upload file...")
1450:                       If FTPUpload(oRs("ftpserver").Value, oRs("ftpport").Value, oRs("ftpuser").Value, oRs("ftppassword").Value, oRs("ftpdirectory").Value, oRs("filelist").Value, "FTP") = False Then Throw New Exception(gErrorDesc)
                        ' replacefiles is converted to Boolean for the overwrite choice, and a
                        ' null ftptype falls back to plain "FTP".
                        Case "ftpdownload"
1470:                       VBTaskType = "FTP Download"
1480:                       oUI.BusyProgress(75, "Custom actions: Download File...")
1490:                       FTPDownload(oRs("ftpserver").Value, oRs("ftpport").Value, oRs("ftpuser").Value, oRs("ftppassword").Value, _
                            oRs("ftpdirectory").Value, oRs("filelist").Value, oRs("programpath").Value, Convert.ToBoolean(oRs("replacefiles").Value), IsNull(oRs("ftptype").Value, "FTP"))
                        ' filelist is the remote file name, deleted relative to ftpdirectory after
                        ' connecting.
                        Case "ftpdeletefile"
1510:                       VBTaskType = "FTP Delete File"
1520:                       oUI.BusyProgress(75, "Custom actions: Delete File (FTP)...")
1530:                       FTPDeleteFile(oRs("ftpserver").Value, oRs("ftpport").Value, oRs("ftpuser").Value, oRs("ftppassword").Value, oRs("ftpdirectory").Value, _
                            oRs("filelist").Value, IsNull(oRs("ftptype").Value, "FTP"))
                        ' programpath is the name of the new remote folder, created inside
                        ' ftpdirectory.
                        Case "ftpcreatedirectory"
1550:                       VBTaskType = "FTP Create Directory"
1560:                       oUI.BusyProgress(75, "Custom actions: Create Directory (FTP)...")
1570:                       FTPCreateDirectory(oRs("ftpserver").Value, oRs("ftpport").Value, oRs("ftpuser").Value, _
                            oRs("ftppassword").Value, oRs("ftpdirectory").Value, oRs("programpath").Value, IsNull(oRs("ftptype").Value, "FTP"))
                        ' filelist is the remote folder to remove, relative to ftpdirectory.
                        Case "ftpdeletedirectory"
1590:                       VBTaskType = "FTP Delete Directory"
1600:                       oUI.BusyProgress(75, "Custom actions: Delete Directory (FTP)...")
1610:                       FTPDeleteDirectory(oRs("ftpserver").Value, oRs("ftpport").Value, oRs("ftpuser").Value, _
                            oRs("ftppassword").Value, oRs("ftpdirectory").Value, oRs("filelist").Value, IsNull(oRs("ftptype").Value, "FTP"))
                        ' programpath is the full existing parent key, including its hive, and
                        ' filelist is the name of the subkey created under it.
                        Case "registrycreatekey"
1630:                       VBTaskType = "Create Registry Key"
1640:                       oUI.BusyProgress(75, "Custom actions: Create Key...")
1650:                       CreateRegistryKey(oRs("programpath").Value, oRs("filelist").Value)
                        ' programpath is the full key, including its hive, to remove.
                        Case "registrydeletekey"
1670:                       VBTaskType = "Delete Registry Key"
1680:                       oUI.BusyProgress(75, "Custom actions: Delete Key...")
1690:                       DeleteRegistryKey(oRs("programpath").Value)
                        ' programpath is the full key, programparameters the value name and
                        ' filelist the data written to it.
                        Case "registrysetkey"
1710:                       VBTaskType = "Set Registry Key"
1720:                       oUI.BusyProgress(75, "Custom actions: Set Key Value...")
1730:                       SetRegistryKey(oRs("programpath").Value, oRs("programparameters").Value, oRs("filelist").Value)
                        ' The columns shift here too: subject holds the object kind (report,
                        ' automation or package) and pauseint holds that object's ID.
                        Case "runschedule"
1750:                       VBTaskType = "Execute Schedule"
1760:                       oUI.BusyProgress(75, "Custom actions: Run schedule...")

1790:                       Dim oFileList As String = oRs("subject").Value
1800:                       Dim nID As Integer = oRs("pauseint").Value

1810:                       RunSchedule(oFileList, nID)
                        ' programpath is the zip file to produce and filelist the pipe-separated
                        ' files to put in it.
                        Case "zipfiles"
1830:                       VBTaskType = "Zip File"
1840:                       oUI.BusyProgress(75, "Custom action: Zipping files...")
1850:                       _ZipFiles(oRs("programpath").Value, oRs("filelist").Value)
                        ' programpath is the zip file to extract and filelist the folder it
                        ' extracts into.
                        Case "unzipfile"
1870:                       VBTaskType = "Unzip File"
1880:                       oUI.BusyProgress(75, "Custom action: Unzipping files...")
1890:                       _UnzipFiles(oRs("programpath").Value, oRs("filelist").Value)
                    End Select

1910:               oRs.MoveNext()

1920:
                Loop

            End If

1940:       oUI.BusyProgress(0, "Ready", True)

1950:       oRs.Close()

1960:       Return True
        Catch ex As Exception
            ' VBTaskType and sName are set at the start of each task, so they name the task that
            ' failed. A failure before the first row leaves them unset.
            gErrorDesc = "Task Execution: " & VBTaskType & "[" & sName & "] - " & ex.Message
            gErrorNumber = Err.Number
            gErrorSource = System.Reflection.MethodInfo.GetCurrentMethod.Name
            gErrorLine = Erl()

            ' gErrorSuggest is cleared at the start of each run, so only a hint set during this
            ' run (such as the one CopyFiles sets) reaches _ErrorHandle.
            _ErrorHandle(gErrorDesc, Err.Number, System.Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), gErrorSuggest)
            Return False
        End Try



    End Function

    ''' <summary>
    ''' Starts another schedule by kind and ID. An unknown kind, or a report or package with no
    ''' attribute row, runs nothing and raises no error.
    ''' </summary>
    Private Sub RunSchedule(ByVal sObject As String, ByVal nID As Integer)
        Dim oSchedule As New clsMarsReport
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        Select Case sObject.ToLower
            Case "report"
                SQL = "SELECT Dynamic,Bursting FROM ReportAttr WHERE ReportID =" & nID

                oRs = clsMarsData.GetData(SQL)

                If oRs Is Nothing = False Then
                    If oRs.EOF = False Then
                        ' Dynamic is checked before Bursting. A report flagged "1" for both runs
                        ' only as dynamic, and one flagged for neither runs as a single schedule.
                        If IsNull(oRs(0).Value, "0") = "1" Then
                            oSchedule.RunDynamicSchedule(nID)
                        ElseIf IsNull(oRs(1).Value, "0") = "1" Then
                            oSchedule.RunBurstingSchedule(nID)
                        Else
                            oSchedule.RunSingleSchedule(nID)
                        End If
                    End If
                End If
            Case "automation"
                Dim oAuto As New clsMarsAutoSchedule

                oAuto.ExecuteAutomationSchedule(nID)

            Case "package"
                SQL = "SELECT Dynamic FROM PackageAttr WHERE PackID =" & nID

                oRs = clsMarsData.GetData(SQL)

                If oRs Is Nothing = False Then
                    If oRs.EOF = False Then
                        If IsNull(oRs(0).Value, "0") = "1" Then
                            oSchedule.RunDynamicPackageSchedule(nID)
                        Else
                            oSchedule.RunPackageSchedule(nID)
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Writes a registry value. The first path segment picks the hive, and only HKEY_LOCAL_MACHINE
    ''' and HKEY_CURRENT_USER are recognised; any other root writes nothing. The path is lower-cased
    ''' before the root prefix is removed, so "HKEY_CURRENT_USER\Software\App" becomes
    ''' "software\app". Registry names are case-insensitive, so the same key is opened.
    ''' </summary>
    Private Sub SetRegistryKey(ByVal sPath As String, ByVal sKey As String, ByVal sVal As Object)
        Dim oUI As New clsMarsUI
        Dim sRoot As String
        Dim path As String

        sRoot = sPath.Split("\")(0).ToLower

        Select Case sRoot
            Case "hkey_local_machine"
                path = sPath.ToLower
                path = path.Replace("hkey_local_machine\", String.Empty)

                oUI.SaveRegistry(Registry.LocalMachine, path, sKey, sVal)
            Case "hkey_current_user"
                path = sPath.ToLower
                path = path.Replace("hkey_current_user\", String.Empty)

                oUI.SaveRegistry(Registry.CurrentUser, path, sKey, sVal)
        End Select

    End Sub

    ''' <summary>
    ''' Creates a subkey under an existing key. Any root other than HKEY_LOCAL_MACHINE is treated as
    ''' HKEY_CURRENT_USER. OpenSubKey returns Nothing when the parent key does not exist, so the
    ''' parent must already exist for CreateSubKey to succeed.
    ''' </summary>
    Private Sub CreateRegistryKey(ByVal sPath As String, ByVal sKey As String)
        Dim sRoot As String = sPath.Split("\")(0).ToLower
        Dim ckey As RegistryKey

        sPath = sPath.ToLower

        If sRoot = "hkey_local_machine" Then
            sPath = sPath.Replace("hkey_local_machine\", String.Empty)

            ckey = Registry.LocalMachine
            'here we open the appropriate subkey inside the HKEY_LOCAL_MACHINE:
            'we set the second argument to true in order to enable writing on this node
            ckey = ckey.OpenSubKey(sPath, True)
            'at the very last we create the new key inside this node.
            'The rest is done by the system
            ckey.CreateSubKey(sKey)
            'of course, everything we've done on the registry with classes like
            'RegistryKey (Registry, ecc..), is turned over the disk only AFTER we call
            'the Close method on the object containing our modifications
            ckey.Close()
        Else
            sPath = sPath.Replace("hkey_current_user\", String.Empty)

            ckey = Registry.CurrentUser
            ckey = ckey.OpenSubKey(sPath, True)
            ckey.CreateSubKey(sKey)
            ckey.Close()
        End If
    End Sub

    ''' <summary>
    ''' Deletes a registry key. Any root other than HKEY_LOCAL_MACHINE is treated as
    ''' HKEY_CURRENT_USER. The single-argument DeleteSubKey raises when the key is missing or still
    ''' has subkeys, which fails the task.
    ''' </summary>
    Private Sub DeleteRegistryKey(ByVal sPath As String)
        Dim sRoot As String = sPath.Split("\")(0).ToLower
        Dim ckey As RegistryKey

        sPath = sPath.ToLower

        If sRoot = "hkey_local_machine" Then
            sPath = sPath.Replace("hkey_local_machine\", String.Empty)
            ckey = Registry.LocalMachine
            ckey.DeleteSubKey(sPath)
            ckey.Close()
        Else
            sPath = sPath.Replace("hkey_current_user\", String.Empty)
            ckey = Registry.CurrentUser
            ckey.DeleteSubKey(sPath)
            ckey.Close()
        End If
    End Sub


    Private Sub ExecuteProc(ByVal sProc As String, ByVal sParameters As String, ByVal sConn As String)
        Dim oParse As New clsMarsParser
        Dim sCommand As String

        sCommand = oParse.ParseString(sProc, False, True) & " " & oParse.ParseString(sParameters, False, True)

        ExecuteQuery(sCommand, sConn)
    End Sub

    ''' <summary>
    ''' An empty file ends the task without opening a connection. Otherwise the whole text goes to
    ''' ExecuteQuery as one command; it is not split into separate statements.
    ''' </summary>
    Private Sub ExecuteFromFile(ByVal sPath As String, ByVal sConn As String)
        'reads a txt file and extracts the SQL Commands from it and then executes them
        Dim sReadText As String = ReadTextFromFile(sPath)

        If sReadText.Length = 0 Then Return

        ExecuteQuery(sReadText, sConn)
    End Sub

    ''' <summary>
    ''' Opens a fresh ADO connection for each command. The first, second and third pipe-delimited
    ''' parts of sConn are passed in that order as Open's three arguments. The command is parsed
    ''' once more before Execute, and the connection is closed after Execute returns.
    ''' </summary>
    Private Sub ExecuteQuery(ByVal sCommand As String, ByVal sConn As String)
        Dim oRs As ADODB.Connection = New ADODB.Connection
        Dim oParse As New clsMarsParser
        Dim sProvider As String
        Dim sPassword As String
        Dim sUserID As String

        sProvider = GetDelimitedWord(sConn, 1, "|")
        sPassword = GetDelimitedWord(sConn, 2, "|")
        sUserID = GetDelimitedWord(sConn, 3, "|")

        oRs.Open(sProvider, sPassword, sUserID)

        oRs.Execute(oParse.ParseString(sCommand, False, True))

        oRs.Close()

        oRs = Nothing
    End Sub

    ''' <summary>
    ''' Renames one file, or every file matching a wildcard in the name part of the original path. A
    ''' single file moves to the new path exactly. Wildcard matches keep the text before their first
    ''' dot and take the extension from the new name. For example, pattern "*.txt" with new name
    ''' "x.csv" turns "report.txt" into "report.csv" in the new folder, and "x" itself is unused.
    ''' </summary>
    Private Sub RenameFile(ByVal sOriginal As String, ByVal sNew As String, ByVal nReplace As Integer)
        Dim sDir As String
        Dim oParser As New clsMarsParser

        sOriginal = oParser.ParseString(sOriginal)
        sNew = oParser.ParseString(sNew)

        sDir = GetDirectory(sNew)

        ' Parses the destination folder before any move, the same call CreateFolder relies on.
        oParser.ParseDirectory(sDir)

        If ExtractFileName(sOriginal).IndexOf("*") = -1 Then


            ' With replace set, an existing target is deleted so File.Move, which will not
            ' overwrite, can succeed. Without it, the task quietly does nothing.
            If Convert.ToBoolean(nReplace) Then
                If IO.File.Exists(sNew) = True Then
                    IO.File.Delete(sNew)
                End If
            Else
                If IO.File.Exists(sNew) = True Then
                    Exit Sub
                End If
            End If

            IO.File.Move(sOriginal, sNew)
        Else
            Dim sExt As String = ""
            Dim searchString As String
            Dim destPath As String
            Dim sourcePath As String
            Dim sourceFile As String
            Dim destinationFile As String
            Dim newFile As String

            sourcePath = GetDirectory(sOriginal)
            searchString = ExtractFileName(sOriginal)
            destPath = GetDirectory(sNew)
            destinationFile = ExtractFileName(sNew)

            If destinationFile.IndexOf(".") > -1 Then
                ' Only the text between the first and second dot is taken, so "x.tar.gz" gives
                ' "tar".
                sExt = destinationFile.Split(".")(1)
            End If

            For Each sFile As String In IO.Directory.GetFiles(sourcePath)

                sourceFile = ExtractFileName(sFile)

                newFile = ""

                If sourceFile Like searchString Then

                    If sourceFile.IndexOf(".") > -1 Then
                        newFile = sourceFile.Split(".")(0)
                    End If

                    If sExt.Length > 0 Then
                        newFile &= "." & sExt
                    End If

                    ' In wildcard mode, any non-zero replace value deletes the target first.
                    ' File.Delete does not raise when the target is absent.
                    If nReplace Then
                        IO.File.Delete(destPath & newFile)
                    End If

                    ' Each move's failure is swallowed, so one locked or clashing file does not
                    ' stop the rest of the matches.
                    Try
                        IO.File.Move(sFile, destPath & newFile)
                    Catch : End Try
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Starts a program without waiting for it to exit. An unrecognised window style leaves oStyle
    ''' at its default of 0, which is ProcessWindowStyle.Normal.
    ''' </summary>
    Private Sub RunProgram(ByVal sPath As String, ByVal sArgs As String, ByVal sWindowStyle As String)
        Dim oProc As New Process
        Dim oStyle As ProcessWindowStyle

        oProc.StartInfo.FileName = sPath
        oProc.StartInfo.Arguments = sArgs

        Select Case sWindowStyle.ToLower
            Case "normal"
                oStyle = ProcessWindowStyle.Normal
            Case "maximized"
                oStyle = ProcessWindowStyle.Maximized
            Case "minimized"
                oStyle = ProcessWindowStyle.Minimized
            Case "hidden"
                oStyle = ProcessWindowStyle.Hidden
        End Select

        oProc.StartInfo.WindowStyle = oStyle

        oProc.Start()

    End Sub

    ''' <summary>
    ''' Merges the listed PDFs into one destination file, then applies any summary, watermark and
    ''' security settings from the task's TaskOptions row.
    ''' </summary>
    Private Sub MergePDFs(ByVal nTaskID As Integer, ByVal sDestination As String, ByVal sFileList As String, ByVal nReplace As Integer)
        Dim sFiles() As String
        Dim nCount As Integer = 0

        ' nReplace is compared as a number: 0 keeps an existing destination and skips the task,
        ' and 1 deletes it first. Any other value leaves the file until the copy below overwrites
        ' it.
        If nReplace = False And IO.File.Exists(sDestination) = True Then
            Exit Sub
        ElseIf nReplace = 1 And IO.File.Exists(sDestination) = True Then
            IO.File.Delete(sDestination)
        End If


        ' An entry ending in "*.pdf" expands to every file in that folder ending in ".pdf". For
        ' example, "C:\in\*.pdf" lists "C:\in\". The ending check is case-sensitive, so ".PDF"
        ' files are not included.
        For Each sFile As String In sFileList.Split("|")
            If sFile.Length > 0 Then
                If sFile.EndsWith("*.pdf") Then
                    For Each ssFile As String In IO.Directory.GetFiles(sFile.Replace("*.pdf", String.Empty))
                        If ssFile.EndsWith(".pdf") Then
                            ' The array grows by one element per accepted file, keeping the order
                            ' of the list and of the folder listing.
                            ReDim Preserve sFiles(nCount)

                            sFiles(nCount) = ssFile

                            nCount += 1
                        End If
                    Next
                Else
                    ReDim Preserve sFiles(nCount)

                    sFiles(nCount) = sFile

                    nCount += 1
                End If
            End If
        Next

        ' No usable entries means nothing is produced and no error is raised.
        If sFiles Is Nothing Then Exit Sub

        ' Merging needs at least two files. With one source, nothing is written to the
        ' destination.
        If sFiles.Length > 1 Then
            Dim oPDF As New clsMarsPDF
            Dim sOutput As String
            Dim sCopy As String

            ' The merge writes to a path chosen by clsMarsPDF, named after the destination's file
            ' name. That result is then copied over the destination.
            sOutput = oPDF.MergePDFFiles(sFiles, ExtractFileName(sDestination), False, "")


            IO.File.Copy(sOutput, sDestination, True)

            Try
                For Each sCopy In IO.Directory.GetFiles(clsMarsReport.m_OutputFolder)
                    If sCopy.StartsWith("{") Then
                        IO.File.Delete(sCopy)
                    End If
                Next
            Catch : End Try

            Try
                Dim oRs As ADODB.Recordset = clsMarsData.GetData("SELECT * FROM TaskOptions WHERE TaskID = " & nTaskID)

                If oRs.EOF = False Then
                    Dim oParse As New clsMarsParser

                    ' Failures while setting the summary or watermark are swallowed, so missing or
                    ' invalid info fields do not stop the security step.
                    Try
                        Dim sTitle As String = oParse.ParseString(oRs("infotitle").Value)
                        Dim sAuthor As String = oParse.ParseString(oRs("infoauthor").Value)
                        Dim sSubject As String = oParse.ParseString(oRs("infosubject").Value)
                        Dim sKeywords As String = oParse.ParseString(oRs("infokeywords").Value)
                        Dim sProducer As String = oParse.ParseString(oRs("infoproducer").Value)
                        Dim dCreated As Date = oRs("infocreated").Value

                        oPDF.SetPDFSummary(sTitle, sAuthor, sSubject, sKeywords, dCreated, sProducer, sDestination)

                        oPDF.AddWatermark(sDestination, IsNull(oRs("pdfwatermark").Value, ""), 0)
                    Catch : End Try

                    ' A pdfsecurity value of 1 applies the stored permission flags and the owner
                    ' and user passwords, after parsing them.
                    If IsNull(oRs("pdfsecurity").Value, 0) = 1 Then
                        Dim oPass As String = oParse.ParseString(IsNull(oRs("pdfpassword").Value, ""))
                        Dim oUser As String = oParse.ParseString(IsNull(oRs("userpassword").Value, ""))

                        oPDF.SetPDFPermissions(sDestination, oRs("canprint").Value, oRs("cancopy").Value, _
                        oRs("canedit").Value, oRs("cannotes").Value, oRs("canfill").Value, _
                        oRs("canaccess").Value, oRs("canassemble").Value, oRs("canprintfull").Value, oPass, oUser)
                    End If

                End If
                oRs.Close()
            Catch
                ' Protection asked for and not applied fails the task, so the PDF isn't passed on
                ' unprotected as if it were done.
                Throw
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Copies each listed file, or each wildcard match, into the destination folder under its own
    ''' name. Without replace, File.Copy raises if a copy already exists, which aborts the task with
    ''' the hint set below.
    ''' </summary>
    Private Sub CopyFiles(ByVal sDestination As String, ByVal sFile As String, ByVal nReplace As Integer)
        Dim sFileList() As String
        Dim sourceName As String
        Dim searchString As String

        gErrorSuggest = "Please make sure that the file being copied exists and that you have access rights to the original file as well the destination folder and drive"

        sFileList = sFile.Split("|")

        sFile = ""

        Dim bReplace As Boolean

        bReplace = CBool(nReplace)


        ' The backslash is added before parsing, so the destination can be joined directly with
        ' each file name.
        If sDestination.EndsWith("\") = False Then sDestination &= "\"

        Dim oParse As New clsMarsParser

        sDestination = oParse.ParseString(sDestination)

        For Each sFile In sFileList
            If sFile.Length > 0 Then
                ' A wildcard is matched with Like against file names in the entry's folder,
                ' without looking in subfolders.
                If sFile.IndexOf("*") > -1 Then
                    searchString = ExtractFileName(sFile)

                    For Each file As String In IO.Directory.GetFiles(GetDirectory(sFile))
                        If ExtractFileName(file) Like searchString Then
                            sourceName = ExtractFileName(file)
                            System.IO.File.Copy(file, sDestination & sourceName, bReplace)
                        End If
                    Next
                Else
                    sourceName = ExtractFileName(sFile)

                    System.IO.File.Copy(sFile, sDestination & sourceName, bReplace)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Deletes each listed path or wildcard match. Entries are used as given, without passing
    ''' through the parser.
    ''' </summary>
    Private Sub DeleteFiles(ByVal sFile As String)
        Dim sFileList() As String
        Dim sName As String
        Dim dir As Object

        sFileList = sFile.Split("|")
        sFile = ""

        For Each sFile In sFileList

            sName = ExtractFileName(sFile)

            If sName.IndexOf("*") > -1 Then

                dir = GetDirectory(sFile)

                For Each file As String In IO.Directory.GetFiles(dir)
                    ' Both sides are lower-cased, so wildcard matching here ignores case, unlike
                    ' in CopyFiles and RenameFile.
                    If ExtractFileName(file).ToLower Like sName.ToLower Then

                        IO.File.Delete(file)

                    End If
                Next

            Else

                ' File.Delete does not raise when the file is already gone. Empty list entries,
                ' such as one from a trailing pipe, are skipped.
                If sFile.Length > 0 Then
                    IO.File.Delete(sFile)
                End If

            End If

        Next

    End Sub

    ''' <summary>
    ''' Resolves the path through the parser, then hands it to ParseDirectory, which the write and
    ''' rename actions also call on their target folders.
    ''' </summary>
    Private Sub CreateFolder(ByVal sPath As String)
        Dim oParse As New clsMarsParser

        sPath = oParse.ParseString(sPath)

        oParse.ParseDirectory(sPath)

    End Sub

    ''' <summary>
    ''' Moves a folder under a new parent, keeping its name. For example, "C:\data\reports\" to
    ''' "C:\archive" trims the slash, takes "reports" and moves it to "C:\archive\reports".
    ''' Directory.Move raises across volumes or when that target already exists.
    ''' </summary>
    Private Sub MoveFolder(ByVal sOriginal As String, ByVal sDestination As String)
        Dim sFolders() As String = sOriginal.TrimEnd("\"c, "/"c).Split("\"c, "/"c)
        Dim nUpper As Integer = sFolders.GetUpperBound(0)
        Dim sCurrentDir As String = sFolders(nUpper)

        IO.Directory.Move(sOriginal, sDestination.TrimEnd("\"c, "/"c) & "\" & sCurrentDir)
    End Sub

    ''' <summary>
    ''' Prints by launching each file with the shell "Print" verb, which uses the default printer.
    ''' The chosen printer is therefore made the default while the files are sent, and the previous
    ''' default is restored afterwards.
    ''' </summary>
    Private Sub PrintFiles(ByVal sFile As String, ByVal sPrinter As String)
        Dim oPrintClass As New clsPrinters
        Dim sPrinters() As String
        Dim sOldPrinter As String = oPrintClass.GetDefaultPrinter
        Dim oProc As Process

        oPrintClass.SetDefaultPrinter(sPrinter)

        sPrinters = sFile.Split("|")

        sFile = String.Empty

        For Each sFile In sPrinters
            If sFile.Length > 0 Then
                oProc = New Process
                oProc.StartInfo.FileName = sFile
                oProc.StartInfo.Verb = "Print"
                oProc.StartInfo.CreateNoWindow = True
                oProc.Start()
            End If
        Next

        oPrintClass.SetDefaultPrinter(sOldPrinter)
    End Sub

    ''' <summary>
    ''' Writes parsed text to a parsed path after preparing its folder. The fourth SaveTextToFile
    ''' argument is the inverse of the replace flag. If that call raises, it is retried once with
    ''' False in that position.
    ''' </summary>
    Private Sub WriteText(ByVal strData As String, ByVal FullPath As String, ByVal nReplace As Integer)
        Dim oParse As New clsMarsParser

        strData = oParse.ParseString(strData)
        FullPath = oParse.ParseString(FullPath)

        oParse.ParseDirectory(GetDirectory(FullPath))

        Try
            Dim replace As Boolean

            replace = (nReplace <> 0)

            SaveTextToFile(strData, FullPath, "", Not replace, False)
        Catch
            SaveTextToFile(strData, FullPath, "", False, False)
        End Try
    End Sub

    ''' <summary>
    ''' Connects, changes into sDirectory, then deletes sKillDirectory relative to it.
    ''' ConnectFTPServer returns a client or raises, so connection failures fail the task.
    ''' </summary>
    Private Sub FTPDeleteDirectory(ByVal sServer As String, ByVal nPort As Integer, ByVal sUser As String, _
    ByVal sPassword As String, ByVal sDirectory As String, ByVal sKillDirectory As String, ByVal ftpType As String)
        Dim oType As Xceed.Ftp.AuthenticationMethod
        Dim oFtp As Xceed.Ftp.FtpClient

        ' The ftpType text must match exactly; the three strings map to no encryption, TLS or SSL.
        ' An unmatched string leaves oType at its default.
        Select Case ftpType
            Case "FTP"
                oType = AuthenticationMethod.None
            Case "FTP - SSL 3.1 (TLS)"
                oType = AuthenticationMethod.Tls
            Case "FTP - SSL 3.0"
                oType = AuthenticationMethod.Ssl
        End Select

        oFtp = ConnectFTPServer(sServer, nPort, sUser, sPassword, oType, sDirectory)

        If oFtp Is Nothing Then Return

        oFtp.DeleteFolder(sKillDirectory, True)

        oFtp.Disconnect()
    End Sub

    ''' <summary>
    ''' Connects, changes into sDirectory, then creates sNewDirectory relative to it, disconnecting
    ''' when done.
    ''' </summary>
    Private Sub FTPCreateDirectory(ByVal sServer As String, ByVal nPort As Integer, ByVal sUser As String, _
    ByVal sPassword As String, ByVal sDirectory As String, ByVal sNewDirectory As String, ByVal ftpType As String)
        Dim oType As Xceed.Ftp.AuthenticationMethod
        Dim oFtp As Xceed.Ftp.FtpClient

        Select Case ftpType
            Case "FTP"
                oType = AuthenticationMethod.None
            Case "FTP - SSL 3.1 (TLS)"
                oType = AuthenticationMethod.Tls
            Case "FTP - SSL 3.0"
                oType = AuthenticationMethod.Ssl
        End Select


        oFtp = ConnectFTPServer(sServer, nPort, sUser, sPassword, oType, sDirectory)

        If oFtp Is Nothing Then Return

        oFtp.CreateFolder(sNewDirectory)

        oFtp.Disconnect()
    End Sub

    ''' <summary>
    ''' Connects, changes into sDirectory, then deletes the named remote file relative to it.
    ''' </summary>
    Private Sub FTPDeleteFile(ByVal sServer As String, ByVal nPort As Integer, ByVal sUser As String, _
    ByVal sPassword As String, ByVal sDirectory As String, ByVal sFile As String, ByVal ftpType As String)
        Dim oType As Xceed.Ftp.AuthenticationMethod
        Dim oFtp As Xceed.Ftp.FtpClient

        Select Case ftpType
            Case "FTP"
                oType = AuthenticationMethod.None
            Case "FTP - SSL 3.1 (TLS)"
                oType = AuthenticationMethod.Tls
            Case "FTP - SSL 3.0"
                oType = AuthenticationMethod.Ssl
        End Select

        oFtp = ConnectFTPServer(sServer, nPort, sUser, sPassword, oType, sDirectory)

        If oFtp Is Nothing Then Return

        oFtp.DeleteFile(sFile)

        oFtp.Disconnect()
    End Sub

    ''' <summary>
    ''' Downloads one remote file into a local folder under the same name. The local path is
    ''' sLocalDir joined directly with sFile, so sLocalDir must end with a separator: "C:\in\" plus
    ''' "a.csv" gives "C:\in\a.csv".
    ''' </summary>
    Private Sub FTPDownload(ByVal sServer As String, ByVal nPort As Integer, ByVal sUser As String, _
    ByVal sPassword As String, ByVal sDirectory As String, ByVal sFile As String, ByVal sLocalDir As String, _
    ByVal Overwrite As Boolean, ByVal ftpType As String)

        Dim oType As Xceed.Ftp.AuthenticationMethod
        Dim oFtp As Xceed.Ftp.FtpClient

        Select Case ftpType
            Case "FTP"
                oType = AuthenticationMethod.None
            Case "FTP - SSL 3.1 (TLS)"
                oType = AuthenticationMethod.Tls
            Case "FTP - SSL 3.0"
                oType = AuthenticationMethod.Ssl
        End Select


        ' An existing local file is either deleted (overwrite) or left alone. In the second case
        ' the method returns before any connection is made.
        If IO.File.Exists(sLocalDir & sFile) Then
            If Overwrite = True Then
                IO.File.Delete(sLocalDir & sFile)
            Else
                Return
            End If
        End If

        oFtp = ConnectFTPServer(sServer, nPort, sUser, sPassword, oType, sDirectory)

        If oFtp Is Nothing Then Return

        oFtp.ReceiveFile(sFile, sLocalDir & sFile)

        oFtp.Disconnect()
    End Sub

    ''' <summary>
    ''' Uploads pipe-separated files or wildcard matches into sDirectory. It creates each missing
    ''' segment, and sends each file on a worker thread while this thread keeps pumping window
    ''' messages. Any failure is caught here, and the method returns False with gErrorDesc set
    ''' instead of raising.
    ''' </summary>
    Public Function FTPUpload(ByVal sServer As String, ByVal nPort As Integer, ByVal sUser As String, _
    ByVal sPassword As String, ByVal sDirectory As String, ByVal sFile As String, Optional ByVal FTPType As String = "FTP") As Boolean
        Dim slist() As String
        Dim sFolders() As String
        Dim sFolder As String
        Dim oType As Xceed.Ftp.AuthenticationMethod
        Dim sourceName As String
        Dim source As String

        Try
10:         slist = sFile.Split("|")

30:         Select Case FTPType
                Case "FTP"
40:                 oType = AuthenticationMethod.None
                Case "FTP - SSL 3.1 (TLS)"
60:                 oType = AuthenticationMethod.Tls
                Case "FTP - SSL 3.0"
80:                 oType = AuthenticationMethod.Ssl
            End Select

100:        oFtp = ConnectFTPServer(sServer, nPort, sUser, sPassword, oType)

110:        If sDirectory.Length > 0 Then

120:            sFolders = sDirectory.Split("/")

                ' Walks the remote path one segment at a time. For example, "out/daily" changes
                ' into "out", creating it if the change fails, then does the same for "daily".
                For Each sFolder In sFolders
130:                If sFolder.Length > 0 Then
                        ' A failed change of folder is taken to mean the folder is missing, so it
                        ' is created. After a short pause the change is tried again; a second
                        ' failure goes to the outer handler.
                        Try
150:                        oFtp.ChangeCurrentFolder(sFolder)
                        Catch ex As Exception
170:                        oFtp.CreateFolder(sFolder)
180:                        _Delay(1)
190:                        oFtp.ChangeCurrentFolder(sFolder)
                        End Try

                    End If
                Next

            End If

250:        sFile = String.Empty

260:        If oFtp Is Nothing Then Return False

270:        For Each sFile In slist
280:            Application.DoEvents()
290:            If sFile.Length > 0 Then
300:                If sFile.IndexOf("*") > -1 Then
                        'we have wildcards
310:                    sourceName = ExtractFileName(sFile)

330:                    For Each source In Directory.GetFiles(GetDirectory(sFile))

340:                        If ExtractFileName(source) Like sourceName Then
350:                            ThreadFile = source
360:                            Dim oThread As New Thread(AddressOf FTPUploadThread)
370:                            oThread.Start()

380:                            Do
390:                                Application.DoEvents()
                                Loop While oThread.IsAlive
                                ' The worker has finished, so any send error it stored is raised
                                ' here on the calling thread, ending the upload.
                                If ThreadError Is Nothing = False Then Throw ThreadError
                            End If
                        Next
                    Else
440:                    ThreadFile = sFile
450:                    Dim oThread As New Thread(AddressOf FTPUploadThread)
460:                    oThread.Start()

470:                    Do
480:                        Application.DoEvents()
                        Loop While oThread.IsAlive
                    If ThreadError Is Nothing = False Then Throw ThreadError
                    End If
                End If
            Next

530:        oFtp.Disconnect()

540:        oUI.BusyProgress(0, "Ready", True)

            ' Reached only when every file has been sent; the progress display has already been
            ' reset to "Ready".
            Return True

        Catch ex As Exception
            gErrorDesc = ex.Message
            gErrorNumber = Err.Number
            gErrorSource = System.Reflection.MethodInfo.GetCurrentMethod.Name
            gErrorLine = Erl()

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Worker-thread body for one upload. It reads ThreadFile and the oFtp field, and clears
    ''' ThreadError first so a previous file's error is not reported again. A send exception is
    ''' stored rather than thrown, because an exception on this thread would not reach FTPUpload.
    ''' </summary>
    Public Sub FTPUploadThread()
        ThreadError = Nothing
        If oFtp Is Nothing = False Then
            Try
                oFtp.SendFile(ThreadFile)
            Catch ex As Exception
                ThreadError = ex
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens a connection, logs in and optionally changes into a starting folder. It returns the
    ''' connected client or raises. One trailing slash is removed first, so "/out/" becomes "/out".
    ''' </summary>
    Private Function ConnectFTPServer(ByVal sServer As String, ByVal nPort As Integer, _
    ByVal sUser As String, ByVal sPassword As String, ByVal authType As Xceed.Ftp.AuthenticationMethod, Optional ByVal sDirectory As String = "") As Xceed.Ftp.FtpClient

        Dim oFtp As Xceed.Ftp.FtpClient = New Xceed.Ftp.FtpClient

        ' Only the secured methods use the overload that takes an authentication method; plain FTP
        ' uses the host-and-port Connect.
        If authType <> AuthenticationMethod.None Then
            oFtp.Connect(sServer, nPort, authType, VerificationFlags.None, Nothing)
        Else
            oFtp.Connect(sServer, nPort)
        End If

        oFtp.Login(sUser, sPassword)

        If sDirectory.EndsWith("/") Then sDirectory = sDirectory.Substring(0, sDirectory.Length - 1)

        If sDirectory Is Nothing = False Then
            If sDirectory.Length > 0 Then oFtp.ChangeCurrentFolder(sDirectory)
        End If

        Return oFtp
    End Function

    ''' <summary>
    ''' Zips the listed files into sOutput and returns that path. An existing output file is deleted
    ''' first, so the archive holds only this call's files. Each path is quoted and followed by a
    ''' space, so "C:\a.txt|C:\b c.txt" becomes two quoted items, and paths containing spaces stay
    ''' whole.
    ''' </summary>
    Public Function _ZipFiles(ByVal sOutput As String, ByVal sFileList As String, _
    Optional ByVal Encrypt As Boolean = False, Optional ByVal sCode As String = "") As String
        Dim oZip As New DZACTXLib.dzactxctrl
        Dim sFiles As String

        If IO.File.Exists(sOutput) Then IO.File.Delete(sOutput)

        For Each s As String In sFileList.Split("|")
            If s.Length > 0 Then
                sFiles &= Chr(34) & s & Chr(34) & " "
            End If
        Next

        With oZip
            .QuietFlag = True
            .ItemList = sFiles
            .NoDirectoryEntriesFlag = True
            .NoDirectoryNamesFlag = True
            .DeleteOriginalFlag = False
            .ZIPFile = sOutput
            .CompressionFactor = 9

            ' The code is applied only when encryption is requested; ProcessTasks uses the
            ' defaults, so task zips are not encrypted.
            If Encrypt = True Then
                .EncryptFlag = True
                .EncryptCode = sCode
            End If

            ' ActionDZ is set last, after every option it relies on has been assigned.
            .ActionDZ = DZACTXLib.DZACTION.daZIP
        End With

        oZip = Nothing

        Return sOutput
    End Function

    ''' <summary>
    ''' Extracts every entry of the zip into sDirectory with recursion enabled. The action is set
    ''' last, after its options.
    ''' </summary>
    Public Function _UnzipFiles(ByVal sZip As String, ByVal sDirectory As String)
        Dim oUnZip As CDUnZipNET

        oUnZip = New CDUnZipNET()

        With oUnZip
            .AllQuiet = True
            .ZIPFile = sZip
            .Filespec = "*.*"
            .Destination = sDirectory
            .RecurseFlag = True
            .NoDirectoryItemsFlag = True

            .ActionDZ = CDUnZipNET.DUZACTION.daUnzip
        End With
    End Function

    ''' <summary>
    ''' Shows the percentage of all bytes sent so far. Only the oFtp field raises this event, so it
    ''' reports FTPUpload transfers only.
    ''' </summary>
    Private Sub oFtp_FileTransferStatus(ByVal sender As Object, ByVal e As Xceed.Ftp.FileTransferStatusEventArgs) Handles oFtp.FileTransferStatus
        Dim nProgress As Integer = e.AllBytesPercent

        oUI.BusyProgress(nProgress, "Uploading files..." & nProgress & "%")
    End Sub
End Class
