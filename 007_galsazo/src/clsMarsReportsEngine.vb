Imports galsazo.My.Crystal11

Partial Public Class clsMarsReport

    ''' <summary>
    ''' Runs report nReportID once and delivers it through destination nDestinationID. It returns
    ''' True on success or when the export reports "{skip}". It returns False when the export
    ''' reports "{error}", when encryption or dial-up fails, when the destination row is missing, or
    ''' on any exception; exception details go into the global error fields.
    ''' </summary>
    Public Function RunSinglewithDefault(ByVal nReportID As Integer, _
    ByVal nDestinationID As Integer) As Boolean

        ' One task runner serves the BEFORE, AFTERPROD and AFTERDEL hooks for this schedule, so
        ' all three use the same ScheduleID.
        Dim oTask As clsMarsTask = New clsMarsTask

        Dim oSchedule As New clsMarsScheduler
        ' The schedule is looked up by report ID alone, with zeros passed for the remaining three
        ' arguments.
        Dim ScheduleID As Integer = oSchedule.GetScheduleID(nReportID, 0, 0, 0)
        Dim oParse As New clsMarsParser

        Dim HTML_recipient As String = ""
        Dim oUI As New clsMarsUI

        Try

            Dim rsTemp As ADODB.Recordset
            Dim sSQL As String
            Dim sReportNAme As String
            Dim oRpt As CRAXDRT.Report
            Dim sFormula As String
            Dim sCachedPath As String
            Dim bUsesavedData As Boolean
            Dim datapoint As Double
            Dim exportReport As String
            Dim sOutput As String
            Dim oRas As clsNetworking
            Dim sDun As String
            Dim bUseDUN As Boolean
            Dim sSplit As Boolean
            Dim bReturn As Boolean
            Dim sFileName As String
            Dim sCC, sBCC As String
            Dim sMessage As String
            Dim sSubject As String
            Dim SMTP As String
            Dim sSig As String
            Dim embed As Boolean
            Dim MailFormat As String
            Dim IncludeAttach As Boolean
            Dim readReceipts As Boolean
            Dim SavePath As String
            Dim Result As Boolean
            Dim dateformat As String
            Dim sPath As String
            Dim sHost As String
            Dim sUser As String
            Dim sPassword As String
            Dim sRemotePath As String
            Dim sProtocol As String
            Dim sDatabase As String
            Dim sDBLogin As String
            Dim bFlag As Boolean

            ' Tasks registered to run before the schedule execute before any report data is read.
            oTask.TaskPreProcessor(ScheduleID, clsMarsTask.enRunTime.BEFORE)

            ' Progress runs 25 when collecting data, 50 when exporting, 60 when zipping, 75 when
            ' delivering, 95 when cleaning up, and then 0 with "Ready" to close the busy display.
            oUI.BusyProgress(25, "Collecting data...", False)
            'get the report information

            sSQL = "SELECT * FROM ReportAttr  WHERE ReportID = " & nReportID

            ' nReportID is an Integer, so the concatenation can only insert digits into the query.
            rsTemp = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If rsTemp Is Nothing Then
                ' The codes -102 and -103 raised here jump straight to the outer Catch, which
                ' copies them into gErrorNumber and returns False.
                Err.Raise(-102, , "Failed to obtain valid recordset (ReportAttr)")
            ElseIf rsTemp.EOF = True Then
                Err.Raise(-103, , "The recordset did not return any records (ReportAttr)")
            Else
                sReportNAme = rsTemp("reportname").Value
                ' The selection formula goes through the parser first, so placeholders in it are
                ' replaced before the export uses it.
                sFormula = oParse.ParseString(IsNull(rsTemp("selectionformula").Value, ""), False, False)
                ' gScheduleName is global state read elsewhere during the run; the Finally block
                ' always clears it.
                gScheduleName = rsTemp("reporttitle").Value

                sCachedPath = IsNull(rsTemp("cachepath").Value, "")

                ' The report is opened from its cached copy, and greportItem shares this same
                ' object globally.
                oRpt = oApp.OpenReport(sCachedPath)
                greportItem = oRpt


                ' UseLogin is compared as text, so both "-1" (VB True) and "1" enable the saved
                ' login; null or any other value skips it.
                If IsNull(rsTemp("UseLogin").Value, "") = "-1" Or IsNull(rsTemp("UseLogin").Value, "") = "1" Then
                    sUser = IsNull(rsTemp("RptUserID").Value, "")
                    ' The stored password is decrypted only at this point, just before it is
                    ' applied to the report.
                    sPassword = _DecryptDBValue(IsNull(rsTemp("RptPassword").Value, ""))
                    sHost = IsNull(rsTemp("RptServer").Value, "")
                    sDatabase = IsNull(rsTemp("RptDatabase").Value, "")
                    Dim sType As String = IsNull(rsTemp("rptdatabasetype").Value, "")

                    SetReportLogin(oRpt, sUser, sPassword, sHost, sDatabase, sType)
                End If

                ' Table logins are always applied, after the optional report-level login.
                SetTableLogin(oRpt, nReportID)

                ' Both are turned off so an unattended run never shows a progress window or stops
                ' to prompt for parameters.
                oRpt.DisplayProgressDialog = False
                oRpt.EnableParameterPrompting = False

                ' A null or unconvertible UseSavedData value falls back to False instead of
                ' failing the run.
                Try
                    bUsesavedData = CBool(rsTemp("UseSavedData").Value)
                Catch ex As Exception
                    bUsesavedData = False
                End Try

                ' The report title is the default output name; a destination CustomName replaces
                ' it below.
                sOutput = CStr(rsTemp("reporttitle").Value)
            End If

            rsTemp.Close()

            sSQL = "SELECT * FROM DestinationAttr WHERE DestinationID =" & nDestinationID

            rsTemp = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' When no destination row is found, nothing is exported and Result stays False, so the
            ' function returns False.
            If rsTemp.EOF = False Then

                nDestinationID = rsTemp("destinationid").Value

                ' adjuststamp is a day offset added to the current time for the date stamp; for
                ' example, -1 stamps the previous day.
                datapoint = IsNull(rsTemp("adjuststamp").Value, 0)
                exportReport = rsTemp("outputformat").Value

                If Not (IsNull(rsTemp("CustomName").Value, "") = "") Then
                    sOutput = oParse.ParseString(rsTemp("CustomName").Value, False, False)
                    ' Strips the nine characters Windows forbids in file names; for example,
                    ' "Sales: Q1/Q2" becomes "Sales Q1Q2".
                    sOutput = sOutput.Replace(":", "").Replace("\", "").Replace("/", "").Replace("|", "").Replace("?", "").Replace(Chr(34), "").Replace("<", "").Replace(">", "").Replace("*", "")
                Else

                    sOutput = sOutput.Replace(":", "").Replace("\", "").Replace("/", "").Replace("|", "").Replace("?", "").Replace(Chr(34), "").Replace("<", "").Replace(">", "").Replace("*", "")
                End If

                If Convert.ToBoolean(rsTemp("AppendDateTime").Value) = True Then

                    ' The pattern is replaced by the shifted date rendered in that pattern, so
                    ' ProcessReport receives the stamp text itself. An empty pattern falls back to
                    ' .NET's general date format.
                    dateformat = IsNull(rsTemp("DateTimeFormat").Value, "")

                    With Date.Now
                        Dim finalDate As Date = .AddDays(datapoint)

                        dateformat = finalDate.ToString(dateformat)

                    End With

                Else
                    dateformat = ""
                End If

                sSplit = Convert.ToBoolean(rsTemp("htmlsplit").Value)

                oUI.BusyProgress(50, "Exporting report...", False)

                ' Printer destinations ignore the stored output format and export in native report
                ' format.
                If rsTemp("destinationtype").Value = "Printer" Then
                    exportReport = "Crystal Reports (*.rpt)"
                    bReturn = True
                End If

                Dim oDyn As New clsMarsDynamic
                Dim sendTo As String

                ' The same "Single" label goes to ZipFiles and to the mail senders.
                Dim Zip As String = "Single"

                SMTP = ""

                readReceipts = False

                ' Exports into m_OutputFolder under the cleaned name plus the date stamp. The
                ' returned string is either the output path or one of the markers checked below.
                sFileName = ProcessReport(exportReport, oRpt, dateformat, _
                nReportID, m_OutputFolder & sOutput, sOutput, "", CInt(rsTemp("destinationid").Value), _
                sDBLogin, sFormula, False, False, False, 0, 0)

                ' "{skip}" ends the run as a success before snapshot, encryption, post-production
                ' tasks or delivery. Both markers return before the after-delivery tasks run.
                Select Case sFileName.ToLower
                    Case "{error}"
                        rsTemp.Close()
                        oUI.BusyProgress(0, "Ready", True)
                        Return False
                    Case "{skip}"
                        rsTemp.Close()
                        oUI.BusyProgress(0, "Ready", True)
                        Return True
                End Select

                Dim SnapShot As New clsMarsSnapshots

                ' The snapshot is taken from the plain export, before encryption or zipping
                ' changes the file.
                SnapShot.CreateSnapshot(nReportID, sFileName, "")

                gExportedFileName = ExtractFileName(sFileName)

                sSig = oParse.ParseString(IsNull(rsTemp("extras").Value, ""), False, False)

                ' Reduced to its containing folder, so the email, disk and FTP branches can
                ' enumerate every file the HTML export produced.
                If HTMLPath.Length > 0 Then HTMLPath = GetDirectory(HTMLPath)

                Dim oPGP As New clsMarsPGP
                Dim oRes() As Object

                ' oRes(0) is the success flag and oRes(1) is a suffix appended to the path, so
                ' every later step works on the encrypted file.
                oRes = oPGP.EncryptFile(sFileName, nDestinationID)

                If oRes(0) = False Then
                    rsTemp.Close()
                    oUI.BusyProgress(0, "Ready", True)
                    Return False
                Else
                    sFileName &= oRes(1)
                End If

                ' Post-production tasks run after export and encryption but before zipping and
                ' delivery.
                oTask.TaskPreProcessor(ScheduleID, clsMarsTask.enRunTime.AFTERPROD)

                Try
                    ' Any exception from zipping is swallowed and delivery continues. Clearing
                    ' HTMLPath makes delivery send the single archive instead of the HTML folder.
                    If rsTemp("compress").Value = 1 Then
                        oUI.BusyProgress(60, "Zipping report...", False)

                        sFileName = ZipFiles(Zip, m_OutputFolder, sFileName, False, "")
                        HTMLPath = ""
                    End If
                Catch : End Try

                ' The destination type is matched case-insensitively; a type matching no branch
                ' leaves Result False.
                Select Case CType(rsTemp("DestinationType").Value, String).ToLower
                    Case "printer"
                        oUI.BusyProgress(75, "Printing reports...", False)
                        Dim print As String() = {sFileName}

                        Result = PrintServer(print, nDestinationID)
                    Case "email"
                        ' Each address list is resolved first and then parsed for placeholders.
                        sendTo = clsMarsMessaging.ResolveEmailAddress(CType(rsTemp("sendto").Value, String))
                        sCC = clsMarsMessaging.ResolveEmailAddress(CType(rsTemp("cc").Value, String))
                        sBCC = clsMarsMessaging.ResolveEmailAddress(CType(rsTemp("bcc").Value, String))

                        sendTo = oParse.ParseString(sendTo, False, False)
                        sCC = oParse.ParseString(sCC, False, False)
                        sBCC = oParse.ParseString(sBCC, False, False)

                        MailFormat = CType(rsTemp("mailformat").Value, String)
                        ' A null SMTP server is passed as "Default".
                        SMTP = IsNull(rsTemp("smtpserver").Value, "Default")
                        sMessage = oParse.ParseString(CType(rsTemp("message").Value, String), False, False)
                        sSubject = oParse.ParseString(CType(rsTemp("subject").Value, String), False, False)

                        Try
                            ' Conversion failures make read receipts and embedding default to off,
                            ' while IncludeAttach defaults to on.
                            readReceipts = Convert.ToBoolean(rsTemp("readreceipts").Value)
                        Catch ex As Exception
                            readReceipts = 0
                        End Try

                        oUI.BusyProgress(75, "Emailing report...", False)

                        Try
                            embed = Convert.ToBoolean(rsTemp("embed").Value)
                        Catch ex As Exception
                            embed = 0
                        End Try

                        Try
                            IncludeAttach = Convert.ToBoolean(rsTemp(clsMarsData.GetColumnIndex("IncludeAttach", rsTemp)).Value)
                        Catch ex As Exception
                            IncludeAttach = 1
                        End Try

                        Dim sKeepHTMLPath As String = HTMLPath

                        Try
                            If embed = True Then
                                ' MAPI and GroupWise always get a text body when embedding,
                                ' whatever the stored format.
                                If MailType = gMailType.MAPI Or MailType = gMailType.GROUPWISE Then
                                    MailFormat = "TEXT"
                                End If

                                If MailFormat = "HTML" Then
                                    ' The HTML body comes from a second export to a fresh data-ID
                                    ' path, then is taken from HTMLPath rather than from the
                                    ' return value. The text branch uses the returned path
                                    ' directly. Failures are swallowed and leave HTML_recipient
                                    ' empty.
                                    ProcessReport("HTML (*.htm)", oRpt, "", _
                                    nReportID, m_OutputFolder & clsMarsData.CreateDataID("", ""), "", "", 0, "", sFormula, False, bFlag, False, 0, 0)

                                    HTML_recipient = HTMLPath
                                Else
                                    HTML_recipient = ProcessReport("Text (*.txt)", oRpt, "", _
                                    nReportID, m_OutputFolder & clsMarsData.CreateDataID("", ""), "", "", 0, "", sFormula, False, bFlag, False, 0, 0)
                                End If
                            End If
                        Catch
                        End Try

                        HTMLPath = sKeepHTMLPath

                        If HTMLPath.Length > 0 Then
                            ' The attachment becomes every file in the folder, each followed by
                            ' ";"; for example, two files give "a.htm;b.gif;".
                            sFileName = String.Empty

                            Dim files As String() = IO.Directory.GetFiles(HTMLPath)

                            For Each file As String In files
                                sFileName &= file & ";"
                            Next
                        End If

                        ' MailType picks the sender; an unrecognised type throws, so the outer
                        ' Catch records the message and returns False.
                        If MailType = gMailType.MAPI Then
                            Result = clsMarsMessaging.SendMAPI(sendTo, sSubject, sMessage, _
                            Zip, sFileName, 1, sSig, sCC, sBCC, embed, "", sOutput, True, HTML_recipient, readReceipts, nDestinationID)
                        ElseIf MailType = gMailType.SMTP Or MailType = gMailType.CRDMAIL Then
                            Result = clsMarsMessaging.SendSMTP(sendTo, sSubject, sMessage, _
                            Zip, sFileName, 1, sSig, sCC, sBCC, sOutput, embed, "", True, IncludeAttach, MailFormat, SMTP, HTML_recipient, "", "", Nothing)
                        ElseIf MailType = gMailType.GROUPWISE Then
                            Result = clsMarsMessaging.SendGROUPWISE(sendTo, _
                                                                    sCC, sBCC, sSubject, sMessage, _
                                                                    sFileName, Zip, sSig, IncludeAttach, _
                                                                    embed, HTML_recipient, True, 1, sOutput, MailFormat)

                        Else
                            Throw New Exception("No messaging configuration found. Please set up your messaging options in 'Options'")
                        End If
                    Case "disk"
                        'split the string by | to find out how many paths we are writing to
                        Try
                            ' If the dial-up fields cannot be read, dial-up is disabled and the
                            ' copy goes ahead directly.
                            bUseDUN = Convert.ToBoolean(rsTemp("usedun").Value)
                            sDun = IsNull(rsTemp("dunname").Value, "")

                        Catch ex As Exception
                            bUseDUN = 0
                        End Try

                        If bUseDUN = True Then
                            oRas = New clsNetworking

                            ' A failed dial returns False before any file is copied; the error
                            ' prefix names the report.
                            If oRas._DialConnection(sDun, "Single Schedule Error: " & sReportNAme & ": ") = False Then
                                Return False
                            End If

                        End If

                        Try
                        oUI.BusyProgress(75, "Copying reports...", False)

                        Dim sTemp As String = ExtractFileName(sFileName)

                        sPath = rsTemp("outputpath").Value

                        ' outputpath may list several folders separated by "|", and empty segments
                        ' are skipped; for example, "C:\A|D:\B|" copies to two folders.
                        For Each file As String In sPath.Split("|")
                            If file.Length > 0 Then

                                SavePath = oParse.ParseString(file, False, False)

                                ' A trailing backslash is added so the file name can be appended
                                ' directly.
                                If SavePath.EndsWith("\") = False And SavePath.Length > 0 Then SavePath = SavePath & "\"

                                SavePath = _CreateUNC(SavePath)

                                ' Result is overwritten for each folder, so the disk branch
                                ' reports the outcome of the last folder's ParseDirectory.
                                Result = oParse.ParseDirectory(SavePath)

                                If HTMLPath.Length = 0 Then
                                    ' Copies overwrite existing files of the same name.
                                    IO.File.Copy(sFileName, SavePath & sTemp, True)
                                Else
                                    Dim files As String() = IO.Directory.GetFiles(HTMLPath)

                                    For Each srcFile As String In files
                                        sTemp = ExtractFileName(srcFile)
                                        IO.File.Copy(srcFile, SavePath & sTemp, True)
                                    Next
                                End If

                                Dim oTasks As New clsSystemTools

                                ' Housekeeping runs for each folder right after its copy, using
                                ' this destination's settings.
                                oTasks._HouseKeeping(nDestinationID, SavePath, sOutput)
                            End If

                        Next

                        Finally
                        ' Errors while disconnecting are ignored, so they cannot change the outcome
                        ' of the copy.
                        Try
                            If bUseDUN = True Then
                                oRas._Disconnect()
                            End If
                        Catch
                        End Try
                        End Try
                    Case "ftp"

                        Dim oFtpTask As New clsMarsTask
                        Dim files As String()
                        Dim SourceFiles As String = ""
                        Dim itemp As Integer = 0


                        sHost = oParse.ParseString(IsNull(rsTemp("ftpserver").Value, ""), False, False)
                        sUser = oParse.ParseString(rsTemp("ftpusername").Value, False, False)
                        sPassword = oParse.ParseString(rsTemp("ftppassword").Value, False, False)
                        sRemotePath = oParse.ParseString(rsTemp("ftppath").Value, False, False)
                        sProtocol = IsNull(rsTemp("ftptype").Value, "FTP")

                        oUI.BusyProgress(75, "Uploading report...", False)

                        ' Sets the last host index. One host gives upper bound 0 and a single
                        ' pass; "a|b|" gives upper bound 2, reduced to 1, so passes run for a and
                        ' b.
                        itemp = sHost.Split("|").GetUpperBound(0)

                        If itemp > 0 Then
                            itemp = itemp - 1
                        Else
                            itemp = 0
                        End If

                        For I As Integer = 0 To itemp

                            ' Every FTP field is split on "|" and indexed together, so users,
                            ' passwords, paths and protocols must line up position by position
                            ' with the hosts.
                            Dim theHost As String = sHost.Split("|")(I)
                            Dim theUser As String = sUser.Split("|")(I)
                            ' Each password is decrypted separately after splitting.
                            Dim thePassword As String = _DecryptDBValue(sPassword.Split("|")(I))
                            Dim theRemotePath As String = sRemotePath.Split("|")(I)
                            Dim theProtocol As String = sProtocol.Split("|")(I)

                            If HTMLPath.Length = 0 Then
                                ' The port is fixed at 21 for every host and protocol.
                                If oFtpTask.FTPUpload(theHost, 21, theUser, thePassword, theRemotePath,
                                                sFileName, theProtocol) = False Then Throw New Exception(_CreateErrorString())
                            Else
                                files = IO.Directory.GetFiles(HTMLPath)
                                SourceFiles = ""

                                For Each file As String In files
                                    ' The folder's files are joined with "|" so one upload call
                                    ' carries the whole HTML output.
                                    SourceFiles &= file & "|"
                                Next

                                If oFtpTask.FTPUpload(theHost, 21, theUser, thePassword, theRemotePath,
                                                SourceFiles, theProtocol) = False Then Throw New Exception(_CreateErrorString())
                            End If

                        Next

                        ' The branch reports success once the loop finishes; an exception from an
                        ' upload goes to the outer Catch instead.
                        Result = True
                    Case "fax"
                        ' Fax reuses the email fields sendto, subject, cc, bcc and message, with
                        ' the "Single" label.
                        Result = clsMarsMessaging.SendFax(rsTemp("sendto").Value, _
                        rsTemp("subject").Value, "Single", _
                        rsTemp("cc").Value, rsTemp("bcc").Value, rsTemp("message").Value, sFileName)
                    Case "sms"
                        Result = clsMarsMessaging.SendSMS(rsTemp("sendto").Value, _
                        rsTemp("message").Value, sFileName)
                End Select

            End If

            rsTemp.Close()

            ' After-delivery tasks run only when delivery reported success.
            If Result = True Then oTask.TaskPreProcessor(ScheduleID, clsMarsTask.enRunTime.AFTERDEL)

            rsTemp = Nothing

            oUI.BusyProgress(95, "Cleaning up...", False)

            oUI.BusyProgress(0, "Ready", True)

            RunSinglewithDefault = Result

        Catch ex As Exception
            gErrorDesc = ex.Message
            ' Err.Number carries the -102/-103 codes raised above, so the caller can tell a
            ' missing report row from other failures.
            gErrorNumber = Err.Number
            gErrorSource = Reflection.MethodBase.GetCurrentMethod().Name
            gErrorLine = _GetLineNumber(ex.StackTrace)

            RunSinglewithDefault = False
        Finally
            ' Runs even on the early Returns, so no schedule name outlives the run.
            gScheduleName = String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Refreshes report nReportID only when its AutoRefresh flag is set. A missing row or an
    ''' unconvertible value leaves the flag False. Every exception is swallowed, so the caller never
    ''' sees a failure.
    ''' </summary>
    Public Sub AutoRefreshSchedule(ByVal nReportID As Integer)
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim autoRefresh As Boolean

        Try
            SQL = "SELECT AutoRefresh FROM ReportAttr WHERE ReportID =" & nReportID

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs.EOF = False Then
                Try
                    ' The query selects just one column, so index 0 is AutoRefresh.
                    autoRefresh = Convert.ToBoolean(oRs(0).Value)
                Catch ex As Exception
                    autoRefresh = 0
                End Try

            End If

            oRs.Close()

            If autoRefresh = True Then
                ' Passes an empty string as the second argument.
                RefreshReport(nReportID, "")
            End If

        Catch
        End Try
    End Sub

End Class
