#Region "Imports"
Imports ADODB
Imports Microsoft.Win32
Imports CRAXDRT = galsazo.My.Crystal11.CRAXDRT
Imports System.Runtime.InteropServices
Imports System.IO
Imports ExcelMan
Imports System.Drawing.Printing
Imports System.Windows.Forms.CheckState


#End Region

Partial Public Class clsMarsReport
    ''' <summary>
    ''' Runs one packaged report and returns the path of the file it produced. It returns
    ''' "{error}" when the run fails, and an empty string when the package query returns no
    ''' recordset. The stored row can override the caller's values: sFormat only when sFormat is
    ''' empty, adjustStamp only when the stored value is non-zero, and nRetry always. The report
    ''' is then either exported once through ProcessReport or burst into one export per group,
    ''' and the group files are merged into one Excel workbook or one bookmarked PDF.
    ''' </summary>
    Function RunSingle(ByVal nReportID As Integer, _
            ByVal nDestinationID As Integer, _
            ByVal sPackageName As String, _
            ByVal nPackID As Integer, _
            Optional ByVal ToPrinter As Boolean = False, _
            Optional ByVal sPackageDateStamp As String = "", _
            Optional ByVal MergePDF As Boolean = False, _
            Optional ByVal sFormat As String = "", _
            Optional ByVal ToFax As Boolean = False, _
            Optional ByVal MergeXL As Boolean = False, _
            Optional ByVal adjustStamp As Double = 0, _
            Optional ByVal PrintDate As String = "", _
            Optional ByVal nRetry As Integer = 0) As String
        Dim SQL As String
        Dim oData As ADODB.Recordset
        ' Starts empty, so when the package row is missing no export happens and the history
        ' step records a failure.
        Dim sOutput As String = ""
        Dim oRpt As CRAXDRT.Report
        Dim reportName As String
        Dim selectionFormula As String
        ' ParseString expands the stored selection formula, custom name and custom extension
        ' before any of them is used.
        Dim oParser As New clsMarsParser
        Dim cachePath As String
        Dim outputPath As String
        ' Used only to write the schedule history entry for this run.
        Dim oScheduler As New clsMarsScheduler
        ' Counts the one-second waits in the closing loop, which stops after 30 of them.
        Dim nCount As Integer = 0
        ' Reads the SystemEnvironment registry value and drives the busy progress messages
        ' shown during the run.
        Dim oUI As clsMarsUI = New clsMarsUI

        ' Set before any database work, so the recorded start time covers opening the report
        ' as well as exporting it.
        MarsGlobal.ScheduleStart = Now

        Dim dbServer, dbName, dbUserID, dbPassword, dbType As String
        ' Read from the usesaveddata column, and false when that column cannot be read. When
        ' true, the report login is skipped, and bursting does not discard saved data or
        ' reapply parameters and subreport settings.
        Dim UseSavedData As Boolean
        Dim rs As ADODB.Recordset
        ' Rebuilt for each group and ANDed onto the report's original group formula. For
        ' example, an existing "{A} > 0" and a group condition "{Region} = 'North'" give "{A}
        ' > 0 AND {Region} = 'North'".
        Dim sWhere As String
        ' A non-empty registry value makes the report open from m_CacheFolder, using only the
        ' cached file's name rather than the stored full path.
        Dim stampString As String
        ' Taken from CustomName, or else from the text after the first colon in ReportTitle,
        ' so "Pkg:Sales" gives "Sales". Characters that Windows forbids in file names are then
        ' stripped out.
        Dim customName As String
        Dim customExt As String
        ' A package-level stamp format wins over the report's own AppendDateTime setting.
        ' Either way the stamp is taken from the current time shifted by adjustStamp days.
        Dim DateStamp As String
        ' Captured for each group just before export, and its NumberOfPages becomes that
        ' group's page count for the PDF bookmarks.
        Dim oZip As CRAXDRT.PrintingStatus

10:         stampString = oUI.ReadRegistry("SystemEnvironment", "", False, "")

20:         SQL = "SELECT * FROM ReportAttr r INNER JOIN PackagedReportAttr p ON r.ReportID = p.ReportID WHERE p.ReportID = " & nReportID & " AND p.PackID =" & nPackID

30:         oData = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

40:         Try
50:             If oData Is Nothing = True Then Return String.Empty

