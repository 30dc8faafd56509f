Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports ADODB
Imports System.ServiceProcess
Imports System.Collections.Generic

''' <summary>
''' Sends report mail through a MAPI profile, queues mail in SendWait for later sending, and logs
''' sends and read-receipt requests. The rptFileNames field carries the package file list between
''' the queue methods and SendMAPI.
''' </summary>
Public Class clsMarsMessaging
    Dim oUI As New clsMarsUI
    Dim oSec As New clsMarsSecurity
    ' Names of the address groups currently being expanded by ResolveEmailAddress.
    Dim resolvingGroups As New List(Of String)
    ''' <summary>
    ''' Full paths of the report files for a "Package" send. ProcessEmailQueue rebuilds it for every
    ''' queued row from the pipe-separated FileList column. SendMAPI attaches every non-empty entry.
    ''' AddToMailQueue writes it back as "a.pdf|b.pdf|".
    ''' </summary>
    Dim rptFileNames() As String
    Dim sKey As String = "Software\SelreTor\BRILETEC"

    ''' <summary>
    ''' Builds a CDO message in the outbox and wraps it in a Redemption SafeMailItem. It then adds
    ''' To, CC and BCC recipients, the body, the subject and attachments, sends, and flushes
    ''' delivery. Only after all that does it log the receipt request and the EmailLog row. It
    ''' returns True only when every step ran without an exception. Any exception returns False,
    ''' skips EmailLog and is reported through _ErrorHandle.
    ''' </summary>
    Function SendMAPI(ByVal Addresses As String, ByVal Subject As String, _
    ByVal Body As String, ByVal SendType As String, Optional ByVal Attach As String = "", _
    Optional ByVal Numattach As Integer = 0, Optional ByVal Extras As String = "", _
    Optional ByVal SendCC As String = "", Optional ByVal SendBCC As String = "", _
    Optional ByVal InBody As Boolean = False, Optional ByVal sFormat As String = "", _
    Optional ByVal sName As String = "", Optional ByVal LogFailure As Boolean = True, _
    Optional ByVal readReceipt As Boolean = False, Optional ByVal destinationid As Integer = 0) As Boolean
        Dim oMsg As MAPI.Message
        Dim oRecips As MAPI.Recipients
        Dim oSession As MAPI.Session
        Dim nMax As Integer
        Dim ThisAdd() As String
        Dim sMAPI, sPass, sExtras As String
        Dim i As Integer
        Dim sAttachFile() As String
        ' Wrapper for the CDO message. Send and Attachments go through it, while recipients and
        ' ReadReceipt are set on oMsg directly.
        Dim oMail As Redemption.SafeMailItem
        Dim sAlias As String
        Dim sParentID As Object
        Dim sProfName, sServer, sThisType As String
        Dim bRetry As Boolean
        ' Used after the properties are set to copy a property from a default folder onto the
        ' message. After Send it forces delivery and releases its resources.
        Dim oUtils As Redemption.MAPIUtils

        ' The numbered labels let Erl report the last step reached when the catch runs. An
        ' "MAPIType" of "Single" logs on to the named profile with the stored password. Any other
        ' value logs on dynamically with the server and alias joined by a line feed.
        Try
10:         sMAPI = oUI.ReadRegistry("BRILETECService", "", False)

20:         sProfName = oUI.ReadRegistry("MAPIProfile", "", False)

30:         sPass = oUI.ReadRegistry("MAPIPassword", "", True)

40:         sThisType = oUI.ReadRegistry("MAPIType", "", False)

50:         sAlias = oUI.ReadRegistry("MAPIAlias", "", False)

60:         sServer = oUI.ReadRegistry("MAPIServer", "", False)

            ' The registry value is read as text and converted to an integer and then a boolean,
            ' so "1" gives 1 and then True. Any value that will not convert ends up as False.
            Try
70:             bRetry = Convert.ToBoolean(Convert.ToInt32(oUI.ReadRegistry("EmailRetry", 0, False)))
            Catch
                ' A missing or non-numeric EmailRetry value must not abort the send, so it falls
                ' back to False.
                bRetry = False
            End Try

80:         oSession = New MAPI.Session

90:         If sThisType = "Single" Then
100:            oSession.Logon(sProfName, sPass, False, True)
110:
            Else
120:            oSession.Logon(, , , True, , True, sServer & vbLf & sAlias)
130:
            End If

            'get a message object
140:        oMsg = oSession.Outbox.Messages.Add

            'set the recipient object
150:        oRecips = oMsg.Recipients

160:        oMail = New Redemption.SafeMailItem

170:        With oMail
                'get the parent ID of the mail
180:            sParentID = oSession.GetDefaultFolder(3).ID

190:            .Fields(&HE01000B) = True

                'assign the MAPI message object to our session object
200:            .Item = oMsg

                'get the number of recipeients
210:            nMax = MarsCommon.FindOccurence(Addresses, ";")

                'add the recipients
                'multiple recips separated by a semi colon
                'this puts the different addresses into and array
                'and assigns the address to the new recip.
220:            If nMax = Nothing Then nMax = 1

230:            ReDim ThisAdd(nMax)

                'add the main send to address
240:            For i = 1 To nMax
250:                ThisAdd(i) = MarsCommon.GetDelimitedWord(Addresses, i, ";")
260:                oRecips.Add(ThisAdd(i), , 1)
270:
                Next

                'add any CC addresses
280:            If SendCC <> Nothing Then
290:                nMax = MarsCommon.FindOccurence(SendCC, ";")
300:                ReDim ThisAdd(nMax)
310:                For i = 1 To nMax
320:                    ThisAdd(i) = MarsCommon.GetDelimitedWord(SendCC, i, ";")
330:                    oRecips.Add(ThisAdd(i), , 2)
340:
                    Next
350:
                End If

                'add any BCC addresses
360:            If SendBCC <> Nothing Then
370:                nMax = MarsCommon.FindOccurence(SendBCC, ";")
380:                ReDim ThisAdd(nMax)
390:                For i = 1 To nMax
400:                    ThisAdd(i) = MarsCommon.GetDelimitedWord(SendBCC, i, ";")
410:                    oRecips.Add(ThisAdd(i), , 3)
420:
                    Next
430:
                End If

440:            If (Body Is Nothing) = False Then
                    ' A Nothing body leaves the message text unset. An empty string is still
                    ' assigned.
                    .Text = Body
                End If

450:            .Subject = Subject

                'test the sendtype
460:            If SendType = "Single" Then
461:                If Attach.EndsWith(";") = False Then
462:                    Attach = Attach & ";"
463:
                    End If
                    'parse attachment and add
464:                sAttachFile = Attach.Split(";")
                    ' For a "Single" send, Attach is a semicolon list. A trailing ";" is forced,
                    ' so "a.pdf;b.xls" becomes "a.pdf;b.xls;" and splits into "a.pdf", "b.xls" and
                    ' "". The length test drops the empty last piece. These paths are not checked
                    ' for existence before they are added.
                    For Each s As String In sAttachFile
465:                    If s.Length > 0 Then
470:                        .Attachments.Add(s)
471:
                        End If
472:
                    Next
480:
                ElseIf SendType = "Package" Then

                    'add each file
490:                For Each s As String In rptFileNames
500:                    If Not s Is Nothing AndAlso s.Length > 0 Then .Attachments.Add(s)
510:
                    Next

520:
                End If

                'attach the extras
530:            If Extras <> Nothing Then
540:                sExtras = Extras

                    ' Extras is a separate semicolon list. Each entry is either a wildcard
                    ' pattern, if it contains "*", or a literal file path.
                    sAttachFile = sExtras.Split(";")

                    ' Empty entries, such as the one after a trailing ";", are skipped by the
                    ' length check inside the loop.
                    For z As Integer = 0 To sAttachFile.Length - 1
                        Dim fileNames() As String
                        Dim fileName As String

670:                    If sAttachFile(z).Length > 0 Then
680:                        If sAttachFile(z).IndexOf("*") > -1 Then
                                ' The name part of the pattern is compared with VB's Like operator
                                ' against the name part of each file in the pattern's directory. A
                                ' pattern such as "*.csv" matches "jan.csv" but not "jan.txt".
                                fileName = MarsCommon.ExtractFileName(sAttachFile(z))

690:                            fileNames = Directory.GetFiles(MarsCommon.GetDirectory(sAttachFile(z)))

                                ' Directory.GetFiles without a search option lists only files
                                ' directly in that directory, so files in subfolders are never
                                ' attached.
                                For Each s As String In fileNames
                                    If MarsCommon.ExtractFileName(s) Like fileName Then
700:                                    .Attachments.Add(s)
                                    End If

710:
                                Next

720:
                            Else
                                ' A literal extra that does not exist is skipped silently rather
                                ' than raising an error.
                                If IO.File.Exists(sAttachFile(z)) = True Then
730:                                .Attachments.Add(sAttachFile(z))
                                End If

740:
                            End If

1130:
                        End If

1140:
                    Next

570:
                End If

580:            oUtils = New Redemption.MAPIUtils()
590:            oUtils.HrSetOneProp(oMsg, &HE0A0102, oUtils.HrGetOneProp(oSession.GetDefaultFolder(3), &HFFF0102), False)

                ' A read receipt is requested only when the flag is set and a positive destination
                ' id is given. The same test gates LogReceiptRqst below, so every logged request
                ' matches a flagged message.
                If readReceipt = True And destinationid > 0 Then
591:                oMsg.ReadReceipt = True
                End If

                'send the message baby!
600:            .Send()

610:            oUtils.DeliverNow(0, 0)

620:            oUtils.Cleanup()
                oUtils = Nothing

                ' The receipt rows are written only after Send and DeliverNow return. If sending
                ' throws, the catch returns False and nothing is logged.
                If readReceipt = True And destinationid > 0 Then
621:                LogReceiptRqst(destinationid, Now, oMsg.Subject, Addresses, SendCC, SendBCC)
622:
                End If

630:
            End With

640:        SendMAPI = True

650:        EmailLog(Addresses, Subject, sName)

660:
        Catch ex As Exception
            ' EmailLog is skipped on this path, so only successful sends appear in the log.
            SendMAPI = False
            ' Erl gives the last numbered label passed, which shows which step of the send failed.
            Call MarsCommon._ErrorHandle(ex.Message, Err.Number, _
            "clsMarsMessaging.SendMAPI", Erl, _
            "")
        Finally
            Try
                If Not oUtils Is Nothing Then oUtils.Cleanup()
            Catch
            End Try
            Try
                If Not oSession Is Nothing Then CObj(oSession).Logoff()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Writes one 'Pending' ReadReceiptsLog row per To, CC and BCC address. NextCheck is the entry
    ''' time plus the destination's waitfor minutes: a mail sent at 10:00 with waitfor 30 gets
    ''' 10:30. Without a ReadReceiptsAttr row for the destination, nothing is written.
    ''' </summary>
    Private Shared Sub LogReceiptRqst(ByVal destinationID As Int32, ByVal entryDate As Date, ByVal emailSubject As String, ByVal sentTo As String, Optional ByVal sendCc As String = "", Optional ByVal sendBcc As String = "")
        Dim SQL As String
        Dim Fields As String = "LogID,DestinationID,EmailSubject,SentTo,EntryDate,NextCheck,RRStatus"
        Dim Values As String
        Dim nextCheck As Date

        Dim Rs As ADODB.Recordset
        Dim waitFor As Int32

        ' destinationID is an Int32, so it is concatenated straight into the query without
        ' quoting.
        SQL = "SELECT * FROM ReadReceiptsAttr WHERE DestinationID =" & destinationID

        Rs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Rs Is Nothing Then Exit Sub
        ' A destination with no read-receipt settings logs nothing and raises no error.
        If Rs.EOF = True Then
            Rs.Close()
            Exit Sub
        End If

        ' Minutes to wait before the first check for a receipt.
        waitFor = Rs.Fields("waitfor").Value

        nextCheck = entryDate.AddMinutes(waitFor)

        ' The settings row is no longer needed, so the recordset is closed before the inserts
        ' start.
        Rs.Close()

        ' Splitting on ";" yields an empty piece for a trailing separator. The length test below
        ' drops it.
        Dim oSend() As String = sentTo.Split(";")

        '---insert an entry for each 'TO' address
        For Each s As String In oSend
            If s.Length > 0 Then
                ' Each row gets a fresh id from CreateDataID. The dates are converted to text with
                ' the current culture and quoted as string literals.
                Values = clsMarsData.CreateDataID & "," & _
                destinationID & ",'" & MarsCommon.SQLPrepare(emailSubject) & "','" & MarsCommon.SQLPrepare(s) & "','" & _
                entryDate & "','" & nextCheck & "','Pending'"

                clsMarsData.DataItem.InsertData("ReadReceiptsLog", Fields, Values, False)
            End If
        Next

        ' Tested by length, so the default empty string writes no CC rows.
        If sendCc.Length > 0 Then
            Dim oSendCc() As String = sendCc.Split(";")

            '---insert an entry for each 'CC' address
            For Each s As String In oSendCc
                If s.Length > 0 Then
                    Values = clsMarsData.CreateDataID & "," & _
                    destinationID & ",'" & MarsCommon.SQLPrepare(emailSubject) & "','" & MarsCommon.SQLPrepare(s) & "','" & _
                    entryDate & "','" & nextCheck & "','Pending'"

                    clsMarsData.DataItem.InsertData("ReadReceiptsLog", Fields, Values, False)
                End If
            Next
        End If

        ' BCC recipients also get receipt rows, although the To and CC recipients cannot see them.
        If sendBcc.Length > 0 Then
            Dim oSendBcc() As String = sendBcc.Split(";")

            '---insert an entry for each 'BCC' address
            For Each s As String In oSendBcc
                If s.Length > 0 Then
                    Values = clsMarsData.CreateDataID & "," & _
                    destinationID & ",'" & MarsCommon.SQLPrepare(emailSubject) & "','" & MarsCommon.SQLPrepare(s) & "','" & _
                    entryDate & "','" & nextCheck & "','Pending'"

                    clsMarsData.DataItem.InsertData("ReadReceiptsLog", Fields, Values, False)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Records one row per successful send and stores the whole SendTo string unsplit. DateSent
    ''' comes from the database's Now(). On Error Resume Next means a logging failure never changes
    ''' the send result.
    ''' </summary>
    Sub EmailLog(ByVal SendTo As String, ByVal Subject As String, Optional ByVal sName As String = "")
        On Error Resume Next
        Dim oData As New clsMarsData
        Dim SQL As String
        Dim COLS As String = "LogID,ScheduleName,SendTo,Subject,DateSent"
        Dim VALS As String

        ' Single quotes are doubled inline here instead of going through SQLPrepare.
        VALS = clsMarsData.CreateDataID & ",'" & sName.Replace("'", "''") & "','" & SendTo.Replace("'", "''") & "','" & Subject.Replace("'", "''") & "', Now()"

        SQL = "INSERT INTO EmailLog (" & COLS & ") VALUES (" & VALS & ")"

        clsMarsData.WriteData(SQL, True)
    End Sub

    ''' <summary>
    ''' Stores every SendMAPI argument in a SendWait row so that ProcessEmailQueue can replay the
    ''' send later. InBody is stored as the text 'True' or 'False', and ReadReceipt as 1 or 0.
    ''' sError goes into LastResult, with LastAttempt set by the database's Now().
    ''' </summary>
    Public Sub AddToMailQueue(ByVal Addresses As String, ByVal Subject As String, _
    ByVal Body As String, ByVal SendType As String, Optional ByVal Attach As String = "", _
    Optional ByVal Numattach As Integer = 0, Optional ByVal Extras As String = "", _
    Optional ByVal SendCC As String = "", Optional ByVal SendBCC As String = "", _
    Optional ByVal sName As String = "", Optional ByVal InBody As Boolean = False, _
    Optional ByVal sFormat As String = "", Optional ByVal sError As String = "", _
    Optional ByVal ReadReceipt As Boolean = False, Optional ByVal destinationID As Integer = 0)

        Dim oData As New clsMarsData
        Dim SQL As String
        Dim Fields As String
        Dim Values As String
        Dim FileNames As String
        Dim s As String

        ' When no package list is set, FileNames stays Nothing, and the string concatenation
        ' writes an empty FileList.
        If Not rptFileNames Is Nothing Then
            For Each s In rptFileNames
                FileNames += s & "|"
            Next
        End If

        Fields = "QueueNumber,Addresses,Subject,Body,SendType,Attach,NumAttach,Extras,SendCC,SendBcc,sName,InBody,sFormat,FileList,LastResult,LastAttempt,ReadReceipt,DestinationID"

        Values = clsMarsData.CreateDataID & ",'" & MarsCommon.SQLPrepare(Addresses) & "','" & _
        MarsCommon.SQLPrepare(Subject) & "','" & MarsCommon.SQLPrepare(Body) & "','" & _
        Replace(SendType, "'", "''") & "','" & MarsCommon.SQLPrepare(Attach) & "'," & Numattach & ",'" & _
        MarsCommon.SQLPrepare(Extras) & "','" & MarsCommon.SQLPrepare(SendCC) & "','" & MarsCommon.SQLPrepare(SendBCC) & "','" & _
        MarsCommon.SQLPrepare(sName) & "','" & InBody & "','" & Replace(sFormat, "'", "''") & "','" & Replace(FileNames, "'", "''") & "','" & MarsCommon.SQLPrepare(sError) & "',Now()," & Convert.ToInt32(ReadReceipt) & "," & destinationID

        SQL = "INSERT INTO SendWait (" & Fields & ") VALUES(" & Values & ")"

        clsMarsData.WriteData(SQL, True)
    End Sub

    ''' <summary>
    ''' Replays every SendWait row through SendMAPI, with failure logging turned off. With
    ''' EmailRetry on, only rows that sent successfully are deleted, so failures are retried on the
    ''' next run. With it off, every row is deleted after a single attempt, whatever the result. No
    ''' value is returned.
    ''' </summary>
    Function ProcessEmailQueue()
        Dim SQL As String
        Dim Addresses As String
        Dim subject As String
        Dim Body As String
        Dim SendType As String
        Dim Attach As String
        Dim SendCC As String
        Dim SendBCC As String
        Dim sName As String
        Dim oRs As ADODB.Recordset
        Dim NumAttach As String
        Dim Extras As String
        Dim i As Integer
        Dim iQueue As Integer
        Dim InBody As Boolean
        Dim sFormat As String
        Dim bResult As Boolean
        Dim readReceipt As Boolean
        Dim destinationid As Integer
        Dim FileNames As String

        Dim bRetry As Boolean

        ' An exception while reading a row ends the whole pass. That row and the rows after it
        ' stay queued.
        Try

            Dim oData As New clsMarsData
            i = 0

            ' destinationID is reset only here, before the loop. If the read-receipt columns fail
            ' for a row, readReceipt becomes False and the stale id is never used.
            destinationID = 0

