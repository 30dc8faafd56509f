' Turns a loaded Crystal report into a file on disk. Callers get back a path or one of the markers
' "{skip}" and "{error}", and must test for those before using the result. The steps run in a
' fixed order: discard saved data, then parameters, subreports and formula, then the blank check,
' then export, then PDF post-processing. Because of that order, BlankReport sees the report with
' the fresh parameters and selection already applied. Failure details go into the same global
' error fields that SetReportParameters writes.
Partial Public Class clsMarsReport

    ''' <summary>
    ''' Exports the report to sOutput plus the date stamp plus the format's extension (sCustomExt
    ''' when given) through the Crystal engine, and returns the file's path. Unless UseSavedData
    ''' is set, the saved data is discarded and the report's and subreports' parameters and logins
    ''' are applied first; sFormula becomes the record selection. A blank report with a
    ''' BlankReportAlert row (of the package when nPackID is set) that is not "AlertandReport"
    ''' gives "{skip}"; a failed export is tried again up to nRetry times, then gives "{error}"
    ''' with the global error fields set.
    ''' </summary>
    Public Function ProcessReport(ByVal sFormat As String, ByVal oRpt As My.Crystal11.CRAXDRT.Report, _
    ByVal sDateStamp As String, ByVal nReportID As Integer, ByVal sOutput As String, _
    ByVal sName As String, ByVal sPackName As String, ByVal nDestinationID As Integer, _
    ByVal sCustomExt As String, ByVal sFormula As String, ByVal UseSavedData As Boolean, _
    ByVal IsDynamic As Boolean, ByVal MergePDF As Boolean, ByVal nPackID As Integer, _
    ByVal nRetry As Integer) As String
        Dim sExt As String
        Dim sFile As String
        Dim oType As My.Crystal11.CRAXDRT.CRExportFormatType
        ' Counts failed exports. With nRetry 2, the first two failures are caught and retried, and
        ' the third escapes the When filter to the outer Catch, so there are three tries in all.
        ' With nRetry 0 there is only one try.
        Dim nAttempt As Integer = 0

        Try
            If UseSavedData = False Then
                oRpt.DiscardSavedData()
                ClearPar(oRpt)

                ' Returns without writing the global error fields, so the details left by
                ' SetReportParameters reach the caller unchanged.
                If SetReportParameters(oRpt, nReportID) = False Then Return "{error}"

                Dim oSub As New clsSubReports

                oSub.SetSubParameters(oRpt, nReportID)
                oSub.SetSubReportLogin(oRpt, nReportID)
            End If

            If sFormula.Length > 0 Then
                ' When the engine rejects the formula, the syntax is switched to Crystal syntax
                ' and the assignment is tried once more. A second rejection goes to the outer
                ' Catch.
                Try
                    oRpt.RecordSelectionFormula = sFormula
                Catch
                    oRpt.FormulaSyntax = My.Crystal11.CRAXDRT.CRFormulaSyntax.crCrystalSyntaxFormula
                    oRpt.RecordSelectionFormula = sFormula
                End Try
            End If

            Dim oBlank As ADODB.Recordset

            If nPackID > 0 Then
                oBlank = clsMarsData.GetDataWith("SELECT * FROM BlankReportAlert WHERE PackID = ?", nPackID)
            Else
                oBlank = clsMarsData.GetDataWith("SELECT * FROM BlankReportAlert WHERE ReportID = ?", nReportID)
            End If

            If oBlank IsNot Nothing Then
                If oBlank.EOF = False Then
                    ' And is not short-circuiting, so BlankReport runs whenever a matching row
                    ' exists, even when its type is "AlertandReport". Only the first row's type is
                    ' read, and that type lets a blank report still be exported.
                    If BlankReport(oRpt, nReportID, nPackID) = True And oBlank("type").Value <> "AlertandReport" Then
                        oBlank.Close()
                        Return "{skip}"
                    End If
                End If

                oBlank.Close()
            End If

            ' Takes the text after the last "(*" and trims the closing bracket. For example,
            ' "Acrobat Format (*.pdf)" gives ".pdf". Labels that produce an extension not listed
            ' below throw to the outer Catch.
            sExt = sFormat.Substring(sFormat.LastIndexOf("(*") + 2).TrimEnd(")")

            Select Case sExt
                Case ".pdf"
                    oType = My.Crystal11.CRAXDRT.CRExportFormatType.crEFTPortableDocFormat
                Case ".rpt"
                    oType = My.Crystal11.CRAXDRT.CRExportFormatType.crEFTCrystalReport
                Case ".xls"
                    ' Labels containing " 7 " select the Excel 7 export, and every other .xls
                    ' label selects Excel 8.
                    If sFormat.IndexOf(" 7 ") > -1 Then
                        oType = My.Crystal11.CRAXDRT.CRExportFormatType.crEFTExcel70
                    Else
                        oType = My.Crystal11.CRAXDRT.CRExportFormatType.crEFTExcel80
                    End If
                Case ".htm"
                    If sFormat.StartsWith("HTML32") Then
                        oType = My.Crystal11.CRAXDRT.CRExportFormatType.crEFTHTML32Standard
                    Else
                        oType = My.Crystal11.CRAXDRT.CRExportFormatType.crEFTHTML40
                    End If
                Case ".txt"
                    If sFormat.StartsWith("Tab") Then
                        oType = My.Crystal11.CRAXDRT.CRExportFormatType.crEFTTabSeparatedText
                    Else
                        oType = My.Crystal11.CRAXDRT.CRExportFormatType.crEFTText
                    End If
                Case ".csv"
                    oType = My.Crystal11.CRAXDRT.CRExportFormatType.crEFTCommaSeparatedValues
                Case ".rtf"
                    oType = My.Crystal11.CRAXDRT.CRExportFormatType.crEFTRichText
                Case ".doc"
                    oType = My.Crystal11.CRAXDRT.CRExportFormatType.crEFTWordForWindows
                Case ".xml"
                    oType = My.Crystal11.CRAXDRT.CRExportFormatType.crEFTXML
                Case ".tif"
                    oType = My.Crystal11.CRAXDRT.CRExportFormatType.crEFTTaggedImageFileFormat
                Case Else
                    Throw New Exception("The export format '" & sFormat & "' is not available")
            End Select

            ' A custom extension changes only the file name. The export type still comes from the
            ' format label, so "dat" with a PDF label writes PDF content to a ".dat" file.
            If sCustomExt.Length > 0 Then
                sExt = sCustomExt

                If sExt.StartsWith(".") = False Then sExt = "." & sExt
            End If

            sFile = sOutput & sDateStamp & sExt
            ' This test looks at the format label, not at sExt, so HTML output gets its folder and
            ' the HTMLPath record even when a custom extension is used.
            If sFormat.EndsWith("(*.htm)") Then sFile = AddFolderToOutput(sFile) : HTMLPath = sFile

            ' Each pass sets the export options again before calling Export, and a caught failure
            ' waits through _Delay(1) before the next attempt.
            Do
                Try
                    With oRpt.ExportOptions
                        .DestinationType = My.Crystal11.CRAXDRT.CRExportDestinationType.crEDTDiskFile
                        .DiskFileName = sFile
                        .FormatType = oType
                    End With

                    oRpt.Export(False)

                    Exit Do
                Catch When nAttempt < nRetry
                    nAttempt += 1
                    _Delay(1)
                End Try
            Loop

            ' The destination's PDF options (info, watermark, security); a burst PDF takes them
            ' once merged, a package's PDFs from the package.
            If oType = My.Crystal11.CRAXDRT.CRExportFormatType.crEFTPortableDocFormat And MergePDF = False And nDestinationID > 0 Then
                ' Runs only when the destination has a ReportOptions row. The path returned by
                ' _PostProcessPDF replaces sFile and is the one handed back. A null pdfsecurity is
                ' read as 0.
                Dim oPdfRs As ADODB.Recordset = clsMarsData.GetDataWith("SELECT * FROM ReportOptions WHERE DestinationID = ?", nDestinationID)

                If oPdfRs IsNot Nothing AndAlso oPdfRs.EOF = False Then
                    sFile = _PostProcessPDF(sFile, oPdfRs("infotitle").Value, oPdfRs("infoauthor").Value, oPdfRs("infosubject").Value, _
                        oPdfRs("infokeywords").Value, oPdfRs("infoproducer").Value, CDate(oPdfRs("infocreated").Value), IsDynamic, nReportID, _
                        oRpt, Val(IsNull(oPdfRs("pdfsecurity").Value, 0)) <> 0, False, CInt(oPdfRs("canprint").Value), _
                        CInt(oPdfRs("cancopy").Value), CInt(oPdfRs("canedit").Value), CInt(oPdfRs("cannotes").Value), CInt(oPdfRs("canfill").Value), _
                        CInt(oPdfRs("canaccess").Value), CInt(oPdfRs("canassemble").Value), CInt(oPdfRs("canprintfull").Value), _
                        oPdfRs("pdfpassword").Value, oPdfRs("userpassword").Value, oPdfRs("pdfwatermark").Value, nDestinationID)
                End If
            End If

            Return sFile
        Catch ex As Exception
            ' gErrorLine is 0 here because this method has no numeric line labels for Erl to
            ' report.
            gErrorDesc = ex.Message
            gErrorNumber = Err.Number
            gErrorSource = Reflection.MethodBase.GetCurrentMethod().Name
            gErrorLine = 0
            gErrorSuggest = "Please check that the report runs in Crystal Reports and that the output folder can be written"

            Return "{error}"
        End Try
    End Function
End Class
