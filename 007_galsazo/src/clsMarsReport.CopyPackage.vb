Imports System.Windows.Forms

Imports ExcelMan

Imports Xceed.FileSystem

Imports System.ServiceProcess
Imports System.Net.Mail
Imports System.Data.SqlClient
Imports galsazo.My.Crystal11

Partial Public Class clsMarsReport

    ''' <summary>
    ''' Applies document info, a watermark and password permissions in place to the PDF at
    ''' sFullPath, then returns that same path. Summary and watermark failures are swallowed by
    ''' their own empty Catch blocks, so one failing step never stops the next. Any other exception
    ''' is reported through _ErrorHandle and the path is still returned unchanged.
    ''' </summary>
    Private Function _PostProcessPDF(ByVal sFullPath As String, ByVal InfoTitle As String, _
    ByVal InfoAuthor As String, ByVal InfoSubject As String, _
    ByVal InfoKeywords As String, ByVal InfoProducer As String, _
    ByVal InfoCreated As Date, ByVal IsDynamic As Boolean, ByVal nReportID As Integer, _
    ByVal oRpt As CRAXDRT.Report, ByVal PDFSecurity As Boolean, ByVal PackageMergePDF As Boolean, _
    ByVal CanPrint As Integer, ByVal CanCopy As Integer, ByVal CanEdit As Integer, ByVal Cannotes As Integer, _
    ByVal CanFill As Integer, ByVal CanAccess As Integer, ByVal CanAssemble As Integer, ByVal Canprintfull As Integer, _
    ByVal PDFPassword As String, ByVal UserPassword As String, ByVal sWatermark As String, _
    ByVal DestinationID As Integer) As String

        Try

            Dim oParse As New clsMarsParser
            Dim oPDF As New clsMarsPDF
            Dim oDyn As New clsMarsDynamic

            Try
                ' When the PDF is going to be merged into a package, both the summary and the
                ' security settings are skipped, but the watermark is still applied.
                If PackageMergePDF = False Then
                    ' A field is expanded only when it contains the "<[x]" marker and the schedule
                    ' is dynamic. A Nothing field raises here, and the empty Catch then skips the
                    ' whole summary.
                    If IsDynamic = True And InfoTitle.IndexOf("<[x]") > -1 Then
                        InfoTitle = oDyn._CreateDynamicString(InfoTitle, nReportID, Me.sKeyParameter, Me.sKeyValue, "Report")
                    End If

                    If IsDynamic = True And InfoAuthor.IndexOf("<[x]") > -1 Then
                        InfoAuthor = oDyn._CreateDynamicString(InfoAuthor, nReportID, Me.sKeyParameter, Me.sKeyValue, "Report")
                    End If

                    If IsDynamic = True And InfoSubject.IndexOf("<[x]") > -1 Then
                        InfoSubject = oDyn._CreateDynamicString(InfoSubject, nReportID, Me.sKeyParameter, Me.sKeyValue, "Report")
                    End If

                    If IsDynamic = True And InfoKeywords.IndexOf("<[x]") > -1 Then
                        InfoKeywords = oDyn._CreateDynamicString(InfoKeywords, nReportID, Me.sKeyParameter, Me.sKeyValue, "Report")
                    End If

                    If IsDynamic = True And InfoProducer.IndexOf("<[x]") > -1 Then
                        InfoProducer = oDyn._CreateDynamicString(InfoProducer, nReportID, Me.sKeyParameter, Me.sKeyValue, "Report")
                    End If

                    oPDF.SetPDFSummary(InfoTitle, InfoAuthor, InfoSubject, InfoKeywords, InfoCreated, InfoProducer, sFullPath)
                End If
            Catch : End Try

            ' The watermark is always run through ParseString. Unlike the summary fields, its
            ' "<[x]" expansion below does not depend on IsDynamic.
            sWatermark = oParse.ParseString(sWatermark, False, False)

            If sWatermark.IndexOf("<[x]") > -1 Then

                sWatermark = oDyn._CreateDynamicString(sWatermark, nReportID, Me.sKeyParameter, Me.sKeyValue, "Report")
            End If

            Try
                If sWatermark.Length > 0 Then
                    ' The watermark is keyed by the destination when there is one, otherwise by
                    ' the report. For example, DestinationID 7 gives 7, while DestinationID 0 with
                    ' nReportID 42 gives 42.
                    oPDF.AddWatermark(sFullPath, sWatermark, CInt(IIf(DestinationID > 0, DestinationID, nReportID)))
                End If
            Catch : End Try

            ' Permissions are only set for PDFs that are not being merged into a package, so a
            ' merged package document gets none here.
            If PDFSecurity = True And PackageMergePDF = False Then

                ' Both passwords are parsed first. They are then expanded for "<[x]" only on
                ' dynamic schedules, mirroring the summary fields.
                Dim dbPassword As String = oParse.ParseString(PDFPassword, False, False)
                Dim UserPasskey As String = oParse.ParseString(UserPassword, False, False)

                If IsDynamic = True And dbPassword.IndexOf("<[x]") > -1 Then
                    dbPassword = oDyn._CreateDynamicString(dbPassword, nReportID, Me.sKeyParameter, Me.sKeyValue, "Report")
                End If

                If IsDynamic = True And UserPasskey.IndexOf("<[x]") > -1 Then
                    UserPasskey = oDyn._CreateDynamicString(UserPasskey, nReportID, Me.sKeyParameter, Me.sKeyValue, "Report")
                End If


                oPDF.SetPDFPermissions(sFullPath, CanPrint, CanCopy, CanEdit, Cannotes, CanFill, CanAccess, CanAssemble, Canprintfull, dbPassword, UserPasskey)
            End If
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try

        Return sFullPath

    End Function


    ''' <summary>
    ''' creates a duplicate package. 
    ''' </summary>
    ''' <param name="nPackID">The ID of the package</param>
    ''' <param name="nParent">The parent ID for the new package</param>
    ''' <returns>integer id of the new package(if successful) or 0(if failed or cancelled)</returns>
    ''' <remarks>The new package name must be unique</remarks>
    Public Function CopyPackage(ByVal nPackID As Integer, ByVal nParent As Integer) As Integer
        ' Holds the old package's WHERE clause, which is reused for the PackageAttr and
        ' ScheduleAttr copies and the ReportAttr lookup.
        Dim SQL As String
        Dim CopyReports As Boolean
        Dim NewID, NewScheduleID As Long

        Dim UI As New clsMarsUI

        Dim NewPackName As String
        Dim nNewReportID As Integer
        Dim NewReportTitle As String

        SQL = " WHERE PackID = " & nPackID

        ' The question is asked before any input or writes. The answer only decides whether step
        ' 19 runs.
        If MessageBox.Show("Copy the reports in the package as well? ", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
            Windows.Forms.DialogResult.Yes Then
            CopyReports = True
        Else
            CopyReports = False
        End If

        Try
1:
            ' Label 1 is re-entered on Retry after a duplicate name. InputBox returns an empty
            ' string on Cancel, so cancelling returns 0 before anything is written.
            NewPackName = InputBox("Please enter the new package name", _
            Application.ProductName, "", -1, -1)

            If NewPackName.Length = 0 Then Return 0

2:
            If clsMarsData.IsDuplicate("PackageAttr", "PackageName", NewPackName, True) = True Then
3:

                If MessageBox.Show("A package with that name already exists in the system", _
                Application.ProductName, MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Retry Then
                    GoTo 1
                Else
                    Return 0
                End If
            End If
4:

            UI.BusyProgress(20, "Copying package attributes", False)
5:
            NewID = clsMarsData.DataItem.CopyRow("PackageAttr", nPackID, SQL, "PackID", "PackageName", NewPackName, 0, 0, 0, 0, 0, 0, "", nParent)
6:

            ' For a Long, comparing with Nothing means comparing with 0, so a zero result from
            ' CopyRow counts as a failure and undoes the copy.
            If NewID = Nothing Then GoTo RollBack
7:
            UI.BusyProgress(40, "Copying package schedule details", False)
8:

            NewScheduleID = clsMarsData.DataItem.CopyRow("ScheduleAttr", 0, SQL, "ScheduleID", "", "", 0, CInt(NewID), 0, 0, 0, 0, "", 0)
9:

            If NewScheduleID = Nothing Then GoTo RollBack
10:
            UI.BusyProgress(60, "Copying destination attributes", False)

            ' Destinations are copied one at a time so that each one's printers can be copied
            ' right after it, against the new destination number.
            Dim oRsDestWE As ADODB.Recordset = clsMarsData.GetData("SELECT DestinationID FROM DestinationAttr WHERE PackID = " & nPackID, ADODB.CursorTypeEnum.adOpenForwardOnly)
11:
            Dim nNewDestinationNo As Integer

            Do While oRsDestWE.EOF = False
                ' The number is reset on each pass, so a failed copy yields 0 rather than the
                ' previous destination's number.
                nNewDestinationNo = 0

                nNewDestinationNo = clsMarsData.DataItem.CopyRow("DestinationAttr", CInt(oRsDestWE(0).Value), " WHERE DestinationID = " & oRsDestWE(0).Value, "DestinationID", "", "", 0, CInt(NewID), 0, 0, 0, 0, "", 0)
12:
                If nNewDestinationNo = Nothing Then oRsDestWE.Close() : GoTo RollBack
13:

                Dim sCols1 As String = "PrinterID,ReportID,PackID,PrinterName,Copies,DestinationID"

                Dim oRsPr As ADODB.Recordset
                Dim sSql3 As String

                ' The join limits printers to destinations of type 'Printer'. Other destination
                ' types return an empty set and copy no printers.
                sSql3 = "SELECT DISTINCT PrinterID FROM PrinterAttr p INNER JOIN DestinationAttr d ON p.DestinationID = d.DestinationID " & _
                "WHERE d.PackID  =" & nPackID & " AND d.DestinationType ='Printer' AND d.DestinationID = " & oRsDestWE(0).Value

                oRsPr = clsMarsData.GetData(sSql3, ADODB.CursorTypeEnum.adOpenForwardOnly)

                Do While oRsPr.EOF = False
14:
                    ' The printer copy receives both the new package ID and nNewDestinationNo. A
                    ' zero result abandons the whole copy.
                    If clsMarsData.DataItem.CopyRow("PrinterAttr", CInt(oRsPr(0).Value), " WHERE PrinterID =" & oRsPr(0).Value, "PrinterID", "", "", 0, CInt(NewID), 0, 0, 0, nNewDestinationNo, "", 0) = Nothing Then oRsPr.Close() : oRsDestWE.Close() : GoTo RollBack
15:
                    oRsPr.MoveNext()
                Loop

                oRsPr.Close()


                oRsDestWE.MoveNext()
            Loop

            oRsDestWE.Close()
16:
            UI.BusyProgress(80, "Copying custom tasks", False)

            ' The subquery finds the old package's schedule and expects it to return a single row.
            ' Its tasks are copied against NewScheduleID.
            oRsDestWE = clsMarsData.GetData("SELECT TaskID FROM Tasks WHERE ScheduleID =(SELECT ScheduleID FROM ScheduleAttr WHERE PackID = " & nPackID & ")", ADODB.CursorTypeEnum.adOpenForwardOnly)

            Do While oRsDestWE.EOF = False
17:
                If clsMarsData.DataItem.CopyRow("Tasks", CInt(oRsDestWE(0).Value), " WHERE TaskID =" & oRsDestWE(0).Value, "TaskID", "", "", 0, CInt(NewID), 0, 0, CInt(NewScheduleID), 0, "", 0) = Nothing Then oRsDestWE.Close() : GoTo RollBack
18:
                oRsDestWE.MoveNext()
            Loop

            ' The results of this copy and the two DynamicAttr/DynamicLink copies below are not
            ' checked, so their failure never triggers a rollback.
            clsMarsData.DataItem.CopyRow("BlankReportAlert", nPackID, " WHERE PackID =" & nPackID, "BlankID", "", "", 0, CInt(NewID), 0, 0, 0, 0, "", 0)

            oRsDestWE.Close()

            clsMarsData.DataItem.CopyRow("DynamicAttr", nPackID, " WHERE PackID =" & nPackID, "DynamicID", "", "", 0, CInt(NewID), 0, 0, 0, 0, "", 0)
            clsMarsData.DataItem.CopyRow("DynamicLink", nPackID, " WHERE PackID =" & nPackID, "LinkID", "", "", 0, CInt(NewID), 0, 0, 0, 0, "", 0)

            If CopyReports = True Then
                ' Numbers the reports in the order they are read, counting only successful copies.
                Dim I As Integer = 1
19:
                UI.BusyProgress(90, "Copying packaged reports", False)

                oRsDestWE = clsMarsData.GetData("SELECT ReportID FROM ReportAttr" & SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                Dim nOldReportID As Integer

                If Not oRsDestWE Is Nothing Then

                    Do While oRsDestWE.EOF = False
                        nOldReportID = oRsDestWE(0).Value

                        nNewReportID = Me.CopyReport(nOldReportID, 0, True)

                        MarsGlobal._Delay(1)

                        ' A report whose copy returns 0 or less is skipped and does not undo the
                        ' package copy.
                        If nNewReportID > 0 Then

20:

                            '//copy report	
                            '//stamp them in the package
                            Dim oRs As ADODB.Recordset = clsMarsData.GetData("SELECT ReportTitle FROM ReportAttr WHERE ReportID =" & nNewReportID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                            ' The title is read back from the new row so it can be renumbered
                            ' below.
                            NewReportTitle = oRs(0).Value

                            oRs.Close()
                            oRs = Nothing
21:
                            ' The report is moved into the new package and its title is prefixed
                            ' with its number. For example, the second successful copy of "Sales"
                            ' becomes "2:Sales". The title goes through SQLPrepare before being
                            ' placed inside the quoted literal.
                            If clsMarsData.WriteData("UPDATE ReportAttr SET PackID = " & NewID & ",ReportTitle = '" & _
                            I & ":" & SQLPrepare(NewReportTitle) & "'  WHERE ReportID = " & nNewReportID, True, False) = False Then GoTo RollBack
22:
                            ' The old report's package-specific attributes are copied with the new
                            ' report ID and the new package ID.
                            If clsMarsData.DataItem.CopyRow("PackagedReportAttr", nOldReportID, " WHERE ReportID =" & nOldReportID, "AttrID", "", "", nNewReportID, CInt(NewID), 0, 0, 0, 0, "", 0) = Nothing Then GoTo RollBack

                            I += 1

                        End If

                        oRsDestWE.MoveNext()
                    Loop

                End If

                oRsDestWE.Close()

            End If

        Catch ex As Exception
            ' Any exception is reported and then treated like a failed step, so partially written
            ' rows are removed.
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)

            GoTo RollBack
        End Try
23:
        ' Reached only on success. The progress display is reset before the new package ID is
        ' returned as an Integer.
        UI.BusyProgress(100, "Cleaning up", False)

        UI.BusyProgress(0, "Ready", True)

        Return CInt(NewID)

' Every failed step jumps here. Rows are deleted by NewID and NewScheduleID. If the failure came
' before one of them was set, that value is still 0 in the statement. The WriteData results are
' ignored.
RollBack:
        With clsMarsData.DataItem
            clsMarsData.WriteData("DELETE FROM PackageAttr WHERE PackID = " & NewID, True, False)
            clsMarsData.WriteData("DELETE FROM ScheduleAttr WHERE PackID = " & NewID, True, False)
            If NewID > 0 Then clsMarsData.MakeCommand("DELETE FROM PrinterAttr WHERE DestinationID IN (SELECT DestinationID FROM DestinationAttr WHERE PackID = ?)", NewID).Execute(Nothing)
            clsMarsData.WriteData("DELETE FROM DestinationAttr WHERE PackID = " & NewID, True, False)
            clsMarsData.WriteData("DELETE FROM ReportAttr WHERE PackID = " & NewID, True, False)
            clsMarsData.WriteData("DELETE FROM PackagedReportAttr WHERE PackID = " & NewID, True, False)
            clsMarsData.WriteData("DELETE FROM Tasks WHERE ScheduleID = " & NewScheduleID, True, False)
            If NewID > 0 Then
                clsMarsData.MakeCommand("DELETE FROM BlankReportAlert WHERE PackID = ?", NewID).Execute(Nothing)
                clsMarsData.MakeCommand("DELETE FROM DynamicAttr WHERE PackID = ?", NewID).Execute(Nothing)
                clsMarsData.MakeCommand("DELETE FROM DynamicLink WHERE PackID = ?", NewID).Execute(Nothing)
            End If
        End With

        UI.BusyProgress(0, "Ready", True)

        ' A return of 0 means failure, the same value the caller gets on cancel.
        Return 0
    End Function

    ''' <summary>
    ''' Re-caches a report from its source file, where a non-empty sPath overrides the stored
    ''' DatabasePath. It stores the new cache path and refresh time, and sometimes the selection
    ''' formula, deletes the old cache and logs an audit entry. It returns True only when the UPDATE
    ''' succeeds. A missing row or a failed write falls through to the default False. Exceptions set
    ''' the global error fields instead of showing a message.
    ''' </summary>
    Public Function RefreshReport(ByVal nReportID As Integer, Optional ByVal sPath As String = "") As Boolean
        Dim SQL As String = "SELECT ReportTitle,DatabasePath,CachePath,PackID,Dynamic,Bursting FROM ReportAttr WHERE ReportID = " & nReportID
        Dim oRs As ADODB.Recordset

        Dim UI As New clsMarsUI

        ' The query runs outside the Try, so an error here propagates to the caller instead of
        ' returning False.
        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            If oRs.EOF = False Then
                Dim oCache As String
                Dim dynamic As Boolean
                Dim ReportTitle As String
                Dim bursting As Boolean
                Dim selformula As String
                Dim PackID As Integer
                Dim sDbPath As String

                ReportTitle = ""
                PackID = 0
                If sPath.Length = 0 Then
                    sDbPath = oRs("databasepath").Value
                Else
                    sDbPath = sPath
                End If


                ReportTitle = oRs("reporttitle").Value

                ' A NULL PackID becomes 0, which later selects the non-package audit types.
                PackID = IsNull(oRs("packid").Value, 0)

                ' A NULL or unconvertible flag throws in Convert.ToBoolean and is treated as
                ' False.
                Try
                    dynamic = Convert.ToBoolean(oRs("dynamic").Value)
                Catch
                    dynamic = False
                End Try

                Try
                    bursting = Convert.ToBoolean(oRs("bursting").Value)
                Catch
                    bursting = False
                End Try

                ' A missing source file aborts the refresh. The message ends up in gErrorDesc and
                ' the function returns False.
                If IO.File.Exists(sDbPath) = False Then
                    Throw New Exception("The original report for '" & oRs("ReportTitle").Value & "' (" & sDbPath & ") could not be located. Your schedule has not been refreshed")
                End If

                ' The old cache path is saved before the new cache is made, so the old file can be
                ' removed once the database points at the new one.
                oCache = oRs("cachepath").Value

                '/// ----- Backup the report in a cache location ---- ///
                Dim sPath1 As String = CacheReport(sDbPath)

                '/// ----- Create a cache table for the new records ---- ///

                Dim MachineDatabaseType As Boolean
                ' A registry setting of IgnoreSel that is true skips opening the report. The
                ' stored SelectionFormula is then left as it was. The default 0 opens it.
                MachineDatabaseType = CBool(UI.ReadRegistry("IgnoreSel", 0, False, ""))

                If MachineDatabaseType = False Then
                    Dim oRpt As CRAXDRT.Report

                    ' The report is opened only to read its current record selection formula for
                    ' storage.
                    oRpt = oApp.OpenReport(sDbPath)
                    selformula = oRpt.RecordSelectionFormula

                    oRpt = Nothing

                    ' A Nothing formula becomes empty so that SQLPrepare always receives a string.
                    If selformula Is Nothing Then selformula = String.Empty
                    SQL = "UPDATE ReportAttr SET CachePath = '" & _
                    SQLPrepare(sPath1) & "', LastRefreshed = '" & ConDateTime(Date.Now) & "',SelectionFormula = '" & SQLPrepare(selformula) & "' WHERE ReportID = " & nReportID
                Else
                    SQL = "UPDATE ReportAttr SET CachePath = '" & _
                    SQLPrepare(sPath1) & "', LastRefreshed = '" & ConDateTime(Date.Now) & "' WHERE ReportID = " & nReportID
                End If
                ' The old cache file is deleted only after the new path has been saved. Any delete
                ' error is ignored.
                If clsMarsData.WriteData(SQL, True, False) = True Then

                    Try
                        IO.File.Delete(oCache)
                    Catch
                    End Try


                    ' Audit type precedence is package, then dynamic, then bursting, then single.
                    ' For example, PackID 0 with both dynamic and bursting true logs DYNAMIC.
                    If PackID > 0 Then
                        clsMarsAudit._LogAudit(ReportTitle, clsMarsAudit.ScheduleType.PACKED, clsMarsAudit.AuditAction.REFRESH)
                    ElseIf dynamic = True Then
                        clsMarsAudit._LogAudit(ReportTitle, clsMarsAudit.ScheduleType.DYNAMIC, clsMarsAudit.AuditAction.REFRESH)
                    ElseIf bursting = True Then
                        clsMarsAudit._LogAudit(ReportTitle, clsMarsAudit.ScheduleType.BURST, clsMarsAudit.AuditAction.REFRESH)
                    Else
                        clsMarsAudit._LogAudit(ReportTitle, clsMarsAudit.ScheduleType.SINGLES, clsMarsAudit.AuditAction.REFRESH)
                    End If

                    Return True
                End If
            End If
        Catch ex As Exception
            ' Errors are reported only through these global fields, so callers must read them when
            ' False comes back.
            gErrorDesc = ex.Message
            gErrorNumber = Err.Number
            gErrorSource = System.Reflection.MethodBase.GetCurrentMethod.Name
            gErrorLine = _GetLineNumber(ex.StackTrace)

            Return False
        Finally
            If oRs IsNot Nothing Then oRs.Close()
        End Try
    End Function

End Class
