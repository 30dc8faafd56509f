#Region "Imports"
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports VB = Microsoft.VisualBasic
#End Region

Partial Public Class clsMarsReport

#Region "Printing Layer Sub Overloads"
#Region "Crystal Report Printing..."
    ''' <summary>
    ''' Prints the report once per printer row stored for the destination in PrinterAttr. Crystal
    ''' Engine rows print straight through the report engine. Every other print method exports the
    ''' report to PDF and prints that file. The return value is overwritten on each pass, so it
    ''' reflects the last printer row handled. With no printer rows the function returns its default
    ''' of False.
    ''' </summary>
    Function PrintProcessor(ByVal sFormat As String, _
    ByVal oCrystal As My.Crystal11.CRAXDRT.Report, _
    ByVal strNow As String, _
    ByVal nReportID As Integer, _
    ByVal OutputFile As String, _
    ByVal sReportName As String, _
    Optional ByVal sPackName As String = "", _
Optional ByVal nDestinationID As Integer = 0, _
Optional ByVal sExt As String = "", _
Optional ByVal sFormula As String = "", _
Optional ByVal UseSavedData As Boolean = False, _
Optional ByVal nPackID As Integer = 0) As Boolean


        Dim oPrint As New clsPrinters
        Dim oData As ADODB.Recordset
        Dim SQL As String
        Dim sPrinterType As String

        SQL = "SELECT * FROM PrinterAttr WHERE DestinationID =" & _
        nDestinationID

        oData = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' Each row is one printer, and its printerid is passed to whichever print routine the
        ' row's printmethod selects.
        Do While oData.EOF = False

            sPrinterType = oData("printmethod").Value

            If sPrinterType = "Crystal Engine" Then
                SetParameter:

                ' When UseSavedData is False, saved data and old parameters are cleared before
                ' reapplying, so values from an earlier run don't carry into this print. A failure
                ' setting the main report parameters ends the whole function with False before any
                ' printer is used.
                If UseSavedData = False Then
                    oCrystal.DiscardSavedData()
                    'Clear any old parameters first
                    ClearPar(oCrystal)

                    'set sql parameters
                    If SetReportParameters(oCrystal, nReportID) = False Then
                        Return False
                    End If

                    ' Subreport parameters and logins are applied after the main report's
                    ' parameters.
                    Dim oSub As New clsSubReports
                    oSub.SetSubParameters(oCrystal, nReportID)
                    oSub.SetSubReportLogin(oCrystal, nReportID)

                End If


                ' If the engine rejects the formula with a Basic syntax error, FormulaSyntax is
                ' set to 0 and the same formula is assigned again. Any other error is swallowed
                ' and printing still goes ahead.
                Try
                    oCrystal.RecordSelectionFormula = sFormula
                Catch ex As Exception
                    If ex.Message.ToLower.IndexOf("basic syntax is not supported") > -1 Then
                        oCrystal.FormulaSyntax = 0
                        oCrystal.RecordSelectionFormula = sFormula
                    End If
                End Try


                ' A blank check runs only when a BlankReportAlert row exists. A package ID above
                ' zero is used in place of the report ID. Any error during the check is swallowed,
                ' and the report is printed as normal.
                Try
                    If nPackID > 0 Then
                            SQL = "SELECT * FROM BlankReportAlert WHERE PackID =" & nPackID
                            Dim oData3 As ADODB.Recordset = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                            If oData3.EOF = False Then
                                ' BlankReport sends any alert itself. For example, with type
                                ' "Alert" and an empty report, the mail is sent, this printer is
                                ' skipped and the run still counts as success. With type
                                ' "AlertandReport", the mail is sent and the report is printed
                                ' anyway.
                                If BlankReport(oCrystal, , nPackID) = True And oData3("type").Value <> "AlertandReport" Then
                                    PrintProcessor = True
                                    GoTo NextPrinter
                                End If
                            End If

                            oData3.Close()
                        Else
                            SQL = "SELECT * FROM BlankReportAlert WHERE ReportID =" & nReportID

                            Dim oData3 As ADODB.Recordset = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                            If oData3.EOF = False Then
                                If BlankReport(oCrystal, nReportID) = True And oData3("type").Value <> "AlertandReport" Then
                                    PrintProcessor = True
                                    GoTo NextPrinter
                                End If
                            End If
                        End If
                Catch : End Try

                                PrintCrystal:
                ' The return value comes from the engine print call for this row's printer.
                PrintProcessor = oPrint._CrystalPrinter(oData("printerid").Value, oCrystal)


            Else
                Dim sFile As String

                SetCrystalAcrobat:
                ' The report is exported as PDF under m_OutputFolder plus the report name. The
                ' result is either a file path or one of the markers "{error}" and "{skip}", which
                ' are compared ignoring case.
                sFile = ProcessReport("Acrobat Format (*.pdf)", oCrystal, strNow, nReportID, m_OutputFolder & sReportName, _
                sReportName, "", nDestinationID, sExt, sFormula, False, False, False, 0, 0)

                If sFile.ToLower = "{error}" Then
                    PrintProcessor = False
                ElseIf sFile.ToLower = "{skip}" Then
                    ' A skipped export is treated as success, so the caller sees no failure.
                    PrintProcessor = True
                Else
                    SetPDFPrintAttr:
                    'set the printer properties
                    PrintProcessor = oPrint._PrintReportFile(sFile, oData("printerid").Value)
                End If
            End If

' Both print branches and the blank-report skip meet here before moving to the next printer row.
NextPrinter:
            oData.MoveNext()
        Loop

        oData.Close()
    End Function

#End Region


#Region "Printing functionality"
    ''' <summary>
    ''' Looks up the stored path of the report file and opens it with Process.Start, which uses
    ''' whatever application Windows associates with that file type. The reminder about refreshing
    ''' schedules is shown even when no row is found. Errors are reported together with the path
    ''' that failed.
    ''' </summary>
    Public Sub DesignReport(ByVal nReportID As Integer)
        Dim oData As ADODB.Recordset
        Dim SQL As String
        Dim sReportPath As String
        SQL = "SELECT DatabasePath FROM ReportAttr WHERE ReportID = " & _
        nReportID

        oData = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        MessageBox.Show("Remember to refresh any schedules using this report so that changes are carried through", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.None)

        Try
            If oData.EOF = False Then
                Dim oPro As New Process

                sReportPath = oData(0).Value

                Process.Start(sReportPath)
            End If
            oData.Close()
        Catch ex As Exception
            _ErrorHandle(ex.Message & vbCrLf & sReportPath, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when a BlankReportAlert row exists and the report's first fetched row is
    ''' empty. A report ID above zero is used in place of the package ID. It returns False when
    ''' there is no alert row, when the report has data, or on any exception.
    ''' </summary>
    Function BlankReport(ByVal oRpt As My.Crystal11.CRAXDRT.Report, _
    Optional ByVal nReportID As Integer = 0, Optional ByVal nPackID As Integer = 0) As Boolean
        Try

            Dim result As Object
            Dim oAlert As clsMarsMessaging
            Dim sSql As String
            Dim oParse As New clsMarsParser
            Dim oData As ADODB.Recordset
            Dim sTo, sMsg, sSubject As String


            If nReportID > 0 Then
                    sSql = "SELECT * FROM BlankReportAlert WHERE ReportID =" & nReportID
                Else
                    sSql = "SELECT * FROM BlankReportAlert WHERE PackID =" & nPackID
                End If

                oData = clsMarsData.GetData(sSql, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oData.EOF = False Then
                    ' Only one row is requested, and the first cell of the returned
                    ' two-dimensional array is tested for Nothing.
                    result = oRpt.GetNextRows(-1, 1)

                    If IsArray(result) = True Then
                        If result(0, 0) Is Nothing Then
                            BlankReport = True

                            'if the report originally contained rows but this time around it doesn't then we shoot the alert off

                            Select Case oData("type").Value.ToLower
                                ' Only the "alert" and "alertandreport" types send mail, matched
                                ' in lower case. Any other type simply reports the blank with no
                                ' mail. The recipient, message and subject are each run through
                                ' the parser before sending, and the recipient is then resolved to
                                ' an address.
                                Case "alert", "alertandreport"
                                    oAlert = New clsMarsMessaging
                                    sTo = oData("to").Value
                                    sTo = oParse.ParseString(sTo, False, False)
                                    sTo = clsMarsMessaging.ResolveEmailAddress(sTo)
                                    sMsg = oData("msg").Value
                                    sSubject = oData("subject").Value
                                    sMsg = oParse.ParseString(sMsg, False, False)
                                    sSubject = oParse.ParseString(sSubject, False, False)
                                    ' The global MailType picks MAPI or SMTP. Any other mail type
                                    ' sends nothing, but the report is still flagged as blank.
                                    Select Case MailType
                                        Case MarsGlobal.gMailType.MAPI
                                            clsMarsMessaging.SendMAPI(sTo, sSubject, sMsg, "Single", "", 0, "", "", "", False, "", "", True, "", False, 0)
                                        Case MarsGlobal.gMailType.SMTP, MarsGlobal.gMailType.CRDMAIL
                                            clsMarsMessaging.SendSMTP(sTo, sSubject, sMsg, "Single", "", 0, "", "", "", "", False, "", True, True, "TEXT", "Default", "", "", "", Nothing)
                                    End Select
                            End Select

                        Else
                            BlankReport = False
                        End If
                    End If
                End If
                oData.Close()

            Return BlankReport
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Refreshes each report in the package in turn and stops with False at the first one that
    ''' fails. A static cursor is used so RecordCount is known for the progress bar. For example,
    ''' the second of four reports shows 2/4 × 100 = 50 percent. An empty package returns False.
    ''' Exceptions are swallowed and the last result is returned.
    ''' </summary>
    Function RefreshPackage(ByVal nPackID As Integer) As Boolean
        Dim nCount As Integer = 1
        Dim oData As ADODB.Recordset
        Dim nRepID As Integer
        Dim oUI As New clsMarsUI
        Dim sAns As Boolean

        oData = clsMarsData.GetData("SELECT ReportID FROM ReportAttr WHERE PackID =" & nPackID, ADODB.CursorTypeEnum.adOpenStatic)

        Try
            Do While oData.EOF = False
                oUI.BusyProgress((nCount / oData.RecordCount) * 100, "Refreshing report " & nCount & " of " & oData.RecordCount, False)
                nRepID = oData(0).Value

                sAns = RefreshReport(nRepID, "")

                If sAns = False Then Return False : Exit Function

                oData.MoveNext()

                nCount += 1

            Loop

            oData.Close()

        Catch : End Try

        Return sAns
    End Function

    ''' <summary>
    ''' Applies the stored suppress flag to each section, in SectionNo order, using SectionNo
    ''' directly as the index into the report's Sections. An invalid index or a value that can't be
    ''' converted to Boolean stops the remaining rows without any error being raised.
    ''' </summary>
    Public Sub SetReportSections(ByVal oRpt As My.Crystal11.CRAXDRT.Report, ByVal nReportID As Integer)
        Try
            Dim oData As New ADODB.Recordset
            Dim SQL As String
            Dim sectionInfo As Integer

            SQL = "SELECT * FROM CustomSections WHERE ReportID = " & nReportID & " ORDER BY SectionNo"

            oData = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            Do While oData.EOF = False

                sectionInfo = oData("sectionno").Value

                oRpt.Sections(sectionInfo).Suppress = Convert.ToBoolean(oData("suppress").Value)

                oData.MoveNext()
            Loop

            oData.Close()

            oData = Nothing
        Catch
        End Try
    End Sub


#End Region


#End Region

End Class
