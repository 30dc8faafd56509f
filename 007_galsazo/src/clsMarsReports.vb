Partial Public Class clsMarsReport

    ''' <summary>
    ''' Reads the package's PackageAttr row and one DestinationAttr row, then exports each active
    ''' packaged report in PackOrderID order through RunSingle into rptFileNames. The files may then
    ''' be merged, encrypted and zipped, and are delivered by the destination's type; the result is
    ''' allOK, and early failures return False with the gError globals set.
    ''' </summary>
    Public Function RunPackageWithDefault(ByVal nPackID As Integer, _
    ByVal nDestinationID As Integer) As Boolean
        'this function runs a package with its default settings

        Try
            ' Counts the files collected, not the reports, and is also handed to SendMAPI and
            ' SendSMTP alongside the "Package" attachment marker.
            Dim fileCounter As Integer = 0

            ' rptFileNames is not declared in this method, so it outlives each call; shrinking it
            ' to one Nothing element keeps names from an earlier run out of this delivery, and the
            ' first collected file overwrites that element.
            ReDim rptFileNames(0)
            'check the task settings

            Dim oSchedule As clsMarsScheduler = New clsMarsScheduler
            Dim oTask As clsMarsTask = New clsMarsTask
            Dim oRs As ADODB.Recordset
            Dim oRs1 As ADODB.Recordset
            Dim scheduleID As Integer
            Dim scheduleName As String
            Dim sAttach As String
            Dim sServer As String
            Dim sSQL As String
            Dim sWhere As String
            Dim emailreadreceipt As Boolean
            Dim datestamp As Boolean
            Dim UseDUN As Boolean
            Dim dunname As String
            Dim allOK As Boolean
            Dim retryCount As Integer
            Dim oParser As clsMarsParser

            ' The package id goes in the second argument; the resulting scheduleID drives the
            ' BEFORE, AFTERPROD and AFTERDEL task stages.
            scheduleID = clsMarsScheduler.GetScheduleID(0, nPackID, 0, 0)

            Dim ToPrinter As Boolean = False
            Dim failonOne As Boolean = False
            Dim mergepdf As Boolean = False
            Dim pdfname As String = ""
            Dim stampFormat As String = ""
            Dim bCompressed As Boolean
            Dim bCheckblank As Boolean

            Dim oUI1 As New clsMarsUI
            oUI1.BusyProgress(25, "Collecting data...", False)

            ' BEFORE tasks run ahead of any database read, so they run even when the package row
            ' turns out to be missing.
            oTask.TaskPreProcessor(scheduleID, clsMarsTask.enRunTime.BEFORE)

            sSQL = "SELECT * FROM PackageAttr WHERE PackID = " & nPackID

            oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' A missing recordset sets the error globals to fixed values and returns False before
            ' any report is exported.
            If oRs Is Nothing Then
                gErrorDesc = "Could not obtain a valid recordset"
                gErrorNumber = -101
                gErrorSource = "clsMarsReport._RunPackageSchedule"
                gErrorLine = 110

                Return False
            End If

            ' With no PackageAttr row nothing is read, so failonOne, mergepdf and stampFormat keep
            ' their defaults of False, False and empty, and the run still continues to the
            ' destination.
            If oRs.EOF = True Then
            Else
                fileCounter = 0

                scheduleName = oRs("packagename").Value
                retryCount = oRs("retry").Value
                bCheckblank = Convert.ToBoolean(oRs("checkblank").Value)
                failonOne = Convert.ToBoolean(oRs("failonone").Value)

                ' The Finally block clears gScheduleName on every exit path, including the early
                ' Return statements inside the loop.
                gScheduleName = scheduleName

                ' A missing or null datetimestamp or stampformat value is swallowed, leaving
                ' stampFormat empty, and that empty value is what RunSingle then receives.
                Try
                    datestamp = Convert.ToBoolean(oRs("datetimestamp").Value)

                    If datestamp = True Then
                        stampFormat = IsNull(oRs("stampformat").Value, "")
                    End If
                Catch

                End Try

                ' If either column fails to read or convert, merging is turned off for the whole
                ' run.
                Try

                    mergepdf = Convert.ToBoolean(oRs("mergepdf").Value)
                    pdfname = oRs("mergepdfname").Value
                Catch
                    mergepdf = False
                End Try
            End If

            oRs.Close()

            sWhere = "Destinationid =" & nDestinationID


            oRs = clsMarsData.GetData("SELECT * FROM DestinationAttr WHERE " & sWhere, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' When the destination row is missing, both export and delivery are skipped; allOK is
            ' still False, so the method returns False.
            If oRs.EOF = True Then

            Else
                'put together the attached reports

                sSQL = "SELECT * FROM ReportAttr r INNER JOIN PackagedReportAttr p ON r.ReportID = p.ReportID " & _
                "WHERE p.Status = 1 AND r.PackID = " & nPackID & " ORDER BY PackOrderID"

                ' Only packaged reports with Status = 1 are selected, and PackOrderID ordering
                ' sets the order of files in rptFileNames and therefore in attachments and copies.
                oRs1 = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oRs1 Is Nothing Then
                Else
                    ' A package with no active reports returns True at once, without delivery or
                    ' the AFTERPROD and AFTERDEL tasks.
                    If oRs1.EOF = True Then
                        oRs1.Close()
                        oRs.Close()

                        Return True
                    Else
                        'there are reports..excellent. lets combine them

                        Do While oRs1.EOF = False
                            Try
                                oUI1.BusyProgress(35, "Processing report " & fileCounter + 1 & "...", False)

                                ' The printer flag comes from the single destination row, so every
                                ' report in the run gets the same value.
                                If oRs("destinationtype").Value = "Printer" Then
                                    ToPrinter = True
                                Else
                                    ToPrinter = False
                                End If

                                ' RunSingle returns an exported file path, the marker "{skip}",
                                ' the marker "{error}" or an empty string; the destination's
                                ' outputformat is passed through for every report.
                                sAttach = Me.RunSingle(oRs1(0).Value, nDestinationID, scheduleName, nPackID, ToPrinter, stampFormat, False, _
                                        oRs("outputformat").Value, False, False, 0, "", 0)

                                ' With failonOne set, an empty or "{error}" result ends the whole
                                ' package with False at once; "{skip}" marks success but adds no
                                ' file.
                                If failonOne = True And (sAttach.Length = 0 Or sAttach = "{error}") Then
                                    oRs1.Close()
                                    oRs.Close()
                                    Return False
                                ElseIf sAttach = "{skip}" Then
                                    allOK = True
                                ElseIf sAttach.Length > 0 And sAttach <> "{error}" Then
                                    HTMLPath = GetDirectory(HTMLPath)

                                    If HTMLPath Is Nothing Then HTMLPath = String.Empty

                                    ' An empty directory means one file per report; otherwise each
                                    ' file in the folder is added, so a single report can
                                    ' contribute several entries.
                                    If HTMLPath.Length = 0 Then
                                        ' ReDim Preserve grows the array to fileCounter + 1 slots,
                                        ' keeping earlier names; for example the third file lands
                                        ' in index 2 after the array grows to three slots.
                                        ReDim Preserve rptFileNames(fileCounter)
                                        rptFileNames(fileCounter) = sAttach
                                        gExportedFileName = sAttach
                                        fileCounter += 1
                                    Else
                                        For Each file As String In IO.Directory.GetFiles(HTMLPath)
                                            ReDim Preserve rptFileNames(fileCounter)
                                            rptFileNames(fileCounter) = file
                                            gExportedFileName = file
                                            fileCounter += 1
                                        Next

                                        HTMLPath = String.Empty
                                    End If

                                Else
                                    ' Reached when failonOne is False and the export came back
                                    ' empty or "{error}": the failure is written to schedule
                                    ' history against that report, and the loop moves on.
                                    oSchedule.SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", oRs1(0).Value, nPackID, 0, 0)
                                End If
                            Catch ex As Exception
                                ' An exception from one report is written to schedule history
                                ' against that report's id, and the loop moves on to the next
                                ' report.
                                gErrorDesc = ex.Message
                                gErrorNumber = Err.Number
                                gErrorSource = System.Reflection.MethodBase.GetCurrentMethod.Name
                                gErrorLine = Erl()

                                oSchedule.SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", oRs1(0).Value, nPackID, 0, 0)

                            End Try

                            oRs1.MoveNext()
                        Loop

                        ' If every report was skipped or raised an exception, index 0 still holds
                        ' Nothing from the reset above and the method returns False; for example,
                        ' two reports that both return "{skip}" leave {Nothing}.
                        Dim reportExported As Boolean = False

                        For Each reportName As String In rptFileNames
                            If reportName IsNot Nothing Then reportExported = True
                        Next

                        If reportExported = False Then
                            oRs1.Close()
                            oRs.Close()
                            Return False
                        End If

                        oRs1.Close()

                        If fileCounter = 0 Then
                            Return True
                        End If

                        ' PreparePDF is only called when at least one file was collected, because
                        ' the empty cases returned above.
                        If mergepdf = True Then
                            PreparePDF(pdfname, False)
                        End If

                    End If
                End If

                ' Each non-empty name is passed with the destination id to EncryptFile; a False
                ' first element aborts the run, and the second element is appended to the stored
                ' name so later steps use the resulting name.
                Dim pgp As clsMarsPGP = New clsMarsPGP
                Dim n As Integer

                n = 0
                For Each s As String In rptFileNames
                    If s.Length > 0 Then
                        Dim returnDetails() As Object
                        returnDetails = pgp.EncryptFile(s, nDestinationID)

                        If returnDetails(0) = False Then
                            Return False
                        Else
                            rptFileNames(n) = rptFileNames(n) & returnDetails(1)
                        End If
                        n += 1
                    End If
                Next

                ' AFTERPROD tasks run after export, merge and encryption but before compression
                ' and delivery.
                oTask.TaskPreProcessor(scheduleID, clsMarsTask.enRunTime.AFTERPROD)


                ' When compress is set, the list is replaced by one zip path built from
                ' m_OutputFolder and the schedule name, so every delivery branch below sees a
                ' single file; for example, schedule "Weekly" gives m_OutputFolder & "Weekly.zip".
                bCompressed = Convert.ToBoolean(oRs("compress").Value)

                If bCompressed = True Then
                    oUI1.BusyProgress(60, "Zipping reports...", False)
                    ZipFiles("Package", m_OutputFolder & scheduleName & ".zip", "", False, "")
                    ReDim rptFileNames(0)
                    rptFileNames(0) = m_OutputFolder & scheduleName & ".zip"
                End If

                'check destination type
                oParser = New clsMarsParser

                Dim Unc As String = ""
                Dim dynamicAttach As Boolean = False

                ' The destination type is lower-cased before matching, so stored values such as
                ' "Email" or "EMAIL" select the same branch.
                Select Case Convert.ToString(oRs("DestinationType").Value).ToLower
                    Case "printer"
                        oUI1.BusyProgress(75, "Printing reports...", False)

                        ' allOK takes PrintServer's result for the whole file list.
                        allOK = PrintServer(rptFileNames, nDestinationID)

                    Case "email"
                        ' Address fields are resolved first and then parsed for placeholders, so
                        ' values returned by the resolver are parsed too; the subject and message
                        ' body are parsed directly.
                        Dim sentTo As String = clsMarsMessaging.ResolveEmailAddress(oRs("sendto").Value)
                        Dim subject As String = oParser.ParseString(oRs("subject").Value, False, False)
                        Dim carbonCopy As String = clsMarsMessaging.ResolveEmailAddress(oRs("cc").Value)
                        Dim blindCC As String = clsMarsMessaging.ResolveEmailAddress(oRs("bcc").Value)
                        Dim extras As String = oRs("extras").Value
                        Dim messageBody As String
                        Dim smtpServer As String

                        sentTo = oParser.ParseString(sentTo, False, False)
                        carbonCopy = oParser.ParseString(carbonCopy, False, False)
                        blindCC = oParser.ParseString(blindCC, False, False)

                        messageBody = oRs("message").Value

                        messageBody = oParser.ParseString(messageBody, False, False)

                        ' A null smtpserver column becomes "Default", which is passed on to
                        ' SendSMTP.
                        smtpServer = IsNull(oRs("smtpserver").Value, "Default")
                        Try
                            emailreadreceipt = Convert.ToBoolean(oRs("readreceipts").Value)
                        Catch ex As Exception
                            emailreadreceipt = False
                        End Try

                        oUI1.BusyProgress(75, "Emailing report...", False)


                        ' The global MailType picks the transport; any other value throws, and the
                        ' outer Catch turns that into False with the message in gErrorDesc.
                        If MailType = gMailType.MAPI Then
                            allOK = clsMarsMessaging.SendMAPI(sentTo, subject, messageBody, "Package", "", fileCounter, extras, carbonCopy, blindCC, False, "", scheduleName, True, "", emailreadreceipt, nDestinationID)
                        ElseIf MailType = gMailType.SMTP Or MailType = gMailType.CRDMAIL Then

                            allOK = clsMarsMessaging.SendSMTP(sentTo, subject, messageBody, "Package", "", fileCounter, extras, carbonCopy, blindCC, scheduleName, False, "", True, True, IsNull(oRs("MailFormat").Value, ""), smtpServer, "", "", "", Nothing)

                        ElseIf MailType = gMailType.GROUPWISE Then
                            allOK = clsMarsMessaging.SendGROUPWISE(sentTo, carbonCopy, blindCC, subject, messageBody, _
                            "", "Package", extras, True, False, "", True, 0, scheduleName, "")
                        Else
                            Throw New Exception("No messaging configuration found. Please set up your messaging options in 'Options'")

                        End If

                    Case "disk"

                        Dim oT As clsSystemTools = New clsSystemTools
                        Dim oNet As clsNetworking

                        Try
                            ' A missing or null usedun column turns dial-up off rather than
                            ' failing the delivery.
                            UseDUN = Convert.ToBoolean(oRs("usedun").Value)
                            dunname = IsNull(oRs("dunname").Value, "")
                        Catch ex As Exception
                            UseDUN = False
                        End Try

                        If UseDUN = True Then
                            oNet = New clsNetworking

                            Dim bDun As Boolean

                            ' If the dial-up connection cannot be made, the method returns False
                            ' before any file is copied.
                            bDun = oNet._DialConnection(dunname, "Package Error: " & scheduleName & ": ")

                            If bDun = False Then Return False
                        End If

                        oUI1.BusyProgress(75, "Copying reports...", False)
                        Try

                        ' Every file is copied to every non-empty '|'-separated output path, so
                        ' three files and two paths give six copies; allOK ends up holding only
                        ' the last ParseDirectory result.
                        For Each sfile As String In rptFileNames
                            Dim sFileName As String = ExtractFileName(sfile)

                            Dim OutputPath As String = oRs("outputpath").Value

                            For Each outPath As String In OutputPath.Split("|")
                                If outPath.Length > 0 Then


                                    sServer = oParser.ParseString(outPath, False, False)

                                    ' The parsed path is converted by _CreateUNC and then checked
                                    ' by ParseDirectory before the file name is appended for the
                                    ' copy target.
                                    sServer = _CreateUNC(sServer)

                                    allOK = oParser.ParseDirectory(sServer)

                                    Dim sourcePath As String = sServer

                                    sServer &= sFileName

                                    ' The copy overwrites an existing file of the same name; a
                                    ' copy failure propagates to the outer Catch and returns
                                    ' False.
                                    IO.File.Copy(sfile, sServer, True)

                                    Try
                                        ' Housekeeping receives the name up to the first dot, so
                                        ' "Sales.Q1.pdf" gives "Sales"; its errors are ignored so
                                        ' cleanup never fails the delivery.
                                        oT._HouseKeeping(nDestinationID, sourcePath, sFileName.Split(".")(0))
                                    Catch : End Try


                                End If
                            Next
                        Next

                        Finally
                        Try
                            ' Disconnect errors are ignored, also when a copy has failed.
                            If UseDUN = True Then oNet._Disconnect()
                        Catch : End Try
                        End Try


                    Case "printer"
                        oUI1.BusyProgress(75, "Printing reports...", False)

                    Case "ftp"
                        Dim files As String = ""
                        Dim oTaskEx As clsMarsTask = New clsMarsTask
                        Dim userName As String
                        Dim server As String
                        Dim password As String
                        Dim directory As String
                        Dim ftpType As String
                        Dim UB As Integer
                        Dim ftpServer As String
                        Dim ftpUser As String
                        Dim ftpPassword As String
                        Dim ftpDirectory As String
                        Dim ftpMode As String

                        ' Server, user, password, path and type are parallel '|'-separated lists,
                        ' and entry n of each describes one FTP target.
                        server = oParser.ParseString(IsNull(oRs("ftpserver").Value, ""), False, False)
                        userName = oParser.ParseString(oRs("ftpusername").Value, False, False)
                        password = oParser.ParseString(oRs("ftppassword").Value, False, False)
                        directory = oParser.ParseString(oRs("ftppath").Value, False, False)
                        ftpType = IsNull(oRs("ftptype").Value, "FTP")

                        ' UB is the split's upper bound minus one when it is above zero; for
                        ' example "a|b|" splits into three parts, giving UB 1 and targets 0 and 1,
                        ' while a single "a" gives UB 0 and one target.
                        UB = server.Split("|"c).GetUpperBound(0)

                        If UB > 0 Then
                            UB -= 1
                        Else
                            UB = 0
                        End If

                        oUI1.BusyProgress(75, "Uploading reports...", False)

                        For n = 0 To UB
                            ftpServer = server.Split("|"c)(n)
                            ftpUser = userName.Split("|"c)(n)
                            ' Each password entry is passed through _DecryptDBValue before it is
                            ' used.
                            ftpPassword = _DecryptDBValue(password.Split("|"c)(n))
                            ftpDirectory = directory.Split("|"c)(n)
                            ftpMode = ftpType.Split("|"c)(n)

                            files = ""
                            For Each file As String In rptFileNames
                                files &= file & "|"
                            Next

                            ' The files are sent as one '|'-joined string, always on port 21,
                            ' using that target's mode from ftptype.
                            If oTaskEx.FTPUpload(ftpServer, 21, ftpUser, ftpPassword, ftpDirectory, files, ftpMode) = False Then Throw New Exception(_CreateErrorString())

                            allOK = True
                        Next

                    Case "fax"

                        ' The fax fields are passed straight from the row, without the placeholder
                        ' parsing used for e-mail.
                        allOK = clsMarsMessaging.SendFax(oRs("sendto").Value, oRs("subject").Value, _
                        "Package", oRs("cc").Value, oRs("bcc").Value, oRs("message").Value, "")

                    Case "sms"

                        ' Each non-empty file is sent in a separate SendSMS call, and allOK
                        ' reflects only the last send.
                        For Each s As String In rptFileNames
                            If s.Length > 0 Then
                                allOK = clsMarsMessaging.SendSMS(oRs("sendto").Value, oRs("message").Value, s)
                            End If
                        Next

                End Select

                ' Only the first destination row is processed; the method never loops over further
                ' rows.
                oRs.MoveNext()
            End If

            oRs.Close()

            'update tasks and events
            If allOK = True Then
                ' AFTERDEL tasks run only after a delivery that reported success.
                oTask.TaskPreProcessor(scheduleID, clsMarsTask.enRunTime.AFTERDEL)
            End If

            oUI1.BusyProgress(95, "Cleaning up...", False)
            oUI1.BusyProgress(0, "Ready", True)

            oUI1 = Nothing

            Return allOK
        Catch ex As Exception
            gErrorDesc = ex.Message
            gErrorNumber = Err.Number
            gErrorSource = System.Reflection.MethodBase.GetCurrentMethod.Name
            ' The error line comes from the stack trace; any exception in the run returns False,
            ' with Finally still clearing gScheduleName.
            gErrorLine = _GetLineNumber(ex.StackTrace)

            Return False
        Finally
            'ensure we clear the global variable
            gScheduleName = String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Exports either one report (reportID &gt; 0) or every active report of the package through
    ''' RunSingle with no destination, and returns the collected file paths. It returns Nothing on
    ''' user cancel, on a failure when failonOne is set, or on an exception, and also when no file
    ''' was exported, because repFiles is never allocated.
    ''' </summary>
    Public Function ProduceReportsForPackage(ByVal packID As Integer, _
    ByVal packageName As String, _
    ByVal dateStamp As String, _
    ByVal mergePDF As Boolean, _
    ByVal mergeXL As Boolean, _
    ByVal adjustStamp As Double, _
    ByVal failonOne As Boolean, _
    Optional ByVal reportID As Integer = 0, _
    Optional ByVal ToPrinter As Boolean = False, _
    Optional ByVal ToFax As Boolean = False, _
    Optional ByVal PrintDate As String = "", Optional ByVal nRetry As Integer = 0) As String()

        Dim repFiles As String()
        Dim exportedFile As String

        Try
            Dim oRs As ADODB.Recordset
            Dim oSql As String
            Dim oUI As clsMarsUI
            Dim fileNum As Integer
            Dim rows As Integer

10:
20:
30:
40:

            fileNum = 0
            rows = 0

            oUI = New clsMarsUI

50:

            ' A positive reportID selects that report alone, with no package or Status filter.
            If reportID > 0 Then
60:
                oSql = "SELECT * FROM ReportAttr WHERE ReportID =" & reportID
70:
            Else
80:
                ' The p.Status = 1 condition in WHERE drops reports that have no
                ' PackagedReportAttr row, despite the outer join.
                oSql = "SELECT * FROM ReportAttr r LEFT OUTER JOIN PackagedReportAttr p ON r.ReportID = p.ReportID " & _
                    "WHERE r.PackID =" & packID & " AND p.Status = 1 " & _
                    "ORDER BY PackOrderID"
90:
            End If

100:

            ' A static cursor is used so that RecordCount returns the row total the progress bar
            ' divides by.
            oRs = clsMarsData.GetData(oSql, ADODB.CursorTypeEnum.adOpenStatic)

            rows = oRs.RecordCount

120:

            If oRs Is Nothing Then
            Else
130:

                Do While oRs.EOF = False

                    ' The cancel flag is checked before each report; on cancel, files already
                    ' exported are not returned.
                    If frmMain.m_UserCancel = True Then
                        CancelExecution("RunPackageSchedule")
                        oRs.Close()
                        Return Nothing
                    End If

                    ' For example, with 4 rows and fileNum 0 the bar shows 25; fileNum counts
                    ' files, so a report that yields several files moves it further.
                    oUI.BusyProgress(((fileNum + 1) / rows) * 100, "Exporting report " & fileNum + 1 & " of " & rows & "...", False)

140:

                    exportedFile = ""

150:

                    ' The id is found through GetColumnIndex by name, because SELECT * over the
                    ' join can return ReportID from both tables.
                    reportID = oRs(clsMarsData.GetColumnIndex("ReportID", oRs)).Value

160:

                    ' Destination 0 and an empty output format are passed, together with the
                    ' caller's merge, fax, stamp and retry settings.
                    exportedFile = Me.RunSingle(reportID, 0, packageName, packID, ToPrinter, dateStamp, _
                    mergePDF, "", ToFax, mergeXL, adjustStamp, PrintDate, nRetry)

170:

                    If exportedFile.Length = 0 Or exportedFile = "{error}" Then
180:

                        ' With failonOne set, the error is logged to history and Nothing is
                        ' returned, discarding every path collected so far.
                        If failonOne = True Then
190:

                            clsMarsScheduler.globalItem.SetScheduleHistory(False, gErrorDesc, 0, packID, 0, 0)

200:

                            oRs.Close()
                            Return Nothing
                        Else
220:

                            ' Without failonOne, the error is reported through _ErrorHandle and
                            ' logged to history, and the loop continues with the next report.
                            _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, gErrorSuggest, False)

