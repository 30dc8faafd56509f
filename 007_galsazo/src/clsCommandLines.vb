Imports System.Reflection
''' <summary>
''' Each public method reads Environment.GetCommandLineArgs itself and strips its own switch text
''' (-s, -p or -x) before parsing semicolon-separated key=value pairs, so none of them takes
''' arguments.
''' </summary>
Public Class clsCommandLines
    Dim oData As New clsMarsData
    ''' <summary>
    ''' Used by _Single and _Package to run the schedule they look up; _CreateSingleSchedule creates
    ''' its own clsMarsReport instead.
    ''' </summary>
    Dim oReport As New clsMarsReport

    ''' <summary>
    ''' Runs one report schedule looked up by name. The arguments are parsed into settings, edition
    ''' limits are checked, the ReportAttr row is found and run, and the result goes to a message
    ''' box or _ErrorHandle before the application exits.
    ''' </summary>
    Public Sub _Single()
        Dim rsTemp As ADODB.Recordset
        Dim sSchedule As String, sSendTo As String = "", sFaxTo As String = "", sSql As String
        Dim sCommandLine As String
        Dim ArgCount, I As Integer
        Dim oParams() As String
        Dim bToExecute As Boolean
        Dim sShowMsg As String = "no"
        Dim sSMSTo As String = ""
        ' Next free slot in gParNames and gParValues; each "parameter" pair grows both arrays by
        ' one.
        Dim parCount As Integer = 0

        ' Index 0 of GetCommandLineArgs is the program path, so the loop starts at 1. Every later
        ' argument is appended with a trailing space, so pieces the shell split on spaces join
        ' back into one string.
        For ArgCount = 1 To Environment.GetCommandLineArgs().GetUpperBound(0)
            sCommandLine = sCommandLine & Environment.GetCommandLineArgs(ArgCount) & " "
        Next

        sCommandLine = sCommandLine.Trim.Substring(2).Trim

        ' Example: "schedulename=Daily;showmsg=yes" splits into two pieces on ";" and three on
        ' "=". oParams is sized from the "=" split, so it has a slot for every pair.
        Dim oCommand() As String = sCommandLine.Split(";")
        Dim cmdData() As String = sCommandLine.Split("=")

        ReDim oParams(cmdData.GetUpperBound(0))

        ' Each pair is re-read through GetDelimitedWord and split into a key in cmdData and a
        ' value in oParams at the same index. Slots of cmdData past the last pair keep their raw
        ' "=" split text.
        For i = 0 To oCommand.GetUpperBound(0)
            oCommand(i) = GetDelimitedWord(sCommandLine, i + 1, ";")
            cmdData(i) = GetDelimitedWord(oCommand(i), 1, "=")
            oParams(i) = GetDelimitedWord(oCommand(i), 2, "=")
        Next


        ' Keys are matched after ToLower, so "ScheduleName" and "schedulename" are the same key.
        ' Unknown keys are ignored, and a repeated key keeps its last value.
        For i = 0 To cmdData.GetUpperBound(0)
            Dim sChoice As String = cmdData(i)

            Select Case sChoice.ToLower
                Case "schedulename"
                    sSchedule = oParams(i)
                Case "sendto"
                    sSendTo = oParams(i)
                Case "faxto"
                    sFaxTo = oParams(i)
                Case "smsto"
                    sSMSTo = oParams(i)
                Case "showmsg"
                    sShowMsg = oParams(i)
                ' A parameter value has the form name:value. A value without ":" makes Split
                ' return one element, so index 1 throws; this parsing sits outside the Try, so
                ' that exception leaves _Single.
                Case "parameter"
                    ReDim Preserve gParNames(parCount)
                    ReDim Preserve gParValues(parCount)

                    gParNames(parCount) = oParams(i).Split(":")(0)
                    gParValues(parCount) = oParams(i).Split(":")(1)

                    parCount += 1

            End Select
        Next

        ' Any non-empty recipient override needs at least the ENTERPRISEPRO edition. The check
        ' runs before the database lookup, so nothing is run when it fails.
        If sSendTo IsNot Nothing AndAlso sSendTo.Length > 0 AndAlso gnEdition < gEdition.ENTERPRISEPRO Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Exit Sub
        ElseIf sFaxTo IsNot Nothing AndAlso sFaxTo.Length > 0 AndAlso gnEdition < gEdition.ENTERPRISEPRO Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Exit Sub
        ElseIf sSMSTo IsNot Nothing AndAlso sSMSTo.Length > 0 AndAlso gnEdition < gEdition.ENTERPRISEPRO Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Exit Sub
        End If

        ' LIKE is given the name as passed, so without wildcards it must match the whole title. If
        ' several rows match, only the first one read is run.
        sSql = "SELECT ReportID, Dynamic FROM ReportAttr " & _
        "WHERE ReportTitle LIKE '" & SQLPrepare(sSchedule) & "'"

        rsTemp = clsMarsData.GetData(sSql, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            If rsTemp.EOF = False Then
                ' Rows whose Dynamic column reads as 1 go to RunDynamicSchedule, which receives
                ' none of the sendto, faxto or smsto overrides. All other rows use
                ' RunSingleSchedule, which gets them, as empty strings when they were not given.
                If IsNull(rsTemp(1).Value, 0) = 1 Then
                    bToExecute = oReport.RunDynamicSchedule(rsTemp(0).Value, False, "")
                Else
                    bToExecute = oReport.RunSingleSchedule(rsTemp("reportid").Value, False, False, "", sSendTo, sFaxTo, sSMSTo, True, False, "")
                End If
            End If

            rsTemp.Close()

        Catch ex As Exception
            ' With showmsg=yes, gVisible is set to True before _ErrorHandle runs; otherwise it is
            ' left as it was.
            If sShowMsg = "yes" Then gVisible = True
            _ErrorHandle(ex.Message, Err.Number, MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try

        ' bToExecute stays False when no row matched or an exception was caught. Both cases
        ' therefore reach _ErrorHandle with whatever gErrorDesc, gErrorNumber, gErrorSource and
        ' gErrorLine hold.
        If sShowMsg = "yes" Then
            If bToExecute = True Then
                MessageBox.Show("Report execution succeeded", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                gVisible = True
                _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, "", False)
            End If
        Else
            If bToExecute = False Then
                _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, "", False)
            End If
        End If

        ' Reached on success and failure alike, so a command-line run ends after one schedule.
        Application.Exit()

    End Sub

    ''' <summary>
    ''' Runs one package schedule looked up by name in PackageAttr. It parses the same key=value
    ''' format as _Single but reads only schedulename, sendto and showmsg, ignoring every other key.
    ''' </summary>
    Public Sub _Package()
        Dim rsTemp As ADODB.Recordset
        Dim sSchedule As String, sSendTo As String = "", sSql As String
        Dim sCommandLine As String
        Dim ArgCount, I As Integer
        Dim oParams() As String
        Dim bToExecute As Boolean
        Dim sShowMsg As String = "no"

        For ArgCount = 1 To Environment.GetCommandLineArgs().GetUpperBound(0)
            sCommandLine = sCommandLine & Environment.GetCommandLineArgs(ArgCount) & " "
        Next

        ' Only the leading "-p" switch is removed before the pairs are parsed.
        sCommandLine = sCommandLine.Trim.Substring(2).Trim

        Dim oCommand() As String = sCommandLine.Split(";")
        Dim cmdData() As String = sCommandLine.Split("=")

        ReDim oParams(cmdData.GetUpperBound(0))

        For i = 0 To oCommand.GetUpperBound(0)
            oCommand(i) = GetDelimitedWord(sCommandLine, i + 1, ";")
            cmdData(i) = GetDelimitedWord(oCommand(i), 1, "=")
            oParams(i) = GetDelimitedWord(oCommand(i), 2, "=")
        Next


        For i = 0 To cmdData.GetUpperBound(0)
            Dim sChoice As String = cmdData(i)

            Select Case sChoice.ToLower
                Case "schedulename"
                    sSchedule = oParams(i)
                Case "sendto"
                    sSendTo = oParams(i)
                Case "showmsg"
                    sShowMsg = oParams(i)
            End Select
        Next

        ' Only sendto can override package recipients, and a non-empty value needs ENTERPRISEPRO
        ' or higher.
        If sSendTo IsNot Nothing AndAlso sSendTo.Length > 0 AndAlso gnEdition < gEdition.ENTERPRISEPRO Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Exit Sub
        End If

        ' SELECT * is used because the packid and dynamic columns are read by name below.
        sSql = "SELECT * FROM PackageAttr WHERE PackageName LIKE '" & SQLPrepare(sSchedule) & "'"

        rsTemp = clsMarsData.GetData(sSql, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            If rsTemp.EOF = False Then
                ' Dynamic is compared as text with "1"; a match runs RunDynamicPackageSchedule,
                ' which gets no sendto override.
                If IsNull(rsTemp("dynamic").Value, "") = "1" Then
                    bToExecute = oReport.RunDynamicPackageSchedule(rsTemp("packid").Value, False, "")
                Else
                    bToExecute = oReport.RunPackageSchedule(rsTemp("packid").Value, False, sSendTo, 0, False, Nothing, False, True, "")
                End If
            End If
            rsTemp.Close()

        Catch ex As Exception
            ' Both branches pass the same arguments to _ErrorHandle; they differ only in gVisible
            ' being set to True first.
            If sShowMsg = "yes" Then
                gVisible = True
                _ErrorHandle(ex.Message, Err.Number, MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            Else
                _ErrorHandle(ex.Message, Err.Number, MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            End If
        End Try

        ' With showmsg=yes, gVisible is set before either outcome is reported: success shows a
        ' message box and failure goes to _ErrorHandle.
        If sShowMsg = "yes" Then
            gVisible = True
            If bToExecute = True Then
                MessageBox.Show("Package executed successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, "", False)
            End If
        Else
            _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, "", False)
        End If


    End Sub
    ''' <summary>
    ''' Creates a new report schedule entirely from the arguments after "-x". It adds a ReportAttr
    ''' row and a ScheduleAttr row, re-points destination rows, stores the report parameters and
    ''' inserts a DestinationAttr row, deleting earlier inserts when the schedule or destination
    ''' step fails.
    ''' </summary>
    Public Sub _CreateSingleSchedule()
        ' Needs ENTERPRISEPROPLUS; below that edition nothing is parsed or written.
        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            Exit Sub
        End If
        Dim sBcc, sCc, sDesc, sDestination, sFolder, sFormat, sFrequency, sPassword, sKeyword As String
        Dim nEmbed As Integer
        Dim nEndDate As Date
        Dim sKey, sMailFormat, sMessage As String
        Dim sMailServer As String 'SMTP Server
        Dim sOutputFile As String 'output path
        Dim sFTPServer, sFTPUser, sFTPPassword, sFTPPath As String
        Dim nScheduleID As Integer
        Dim sField As String
        Dim sSQL, sVals As String
        Dim rsTemp As ADODB.Recordset
        Dim nReportID As Integer
        Dim oData As clsMarsData
        Dim oRpt As clsMarsReport
        Dim oForm As Global.galsazo.My.Crystal11.CRAXDRT.Report
        Dim nFolderID As Integer
        Dim sTime As String
        Dim nDestinationID As Integer
        Dim sRunAt As String
        Dim nNextRun As Date
        Dim sName As String
        Dim nZip As Integer
        Dim bCreateReport As Boolean
        Dim sSendTo As String
        Dim nStatus As Integer = 1
        Dim nRepeat As Integer = 0
        Dim sUserID As String
        Dim nUseLogin As Integer = 0
        Dim nUseSaved As Integer = 0
        Dim sParameters As String
        Dim sDestinationName As String
        Dim sEmailAttach As String
        Dim nRepeatInterval As Integer
        Dim nRepeatUntil As String
        Dim sSubject As String
        Dim sUser As String
        Dim nParCount As Integer = 0
        Dim nParName() As String
        Dim nParValue() As Object
        Dim I As Integer
        Dim X As Integer
        Dim nPasteMode As Integer
        Dim sCommandLine As String
        Dim ArgCount As Integer

        Try
            sParameters = ""

            oRpt = New clsMarsReport
            oData = New clsMarsData

            ' The new ReportID is taken before anything is written, so every table below can
            ' reference it.
            nReportID = clsMarsData.CreateDataID("", "")

            ' Column order here must match the value order built into sVals below, one value per
            ' column, 22 in all.
            sField = "ReportID,DatabasePath,ReportName,Parent,ReportTitle," & _
            "Retry,AssumeFail,CheckBlank,SelectionFormula,Owner,RptUserID," & _
            "RptPassword,RptServer,RptDatabase,UseLogin,UseSavedData,CachePath," & _
            "LastRefreshed,AutoRefresh,Bursting,ExcelBurst,BurstGroup"

            nRepeat = 0

            ' Both arrays start with one slot so they exist even when no parameter pair is given;
            ' the first pair then reuses index 0.
            ReDim nParName(nParCount)
            ReDim nParValue(nParCount)

            'fetch all the parameters
            Dim oParams() As String
            Dim cmdData() As String

            For ArgCount = 1 To Environment.GetCommandLineArgs().GetUpperBound(0)
                sCommandLine = sCommandLine & Environment.GetCommandLineArgs(ArgCount) & " "
            Next

            sCommandLine = sCommandLine.Replace("-x", "").Trim

            Dim oCommand() As String = sCommandLine.Split(";")
            cmdData = sCommandLine.Split("=")

            ReDim oParams(cmdData.GetUpperBound(0))

            For i = 0 To oCommand.GetUpperBound(0)
                oCommand(i) = GetDelimitedWord(sCommandLine, i + 1, ";")
                cmdData(i) = GetDelimitedWord(oCommand(i), 1, "=")
                oParams(i) = GetDelimitedWord(oCommand(i), 2, "=")
            Next

            ' Values are assigned to typed variables. A non-numeric repeat, status, zip or embed,
            ' or a startdate or enddate that CDate cannot read, throws and lands in the Catch
            ' below before anything is written.
            For i = 0 To cmdData.GetUpperBound(0)
                Dim sChoice As String = cmdData(i).ToLower

                Select Case sChoice
                    Case "schedulename"
                        sName = oParams(i)
                    ' The report path is kept in sTime; it is the file opened below and is stored
                    ' as DatabasePath.
                    Case "reportpath"
                        sTime = oParams(i)
                    Case "foldername"
                        sFolder = oParams(i)
                    Case "crduser"
                        sUser = oParams(i)
                    Case "crdpassword"
                        sPassword = oParams(i)
                    Case "userid"
                        sUserID = oParams(i)
                    Case "password"
                        sKey = oParams(i)
                    Case "frequency"
                        sFrequency = oParams(i)
                    Case "runat"
                        sRunAt = oParams(i)
                    Case "description"
                        sDesc = oParams(i)
                    Case "keyword"
                        sKeyword = oParams(i)
                    Case "startdate"
                        nNextRun = CDate(oParams(i))
                    Case "enddate"
                        nEndDate = CDate(oParams(i))
                    Case "repeat"
                        nRepeat = oParams(i)
                    Case "repeatinterval"
                        nRepeatInterval = oParams(i)
                    Case "repeatuntil"
                        nRepeatUntil = oParams(i)
                    Case "status"
                        nStatus = oParams(i)
                    Case "uselogin"
                        nUseLogin = oParams(i)
                    Case "usesaveddata"
                        nUseSaved = oParams(i)
                    Case "destination"
                        sDestination = oParams(i)
                    Case "destinationname"
                        sDestinationName = oParams(i)
                    ' Both spellings, "sento" and "sendto", set the recipient list.
                    Case "sento", "sendto"
                        sSendTo = oParams(i)
                    Case "cc"
                        sCc = oParams(i)
                    Case "bcc"
                        sBcc = oParams(i)
                    Case "subject"
                        sSubject = oParams(i)
                    Case "message"
                        sMessage = oParams(i)
                    Case "extras"
                        sEmailAttach = oParams(i)
                    Case "mailformat"
                        sMailFormat = oParams(i)
                    Case "smtpserver"
                        sMailServer = oParams(i)
                    Case "outputpath"
                        sOutputFile = oParams(i)
                    Case "ftpserver"
                        sFTPServer = oParams(i)
                    Case "ftpusername"
                        sFTPUser = oParams(i)
                    Case "ftppassword"
                        sFTPPassword = oParams(i)
                    Case "ftppath"
                        sFTPPath = oParams(i)
                    Case "format"
                        sFormat = oParams(i)
                    Case "zip"
                        nZip = oParams(i)
                    Case "embed"
                        nEmbed = oParams(i)
                    Case "parameter"
                        ReDim Preserve nParName(nParCount)
                        ReDim Preserve nParValue(nParCount)

                        nParName(nParCount) = oParams(i).Split(":")(0)
                        nParValue(nParCount) = oParams(i).Split(":")(1)

                        nParCount += 1
                End Select
            Next


            'get the id of the folder where all this will go
            sSQL = "SELECT FolderID FROM Folders WHERE FolderName LIKE '" & _
            SQLPrepare(sFolder) & "'"

            ' If no folder has that name, nFolderID stays 0 and the report is stored with Parent
            ' 0.
            rsTemp = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If rsTemp.EOF = False Then
                nFolderID = rsTemp(0).Value
            End If

            rsTemp.Close()


            ' The report file is opened first so its RecordSelectionFormula can be saved with the
            ' new row. greportItem is assigned before CacheReport is called.
            oForm = oApp.OpenReport(sTime)

            greportItem = oForm
            'insert into ReportAttr these items
            sVals = nReportID & ",'" & _
            SQLPrepare(sTime) & "','" & _
            SQLPrepare(sName) & "'," & _
            nFolderID & ",'" & _
            SQLPrepare(sName) & "'," & _
            0 & "," & _
            0 & "," & _
            0 & ",'" & _
            SQLPrepare(oForm.RecordSelectionFormula) & "','" & _
            SQLPrepare(gUser) & "','" & _
            SQLPrepare(sUserID) & "','" & _
            SQLPrepare(_EncryptDBValue(sKey)) & "','',''," & _
            nUseLogin & "," & _
            nUseSaved & ",'" & _
            SQLPrepare(oRpt.CacheReport(sTime)) & "', '" & _
            ConDateTime(Date.Now) & "'," & _
            0 & ",0," & 0 & ",''"

            ' Values map in order. ReportName and ReportTitle both get the schedule name, which is
            ' the column _Single searches by. Owner is gUser, RptPassword goes through
            ' _EncryptDBValue, CachePath comes from CacheReport and LastRefreshed is now. Retry,
            ' AssumeFail, CheckBlank, AutoRefresh, Bursting and ExcelBurst are 0.
            sSQL = "INSERT INTO ReportAttr(" & sField & ") VALUES (" & sVals & ")"

            ' A failed insert leaves bCreateReport False, and the method ends without writing
            ' anything else.
            bCreateReport = clsMarsData.WriteData(sSQL, True, False)


            If bCreateReport = True Then
                sField = "ScheduleID,Frequency,StartDate,EndDate,NextRun,StartTime,Repeat," & _
                    "RepeatInterval,RepeatUntil,Status,ReportID,Description,KeyWord,CalendarName"

                'Add the schedule attributes
                nScheduleID = clsMarsData.CreateDataID("", "")
                ' NextRun joins the date part of startdate with the time from runat: startdate D
                ' with runat T gives D's date followed by T. Without startdate, nNextRun keeps the
                ' default Date value.
                sVals = nScheduleID & ",'" & _
                    SQLPrepare(sFrequency) & "','" & _
                    ConDateTime(nNextRun) & "','" & _
                    ConDateTime(nEndDate) & "','" & _
                    ConDate(nNextRun) & " " & _
                    ConTime(sRunAt) & "','" & _
                    SQLPrepare(sRunAt) & "'," & _
                    nRepeat & ",'" & _
                    nRepeatInterval & "','" & _
                    SQLPrepare(nRepeatUntil) & "'," & _
                    nStatus & "," & _
                    nReportID & ",'" & _
                    SQLPrepare(sDesc) & "','" & _
                    SQLPrepare(sKeyword) & "',''"

                sSQL = "INSERT INTO ScheduleAttr(" & sField & ") VALUES(" & sVals & ")"

                bCreateReport = clsMarsData.WriteData(sSQL, True, False)

                ' On failure, the ReportAttr row just inserted is removed, so no report is left
                ' without a schedule.
                If bCreateReport = False Then
                    clsMarsData.WriteData("DELETE FROM ReportAttr WHERE ReportID = " & nReportID & " AND PackID = 0", True, False)

                    Exit Sub
                Else
                    ' ScheduleOptions rows whose ScheduleID is 99999 are given the new schedule's ID.
                    clsMarsData.WriteData("UPDATE ScheduleOptions SET ScheduleID = " & nScheduleID & " WHERE ScheduleID = 99999", True, False)

                    'update the destination with the report id and packid
                    sSQL = "UPDATE DestinationAttr SET ReportID =" & nReportID & _
                    ",PackID = 0 WHERE ReportID = 99999"

                    ' DestinationAttr rows held under ReportID 99999 are moved to the new report.
                    ' If this update fails, the schedule and report rows are deleted in reverse
                    ' order of insertion.
                    bCreateReport = clsMarsData.WriteData(sSQL, True, False)

                    If bCreateReport = False Then
                        clsMarsData.WriteData("DELETE FROM ScheduleAttr WHERE ReportID = " & nReportID & " AND PackID = 0", True, False)
                        clsMarsData.WriteData("DELETE FROM ReportAttr WHERE ReportID = " & nReportID & " AND PackID = 0", True, False)

                        Exit Sub
                    Else
                        sField = "ParID,ReportID,ParName,ParValue,ParType"

                        ' Clears any parameters already stored under this ReportID before the new
                        ' ones are inserted, so each name appears once per run.
                        clsMarsData.WriteData("DELETE FROM ReportParameter " & _
                        "WHERE ReportID=" & nReportID, True, False)

                        ' Loops only over parsed pairs; with no "parameter" key, nParCount is 0
                        ' and nothing is inserted.
                        For X = 0 To nParCount - 1
                            ' Example: "parameter=Region:North|South" gives name Region, value
                            ' North|South and ParType 111, while "parameter=Year:2020" gives
                            ' ParType 0. Only Split element 1 is kept, so any text after a second
                            ' colon is dropped.
                            If nParValue(X).indexOf("|") > -1 Then
                                nPasteMode = 111
                            Else
                                nPasteMode = 0
                            End If

                            ' Each parameter row gets its own ID from CreateDataID.
                            sVals = clsMarsData.CreateDataID("", "") & "," & _
                            nReportID & ",'" & _
                            SQLPrepare(nParName(X)) & "','" & _
                            SQLPrepare(nParValue(X)) & "'," & _
                            nPasteMode

                            sSQL = "INSERT INTO ReportParameter (" & sField & ") VALUES(" & sVals & ")"

                            clsMarsData.WriteData(sSQL, True, False)
                        Next

                        'add teh destination
                        nDestinationID = clsMarsData.CreateDataID("", "")
                        sField = "DestinationID,DestinationType,DestinationName,"

                        'insert teh delivery options and destination attr values
                        Select Case sDestination.ToLower
                            ' Each destination case appends its own column names to sField. It
                            ' builds sVals from nDestinationID, the destination type text and the
                            ' destination name, followed by that type's values in the order of its
                            ' columns.
                            Case "email"
                                sField &= "SendTo,CC,Bcc,Subject,Message,Extras,MailFormat,SMTPServer,"
                                sVals = nDestinationID & ",'Email','" & _
                                SQLPrepare(sDestinationName) & "','" & _
                                SQLPrepare(sSendTo) & "','" & _
                                SQLPrepare(sCc) & "','" & _
                                SQLPrepare(sBcc) & "','" & _
                                SQLPrepare(sSubject) & "','" & _
                                SQLPrepare(sMessage) & "','" & _
                                SQLPrepare(sEmailAttach) & "','" & _
                                SQLPrepare(sMailFormat) & "','" & _
                                SQLPrepare(sMailServer) & "'"
                            Case "disk"
                                sField &= "OutputPath,"
                                sVals = nDestinationID & ",'Disk','" & _
                                SQLPrepare(sDestinationName) & "','" & _
                                SQLPrepare(sOutputFile) & "'"
                            Case "printer"
                                sField &= "Printername,Copies,"
                            Case "ftp"
                                sField &= "FTPServer,FTPUserName,FTPPassword,FTPPath,"
                                sVals = nDestinationID & ",'FTP','" & _
                                SQLPrepare(sDestinationName) & "','" & _
                                SQLPrepare(sFTPServer) & "','" & _
                                SQLPrepare(sFTPUser) & "','" & _
                                SQLPrepare(_EncryptDBValue(sFTPPassword)) & "','" & _
                                SQLPrepare(sFTPPath) & "'"
                            ' Fax reuses the SendTo, Subject, Cc, Bcc and Message values parsed
                            ' for email, in the order listed in its field text.
                            Case "fax"
                                sField &= "SendTo,Subject,Cc,Bcc,Message,"
                                sVals = nDestinationID & ",'Fax','" & _
                                SQLPrepare(sDestinationName) & "','" & _
                                SQLPrepare(sSendTo) & "','" & _
                                SQLPrepare(sSubject) & "','" & _
                                SQLPrepare(sCc) & "','" & _
                                SQLPrepare(sBcc) & "','" & _
                                SQLPrepare(sMessage) & "'"
                        End Select

                        sField &= "ReportID,PackID,OutputFormat,Customext,AppendDateTime," & _
                        "DateTimeFormat,CustomName,IncludeAttach,Compress,Embed,HTMLSplit,DeferDelivery,DeferBy"

                        ' Only format, zip and embed come from the arguments. PackID,
                        ' AppendDateTime, HTMLSplit and DeferDelivery are written as 0, IncludeAttach
                        ' as 1, and the text columns as empty strings.
                        sVals = sVals & "," & _
                        nReportID & "," & _
                        0 & ",'" & _
                        SQLPrepare(sFormat) & "','" & _
                        "" & "'," & _
                        0 & ",'" & _
                        "" & "','" & _
                        "" & "'," & _
                        1 & "," & _
                        nZip & "," & _
                        nEmbed & "," & _
                        0 & "," & _
                        0 & ",''"

                        sSQL = "INSERT INTO DestinationAttr (" & sField & ") VALUES(" & sVals & ")"

                        clsMarsData.WriteData(sSQL, True, False)

                    End If
                End If
            End If
        Catch ex As Exception
            ' Any exception, including a failed date or number conversion, goes to _ErrorHandle
            ' with the method name and the line taken from the stack trace. Rows written before
            ' the exception remain.
            _ErrorHandle(ex.Message, Err.Number, MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            Exit Sub
        End Try
    End Sub
End Class
