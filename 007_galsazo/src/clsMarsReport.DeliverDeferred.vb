Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.IO
Imports System.Data.OleDb
Imports galsazo.My.Crystal11

Partial Public Class clsMarsReport

    ''' <summary>
    ''' Delivers one deferred job identified by nID. It copies each held file into m_OutputFolder
    ''' under a name with its {ID} tag removed and collects the copies in MarsGlobal.rptFileNames.
    ''' It then chooses single or package mode and sends by the record's destination type. Finally
    ''' it deletes the held files and the DeferDeliveryAttr row. It returns True even when no row
    ''' matches nID. Any exception outside the inner swallowed blocks fills the global error fields
    ''' and returns False.
    ''' </summary>
    Public Function DeliverDefered(ByVal nID As Int32) As Boolean
        Dim sSQL As String = "SELECT * FROM DeferDeliveryAttr D INNER JOIN DestinationAttr x ON d.DestinationID = x.DestinationID WHERE d.DeferID =" & nID
        Dim oRs As ADODB.Recordset = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)
        Dim sPath As String
        Dim sKey As String
        Dim sExport As String
        Dim nReportID As Int32
        Dim bEmbed As Boolean
        Dim bIncludeAttach As Boolean
        Dim bTemp As Boolean
        Dim sDestination As String
        Dim sPackage As String = "Single"
        Dim oParse As New clsMarsParser
        Dim sAttach As String = ""
        Dim sFileName As String
        Dim oTasks As clsMarsScheduler = New clsMarsScheduler
        Dim FTPTask As clsMarsTask
        Dim nCount As Int32 = 0
        Dim [nExt] As Int32
        Dim oUI As clsMarsUI = New clsMarsUI
        Dim sAns() As String

        ' Cleared so the list holds only this call's files; ReDim Preserve below grows it one slot
        ' per file, starting from Nothing.
        MarsGlobal.rptFileNames = Nothing

        Try

            If oRs.EOF = False Then
                sPath = oRs("filepath").Value
                sExport = oRs("outputformat").Value
                nReportID = oRs("reportid").Value
                sFileName = oRs("filename").Value

                ' filepath stores the held files as full paths joined by "|".
                For Each File As String In sPath.Split("|")
                    Dim sTemp As String = MarsCommon.ExtractFileName(File)
                    ' Example: for "Sales{ABC}.pdf", oStart is 5 and oEnd is 9, so Substring(5, 4)
                    ' gives "{ABC" and the appended brace makes "{ABC}". Removing that leaves
                    ' "Sales.pdf". A name without braces makes Substring throw, and the whole
                    ' delivery returns False.
                    Dim oStart As Int32 = sTemp.IndexOf("{")
                    Dim oEnd As Int32 = sTemp.IndexOf("}")
                    Dim oID As String

                    oID = sTemp.Substring(oStart, oEnd - oStart) & "}"

                    sTemp = sTemp.Replace(oID, String.Empty)

                    ' The untagged copy goes into the output folder, so every later delivery step
                    ' sends the clean name rather than the held file.
                    sTemp = m_OutputFolder & sTemp

                    ' An existing file is deleted first, and Copy also overwrites, so a stale
                    ' output with the same name never blocks the copy.
                    If IO.File.Exists(sTemp) = True Then
                        IO.File.Delete(sTemp)
                    End If

                    IO.File.Copy(File, sTemp, True)

                    ReDim Preserve MarsGlobal.rptFileNames(nCount)

                    MarsGlobal.rptFileNames(nCount) = sTemp

                    nCount += 1
                Next

                If MarsGlobal.rptFileNames Is Nothing Then
                    Throw New Exception("No files were found to deliver")
                ElseIf MarsGlobal.rptFileNames.GetUpperBound(0) = 0 Then
                    sPath = MarsGlobal.rptFileNames(0)
                    sPackage = "single"
                Else
                    sPackage = "package"
                End If

                ' The destination type is compared in lower case, so stored values match whatever
                ' their capitalisation.
                sDestination = oRs("destinationtype").Value

                Select Case sDestination.ToLower
                    Case "email"
                        'get sendto, subject, cc, bcc

                        Dim sSendTo As String = clsMarsMessaging.ResolveEmailAddress(oRs("sendto").Value)
                        ' Recipient fields go through ResolveEmailAddress, while subject, extras
                        ' and message text go through ParseString.
                        Dim sSubject As String = oParse.ParseString(oRs("subject").Value, False, False)
                        Dim sCC As String = clsMarsMessaging.ResolveEmailAddress(oRs("cc").Value)
                        Dim sBCC As String = clsMarsMessaging.ResolveEmailAddress(oRs("bcc").Value)
                        Dim sExtras As String = oParse.ParseString(oRs("extras").Value, False, False)
                        Dim sMailFormat As String = oRs("mailformat").Value
                        Dim sMsg As String = oParse.ParseString(oRs("message").Value, False, False)

                        Try
                            ' A null or non-boolean embed value counts as not embedding.
                            bEmbed = Convert.ToBoolean(oRs("embed").Value)
                        Catch ex As Exception
                            bEmbed = False
                        End Try

                        ' The includeattach flag is read only for HTML output; every other format
                        ' always attaches, and an unreadable flag also means attach.
                        If sExport = "HTML (*.htm)" Then
                            Try
                                bIncludeAttach = Convert.ToBoolean(oRs("includeattach").Value)
                            Catch ex As Exception : bIncludeAttach = True
                            End Try
                        Else
                            bIncludeAttach = True
                        End If

                        ' MarsGlobal.MailType picks the transport. If it matches none of the
                        ' three, nothing is sent and the method still goes on to clean up and
                        ' return True.
                        If MarsGlobal.MailType = gMailType.MAPI Then
                            'mapi section
                            If sPackage = "single" Then
                                ' The single-file call passes sPath with a count of 1. The package
                                ' call passes no path, nCount as the file count, and the record's
                                ' filename in the position where the single call passes sAttach.
                                bTemp = clsMarsMessaging.SendMAPI(sSendTo, sSubject, sMsg, "Single", sPath, 1, sExtras, sCC, sBCC, False, "", sAttach, True, "", False, 0)
                            Else
                                bTemp = clsMarsMessaging.SendMAPI(sSendTo, sSubject, sMsg, "Package", "", nCount, sExtras, sCC, sBCC, False, "", sFileName, True, "", False, 0)
                            End If
                        ElseIf MarsGlobal.MailType = gMailType.SMTP Then
                            'smtp section
                            If sPackage = "single" Then
                                ' The SMTP package call fixes embedding off, attachments on and
                                ' TEXT format, ignoring the record's mail format.
                                bTemp = clsMarsMessaging.SendSMTP(sSendTo, sSubject, sMsg, "Single", sPath, 1, sExtras, sCC, sBCC, sAttach, bEmbed, "", True, bIncludeAttach, sMailFormat, "Default", "", "", "", Nothing)
                            Else
                                bTemp = clsMarsMessaging.SendSMTP(sSendTo, sSubject, sMsg, "Package", "", nCount, sExtras, sCC, sBCC, sFileName, False, "", True, True, "TEXT", "Default", "", "", "", Nothing)
                            End If
                        ElseIf MarsGlobal.MailType = gMailType.GROUPWISE Then
                            If sPackage = "single" Then
                                ' GroupWise single delivery uses the record's embed,
                                ' include-attachment and format settings and Me.EmbedPath; package
                                ' delivery passes none of these.
                                bTemp = clsMarsMessaging.SendGROUPWISE(sSendTo, sCC, sBCC,
                                sSubject, sMsg, sPath, "Single", sExtras,
                                bIncludeAttach, bEmbed, Me.EmbedPath, True, 1, sAttach, sMailFormat)
                            Else
                                bTemp = clsMarsMessaging.SendGROUPWISE(sSendTo, sCC, sBCC,
                               sSubject, sMsg, "", "Package", sExtras,
                               False, False, "", True, 0, "", "")
                            End If
                        End If
                    Case "disk"
                        ' outputpath may list several target folders joined by "|", and it is
                        ' parsed before splitting.
                        Dim sOut As String = CStr(oRs("outputpath").Value)
                        'get outputpath

                        sOut = oParse.ParseString(sOut, False, False)

                        If sPackage = "single" Then
                            ' Only the file name is kept, so the copy lands directly in each
                            ' target folder.
                            Dim sName As String = MarsCommon.ExtractFileName(sPath)

                            For Each path As String In sOut.Split("|")
                                ' Empty segments, such as the one after a trailing "|", are
                                ' skipped.
                                If path.Length > 0 Then
                                    ' A trailing backslash is added so that folder and file name
                                    ' can be joined by plain concatenation.
                                    If path.EndsWith("\") = False Then
                                        path &= "\"
                                    End If

                                    ' Each folder is passed through ParseDirectory before any file
                                    ' is copied into it.
                                    bTemp = oParse.ParseDirectory(path)

                                    If sPackage = "single" Then
                                        ' Overwrite is on, so repeated deliveries replace earlier
                                        ' copies of the same name.
                                        IO.File.Copy(sPath, path & sName, True)

                                    Else
                                        For Each sFile As String In IO.Directory.GetFiles(Me.HTMLPath)
                                            sName = MarsCommon.ExtractFileName(sFile)

                                            IO.File.Copy(sFile, path & sName, True)
                                        Next
                                    End If
                                End If
                            Next
                        Else
                            'loop through the files and copy them
                            For Each path As String In sOut.Split("|")
                                If path.Length > 0 Then
                                    If path.EndsWith("\") = False Then
                                        path &= "\"
                                    End If

                                    bTemp = oParse.ParseDirectory(path)

                                    ' Package mode copies every untagged file into every listed
                                    ' folder, overwriting files of the same name.
                                    For Each File As String In MarsGlobal.rptFileNames
                                        Dim sName As String = MarsCommon.ExtractFileName(File)

                                        IO.File.Copy(File, path & sName, True)
                                    Next
                                End If
                            Next
                        End If
                    Case "ftp"
                        FTPTask = New clsMarsTask

                        Dim sFtp As String
                        Dim sUser As String
                        Dim sPassword As String
                        Dim sFolder As String
                        Dim nLast As Int32
                        Dim sFailedFiles As String = ""
                        Dim sFtpType As String

                        nLast = 0

                        ' A null server list becomes empty, and a null transfer type defaults to
                        ' "FTP".
                        sFtp = oParse.ParseString(IsNull(oRs("ftpserver").Value, ""), False, False)
                        sUser = oParse.ParseString(oRs("ftpusername").Value, False, False)
                        sPassword = oParse.ParseString(oRs("ftppassword").Value, False, False)
                        sFolder = oParse.ParseString(oRs("ftppath").Value, False, False)
                        sFtpType = IsNull(oRs("ftptype").Value, "FTP")

                        oUI.BusyProgress(75, "Uploading report...", False)

                        ' Example: "a|b|" has upper bound 2, so nLast becomes 1 and servers 0 and
                        ' 1 are used. "a" has bound 0, so nLast is 0. "a|b" has bound 1, so nLast
                        ' is 0 and only "a" is used.
                        nLast = sFtp.Split("|").GetUpperBound(0)

                        If nLast > 0 Then
                            nLast -= 1
                        Else
                            nLast = 0
                        End If

                        ' nCount is reused as the server index, since the file count is no longer
                        ' needed here.
                        For nCount = 0 To nLast
                            ' Server, user, password, folder and type lists are indexed in
                            ' parallel. A list with fewer entries than the server list throws, and
                            ' the method returns False.
                            Dim oServer As String = sFtp.Split("|")(nCount)
                            Dim oLogin As String = sUser.Split("|")(nCount)
                            ' Passwords are stored encrypted and are decrypted one entry at a
                            ' time.
                            Dim oPwd As String = _DecryptDBValue(sPassword.Split("|")(nCount))
                            Dim oFolder As String = sFolder.Split("|")(nCount)
                            Dim nMode As String = sFtpType.Split("|")(nCount)

                            If sPackage = "Single" Then
                                ' Port 21 is always used, and the matching ftptype entry is passed
                                ' as the transfer mode.
                                If FTPTask.FTPUpload(oServer, 21, oLogin, oPwd, oFolder, sPath, nMode) = False Then Throw New Exception(_CreateErrorString())
                            Else
                                For Each f As String In MarsGlobal.rptFileNames
                                    If FTPTask.FTPUpload(oServer, 21, oLogin, oPwd, oFolder, f, nMode) = False Then Throw New Exception(_CreateErrorString())
                                Next
                            End If
                        Next

                        ' Marked successful once the loops finish without an exception.
                        bTemp = True

                End Select
            End If

            'remove the file(s)
            Try
                ' The held files named in filepath (the tagged originals) are deleted; the
                ' untagged copies in the output folder are left. Delete errors are ignored.
                For Each file As String In oRs("filepath").Value.ToString.Split("|")
                    IO.File.Delete(file)
                Next
            Catch
            End Try
            'delete the caches
            Try

                ' Removes the deferral row for nID; a failed delete is ignored and does not change
                ' the result.
                clsMarsData.WriteData("DELETE FROM DeferDeliveryAttr WHERE DeferID =" & nID, False, False)
            Catch
            End Try
            oRs.Close()
            Return True
        Catch ex As Exception
            ' The caller reads the failure from these globals, since the return value is only a
            ' Boolean.
            gErrorDesc = ex.Message
            gErrorNumber = Err.Number
            gErrorSource = System.Reflection.MethodInfo.GetCurrentMethod.Name
            gErrorLine = _GetLineNumber(ex.StackTrace)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Crystal parameter collections are 1-based, hence 1 To Count. The first error ends the loop
    ''' silently and leaves later parameters unchanged.
    ''' </summary>
    Public Sub ClearPar(ByVal oRpt As CRAXDRT.Report)
        Try
            Dim I As Int32

            For I = 1 To oRpt.ParameterFields.Count
                oRpt.ParameterFields.Item(I).ClearCurrentValueAndRange()
            Next

        Catch : End Try
    End Sub

    ''' <summary>
    ''' Copies a report into the cache folder under a unique name and returns the new path, or an
    ''' empty string after reporting any error. Example: "C:\R\Sales.RPT" is lowered to "sales.rpt",
    ''' stripped to "sales", and becomes "sales{&lt;new id&gt;}.rpt". Lowering first lets ".RPT"
    ''' match the replace.
    ''' </summary>
    Public Function CacheReport(ByVal sOriginal As String) As String
        Dim UI As New clsMarsUI
        Dim sDest As String
        Dim sFile As String
        Dim sName As String
        Dim sCache As String

        Try
            ' The cache folder comes from the CachePath registry value, defaulting to a Cache
            ' subfolder of sAppPath, and is created when missing.
            sFile = UI.ReadRegistry("CachePath", sAppPath & "Cache\", False, "")

            If Directory.Exists(sFile) = False Then Directory.CreateDirectory(sFile)

            sName = MarsCommon.ExtractFileName(sOriginal).ToLower.Replace(".rpt", String.Empty)

            sCache = sName & "{" & clsMarsData.CreateDataID("", "") & "}.rpt"

            sDest = sFile & sCache

            File.Copy(sOriginal, sDest, True)

            Return sDest
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Opens a report's cached copy for preview. It applies the saved selection formula and
    ''' database logins, resolves the key value for dynamic reports, and unless saved data is used,
    ''' reapplies parameters, sections and subreport settings before showing frmPreview. Any step
    ''' returning False reports the global error and ends without a preview.
    ''' </summary>
    Public Sub ViewReport(ByVal nReportID As Integer, Optional ByVal Dialog As Boolean = False, Optional ByVal UserID As String = "", Optional ByVal Password As String = "", Optional ByVal PrintDate As String = "")
        Dim oRpt As CRAXDRT.Report
        Dim oRs As ADODB.Recordset
        Dim sSQL As String
        Dim UseSaved As Boolean
        Dim sPath As String
        Dim bDynamic As Boolean
        Dim sCons As String
        Dim sQuery As String
        Dim oData As clsMarsData
        Dim sFormula As String = ""
        Dim sFProp As String
        Dim useLogin As Boolean
        Dim sPass As String
        Dim sServer As String
        Dim sDatabase As String
        Dim sDBtype As String
        Dim oSub As clsSubReports


        sSQL = "SELECT * FROM ReportAttr WHERE ReportID = " & nReportID

        oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try

            If oRs.EOF = False Then
                sPath = oRs("cachepath").Value

                oRpt = oApp.OpenReport(sPath)

                ' The opened report is also published globally through MarsGlobal.greportItem.
                MarsGlobal.greportItem = oRpt

                Try
                    bDynamic = Convert.ToBoolean(oRs("dynamic").Value)
                Catch
                    bDynamic = False
                End Try

                sFormula = IsNull(oRs("selectionformula").Value, "")

                Try
                    ' If the formula is rejected because Basic syntax is unsupported, the report
                    ' is switched to Crystal syntax and the formula is set again. Any other error
                    ' leaves the formula unset.
                    oRpt.RecordSelectionFormula = sFormula
                Catch ex As Exception

                    If ex.Message.ToLower.IndexOf("basic syntax is not supported") > -1 Then
                        oRpt.FormulaSyntax = CRAXDRT.CRFormulaSyntax.crCrystalSyntaxFormula
                        oRpt.RecordSelectionFormula = sFormula

                    End If
                End Try


                ' Either "1" or "-1" in UseLogin turns on report-level login.
                If IsNull(oRs("UseLogin").Value, "") = "1" Or IsNull(oRs("UseLogin").Value, "") = "-1" Then

                    ' sPass receives the report user ID, and sFProp the decrypted password.
                    sPass = IsNull(oRs("RptUserID").Value, "")

                    sFProp = _DecryptDBValue(IsNull(oRs("RptPassword").Value, ""))

                    sServer = IsNull(oRs("RptServer").Value, "")

                    sDatabase = IsNull(oRs("RptDatabase").Value, "")

                    sDBtype = IsNull(oRs("rptdatabasetype").Value, "")

                    SetReportLogin(oRpt, sPass, sFProp, sServer, sDatabase, sDBtype)
                End If

                ' Table logins are applied whether or not report-level login was set.
                SetTableLogin(oRpt, nReportID)

                oSub = New clsSubReports

                Try
                    ' Any failure reading the flag leaves UseSaved False, so saved data is
                    ' discarded and parameters are reapplied.
                    UseSaved = oRs("UseSavedData").Value
                Catch ex As Exception : UseSaved = False
                End Try

                oRs.Close()

                oRpt.DisplayProgressDialog = False
                ' Prompting is turned off, so missing parameter values never open a prompt during
                ' preview.
                oRpt.EnableParameterPrompting = False

                Try
                    ' An empty or unparsable PrintDate throws and leaves the report's own print
                    ' date in place.
                    Dim pDate As Date = Date.Parse(PrintDate)

                    oRpt.PrintDate = pDate
                Catch
                End Try

                If bDynamic = True Then
                    sSQL = "SELECT * FROM DynamicAttr WHERE ReportID =" & nReportID

                    oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    If oRs.EOF = False Then

                        sCons = oRs("constring").Value
                        sQuery = oRs("query").Value
                        sKeyParameter = oRs("keyparameter").Value

                        ' A query of "_" or empty means the key value is stored directly in
                        ' keycolumn.
                        If sQuery = "_" Or sQuery.Length = 0 Then
                            sKeyValue = oRs("keycolumn").Value
                        Else
                            MessageBox.Show("You are about to preview a dynamic schedule where the key parameter is populated by a database query." & vbCrLf & _
                            "The preview will use the first record from the resulting recordset", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                            Dim oCon As ADODB.Connection = New ADODB.Connection
                            Dim oRs1 As ADODB.Recordset = New ADODB.Recordset

                            ' constring holds the connection string, user and password joined by
                            ' "|", in that order.
                            oCon.Open(sCons.Split("|")(0), sCons.Split("|")(1), sCons.Split("|")(2))
                            oRs1.Open(sQuery, oCon)

                            ' No rows means there is no key value, so the preview is abandoned
                            ' after telling the user.
                            If oRs1.EOF = True Then
                                MessageBox.Show("The query for key parameters did not return any values", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Exit Sub
                            Else
                                ' Only the first column of the first row is used.
                                sKeyValue = oRs1(0).Value
                            End If

                            oRs1.Close()

                        End If
                    End If
                End If

                If UseSaved = False Then
                    ' Order matters: saved data and current parameter values are cleared before
                    ' SetReportParameters fills them, then sections, subreport parameters and
                    ' subreport logins follow.
                    oRpt.DiscardSavedData()
                    ClearPar(oRpt)

                    If SetReportParameters(oRpt, nReportID) = False Then
                        _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, "", False)
                        Exit Sub
                    End If

                    SetReportSections(oRpt, nReportID)

                    If oSub.SetSubParameters(oRpt, nReportID) = False Then
                        _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, "", False)
                        Exit Sub
                    End If

                    If oSub.SetSubReportLogin(oRpt, nReportID) = False Then
                        _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, "", False)
                        Exit Sub
                    End If

                End If

                Dim sp As frmPreview = New frmPreview

                With sp

                    ' Dialog is passed through to PreviewReport unchanged.
                    .PreviewReport(oRpt, Dialog)

                End With
            End If
        Catch ex As Exception

            ' Either this message text or this specific error number is reported as a probable
            ' login-credential problem, with suggested steps; every other error is reported as is.
            If ex.Message.ToLower.IndexOf("has thrown an exception") > -1 Or Err.Number = 2147417851 Then
                _ErrorHandle("The username or password the report is using to log into the database may be incorrect. This error may also occur if your report does not require login, but you have entered a username and password in BRILETEC", _
                Err.Number, _
                System.Reflection.MethodInfo.GetCurrentMethod.Name, _
                _GetLineNumber(ex.StackTrace), "1. Remove the logon credentials and test again.  Your report may not need these." & vbCrLf & "2. If your report needs to logon, then check the username and password and ensure that they are correct.", False)
            Else
                _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            End If

        End Try
    End Sub

End Class
