Partial Public Class clsMarsReport
#Region "Generic Methods"


    ''' <summary>
    ''' Produces a package's reports once and then walks its enabled destinations in DestOrderID
    ''' order, delivering the same report set to each one. For each destination the shared
    ''' rptFileNames list is rebuilt from the produced files and then passes through optional PDF
    ''' and Excel merging, PGP encryption, zipping and deferral before a delivery branch chosen by
    ''' destination type. Task hooks run before production, after production and after delivery, all
    ''' under the schedule ID looked up for this package. Errors are passed back through the global
    ''' gError* fields and gErrorCollection, and a cancel check on frmMain.m_UserCancel between
    ''' steps ends the run with False.
    ''' </summary>
    Public Function RunPackageSchedule(ByVal nPackID As Integer, _
    Optional ByVal ShowFinish As Boolean = False, _
    Optional ByVal CustomSend As String = "", _
    Optional ByVal nReportID As Integer = 0, _
    Optional ByVal ForSnap As Boolean = False, _
    Optional ByVal SnapFiles As String() = Nothing, _
    Optional ByVal IsDynamic As Boolean = False, _
    Optional ByVal RunTasks As Boolean = True, Optional ByVal PrintDate As String = "") As Boolean

        Dim sReportOutput() As String
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oRsOptions As ADODB.Recordset
        Dim Compress As Boolean
        Dim bIfNone As Boolean = False
        Dim nStatic As Boolean
        Dim nDestinationId As Integer
        Dim nTaskID As Integer
        Dim mergexl As Boolean = False
        Dim mergepdf As Boolean = False
        Dim mergepdfname As String = ""
        Dim mergexlname As String = ""
        Dim oSched As New clsMarsScheduler
        Dim oTask As New clsMarsTask
        Dim oReq As clsMarsParser

        ' The package's schedule ID identifies the task set that TaskPreProcessor runs at the
        ' BEFORE, AFTERPROD and AFTERDEL points.
        nTaskID = clsMarsScheduler.GetScheduleID(0, nPackID, 0, 0)
        oReq = New clsMarsParser

        Dim oUI As New clsMarsUI
        Dim oRes As Boolean
        Dim sStamp As String = ""

        Dim nValue As Double

        Dim nRetry As Integer

        Dim sName As String
        Dim sDestName As String
        Dim sOut As String
        Dim bCheckBlank As Boolean
        Dim bImportance As Boolean = False

        Dim nStart As Date
        Dim sEmailList As String

        Dim oDyn As New clsMarsDynamic

        ' The current ScheduleStart is captured here so that each destination can restore it
        ' before delivery, because producing reports for printer or fax destinations may change
        ' the shared value.
        nStart = ScheduleStart

        sDestName = ""

        sOut = ""

        ' The debug trail is appended to package.debug in the application folder, one line per
        ' milestone, so a stalled run shows the last stage it reached.
        SaveTextToFile(Date.Now & ", " & nPackID & ", package processing started...", sAppPath & "package.debug", "", True, True)

        Try
10:

            ' rptFileNames and HTMLPath are shared members, so both are cleared first to keep a
            ' previous run's file list or HTML path from leaking into this one.
            rptFileNames = Nothing
            HTMLPath = ""

20:

            ReDim rptFileNames(0)

40:

            oUI.BusyProgress(25, "Collecting data...", False)


            If frmMain.m_UserCancel = True Then
                CancelExecution("RunPackageSchedule")
                Return False
            End If

            ' Pre-run tasks are skipped only for a dynamic run whose caller passed RunTasks =
            ' False. In every other case they run before any data is read.
            If IsDynamic = False Or (IsDynamic = True And RunTasks = True) Then
50:
                oTask.TaskPreProcessor(nTaskID, clsMarsTask.enRunTime.BEFORE)
            End If

            ' The shared dynamic flag is set before production so that ProduceReportsForPackage
            ' and the helpers it calls can see it. The local IsDynamic is later replaced per
            ' destination from the "dynamic" column.
            m_DynamicSchedule = IsDynamic

            SaveTextToFile(Date.Now & ", " & nPackID & ", report processing completed...", sAppPath & "package.debug", "", True, True)

60:
            ' Each joined row pairs the package attributes with one enabled destination, so the
            ' first row supplies package settings and the loop below consumes one row per
            ' destination. The ID is concatenated into the SQL, so it is always an integer.
            SQL = "SELECT * FROM PackageAttr p INNER JOIN DestinationAttr d ON p.PackID = d.PackID WHERE p.PackID = " & nPackID & _
            " AND d.EnabledStatus = 1 ORDER BY d.DestOrderID"
70:

80:

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

90:

            ' A null recordset means the query failed. The error fields are filled so the
            ' scheduler can report the failure, and the method returns before any reports are
            ' produced.
            If oRs Is Nothing Then
100:
                gErrorDesc = "Could not obtain a valid recordset"
110:
                gErrorNumber = -101
120:
                gErrorSource = "clsMarsReport._RunPackageSchedule"
130:
                gErrorLine = 110
140:
                Return False
            End If

            If frmMain.m_UserCancel = True Then
                CancelExecution("RunPackageSchedule")
                Return False
            End If

160:

            ' With no enabled destinations the recordset is empty: production is skipped, the
            ' delivery loop never runs, and oRes stays False.
            If oRs.EOF = False Then
161:
                sName = oRs.Fields("PackageName").Value
162:
                ' IsNull returns the second argument when the field is null, so a missing retry
                ' count becomes 0.
                nRetry = IsNull(oRs("Retry").Value, 0)
163:
                bCheckBlank = Convert.ToBoolean(oRs("CheckBlank").Value)
164:
                bIfNone = Convert.ToBoolean(oRs("failonone").Value)
165:
                gScheduleName = sName
166:
                ' This stamp adjustment is passed to ProduceReportsForPackage together with the
                ' stamp format read just below.
                nValue = IsNull(oRs.Fields("adjustpackagestamp").Value, 0)
167:

                ' Reading the stamp columns can fail when they are null; the empty Catch leaves
                ' sStamp as an empty string.
                Try
