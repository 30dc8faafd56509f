#Region "Option Statements"
Option Explicit On
#End Region

#Region "Imports Statements"
Imports System.IO
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports ADODB
Imports galsazo.My.Crystal11
#End Region
Partial Public Class clsMarsReport

    ''' <summary>
    ''' Produces the report once and delivers it to every enabled destination row of nReportID, in
    ''' DestOrderID order, reusing one opened report object across them. The return value is the
    ''' delivery flag of the last destination processed. It returns False on user cancel, on a
    ''' failed parameter or subreport setup, on a burst export error, and whenever an exception
    ''' reaches the outer handler, which fills the global error fields. CustomSend, customFax and
    ''' customSMS replace stored recipients only for non-dynamic or static-path destinations.
    ''' ForSnap with a non-empty SnapPath reuses that file instead of exporting.
    ''' </summary>
    Public Function RunSingleSchedule(ByVal nReportID As Integer, _
                   Optional ByVal ShowFinish As Boolean = False, _
                   Optional ByVal ForSnap As Boolean = False, _
                   Optional ByVal SnapPath As String = "", _
                   Optional ByVal CustomSend As String = "", _
                   Optional ByVal customFax As String = "", _
                   Optional ByVal customSMS As String = "", _
                   Optional ByVal RunTasks As Boolean = True, _
                   Optional ByVal IsDynamic As Boolean = False, _
                   Optional ByVal PrintDate As String = "" _
                   ) As Boolean

        ' Runs the before-report, after-production and after-delivery task stages, all keyed by
        ' the schedule ID looked up below.
        Dim oTask As clsMarsTask = New clsMarsTask
        Dim oSchedules As New clsMarsScheduler
        ' Stays 0 until it is looked up from the report ID; every task stage call is keyed by it.
        Dim nScheduleID As Integer = 0
        Dim oParse As New clsMarsParser
        ' One report object is opened per call and shared by every destination. It is released
        ' after the destination loop ends or on an early return, or dropped in the outer Catch.
        Dim Report As CRAXDRT.Report = Nothing
        ' Reset to False for each destination before that destination's ReportOptions row is read,
        ' so one destination's burst setting never leaks into the next.
        Dim excelBursting As Boolean = False
        ' Read from staticdest. When true, dynamic destinations use their stored addresses,
        ' folders and servers instead of the values returned by the dynamic lookup.
        Dim regularPath As Boolean = False
        ' Counts report-open retries after licence or open-file errors. Retrying stops once it
        ' passes 50.
        Dim transactionCounter As Integer = 0
        ' Holds the last dynamic folder built for disk delivery; the outer handler quotes it when
        ' Err.Number is 5.
        Dim fTemp As String = ""
        ' Set from the PDFBookmarks option. Together with IncludeAttach it switches on group
        ' bursting into one bookmarked PDF.
        Dim pdfBurst As Boolean = False
        ' Stored Crystal type of the burst column. It decides how each burst value is written into
        ' the group selection formula; when empty, the type is guessed from the value's text.
        Dim crystalFieldType As String = ""
        Dim oUI As New clsMarsUI
        Dim oDynamic As New clsMarsDynamic
        ' Read from the report's retry column and passed to every main ProcessReport export call.
        Dim retryAttempts As Integer = 0

        ' Forward-only cursor over the joined report and destination rows. Each row is one enabled
        ' destination, and the report-level columns repeat on every row, so they are read from the
        ' first row only.
        Dim oRs As ADODB.Recordset
        Dim sCon As String
        Dim SystemName As String
        Dim reportFormat As String
        Dim reportTitle As String
        Dim reportPath As String
        Dim destinationName As String
        Dim sFormula2 As String
        Dim useSaveddata As Boolean
        Dim nDestinationID As Integer
        ' Extra file extension from customext. When it is applied to a merged PDF, a missing
        ' leading dot is added first.
        Dim sCustomExt As String
        Dim burstColumn As String
        ' Days added to the current time before the date stamp is formatted; for example -1 stamps
        ' the previous day.
        Dim nAdjust As Double
        ' Base output file name: the parsed CustomName, or the report title when CustomName is
        ' empty. Characters not allowed in Windows file names are removed, so "Sales: Q1/Q2?"
        ' becomes "Sales Q1Q2".
        Dim sDpValue As String
        ' Formatted date stamp that is appended to the file name, or an empty string when
        ' AppendDateTime is off.
        Dim sDp As String
        Dim bForceDelay As Boolean
        ' Whether the export is attached. When it is False, no export runs and outPath is left
        ' empty for the delivery step.
        Dim bAttach As Boolean
        Dim outPath As String
        Dim snapshot As clsMarsSnapshots
        ' Page count of each burst group's file, kept parallel to rptFileNames so that bookmark i
        ' covers the pages of group i.
        Dim sPageCount() As Integer
        ' Group value that produced each burst file, parallel to sPageCount, and used as the
        ' bookmark text.
        Dim sSingleMatch() As String
        ' Overwritten by every destination, so the value returned at the end belongs to the last
        ' destination processed, not to all of them.
        Dim sent As Boolean
        ' Once any destination is deferred, this stays True for the rest of the call and
        ' suppresses the after-delivery tasks.
        Dim isDelayed As Boolean
        Dim Subject As String
        Dim message As String
        Dim smtpserver As String
        Dim mailFormat As String
        Dim sCC As String = ""
        Dim sBCC As String = ""
        Dim bEmbed As Boolean
        ' Values returned by the dynamic data lookup. Each value becomes a recipient, a folder, an
        ' FTP server or a phone number, depending on the destination type.
        Dim sVals() As String
        ' When True, disk delivery dials the connection named by dunName before copying and
        ' disconnects after the copies.
        Dim useDun As Boolean
        Dim dunName As String
        Dim dial As clsNetworking

1:      Try
5:          HTMLPath = ""
10:         AutoRefreshSchedule(nReportID)
20:         SystemName = oUI.ReadRegistry("SystemEnvironment", "", False, "")
30:         nScheduleID = clsMarsScheduler.GetScheduleID(nReportID, 0, 0, 0)

            ' Before-report tasks always run for non-dynamic calls; a dynamic call runs them only
            ' when RunTasks is True. The after-delivery stage at the end of the method uses the
            ' same gate.
            If IsDynamic = False Or (IsDynamic = True And RunTasks = True) Then
                'run any before report task
40:             oTask.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.BEFORE)
            End If

            ' Keeps the caller's dynamic flag, because IsDynamic itself is overwritten for each
            ' destination from that row's dynamic column.
            m_DynamicSchedule = IsDynamic

50:         oUI.BusyProgress(25, "Collecting data...", False)

60:         sCon = "SELECT * FROM ReportAttr r " & _
            "INNER JOIN DestinationAttr d ON r.ReportID = d.ReportID " & _
            "WHERE r.ReportID = " & nReportID & " AND d.EnabledStatus = 1 " & _
            "ORDER BY d.DestOrderID"

70:         oRs = clsMarsData.GetData(sCon, ADODB.CursorTypeEnum.adOpenForwardOnly)

80:         If oRs Is Nothing Then
                ' The raised error goes to the outer Catch, which records it and returns False.
                Err.Raise(-102, , "Failed to obtain valid recordset (ReportAttr)")
            End If

90:         If oRs.EOF = True Then
                ' A report with no enabled destinations fails the whole run, because the join
                ' returns no rows.
                Err.Raise(-103, , "The recordset did not return any records (ReportAttr)")
            End If

            ' The cancel flag is polled between every stage. Once it is set, CancelExecution
            ' receives the method name and the run returns False without delivering the remaining
            ' destinations.
            If frmMain.m_UserCancel = True Then
                CancelExecution("RunSingleSchedule")
                Return False
            End If

100:        If oRs.EOF = False Then
110:            reportTitle = oRs("ReportName").Value

                'get the selection formula
120:            sFormula2 = oParse.ParseString(MarsCommon.IsNull(oRs("selectionformula").Value, ""), False, False)

140:            gScheduleName = oRs("reporttitle").Value

                'get the retry value
145:            retryAttempts = CInt(MarsCommon.IsNull(oRs("retry").Value, 0))

                'get the cache path
150:            reportPath = IsNull(CStr(oRs("cachepath").Value), "")

160:            If Not Report Is Nothing Then
170:                Report = Nothing
180:
                End If

190:            Try
200:                regularPath = Convert.ToBoolean(oRs("staticdest").Value)
                Catch
210:                regularPath = False
                End Try

220:            If SystemName = "" Then
' Retry target for opening the report directly from its cache path.
TryAgain1:
                    Try
                        'open the file
230:                    Report = oApp.OpenReport(reportPath)
                    Catch ex As Exception
                        ' Only licence-exhaustion and "too many open files" messages are retried.
                        ' The counter is checked before it grows, so counter values 0 to 50 each
                        ' allow another attempt, 51 retries in all. Any other message is rethrown
                        ' at once.
                        If (ex.Message.ToLower.IndexOf("too many open files") > -1 Or ex.Message.ToLower.IndexOf("a free license") > -1) And transactionCounter <= 50 Then
233:                        _Delay(5)
234:                        transactionCounter += 1
236:                        oApp = Nothing
237:                        oApp = New CRAXDRT.Application
                            ' The application object is discarded and recreated before jumping
                            ' back, so the retry opens the report through a fresh engine instance.
                            GoTo TryAgain1
                        End If
238:                    Throw New Exception(ex.Message)
                    End Try
240:
                Else
250:                reportPath = m_CacheFolder & ExtractFileName(reportPath)
260:                Report = oApp.OpenReport(reportPath)
270:
                End If

                ' Publishes the open report in a shared field for use outside this method.
                greportItem = Report

                ' Cancel check after the open, before logins and parameters are applied to the
                ' report.
                If frmMain.m_UserCancel = True Then
                    CancelExecution("RunSingleSchedule")
                    Return False
                End If

                'the report is now open
                'set the saved data flag
                Try
271:                useSaveddata = CBool(oRs("UseSavedData").Value)
272:
                Catch ex As Exception
273:                useSaveddata = False
274:
                End Try

280:            If (IsNull(oRs("UseLogin").Value, "") = "-1" Or _
                IsNull(oRs("UseLogin").Value, "") = "1") And useSaveddata = False Then
290:                Dim repUserID As String
300:                Dim repPassword As String
310:                Dim repServer As String
320:                Dim repDatabase As String
330:                Dim repDatabaseType As String

                    'set the login values for the report DB
340:                repUserID = IsNull(oRs("RptUserID").Value, "")
350:                repPassword = _DecryptDBValue(IsNull(oRs("RptPassword").Value, ""))
360:                repServer = IsNull(oRs("RptServer").Value, "")
370:                repDatabase = IsNull(oRs("RptDatabase").Value, "")
371:                repDatabaseType = IsNull(oRs("rptdatabasetype").Value, "")

380:                SetReportLogin(Report, repUserID, repPassword, repServer, repDatabase, repDatabaseType)
450:
                End If

451:            SetTableLogin(Report, nReportID)

460:            Report.DisplayProgressDialog = False
470:            Report.EnableParameterPrompting = False

480:            Try
                    ' An empty or unparsable PrintDate is ignored by the empty Catch, and the
                    ' report keeps its own print date.
                    Dim PD As Date = Date.Parse(PrintDate)

490:                Report.PrintDate = PD
                Catch : End Try
530:
            End If

            ' The report-level setup above runs only for the first row; from here on every row is
            ' treated as a destination.
            If frmMain.m_UserCancel = True Then
                CancelExecution("RunSingleSchedule")
                Return False
            End If

            'loop through all the destinations
540:        While oRs.EOF = False

                If frmMain.m_UserCancel = True Then
                    CancelExecution("RunSingleSchedule")
                    Return False
                End If

                ' Everything for one destination runs inside this Try. Its Catch records the error
                ' and the loop continues with the next destination instead of ending the run.
                Try
541:                HTMLPath = String.Empty
550:                nDestinationID = CInt(oRs("destinationid").Value)
551:                sCustomExt = oParse.ParseString(IsNull(oRs("customext").Value, ""), False, False)
                    ' Both burst flags are cleared here, in case the ReportOptions lookup below
                    ' fails or finds no row.
                    excelBursting = False
                    pdfBurst = False
                    ' Quoted in the per-destination error text so that logged failures name the
                    ' destination.
                    destinationName = CStr(IsNull(oRs("destinationname").Value, ""))
                    ' A null adjuststamp means no day shift for the date stamp.
                    nAdjust = CDbl(IsNull(oRs("adjuststamp").Value, 0))

552:                Try
553:                    Dim oData As ADODB.Recordset

554:                    oData = clsMarsData.GetData("SELECT ExcelBursting,ExcelBurstColumn,PDFBookmarks,CrystalFieldType FROM ReportOptions WHERE DestinationID =" & nDestinationID, ADODB.CursorTypeEnum.adOpenForwardOnly)

555:                    If oData.EOF = False Then
                            ' A null or non-boolean ExcelBursting value counts as off.
                            Try
556:                            excelBursting = Convert.ToBoolean(oData("excelbursting").Value)
                            Catch
                                excelBursting = False
                            End Try

557:                        burstColumn = IsNull(oData("excelburstcolumn").Value, "")

                            ' Same rule for PDF bookmarks: an unreadable value turns PDF bursting
                            ' off.
                            Try
559:                            pdfBurst = Convert.ToBoolean(oData("pdfbookmarks").Value)
                            Catch
560:                            pdfBurst = False
                            End Try

                            ' An empty type makes the burst loop guess number, date or string from
                            ' each value's text.
                            crystalFieldType = IsNull(oData("crystalfieldtype").Value, "")
                        End If

561:                    oData.Close()
562:
                    Catch ex As Exception
563:                    excelBursting = False
564:
                    End Try

565:                reportFormat = CStr(IsNull(oRs("outputformat").Value, ""))

570:                If reportFormat = "Fax Format" Then reportFormat = "TIFF Fax (*.tif)"

580:                If IsNull(oRs("dynamic").Value, "0") = "1" Then
590:                    IsDynamic = True
600:
                    Else
610:                    IsDynamic = False
620:
                    End If

630:                If IsNull(oRs("CustomName").Value, "") <> "" Then
640:                    If IsDynamic = False Then
650:                        sDpValue = oParse.ParseString(CStr(oRs("CustomName").Value), False, False)
660:                        sDpValue = sDpValue.Replace(":", "").Replace("\", "").Replace("/", "").Replace("|", "").Replace("?", "").Replace("""", "").Replace("<", "").Replace(">", "").Replace("*", "")
670:
                        Else
680:                        sDpValue = oParse.ParseString(CStr(oRs("customname").Value), False, False)

690:                        If sDpValue.IndexOf("<[x]") > -1 Then
700:                            sDpValue = oDynamic._CreateDynamicString(sDpValue, nReportID, sKeyParameter, sKeyValue, "Report")
710:
                            End If

720:                        sDpValue = sDpValue.Replace(":", "").Replace("\", "").Replace("/", "").Replace("|", "").Replace("?", "").Replace("""", "").Replace("<", "").Replace(">", "").Replace("*", "")
730:
                        End If
740:
                    Else
750:                    sDpValue = CStr(oRs("ReportTitle").Value)
760:                    sDpValue = sDpValue.Replace(":", "").Replace("\", "").Replace("/", "").Replace("|", "").Replace("?", "").Replace("""", "").Replace("<", "").Replace(">", "").Replace("*", "")
770:
                    End If

780:                If Convert.ToBoolean(oRs("AppendDateTime").Value) = True Then
790:                    sDp = CStr(IsNull(oRs("DateTimeFormat").Value, ""))

800:                    Dim sDate As Date = Date.Now
                        ' The shift is applied before formatting. For example, with adjuststamp -1
                        ' and format "yyyyMMdd", the stamp is the previous day as eight digits.
                        Dim nDate As Date = sDate.AddDays(nAdjust)
                        sDp = nDate.ToString(sDp)
810:
                    Else
820:                    sDp = ""
830:
                    End If

840:                bForceDelay = Convert.ToBoolean(oRs("htmlsplit").Value)

850:                oUI.BusyProgress(50, "Exporting report...", False)

860:                If oRs("destinationtype").Value = "Printer" Then
                        ' Printer destinations always export in the native report format. The
                        ' bAttach value set here is replaced by the IncludeAttach column unless a
                        ' snapshot path is reused.
                        reportFormat = "Crystal Reports (*.rpt)"
                        bAttach = True
                    End If

                    If frmMain.m_UserCancel = True Then
                        CancelExecution("RunSingleSchedule")
                        Return False
                    End If

                    ' Declared inside the loop, so each destination starts with an empty recipient
                    ' list.
                    Dim sendTo As String = ""
                    ' Separate dynamic helper, used only for the fax and SMS lookups.
                    Dim New_Marsha As New clsMarsDynamic
                    ' Fixed value handed to ZipFiles and to the mail senders on this single-report
                    ' path.
                    Dim xlstart As String = "Single"
                    ' Excel helper used to rename burst worksheets and to password-protect
                    ' exported workbooks.
                    Dim bExcel As ExcelMan.clsExcelMan = New ExcelMan.clsExcelMan
                    ' Read for each email destination from readreceipts and passed only to the
                    ' MAPI sender.
                    Dim readReceipts As Boolean = False

910:                If ForSnap = True And SnapPath.Length > 0 Then
                        'we'll use the same file as the snapshot
920:                    outPath = SnapPath
930:
                    Else
931:                    Try
932:                        bAttach = Convert.ToBoolean(oRs(clsMarsData.GetColumnIndex("IncludeAttach", oRs)).Value)
933:
                        Catch ex As Exception
934:                        bAttach = True
935:
                        End Try

940:                    If excelBursting = True And bAttach = True Or pdfBurst = True And bAttach = True Then 'if this option is true, then burst the output

                            ' A hidden combo box serves as a list container; the bursting control
                            ' fills it with the report's group values.
                            Dim oReportCombo As New ComboBox
                            Dim oReportBurst As New ucBursting
                            Dim oList As ComboBox.ObjectCollection
                            Dim slValue As String
                            Dim sSelect As String
                            Dim sSource As String
                            ' Captured before each group's export; its page count becomes that
                            ' group's bookmark range.
                            Dim prStat As CRAXDRT.PrintingStatus

                            ' Bursting needs attachments on: with IncludeAttach off, the plain
                            ' branch below runs and no file is produced.
                            oUI.BusyProgress(60, "Bursting report groups...", False)

950:                        If useSaveddata = False Then
960:                            Report.DiscardSavedData()

970:                            ClearPar(Report)

980:                            'set the report parameters
990:                            If SetReportParameters(Report, nReportID) = False Then
1000:                               Return False
                                End If

                                ' Subreport parameters and logins are applied after the main
                                ' parameters. A failure in any of these steps ends the whole run
                                ' with False, not just this destination.
                                Dim oSub As New clsSubReports

                                'set the group parameters for all the subreports
1020:                           If oSub.SetSubParameters(Report, nReportID) = False Then
1030:                               Return False
                                End If

                                'set the subreport database login
1050:                           If oSub.SetSubReportLogin(Report, nReportID) = False Then
1060:                               Return False
                                End If
1080:
                            End If

                            'get the burst group values
1090:                       oReportBurst.oCombo = oReportCombo
1100:                       oReportBurst.oRpt = Report
1110:                       oReportBurst.GetGroupValues()
                            ' The control is dropped once it has filled the combo box; only the
                            ' item list is used from here on.
                            oReportBurst = Nothing
1120:                       oList = oReportCombo.Items

1130:                       ReDim rptFileNames(0)
                            ' The three arrays are reset together and grown together in the loop,
                            ' so index i in each describes the same group.
                            ReDim sPageCount(0)
                            ReDim sSingleMatch(0)

1140:                       sSource = Report.GroupSelectionFormula

1150:                       For I As Integer = 0 To oList.Count - 1

1151:                           oUI.BusyProgress(75, "Bursting group " & I + 1 & " of " & oList.Count, False)

1160:                           Report.GroupSelectionFormula = sSource

1170:                           slValue = oList.Item(I)

                                'formulate the select statements
1180:                           If crystalFieldType.Length > 0 Then
                                    ' Builds the group filter from the stored field type. A string
                                    ' column Orders.Region with the value North gives
                                    ' {Orders.Region} = 'North', with the value passed through
                                    ' SQLPrepare first.
                                    Select Case crystalFieldType.ToLower
                                        Case "crstringfield" 'most didnt know that you had to enclose a string value in single quotes
1181:                                       sSelect = "{" & burstColumn & "} = '" & SQLPrepare(slValue) & "'"
                                        ' A date field matches on year, month and day only. The
                                        ' value is built with cdatetime and has no time part.
                                        Case "crdatefield"
                                            Dim ddatevalue As Date = CDate(slValue)
1182:                                       Dim nYear As Integer = ddatevalue.Year
1183:                                       Dim nMonth As Integer = ddatevalue.Month
1184:                                       Dim nDay As Integer = ddatevalue.Day
1185:                                       Dim nHour As Integer = ddatevalue.Hour
1186:                                       Dim nMinute As Integer = ddatevalue.Minute

1187:                                       Dim sdate As String = "cdatetime(" & nYear & "," & nMonth & "," & nDay & ")"

1188:                                       sSelect = "{" & burstColumn & "} = " & sdate

                                        ' A date-time field keeps the hour and minute and fixes
                                        ' seconds at zero; a 14:30 value gives
                                        ' cdatetime(y,m,d,14,30,0).
                                        Case "crdatetimefield", "crdatefield"
                                            Dim ddatevalue As Date = CDate(slValue)
1189:                                       Dim nYear As Integer = ddatevalue.Year
1190:                                       Dim nMonth As Integer = ddatevalue.Month
1191:                                       Dim nDay As Integer = ddatevalue.Day
1192:                                       Dim nHour As Integer = ddatevalue.Hour
1193:                                       Dim nMinute As Integer = ddatevalue.Minute
                                            Dim sdate As String = "cdatetime(" & nYear & "," & nMonth & "," & nDay & "," & nHour & "," & nMinute & ",0)"

1194:                                       sSelect = "{" & burstColumn & "} = " & sdate

                                        Case "crnumberfield", "7"
                                            slValue = slValue.Replace(",", "")

1195:                                       sSelect = "{" & burstColumn & "} = ToNumber(" & slValue & ")"

                                        ' Any other stored type inserts the raw value without
                                        ' quotes.
                                        Case Else
1196:                                       sSelect = "{" & burstColumn & "} = " & slValue
                                    End Select
                                Else
                                    ' Without a stored type, the value is tried as a number first,
                                    ' so 42 gives {col} = ToNumber(42). It is then tried as a
                                    ' date, giving cdate('value'), and anything else is quoted as
                                    ' a string.
                                    Try
1200:                                   Dim nValue As Double

1210:                                   nValue = CDbl(slValue)

1220:                                   sSelect = "{" & burstColumn & "} = ToNumber(" & nValue & ")"
1230:
                                    Catch
                                        ' Date.Parse is used only as a test here. The formula
                                        ' keeps the original text inside cdate, not the parsed
                                        ' value.
                                        Try
                                            Dim nDateValue As DateTime

1231:                                       nDateValue = Date.Parse(slValue)

1232:                                       sSelect = "{" & burstColumn & "} = cdate('" & slValue & "')"

                                        Catch
                                            'nope....definately a string value
1234:                                       sSelect = "{" & burstColumn & "} = '" & SQLPrepare(slValue) & "'"
                                        End Try
1250:
                                    End Try
                                End If

1260:                           If Report.GroupSelectionFormula.Length > 0 Then

1270:                               Dim sCombined As String

1280:                               sCombined = Report.GroupSelectionFormula

1290:                               sCombined &= " AND " & sSelect

                                    ' If the current syntax rejects the combined formula, Crystal
                                    ' syntax is set and the assignment is tried once more. A
                                    ' second failure propagates to the destination Catch.
                                    Try
1300:                                   Report.GroupSelectionFormula = sCombined
                                    Catch
1301:                                   Report.FormulaSyntax = CRAXDRT.CRFormulaSyntax.crCrystalSyntaxFormula
1302:                                   Report.GroupSelectionFormula = sCombined
                                    End Try
1310:
                                Else

                                    ' Same one-step syntax fallback when the report had no group
                                    ' formula of its own.
                                    Try
1320:                                   Report.GroupSelectionFormula = sSelect
                                    Catch
1321:                                   Report.FormulaSyntax = CRAXDRT.CRFormulaSyntax.crCrystalSyntaxFormula
1322:                                   Report.GroupSelectionFormula = sSelect
                                    End Try
1330:
                                End If

1331:                           slValue = slValue.Replace(":", "").Replace("\", "").Replace("/", "").Replace("|", "").Replace("?", "").Replace("""", "").Replace("<", "").Replace(">", "").Replace("*", "").Replace("-", "")

                                ' The group selection formula is restored to sSource at the top of
                                ' each pass. For example, an existing formula {x} > 0 becomes {x}
                                ' > 0 AND {col} = 'North' for one group only, and conditions never
                                ' accumulate.
                                prStat = Report.PrintingStatus

1340:                           outPath = ProcessReport(reportFormat, Report, sDp, nReportID, m_OutputFolder & slValue, sDpValue, "", CInt(oRs("destinationid").Value), "", sFormula2, False, False, True, 0, retryAttempts)

1341:                           If outPath.ToLower = "{error}" Then
                                    ' An export error while bursting ends the whole run with
                                    ' False, unlike other destination errors, which are only
                                    ' logged.
                                    Return False
                                End If

                                ' Sheet naming applies only to Excel bursting; PDF bursting uses
                                ' the raw group values as bookmarks later.
                                If excelBursting = True Then
                                    'set the name of the sheet
1342:                               Try
1343:                                   Dim nTest As Double

1344:                                   nTest = CDbl(slValue)

1345:                                   slValue = "{" & slValue & "}"
                                    Catch : End Try

1350:                               bExcel._SetWorkSheetName(outPath, slValue, 1)

                                End If

1360:                           ReDim Preserve rptFileNames(I)
                                ReDim Preserve sPageCount(I)
                                ReDim Preserve sSingleMatch(I)

1370:                           rptFileNames(I) = outPath
                                ' Page count is read from the status object taken before this
                                ' group's export.
                                sPageCount(I) = prStat.NumberOfPages
                                ' The unsanitized combo value is kept, so bookmarks show the group
                                ' value with characters such as dashes and slashes intact.
                                sSingleMatch(I) = CStr(oList.Item(I))
1380:
                            Next

                            ' Cancel check between producing the burst files and merging them.
                            If frmMain.m_UserCancel = True Then
                                CancelExecution("RunSingleSchedule")
                                Return False
                            End If

                            ' Excel burst files are merged by PrepareXLS under the base name plus
                            ' date stamp, and the first burst file's path is kept as the output.
                            ' PDF bursts are merged, bookmarked and post-processed instead.
                            If excelBursting = True Then
1390:                           oUI.BusyProgress(60, "Merging Excel files...", False)
1400:                           PrepareXLS(m_OutputFolder & sDpValue & sDp)
1410:                           outPath = rptFileNames(0)
                            Else
1411:                           Dim oPDF As New clsMarsPDF
1412:                           outPath = m_OutputFolder & sDpValue

1413:                           If PreparePDF(sDpValue & sDp, False) = False Then
                                    Throw New Exception("PDF Merging error: " & vbCrLf & _CreateErrorString())
                                Else
                                    ' outPath is taken from rptFileNames(0) and used as the merged
                                    ' PDF that receives the bookmarks.
                                    outPath = rptFileNames(0)
                                End If

                                ' AddBookMarks returns a new file's path. The original is then
                                ' deleted and the bookmarked file moved into its place, or into a
                                ' name where .pdf is replaced by the custom extension: pdf2 turns
                                ' report.pdf into report.pdf2.
                                Dim sbook As String

1414:                           sbook = oPDF.AddBookMarks(outPath, sPageCount, sSingleMatch, sDpValue)

1415:                           If IO.File.Exists(outPath) Then IO.File.Delete(outPath)

141:                            If sCustomExt.Length = 0 Then
1416:                               IO.File.Move(sbook, outPath)
                                Else
1417:                               If sCustomExt.StartsWith(".") = False Then
1418:                                   sCustomExt = "." & sCustomExt
                                    End If

142:                                outPath = outPath.Replace(".pdf", sCustomExt)
1419:                               IO.File.Move(sbook, outPath)
                                End If

                                'process the PDF options
1420:                           Dim oPdfRs As ADODB.Recordset
                                ' True only when pdfsecurity is 1 or -1. A missing or unreadable
                                ' value leaves PDF security off.
                                Dim doSecurity As Boolean 'canprint, cancopy, canedit, cannotes, canfill, canaccess, canassemble, canprintfull

1421:                           oPdfRs = clsMarsData.GetData("SELECT * FROM ReportOptions WHERE DestinationID =" & nDestinationID, ADODB.CursorTypeEnum.adOpenForwardOnly)

1422:                           If oPdfRs Is Nothing = False Then
1423:                               If oPdfRs.EOF = False Then
1424:                                   doSecurity = False

1425:                                   Try
1426:                                       If oPdfRs("pdfsecurity").Value = 1 Or oPdfRs("pdfsecurity").Value = -1 Then
1427:                                           doSecurity = True
1428:
                                            End If
1429:
                                        Catch
1430:                                       doSecurity = False
1431:
                                        End Try

1432:                                   outPath = _PostProcessPDF(outPath, oPdfRs("infotitle").Value, _
                                                 oPdfRs("infoauthor").Value, oPdfRs("infosubject").Value, _
                                                 oPdfRs("infokeywords").Value, oPdfRs("infoproducer").Value, _
                                                 CDate(oPdfRs("infocreated").Value), IsDynamic, nReportID, _
                                                 Report, doSecurity, False, CInt(oPdfRs("canprint").Value), _
                                                 CInt(oPdfRs("cancopy").Value), CInt(oPdfRs("canedit").Value), _
                                                 CInt(oPdfRs("cannotes").Value), CInt(oPdfRs("canfill").Value), _
                                                 CInt(oPdfRs("canaccess").Value), CInt(oPdfRs("canassemble").Value), _
                                                 CInt(oPdfRs("canprintfull").Value), oPdfRs("pdfpassword").Value, oPdfRs("userpassword").Value, _
                                                 oPdfRs("pdfwatermark").Value, 0)
                                    End If

                                    oPdfRs.Close()
                                End If
                            End If
1435:
                        Else

                            If frmMain.m_UserCancel = True Then
                                CancelExecution("RunSingleSchedule")
                                Return False
                            End If

                            ' With IncludeAttach off, nothing is exported. The later steps receive
                            ' an empty outPath, which the compression step checks for.
                            If bAttach = True Then
1436:                           outPath = ProcessReport(reportFormat, Report, sDp, nReportID, m_OutputFolder & sDpValue, sDpValue, "", CInt(oRs("destinationid").Value), sCustomExt, sFormula2, False, False, False, 0, retryAttempts)
                            Else
1437:                           outPath = String.Empty
                            End If
1440:
                        End If

1450:                   If outPath.ToLower = "{error}" Then
                            ' "{error}" and "{skip}" are marker strings returned by ProcessReport.
                            ' An error sends this destination into the Catch; skip marks it
                            ' delivered and sends nothing.
                            Throw New Exception("Report Processing Error: " & vbCrLf & _CreateErrorString())
                        End If

1460:                   If outPath.ToLower = "{skip}" Then
                            ' The jump bypasses encryption, zipping, deferral and sending, and
                            ' goes straight to the next destination row.
                            sent = True
                            GoTo SkipDest
                        End If

                        ' A workbook protection failure is passed on, and this destination
                        ' fails.
1461:                   If reportFormat.ToLower.IndexOf("excel") > -1 Then

1462:                       Dim oData As ADODB.Recordset

1463:                       oData = clsMarsData.GetData("SELECT ProtectExcel,ExcelPassword FROM ReportOptions WHERE DestinationID =" & nDestinationID, ADODB.CursorTypeEnum.adOpenForwardOnly)

1464:                       If oData.EOF = False Then
1465:                           If IsNull(oData("protectexcel").Value, "0") = "1" Then
1466:                               bExcel._SetWorkBookPassword(outPath, _DecryptDBValue(oData("excelpassword").Value))
1467:
                                End If
1468:
                            End If

                            oData.Close()
1469:
                        End If

1470:                   If HTMLPath.Length > 0 Then HTMLPath = GetDirectory(HTMLPath)

1480:                   snapshot = New clsMarsSnapshots
1490:                   clsMarsSnapshots.CreateSnapshot(nReportID, outPath, HTMLPath)
1500:
                    End If

                    If frmMain.m_UserCancel = True Then
                        CancelExecution("RunSingleSchedule")
                        Return False
                    End If

1510:               gExportedFileName = ExtractFileName(outPath)

                    ' Extra attachment text, parsed for variables and handed only to the mail
                    ' senders.
                    Dim sExtras As String

1520:               sExtras = oParse.ParseString(IsNull(oRs("extras").Value, ""), False, False)

1521:               Dim oPGP As clsMarsPGP = New clsMarsPGP
1522:               Dim ePGP() As Object

1523:               ePGP = oPGP.EncryptFile(outPath, nDestinationID)

                    ' EncryptFile returns a success flag and a suffix. On success the suffix is
                    ' appended to outPath, so every later step uses the encrypted file.
                    If ePGP(0) = False Then
1524:                   Throw New Exception("PGP Encryption Error: " & vbCrLf & _CreateErrorString())
                    Else
1525:                   outPath = outPath & ePGP(1)
                    End If

                    'process the task, after production, before delivery
1530:               oTask.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.AFTERPROD)

                    ' Cancel check after the after-production tasks, before zipping and delivery.
                    If frmMain.m_UserCancel = True Then
                        CancelExecution("RunSingleSchedule")
                        Return False
                    End If

1540:               Try
1550:                   If oRs("compress").Value = 1 And outPath.Length > 0 Then
                            ' Zip encryption falls back to off when either encryption column
                            ' cannot be read.
                            Dim encryptZip As Boolean
                            Dim zipPW As String = ""

1560:                       oUI.BusyProgress(60, "Zipping report...", False)

                            Try
                                encryptZip = CBool(oRs("encryptzip").Value)
                                zipPW = IsNull(oRs("encryptzipcode").Value, "")
                            Catch
                                ' Any failure in the zip step, including in ZipFiles, is passed on
                                ' by the surrounding Catch, and this destination fails.
                                encryptZip = False
                            End Try

1570:                       outPath = ZipFiles(xlstart, m_OutputFolder, outPath, encryptZip, zipPW)

1580:                       HTMLPath = ""
1590:
                        End If
1600:
                    Catch ex As Exception
1610:                   Throw
                    End Try

1620:               'check if the report is to be delayed
1630:               Dim nDelay As Integer

                    ' A missing or non-numeric deferdelivery value means the file is sent now.
                    Try
1640:                   nDelay = CInt(oRs("deferdelivery").Value)
1650:
                    Catch ex As Exception
1660:                   nDelay = 0
1670:
                    End Try

1680:               If nDelay = 1 And RunEditor = False Then
                        'lets defer this report
1690:                   Dim dDelay As Double = CDbl(oRs("deferby").Value)

1700:                   sent = _DeferDelivery(CInt(oRs("destinationid").Value), outPath, dDelay, sDpValue)

1710:                   isDelayed = True
1720:                   GoTo SkipDest
                    End If

                    ' Deferral happens before this check, so a deferred destination is queued even
                    ' if a cancel arrives at this point.
                    If frmMain.m_UserCancel = True Then
                        CancelExecution("RunSingleSchedule")
                        Return False
                    End If

1730:               Select Case oRs("DestinationType").Value.Tolower
                        ' PrintServer takes an array, so the single output file is wrapped in a
                        ' one-item array.
                        Case "printer"
                            oUI.BusyProgress(75, "Printing reports...", False)
                            Dim sFiles(0) As String
1731:                       sFiles(0) = outPath
                            sent = PrintServer(sFiles, nDestinationID)

1732:                       If sent = False Then
1733:                           Throw New Exception(_CreateErrorString())
                            End If
                        ' Non-dynamic or static-path destinations resolve and parse the stored To,
                        ' CC and BCC entries; CustomSend replaces only the To list. Dynamic
                        ' destinations join the non-empty lookup values, so A, empty, B gives
                        ' "A;B;".
                        Case "email"

1740:                       If IsDynamic = False Or regularPath = True Then
1750:                           If CustomSend.Length = 0 Then
1760:                               sendTo = clsMarsMessaging.ResolveEmailAddress(oRs("sendto").Value)
1770:                               sCC = clsMarsMessaging.ResolveEmailAddress(oRs("cc").Value)
1780:                               sBCC = clsMarsMessaging.ResolveEmailAddress(oRs("bcc").Value)
1781:                               sendTo = oParse.ParseString(sendTo, False, False)
1782:                               sCC = oParse.ParseString(sCC, False, False)
1783:                               sBCC = oParse.ParseString(sBCC, False, False)
1790:
                                Else
1800:                               sendTo = CustomSend
1810:
                                End If
1820:
                            Else
1830:                           sVals = oDynamic._GetDynamicData(nReportID, sKeyParameter, sKeyValue, "Report")

1831:                           If sVals Is Nothing Then
1832:                               Return False
                                End If

1840:                           For Each s As String In sVals
1850:                               If s.Length > 0 Then
1860:                                   sendTo &= s & ";"
1870:
                                    End If
1880:
                                Next

1890:                           If sendTo.Length = 0 Then
1900:                               gErrorDesc = reportTitle & ": The linked column did not contain a valid email address"
1910:                               gErrorNumber = -101
1920:                               gErrorSource = "clsMarsReport._RunSingleSchedule"
                                    ' A fixed error line is stored with the other global error
                                    ' fields before the throw.
                                    gErrorLine = 1920

                                    Throw New Exception(_CreateErrorString())
                                End If

1950:                           sCC = clsMarsMessaging.ResolveEmailAddress(oRs("cc").Value)
1960:                           sBCC = clsMarsMessaging.ResolveEmailAddress(oRs("bcc").Value)
1961:                           sCC = oParse.ParseString(sCC, False, False)
1962:                           sBCC = oParse.ParseString(sBCC, False, False)
1970:
                            End If

1980:                       Subject = oParse.ParseString(CStr(oRs("subject").Value), False, False)
                            ' The subject is parsed for variables and then passed through dynamic
                            ' substitution for the current key.
                            Subject = CStr(_CheckForDynamic(IsDynamic, Subject, nReportID, sKeyParameter, sKeyValue, "Report"))

2020:                       mailFormat = oRs("mailformat").Value

2030:                       smtpserver = CStr(IsNull(oRs("smtpserver").Value, "Default"))

2040:                       message = oParse.ParseString(CStr(oRs("message").Value), False, False)
                            ' The message body gets the same two-step treatment as the subject.
                            message = CStr(_CheckForDynamic(IsDynamic, message, nReportID, sKeyParameter, sKeyValue, "Report"))

                            ' An unreadable readreceipts value turns read receipts off.
                            Try
2041:                           readReceipts = Convert.ToBoolean(oRs("readreceipts").Value)
                            Catch ex As Exception
2042:                           readReceipts = False
                            End Try

                            oUI.BusyProgress(75, "Emailing report...", False)

2080:                       Try
2090:                           bEmbed = Convert.ToBoolean(oRs("embed").Value)
2100:
                            Catch ex As Exception
2110:                           bEmbed = False
2120:
                            End Try

2220:                       If HTMLPath.Length > 0 Then
2230:                           outPath = String.Empty

2240:                           For Each s As String In Directory.GetFiles(HTMLPath)
2250:                               outPath &= s & ";"
2260:
                                Next
2270:
                            End If

                            ' Embedding exports a second copy of the report into a uniquely named
                            ' file under the output folder. HTML and basic HTML leave their folder
                            ' in HTMLPath, while plain text returns its file path. Any failure in
                            ' this block is ignored.
                            Try
2271:                           If bEmbed = True Then
                                    ' MAPI and GroupWise always embed plain text, whatever mail
                                    ' format is stored.
                                    If MailType = gMailType.MAPI Or MailType = gMailType.GROUPWISE Then mailFormat = "TEXT"
                                    If mailFormat = "HTML" Then
2272:                                   ProcessReport("HTML (*.htm)", Report, "", nReportID, m_OutputFolder & clsMarsData.CreateDataID("", ""), "", "", 0, "", sFormula2, False, IsDynamic, False, 0, 0)
                                        ' HTML exports report their output location through
                                        ' HTMLPath rather than through the return value.
                                        EmbedPath = HTMLPath
                                    ElseIf mailFormat = "HTML (Basic)" Then
2273:                                   ProcessReport("HTML32 (*.htm)", Report, "", nReportID, m_OutputFolder & clsMarsData.CreateDataID("", ""), "", "", 0, "", sFormula2, False, IsDynamic, False, 0, 0)
                                        EmbedPath = HTMLPath
                                    Else
2274:                                   EmbedPath = ProcessReport("Text (*.txt)", Report, "", nReportID, m_OutputFolder & clsMarsData.CreateDataID("", ""), "", "", 0, "", sFormula2, False, IsDynamic, False, 0, 0)
                                    End If

2275:                               If EmbedPath = "{skip}" Or EmbedPath.Length = 0 Then
                                        ' A skipped or empty embed export marks the destination
                                        ' delivered and jumps past the send.
                                        sent = True
                                        GoTo SkipDest
                                    End If
2276:
                                End If
                            Catch : End Try

2280:                       If MailType = gMailType.MAPI Then

2290:                           sent = clsMarsMessaging.SendMAPI(sendTo, Subject, message, xlstart, outPath, 1, sExtras, sCC, sBCC, bEmbed, "", sDpValue, True, EmbedPath, readReceipts, nDestinationID)
2300:
                            ElseIf MailType = gMailType.SMTP Or MailType = gMailType.CRDMAIL Then

                                ' In the corporate edition outside the editor, SMTP sending starts
                                ' asynchronously and counts as sent at once, so a later send
                                ' failure is not seen by this method.
                                If gnEdition = gEdition.CORPORATE And RunEditor = False Then
                                    Dim sm As SendSMTP_A = AddressOf clsMarsMessaging.SendSMTP
2312:                               sm.BeginInvoke(sendTo, Subject, message, xlstart, outPath, 1, sExtras, sCC, sBCC, sDpValue, bEmbed, "", True, bAttach, mailFormat, smtpserver, EmbedPath, "", "", Nothing, Nothing, Nothing)

2313:                               sent = True
                                Else
2314:                               sent = clsMarsMessaging.SendSMTP(sendTo, Subject, message, xlstart, outPath, 1, sExtras, sCC, sBCC, sDpValue, bEmbed, "", True, bAttach, mailFormat, smtpserver, EmbedPath, "", "", Nothing)
                                End If

                            ElseIf MailType = gMailType.GROUPWISE Then

                                sent = clsMarsMessaging.SendGROUPWISE(sendTo, sCC, sBCC, Subject, message, outPath, xlstart, sExtras, bAttach, bEmbed, EmbedPath, True, 1, sDpValue, mailFormat)

                            Else
                                ' A mail type outside MAPI, SMTP, CRDMAIL and GroupWise fails only
                                ' this destination.
                                Throw New Exception("No messaging configuration found. Please set up your messaging options in 'Options'")
                            End If

                            If sent = False Then
2321:                           Throw New Exception(_CreateErrorString())
                            End If
2330:
                        ' Disk delivery copies the output to each pipe-separated folder in
                        ' outputpath, optionally through a dial-up link. A trailing pipe is
                        ' removed first, so the split does not yield a trailing empty entry.
                        Case "disk"
2341:                       Try
2342:                           useDun = Convert.ToBoolean(oRs("usedun").Value)

2344:                           dunName = IsNull(oRs("dunname").Value, "")
                            Catch ex As Exception
2345:                           useDun = False
                            End Try

2346:                       If useDun = True Then
2347:                           dial = New clsNetworking

2348:                           If dial._DialConnection(dunName, "Single Schedule Error: " & reportTitle & ": ") = False Then
2349:                               Throw New Exception(_CreateErrorString())
                                End If
2351:
                            End If

2352:                       oUI.BusyProgress(75, "Copying reports...", False)
                            Try

2360:                       Dim sTemp As String = ExtractFileName(outPath)

                            Dim outputFolder As String
                            Dim sCheckPath As String

2361:                       outputFolder = CStr(IsNull(oRs("outputpath").Value, ""))

2362:                       If outputFolder.EndsWith("|") = True Then outputFolder = outputFolder.Substring(0, outputFolder.Length - 1)

2363:                       For Each s As String In outputFolder.Split("|")
                                ' Empty folder entries are skipped for non-dynamic or static-path
                                ' destinations. They are kept for dynamic ones, where the lookup
                                ' can supply the whole folder.
                                If s Is Nothing = False Then
2364:                               If s.Length = 0 And (IsDynamic = False Or regularPath = True) Then
                                        Continue For
                                    End If

2370:                               sCheckPath = oParse.ParseString(s, False, False)

2380:                               If sCheckPath.EndsWith("\") = False And sCheckPath.Length > 0 Then
                                        ' A trailing backslash is added so the file name can be
                                        ' appended directly.
                                        sCheckPath &= "\"
                                    End If

2381:                               sCheckPath = CStr(_CheckForDynamic(IsDynamic, sCheckPath, nReportID, sKeyParameter, sKeyValue, "Report"))

2382:                               If sCheckPath Is Nothing = True Then
2390:                                   Throw New Exception(_CreateErrorString())
                                    End If

2420:                               If IsDynamic = True And regularPath <> True Then
2430:                                   sVals = oDynamic._GetDynamicData(nReportID, sKeyParameter, sKeyValue, "Report")
2431:
2432:                                   If sVals Is Nothing = True Then
2433:                                       Throw New Exception(_CreateErrorString())
                                        End If

2440:                                   If sVals(0) = String.Empty Then
                                            ' The lookup must return a non-empty first value;
                                            ' empty later values are skipped inside the loop.
                                            Throw New Exception("The dynamic query did not return any valid directory values")
                                        End If

2450:                                   For Each sV As String In sVals
2460:                                       If sV.Length > 0 Then
2470:                                           fTemp = sCheckPath
2480:                                           If sV.EndsWith("\") = False Then
2481:                                               If sV.IndexOf(":") > -1 Then
2482:                                                   fTemp = sV & "\" & fTemp
2483:
                                                    Else
2484:                                                   fTemp &= sV & "\"
2485:
                                                    End If
2500:
                                                Else

2510:                                               If sV.IndexOf(":") > -1 Then
2520:                                                   fTemp = sV & fTemp
2530:
                                                    Else
2540:                                                   fTemp &= sV
2550:
                                                    End If
2570:
                                                End If

2580:                                           fTemp = _CreateUNC(fTemp)

2590:                                           sent = oParse.ParseDirectory(fTemp)

2600:                                           If HTMLPath.Length = 0 Then

2610:                                               File.Copy(outPath, fTemp & sTemp, True)
2620:
                                                Else

2630:                                               For Each ss As String In Directory.GetFiles(HTMLPath)
2640:                                                   sTemp = ExtractFileName(ss)

2650:                                                   File.Copy(ss, fTemp & sTemp, True)
2660:
                                                    Next
2670:
                                                End If
2680:
                                            End If
2690:
                                        Next
2700:
                                    Else
2710:                                   sCheckPath = _CreateUNC(sCheckPath)

2720:                                   sent = oParse.ParseDirectory(sCheckPath)
2730:
2740:                                   If HTMLPath.Length = 0 Then

                                            ' When the copy fails with error 57, every running
                                            ' Excel process is ended and the copy is tried once
                                            ' more. Other copy failures are passed on.
                                            Try
2750:                                           IO.File.Copy(outPath, sCheckPath & sTemp, True)
2751:
                                            Catch ex As Exception
2752:                                           If Err.Number = 57 Then
2753:                                               For Each oP As System.Diagnostics.Process In System.Diagnostics.Process.GetProcessesByName("excel")
2754:                                                   oP.Kill()
2755:
                                                    Next
2756:                                               IO.File.Copy(outPath, sCheckPath & sTemp, True)
                                                Else
                                                    Throw
                                                End If
                                            End Try
2760:
                                        Else

2770:                                       For Each fil As String In Directory.GetFiles(HTMLPath)
2780:                                           sTemp = ExtractFileName(fil)

2790:                                           File.Copy(fil, sCheckPath & sTemp, True)
2800:
                                            Next
2810:
                                        End If
2820:
                                    End If

2830:                               Dim oT As clsSystemTools = New clsSystemTools

2840:                               oT._HouseKeeping(nDestinationID, sCheckPath, sDpValue)
                                End If
                            Next

                            Finally
                            ' Disconnect errors are ignored, also when a copy has failed.
                            Try
2841:                           If useDun = True Then
2842:                               dial._Disconnect()
2843:
                                End If
2844:
                            Catch
                            End Try
                            End Try
2850:
                        ' The FTP settings hold parallel pipe-separated lists, one entry per
                        ' server, matched by index n.
                        Case "ftp"
                            Dim oFtpTask As clsMarsTask = New clsMarsTask
                            Dim sFilesFTP As String = ""
                            Dim nCount As Integer = 0

                            Dim ftpserver As String
                            Dim ftpuser As String
                            Dim ftppassword As String
                            Dim ftppath As String
                            Dim ftptype As String

2851:                       ftpserver = oParse.ParseString(CStr(IsNull(oRs("ftpserver").Value, "")), False, False)
2852:                       ftpuser = oParse.ParseString(CStr(oRs("ftpusername").Value), False, False)
2853:                       ftppassword = oParse.ParseString(CStr(oRs("ftppassword").Value), False, False)
2854:                       ftppath = oParse.ParseString(CStr(oRs("ftppath").Value), False, False)
2855:                       ftptype = CStr(IsNull(oRs("ftptype").Value, "FTP"))

2860:                       oUI.BusyProgress(75, "Uploading report...", False)

2861:                       nCount = ftpserver.Split("|").GetUpperBound(0)
                            ' The count treats the stored list as ending with a pipe. "a|b|"
                            ' splits into three items with upper bound 2, so the loop covers n 0
                            ' to 1; a plain "a" gives upper bound 0 and one pass.
                            If nCount > 0 Then nCount -= 1 Else nCount = 0

2862:                       For n As Integer = 0 To nCount
2863:                           Dim server As String = ftpserver.Split("|")(n)
2864:                           Dim username As String = ftpuser.Split("|")(n)
2865:                           Dim password As String = _DecryptDBValue(ftppassword.Split("|")(n))
2866:                           Dim path As String = ftppath.Split("|")(n)
2867:                           Dim transfertype As String = ftptype.Split("|")(n)

                                ' Static uploads go to the stored server. Dynamic uploads treat
                                ' each lookup value as a server host, with user, password and path
                                ' passed through dynamic substitution.
                                If IsDynamic = False Or regularPath = True Then
2870:                               If HTMLPath.Length = 0 Then
2880:                                   sent = oFtpTask.FTPUpload(server, 21, username, password, path, outPath, transfertype)

2881:                                   If sent = False Then
2882:                                       Throw New Exception(_CreateErrorString())
                                        End If
2890:
                                    Else
                                        sFilesFTP = ""
2900:                                   For Each s As String In Directory.GetFiles(HTMLPath)
                                            ' HTML output uploads every file in the folder as one
                                            ' pipe-separated list.
                                            sFilesFTP &= s & "|"
                                        Next

2910:                                   sent = oFtpTask.FTPUpload(server, 21, username, password, path, sFilesFTP, transfertype)

2920:                                   If sent = False Then
2921:                                       Throw New Exception(_CreateErrorString())
                                        End If
2930:
                                    End If

                                Else
2931:                               sVals = oDynamic._GetDynamicData(nReportID, sKeyParameter, sKeyValue, "Report")

2932:                               If sVals Is Nothing = True Then
2933:                                   Throw New Exception(_CreateErrorString())
                                    End If

2935:                               username = CStr(_CheckForDynamic(IsDynamic, username, nReportID, sKeyParameter, sKeyValue, "Report"))
2936:                               password = CStr(_CheckForDynamic(IsDynamic, password, nReportID, sKeyParameter, sKeyValue, "Report"))
2937:                               path = CStr(_CheckForDynamic(IsDynamic, path, nReportID, sKeyParameter, sKeyValue, "Report"))

2938:                               For Each sV As String In sVals
2945:                                   If HTMLPath.Length = 0 Then
2946:                                       sent = oFtpTask.FTPUpload(sV, 21, username, password, path, outPath, transfertype)
                                            If sent = False Then Throw New Exception(_CreateErrorString())
2947:
                                        Else
                                            sFilesFTP = ""
2948:                                       For Each s As String In Directory.GetFiles(HTMLPath)
2949:                                           sFilesFTP &= s & "|"
2950:
                                            Next

2951:                                       sent = oFtpTask.FTPUpload(sV, 21, username, password, path, sFilesFTP, transfertype)

                                            If sent = False Then Throw New Exception(_CreateErrorString())
2952:
                                        End If
2953:
                                    Next
                                End If

                            Next

                            ' Reaching this point means no upload raised an error, so the
                            ' destination counts as delivered.
                            sent = True
2954:
                        ' Fax uses the stored sendto, or customFax when given, for non-dynamic or
                        ' static-path destinations. Dynamic ones join the non-empty lookup values
                        ' with semicolons and substitute the subject, CC, BCC and message.
                        Case "fax"

                            Dim sSubject As String
                            Dim faxCC As String
                            Dim faxBCC As String
                            Dim sMessage As String

                            Dim faxRec As String = ""

2955:                       sSubject = oParse.ParseString(CStr(oRs("subject").Value), False, False)
2956:                       faxCC = oParse.ParseString(CStr(oRs("cc").Value), False, False)
2957:                       faxBCC = oParse.ParseString(CStr(oRs("bcc").Value), False, False)
2958:                       sMessage = oParse.ParseString(CStr(oRs("message").Value), False, False)

2959:                       If IsDynamic = False Or regularPath = True Then
                                If customFax.Length = 0 Then
2960:                               faxRec = CStr(oRs("sendto").Value)
                                Else
                                    faxRec = customFax
                                End If

2961:                           sent = clsMarsMessaging.SendFax(faxRec, sSubject, "Single", faxCC, faxBCC, sMessage, outPath)
                            Else
2962:                           sVals = New_Marsha._GetDynamicData(nReportID, sKeyParameter, sKeyValue, "Report")

2963:                           If sVals Is Nothing = True Then
2964:                               Throw New Exception(_CreateErrorString())
                                End If

2966:                           For Each s As String In sVals
2967:                               If s.Length > 0 Then
2968:                                   faxRec &= s & ";"
2969:
                                    End If
2970:
                                Next

                                sSubject = CStr(_CheckForDynamic(IsDynamic, sSubject, nReportID, sKeyParameter, sKeyValue, "Report"))
                                faxCC = CStr(_CheckForDynamic(IsDynamic, faxCC, nReportID, sKeyParameter, sKeyValue, "Report"))
                                faxBCC = CStr(_CheckForDynamic(IsDynamic, faxBCC, nReportID, sKeyParameter, sKeyValue, "Report"))
                                sMessage = CStr(_CheckForDynamic(IsDynamic, sMessage, nReportID, sKeyParameter, sKeyValue, "Report"))

                                'send the fax
3110:                           sent = clsMarsMessaging.SendFax(faxRec, sSubject, "Single", faxCC, faxBCC, sMessage, outPath)

                            End If
                        ' SMS joins dynamic numbers without skipping empty values, so an empty
                        ' lookup value adds a bare semicolon.
                        Case "sms"
3120:                       Dim sMessage As String
                            Dim sTelNo As String = ""

3130:                       sMessage = oParse.ParseString(CStr(oRs("message").Value), False, False)

3140:                       If IsDynamic = False Or regularPath = True Then
                                If customSMS.Length = 0 Then
3150:                               sTelNo = oParse.ParseString(CStr(oRs("sendto").Value), False, False)
                                Else
3151:                               sTelNo = customSMS
                                End If

3160:                           sent = clsMarsMessaging.SendSMS(sTelNo, sMessage, outPath)
                            Else
3170:                           sVals = New_Marsha._GetDynamicData(nReportID, sKeyParameter, sKeyValue, "Report")

3180:                           If sVals Is Nothing = True Then
3190:                               Throw New Exception(_CreateErrorString())
                                End If

3200:                           For Each s As String In sVals
3210:                               sTelNo &= s & ";"
3220:
                                Next

                                sMessage = CStr(_CheckForDynamic(IsDynamic, sMessage, nReportID, sKeyParameter, sKeyValue, "Report"))

3250:                           sent = clsMarsMessaging.SendSMS(sTelNo, sMessage, outPath)
                            End If
                    End Select
3260:
                Catch ex As Exception
3270:               If IsDynamic = False Then
3280:                   Dim sDest As String

3290:                   sDest = "Destination Error: " & destinationName & vbCrLf & vbCrLf & "+++++++++++++++++++++++" & vbCrLf & ex.Message & vbCrLf & "+++++++++++++++++++++++"

3300:                   _ErrorHandle(sDest, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, Erl, "", False)

3310:                   gErrorCollection &= sDest & vbCrLf & vbCrLf

3320:                   sent = False
                    Else
                        gErrorDesc = "Destination Error: " & destinationName & vbCrLf & ex.Message
                        gErrorNumber = Err.Number
                        gErrorSource = "clsMarsReport._RunSingleSchedule"
                        gErrorLine = Erl()
                        sent = False
                    End If
                End Try
' Reached from the skip, deferral and embed shortcuts as well as after normal completion; it only
' moves to the next destination row.
SkipDest:
3330:           oRs.MoveNext()
3340:
            End While

3350:       oRs.Close()

3360:       If sent = True And isDelayed = False AndAlso (IsDynamic = False Or (IsDynamic = True And RunTasks = True)) Then
                'run any after delivery tasks
3361:           oTask.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.AFTERDEL)
            End If

3370:       oRs = Nothing

3380:       oUI.BusyProgress(95, "Cleaning up...", False)

3390:       oUI.BusyProgress(0, "Ready", True)

            ' Before the COM report is released, the method waits up to 30 one-second passes for
            ' the application to report that it can close.
            Dim tries As Integer = 0

3400:       Do
                oUI.BusyProgress(99, "Closing report file...", False)
3410:           Threading.Thread.Sleep(1000)

3411:           tries += 1

3412:           If tries >= 30 Then
3413:               Exit Do
                End If
3420:
            Loop While oApp.CanClose <> True

            ' Release errors are ignored. Dynamic runs also force a garbage collection afterwards.
            Try
3421:           System.Runtime.InteropServices.Marshal.FinalReleaseComObject(Report)

                If IsDynamic = True Then
                    System.GC.Collect()
                End If
            Catch
            End Try

3430:       Report = Nothing
3431:       HTMLPath = Nothing
3440:       Return sent
        Catch ex As Exception
3460:       Dim tries As Integer = 0

            ' On failure the wait is shorter: at most ten message-pump passes, with no sleep
            ' between them.
            Do
                System.Windows.Forms.Application.DoEvents()
                tries = tries + 1

                If tries >= 10 Then Exit Do
            Loop While oApp.CanClose <> True

            Report = Nothing

3470:       Dim sError As String = "Single Schedule Error: " & reportTitle & vbCrLf & ex.Message

3480:       gErrorDesc = sError
3490:       gErrorNumber = Err.Number
3500:       gErrorSource = "clsMarsReport._RunSingleSchedule"
            ' Advice is chosen from the message text or from Err.Number. A TLV message points at
            ' the report file and Crystal version, 9 is reported as a login failure, and 5 as an
            ' over-long path quoting fTemp.
            If ex.Message.ToLower.IndexOf("invalid tlv record") > -1 Then
                gErrorSuggest = "The error is caused by one of the following: " & vbCrLf & _
                                "1. The report definition is corrupt in the rpt file" & vbCrLf & _
                                "2. The report was written with a Crystal version below version 8.5" & vbCrLf & _
                                "3. You are trying to open a report created in a version above 8.5 using Crystal 8.5 runtimes"
            ElseIf Err.Number = 9 Then
                gErrorDesc = "Single Schedule Error: " & reportTitle & Environment.NewLine & _
                "Crystal Reports Login failed. Please check the provided username and password for the report."
                gErrorSuggest = "Please ensure that the username, password, server name and database name you have entered are correct." & _
                "  If you are using ODBC DSN in your report to connect to the database, make sure that the DSN named in the report exsists on your PC and that it is set up as a SYSTEM DSN"

                gErrorSuggest &= vbCrLf & vbCrLf & "Sometimes, the Crystal report itself may become corrupt and cause this error. To resolve this try the following:" & vbCrLf & vbCrLf &
                                 "1.  Open the report in Crystal, log off the server, save, log on again, and save. Refresh the schedule and test." & vbCrLf &
                                 "2.  Open the report in Crystal, reselect location and save.  Refresh the schedule and test." & vbCrLf &
                                 "3.  Create the report completely afresh.  Write a new schedule for the new report."

            ElseIf Err.Number = 5 Then
                gErrorSuggest = "The generated path '" & fTemp & "' has exceeded the maximum path length allowed by Windows XP. Please revise your directory structure."
            End If

3510:       gErrorLine = Erl()

3520:       oUI.BusyProgress(0, "Ready", True)

3530:       Return False
        Finally
            ' Runs on every exit path, including the cancel returns, so the shared schedule name
            ' is always cleared.
            gScheduleName = String.Empty

            Try
                If Not oRs Is Nothing Then
                    If oRs.State <> ADODB.ObjectStateEnum.adStateClosed Then oRs.Close()
                End If

                If Not Report Is Nothing Then
                    System.Runtime.InteropServices.Marshal.FinalReleaseComObject(Report)
                    Report = Nothing
                End If
            Catch
            End Try
3540:
        End Try
    End Function

End Class