10:
            ' Parsed exactly as in SendMAPI. This is the value that decides whether failed rows
            ' are kept.
            Try
20:             bRetry = Convert.ToBoolean(Convert.ToInt32(oUI.ReadRegistry("EmailRetry", 0, False)))
30:
            Catch
40:             bRetry = False
50:
            End Try

60:         SQL = "SELECT * FROM SendWait"

70:         oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

80:         If Not oRs Is Nothing Then

90:             Do While oRs.EOF = False
100:                rptFileNames = Nothing

110:                i = 0

120:                Addresses = oRs.Fields("addresses").Value

130:                Subject = oRs.Fields("subject").Value

140:                Body = oRs.Fields("body").Value

150:                SendType = oRs.Fields("sendtype").Value

160:                Attach = oRs.Fields("attach").Value

170:                NumAttach = oRs.Fields("numattach").Value

180:                sFormat = MarsCommon.RemoveNull(oRs.Fields("mailformat").Value)

190:                If IsNumeric(NumAttach) = False Then
200:                    NumAttach = 0
210:
                    End If

230:                Extras = oRs.Fields("extras").Value

240:                SendCC = oRs.Fields("sendcc").Value

250:                SendBCC = oRs.Fields("sendbcc").Value

260:                sName = oRs.Fields("sname").Value