168:
                    If Convert.ToBoolean(oRs.Fields("datetimestamp").Value) = True Then
169:
                        sStamp = IsNull(oRs.Fields("stampformat").Value, "")
170:
                    End If
                Catch
                End Try

171:
                ' If either merge column is null or cannot be converted, the package-level merge
                ' flag falls back to False, so production runs without merging that format.
                Try
172:
                    mergepdf = Convert.ToBoolean(oRs("mergepdf").Value)
173:
                    mergepdfname = oRs("mergepdfname").Value
                Catch
174:
                    mergepdf = False
                End Try
                Try
175:
                    mergexl = Convert.ToBoolean(oRs("mergexl").Value)
176:
                    mergexlname = oRs("mergexlname").Value
                Catch ex As Exception
177:
                    mergexl = False
                End Try

                If frmMain.m_UserCancel = True Then
                    CancelExecution("RunPackageSchedule")
                    Return False
                End If

                ' Snapshot re-sends supply their saved files, so reports are only produced here
                ' when no snapshot file array was given.
                If ForSnap = True And SnapFiles Is Nothing = False Then
                    sReportOutput = SnapFiles
                Else
178:
                    ' This is the only production call for most destination types. Every
                    ' destination starts from this array, except printer and fax, which produce
                    ' their own copies.
                    sReportOutput = Me.ProduceReportsForPackage(nPackID, sName, sStamp, mergepdf, mergexl, nValue, bIfNone, nReportID, False, False, PrintDate, nRetry)
                End If


179:
                ' A Nothing result means production failed. _CreateErrorString builds the message
                ' and the outer Catch records it in the global error fields.
                If sReportOutput Is Nothing = True Then
180:
                    Throw New Exception(_CreateErrorString)
                End If
            End If


            ' The after-production tasks run without the dynamic/RunTasks test used for the before
            ' and after-delivery tasks.
            oTask.TaskPreProcessor(nTaskID, clsMarsTask.enRunTime.AFTERPROD)

            If frmMain.m_UserCancel = True Then
                CancelExecution("RunPackageSchedule")
                Return False
            End If


181:
            '///start the delivery process///
            SaveTextToFile(Date.Now & ", " & nPackID & ", loading destinations...", sAppPath & "package.debug", "", True, True)
182:
            ' The recordset is still on the first row, which is also the first destination, so the
            ' loop starts without a MoveFirst.
            Do While oRs.EOF = False
                If frmMain.m_UserCancel = True Then
                    CancelExecution("RunPackageSchedule")
                    Return False
                End If

                oUI.BusyProgress(50, "Processing destinations...", False)

183:
                ' Zipping or encryption for an earlier destination can rename or replace the
                ' entries in rptFileNames, so the list is rebuilt from the produced output for
                ' every destination.
                rptFileNames = Nothing
184:
                Dim X As Integer = 0

185:

                ' Quotes are stripped and whitespace trimmed, and empty entries are skipped, so X
                ' counts only real files. For example, {"""C:\o\a.pdf""", "", "C:\o\b.xls"}
                ' becomes {"C:\o\a.pdf", "C:\o\b.xls"}.
                For Each sFile As String In sReportOutput
186:
                    If sFile.Length > 0 Then

187:
                        ReDim Preserve rptFileNames(X)
