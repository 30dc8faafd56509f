Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.ServiceProcess
Imports Microsoft.Win32
Imports System.IO
Imports System.Management

Partial Public Class clsMarsReport
    ''' <summary>
    ''' Runs every enabled destination row of the package, in DestOrderID order, and returns the
    ''' last value given to nSuccess. For each destination the reports are produced again, unless
    ''' snapshot files are supplied. The output then goes through the optional PDF and Excel steps,
    ''' PGP encryption and zipping before it is delivered. When nReportID is above zero, only that
    ''' report is run for each destination. Several early returns stop the whole run, not just the
    ''' current destination: a failed destination query, no matching reports, no usable output, no
    ''' files counted, or an empty dynamic email list.
    ''' </summary>
    Public Function RunPackageSchedule5(nPackID As Integer, Optional ShowFinish As Boolean = False, Optional CustomSend As String = "", Optional nReportID As Integer = 0, Optional ForSnap As Boolean = False, Optional SnapFiles As String() = Nothing, Optional IsDynamic As Boolean = False, Optional RunTasks As Boolean = True) As Boolean
        'v9 accepts a reportid but a packid as well so make sure you handle
        'if you get a reportID.....

        Dim oTask As New clsMarsScheduler
        ' Runs the task hooks registered for the schedule: BEFORE at the start, AFTERPROD once
        ' files exist, and AFTERDEL after a successful delivery.
        Dim task As New clsMarsTask
        ' The schedule ID is looked up from the package ID, so the task hooks use the package's
        ' schedule rather than any single report's.
        Dim nScheduleID As Integer = clsMarsScheduler.GetScheduleID(0, nPackID, 0, 0)
        ' Destination rows joined with package attributes. One row is processed per outer loop
        ' pass, and every field below is read from the current row.
        Dim oRs As ADODB.Recordset
        Dim nCount As Integer = 0
        ' Reused for the destination query, the report query and the Excel protection query, so
        ' its value only matters right before each GetData call.
        Dim sSQL As String 'used as the sql for getting the report data
        ' Not reset for each destination. A destination that never assigns it keeps the previous
        ' destination's outcome, and the function returns whatever was assigned last.
        Dim nSuccess As Boolean
        ' Can be replaced by the destination's customname when zipping, but the next row reads
        ' PackageName again.
        Dim sPackName As String 'holds the value of the package name for attachment tempname
        Dim nRetry As Integer 'holds the value for the number of retries.
        Dim nCompress As Boolean 'caches the compressioin value for the destination being processed
        ' When set, one failed report abandons the whole destination, with no merge and no
        ' delivery. Otherwise the failure is logged and the remaining reports still go out.
        Dim failOnOne As Boolean
        ' Passed to RunSingle, PGP encryption, deferral, printing, email and housekeeping, so each
        ' of them applies the current destination's settings.
        Dim nDestinationID As Integer
        ' Read as 0 when the column is null, and handed to RunSingle for each report.
        Dim nAdjustPackStamp As Double
        ' Tells RunSingle whether this destination is a printer; recomputed before every report.
        Dim bPrintStatus As Boolean = False
        ' Tells RunSingle whether this destination is a fax.
        Dim bShowFax As Boolean
        ' Supplies the per-key addresses, folders and FTP entries for dynamic packages, using the
        ' globals sKeyParameter and sKeyValue.
        Dim oDynamic As clsMarsDynamic
        ' ParseString expands the placeholders in names, paths, addresses and message text.
        ' ParseDirectory is applied to output folders.
        Dim oParser As clsMarsParser
        Dim oRs2 As ADODB.Recordset
        Dim oUI As clsMarsUI
        ' Holds the stamp format for RunSingle. It is set only when a row's datetimestamp flag is
        ' on and is never cleared inside the loop, so it keeps the last format read.
        Dim sPackOut As String
        ' Both flags are re-read for every destination and fall back to False if the column read
        ' fails.
        Dim mergepdf, mergexl As Boolean
        ' sDestination is used only to label errors in the per-destination catch.
        Dim sPDFMerge, sXLMerge, sDestination As String
        ' For a dynamic package, True makes delivery use the fixed addresses and paths stored on
        ' the destination row instead of the per-key lookup.
        Dim staticDest As Boolean
        ' Result of RunSingle: empty or "{error}" means failure, "{skip}" means nothing to add,
        ' anything else is a produced file path.
        Dim sFile As String
        ' Zip extension, taken from customext or ".zip", with a leading dot added if absent.
        Dim sExt As String

        failOnOne = False
        mergepdf = False
        sPDFMerge = ""
        mergexl = False
        sXLMerge = ""
        sPackOut = ""

        oParser = New clsMarsParser

        bShowFax = False
        ' The schedule start time is captured here and written back after each destination's
        ' reports are produced. Any change made while producing reports therefore does not carry
        ' into the next destination.
        Dim ts As DateTime = ScheduleStart
        sDestination = ""
        oUI = New clsMarsUI
        oDynamic = New clsMarsDynamic

        ' Progress lines go to package.debug under the application path, one per stage, as a trace
        ' of how far a run got.
        SaveTextToFile(Date.Now & ", " & nPackID & ", package processing started...", sAppPath & "package.debug", "", True, True)

        ' Any exception not caught by an inner handler lands in the outer catch, which fills the
        ' global error fields and returns False.
        Try

10:         Erase rptFileNames

            ' HTMLPath is shared with report production. After each successful report,
            ' GetDirectory(HTMLPath) is tested. If it yields a folder, every file in it is added
            ' to rptFileNames instead of the returned path, and HTMLPath is cleared. For example,
            ' a folder holding three files adds three entries and raises nCount by three.
            HTMLPath = ""

20:         ReDim rptFileNames(0)

40:         oUI.BusyProgress(25, "Collecting data...", False)

            ' Uses the IsDynamic argument as passed in. Later the loop overwrites IsDynamic from
            ' each destination row, so the AFTERDEL check at the end uses the last row's flag.
            If IsDynamic = False Or (IsDynamic = True And RunTasks = True) Then
50:             task.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.BEFORE)
            End If

            'get the reports

60:         sSQL = "SELECT * FROM PackageAttr p INNER JOIN DestinationAttr d ON p.PackID = d.PackID " & _
                "WHERE p.PackID = " & nPackID & " AND d.EnabledStatus = 1 ORDER BY d.DestOrderID"

70:
80:         oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

90:         If oRs Is Nothing Then
100:            gErrorDesc = "Could not obtain a valid recordset"
110:            gErrorNumber = -101
120:            gErrorSource = "clsMarsReport._RunPackageSchedule"
130:            gErrorLine = 110
140:            Return False
            End If

            ' With a forward-only cursor the rows are walked once, and zero enabled destinations
            ' skip the loop entirely, leaving nSuccess False.
            SaveTextToFile(Date.Now & ", " & nPackID & ", loading destinations...", sAppPath & "package.debug", "", True, True)

160:        Do While oRs.EOF = False
                ' A per-destination handler: an exception here skips the rest of this
                ' destination's delivery, and the loop carries on with the next row.
                Try
170:                nCount = 0

171:                ReDim rptFileNames(nCount)

                    ' A null name becomes empty, which still yields a readable "Destination
                    ' Error:" header.
                    sDestination = IsNull(oRs("destinationname").Value, "")

180:                sPackName = oRs("PackageName").Value

190:                nRetry = oRs("Retry").Value

200:                nCompress = Convert.ToBoolean(oRs("Compress").Value)

210:                Dim bCheckBlank As Boolean = Convert.ToBoolean(oRs("CheckBlank").Value)

220:                failOnOne = Convert.ToBoolean(oRs("failonone").Value)

230:                gScheduleName = sPackName

240:                nDestinationID = oRs("destinationid").Value

250:                nAdjustPackStamp = IsNull(oRs("adjustpackagestamp").Value, 0)

260:                Try
270:                    If Convert.ToBoolean(oRs("datetimestamp").Value) Then
280:                        sPackOut = IsNull(oRs("stampformat").Value, "")
290:
                        End If
300:
                    Catch

                    End Try

310:                Try
320:                    mergepdf = Convert.ToBoolean(oRs("mergepdf").Value)
330:                    sPDFMerge = oRs("mergepdfname").Value
340:
                    Catch
350:                    mergepdf = False
360:
                    End Try

370:                Try
380:                    mergexl = Convert.ToBoolean(oRs("mergexl").Value)
390:                    sXLMerge = oRs("mergexlname").Value
400:
                    Catch ex As Exception
410:                    mergexl = False
420:
                    End Try

                    ' The row's dynamic flag replaces the argument, so email, disk, FTP, fax and
                    ' SMS decide per destination whether to use dynamic lookups.
                    Try
421:                    IsDynamic = Convert.ToBoolean(oRs("dynamic").Value)
                    Catch ex As Exception
422:                    IsDynamic = False
                    End Try

                    ' A read failure, such as a null value, counts as not static.
                    Try
423:                    staticDest = Convert.ToBoolean(oRs("staticdest").Value)
                    Catch ex As Exception
424:                    staticDest = False
                    End Try

                    ' Snapshot mode: the supplied files become the output list and no report is
                    ' run. The report recordset is never opened, which is why its later Close and
                    ' the merge steps are guarded by ForSnap.
                    If ForSnap = True And SnapFiles Is Nothing = False Then
430:                    rptFileNames = SnapFiles

                        ' Setting nCount to the file count keeps the "no files" check further down
                        ' from ending the run.
                        nCount = rptFileNames.Length
431:
                    Else

440:                    If nReportID > 0 Then
450:                        sSQL = "SELECT * FROM ReportAttr WHERE ReportID = " & nReportID
                        Else
451:                        sSQL = "SELECT * FROM ReportAttr r LEFT OUTER JOIN PackagedReportAttr p ON r.ReportID = p.ReportID " & _
                                  "WHERE p.Status = 1 AND r.PackID = " & nPackID & " ORDER BY PackOrderID"
460:
                        End If

470:                    oRs2 = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

480:                    If oRs2 Is Nothing Then
                            nSuccess = False
                            GoTo NextDestination
                        End If

481:                    If oRs2.EOF = True Then
482:                        oRs2.Close()
483:                        Return True
                        End If

                        ' Reached only when at least one report row exists, because an empty
                        ' report query returns True at once and skips every later destination.
                        SaveTextToFile(Date.Now & ", " & nPackID & ", loading reports...", sAppPath & "package.debug", "", True, True)

490:                    Do While oRs2.EOF = False
                            ' A per-report handler. An exception prints its message to the
                            ' console and writes schedule history. With failOnOne the destination
                            ' is abandoned; otherwise the loop moves to the next report.
                            Try
                                ' The number shown is nCount + 1, which counts collected files
                                ' rather than report rows, so it can jump when one report adds a
                                ' folder of files.
                                SaveTextToFile(Date.Now & ", " & nPackID & ", report " & nCount + 1 & " (" & IsNull(oRs2("reporttitle").Value, "") & ")", sAppPath & "package.debug", "", True, True)

500:                            oUI.BusyProgress(35, "Processing report " & nCount + 1 & ": " & IsNull(oRs2("reporttitle").Value, ""), False)

510:                            If oRs("destinationtype").Value = "Printer" Then
520:                                bPrintStatus = True
                                Else
                                    bPrintStatus = False
                                End If

530:                            If oRs("destinationtype").Value = "Fax" Then
540:                                bShowFax = True
                                Else
                                    bShowFax = False
550:
                                End If

                                'run the report
                                Dim oRes As String()
                                ' rptFileNames is saved before RunSingle and put back afterwards.
                                ' Anything RunSingle leaves in that shared array is discarded, and
                                ' only the list built in this loop survives.
                                Dim nRptID As Integer

551:                            oRes = rptFileNames

552:                            nRptID = oRs2.Fields(clsMarsData.GetColumnIndex("ReportID", oRs2)).Value

560:                            sFile = RunSingle(nRptID, nDestinationID, sPackName, nPackID, bPrintStatus, sPackOut, mergepdf, "", bShowFax, mergexl, nAdjustPackStamp, "", 0)

561:                            rptFileNames = oRes

562:                            If sFile.Length = 0 Or sFile = "{error}" Then
563:                                If failOnOne = True Then
                                        ' The failure is recorded in schedule history, and control
                                        ' jumps past merging and delivery for this destination.
                                        oTask.SetScheduleHistory(False, gErrorDesc, 0, nPackID, 0, 0)

564:                                    GoTo NextDestination
                                    End If

                                    ' Without failOnOne, the error is reported and recorded, and
                                    ' the loop goes on, so the destination still receives the
                                    ' reports that succeeded.
                                    _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, gErrorSuggest, False)

                                    oTask.SetScheduleHistory(False, gErrorDesc, 0, nPackID, 0, 0)

566:                                GoTo NextReport
                                End If

580:                            If sFile = "{skip}" Then
                                    ' A skipped report counts as success but adds no file.
                                    nSuccess = True
                                    GoTo NextReport
                                End If

590:                            If sFile.Length > 0 And sFile <> "{error}" Then

600:                                HTMLPath = GetDirectory(HTMLPath) 'Get the subfolder from the pool of files to be zipped etc

610:
620:                                If HTMLPath Is Nothing Then HTMLPath = String.Empty

630:
640:                                If HTMLPath.Length = 0 Then
                                        'just add it to the output list
650:                                    ReDim Preserve rptFileNames(nCount)

660:                                    rptFileNames(nCount) = sFile

670:
680:                                    nCount += 1
690:
                                    Else

700:                                    For Each f As String In Directory.GetFiles(HTMLPath)
                                            'add to list
710:                                        ReDim Preserve rptFileNames(nCount)

720:
730:                                        rptFileNames(nCount) = f
740:                                        nCount += 1
750:
                                        Next

751:                                    HTMLPath = String.Empty
760:
                                    End If

770:                                GoTo NextReport
                                End If

                                If sFile = "Printer" Then
780:                                Application.DoEvents()

790:                                GoTo NextReport
                                End If

800:                            Return False
                            Catch ex As Exception
                                ' No retry happens here; the failed report contributes no file.
                                Console.WriteLine(ex.Message)
                                gErrorDesc = ex.Message
                                oTask.SetScheduleHistory(False, gErrorDesc, 0, nPackID, 0, 0)
                                If failOnOne = True Then GoTo NextDestination
                            End Try
NextReport:
820:                        oRs2.MoveNext()
830:
                        Loop

                        SaveTextToFile(Date.Now & ", " & nPackID & ", report processing completed...", sAppPath & "package.debug", "", True, True)

                        ' Puts the captured start time back so every destination's reports see the
                        ' same value.
                        ScheduleStart = ts
                    End If


                    ' Becomes True as soon as any entry is not Nothing. If it stays False, the
                    ' function returns False at once, and the remaining destinations are not
                    ' processed.
                    Dim bAllNothing As Boolean = False

832:                For Each s As String In rptFileNames
833:                    If s Is Nothing = False Then
834:                        bAllNothing = True
835:
                        End If
836:
                    Next

837:                If bAllNothing = False Then
                        ' A destination whose reports all failed leaves a single empty slot from
                        ' the resize above, which ends the whole run here.
                        Return False
                    End If

850:                If ForSnap = False Then oRs2.Close()

860:                If mergepdf = True And ForSnap = False Then

870:                    PreparePDF(sPDFMerge, True)

                        'then update with the output options

880:                    oRs2 = clsMarsData.GetData("SELECT * FROM PackageOptions WHERE PackID = " & nPackID, ADODB.CursorTypeEnum.adOpenForwardOnly)

890:                    If oRs2.EOF = False Then
                            ' Reached only with the merge PDF option on: PreparePDF merges the
                            ' output under sPDFMerge. Every entry whose path contains ".pdf"
                            ' (case-sensitive) then gets security, document info and watermark
                            ' from PackageOptions, and an error for any entry stops this
                            ' destination's delivery.
                            Dim oPDF As New clsMarsPDF

                            ' The passwords go to _PostProcessPDF as stored, while the info fields
                            ' are expanded through ParseString first.
                            Dim sUserPassword, sOwnerPassword, sWatermark, sTitle, sAuthor, sSubject As String
                            Dim sKeyWords, sProducer As String
                            ' Taken straight from infocreated; a null there throws, which stops
                            ' this destination's delivery.
                            Dim dtCreation As Date

970:                        For i As Integer = 0 To rptFileNames.GetUpperBound(0)
980:                            If rptFileNames(i).IndexOf(".pdf") > -1 Then

1000:                               Try
1010:
1020:
1030:                                   sOwnerPassword = oRs2("pdfpassword").Value

1031:                                   sUserPassword = oRs2("userpassword").Value

1040:                                   sTitle = oParser.ParseString(oRs2("infotitle").Value, False, False)

1050:                                   sAuthor = oParser.ParseString(oRs2("infoauthor").Value, False, False)

1060:                                   sSubject = oParser.ParseString(oRs2("infosubject").Value, False, False)

1070:                                   sKeyWords = oParser.ParseString(oRs2("infokeywords").Value, False, False)

1080:                                   sProducer = oParser.ParseString(oRs2("infoproducer").Value, False, False)

1090:                                   dtCreation = oRs2("infocreated").Value

1100:                                   sWatermark = IsNull(oRs2("pdfwatermark").Value, "")

1101:                                   _PostProcessPDF(rptFileNames(i), _
                                                    sTitle, sAuthor, sSubject, sKeyWords, sProducer, dtCreation, IsDynamic, _
                                                    0, Nothing, Convert.ToBoolean(oRs2("pdfsecurity").Value), False, _
                                                    oRs2("canprint").Value, oRs2("cancopy").Value, oRs2("canedit").Value, oRs2("cannotes").Value, oRs2("canfill").Value, oRs2("canaccess").Value, oRs2("canassemble").Value, oRs2("canprintfull").Value, _
                                                    sOwnerPassword, sUserPassword, sWatermark, 0)

1110:                                   oPDF.SetPDFSummary(sTitle, sAuthor, sSubject, sKeyWords, dtCreation, sProducer, rptFileNames(i))
1120:
                                    Catch
                                        oRs2.Close()
                                        Throw
                                    End Try
1140:
                                End If
1150:
                            Next
1160:
                        End If

1180:                   oRs2.Close()
1190:
                    End If

1200:               If mergexl = True And ForSnap = False Then
1210:                   PrepareXLS(m_OutputFolder & oParser.ParseString(sXLMerge, False, False))

                        ' Protection is applied only to the last entry of rptFileNames after
                        ' PrepareXLS. A missing options row is ignored; any other error stops
                        ' this destination's delivery.
                        Dim oProt As ADODB.Recordset = Nothing
                        Try
                            ' Wrapper whose _SetWorkBookPassword is given the workbook path and
                            ' the plain password.
                            Dim oXL As New ExcelMan.clsExcelMan

                            sSQL = "SELECT ProtectExcel, ExcelPassword FROM PackageOptions WHERE PackID = " & nPackID

                            oProt = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                            If oProt.EOF = False Then
                                ' The flag is compared as text, so only a stored value of "1"
                                ' enables protection. A null reads as "0".
                                If IsNull(oProt(0).Value, "0") = "1" Then
                                    ' The stored password is decrypted with _DecryptDBValue before
                                    ' use.
                                    oXL._SetWorkBookPassword(rptFileNames(rptFileNames.GetUpperBound(0)), _
                                                    _DecryptDBValue(oProt(1).Value))
                                End If
                            End If

                            ' Closed here on the success path; if an earlier step throws, the
                            ' catch closes it.
                            oProt.Close()
                        Catch
                            If oProt IsNot Nothing AndAlso oProt.State = ADODB.ObjectStateEnum.adStateOpen Then oProt.Close()
                            Throw
                        End Try
1220:
                    End If

                    ' Encryption is skipped for snapshots. Each non-empty entry is encrypted with
                    ' the destination's settings, and res(1) is appended to the stored path. A
                    ' failed result throws, and the destination catch then skips delivery for this
                    ' destination.
                    If ForSnap = False Then
                        'handle encryption #124

1221:                   Dim oPGP As clsMarsPGP = New clsMarsPGP
1222:                   Dim errorCount As Integer = 0

1223:                   For Each s As String In rptFileNames
                            If s.Length > 0 Then

1224:                           Dim res() As Object = oPGP.EncryptFile(s, nDestinationID)

                                ' res(0) is the success flag; on failure, _CreateErrorString
                                ' supplies the detail text.
                                If res(0) = False Then
1225:                               Throw New Exception("PGP Encryption Error: " & vbCrLf & _CreateErrorString())
                                End If

                                'encryption succeeded so rename the file
1226:                           rptFileNames(errorCount) &= res(1)

1227:                           errorCount += 1
                            End If
                        Next

                    End If

1230:               If nCompress = True Then
                        'zip files are used as the attachments
1240:                   oUI.BusyProgress(60, "Zipping reports...", False)

                        ' Timestamp inserted in the zip name when appenddatetime is 1, formatted
                        ' with datetimeformat. For example, "yyyyMMdd" gives eight digits.
                        Dim dt As String
                        ' Read from the row. A failed read turns zip encryption off, and zPassword
                        ' then stays empty.
                        Dim encryptZip As Boolean
                        ' The zip path is output folder + package or custom name + dt + extension,
                        ' e.g. "Daily" with custom extension "dat" gives "Daily.dat". After
                        ' zipping, rptFileNames holds just that one path.
                        Dim zPassword As String = ""

                        'rename the file
                        Try
1241:                       If oRs("appenddatetime").Value = 1 Then
                                'v8.5 Reports Creating Extra Timestamps #204
1242:                           dt = Date.Now.ToString(oRs("datetimeformat").Value)
1243:
                            Else
1244:                           dt = String.Empty
1245:
                            End If

1246:                       If IsNull(oRs("customname").Value, "") <> "" Then
1247:                           sPackName = oRs("customname").Value
1248:
                            End If

1249:                       If IsNull(oRs("customext").Value, "") <> "" Then
1250:                           sExt = oRs("customext").Value
1251:
                            Else
1252:                           sExt = ".zip"
1253:
                            End If

1254:                       If sExt.StartsWith(".") = False Then
1255:                           sExt = "." & sExt
1256:
                            End If
1257:
                        Catch
                        End Try

1258:                   Try
1259:                       encryptZip = oRs("encryptzip").Value
1260:                       zPassword = IsNull(oRs("encryptzipcode").Value, "")
1261:
                        Catch
                            encryptZip = False
                        End Try

1262:                   ZipFiles("Package", m_OutputFolder & sPackName & dt & sExt, "", encryptZip, zPassword)

1263:                   ReDim rptFileNames(0)

1270:                   rptFileNames(0) = m_OutputFolder & sPackName & dt & sExt

1280:
                    End If

1290:
' Reached after the output steps above; AFTERPROD runs before delivery.
NoFiles:
1300:               Try
1310:                   gExportedFileName = ""

1320:                   For Each s As String In rptFileNames
1330:                       gExportedFileName &= ExtractFileName(s) & vbCrLf
1340:
                        Next

1350:                   gExportedFileName = gExportedFileName.Substring(0, gExportedFileName.Length - 2)
1360:
                    Catch
                    End Try

1370:               task.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.AFTERPROD)

                    'do not send an empty email if there were no files created
1380:               If nCount = 0 Then Return True

1381:
                    ' gExportedFileName lists the bare file names one per line with the trailing
                    ' line break cut off, e.g. "a.pdf" and "b.xls" give two lines. An empty list
                    ' makes Substring throw, which is swallowed.
                    Dim deferDelivery As Integer

1382:               Try
1383:                   deferDelivery = oRs("deferdelivery").Value
1384:
                    Catch ex As Exception
1385:                   deferDelivery = 0
1386:
                    End Try

                    ' Deferral only applies outside the editor. The paths are joined with "|",
                    ' e.g. "a.pdf|b.pdf", and handed with deferby to _DeferDelivery. Immediate
                    ' delivery for this destination is then skipped.
                    If deferDelivery = 1 And RunEditor = False Then
                        Dim sCombined As String = ""

1387:                   Dim deferBy As Double = oRs("deferby").Value

1388:                   For Each s As String In rptFileNames
1389:                       sCombined &= s & "|"
1390:
                        Next

1391:                   sCombined = sCombined.Substring(0, sCombined.Length - 1)

1392:                   nSuccess = _DeferDelivery(nDestinationID, sCombined, deferBy, sPackName)

                        GoTo NextDestination
                    End If

                    ' Null means "Default", which is passed on to SendSMTP as the server name.
                    Dim SMTPServer As String = ""
                    ' Read-receipt flag for MAPI; it falls back to False when the column can't be
                    ' converted.
                    Dim B As Boolean = False

                    'createsnapshot here
1393:               If ForSnap = False Then
                        ' A snapshot of this destination's files is taken before sending, once per
                        ' destination, except when the run itself was started from snapshot files.
                        clsMarsSnapshots.CreateSnapshot(nPackID, rptFileNames)
                    End If

1394:               Select Case CType(oRs("DestinationType").Value, String).ToLower
                        ' The type is lower-cased, so "Email" and "email" both match. An unknown
                        ' type sends nothing and leaves nSuccess unchanged.
                        Case "printer"

                            oUI.BusyProgress(75, "Printing reports...", False)

                            ' The printer destination receives the whole file list in one call.
                            nSuccess = PrintServer(rptFileNames, nDestinationID)
                        ' Recipients come from the row when the destination is static. In that
                        ' case CustomSend, if given, replaces the To list and leaves CC and BCC
                        ' unset. For dynamic destinations, To is built from the per-key lookup,
                        ' e.g. entries "a@x", "" and "b@y" give "a@x;b@y;". An empty lookup stores
                        ' an error and ends the whole run with False.
                        Case "email"
                            'either use the attachments supplied by
                            'the package
                            'or send the ever trustworthy 
                            'single reports.

                            Dim sendTo, sCC, sBcc, sSubject, sEMessage As String
                            sendTo = ""
                            sCC = Nothing
                            sBcc = Nothing
                            ' Passed to every mail transport unchanged.
                            Dim Extras As String

                            If IsDynamic = False Or staticDest = True Then
                                If CustomSend.Length = 0 Then
                                    'send email package style
1410:                               sendTo = clsMarsMessaging.ResolveEmailAddress(oRs("sendto").Value)
1420:                               sCC = clsMarsMessaging.ResolveEmailAddress(oRs("cc").Value)
1430:                               sBcc = clsMarsMessaging.ResolveEmailAddress(oRs("bcc").Value)

1431:                               sendTo = oParser.ParseString(sendTo, False, False)
1432:                               sCC = oParser.ParseString(sCC, False, False)
1433:                               sBcc = oParser.ParseString(sBcc, False, False)
1440:
                                Else
1450:                               sendTo = CustomSend
1460:
                                End If
                            Else
                                'here we need to resolve the sendto TO and CC
                                'addresses from the database
                                Dim dsDynamic() As String = oDynamic._GetDynamicData(nPackID, sKeyParameter, sKeyValue, "Package")

1461:                           If dsDynamic Is Nothing Then
1462:                               Return False
                                End If

1464:                           For Each s As String In dsDynamic
1465:                               If s.Length > 0 Then
1466:                                   sendTo &= s & ";"
1467:
                                    End If
1468:
                                Next

1469:                           If sendTo.Length = 0 Then
1470:                               gErrorDesc = sPackName & ": The linked column did not contain a valid email address"
1471:                               gErrorNumber = -101
1472:                               gErrorSource = "clsMarsReport._RunPackageSchedule"

1473:                               Return False
                                End If

1475:                           sCC = clsMarsMessaging.ResolveEmailAddress(oRs("cc").Value)
1476:                           sBcc = clsMarsMessaging.ResolveEmailAddress(oRs("bcc").Value)

1477:                           sCC = oParser.ParseString(sCC, False, False)
1478:                           sBcc = oParser.ParseString(sBcc, False, False)

                            End If

1479:                       sSubject = oParser.ParseString(oRs("subject").Value, False, False)

1480:                       SMTPServer = IsNull(oRs("smtpserver").Value, "Default")

1481:                       Extras = oRs("extras").Value

1482:                       sEMessage = oParser.ParseString(oRs("message").Value, False, False)

                            Try
1490:                           B = Convert.ToBoolean(oRs("readreceipts").Value)
                            Catch ex As Exception
1500:                           B = False
                            End Try

                            'parse
                            sSubject = _CheckForDynamic(IsDynamic, sSubject, nPackID, sKeyParameter, sKeyValue, "Package")
                            ' Subject and body get key-based substitution only when IsDynamic is
                            ' on.
                            sEMessage = _CheckForDynamic(IsDynamic, sEMessage, nPackID, sKeyParameter, sKeyValue, "Package")

1520:                       oUI.BusyProgress(75, "Emailing report...", False)

1530:                       If MailType = gMailType.MAPI Then
1540:                           nSuccess = clsMarsMessaging.SendMAPI(sendTo, sSubject, sEMessage, "Package", "", nCount, Extras, sCC, sBcc, False, "", sPackName, True, "", B, nDestinationID)
1550:
                            ElseIf MailType = gMailType.SMTP Or MailType = gMailType.CRDMAIL Then
1560:                           nSuccess = clsMarsMessaging.SendSMTP(sendTo, sSubject, sEMessage, "Package", "", nCount, Extras, sCC, sBcc, sPackName, _
                                                                 False, "", True, True, IsNull(oRs("MailFormat").Value, ""), SMTPServer, "", "", "", Nothing)
                            ElseIf MailType = gMailType.GROUPWISE Then
                                ' All three transports are told "Package" and nCount rather than a
                                ' single attachment path.
                                nSuccess = clsMarsMessaging.SendGROUPWISE(sendTo, sCC, sBcc, sSubject, sEMessage, "", "Package", Extras, True, False, "", True, nCount, sPackName, "")
                            Else
                                ' Thrown inside the destination handler, so it is logged for this
                                ' destination and the loop continues.
                                Throw New Exception("No messaging configuration found. Please set up your messaging options in 'Options'")
                            End If
1580:

                        ' The dial-up connection is opened first when usedun is set; a failed dial
                        ' throws before anything is copied.
                        Case "disk"
                            'parse the outputpath to construct
                            'actual path
                            'copy all created files to this location
                            Dim oSys As New clsSystemTools
                            Dim useDun As Boolean
                            Dim dunname As String
                            ' Only created when dial-up is used; the disconnect below is wrapped
                            ' in Try for the case where it was never set.
                            Dim oNet As clsNetworking

1581:                       Try
1582:                           useDun = Convert.ToBoolean(oRs("usedun").Value)
1583:                           dunname = IsNull(oRs("dunname").Value, "")
1584:
                            Catch ex As Exception
1585:                           useDun = False
1586:
                            End Try

1587:                       If useDun = True Then
1588:                           oNet = New clsNetworking

1589:                           If oNet._DialConnection(dunname, "Package Error: " & sPackName & ": ") = False Then
1590:                               Throw New Exception(_CreateErrorString())
                                End If
1592:
                            End If

1593:                       oUI.BusyProgress(75, "Copying reports...", False)
                            Try

1606:                       If IsDynamic = False Or staticDest = True Then

1607:                           For Each s As String In rptFileNames
1608:                               Dim sPath As String = ""

                                    ' outputpath may hold several folders separated by "|". Each
                                    ' file is copied to every non-empty one, overwriting existing
                                    ' files.
                                    sPath = IsNull(oRs("outputpath").Value, "")

1609:
1610:                               For Each dPath As String In sPath.Split("|"c)
                                        If dPath Is Nothing = False And dPath.Length > 0 Then
                                            Dim nOutput As String

1611:                                       nOutput = oParser.ParseString(dPath, False, False)

                                            ' Housekeeping receives the file name up to its first
                                            ' dot, e.g. "Sales.Q1.pdf" gives "Sales". Any error
                                            ' from it is ignored.
                                            Dim newName As String

1612:                                       newName = ExtractFileName(s)

                                            'attempt to set directory in UNC format
                                            'if there is a mapped directory
                                            'e.e if Z:\ is a shared rive then it needs to be
                                            '\\server\z$. This is the only way to retain
                                            'the security from ouput computer in schedule.exe

1630:                                       If nOutput.EndsWith("\") = False Then nOutput &= "\"

1640:                                       nOutput = _CreateUNC(nOutput)

1650:                                       nSuccess = oParser.ParseDirectory(nOutput)

1660:                                       Dim sOut As String = nOutput

                                            'copy all output files to this location
1670:                                       nOutput &= newName

1680:                                       File.Copy(s, nOutput, True)

1690:                                       Try
1700:                                           oSys._HouseKeeping(nDestinationID, sOut, newName.Split("."c)(0))
1710:
                                            Catch
                                            End Try
                                        End If
                                    Next
1720:
                                Next
                            Else
                                ' Dynamic disk delivery: each configured path gets key
                                ' substitution, then every directory from the lookup is combined
                                ' with it. A directory containing ":" is treated as absolute and
                                ' goes in front, e.g. "C:\Out" with "Reports\" gives
                                ' "C:\Out\Reports\". Any other directory is appended after it,
                                ' e.g. "East" gives "Reports\East\".
                                Dim sPath As String = ""

                                sPath = oRs("outputpath").Value

                                For Each dPath As String In sPath.Split("|"c)
                                    Dim nOutput As String

1721:                               nOutput = oParser.ParseString(dPath, False, False)

                                    'attempt to set directory in UNC format
                                    'if there is a mapped directory
                                    'e.e if Z:\ is a shared rive then it needs to be
                                    '\\server\z$. This is the only way to retain
                                    'the security from ouput computer in schedule.exe

1722:                               nOutput = _CheckForDynamic(IsDynamic, nOutput, nPackID, sKeyParameter, sKeyValue, "Package")

1723:                               If nOutput.EndsWith("\") = False Then nOutput &= "\"

1724:
                                    ' An empty first entry throws, while later empty entries are
                                    ' simply skipped.
                                    Dim paths() As String

1725:                               paths = oDynamic._GetDynamicData(nPackID, sKeyParameter, sKeyValue, "Package")

1730:
1740:                               If paths Is Nothing Then
1750:                                   Throw New Exception(_CreateErrorString())
                                    End If

1770:                               If paths(0) = String.Empty Then Throw New Exception("The dynamic query did not return any valid directory values")

1780:                               For Each dir As String In paths
1790:                                   If dir.Length > 0 Then
1800:                                       Dim out As String = nOutput

1810:                                       If dir.EndsWith("\") = False Then
1820:                                           If dir.IndexOf(":") > -1 Then
1830:                                               out = dir & "\" & out
1831:
                                                Else
1832:                                               out &= dir & "\"
18:
                                                End If
1870:
                                            Else
1880:                                           If dir.IndexOf(":") > -1 Then
1890:                                               out = dir & out
1900:
                                                Else
1910:                                               out &= dir
1920:
                                                End If
1930:
                                            End If

1940:                                       out = _CreateUNC(out)

1950:                                       nSuccess = oParser.ParseDirectory(out)

                                            ' A trailing backslash is added after the UNC
                                            ' conversion, so the file names below join cleanly.
                                            If out.EndsWith("\") = False Then out &= "\"

                                            For Each s As String In rptFileNames
                                                Dim newName As String

1960:                                           newName = ExtractFileName(s)

                                                'copy all output files to this location
1970:                                           File.Copy(s, out & newName, True)
1980:
                                            Next
1990:
                                        End If
2000:
                                    Next
                                Next
                            End If

                            Finally
2010:                       Try
                                ' A disconnect error is ignored. This step also runs when
                                ' copying throws.
                                If useDun = True Then oNet._Disconnect()
                            Catch
                            End Try
                            End Try
2020:
                        ' Server, user, password, path and type are parallel "|"-separated lists.
                        ' The loop bound is the last index minus one, so "s1|s2|" yields servers 0
                        ' and 1, while "s1|s2" yields only server 0. Port 21 is always used.
                        Case "ftp"
                            Dim srvs, uns, pwds, paths As String
                            Dim sFTPFileList As String = ""
                            Dim nTemp As Integer
                            Dim ftpType As String
                            Dim dir_srv As String
                            Dim dir_un As String
                            Dim dir_pwd As String
                            Dim dir_path As String
                            Dim dir_type As String

                            ' Used only for its FTPUpload method.
                            Dim oFtpTask As New clsMarsTask

2050:                       srvs = oParser.ParseString(IsNull(oRs("ftpserver").Value, ""), False, False)

2060:                       uns = oParser.ParseString(oRs("ftpusername").Value, False, False)

2070:                       pwds = oParser.ParseString(oRs("ftppassword").Value, False, False)

2080:                       paths = oParser.ParseString(oRs("ftppath").Value, False, False)

2081:                       ftpType = IsNull(oRs("ftptype").Value, "FTP")

                            'take the last entry as the index
                            'this is to handle situations where legacy values,
                            'i.e files, have been stored in the server/username etc fields

                            'lazy me!
2082:                       nTemp = srvs.Split("|"c).GetUpperBound(0)

2083:                       If nTemp > 0 Then
2084:                           nTemp -= 1
2085:
                            Else
2086:                           nTemp = 0
2087:
                            End If

2090:                       oUI.BusyProgress(75, "Uploading reports...", False)

2091:                       For X As Integer = 0 To nTemp
                                ' Every list is split again on each pass and indexed with the same
                                ' X. A list with fewer parts throws, and the destination catch
                                ' handles it.
                                dir_srv = srvs.Split("|"c)(X)
2092:                           dir_un = uns.Split("|"c)(X)
2093:                           dir_pwd = _DecryptDBValue(pwds.Split("|"c)(X))
2094:                           dir_path = paths.Split("|"c)(X)
2095:                           dir_type = ftpType.Split("|"c)(X)

2096:                           If IsDynamic = False Or staticDest = True Then
                                sFTPFileList = ""
2097:                               For Each s As String In rptFileNames
                                        ' Files are passed as one "|"-joined string.
                                        sFTPFileList &= s & "|"
2100:
                                    Next

2110:                               If oFtpTask.FTPUpload(dir_srv, 21, dir_un, dir_pwd, dir_path, sFTPFileList, dir_type) = False Then Throw New Exception(_CreateErrorString())

2111:                               nSuccess = True
                                Else
                                    'v11 supports variable paths so we'll parse this

                                    '**************************************************
                                    '*                                                *
                                    '*                Important: lousy way coming use!*
                                    '*                                                *
                                    '**************************************************

                                    'get the latest outputs
2112:
2113:                               Dim pths As String() = oDynamic._GetDynamicData(nPackID, sKeyParameter, sKeyValue, "Package")

2120:                               If pths Is Nothing Then
2130:                                   Throw New Exception(_CreateErrorString())
                                    End If

2150:                               For Each p As String In pths
                                        'parse the entries
2151:                                   dir_un = _CheckForDynamic(IsDynamic, dir_un, nPackID, sKeyParameter, sKeyValue, "Package")

2152:                                   dir_pwd = _CheckForDynamic(IsDynamic, dir_pwd, nPackID, sKeyParameter, sKeyValue, "Package")

2153:                                   dir_path = _CheckForDynamic(IsDynamic, dir_path, nPackID, sKeyParameter, sKeyValue, "Package")

                                    sFTPFileList = ""
2154:                                   For Each s As String In rptFileNames
                                            ' One upload is made to each server returned by the
                                            ' package's dynamic lookup. User, password and path get
                                            ' key substitution first.
                                            sFTPFileList &= s & "|"
2160:
                                        Next

2161:                                   If oFtpTask.FTPUpload(p, 21, dir_un, dir_pwd, dir_path, sFTPFileList, dir_type) = False Then Throw New Exception(_CreateErrorString())

                                        nSuccess = True
2170:
                                    Next
                                End If
2180:
                            Next
2190:
                        ' Subject, CC, BCC and message are always expanded. The recipient is taken
                        ' raw from the row when static, or joined from the per-key lookup with ";"
                        ' when dynamic.
                        Case "fax"
                            Dim sSubject As String
                            Dim sCC As String
                            Dim sBcc As String
                            Dim sEmessage As String
                            Dim sendTo As String = ""

2955:                       sSubject = oParser.ParseString(oRs("subject").Value, False, False)

2956:                       sCC = oParser.ParseString(oRs("cc").Value, False, False)

2957:                       sBcc = oParser.ParseString(oRs("bcc").Value, False, False)

2958:                       sEmessage = oParser.ParseString(oRs("message").Value, False, False)

2959:                       If IsDynamic = False Or staticDest = True Then
2960:                           sendTo = oRs("sendto").Value

2961:                           nSuccess = clsMarsMessaging.SendFax(sendTo, sSubject, "Package", sCC, sBcc, sEmessage, "")
                            Else
                                'here we need to resolve the sendto TO and CC
                                'addresses from the database
                                Dim oDyn As New clsMarsDynamic
2962:                           Dim dsDynamic() As String = oDyn._GetDynamicData(nPackID, sKeyParameter, sKeyValue, "Package")

2963:                           If dsDynamic Is Nothing Then
2964:                               Throw New Exception(_CreateErrorString())
                                End If

2966:                           For Each s As String In dsDynamic
2967:                               If s.Length > 0 Then
2968:                                   sendTo &= s & ";"
2969:
                                    End If
2970:
                                Next

2990:                           sSubject = _CheckForDynamic(IsDynamic, sSubject, nPackID, sKeyParameter, sKeyValue, "Package")

3020:                           sCC = _CheckForDynamic(IsDynamic, sCC, nPackID, sKeyParameter, sKeyValue, "Package")

3050:                           sBcc = _CheckForDynamic(IsDynamic, sBcc, nPackID, sKeyParameter, sKeyValue, "Package")

3080:                           sEmessage = _CheckForDynamic(IsDynamic, sEmessage, nPackID, sKeyParameter, sKeyValue, "Package")

3110:                           nSuccess = clsMarsMessaging.SendFax(sendTo, sSubject, "Package", sCC, sBcc, sEmessage, "")

                            End If
                        ' One SendSMS call is made per file, so nSuccess reflects only the last
                        ' file sent.
                        Case "sms"

                            Dim sendTo As String = ""
                            Dim sEmessage As String

3120:
3130:                       sEmessage = oParser.ParseString(oRs("message").Value, False, False)

3140:                       If IsDynamic = False Or staticDest = True Then

3150:                           sendTo = oParser.ParseString(oRs("sendto").Value, False, False)

                                For Each s As String In rptFileNames
3160:                               nSuccess = clsMarsMessaging.SendSMS(sendTo, sEmessage, s)
                                Next
                            Else
                                ' Unlike email and fax, every lookup entry is joined here,
                                ' including empty ones.
                                Dim oDyn As New clsMarsDynamic
3170:                           Dim dsDynamic() As String = oDyn._GetDynamicData(nPackID, sKeyParameter, sKeyValue, "Package")

3180:                           If dsDynamic Is Nothing Then
3190:                               Throw New Exception(_CreateErrorString())
                                End If

3200:                           For Each s As String In dsDynamic
3210:                               sendTo &= s & ";"
3220:
                                Next

                                'v9.1

3240:                           sEmessage = _CheckForDynamic(IsDynamic, sEmessage, nPackID, sKeyParameter, sKeyValue, "Package")

                                For Each s As String In rptFileNames
3250:                               nSuccess = clsMarsMessaging.SendSMS(sendTo, sEmessage, s)
                                Next
                            End If

                    End Select

                Catch ex As Exception
                    ' For a fixed destination, the error is reported, added to gErrorCollection,
                    ' and nSuccess is forced True so the run still counts as successful. For a
                    ' dynamic one, the error is stored in the global error fields and nSuccess
                    ' is set to False.
                    If IsDynamic = False Then
2972:                   Dim sErr As String

2973:                   sErr = "Destination Error: " & sDestination & vbCrLf & vbCrLf & "+++++++++++++++++++++++" & vbCrLf & ex.Message & vbCrLf & "+++++++++++++++++++++++"

2974:                   _ErrorHandle(sErr, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, Erl, "", False)

2975:                   gErrorCollection &= sErr & vbCrLf & vbCrLf

2976:                   nSuccess = True
                    Else
                        gErrorDesc = "Destination Error: " & sDestination & vbCrLf & ex.Message
                        gErrorNumber = Err.Number
                        gErrorSource = "clsMarsReport._RunPackageSchedule"
                        gErrorLine = Erl()
                        nSuccess = False
                    End If
                End Try
' Reached after normal delivery, a failOnOne abort, deferral or a caught destination error.
NextDestination:
                SaveTextToFile(Date.Now & ", " & nPackID & ", loading next destination...", sAppPath & "package.debug", "", True, True)

2220:           oRs.MoveNext()
2230:
            Loop

2240:       oRs.Close()

            SaveTextToFile(Date.Now & ", " & nPackID & ", package processing complete...", sAppPath & "package.debug", "", True, True)

            ' Only the outcome of the last destination decides whether the global error is
            ' reported here.
            If nSuccess = False Then _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, gErrorSuggest, False)

2250:       If nSuccess = True Then
                ' After-delivery tasks run only when the final nSuccess is True, using the
                ' IsDynamic value from the last destination row.
                If IsDynamic = False Or (IsDynamic = True And RunTasks = True) Then
                    task.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.AFTERDEL)
                End If
            End If

2260:       oUI.BusyProgress(95, "Cleaning up...", False)

2270:       oUI.BusyProgress(0, "Ready", True)

            ' Cleared so a later run does not pick up a folder left over from this one.
            HTMLPath = ""

2280:       Return nSuccess

        Catch ex As Exception
            ' sPackName holds the current package or custom zip name, or is still unset if the
            ' failure came before the first row.
            gErrorDesc = "Package Error: " & sPackName & vbCrLf & ex.Message
            gErrorNumber = Err.Number
            gErrorSource = "clsMarsReport._RunPackageSchedule"
            ' Erl gives the most recent numeric label reached, which shows how far the run got.
            gErrorLine = Erl()

            oUI.BusyProgress(0, "Ready", True)

            ' This message text comes from a failing Substring or similar call, which the
            ' suggestion links to a badly formed email address list.
            If ex.Message.ToLower.IndexOf("index and length must refer") > -1 Then
                gErrorSuggest = "Ensure that the email address does exist, and make sure that there are no leading or trailing spaces before the first email address in the list."
            End If

            Return False
        Finally

            ' Runs on every exit, including the early returns, closes any recordset left
            ' open and drops the progress UI reference.
            If oRs IsNot Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
            If oRs2 IsNot Nothing AndAlso oRs2.State = ADODB.ObjectStateEnum.adStateOpen Then oRs2.Close()
            oUI = Nothing
        End Try

    End Function
End Class
