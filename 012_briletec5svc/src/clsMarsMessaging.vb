Imports Microsoft.Win32
Imports System.IO

Public Class clsMarsMessaging

    ''' <summary>
    ''' oUI is the source of every registry setting this class reads, including the mail profile,
    ''' logon type, alias, server and retry flag.
    ''' </summary>
    Dim oUI As New clsMarsUI
    Dim oSec As New clsMarsSecurity
    ''' <summary>
    ''' Holds the attachment paths for "Package" sends. The array lives on this instance and is
    ''' shared between calls: AddToMailQueue joins it into the queued FileList, and
    ''' ProcessEmailQueue rebuilds it for each queued row before calling SendMAPI.
    ''' </summary>
    Dim rptFileNames() As String
    Dim sKey As String = "Software\SelreTor\BRILETEC"

    ''' <summary>
    ''' Logs on through a Redemption RDOSession using the registry settings, builds one message with
    ''' recipients, body and attachments, then sends it and flushes delivery. On success it logs
    ''' receipt requests and writes the send to EmailLog. It returns True on success and False when
    ''' any error other than mapi_e_no_access occurs.
    ''' </summary>
    Function SendMAPI(ByVal Addresses As String, ByVal Subject As String, _
ByVal Body As String, ByVal SendType As String, _
Optional ByVal Attach As String = "", _
Optional ByVal Numattach As Integer = 0, _
Optional ByVal Extras As String = "", Optional ByVal SendCC As String = "", _
Optional ByVal SendBCC As String = "", Optional ByVal InBody As Boolean = False, _
Optional ByVal sFormat As String = "", Optional ByVal sName As String = "", _
Optional ByVal LogFailure As Boolean = True, _
Optional ByVal sEmbedFile As String = "", _
Optional ByVal readReceipt As Boolean = False, _
Optional ByVal destinationid As Integer = 0) As Boolean

        ' Any runtime error jumps to L1. Erl there reports the last numbered label reached, which
        ' is why each step carries a number.
        On Error GoTo L1

10:
        Dim sVal As String = oUI.ReadRegistry("BRILETECService", "", False)
20:
        Dim cArgs() As String = Environment.GetCommandLineArgs()

70:
        Dim ses As Object
90:
        Dim oProfile, oPassword As String
100:
        Dim oTYpe As String
110:
        Dim sAlias As String
120:
        Dim retry As Boolean
130:
        Dim oMsg As Object
140:
        Dim sParentID As Object
150:
        oProfile = oUI.ReadRegistry("MAPIProfile", "", False)
160:
        oPassword = oUI.ReadRegistry("MAPIPassword", "", True)
170:
        oTYpe = oUI.ReadRegistry("MAPIType", "", False)
180:
        sAlias = oUI.ReadRegistry("MAPIAlias", "", False)
190:
        Dim sSrv As String = oUI.ReadRegistry("MAPIServer", "", False)
200:
        ' The setting is converted with CInt and then CBool, so "0" gives False and any other
        ' integer gives True. A non-numeric value raises an error and goes to L1.
        retry = CBool(CInt(oUI.ReadRegistry("EmailRetry", 0, False)))
1000:
        ses = CreateObject("Redemption.RDOSession")
2000:
        ' Only the exact value "Single" logs on to the named profile. Any other value, including
        ' an empty one, logs on to the Exchange mailbox given by the alias and server.
        If oTYpe = "Single" Then
2010:
            ses.Logon(oProfile, oPassword, False, True)
2020:
        Else
2030:
            ses.LogonExchangeMailbox(sAlias, sSrv)
2040:
        End If

retry:

2055:
        ' The new message is created in the Items collection of the session's default folder with
        ' index 4.
        Dim mailbox As Object = ses.GetDefaultFolder(4)

2060:
        oMsg = mailbox.Items.Add

2140:
tryother:
2150:
        sParentID = ses.GetDefaultFolder(3).EntryID

2160:
        ' Empty strings leave the To, Cc and Bcc fields untouched. Non-empty strings are assigned
        ' exactly as passed, so callers supply the semicolon-separated form that Resolve expects.
        If Addresses <> "" Then
2165:
            oMsg.To = Addresses

2170:
        End If
3300:
        If SendCC <> "" Then
3310:
            oMsg.Cc = SendCC
4000:
        End If
4100:
        If SendBCC <> "" Then
4110:
            oMsg.Bcc = SendBCC
4800:
        End If
4850:
        ' Embedded text replaces the Body argument entirely. If InBody is True but no embed file
        ' is given, it falls back to Body, and a Body of Nothing leaves the message body unset.
        If InBody = True And sEmbedFile.Length > 0 Then
4900:
            Dim sTemp As String = ReadTextFromFile(sEmbedFile)
4950:
            oMsg.Body = sTemp
5000:
        Else
5010:
            If Body Is Nothing = False Then
5020:
                oMsg.body = Body
5030:
            End If
5040:
        End If
5050:
        oMsg.Subject = Subject
5610:
        Dim sAtt As String
5620:
        Dim oAtt As String
5625:
        Dim sDelim As String = ";"
5630:
        ' For "Single", Attach is split on semicolons and empty pieces are skipped, so
        ' "a.pdf;b.pdf;" attaches two files. For "Package", the paths come from rptFileNames
        ' instead. Any other SendType adds no main attachments.
        If SendType = "Single" Then
5638:
            For Each oAtt In Attach.Split(sDelim)
5640:
                If oAtt.Length > 0 Then
5650:
                    oMsg.Attachments.Add(oAtt)
5660:
                End If

5664:
            Next
5700:
        ElseIf SendType = "Package" Then
5710:
            For Each sAtt In rptFileNames
5720:
                If sAtt IsNot Nothing AndAlso sAtt.Length > 0 Then
5760:
                    oMsg.Attachments.Add(sAtt)
5770:
                End If

5774:
            Next
5840:
        End If
6000:
        ' A piece containing "*" is treated as a pattern. The folder comes from GetDirectory, and
        ' each file name in that folder (not subfolders) is matched with Like against the name
        ' part. So "C:\out\*.pdf" attaches every .pdf file in C:\out. Plain paths are attached
        ' only if the file exists; missing ones are skipped without error.
        If Extras <> "" Then
6100:
            For Each oFile As String In Extras.Split(";")
6105:
                If oFile.Length > 0 Then
6110:
                    If oFile.IndexOf("*") > -1 Then
6200:
                        Dim sDir As String
6205:
                        Dim SearchExt As String
6420:
                        SearchExt = ExtractFileName(oFile)
6700:
                        For Each sDir In Directory.GetFiles(GetDirectory(oFile))
6710:
                            If ExtractFileName(sDir) Like SearchExt Then
6900:
                                oMsg.Attachments.Add(sDir)
7000:
                            End If
7100:
                        Next
7110:
                    Else
7120:
                        If File.Exists(oFile) = True Then
7130:
                            oMsg.Attachments.Add(oFile)
7350:
                        End If
7360:
                    End If
11300:
                End If
11400:
            Next
7700:
        End If

        Dim mapi As New Redemption.MAPIUtils

791:     If readReceipt = True And destinationid > 0 Then
792:         oMsg.ReadReceiptRequested = True
793:     End If

        ' Recipients are resolved before Save and Send so names given without a full address are
        ' matched against the address book first.
        oMsg.Recipients.ResolveAll()

        oMsg.Save()

8000:
        oMsg.Send()
' Resume point for mapi_e_no_access errors. If, for example, Send raises that error, execution
' continues here, delivery is still flushed and the function returns True.
L0:
8100:
        ' DeliverNow pushes pending messages out rather than leaving them queued in the store, and
        ' Cleanup then releases the MAPI utility state.
        mapi.DeliverNow(0, 0)
8200:
        mapi.Cleanup()

821:    If readReceipt = True And destinationid > 0 Then
822:        LogReceiptRqst(destinationid, Now, oMsg.Subject, Addresses, SendCC, SendBCC)
823:    End If

8400:
        oMsg = Nothing

8500:
        CloseMapiSession(ses, Nothing)
        ses = Nothing

8600:
        mapi = Nothing

8900:
        SendMAPI = True
8950:
        ' EmailLog has its own On Error Resume Next, so a logging failure cannot turn this
        ' successful send into an error.
        EmailLog(Addresses, Subject, sName)

9000:
        Exit Function
' Errors whose description contains "mapi_e_no_access" in any letter case are treated as
' non-fatal. All others set False and are reported with Erl.
L1:
        Dim sErr As String = ""
9510:
        sErr = Err.Description

        If sErr.ToLower.IndexOf("mapi_e_no_access") > -1 Then
            Resume L0
        Else
            SendMAPI = False
            _ErrorHandle(Err.Description, Err.Number, "clsMarsMessaging.SendMAPI", Erl, "")
            CloseMapiSession(ses, mapi)
        End If
9990:    Exit Function

    End Function

    Private Shared Sub CloseMapiSession(ByVal ses As Object, ByVal mapi As Object)
        Try
            If mapi IsNot Nothing Then mapi.Cleanup()
        Catch
        End Try
        Try
            If ses IsNot Nothing Then ses.Logoff()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Records one "Pending" row per address for a receipt request. The wait period comes from
    ''' ReadReceiptsAttr for the destination; if no row exists, nothing is logged. NextCheck is the
    ''' entry time plus that many minutes, so an entry at 10:00 with waitlength 30 gives 10:30.
    ''' </summary>
    Private Shared Sub LogReceiptRqst(ByVal destinationID As Integer, ByVal entryDate As Date, ByVal emailSubject As String, ByVal sentTo As String, _
    Optional ByVal sendCC As String = "", Optional ByVal sendBCC As String = "")
        Dim sIn As String
        Dim sVal As String = "LogID,DestinationID,EmailSubject,SentTo,EntryDate,NextCheck,RRStatus"
        Dim sSQL As String
        Dim rs As ADODB.Recordset

        sSQL = "SELECT * FROM ReadReceiptsAttr WHERE DestinationID =" & destinationID

        rs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If rs Is Nothing Then Exit Sub

        If rs.EOF = True Then
            rs.Close()
            Exit Sub
        End If

        Dim waitFor As Integer = rs("waitlength").Value
        Dim checkDate As Date

        checkDate = entryDate.AddMinutes(waitFor)

        rs.Close()

        ' To, Cc and Bcc are each split on semicolons, skipping empty pieces. An address appearing
        ' in more than one list gets one row per appearance. The dates are concatenated as text in
        ' the current culture's format.
        For Each sAddress As String In sentTo.Split(";")
            If sAddress.Length > 0 Then
                sIn = clsMarsData.CreateDataID & "," & _
                destinationID & ",'" & _
                MarsCommon.SQLPrepare(emailSubject) & "','" & _
                MarsCommon.SQLPrepare(sAddress) & "','" & _
                entryDate & "','" & _
                checkDate & "','" & _
                "Pending" & "'"

                clsMarsData.DataItem.InsertData("ReadReceiptsLog", sVal, sIn, False)
            End If
        Next

        If sendCC.Length > 0 Then
            For Each sAddress As String In sendCC.Split(";")
                If sAddress.Length > 0 Then
                    sIn = clsMarsData.CreateDataID & "," & _
                    destinationID & ",'" & _
                    MarsCommon.SQLPrepare(emailSubject) & "','" & _
                    MarsCommon.SQLPrepare(sAddress) & "','" & _
                    entryDate & "','" & _
                    checkDate & "','" & _
                    "Pending" & "'"

                    clsMarsData.DataItem.InsertData("ReadReceiptsLog", sVal, sIn, False)
                End If
            Next
        End If

        If sendBCC.Length > 0 Then
            For Each sAddress As String In sendBCC.Split(";")
                If sAddress.Length > 0 Then
                    sIn = clsMarsData.CreateDataID & "," & _
                    destinationID & ",'" & _
                    MarsCommon.SQLPrepare(emailSubject) & "','" & _
                    MarsCommon.SQLPrepare(sAddress) & "','" & _
                    entryDate & "','" & _
                    checkDate & "','" & _
                    "Pending" & "'"

                    clsMarsData.DataItem.InsertData("ReadReceiptsLog", sVal, sIn, False)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Inserts one row per successful send. Single quotes are doubled for the SQL literal, and
    ''' Now() is evaluated by the database. Only the To string is recorded, not Cc or Bcc.
    ''' </summary>
    Sub EmailLog(ByVal SendTo As String, ByVal Subject As String, Optional ByVal sName As String = "")
        On Error Resume Next

        Dim clsMars As New clsMarsData
        Dim sVal As String = "LogID,ScheduleName,SendTo,Subject,DateSent"
        Dim sIn As String = clsMarsData.CreateDataID & ",'" & _
        sName.Replace("'", "''") & "','" & _
        SendTo.Replace("'", "''") & "','" & _
        Subject.Replace("'", "''") & "', Now()"

        Dim sSQL As String = "INSERT INTO EmailLog (" & sVal & ") VALUES (" & _
        sIn & ")"

        clsMarsData.WriteData(sSQL, True)

    End Sub

    ''' <summary>
    ''' Stores every SendMAPI argument in SendWait so ProcessEmailQueue can replay the send later.
    ''' rptFileNames is joined with "|", so {"a.pdf","b.pdf"} becomes "a.pdf|b.pdf|". InBody is
    ''' stored as the text "True" or "False", and ReadReceipt as 0 or 1.
    ''' </summary>
    Sub AddToMailQueue(ByVal Addresses As String, ByVal Subject As String, _
   ByVal Body As String, ByVal SendType As String, _
   Optional ByVal Attach As String = "", _
   Optional ByVal Numattach As Integer = 0, _
   Optional ByVal Extras As String = "", Optional ByVal SendCC As String = "", _
   Optional ByVal SendBCC As String = "", Optional ByVal sName As String = "", _
   Optional ByVal InBody As Boolean = False, Optional ByVal sFormat As String = "", _
   Optional ByVal sError As String = "", Optional ByVal ReadReceipt As Boolean = False, _
   Optional ByVal destinationID As Integer = 0, _
   Optional ByVal sEmbedFile As String = "")

        Dim clsMars As New clsMarsData
        Dim sVal As String
        Dim sIn As String
        Dim fList As String = ""
        Dim fileName As String
        Dim Sql As String
        Dim i As Integer

        ' For "Package" sends, rptFileNames must be filled before this call. When it is Nothing,
        ' FileList is stored empty.
        If Not rptFileNames Is Nothing Then
            For Each fileName In rptFileNames
                fList &= fileName & "|"
            Next
        End If

        sVal = "QueueNumber,Addresses,Subject,Body,SendType,Attach,NumAttach," & _
        "Extras,SendCC,SendBcc,sName,InBody,sFormat,FileList,LastResult,LastAttempt,ReadReceipt," & _
        "DestinationID,EmbedFile"

        sIn = clsMarsData.CreateDataID & ",'" & _
        MarsCommon.SQLPrepare(Addresses) & "','" & _
        MarsCommon.SQLPrepare(Subject) & "','" & _
        MarsCommon.SQLPrepare(Body) & "','" & _
        MarsCommon.SQLPrepare(SendType & "") & "','" & _
        MarsCommon.SQLPrepare(Attach) & "'," & _
        Numattach & ",'" & _
        MarsCommon.SQLPrepare(Extras) & "','" & _
        MarsCommon.SQLPrepare(SendCC) & "','" & _
        MarsCommon.SQLPrepare(SendBCC) & "','" & _
        MarsCommon.SQLPrepare(sName) & "','" & _
        InBody & "','" & _
        MarsCommon.SQLPrepare(sFormat & "") & "','" & _
        MarsCommon.SQLPrepare(fList) & "','" & _
        MarsCommon.SQLPrepare(sError) & "',Now()," & Convert.ToInt32(ReadReceipt) & "," & _
        destinationID & ",'" & MarsCommon.SQLPrepare(sEmbedFile) & "'"


        Sql = "INSERT INTO SendWait (" & sVal & ") VALUES(" & _
        sIn & ")"

        clsMarsData.WriteData(Sql, True)
    End Sub

    ''' <summary>
    ''' Reads every SendWait row, rebuilds the SendMAPI arguments and rptFileNames from it, and
    ''' sends with LogFailure False. With EmailRetry on, a row is deleted only after a successful
    ''' send, so failures stay queued for the next run. With it off, every row is deleted after one
    ''' attempt whatever the result.
    ''' </summary>
    Function ProcessEmailQueue()
        Dim oRs As ADODB.Recordset
        Try
            Dim clsMars As New clsMarsData
            Dim Addresses As String
            Dim Subject As String
            Dim Body As String
            Dim SendType As String
            Dim Attach As String
            Dim Numattach As String
            Dim Extras As String
            Dim SendCc As String
            Dim SendBcc As String
            Dim SendName As String
            Dim sInBody As Boolean
            Dim retry As Boolean
            Dim mailFormat As String
            Dim x As Integer = 0
            Dim sFormat As String
            Dim Success As Boolean
            Dim fileList As String
            Dim QueueNumber As Integer
            Dim rdRcpt As Boolean
            Dim destinationID As Integer = 0
            Dim embedFile As String

10:         Try
20:             retry = Convert.ToBoolean(Convert.ToInt32(oUI.ReadRegistry("EmailRetry", 0, False)))
30:         Catch
40:             retry = False
50:         End Try

            Dim SQL As String

60:         SQL = "SELECT * FROM SendWait"

70:         oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

80:         If oRs Is Nothing = False Then

90:             Do While oRs.EOF <> True
100:                rptFileNames = Nothing

110:                x = 0

120:                Addresses = oRs("addresses").Value
130:                Subject = oRs("subject").Value
140:                Body = oRs("body").Value
150:                SendType = oRs("sendtype").Value
160:                Attach = oRs("attach").Value
170:                Numattach = oRs("numattach").Value
180:                mailFormat = RemoveNull(oRs("mailformat").Value)
190:                If IsNumeric(Numattach) = False Then
200:                    Numattach = 0
210:                End If
230:                Extras = oRs("extras").Value
240:                SendCc = IsNull(oRs("sendcc").Value, "")
250:                SendBcc = IsNull(oRs("sendbcc").Value, "")
260:                SendName = oRs("sname").Value
270:                Try
280:                    sInBody = Convert.ToBoolean(oRs("inbody").Value)
290:                Catch
300:                    sInBody = False
320:                End Try

                    ' embedFile is cleared for each row so a row whose embedfile column cannot be
                    ' read does not reuse the previous row's file. If the read-receipt fields
                    ' fail, rdRcpt falls back to False.
                    embedFile = ""
                    Try
321:                    rdRcpt = Convert.ToBoolean(oRs("readreceipt").Value)
322:                    destinationID = IsNull(oRs("destinationid").Value, 0)
                        embedFile = oRs("embedfile").Value & ""
                    Catch ex As Exception
323:                    rdRcpt = False
                    End Try

330:                sFormat = oRs("sformat").Value

340:                fileList = oRs("filelist").Value & ""

341:                If fileList Is Nothing Then
342:                    fileList = ""
343:                End If
350:                ReDim rptFileNames(0)

360:                If fileList.Length > 0 Then
                        ' The stored list is split on "|", empty pieces are skipped and the array
                        ' grows one slot at a time. For example, "a.pdf|b.pdf|" gives
                        ' rptFileNames(0) = "a.pdf" and rptFileNames(1) = "b.pdf".
                        Dim file As String

370:                    For Each file In fileList.Split("|")
380:                        If file.Length > 0 Then
390:                            ReDim Preserve rptFileNames(x)
400:                            rptFileNames(x) = file
410:                            x = x + 1
420:                        End If
430:                    Next
440:                End If

450:                QueueNumber = oRs("queuenumber").Value

460:                Success = SendMAPI(Addresses, Subject, Body, SendType, Attach, Numattach, _
                    Extras, SendCc, SendBcc, Convert.ToBoolean(sInBody), sFormat, SendName, False, embedFile, rdRcpt, destinationID)

470:                If retry = True Then
480:                    If Success = True Then
490:                        clsMarsData.WriteData("DELETE FROM SendWait WHERE QueueNumber =" & QueueNumber, True)
500:                    End If
510:                Else
520:                    clsMarsData.WriteData("DELETE FROM SendWait WHERE QueueNumber =" & QueueNumber, True)
530:                End If
540:                oRs.MoveNext()
550:            Loop
560:            oRs.Close()
570:            oRs = Nothing
            End If
        Catch ex As Exception
580:        _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, Erl, "")
            If oRs IsNot Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
        End Try
    End Function

    Function ResolveEmailAddress(ByVal sIn As String) As String
        Dim sOut As String
        Dim I As Integer = 0
        Dim Sql As String
        Dim oRs As ADODB.Recordset
        Dim Temp As String
        Dim sResult As String
        Dim oData As New clsMarsData
        Dim sMark As String
        Dim oRes() As String

        If sIn.Length = 0 Then Return String.Empty

        For Each s As String In sIn.Split(";")
            If s.Length > 0 Then
                ' The prefix test takes the first four characters in lower case, so "<[A]" matches
                ' like "<[a]". A non-empty entry shorter than four characters is taken whole and
                ' passed through as a plain address.
                sMark = s.Substring(0, Math.Min(4, s.Length)).ToLower
                ReDim Preserve oRes(I)

                Select Case sMark
                    Case "<[f]"
                        ' Replace removes every ">" in the entry, not only the closing one.
                        s = s.Replace("<[f]", String.Empty).Replace(">", String.Empty)
                        oRes(I) = ReadTextFromFile(s)
                    Case "<[a]"
                        s = s.Replace("<[a]", String.Empty).Replace(">", String.Empty)

                        Sql = "SELECT * FROM ContactAttr c INNER JOIN ContactDetail d ON c.ContactID = d.ContactID WHERE c.ContactName = '" & SQLPrepare(s) & "'"

                        oRs = clsMarsData.GetData(Sql, ADODB.CursorTypeEnum.adOpenForwardOnly)

                        If Not oRs Is Nothing Then
                            Do While oRs.EOF = False
                                sResult = oRs("emailaddress").Value & ";"

                                ' A contact address without "@" is taken as another contact name
                                ' and resolved recursively, with its expansion appended in place
                                ' of that address.
                                If sResult.IndexOf("@") < 0 Then
                                    sResult = sResult.Replace(";", String.Empty)
                                    sResult = ResolveEmailAddress("<[a]" & sResult & ">" & ";")
                                End If

                                oRs.MoveNext()

                                oRes(I) &= sResult
                            Loop

                            oRs.Close()
                        End If
                    Case "<[d]"

                        Dim oItem As New frmDataItems
                        ' The whole token, prefix included, is passed to _GetDataItemValue.
                        oRes(I) = oItem._GetDataItemValue(s) & ";"
                    Case Else
                        oRes(I) = s
                End Select

                ' Nothing becomes empty, and any non-empty piece is given a trailing ";" so the
                ' pieces concatenate into a valid list.
                If oRes(I) Is Nothing Then oRes(I) = String.Empty
                If oRes(I).EndsWith(";") = False And oRes(I).Length > 0 Then oRes(I) &= ";"
                I += 1
            End If
        Next

        ' When sIn holds only empty pieces, such as ";;", oRes is never allocated. The loop then
        ' raises and the result becomes String.Empty.
        Try
            For Each s As String In oRes
                If s.Length > 0 Then
                    Temp &= s
                End If
            Next
        Catch
            Temp = String.Empty
        End Try

        Return Temp

    End Function
End Class