270:
                    ' A null or unconvertible inbody column must not skip the row, so it falls
                    ' back to False.
                    Try
280:                    InBody = Convert.ToBoolean(oRs.Fields("inbody").Value)
290:
                    Catch
300:                    InBody = False

                        'in case an account upgrade is required
                        'dont put this into the main error handler as it will get skipped then.
320:
                    End Try

                    'readreceipt
                    Try
321:                    readReceipt = Convert.ToBoolean(oRs.Fields("readreceipt").Value)
322:                    destinationID = MarsCommon.IsNull(oRs.Fields("destinationid").Value, 0)
                    Catch ex As Exception
323:                    readReceipt = False
                    End Try

330:                sFormat = oRs.Fields("sformat").Value

340:                FileNames = oRs.Fields("filelist").Value & ""
                    'parse to array

341:                If FileNames Is Nothing Then
342:                    FileNames = ""
343:
                    End If

350:                ReDim rptFileNames(0)

360:                If FileNames.Length > 0 Then

370:                    For Each s As String In FileNames.Split("|")
380:                        If s.Length > 0 Then
390:                            ReDim Preserve rptFileNames(i)

400:                            rptFileNames(i) = s

410:                            i += 1
420:
                            End If
430:
                        Next
440:
                    End If

450:                iQueue = oRs.Fields("queuenumber").Value