230:

                            clsMarsScheduler.globalItem.SetScheduleHistory(False, gErrorDesc, 0, packID, 0, 0)

240:
                        End If
                    Else
260:
                        If exportedFile = "{skip}" Then
270:
                        Else
290:
                            ' A "Printer" result means the report was printed rather than saved,
                            ' so it adds no path.
                            If exportedFile.Length > 0 And exportedFile <> "{error}" And exportedFile <> "Printer" Then
300:

                                HTMLPath = GetDirectory(HTMLPath)

310:

                                If HTMLPath Is Nothing Then HTMLPath = String.Empty

320:

                                If HTMLPath.Length = 0 Then
330:

                                    ReDim Preserve repFiles(fileNum)

340:

                                    repFiles(fileNum) = exportedFile

350:

                                    fileNum += 1

360:
                                Else
370:

                                    For Each file As String In IO.Directory.GetFiles(HTMLPath)
380:

                                        ReDim Preserve repFiles(fileNum)

390:

                                        repFiles(fileNum) = file

400:

                                        fileNum += 1

410:
                                    Next

420:

                                    ' HTMLPath is cleared after its folder is collected, so the
                                    ' next report does not collect the same folder again.
                                    HTMLPath = String.Empty

430:
                                End If

440:
                            End If
                        End If
                    End If

                    oRs.MoveNext()
450:
                Loop

                oRs.Close()
            End If

451:

            oUI = Nothing

460:

            Return repFiles
        Catch ex As Exception
            gErrorDesc = ex.Message
            gErrorNumber = Err.Number
            gErrorLine = Erl()
            gErrorSource = System.Reflection.MethodBase.GetCurrentMethod.Name

            Return Nothing
        End Try
    End Function
End Class
