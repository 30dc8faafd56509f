Imports System
Imports System.Data
Imports System.Drawing.Printing
Imports galsazo.My.Crystal11

Partial Public Class clsMarsReport


    ''' <summary>
    ''' Reads every PrinterAttr row for the destination and, for each row, prints every file in
    ''' sFiles, so 2 printer rows and 3 reports give 6 print jobs. Returns True once all rows are
    ''' done. Any exception stops the remaining rows and files, leaves earlier jobs already sent,
    ''' fills the global error fields and returns False.
    ''' </summary>
    Public Function PrintServer(ByVal sFiles() As String, ByVal nDestID As Integer) As Boolean
        Try
            Dim SQL As String = "SELECT * FROM PrinterAttr WHERE " & _
            "DestinationID = " & nDestID
            Dim oRsA As ADODB.Recordset
            Dim oReport As CRAXDRT.Report
            Dim p_method As String
            Dim p_collate As Boolean
            Dim sPath As String

            ' The forward-only cursor is read once in order, so the loop depends on the MoveNext
            ' at its end to advance and reach EOF.
            oRsA = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            Try

            Do While oRsA.EOF = False
                ' Only the exact text "Crystal Engine" uses the direct Crystal print path; any
                ' other method value takes the PDF export path.
                p_method = oRsA("printmethod").Value

                '//get the filename and throw it to the engine
                If p_method = "Crystal Engine" Then
                    For Each sPath In sFiles
                        oReport = oApp.OpenReport(sPath)

                        ' greportItem is overwritten for each file, so after the loop it refers to
                        ' the last report opened.
                        greportItem = oReport

                        ' Turning off the progress dialog and parameter prompts lets the print run
                        ' without waiting on any window.
                        oReport.DisplayProgressDialog = False
                        oReport.EnableParameterPrompting = False

                        ' The printer chosen here receives this job; the orientation and paper
                        ' size below are then set on the report before PrintOut.
                        oReport.SelectPrinter(oRsA("PrinterDriver").Value, oRsA("PrinterName").Value, oRsA("PrinterPort").Value)

                        ' Orientation is matched as exact text; any value that matches neither
                        ' case falls back to the default orientation.
                        Select Case oRsA("Orientation").Value
                            Case "Potrait"
                                oReport.PaperOrientation = CRAXDRT.CRPaperOrientation.crPortrait
                            Case "Landscape"
                                oReport.PaperOrientation = CRAXDRT.CRPaperOrientation.crLandscape
                            Case Else
                                oReport.PaperOrientation = CRAXDRT.CRPaperOrientation.crDefaultPaperOrientation
                        End Select

                        ' Empty text is treated like "DefaultPaperSize" and selects the default
                        ' size; text matching no case leaves the report's PaperSize as it was.
                        Select Case IsNull(oRsA("PaperSize").Value, "")
                            Case "DefaultPaperSize", ""
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crDefaultPaperSize
                            Case "10x14"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaper10x14
                            Case "11x17"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaper11x17
                            Case "A3"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperA3
                            Case "A4"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperA4
                            Case "A4Small"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperA4Small
                            Case "A5"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperA5
                            Case "B4"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperB4
                            Case "B5"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperB5
                            Case "Csheet"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperCsheet
                            Case "Dsheet"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperDsheet
                            Case "Envelope10"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperEnvelope10
                            Case "Envelope11"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperEnvelope11
                            Case "Envelope12"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperEnvelope12
                            Case "Envelope14"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperEnvelope14
                            Case "Envelope9"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperEnvelope9
                            Case "EnvelopeB4"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperEnvelopeB4
                            Case "EnvelopeB5"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperEnvelopeB5
                            Case "EnvelopeB6"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperEnvelopeB6
                            Case "EnvelopeC3"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperEnvelopeC3
                            Case "EnvelopeC4"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperEnvelopeC4
                            Case "EnvelopeC5"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperEnvelopeC5
                            Case "EnvelopeC6"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperEnvelopeC6
                            Case "EnvelopeC65"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperEnvelopeC65
                            Case "EnvelopeDL"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperEnvelopeDL
                            Case "EnvelopeItaly"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperEnvelopeItaly
                            Case "EnvelopeMonarch"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperEnvelopeMonarch
                            Case "EnvelopePersonal"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperEnvelopePersonal
                            Case "Esheet"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperEsheet
                            Case "Executive"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperExecutive
                            Case "FanFoldLegalGerman"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperFanfoldLegalGerman
                            Case "FanFoldStdGerman"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperFanfoldStdGerman
                            Case "FanFoldUS"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperFanfoldUS
                            Case "Folio"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperFolio
                            Case "Ledger"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperLedger
                            Case "Legal"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperLegal
                            Case "Letter"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperLetter
                            Case "LetterSmall"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperLetterSmall
                            Case "Note"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperNote
                            Case "Quarto"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperQuarto
                            Case "Statement"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperStatement
                            Case "Tabloid"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperTabloid
                            Case "User"
                                oReport.PaperSize = CRAXDRT.CRPaperSize.crPaperUser
                        End Select

                        ' A Collate value that cannot be read or converted falls back to
                        ' uncollated output instead of aborting the whole print.
                        Try
                            p_collate = oRsA("Collate").Value
                        Catch
                            p_collate = False
                        End Try

                        ' The whole report prints only when both PageFrom and PageTo are 0.
                        ' PageFrom 2 and PageTo 5 print pages 2 to 5 in each copy, and PageFrom 0
                        ' with PageTo 3 also goes to the range call. The first False argument
                        ' stops PrintOut from prompting the user.
                        If oRsA("PageFrom").Value = 0 And _
                        oRsA("PageTo").Value = 0 Then
                            oReport.PrintOut(False, CInt(oRsA("Copies").Value), p_collate)
                        Else
                            oReport.PrintOut(False, CInt(oRsA("Copies").Value), p_collate, CInt(oRsA("PageFrom").Value), CInt(oRsA("PageTo").Value))
                        End If
                    Next
                Else
                    ' On this path the copy count and printer name are read once per printer row
                    ' and reused for every file. Orientation, paper size and collation are not
                    ' applied here.
                    Dim oPrint As clsMarsPDF = New clsMarsPDF
                    Dim pdfPath As String
                    Dim oProcess As Process = New Process
                    Dim nCopies As Int32 = oRsA("copies").Value
                    Dim pName As String = oRsA("printername").Value
                    Dim pPages As Int32 = oRsA("pagesperreport").Value

                    For Each sPath In sFiles
                        oReport = oApp.OpenReport(sPath)

                        greportItem = oReport

                        oReport.DisplayProgressDialog = False
                        oReport.EnableParameterPrompting = False

                        With oReport.ExportOptions
                            .DestinationType = CRAXDRT.CRExportDestinationType.crEDTDiskFile
                            ' The PDF name comes from the lowercased report path with ".rpt"
                            ' replaced, so "C:\Out\Sales.RPT" becomes "c:\out\sales.pdf" beside
                            ' the report.
                            pdfPath = sPath.ToLower.Replace(".rpt", ".pdf")
                            .DiskFileName = pdfPath
                            .FormatType = CRAXDRT.CRExportFormatType.crEFTPortableDocFormat
                        End With

                        ' The export must write the PDF to pdfPath before PrintPDF reads that file
                        ' on the next line.
                        oReport.Export(False)

                        ' The page range is passed as stored, so zeros reach PrintPDF unchanged
                        ' rather than selecting a whole-report call as on the Crystal path.
                        oPrint.PrintPDF(pdfPath, nCopies, pName, oRsA("pagefrom").Value, oRsA("pageto").Value)
                    Next
                End If
                oRsA.MoveNext()
            Loop
            Catch
                oRsA.Close()
                Throw
            End Try

            oRsA.Close()
            oRsA = Nothing

            Return True
        Catch ex As Exception
            ' These globals record the message, error number, method name and a line number taken
            ' from the stack trace; _CreateErrorString later formats them.
            gErrorDesc = ex.Message
            gErrorNumber = Err.Number
            gErrorSource = System.Reflection.MethodBase.GetCurrentMethod().Name
            gErrorLine = _GetLineNumber(ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Returns sIn unchanged when it has no "&lt;[x]" marker. Otherwise
    ''' clsMarsDynamic._CreateDynamicString builds the value from the ID, key parameter, key value
    ''' and type, and a Nothing result becomes an empty string, so callers always receive a String
    ''' even though the return type is Object.
    ''' </summary>
    Private Function _CheckForDynamic(ByVal IsDynamic As Boolean, ByVal sIn As String, ByVal nID As Integer, _
    ByVal sKeyParameter As String, ByVal sKeyValue As String, Optional ByVal sType As String = "Report") As Object
        If sIn.IndexOf("<[x]") = -1 Then Return sIn

        Dim oDyn As clsMarsDynamic = New clsMarsDynamic

        Dim sCheck As String = oDyn._CreateDynamicString(sIn, nID, sKeyParameter, sKeyValue, sType)

        If sCheck Is Nothing Then sCheck = String.Empty

        Return sCheck

    End Function

    ''' <summary>
    ''' Joins the five global error fields into labelled lines separated by CRLF, starting with
    ''' "Error Description: " followed by gErrorDesc; each value is inserted as it currently stands.
    ''' </summary>
    Private Function _CreateErrorString() As String
        Dim sValue As String

        sValue = "Error Description: " & gErrorDesc & vbCrLf & _
        "Error Number: " & gErrorNumber & vbCrLf & _
        "Error Source: " & gErrorSource & vbCrLf & _
        "Error Line: " & gErrorLine & vbCrLf & _
        "Suggestion: " & gErrorSuggest

        Return sValue
    End Function

    ''' <summary>
    ''' Records a user cancellation in the same global error fields that PrintServer's exception
    ''' handler uses, then passes them to _ErrorHandle.
    ''' </summary>
    Private Sub CancelExecution(ByVal method As String)

        ' DoEvents lets pending window messages run before the cancellation is recorded.
        Application.DoEvents()
        gErrorDesc = "User Cancelled schedule execution"
        ' A fixed number and a line of 0 mark the entry as a cancellation rather than an exception
        ' with a parsed stack-trace line.
        gErrorNumber = -2046082905
        gErrorSource = method
        gErrorLine = 0

        If Me.m_DynamicSchedule = True Then DynamicCancelled = True

        ' The globals set above are passed explicitly, so _ErrorHandle receives the cancellation
        ' values together with 0, an empty string and False.
        _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, _
        0, "", False)
    End Sub

End Class
