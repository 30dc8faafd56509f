Imports ADODB
Imports System.IO

Partial Public Class clsMarsReport

#Region "Functions"

    ''' <summary>
    ''' Returns the delivery result of the last processed burst row, or False on cancellation,
    ''' export error, encryption failure or exception. It returns True early if an export
    ''' reports "{skip}". ShowFinish is never read here. PrintDate is applied only when
    ''' Date.Parse accepts it.
    ''' </summary>
    Function RunBurstingSchedule(ByVal nReportID As Integer, Optional ByVal ShowFinish As Boolean = False, Optional ByVal PrintDate As String = "") As Boolean
        Dim sBody As String
        Dim bDeferred As Boolean
        Dim ep As Boolean
        Dim RDCreport As My.Crystal11.CRAXDRT.Report
        Dim SQLString As String
        Dim sIndexPath As String
        Dim sPath As String
        Dim oNetwork As clsNetworking
        Dim sDun As String
        Dim nBurst As Double
        Dim bSplit As Boolean
        Dim nDestination As Integer
        Dim oRs As ADODB.Recordset
        Dim oTask As New clsMarsTask
        Dim oSchedules As New clsMarsScheduler
        ' One schedule ID serves all three task stages in this method: BEFORE runs once,
        ' AFTERPROD runs after each row's export, and AFTERDEL runs once at the end.
        Dim nScheduleID As Integer = oSchedules.GetScheduleID(nReportID, 0, 0, 0)
        Dim oParser As New clsMarsParser
        Dim oUI As New clsMarsUI
        AutoRefreshSchedule(nReportID)
        ' An empty registry value means the report opens from its stored cache path. Any other
        ' value makes the path be rebuilt under m_CacheFolder further down.
        Dim sActiveCon As String = oUI.ReadRegistry("SystemEnvironment", "")

        ' HTMLPath is shared state that ProcessReport fills when an export produces HTML
        ' files. It is cleared here and at the end so that a folder left by a previous run
        ' does not change how files are delivered.
        HTMLPath = ""

        'set the dyn schedule to false to begin
        m_DynamicSchedule = False

        Try
            Dim SQL As String
            Dim sCustomPath As String
            Dim UseSavedData As Boolean
            Dim reportUserID As String
            Dim reportPassword As String
            Dim reportServer As String
            Dim reportDatabase As String
            Dim reportDatabaseType As String
            Dim OldFormula As String

            oTask.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.BEFORE)

            ' The same cancel check repeats before each costly stage, so a user cancel stops
            ' the run between steps rather than in the middle of one.
            If frmMain.m_UserCancel = True Then
                CancelExecution("RunBurstingSchedule")
                Return False
            End If

            oUI.BusyProgress(25, "Collecting data...")

            'get the main Burst attributes
            SQL = "SELECT * FROM ReportAttr r INNER JOIN BurstAttr b ON r.ReportID = b.ReportID " & _
            "WHERE r.ReportID = " & nReportID

            ' nReportID is an Integer, so concatenating it into the query cannot inject text.
            oRs = clsMarsData.GetData(SQL)

            If oRs Is Nothing = True Then
                ' Err.Raise throws straight into the Catch block below. At this point
                ' sIndexPath is still unset, so the recorded error message carries no report
                ' name.
                Err.Raise(-102, , "Failed to obtain valid recordset (ReportAttr)")
            End If

            If oRs.EOF = True Then
                Err.Raise(-103, , "The recordset did not return any records (ReportAttr)")
            End If

            If oRs.EOF = False Then
                sIndexPath = oRs("ReportName").Value
                ' The parsed record selection formula is handed to every ProcessReport call,
                ' including the embedded-body exports in the email branch.
                SQLString = oParser.ParseString(IsNull(oRs("selectionformula").Value, ""))

                ' gScheduleName is the default output file name and is always cleared in the
                ' Finally block, whatever way the method exits.
                MarsGlobal.gScheduleName = oRs("reporttitle").Value

                sCustomPath = IsNull(CStr(oRs("cachepath").Value), "")

                If frmMain.m_UserCancel = True Then
                    CancelExecution("RunBurstingSchedule")
                    Return False
                End If

                If sActiveCon = "" Then
                    RDCreport = MarsGlobal.oApp.OpenReport(sCustomPath)
                Else
                    ' Only the part returned by ExtractFileName is kept and appended to
                    ' m_CacheFolder, so the report must already exist in that cache folder
                    ' under the same file name.
                    sCustomPath = m_CacheFolder & ExtractFileName(sCustomPath)
                    RDCreport = MarsGlobal.oApp.OpenReport(sCustomPath)
                End If

                MarsGlobal.greportItem = RDCreport

                Try
                    ' The column may be missing or null. Any read or conversion error falls
                    ' back to live data.
                    UseSavedData = oRs("UseSavedData").Value
                Catch ex As Exception
                    UseSavedData = False
                End Try

                ' UseLogin is accepted as either "-1" or "1", since True may be stored either
                ' way. Per-report credentials are applied only when live data is used; table
                ' logins below are always applied.
                If (IsNull(oRs("UseLogin").Value, "") = "-1" Or _
                IsNull(oRs("UseLogin").Value, "") = "1") And _
                UseSavedData = False Then
                    reportUserID = IsNull(oRs("RptUserID").Value, "")
                    reportPassword = _DecryptDBValue(IsNull(oRs("RptPassword").Value, ""))
                    reportServer = IsNull(oRs("RptServer").Value, "")
                    reportDatabase = IsNull(oRs("RptDatabase").Value, "")
                    reportDatabaseType = IsNull(oRs("rptdatabasetype").Value, "")

                    SetReportLogin(RDCreport, reportUserID, reportPassword, reportServer, reportDatabase, reportDatabaseType)
                End If

                SetTableLogin(RDCreport, nReportID)

                ' Both prompts are switched off so that an unattended run cannot block waiting
                ' on a dialog.
                RDCreport.DisplayProgressDialog = False
                RDCreport.EnableParameterPrompting = False

                Try
                    ' When PrintDate does not parse, the exception is swallowed and the report
                    ' keeps its own print date.
                    Dim dDate As Date = Date.Parse(PrintDate)
                    RDCreport.PrintDate = dDate
                Catch
                End Try
            End If

            If frmMain.m_UserCancel = True Then
                CancelExecution("RunBurstingSchedule")
                Return False
            End If

            ' The first recordset is closed before oRs is reused for the destination query.
            oRs.Close()

            'get our recordset going...
            SQL = "SELECT * FROM BurstAttr INNER JOIN DestinationAttr " & _
            "ON BurstAttr.DestinationID = DestinationAttr.DestinationID " & _
            "WHERE BurstAttr.ReportID =" & nReportID

            ' Each row of this join is one group value paired with one destination. The loop
            ' below exports and delivers once per row.
            oRs = clsMarsData.GetData(SQL)

            ' The report's original group formula is saved so that every row starts from it
            ' again, instead of stacking conditions from earlier rows.
            OldFormula = RDCreport.GroupSelectionFormula

            While oRs.EOF = False
                If frmMain.m_UserCancel = True Then
                    CancelExecution("RunBurstingSchedule")
                    Return False
                End If

                ' The destination ID is read by column position 2 of the joined SELECT *, so a
                ' change to the BurstAttr column order changes which value lands here.
                nDestination = oRs(2).Value

                Dim expFile As String = oParser.ParseString( _
                    IsNull(oRs("customext").Value, ""))

                Dim groupValue As Object = oRs("groupvalue").Value
                Dim groupColumn As String = oRs("groupcolumn").Value
                Dim GroupFormula As String

                ' The value is a day offset for the file date stamp. For example, -1 stamps
                ' the previous day's date and 0 stamps today's.
                nBurst = IsNull(oRs("adjuststamp").Value, 0)

                MarsGlobal.gGroupValue = groupValue
                RDCreport.GroupSelectionFormula = OldFormula

                Try
                    ' Integer.Parse serves only as a test. Integer values are written
                    ' unquoted; anything else, including "4.5", is quoted after SQLPrepare.
                    ' Column Customer.ID with value 42 gives {Customer.ID} = 42, while "Smith"
                    ' gives {Customer.ID} = 'Smith'.
                    Integer.Parse(groupValue)
                    GroupFormula = "{" & groupColumn & "} = " & groupValue
                Catch ex As Exception
                    GroupFormula = "{" & groupColumn & "} = '" & SQLPrepare(groupValue) & "'"
                End Try

                ' An existing formula is combined with AND. For example, "{Orders.Total} >
                ' 100" becomes "{Orders.Total} > 100 AND {Customer.ID} = 42".
                If RDCreport.GroupSelectionFormula.Length > 0 Then
                    Dim xFormula As String = RDCreport.GroupSelectionFormula
                    xFormula = xFormula & " AND " & GroupFormula
                    RDCreport.GroupSelectionFormula = xFormula
                Else
                    RDCreport.GroupSelectionFormula = GroupFormula
                End If

                Dim outputFormat As String = oRs("outputformat").Value

                If outputFormat = "Fax Format" Then outputFormat = "TIFF Fax (*.tif)"

                Dim sName As String

                If IsNull(oRs("CustomName").Value, "") <> "" Then
                    sName = oParser.ParseString(oRs("CustomName").Value)
                    ' Characters that Windows does not allow in file names are removed, so a
                    ' title like "Sales: Q1/Q2" becomes "Sales Q1Q2".
                    sName = sName.Replace(":", "").Replace("\", "").Replace("/", "").Replace("|", "").Replace("?", "").Replace(Chr(34), "").Replace("<", "").Replace(">", "").Replace("*", "")
                Else
                    sName = MarsGlobal.gScheduleName
                    sName = sName.Replace(":", "").Replace("\", "").Replace("/", "").Replace("|", "").Replace("?", "").Replace(Chr(34), "").Replace("<", "").Replace(">", "").Replace("*", "")
                End If

                Dim sDate As String

                'append the date time if need be
                If Convert.ToBoolean(oRs("AppendDateTime").Value) = True Then
                    sDate = IsNull(oRs("DateTimeFormat").Value, "")
                    ' The stored format string is applied to the current time shifted by
                    ' nBurst days. The result is passed to ProcessReport as the date part of
                    ' the file name.
                    sDate = Now.AddDays(nBurst).ToString(sDate)
                Else
                    sDate = ""
                End If

                bSplit = Convert.ToBoolean(oRs("htmlsplit").Value)

                oUI.BusyProgress(50, "Exporting report...")

                ' Printer destinations always export as a Crystal report file, whatever format
                ' is configured, because PrintServer receives that file.
                If oRs("destinationtype").Value = "Printer" Then
                    outputFormat = "Crystal Reports (*.rpt)"
                End If

                ' "Single" is the delivery type passed on to ZipFiles and the mail senders for
                ' every row.
                Dim sType As String = "Single"

                If frmMain.m_UserCancel = True Then
                    CancelExecution("RunBurstingSchedule")
                    Return False
                End If

                ' ProcessReport exports the report filtered to the current group. It returns
                ' either the output file path or one of the marker strings checked below.
                HTMLPath = ""
                Dim sFilename As String = ProcessReport(outputFormat, RDCreport, sDate, nReportID, _
                m_OutputFolder & sName, sName, "", nDestination, _
                expFile, SQLString, False, False, False, 0, 0)

                ' An export error stops the whole run. The remaining rows are not delivered
                ' and AFTERDEL tasks do not run.
                If sFilename.ToLower = "{error}" Then Return False

                ' A skip marker ends the run at once with True, leaving any later rows
                ' unprocessed.
                If sFilename.ToLower = "{skip}" Then Return True

                If HTMLPath.Length > 0 Then
                    ' HTMLPath is reduced to its directory, so later branches can enumerate
                    ' every file that the HTML export wrote.
                    HTMLPath = GetDirectory(HTMLPath)
                End If

                MarsGlobal.gExportedFileName = ExtractFileName(sFilename)

                Dim extras As String = oParser.ParseString(IsNull(oRs("extras").Value, ""))

                Dim oPGP As clsMarsPGP = New clsMarsPGP
                ' Element 0 of the result is the success flag. Element 1 is appended to the
                ' path, so sFilename then names whatever EncryptFile produced for this
                ' destination.
                Dim errResponse As Object() = oPGP.EncryptFile(sFilename, nDestination)

                If errResponse(0) = False Then
                    Return False
                End If

                sFilename = sFilename & errResponse(1)

                If frmMain.m_UserCancel = True Then
                    CancelExecution("RunBurstingSchedule")
                    Return False
                End If

                ' AFTERPROD tasks run after every row's export and encryption, before zipping
                ' and delivery.
                oTask.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.AFTERPROD)

                '**********start post PROCESSING
                Try
                    ' If anything in zipping throws, the exception is passed on and the run
                    ' fails.
                    If oRs("compress").Value = 1 Then
                        oUI.BusyProgress(60, "Zipping report...")

                        Dim bEncrypt As Boolean
                        Dim Password As String = ""

                        Try
                            ' When the zip-encryption columns cannot be read, the archive is
                            ' built without encryption.
                            bEncrypt = oRs("encryptzip").Value
                            Password = IsNull(oRs("encryptzipcode").Value, "")
                        Catch
                            bEncrypt = False
                        End Try

                        sFilename = ZipFiles(sType, m_OutputFolder, sFilename, bEncrypt, Password)

                        ' HTMLPath is cleared after zipping so the delivery branches send the
                        ' single archive instead of the HTML folder's files.
                        HTMLPath = ""
                    End If
                Catch
                    Throw
                End Try

                If frmMain.m_UserCancel = True Then
                    CancelExecution("RunBurstingSchedule")
                    Return False
                End If

                Dim nDefer As Integer

                Try
                    nDefer = oRs("deferdelivery").Value
                Catch ex As Exception
                    nDefer = 0
                End Try

                ' Deferral applies only when not running in the editor. A deferred row skips
                ' delivery here, and bDeferred then stops AFTERDEL tasks for the whole run.
                If nDefer = 1 And MarsGlobal.RunEditor = False Then
                    Dim nDeferBy As Double = oRs("deferby").Value

                    ' ep is overwritten on every row, so both the return value and the
                    ' AFTERDEL check reflect the last row processed.
                    ep = _DeferDelivery(oRs("destinationid").Value, sFilename, nDeferBy, sName)
                    bDeferred = True
                Else
                    If frmMain.m_UserCancel = True Then
                        CancelExecution("RunBurstingSchedule")
                        Return False
                    End If

                    ' The destination type is matched in lower case. An unrecognised type
                    ' delivers nothing and leaves ep as the previous row set it.
                    Select Case oRs("DestinationType").Value.Tolower
                        Case "printer"
                            oUI.BusyProgress(75, "Printing reports...")

                            Dim sFiles(0) As String
                            sFiles(0) = sFilename

                            ep = PrintServer(sFiles, nDestination)
                        Case "email"
                            ' Addresses are resolved first and then run through the parser, so
                            ' either step can expand the stored value.
                            Dim sSendTo As String = clsMarsMessaging.ResolveEmailAddress(oRs("sendto").Value)
                            Dim sCc As String = clsMarsMessaging.ResolveEmailAddress(oRs("cc").Value)
                            Dim sBcc As String = clsMarsMessaging.ResolveEmailAddress(oRs("bcc").Value)

                            sSendTo = oParser.ParseString(sSendTo)
                            sCc = oParser.ParseString(sCc)
                            sBcc = oParser.ParseString(sBcc)

                            Dim sSubject As String = oParser.ParseString(oRs("subject").Value)
                            Dim sMailFormat As String = oRs("mailformat").Value
                            ' A null SMTP server becomes "Default", which is passed on to
                            ' SendSMTP.
                            Dim sSMTPServer As String = IsNull(oRs("smtpserver").Value, "Default")
                            Dim sMsg As String = oParser.ParseString(oRs("message").Value)
                            Dim bEmbed As Boolean
                            Dim bIncludeAttach As Boolean

                            oUI.BusyProgress(75, "Emailing report...")

                            Try
                                bEmbed = Convert.ToBoolean(oRs("embed").Value)
                            Catch ex As Exception
                                bEmbed = False
                            End Try

                            Try
                                ' IncludeAttach is located by name through GetColumnIndex. If
                                ' the column cannot be read, attachments are included.
                                bIncludeAttach = Convert.ToBoolean(oRs(clsMarsData.GetColumnIndex("IncludeAttach", oRs)).Value)
                            Catch ex As Exception
                                bIncludeAttach = True
                            End Try

                            Dim sAttachHtml As String = HTMLPath

                            Try
                                If bEmbed = True Then
                                    ' MAPI and GroupWise always get a plain-text body, because
                                    ' the HTML branches below are skipped for them.
                                    If MarsGlobal.MailType = MarsGlobal.gMailType.MAPI Or MarsGlobal.MailType = MarsGlobal.gMailType.GROUPWISE Then
                                        sMailFormat = "TEXT"
                                    End If

                                    If sMailFormat = "HTML" Then
                                        ' The body export goes to a fresh name from
                                        ' CreateDataID so it cannot overwrite the attachment.
                                        ' For HTML formats the body is the folder that
                                        ' ProcessReport leaves in HTMLPath, while the text
                                        ' export returns its own file path.
                                        ProcessReport("HTML (*.htm)", RDCreport, "", nReportID, m_OutputFolder & clsMarsData.CreateDataID("", ""), "", "", 0, "", SQLString, False, False, False, 0, 0)
                                        sBody = HTMLPath
                                    ElseIf sMailFormat = "HTML (Basic)" Then
                                        ProcessReport("HTML32 (*.htm)", RDCreport, "", nReportID, m_OutputFolder & clsMarsData.CreateDataID("", ""), "", "", 0, "", SQLString, False, False, False, 0, 0)
                                        sBody = HTMLPath
                                    Else
                                        sBody = ProcessReport("Text (*.txt)", RDCreport, "", nReportID, m_OutputFolder & clsMarsData.CreateDataID("", ""), "", "", 0, "", SQLString, False, False, False, 0, 0)
                                    End If
                                End If
                            Catch
                            End Try

                            ' sAttachHtml holds the main export's HTML folder, if any, taken
                            ' before the embedded body export. The attachment then becomes a
                            ' semicolon-separated list of every file in that folder.
                            If sAttachHtml.Length > 0 Then
                                sFilename = String.Empty

                                For Each sHtmlFile As String In Directory.GetFiles(sAttachHtml)
                                    sFilename = sFilename & sHtmlFile & ";"
                                Next
                            End If

                            If MarsGlobal.MailType = MarsGlobal.gMailType.MAPI Then
                                ep = clsMarsMessaging.SendMAPI(sSendTo, sSubject, sMsg, sType, sFilename, 1, extras, sCc, sBcc, bEmbed, "", sName, True, sBody, False, 0)
                            ElseIf MarsGlobal.MailType = MarsGlobal.gMailType.SMTP Or MarsGlobal.MailType = MarsGlobal.gMailType.CRDMAIL Then
                                ep = clsMarsMessaging.SendSMTP(sSendTo, sSubject, sMsg, sType, sFilename, 1, extras, sCc, sBcc, sName, bEmbed, "", True, bIncludeAttach, sMailFormat, sSMTPServer, sBody, "", "", Nothing)
                            ElseIf MarsGlobal.MailType = MarsGlobal.gMailType.GROUPWISE Then
                                ep = clsMarsMessaging.SendGROUPWISE(sSendTo, sCc, sBcc, sSubject, sMsg, sFilename, sType, extras, bIncludeAttach, bEmbed, sBody, True, 1, sName, sMailFormat)
                            Else
                                ' This exception is caught below and recorded as the schedule
                                ' error, ending the run.
                                Throw New Exception("No messaging configuration found. Please set up your messaging options in 'Options'")
                            End If
                        Case "disk"
                            Dim UseDun As Boolean
                            Dim sFile As String
                            Dim sOutput As String
                            Dim oComp As clsSystemTools

                            Try
                                ' Dial-up settings default to no connection when the columns
                                ' cannot be read.
                                UseDun = Convert.ToBoolean(oRs("usedun").Value)
                                sDun = IsNull(oRs("dunname").Value, "")
                            Catch ex As Exception
                                UseDun = False
                            End Try

                            If UseDun = True Then
                                oNetwork = New clsNetworking

                                If oNetwork._DialConnection(sDun, "Bursting Schedule Error: " & sIndexPath & ": ") = False Then
                                    ' A failed dial stops the run, and the error string is
                                    ' recorded through the Catch block.
                                    Throw New Exception(_CreateErrorString())
                                End If
                            End If

                            oUI.BusyProgress(75, "Copying reports...")

                            sFile = ExtractFileName(sFilename)

                            ' outputpath holds several folders separated by "|". For example,
                            ' "\\srv\out|D:\copy" delivers the same file to both folders.
                            sOutput = oRs("outputpath").Value

                            Try
                            For Each sItem As String In sOutput.Split("|"c)
                                If sItem.Length > 0 Then
                                    sPath = oParser.ParseString(sItem)

                                    ' A trailing backslash is added so that the file name can
                                    ' be appended directly.
                                    If sPath.EndsWith("\") = False And sPath.Length > 0 Then
                                        sPath &= "\"
                                    End If

                                    sPath = _CreateUNC(sPath)

                                    ep = oParser.ParseDirectory(sPath)

                                    If HTMLPath.Length = 0 Then
                                        Try
                                            ' Existing files are overwritten. Other failures end
                                            ' the run. When the copy fails with Err.Number 57,
                                            ' every process named excel is killed and the copy
                                            ' is tried once more.
                                            File.Copy(sFilename, sPath & sFile, True)
                                        Catch ex As Exception
                                            If Err.Number = 57 Then
                                                For Each oProc As Process In Process.GetProcessesByName("excel")
                                                    oProc.Kill()
                                                Next

                                                File.Copy(sFilename, sPath & sFile, True)
                                            Else
                                                Throw
                                            End If
                                        End Try
                                    Else
                                        ' For HTML output, every file in the export folder is
                                        ' copied, so pages and their companion files stay
                                        ' together.
                                        For Each sHtmlFile As String In Directory.GetFiles(HTMLPath)
                                            sFile = ExtractFileName(sHtmlFile)
                                            File.Copy(sHtmlFile, sPath & sFile, True)
                                        Next
                                    End If
                                End If

                                oComp = New clsSystemTools
                                ' Housekeeping is called for each entry in the folder list,
                                ' using the destination ID, the current sPath and the base
                                ' file name.
                                oComp._HouseKeeping(nDestination, sPath, sName)
                            Next
                            Finally
                            Try
                                If UseDun = True Then
                                    ' Errors while disconnecting are ignored, so a dial-up
                                    ' problem at this stage does not fail a delivery that has
                                    ' already been copied.
                                    oNetwork._Disconnect()
                                End If
                            Catch
                            End Try
                            End Try
                        Case "ftp"
                            Dim oFtpTask As New clsMarsTask
                            Dim sUpload As String = ""
                            Dim nCount As Integer = 0
                            ' Servers, users, passwords, paths and types are parallel
                            ' "|"-separated lists, matched by position.
                            Dim sServers As String = oParser.ParseString(IsNull(oRs("ftpserver").Value, ""))
                            Dim sUsers As String = oParser.ParseString(oRs("ftpusername").Value)
                            Dim sPasswords As String = oParser.ParseString(oRs("ftppassword").Value)
                            Dim sPaths As String = oParser.ParseString(oRs("ftppath").Value)
                            Dim sTypes As String = IsNull(oRs("ftptype").Value, "FTP")

                            oUI.BusyProgress(75, "Uploading report...")

                            ' For "a|b|c", GetUpperBound returns 2 and nCount becomes 1, so
                            ' the loop uses indexes 0 and 1. A single server gives 0, so index
                            ' 0 is used.
                            nCount = sServers.Split("|"c).GetUpperBound(0)

                            If nCount > 0 Then
                                nCount = nCount - 1
                            Else
                                nCount = 0
                            End If

                            For nIndex As Integer = 0 To nCount
                                Dim sServer As String = sServers.Split("|"c)(nIndex)
                                Dim sUser As String = sUsers.Split("|"c)(nIndex)
                                ' Each stored password entry is decrypted separately before
                                ' use.
                                Dim sPassword As String = _DecryptDBValue(sPasswords.Split("|"c)(nIndex))
                                Dim sFtpPath As String = sPaths.Split("|"c)(nIndex)
                                Dim sFtpType As String = sTypes.Split("|"c)(nIndex)

                                If HTMLPath.Length = 0 Then
                                    ' Port 21 is always used, whatever the FTP type.
                                    If oFtpTask.FTPUpload(sServer, 21, sUser, sPassword, sFtpPath, sFilename, sFtpType) = False Then Throw New Exception(_CreateErrorString())
                                Else
                                    sUpload = ""
                                    For Each sHtmlFile As String In Directory.GetFiles(HTMLPath)
                                        ' For HTML output, the folder's files are joined with
                                        ' "|" into one argument for a single FTPUpload call.
                                        sUpload = sUpload & sHtmlFile & "|"
                                    Next

                                    If oFtpTask.FTPUpload(sServer, 21, sUser, sPassword, sFtpPath, sUpload, sFtpType) = False Then Throw New Exception(_CreateErrorString())
                                End If
                            Next

                            ' A failed upload raises the error, so the FTP branch reports
                            ' success once every upload is done.
                            ep = True
                        Case "fax"
                            ' Unlike the email branch, the fax fields are passed as stored,
                            ' with no address resolution or parsing.
                            ep = clsMarsMessaging.SendFax(oRs("sendto").Value, oRs("subject").Value, "Single", _
                            oRs("cc").Value, oRs("bcc").Value, oRs("message").Value, sFilename)
                        Case "sms"
                            ep = clsMarsMessaging.SendSMS(oRs("sendto").Value, oRs("message").Value, sFilename)
                    End Select
                End If

                oRs.MoveNext()
            End While

            oRs.Close()

            ' AFTERDEL tasks run once after all rows, and only when the last delivery
            ' succeeded and no row was deferred.
            If ep = True And bDeferred = False Then
                oTask.TaskPreProcessor(nScheduleID, clsMarsTask.enRunTime.AFTERDEL)
            End If

            oRs = Nothing

            oUI.BusyProgress(95, "Cleaning up...")

            oUI.BusyProgress(0, "Ready", True)

            RDCreport = Nothing
            HTMLPath = ""

            Return ep
        Catch ex As Exception
            ' The error is recorded in shared globals for the scheduler to read. sIndexPath is
            ' empty when the failure happened before the report name was read.
            Dim sError As String = "Bursting Schedule Error: " & sIndexPath & vbCrLf & ex.Message

            MarsGlobal.gErrorDesc = sError
            MarsGlobal.gErrorNumber = Err.Number
            MarsGlobal.gErrorSource = Reflection.MethodBase.GetCurrentMethod.Name
            MarsGlobal.gErrorLine = _GetLineNumber(ex.StackTrace)

            ' This suggestion is added only for the "invalid tlv record" message. The check is
            ' case-insensitive.
            If ex.Message.ToLower.IndexOf("invalid tlv record") > -1 Then
                MarsGlobal.gErrorSuggest = "The error is caused by one of the following: " & vbCrLf & _
                "1. The report definition is corrupt in the rpt file" & vbCrLf & _
                "2. The report was written with a Crystal version below version 8.5" & vbCrLf & _
                "3. You are trying to open a report created in a version above 8.5 using Crystal 8.5 runtimes"
            End If

            ' The progress display is reset on failure as well, so the UI does not stay busy.
            oUI.BusyProgress(0, "Ready", True)

            Return False
        Finally
            ' This runs on every exit, including the early returns for cancellation and skip,
            ' so the schedule name never leaks into the next run.
            MarsGlobal.gScheduleName = String.Empty
            If oRs IsNot Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
        End Try
    End Function

#End Region
End Class