188:
                        rptFileNames(X) = sFile.Replace("""", "").Trim
189:
                        X += 1
190:

                    End If
191:
                Next

                Try
192:
                    ' Everything from here to the end of the delivery branch is inside one Try, so
                    ' a failure in one destination is handled by the Catch below and the loop
                    ' moves on to the next row.
                    sDestName = IsNull(oRs.Fields("destinationname").Value, "")

200:
                    Compress = Convert.ToBoolean(oRs.Fields("Compress").Value)

240:
                    nDestinationId = oRs("destinationid").Value

251:
                    sOut = IsNull(oRs.Fields("destinationtype").Value, "")

260:

                    ' Destination rows can override the package-level stamp format. If
                    ' datetimestamp is false, sStamp keeps whatever value it already held.
                    Try
270:

                        If Convert.ToBoolean(oRs.Fields("datetimestamp").Value) = True Then
280:
                            sStamp = IsNull(oRs.Fields("stampformat").Value, "")
290:
                        End If

300:

                    Catch

                    End Try

310:

                    ' These per-destination merge settings replace the package-level values read
                    ' before production. A failure to read them turns merging off for this
                    ' destination.
                    Try
320:
                        mergepdf = Convert.ToBoolean(oRs("mergepdf").Value)
330:
                        mergepdfname = oRs("mergepdfname").Value
340:
                    Catch
350:
                        mergepdf = False
360:
                    End Try

370:

                    Try
380:
                        mergexl = Convert.ToBoolean(oRs("mergexl").Value)
390:
                        mergexlname = oRs("mergexlname").Value
400:
                    Catch ex As Exception
410:
                        mergexl = False
420:
                    End Try

                    ' The dynamic and static flags decide the recipient source in each delivery
                    ' branch. A dynamic destination marked static uses its fixed addresses or
                    ' paths.
                    Try
421:
                        IsDynamic = Convert.ToBoolean(oRs("dynamic").Value)
                    Catch ex As Exception
422:
                        IsDynamic = False
                    End Try

                    Try
423:
                        nStatic = Convert.ToBoolean(oRs("staticdest").Value)
                    Catch ex As Exception
424:
                        nStatic = False
                    End Try

                    ' Printer and fax destinations regenerate the reports with no stamp, no
                    ' merging and a zero adjustment, setting one of the two final boolean flags.
                    ' The result replaces the list built from sReportOutput for this destination
                    ' only.
                    If sOut.ToLower = "printer" Then
                        rptFileNames = Me.ProduceReportsForPackage(nPackID, sName, "", False, False, 0, bIfNone, nReportID, True, False, PrintDate, nRetry)
                    ElseIf sOut.ToLower = "fax" Then
                        rptFileNames = Me.ProduceReportsForPackage(nPackID, sName, "", False, False, 0, bIfNone, nReportID, False, True, PrintDate, nRetry)
                    End If

                    If frmMain.m_UserCancel = True Then
                        CancelExecution("RunPackageSchedule")
                        Return False
                    End If


440:
                    ' ScheduleStart is restored so that every destination sees the same start
                    ' time, whatever the production call above set it to.
                    ScheduleStart = nStart

                    Dim bHasFile As Boolean = False

832:

                    ' Entries may be Nothing, for example from the printer or fax production call,
                    ' so the test looks for at least one non-null entry.
                    For Each s As String In rptFileNames
833:

                        If s Is Nothing = False Then
834:
                            bHasFile = True
835:
                        End If
836:

                    Next

837:

                    ' If no file is available, the whole method returns False at this point, and
                    ' the remaining destinations are not processed.
                    If bHasFile = False Then
                        Return False
                    End If

850:

                    If frmMain.m_UserCancel = True Then
                        CancelExecution("RunPackageSchedule")
                        Return False
                    End If

860:

                    'if we are merging PDF's then lets merge the PDFs
                    If mergepdf = True And ForSnap = False Then
870:
                        ' The merge file name may contain parser tokens, which are resolved before
                        ' PreparePDF receives it.
                        PreparePDF(oReq.ParseString(mergepdfname, False, False), True)

880:

                        ' The package options supply the metadata, security and watermark settings
                        ' that are applied to every PDF in the list.
                        oRsOptions = clsMarsData.GetData("SELECT * FROM PackageOptions WHERE PackID = " & nPackID, ADODB.CursorTypeEnum.adOpenForwardOnly)

890:

                        If oRsOptions.EOF = False Then

                            Dim oPDF As New clsMarsPDF

                            Dim sPWD, sUser As String
                            Dim dCreated As Date
                            Dim sInfoProd As String, sInfoKey As String, sInfoSub As String, sInfoTitle As String, sInfoAuthor As String
970:
                            Dim sWatermark As String

                            For n As Integer = 0 To rptFileNames.GetUpperBound(0)
980:

                                ' IndexOf is case-sensitive, so only paths that contain ".pdf" in
                                ' lower case get post-processing.
                                If rptFileNames(n).IndexOf(".pdf") > -1 Then
1000:
                                    Try
1010:
1020:

1030:
                                        ' The PDF owner and user passwords are passed to
                                        ' _PostProcessPDF as read from the table.
                                        sPWD = oRsOptions("pdfpassword").Value
1031:
                                        sUser = oRsOptions("userpassword").Value

1040:

                                        ' The metadata text fields can contain parser tokens, so
                                        ' each one is resolved through ParseString before it is
                                        ' written to the file.
                                        sInfoTitle = oReq.ParseString(oRsOptions("infotitle").Value, False, False)

1050:

                                        sInfoAuthor = oReq.ParseString(oRsOptions("infoauthor").Value, False, False)

1060:
                                        sInfoSub = oReq.ParseString(oRsOptions("infosubject").Value, False, False)
1070:
                                        sInfoKey = oReq.ParseString(oRsOptions("infokeywords").Value, False, False)
1080:
                                        sInfoProd = oReq.ParseString(oRsOptions("infoproducer").Value, False, False)
1090:
                                        dCreated = oRsOptions("infocreated").Value
1100:
                                        sWatermark = IsNull(oRsOptions("pdfwatermark").Value, "")

1101:

                                        ' _PostProcessPDF receives the security switch and each
                                        ' permission column, then the passwords and the watermark.
                                        ' SetPDFSummary then writes the same metadata again. A
                                        ' failure on any file stops this destination's delivery.
                                        _PostProcessPDF(rptFileNames(n), sInfoTitle, sInfoAuthor, sInfoSub, sInfoKey, sInfoProd, dCreated, _
                                                IsDynamic, 0, Nothing, Convert.ToBoolean(oRsOptions("pdfsecurity").Value), False, oRsOptions("canprint").Value, _
                                                oRsOptions("cancopy").Value, oRsOptions("canedit").Value, oRsOptions("cannotes").Value, _
                                                oRsOptions("canfill").Value, oRsOptions("canaccess").Value, oRsOptions("canassemble").Value, _
                                                oRsOptions("canprintfull").Value, sPWD, sUser, sWatermark, 0)

1110:
                                        oPDF.SetPDFSummary(sInfoTitle, sInfoAuthor, sInfoSub, sInfoKey, dCreated, sInfoProd, rptFileNames(n))
1120:
                                    Catch
                                        oRsOptions.Close()
                                        Throw
                                    End Try
1140:
                                End If
1150:
                            Next
1160:
                        End If

1180:
                        ' The options recordset is closed whether or not a row was found.
                        oRsOptions.Close()
1190:
                    End If

                    If frmMain.m_UserCancel = True Then
                        CancelExecution("RunPackageSchedule")
                        Return False
                    End If

1200:

                    If mergexl = True And ForSnap = False Then
1210:
                        ' The merged workbook name is resolved through the parser and placed under
                        ' m_OutputFolder before it is handed to PrepareXLS.
                        PrepareXLS(m_OutputFolder & oReq.ParseString(mergexlname, False, False))

                        Dim oXL As New ExcelMan.clsExcelMan
                        SQL = "SELECT ProtectExcel, ExcelPassword FROM PackageOptions WHERE PackID = " & nPackID

                        Dim oData As ADODB.Recordset = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                        If oData.EOF = False Then
                            ' The flag is compared as a string, so only a stored value of 1
                            ' turns protection on. A null value becomes "0" and leaves the
                            ' workbook open.
                            If IsNull(oData(0).Value, "0") = "1" Then
                                ' The password is decrypted from its database form and applied
                                ' to the last entry in rptFileNames. Any failure in this block
                                ' stops this destination's delivery.
                                oXL._SetWorkBookPassword(rptFileNames(rptFileNames.GetUpperBound(0)), _DecryptDBValue(oData(1).Value))
                            End If
                        End If

                        oData.Close()

1220:
                    End If


                    If frmMain.m_UserCancel = True Then
                        CancelExecution("RunPackageSchedule")
                        Return False
                    End If


                    ' Snapshot re-sends skip encryption because the snapshot files were stored
                    ' after their original processing.
                    If ForSnap = False Then
1221:
                        'do we PGP encrypt
                        Dim oPGP As New clsMarsPGP
1222:
                        Dim n As Integer = 0

                        Dim oResult() As Object

1223:
                        For Each s As String In rptFileNames
                            If s IsNot Nothing AndAlso s.Length > 0 Then
1224:
                                ' EncryptFile returns an array: element 0 is a success flag and
                                ' element 1 is text that is appended to the stored path. Any
                                ' failure stops this destination with the PGP error message.
                                oResult = oPGP.EncryptFile(s, nDestinationId)

                                If oResult(0) = False Then
1225:
                                    Throw New Exception("PGP Encryption Error: " & vbCrLf & _CreateErrorString)
                                End If
1226:
                                ' The counter n advances for every entry, so it follows
                                ' the position of each file in rptFileNames.
                                rptFileNames(n) = rptFileNames(n) & oResult(1)
                            End If
1227:
                            n += 1
                        Next
                    End If

                    If frmMain.m_UserCancel = True Then
                        CancelExecution("RunPackageSchedule")
                        Return False
                    End If

1230:

                    ' Zipping replaces the whole file list with a single archive, so every
                    ' delivery branch below sends the zip instead of the individual reports.
                    If Compress = True Then
1240:

                        oUI.BusyProgress(60, "Zipping reports...", False)
                        'do we zip?
                        Dim sZipName As String
                        Dim bEncrypt As Boolean
                        Dim sPassword As String
                        Dim sExt As String

                        sPassword = ""

                        Try
1241:
                            If oRs("appenddatetime").Value = 1 Then
1242:
                                ' The archive suffix is the current time in the destination's
                                ' format. For example, a format of "HHmm" at 14:05 gives "1405".
                                sZipName = Date.Now.ToString(oRs("datetimeformat").Value)
1243:
                            Else
1244:
                                sZipName = String.Empty
1245:
                            End If

1246:

                            ' A custom archive name overwrites sName itself, so later steps that
                            ' use sName, such as deferral, email and the DUN error text, use the
                            ' custom name for this and all later destinations.
                            If IsNull(oRs("customname").Value, "") <> "" Then
1247:
                                sName = oRs("customname").Value
1248:
                            End If

1249:

                            ' A missing extension defaults to ".zip", and an extension without a
                            ' dot gets one, so "rar" becomes ".rar".
                            If IsNull(oRs("customext").Value, "") <> "" Then
1250:
                                sExt = oRs("customext").Value
1251:
                            Else
1252:
                                sExt = ".zip"
1253:
                            End If

1254:
                            If sExt.StartsWith(".") = False Then
1255:
                                sExt = "." & sExt
1256:
                            End If

1257:
                        Catch : End Try

1258:

                        Try
1259:
                            ' If the encryption columns cannot be read, the zip is created without
                            ' a password.
                            bEncrypt = oRs("encryptzip").Value
1260:
                            sPassword = IsNull(oRs("encryptzipcode").Value, "")
1261:
                        Catch
                            bEncrypt = False
                        End Try

1262:
                        ' Example: output folder "C:\out\", name "Sales", stamp "1405" and
                        ' extension ".zip" give "C:\out\Sales1405.zip". The same expression is
                        ' used just below, so the list entry matches the archive that was written.
                        ZipFiles("Package", m_OutputFolder & sName & sZipName & sExt, "", bEncrypt, sPassword)
1263:

                        '...replace the original list of report(s) to disk, with the ZIP name
                        ReDim rptFileNames(0)
1270:
                        rptFileNames(0) = m_OutputFolder & sName & sZipName & sExt
1280:
                    End If

1290:
1300:

                    Try
1310:

                        ' gExportedFileName holds the bare file names, one per line, for later
                        ' use. The final Substring removes the trailing CRLF: "a.pdf" CRLF "b.xls"
                        ' CRLF becomes "a.pdf" CRLF "b.xls". Any exception in this block is
                        ' swallowed.
                        gExportedFileName = ""

1320:

                        For Each s As String In rptFileNames
1330:
                            gExportedFileName = gExportedFileName & ExtractFileName(s) & vbCrLf
1340:
                        Next

1350:

                        gExportedFileName = gExportedFileName.Substring(0, gExportedFileName.Length - 2)

1360:
                    Catch : End Try

1370:

                    ' EMAIL HERE
1380:
                    Dim nDefer As Integer

1381:
                    Dim cc As String
                    Dim bcc As String
                    Dim sFile As String

                    Dim bReadReceipt As Boolean

1382:

                    Try
1383:
                        ' If deferdelivery cannot be read, delivery is immediate.
                        nDefer = oRs("deferdelivery").Value
1384:
                    Catch ex As Exception
1385:
                        nDefer = 0
1386:
                    End Try

                    If frmMain.m_UserCancel = True Then
                        CancelExecution("RunPackageSchedule")
                        Return False
                    End If

                    ' Deferral applies only when the editor is not running. In that case the files
                    ' are handed to _DeferDelivery and no delivery happens now.
                    If nDefer = 1 And RunEditor = False Then

                        Dim sFiles As String = ""

1387:

                        Dim nPeriod As Double

                        nPeriod = oRs("deferby").Value

1388:

                        For Each s As String In rptFileNames
1389:

                            sFiles &= s & "|"

1390:
                        Next

1391:

                        ' The files are joined with pipes and the trailing pipe is removed:
                        ' {"C:\o\a.pdf", "C:\o\b.xls"} becomes "C:\o\a.pdf|C:\o\b.xls".
                        sFiles = sFiles.Substring(0, sFiles.Length - 1)

1392:

                        oRes = _DeferDelivery(nDestinationId, sFiles, nPeriod, sName)

                        ' Exit Try skips the rest of this destination's Try block and goes
                        ' straight to the debug log line and MoveNext.
                        Exit Try

                    Else
                        Dim sTo As String = ""
                        Dim sSubject As String
                        Dim sBody As String

                        Dim sPath As String
                        Dim nUpperBound As Integer
                        Dim sFileName As String
                        Dim sFinal As String

                        Dim sSMTP As String = ""

                        Dim oNet As clsNetworking
                        Dim sDun As String
                        Dim bDun As Boolean

                        Dim oSysTool As clsSystemTools

                        bReadReceipt = False

                        If frmMain.m_UserCancel = True Then
                            CancelExecution("RunPackageSchedule")
                            Return False
                        End If

1393:
                        ' A snapshot of the final file list is recorded before delivery, except
                        ' when the run is itself a snapshot re-send.
                        If ForSnap = False Then clsMarsSnapshots.CreateSnapshot(nPackID, rptFileNames)

1394:

                        ' The branch is chosen by the lower-cased DestinationType. VB runs only
                        ' the first matching Case, so the later "printer" case is never reached.
                        Select Case CType(oRs("DestinationType").Value, String).ToLower
                            Case "printer"
                                oUI.BusyProgress(75, "Printing reports...", False)

                                oRes = Me.PrintServer(rptFileNames, nDestinationId)


                            Case "email"

                                ' A static destination, or any destination in a non-dynamic run,
                                ' uses the addresses stored on the row. A CustomSend value
                                ' replaces only the To list, and in that case cc and bcc are not
                                ' read from the row.
                                If IsDynamic = False Or nStatic = True Then
                                    If CustomSend.Length = 0 Then
1410:
                                        ' Stored addresses are first resolved by
                                        ' ResolveEmailAddress and then passed through the parser,
                                        ' so address-book entries and tokens both expand.
                                        sTo = clsMarsMessaging.ResolveEmailAddress(oRs("sendto").Value)
1420:
                                        cc = clsMarsMessaging.ResolveEmailAddress(oRs("cc").Value)
1430:
                                        bcc = clsMarsMessaging.ResolveEmailAddress(oRs("bcc").Value)

1431:
                                        sTo = oReq.ParseString(sTo, False, False)
1432:
                                        cc = oReq.ParseString(cc, False, False)
1433:
                                        bcc = oReq.ParseString(bcc, False, False)

1440:
                                    Else
1450:
                                        sTo = CustomSend
1460:
                                    End If

                                Else
                                    ' For a dynamic destination, the To list comes from the
                                    ' dynamic query for this package's key parameter and value. A
                                    ' Nothing result ends the whole method with False.
                                    Dim sSend() As String = oDyn._GetDynamicData(nPackID, sKeyParameter, sKeyValue, "Package")

1461:


                                    If sSend Is Nothing Then
1462:
                                        Return False
                                    End If

1464:

                                    For Each s As String In sSend
1465:
                                        If s.Length > 0 Then
1466:
                                            sTo &= s & ";"
1467:
                                        End If
1468:
                                    Next

1469:
                                    ' If no address was collected, the error fields describe the
                                    ' missing linked address and the method returns False, without
                                    ' delivering to later destinations.
                                    If sTo.Length = 0 Then
1470:
                                        gErrorDesc = sName & ": " & "The linked column did not contain a valid email address"
1471:
                                        gErrorNumber = -101
1472:
                                        gErrorSource = "clsMarsReport._RunPackageSchedule"
1473:
                                        Return False
                                    End If

1475:
                                    cc = clsMarsMessaging.ResolveEmailAddress(oRs("cc").Value)
1476:
                                    bcc = clsMarsMessaging.ResolveEmailAddress(oRs("bcc").Value)

1477:
                                    cc = oReq.ParseString(cc, False, False)
1478:
                                    bcc = oReq.ParseString(bcc, False, False)

                                End If

1479:
                                sSubject = oReq.ParseString(oRs("subject").Value, False, False)

1480:
                                ' A null SMTP server column becomes "Default", which is passed to
                                ' SendSMTP.
                                sSMTP = IsNull(oRs("smtpserver").Value, "Default")
1481:

                                ' The extras column is passed to the senders as their list
                                ' argument.
                                sEmailList = CType(oRs("extras").Value, String)

1482:

                                sBody = oReq.ParseString(oRs("message").Value, False, False)

                                Try
1490:
                                    bReadReceipt = Convert.ToBoolean(oRs("readreceipts").Value)
                                Catch ex As Exception
1500:
                                    bReadReceipt = False
                                End Try

                                ' Subject and body are parsed first and then run through
                                ' _CheckForDynamic with the key parameter and value, so dynamic
                                ' placeholders resolve per key.
                                sSubject = _CheckForDynamic(IsDynamic, sSubject, nPackID, sKeyParameter, sKeyValue, "Package")

                                sBody = _CheckForDynamic(IsDynamic, sBody, nPackID, sKeyParameter, sKeyValue, "Package")


1520:

                                oUI.BusyProgress(75, "Emailing report...", False)

1530:

                                ' The globally configured MailType chooses the sender. SMTP and
                                ' CRDMAIL share SendSMTP, and any other value throws, which is
                                ' recorded by this destination's Catch.
                                If MailType = gMailType.MAPI Then
1540:
                                    oRes = clsMarsMessaging.SendMAPI(sTo, sSubject, sBody, "Package", "", nRetry, sEmailList, cc, bcc, bImportance, "", sName, True, "", bReadReceipt, nDestinationId)
1550:
                                ElseIf MailType = gMailType.SMTP Or MailType = gMailType.CRDMAIL Then
1560:
                                    oRes = clsMarsMessaging.SendSMTP(sTo, sSubject, sBody, "Package", "", nRetry, sEmailList, cc, bcc, sName, False, "", _
                                    True, True, IsNull(oRs("MailFormat").Value, ""), sSMTP, "", "", "", Nothing)

                                ElseIf MailType = gMailType.GROUPWISE Then
                                    oRes = clsMarsMessaging.SendGROUPWISE(sTo, cc, bcc, sSubject, sBody, "", "Package", sEmailList, True, False, "", True, nRetry, sName, "")
                                Else
                                    Throw New Exception("No messaging configuration found. Please set up your messaging options in 'Options'")
                                End If

1580:
                            Case "disk"
                                oSysTool = New clsSystemTools

                                'dial if necessary
1581:
                                Try
1582:
                                    ' If the dial-up columns are unreadable, no connection is
                                    ' dialled.
                                    bDun = Convert.ToBoolean(oRs("usedun").Value)
1583:
                                    sDun = IsNull(oRs("dunname").Value, "")
1584:
                                Catch ex As Exception
1585:
                                    bDun = False
1586:
                                End Try

1587:

                                If bDun = True Then
1588:
                                    oNet = New clsNetworking
1589:
                                    ' A failed dial stops this destination before any copy is
                                    ' attempted, and the error text from _CreateErrorString is
                                    ' recorded.
                                    If oNet._DialConnection(sDun, "Package Error: " & sName & ": ") = False Then
1590:
                                        Throw New Exception(_CreateErrorString)
                                    End If
1592:
                                End If

1593:


                                oUI.BusyProgress(75, "Copying reports...", False)
                                Try

1606:
                                If IsDynamic = False Or nStatic = True Then
1607:
                                    For Each sFile In rptFileNames
1608:
                                        sPath = ""
                                        ' outputpath can hold several folders separated by pipes.
                                        ' It is re-read for every file because sPath is
                                        ' overwritten with the resolved folder further down.
                                        sPath = IsNull(oRs("outputpath").Value, "")
1609:
1610:
                                        ' A trailing pipe is removed so that Split does not
                                        ' produce an empty last target. For example,
                                        ' "\\srv\a|D:\b|" gives two folders.
                                        If sPath.EndsWith("|") = True Then sPath = sPath.Substring(0, sPath.Length - 1)
1611:
                                        For Each s As String In sPath.Split("|")
                                            If s Is Nothing = False And s.Length > 0 Then

1612:
                                                sFinal = oReq.ParseString(s, False, False)

1613:
                                                sFileName = ExtractFileName(sFile)
1630:
                                                ' Each folder is parsed, given a trailing backslash
                                                ' and passed through _CreateUNC before the file name
                                                ' is appended.
                                                If sFinal.EndsWith("\") = False Then sFinal &= "\"
1640:
                                                sFinal = _CreateUNC(sFinal)
1650:

                                                ' The result of ParseDirectory on the target folder
                                                ' becomes oRes for this destination.
                                                oRes = oReq.ParseDirectory(sFinal)

1660:
                                                sPath = sFinal
1670:
                                                sFinal &= sFileName
1680:
                                                ' The copy overwrites any existing file of the same
                                                ' name.
                                                IO.File.Copy(sFile, sFinal, True)
1690:
                                                Try
1700:

                                                    ' Housekeeping gets the folder and the file name up
                                                    ' to its first dot, so "Sales.Q1.pdf" passes
                                                    ' "Sales". Failures in housekeeping are ignored.
                                                    oSysTool._HouseKeeping(nDestinationId, sPath, sFileName.Split(".")(0))
1710:
                                                Catch
                                                End Try
                                            End If

                                        Next
1720:
                                    Next
                                Else
                                    'handle dynamic output directories
                                    Dim sPaths As String = ""
1721:
                                    ' Dynamic disk delivery combines each configured path with
                                    ' each value from the dynamic query, and copies every file
                                    ' into each combination.
                                    sPaths = IsNull(oRs("outputpath").Value, "")
1722:
                                    If sPaths.EndsWith("|") = True Then sPaths = sPaths.Substring(0, sPaths.Length - 1)

                                    For Each s As String In sPaths.Split("|")
1723:

                                        sFinal = oReq.ParseString(s, False, False)

1724:
                                        ' The configured path is parsed, has dynamic placeholders
                                        ' substituted and gets a trailing backslash. It then
                                        ' serves as the base that each dynamic value is combined
                                        ' with.
                                        sFinal = _CheckForDynamic(IsDynamic, sFinal, nPackID, sKeyParameter, sKeyValue, "Package")

1725:
                                        If sFinal.EndsWith("\") = False Then sFinal &= "\"

1726:
                                        Dim sDirs() As String

1727:
                                        sDirs = oDyn._GetDynamicData(nPackID, sKeyParameter, sKeyValue, "Package")

1730:

1740:
                                        If sDirs Is Nothing Then
1750:
                                            Throw New Exception(_CreateErrorString)
                                        End If
1770:
                                        ' An empty first value counts as no result and throws, so
                                        ' nothing is copied for this destination.
                                        If sDirs(0) = String.Empty Then
                                            Throw New Exception("The dynamic query did not return any valid directory values")
                                        End If

1780:
                                        For Each d As String In sDirs
1790:
                                            If d.Length > 0 Then
1800:
                                                Dim thisDir As String = sFinal
1810:
                                                ' A value containing ":" is treated as a root and
                                                ' placed before the base; any other value is
                                                ' appended after it. With base "reports\": "C:\data"
                                                ' gives "C:\data\reports\", "east" gives
                                                ' "reports\east\", and "C:\data\" gives
                                                ' "C:\data\reports\".
                                                If d.EndsWith("\") = False Then
1820:
                                                    If d.IndexOf(":") > -1 Then
1830:
                                                        thisDir = d & "\" & thisDir
1831:
                                                    Else
1832:
                                                        thisDir &= d & "\"
18:
                                                    End If
1870:
                                                Else
1880:
                                                    If d.IndexOf(":") > -1 Then
1890:
                                                        thisDir = d & thisDir
1900:
                                                    Else
1910:
                                                        thisDir &= d
1920:
                                                    End If
1930:
                                                End If

1940:
                                                thisDir = _CreateUNC(thisDir)
1950:
                                                oRes = oReq.ParseDirectory(thisDir)

                                                ' A trailing backslash is added again after
                                                ' _CreateUNC so that the file name can be joined
                                                ' directly. Existing files are overwritten.
                                                If thisDir.EndsWith("\") = False Then thisDir &= "\"

                                                For Each file As String In rptFileNames
1960:
                                                    sFileName = ExtractFileName(file)
1970:
                                                    IO.File.Copy(file, thisDir & sFileName, True)
1980:
                                                Next
1990:
                                            End If
2000:
                                        Next
                                    Next
                                End If
2010:
                                Finally
                                ' The dial-up connection is dropped after the copies, also when a
                                ' copy fails. Errors while disconnecting are ignored.
                                Try
                                    If bDun = True Then
                                        oNet._Disconnect()
                                    End If
                                Catch
                                End Try
                                End Try
2020:
                            Case "printer"
2030:
                                oUI.BusyProgress(75, "Printing reports...", False)
2040:
                            Case "ftp"
                                Dim sAllFiles As String = ""
                                Dim oMain As New clsMarsTask
                                Dim sServers As String
                                Dim sUsers As String
                                Dim sPasses As String
                                Dim sPaths As String
                                Dim sTypes As String

2050:
                                sServers = oReq.ParseString(IsNull(oRs("ftpserver").Value, ""), False, False)

2060:
                                sUsers = oReq.ParseString(oRs("ftpusername").Value, False, False)

2070:
                                sPasses = oReq.ParseString(oRs("ftppassword").Value, False, False)

2080:
                                sPaths = oReq.ParseString(oRs("ftppath").Value, False, False)

2081:
                                sTypes = IsNull(oRs("ftptype").Value, "FTP")

2082:
                                ' The number of servers comes from the server list alone. A single
                                ' server "a" gives an upper bound of 0, so only index 0 is used.
                                nUpperBound = (sServers.Split("|").GetUpperBound(0))

2083:

                                If nUpperBound > 0 Then
2084:
                                    nUpperBound = nUpperBound - 1
2085:
                                Else
2086:
                                    nUpperBound = 0
2087:
                                End If

2090:

                                oUI.BusyProgress(75, "Uploading reports...", False)

2091:
                                For I As Integer = 0 To nUpperBound

                                    Dim sServer As String = sServers.Split("|")(I)
2092:
                                    Dim sUserName As String = sUsers.Split("|")(I)
2093:
                                    ' Each password is stored encrypted and is decrypted only
                                    ' after the list has been split.
                                    Dim sPassword As String = _DecryptDBValue(sPasses.Split("|")(I))
2094:
                                    Dim sFtpPath As String = sPaths.Split("|")(I)
2095:
                                    Dim sFTPType As String = sTypes.Split("|")(I)
2096:

                                    If IsDynamic = False Or nStatic = True Then

2097:

                                        ' sAllFiles is a pipe-terminated list of file paths passed
                                        ' to FTPUpload. Port 21 is always passed, whatever the
                                        ' transfer type.
                                        sAllFiles = ""
                                        For Each sFile In rptFileNames
                                            sAllFiles &= sFile & "|"
2100:
                                        Next
2110:

                                        ' oRes is set to True once FTPUpload succeeds; a failed upload
                                        ' raises the error.
                                        If oMain.FTPUpload(sServer, 21, sUserName, sPassword, sFtpPath, sAllFiles, sFTPType) = False Then Throw New Exception(_CreateErrorString())

2111:
                                        oRes = True
                                    Else
2112:

                                        Dim sUPaths() As String

2113:

                                        ' The dynamic FTP lookup, like the other dynamic lookups,
                                        ' reads the package's link and gives the servers to upload
                                        ' to. A Nothing result throws.
                                        sUPaths = oDyn._GetDynamicData(nPackID, sKeyParameter, sKeyValue, "Package")

2120:

                                        If sUPaths Is Nothing Then
2130:
                                            Throw New Exception(_CreateErrorString)
                                        End If

2150:

                                        For Each s As String In sUPaths
2151:
                                            ' For each dynamic server, the user name, password and
                                            ' path are run through _CheckForDynamic again and
                                            ' another upload is made to that server.
                                            sUserName = _CheckForDynamic(IsDynamic, sUserName, nPackID, sKeyParameter, sKeyValue, "Package")
2152:
                                            sPassword = _CheckForDynamic(IsDynamic, sPassword, nPackID, sKeyParameter, sKeyValue, "Package")
2153:
                                            sFtpPath = _CheckForDynamic(IsDynamic, sFtpPath, nPackID, sKeyParameter, sKeyValue, "Package")

2154:
                                            sAllFiles = ""
                                            For Each sFile In rptFileNames
                                                sAllFiles &= sFile & "|"

2160:
                                            Next

2161:
                                            If oMain.FTPUpload(s, 21, sUserName, sPassword, sFtpPath, sAllFiles, sFTPType) = False Then Throw New Exception(_CreateErrorString())
                                            oRes = True
2170:
                                        Next
                                    End If

2180:
                                Next

2190:
                            Case "fax"
                                Dim ssend As String = ""
                                Dim ssub As String
                                Dim smessage As String
                                Dim sFaxCC, sFaxBCC As String

2955:
                                ssub = oReq.ParseString(oRs("subject").Value, False, False)
2956:
                                sFaxCC = oReq.ParseString(oRs("cc").Value, False, False)
2957:
                                sFaxBCC = oReq.ParseString(oRs("bcc").Value, False, False)
2958:
                                smessage = oReq.ParseString(oRs("message").Value, False, False)
2959:
                                ' A static fax uses sendto exactly as stored, while subject, cc,
                                ' bcc and message are parsed first.
                                If IsDynamic = False Or nStatic = True Then
2960:
                                    ssend = oRs("sendto").Value
2961:
                                    oRes = clsMarsMessaging.SendFax(ssend, ssub, "Package", sFaxCC, sFaxBCC, smessage, "")
                                Else
                                    Dim oFaxDyn As New clsMarsDynamic
2962:

                                    ' Dynamic fax recipients come from the dynamic query, and
                                    ' empty values are skipped when building the
                                    ' semicolon-terminated list.
                                    Dim sRecipients() As String = oFaxDyn._GetDynamicData(nPackID, sKeyParameter, sKeyValue, "Package")

2963:

                                    If sRecipients Is Nothing Then
2964:
                                        Throw New Exception(_CreateErrorString)
                                    End If

2966:

                                    For Each s As String In sRecipients
2967:
                                        If s.Length > 0 Then
2968:
                                            ssend &= s & ";"
2969:
                                        End If
2970:
                                    Next

2990:
                                    ' Each fax field is resolved for the current key before
                                    ' sending, in the same way as the dynamic email branch.
                                    ssub = _CheckForDynamic(IsDynamic, ssub, nPackID, sKeyParameter, sKeyValue, "Package")

3020:
                                    sFaxCC = _CheckForDynamic(IsDynamic, sFaxCC, nPackID, sKeyParameter, sKeyValue, "Package")

3050:
                                    sFaxBCC = _CheckForDynamic(IsDynamic, sFaxBCC, nPackID, sKeyParameter, sKeyValue, "Package")

3080:
                                    smessage = _CheckForDynamic(IsDynamic, smessage, nPackID, sKeyParameter, sKeyValue, "Package")


3110:
                                    oRes = clsMarsMessaging.SendFax(ssend, ssub, "Package", sFaxCC, sFaxBCC, smessage, "")


                                End If

                            Case "sms"
                                Dim ssend As String = ""
                                Dim smessage As String

3120:

3130:
                                ' SMS sends one message per file in the list, so oRes ends up
                                ' holding the result of the last send.
                                smessage = oReq.ParseString(oRs("message").Value, False, False)
3140:
                                If IsDynamic = False Or nStatic = True Then
3150:
                                    ssend = oReq.ParseString(oRs("sendto").Value, False, False)
                                    For Each s As String In rptFileNames
3160:
                                        oRes = clsMarsMessaging.SendSMS(ssend, smessage, s)
                                    Next
                                Else
                                    Dim oSmsDyn As New clsMarsDynamic
3170:
                                    Dim sRecipients() As String = oSmsDyn._GetDynamicData(nPackID, sKeyParameter, sKeyValue, "Package")

3180:

                                    If sRecipients Is Nothing Then
3190:
                                        Throw New Exception(_CreateErrorString)
                                    End If

3200:
                                    ' Unlike fax, every returned recipient is appended, including
                                    ' empty values.
                                    For Each s As String In sRecipients
3210:
                                        ssend &= s & ";"
3220:
                                    Next

3240:
                                    smessage = _CheckForDynamic(IsDynamic, smessage, nPackID, sKeyParameter, sKeyValue, "Package")

                                    For Each s As String In rptFileNames
3250:
                                        oRes = clsMarsMessaging.SendSMS(ssend, smessage, s)
                                    Next
                                End If
                        End Select

                    End If
                Catch ex As Exception
                    ' For a non-dynamic destination, the failure is logged through _ErrorHandle
                    ' and added to gErrorCollection. oRes is then forced to True so that one
                    ' failed destination does not mark the whole package as failed. A dynamic
                    ' destination's error is stored in the global error fields and oRes is set to False.
                    If IsDynamic = False Then

2972:

                        Dim sErr As String

2973:

                        ' The message is framed with the destination name so that entries from
                        ' several destinations in gErrorCollection can be told apart.
                        sErr = "Destination Error: " & sDestName & vbCrLf & vbCrLf & _
                        "+++++++++++++++++++++++" & vbCrLf & _
                        ex.Message & vbCrLf & _
                        "+++++++++++++++++++++++"

2974:
                        _ErrorHandle(sErr, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, Erl, "", False)

2975:
                        gErrorCollection &= sErr & vbCrLf & vbCrLf

2976:
                        oRes = True
                    Else
                        gErrorDesc = "Destination Error: " & sDestName & vbCrLf & ex.Message
                        gErrorNumber = Err.Number
                        gErrorSource = "clsMarsReport._RunPackageSchedule"
                        gErrorLine = Erl()
                        oRes = False
                    End If

                End Try

                SaveTextToFile(Date.Now & ", " & nPackID & ", loading next destination...", sAppPath & "package.debug", "", True, True)

2220:

                ' The cursor is forward-only, so MoveNext is the only way forward. Each
                ' destination is visited exactly once.
                oRs.MoveNext()
2230:
            Loop


2240:
            oRs.Close()

            SaveTextToFile(Date.Now & ", " & nPackID & ", package processing complete...", sAppPath & "package.debug", "", True, True)

            ' oRes holds the last value any destination assigned to it. When that is False, the
            ' global error set by a failing step is reported here.
            If oRes = False Then _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, gErrorSuggest, False)

2250:
            ' After-delivery tasks run only when the final oRes is True, and they use the same
            ' dynamic/RunTasks test as the before tasks, with IsDynamic as set by the last
            ' destination.
            If oRes = True Then
                If IsDynamic = False Or (IsDynamic = True And RunTasks = True) Then

                    oTask.TaskPreProcessor(nTaskID, clsMarsTask.enRunTime.AFTERDEL)
                End If
            End If

2260:

            oUI.BusyProgress(95, "Cleaning up...", False)

2270:
            ' The progress display is reset to "Ready" with the final flag set, and HTMLPath is
            ' cleared for the next run.
            oUI.BusyProgress(0, "Ready", True)

            HTMLPath = ""


2280:
            Return oRes
        Catch ex As Exception
            ' Any exception not handled per destination ends up here, including production
            ' failures, a failed recordset read and failures before the loop. The error fields are
            ' filled for the scheduler, and Erl gives the last label reached.
            Dim sErr As String = "Package Error: " & sName & vbCrLf & _
            ex.Message

            gErrorDesc = sErr
            gErrorNumber = Err.Number
            gErrorSource = "clsMarsReport._RunPackageSchedule"
            gErrorLine = Erl()

            oUI.BusyProgress(0, "Ready", True)

            ' That message comes from a .NET Substring call with out-of-range arguments. A
            ' suggestion about the email address list is stored with the error.
            If ex.Message.ToLower.IndexOf("index and length must refer") > -1 Then
                gErrorSuggest = "Ensure that the email address does exist, and make sure that there are no leading or trailing spaces before the first email address in the list."
            End If


            Return False
        Finally
            ' Finally also runs on every early Return False, so gScheduleName is always cleared,
            ' whether the run is cancelled, fails or succeeds.
            oUI = Nothing

            If oRs IsNot Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()

            gScheduleName = String.Empty
        End Try
    End Function
#End Region
End Class