460:                bResult = SendMAPI(Addresses, Subject, Body, SendType, Attach, NumAttach, Extras, SendCC, SendBCC, Convert.ToBoolean(InBody), sFormat, sName, False, readReceipt, destinationID)

470:                If bRetry = True Then
480:                    If bResult = True Then
490:                        clsMarsData.WriteData("DELETE FROM SendWait WHERE QueueNumber =" & iQueue, True)
500:
                        End If
510:
                    Else
520:                    clsMarsData.WriteData("DELETE FROM SendWait WHERE QueueNumber =" & iQueue, True)
530:
                    End If
540:                oRs.MoveNext()
550:
                Loop
            End If
560:        oRs.Close()

570:        oRs = Nothing
        Catch ex As Exception
580:        Call MarsCommon._ErrorHandle(ex.Message, Err.Number, _
            System.Reflection.MethodBase.GetCurrentMethod.Name, Erl, _
            "")
            If Not oRs Is Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
        End Try

    End Function

    Public Function ResolveEmailAddress(ByVal sIn As String) As String
        Dim oRs As ADODB.Recordset
        Dim Sql As String
        Dim sAddresses() As String
        Dim sMark As String
        Dim oItem As frmDataItems
        Dim sResult As String
        Dim i As Integer = 0
        Dim oData As New clsMarsData
        Dim oRes() As String
        Dim sResolved As String

        ' An empty input returns an empty string before any parsing.
        If sIn.Length = 0 Then Return String.Empty

        sAddresses = sIn.Split(";")

        For Each s As String In sAddresses
            If s.Length > 0 Then
                ' Math.Min keeps Substring in range for short tokens, so "ab" falls to the literal
                ' case. Lowercasing lets "<[A]" match "<[a]".
                sMark = s.Substring(0, Math.Min(4, s.Length)).ToLower
            Else
                ' Empty tokens from ";;" or a trailing ";" get no result slot, so i counts only
                ' non-empty tokens.
                Continue For
            End If

            ReDim Preserve oRes(i)

            Select Case sMark
                Case "<[f]"
                    ' Removes the marker and every ">", so "<[f]C:\list.txt>" becomes
                    ' "C:\list.txt".
                    s = s.Replace("<[f]", String.Empty).Replace(">", String.Empty)
                    oRes(i) = MarsCommon.ReadTextFromFile(s)
                Case "<[a]"
                    s = s.Replace("<[a]", String.Empty).Replace(">", String.Empty)
                    ' The group name must match ContactName exactly. The join returns one row per
                    ' stored e-mail entry of that group.
                    Sql = "SELECT * FROM ContactAttr c INNER JOIN ContactDetail d ON c.ContactID = d.ContactID WHERE c.ContactName = '" & MarsCommon.SQLPrepare(s) & "'"

                    oRs = clsMarsData.GetData(Sql, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    If Not oRs Is Nothing Then
                        resolvingGroups.Add(s)
                        Try
                            Do While oRs.EOF = False
                                sResult = oRs.Fields("emailaddress").Value & ";"

                                ' An entry without "@" is taken as the name of another group and
                                ' resolved recursively. If Sales holds "East", this calls
                                ' ResolveEmailAddress("<[a]East>;"). A group already being
                                ' expanded adds nothing.
                                If sResult.IndexOf("@") < 0 Then
                                    sResult = sResult.Replace(";", String.Empty)
                                    If resolvingGroups.Contains(sResult) Then
                                        sResult = String.Empty
                                    Else
                                        sResult = ResolveEmailAddress("<[a]" & sResult & ">;")
                                    End If
                                End If

                                oRs.MoveNext()

                                ' Each member address is appended to this token's slot, so a whole
                                ' group fills one slot.
                                oRes(i) &= sResult
                            Loop
                        Finally
                            resolvingGroups.Remove(s)
                        End Try

                        oRs.Close()
                    End If
                Case "<[d]"
                    oItem = New frmDataItems
                    ' The whole token, marker included, is passed to _GetDataItemValue.
                    oRes(i) = oItem._GetDataItemValue(s) & ";"
                Case Else
                    oRes(i) = s
            End Select

            ' A group with no rows leaves its slot Nothing. Turning it into an empty string keeps
            ' the checks below from failing.
            If oRes(i) Is Nothing Then oRes(i) = String.Empty

            ' Empty results get no separator, so they drop out of the joined string.
            If oRes(i).EndsWith(";") = False And oRes(i).Length > 0 Then
                oRes(i) &= ";"
            End If

            i += 1
        Next

        ' If every token was empty, oRes was never dimensioned and the loop throws. The catch then
        ' returns an empty string, so ";;;" gives "".
        Try
            For Each s As String In oRes
                If s.Length > 0 Then sResolved &= s
            Next
        Catch
            sResolved = String.Empty
        End Try

        Return sResolved
    End Function
End Class