60:             If oData.EOF = False Then
70:                 cachePath = IsNull(oData("CachePath").Value, "")
80:                 reportName = IsNull(oData("ReportName").Value, "")

90:                 If sFormat.Length = 0 Then sFormat = IsNull(oData("OutputFormat").Value, "")
100:                selectionFormula = oParser.ParseString(IsNull(oData("selectionformula").Value, ""), False, False)

                ' Only a stored non-zero adjustment replaces the argument, and a null or zero
                ' value keeps the caller's. For example, a stored -1 stamps files with the
                ' previous day's date.
                If IsNull(oData("adjuststamp").Value, 0) <> 0 Then
                    adjustStamp = oData("adjuststamp").Value
                End If


110:                If IsNull(oData("CustomName").Value, "") <> "" Then
120:                    customName = oParser.ParseString(oData("CustomName").Value, False, False)
130:                    customName = customName.Replace(":", "").Replace("\", "").Replace("/", "").Replace("|", "").Replace("?", "") _
                    .Replace("""", "").Replace("<", "").Replace(">", "").Replace("*", "")
140:                Else
150:                    customName = CStr(oData("ReportTitle").Value).Split(New Char() {":"c}, 2)(1)
160:                    customName = customName.Replace(":", "").Replace("\", "").Replace("/", "").Replace("|", "").Replace("?", "") _
                    .Replace("""", "").Replace("<", "").Replace(">", "").Replace("*", "")
170:                End If

180:                customExt = IsNull(oData("customext").Value, "")
181:                nRetry = IsNull(oData("retry").Value, 0)
190:                customExt = oParser.ParseString(customExt, False, False)

200:                If stampString = String.Empty Then
210:                    oRpt = MarsGlobal.oApp.OpenReport(cachePath)
220:                Else
230:                    cachePath = m_CacheFolder & MarsCommon.ExtractFileName(cachePath)
240:                    oRpt = MarsGlobal.oApp.OpenReport(cachePath)
250:                End If

                ' Stored in MarsGlobal so that code outside this method can reach the report
                ' opened for this run.
                MarsGlobal.greportItem = oRpt

251:                Try
252:                    UseSavedData = oData("usesaveddata").Value
253:                Catch ex As Exception
254:                    UseSavedData = False
255:                End Try

260:                If (IsNull(oData("UseLogin").Value, "") = "-1" Or IsNull(oData("UseLogin").Value, "") = "1") And _
                UseSavedData = False Then
270:                    dbUserID = IsNull(oData("RptUserID").Value, "")
280:                    dbPassword = _DecryptDBValue(IsNull(oData("RptPassword").Value, ""))
290:                    dbServer = IsNull(oData("RptServer").Value, "")
300:                    dbName = IsNull(oData("RptDatabase").Value, "")
301:                    dbType = IsNull(oData("rptdatabasetype").Value, "")

310:                    SetReportLogin(oRpt, dbUserID, dbPassword, dbServer, dbName, dbType)
380:                End If

381:                SetTableLogin(oRpt, nReportID)

390:                oRpt.EnableParameterPrompting = False
400:                oRpt.DisplayProgressDialog = False
                ' A PrintDate that Date.Parse rejects, including the default empty string, is
                ' skipped silently, and the report's PrintDate is left unset.
                Try
                    Dim pdate As Date
410:                    pdate = Date.Parse(PrintDate)
420:                    oRpt.PrintDate = pdate
                Catch : End Try

470:                If sPackageDateStamp.Length = 0 Then
480:                    Try
490:                        If Convert.ToBoolean(Convert.ToInt32(oData("AppendDateTime").Value)) = True Then
500:                            Dim dtFormat As String = IsNull(oData("DateTimeFormat").Value, "")

510:                            DateStamp = Date.Now.AddDays(adjustStamp).ToString(dtFormat)
520:                        Else
530:                            DateStamp = ""
540:                        End If
550:                    Catch
560:                        DateStamp = ""
570:                    End Try
580:                Else
590:                    DateStamp = Now.AddDays(adjustStamp).ToString(sPackageDateStamp)
600:                End If

610:                If ToPrinter = True Then sFormat = "Crystal Reports (*.rpt)"
620:                If ToFax = True Then sFormat = "TIFF Fax (*.tif)"

630:                oUI.BusyProgress(50, "Exporting report..", False)

640:                rs = clsMarsData.GetData("SELECT * FROM ReportOptions WHERE ReportID =" & nReportID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                ' These settings come from the ReportOptions row. A flag that cannot be
                ' converted counts as off, and a missing row or a null recordset leaves all
                ' four at these defaults.
                Dim DoExcelBursting As Boolean = False
                Dim DoPdfBursting As Boolean = False
                Dim burstField As String = ""
                ' When crystalFieldType is empty, the group value's type is guessed instead.
                ' It is tried as a number first, then as a date, and otherwise treated as
                ' quoted text.
                Dim crystalFieldType As String = ""

650:                If rs IsNot Nothing Then
660:                    If rs.EOF = False Then
670:                        Try
680:                            DoExcelBursting = Convert.ToBoolean(rs("excelbursting").Value)
690:                        Catch ex As Exception
700:                            DoExcelBursting = False
710:                        End Try

720:                        Try
730:                            DoPdfBursting = Convert.ToBoolean(rs("pdfbookmarks").Value)
740:                        Catch ex As Exception
750:                            DoPdfBursting = False
760:                        End Try

770:                        burstField = IsNull(rs("excelburstcolumn").Value, "")
771:                        crystalFieldType = IsNull(rs("crystalfieldtype").Value, "")
780:                    End If

781:                    rs.Close()
790:                End If

800:                If DoExcelBursting = True Or DoPdfBursting = True Then
                    ' The combo box only serves as a container: ucBursting fills its items
                    ' with the report's group values, and each item drives one export.
                    Dim oCombo As New ComboBox
                    Dim oBurst As New ucBursting
                    ' Renames the first worksheet of each burst workbook after its group
                    ' value.
                    Dim oXL As New ExcelMan.clsExcelMan

810:                    oUI.BusyProgress(60, "Bursting report groups...", False)

820:                    If UseSavedData = False Then
830:                        oRpt.DiscardSavedData()

840:                        ClearPar(oRpt)

850:                        If SetReportParameters(oRpt, nReportID) = False Then
860:                            Throw New Exception(gErrorDesc)
870:                        End If


880:                        Dim oSub As New clsSubReports

890:                        If oSub.SetSubParameters(oRpt, nReportID) = False Then Throw New Exception(gErrorDesc)
1010:                       If oSub.SetSubReportLogin(oRpt, nReportID) = False Then Throw New Exception(gErrorDesc)
1040:                   End If

1050:                   oBurst.oCombo = oCombo
1060:                   oBurst.oRpt = oRpt
1070:                   oBurst.GetGroupValues()

1080:                   oBurst = Nothing

                    ' Group values in the order GetGroupValues added them; the loop index i
                    ' also indexes the three parallel arrays below.
                    Dim oItems As ComboBox.ObjectCollection
1090:                   oItems = oCombo.Items

                    ' Reset to a single slot for this run. After merging, the final output is
                    ' taken from slot 0.
                    ReDim MarsGlobal.rptFileNames(0)

                    ' These two arrays run parallel to rptFileNames and hold each group's page
                    ' count and its unsanitised group value, which AddBookMarks receives
                    ' together.
                    Dim groupCounts(0) As Integer
                    Dim sFiles(0) As String

1100:                   Dim selFormula As String = oRpt.GroupSelectionFormula

1110:                   For i As Integer = 0 To oItems.Count - 1
1120:                       oUI.BusyProgress(75, "Bursting group " & i + 1 & " of " & oItems.Count, False)

1130:                       oRpt.GroupSelectionFormula = selFormula

1140:                       Dim sValue As String = oItems.Item(i)

1141:                       If crystalFieldType.Length > 0 Then
                            ' With a known field type, the comparison is written in Crystal
                            ' syntax to suit that type. The original group formula is restored
                            ' before each group, so conditions from earlier groups never
                            ' accumulate.
                            Select Case crystalFieldType.ToLower
                                Case "crstringfield"
1181:                                   sWhere = "{" & burstField & "} = '" & SQLPrepare(sValue) & "'"
                                ' Only year, month and day reach the formula, so the group
                                ' value becomes cdatetime(y,m,d) with no time part.
                                Case "crdatefield"
                                    Dim dateValue As Date = sValue

1182:                                   Dim year As Int32 = dateValue.Year
1183:                                   Dim month As Int32 = dateValue.Month
1184:                                   Dim day As Int32 = dateValue.Day
1185:                                   Dim hour As Int32 = dateValue.Hour
1186:                                   Dim minute As Int32 = dateValue.Minute

1187:                                   Dim sDate As String = "cdatetime(" & year & "," & month & "," & day & ")"

1188:                                   sWhere = "{" & burstField & "} = " & sDate
                                ' Date-time values keep their hour and minute, but seconds are
                                ' always written as 0.
                                Case "crdatetimefield", "crdatefield"
                                    Dim dateValue As Date = sValue

1189:                                   Dim year As Int32 = dateValue.Year
1190:                                   Dim month As Int32 = dateValue.Month
1191:                                   Dim day As Int32 = dateValue.Day
1192:                                   Dim hour As Int32 = dateValue.Hour
1193:                                   Dim minute As Int32 = dateValue.Minute

                                    Dim sDate As String = "cdatetime(" & year & "," & month & "," & day & "," & hour & "," & minute & ",0)"

1194:                                   sWhere = "{" & burstField & "} = " & sDate
                                ' Thousands separators are stripped before ToNumber, so a
                                ' group value of "1,250" becomes ToNumber(1250).
                                Case CRAXDRT.CRFieldValueType.crNumberField.ToString.ToLower
                                    sValue = sValue.Replace(",", "")

1195:                                   sWhere = "{" & burstField & "} = ToNumber(" & sValue & ")"
                                ' Any other type inserts the raw group value without quotes.
                                Case Else
1196:                                   sWhere = "{" & burstField & "} = " & sValue
                            End Select
                        Else
1150:                           Try
1160:                               Dim nValue As Double

1170:                               nValue = sValue

1180:                               sWhere = "{" & burstField & "} = ToNumber(" & nValue & ")"

                            Catch
1200:                               Try
1210:                                   Date.Parse(sValue)

1220:                                   sWhere = "{" & burstField & "} = cdate('" & _
                                    sValue & "')"
1230:                               Catch
1240:                                   sWhere = "{" & burstField & "} = '" & SQLPrepare(sValue) & "'"
1250:                               End Try
1260:                           End Try
                        End If


1270:                       If oRpt.GroupSelectionFormula.Length > 0 Then
1280:                           Dim groupFormula As String

1290:                           groupFormula = oRpt.GroupSelectionFormula

1300:                           groupFormula &= " AND " & sWhere

1310:                           Try
1320:                               oRpt.GroupSelectionFormula = groupFormula
1330:                           Catch
1340:                               oRpt.FormulaSyntax = CRAXDRT.CRFormulaSyntax.crCrystalSyntaxFormula

1350:                               oRpt.GroupSelectionFormula = groupFormula
1360:                           End Try


1370:                       Else
1380:                           Try
1390:                               oRpt.GroupSelectionFormula = sWhere
1400:                           Catch
1410:                               oRpt.FormulaSyntax = CRAXDRT.CRFormulaSyntax.crCrystalSyntaxFormula

1420:                               oRpt.GroupSelectionFormula = sWhere
1430:                           End Try
1440:                       End If

1450:                       sValue = sValue.Replace(":", "").Replace("\", "").Replace("/", "").Replace("|", "").Replace("?", "") _
                        .Replace("""", "").Replace("<", "").Replace(">", "").Replace("*", "").Replace("-", "")

1460:                       oZip = oRpt.PrintingStatus

1470:                       sOutput = ProcessReport(sFormat, oRpt, _
                        DateStamp, nReportID, m_OutputFolder & sValue, customName, "", 0, customExt, selectionFormula, False, False, True, nPackID, nRetry)

1480:                       If sOutput.ToLower = "{error}" Then Throw New Exception(gErrorDesc)

1510:                       If DoExcelBursting = True Then
1520:                           Try
1530:                               Dim count As Double

1540:                               count = sValue
1550:                               sValue = "{" & sValue & "}"
1560:                           Catch
                            End Try

1570:                           oXL._SetWorkSheetName(sOutput, sValue, 1)
1580:                       End If

                        ' Each array grows by one slot per group and keeps its earlier
                        ' entries, so index i in all three always refers to the same group.
                        ReDim Preserve MarsGlobal.rptFileNames(i)
                        ReDim Preserve groupCounts(i)
                        ReDim Preserve sFiles(i)

1590:                       MarsGlobal.rptFileNames(i) = sOutput

1600:                       groupCounts(i) = oZip.NumberOfPages
1610:                       sFiles(i) = oItems.Item(i)
1620:                   Next

1630:                   If DoExcelBursting = True Then
1640:                       oUI.BusyProgress(60, "Merging Excel files...", False)

1650:                       PrepareXLS(m_OutputFolder & customName)

1660:                       sOutput = MarsGlobal.rptFileNames(0)
1670:                   Else
                        Dim pdf As New clsMarsPDF
                        ' The bookmarked copy that AddBookMarks writes. It replaces the merged
                        ' file at the rptFileNames(0) path, after any file already there is
                        ' deleted.
                        Dim pdfFile As String

1680:                       sOutput = m_OutputFolder & customName

1690:                       PreparePDF(customName, False)

1700:                       sOutput = MarsGlobal.rptFileNames(0)

1710:                       pdfFile = pdf.AddBookMarks(sOutput, groupCounts, sFiles, customName)

1720:                       If IO.File.Exists(sOutput) = True Then IO.File.Delete(sOutput)

1730:                       IO.File.Move(pdfFile, sOutput)

                        '//do the documentproperties
                        '//do security options
1740:                       Dim docProp As ADODB.Recordset
                        ' Security is on only when pdfsecurity is stored as 1 or -1. A value
                        ' that cannot be read leaves it off.
                        Dim useSecurity As Boolean

1750:                       docProp = clsMarsData.GetData("SELECT * FROM ReportOptions WHERE ReportID =" & nReportID, ADODB.CursorTypeEnum.adOpenForwardOnly)

1760:                       If docProp Is Nothing = False Then
1770:                           If docProp.EOF = False Then
1780:                               useSecurity = False

1790:                               Try
1810:                                   If docProp("pdfsecurity").Value = 1 Or _
                                    docProp("pdfsecurity").Value = -1 Then
1820:                                       useSecurity = True
1830:                                   End If
1840:                               Catch
1850:                                   useSecurity = False
1860:                               End Try

1870:                               sOutput = _PostProcessPDF(sOutput, _
                                docProp("infotitle").Value, _
                                docProp("infoauthor").Value, _
                                docProp("infosubject").Value, _
                                docProp("infokeywords").Value, _
                                docProp("infoproducer").Value, _
                                docProp("infocreated").Value, False, nReportID, oRpt, useSecurity, MergePDF, docProp("canprint").Value, _
                                docProp("cancopy").Value, docProp("canedit").Value, docProp("cannotes").Value, _
                                docProp("canfill").Value, docProp("canaccess").Value, docProp("canassemble").Value, _
                                docProp("canprintfull").Value, docProp("pdfpassword").Value, docProp("userpassword").Value, _
                                docProp("pdfwatermark").Value, 0)

                            End If

1871:                           docProp.Close()
                        End If

                    End If

                    '//rename the file stamp
                    If DateStamp.Length > 0 Then
                        ' In the bursting path the stamp is applied by renaming the merged
                        ' file in place.
                        Dim oStr As String
                        Dim pos As Integer

                        oStr = ExtractFileName(sOutput)

                        ' When the name has more than one dot, the loop walks IndexOf forward
                        ' to the last dot, so the stamp goes just before the final extension.
                        ' For example, "Sales.v2.xls" with stamp "_A" stops at index 8 and
                        ' becomes "Sales.v2_A.xls".
                        If oStr.Split(".").GetUpperBound(0) > 1 Then
                            Dim n As Integer = 0

                            Do Until oStr.IndexOf(".", n + 1) = -1
                                n = oStr.IndexOf(".", n + 1)
                                pos = n
                            Loop

                        Else
                            ' With a single dot, the stamp goes right before it, so
                            ' "Sales.pdf" with "_A" becomes "Sales_A.pdf".
                            pos = oStr.IndexOf(".")
                        End If

                        oStr = oStr.Insert(pos, DateStamp)

                        ' Any file that already has the stamped name is deleted first, because
                        ' File.Move will not overwrite an existing file.
                        If IO.File.Exists(GetDirectory(sOutput) & oStr) = True Then IO.File.Delete(GetDirectory(sOutput) & oStr)
                        IO.File.Move(sOutput, GetDirectory(sOutput) & oStr)

                        ' The returned path and the history entry both refer to the stamped
                        ' name.
                        sOutput = GetDirectory(sOutput) & oStr
                    End If

                Else

1880:                   sOutput = ProcessReport(sFormat, oRpt, DateStamp, nReportID, m_OutputFolder & _
                    customName, customName, sPackageName, 0, customExt, selectionFormula, UseSavedData, False, MergePDF, nPackID, nRetry)
1890:               End If


1910:               If MergeXL = False Then
1920:                   Try
1930:                       If sFormat.ToLower.IndexOf("excel") > -1 Then
1940:                           Dim oXL As New ExcelMan.clsExcelMan

1950:                           rs = clsMarsData.GetData("SELECT ProtectExcel,ExcelPassword FROM ReportOptions WHERE ReportID =" & nReportID, ADODB.CursorTypeEnum.adOpenForwardOnly)

1960:                           If rs.EOF = False Then
1970:                               If IsNull(rs("protectexcel").Value, "0") = "1" Then
1980:                                   oXL._SetWorkBookPassword(sOutput, _DecryptDBValue(rs("excelpassword").Value))
1990:                               End If
2000:                           End If

2010:                           rs.Close()

2030:                       End If

                    Catch ex As Exception
                        Throw
                    End Try
2040:               End If
            End If

2060:           If sOutput.Length > 0 And sOutput <> "{error}" Then
2070:               oScheduler.SetScheduleHistory(True, reportName, nReportID, nPackID, 0, 0)
2080:           Else
2090:               oScheduler.SetScheduleHistory(False, reportName & " " & gErrorDesc & _
                " (" & gErrorNumber & ")", nReportID, nPackID, 0, 0)
3000:           End If

3400:           Do
                ' Waits for the Crystal application to report that it can close, one second
                ' per pass, for at most 30 passes. The body runs before the test, so every
                ' successful run pauses at least one second.
                oUI.BusyProgress(99, "Closing report file...", False)
3410:               System.Threading.Thread.Sleep(1000)
3411:               nCount += 1
3412:               If nCount >= 30 Then
3413:                   Exit Do
                End If
3420:           Loop While MarsGlobal.oApp.CanClose <> True

            ' Releasing the COM report and forcing a collection lets the runtime let go of the
            ' report. Any failure here is ignored, so it cannot turn a finished run into an
            ' error.
            Try
3421:               Marshal.FinalReleaseComObject(oRpt)
3422:               GC.Collect()
            Catch
            End Try

2050:           oRpt = Nothing

        Catch ex As Exception
            ' Error details go into the shared gError globals, naming the package and report,
            ' for support to read.
            gErrorDesc = "Package Name: " & sPackageName & ": " & reportName & _
                " - " & ex.Message
            gErrorNumber = Err.Number
            gErrorSource = "clsMarsReport._RunSingle"
            ' Erl() gives the last numbered label reached before the exception, for example
            ' 1470 when a group export throws.
            gErrorLine = Erl()

            ' Matching uses the lower-cased message text. Errors that match neither message
            ' leave gErrorSuggest unchanged.
            If ex.Message.ToLower.IndexOf("invalid tlv record") > -1 Then
                'invalid TLV record
                gErrorSuggest = "The error is caused by one of the following: " & vbCrLf & _
                "1. The report definition is corrupt in the rpt file" & vbCrLf & _
                "2. The report was written with a Crystal version below version 8.5" & vbCrLf & _
                "3. You are trying to open a report created in a version above 8.5 using Crystal 8.5 runtimes"
            ElseIf ex.Message.ToLower.IndexOf("file not found") > -1 Then
                gErrorSuggest = "BRILETEC cannot find the cached report file. Please refresh the schedule and try again."
            End If

            ' The same marker that the bursting loop returns when a group export fails.
            sOutput = "{error}"

            Try
                Marshal.FinalReleaseComObject(oRpt)
            Catch
            End Try

            oRpt = Nothing

            ' The error path records a failed history entry with the package name and error
            ' number. It skips the closing wait but still releases the COM report.
            oScheduler.SetScheduleHistory(False, gErrorDesc & " (" & gErrorNumber & ")", nReportID, nPackID, 0, 0)
        Finally
            If oData IsNot Nothing Then oData.Close()
        End Try

        Return sOutput
    End Function
End Class
