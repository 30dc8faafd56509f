Imports Quiksoft.EasyMail.Parse

Public Class clsMarsEvent
    Dim oData As New clsMarsData
    ''' <summary>
    ''' Messages that matched the search in the most recent DoesEmailExist call, in server order.
    ''' RunEvents6 passes this list to RedirectMail and then ForwardMail and sets it to Nothing
    ''' straight after, so it only holds data between those calls.
    ''' </summary>
    Shared matchedMail As ArrayList
    ''' <summary>
    ''' Index of the current pass or message. ProcessSchedules sets it to each loop counter from 0
    ''' to loopController, and the mail helpers set it to the zero-based index of the message being
    ''' sent; m_Pointer reads and writes it.
    ''' </summary>
    Shared pointer As Integer
    ''' <summary>
    ''' Results of the current event's conditions, keyed by the conditionname column and holding
    ''' each condition's Object array (or Nothing). RunEvents6 builds a new table per event and sets
    ''' it to Nothing after the last event. Hashtable.Add throws on a repeated key, so two
    ''' conditions with the same name in one event end the run in RunEvents6's Catch;
    ''' IsConditionDuplicate checks for this.
    ''' </summary>
    Public Shared m_resultsTable As Hashtable
    ''' <summary>
    ''' Paths of downloaded .eml files and saved attachments that must be deleted once a mail
    ''' condition has been handled. DoesEmailExist starts a new list, RedirectMail and ForwardMail
    ''' add their attachment files, and RunEvents6 deletes every listed file and sets the field to
    ''' Nothing.
    ''' </summary>
    Shared cleanerFiles As ArrayList = New ArrayList
    ''' <summary>
    ''' FileStreams of downloaded messages, left open until RunEvents6 closes them just before
    ''' deleting the files listed in cleanerFiles.
    ''' </summary>
    Shared cleanerFS As ArrayList = New ArrayList

    ''' <summary>
    ''' Event that RunEvents6 is evaluating; set as each event starts and put back to 0 after the
    ''' last one.
    ''' </summary>
    Public Shared currentEventID As Integer = 0

    ''' <summary>
    ''' Written into EventHistory.StartDate by SaveEventHistory. It starts as today's date at
    ''' midnight and RunEvents6 sets it to Now as each event begins, so history rows from one event
    ''' share its start time.
    ''' </summary>
    Public Shared m_StartTime As Date = Now.Date

    Public Shared ReadOnly Property m_eventID() As Integer
        Get
            Return currentEventID
        End Get
    End Property

    ''' <summary>
    ''' Cache folder from the CachedDataPath registry value, defaulting to a Cached Data folder
    ''' under the application path.
    ''' </summary>
    Public Shared ReadOnly Property m_CachedDataPath() As String
        Get
            Dim cPath As String

            cPath = clsMarsUI.MainUI.ReadRegistry("CachedDataPath", sAppPath & "Cached Data\")

            ' Callers append a folder name directly, e.g. a setting of C:\Cache plus dbe_Orders
            ' must give C:\Cache\dbe_Orders and not C:\Cachedbe_Orders.
            If cPath.EndsWith("\") = False Then cPath &= "\"

            Return cPath
        End Get
    End Property

    ''' <summary>
    ''' Read-write access to pointer, the index of the current pass or message.
    ''' </summary>
    Public Shared Property m_Pointer() As Integer
        Get
            Return pointer
        End Get
        Set(ByVal value As Integer)
            pointer = value
        End Set
    End Property

    ''' <summary>
    ''' Runs query on a connection given as server|user|encrypted password and returns key values
    ''' taken from keyColumn. With selectType NEW it returns only keys missing from the previous
    ''' snapshot and then refreshes that snapshot; with ALL it returns every row's key. It returns
    ''' Nothing when no key qualifies, for any other selectType and on error, and RunEvents6 treats
    ''' all of these as no record found.
    ''' </summary>
    Public Shared Function DoesRecordExists(ByVal name As String, _
    ByVal query As String, _
    ByVal connectionString As String, _
    ByVal keyColumn As String, ByVal selectType As String) As Object()
        Dim oRs1 As ADODB.Recordset
        Dim oCon As ADODB.Connection
        Dim I As Integer
        Dim cachePath As String
        Dim oTestRs As ADODB.Recordset
        Dim result() As Object
        Dim sKeyValue As String
        Dim counter As Integer
        Dim Exists As Boolean
        Dim sWhere As String
        ' The connection string needs at least three parts; with fewer, the indexing just below
        ' throws IndexOutOfRangeException before the Try starts, so the exception reaches the
        ' caller instead of _ErrorHandle.
        Dim conString() As String = connectionString.Split("|")
10:     Dim serverString As String = conString(0)
20:     Dim userString As String = conString(1)
30:     Dim passwordString As String = conString(2)

60:     result = Nothing
70:     I = 0
        'loop through the database records
80:     counter = 1

110:    oCon = New ADODB.Connection
120:    oRs1 = New ADODB.Recordset

        ' A table-qualified key such as Orders.OrderID is cut to OrderID first, because recordset
        ' fields are addressed by bare column name.
        Try
130:        If keyColumn.IndexOf(".") > -1 Then
140:            keyColumn = keyColumn.Split(".")(1)
150:        End If

160:        Select Case selectType
                ' Live rows are compared with dbe_<name>\datacache.xml, written by the previous
                ' run or by the three-argument CacheData. A row whose key has no match in that
                ' file counts as new. When no cache exists yet or no key column is set, no row is
                ' compared and the result stays Nothing, so the first run only writes the
                ' snapshot.
                Case "NEW"
170:                Exists = False
                    'why are we re-opening the cache? Since the resultset will already hold this data.
                    'condition 1 might change state and we will require that new data
                    'to compare with. Condition1 might have already run and created a new
                    'cache. Since we are using two different objects during this schedule
                    'we will have different results! Therefore everytime we are retrieving
                    'cached data we need to use a new instance of the cache recordset object

180:                oCon.Open(serverString, userString, _DecryptDBValue(passwordString))
190:                oRs1.Open(query, oCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

200:                cachePath = m_CachedDataPath & "dbe_" & name.Replace("\", "").Replace("/", "").Replace("?", "").Replace("|", "").Replace("*", "").Replace(":", "")

210:                cachePath &= "\datacache.xml" 'always use the current data to loop.

220:                If System.IO.File.Exists(cachePath) And keyColumn.Length > 0 Then
230:                    oTestRs = clsMarsData.GetXML(cachePath)

240:                    While oRs1.EOF = False

250:                        clsMarsUI.MainUI.BusyProgress((counter / oRs1.RecordCount) * 100, "Checking records...")

260:                        counter += 1

270:                        oTestRs.Filter = ""

                            'should we be using keycolumn as the key which defines each record?
                            'what if the datatype in the table is text etc?
                            Try

280:                            If oRs1.Fields(keyColumn).Type = ADODB.DataTypeEnum.adChar _
                                    Or oRs1.Fields(keyColumn).Type = ADODB.DataTypeEnum.adDate _
                                    Or oRs1.Fields(keyColumn).Type = ADODB.DataTypeEnum.adDBDate _
                                    Or oRs1.Fields(keyColumn).Type = ADODB.DataTypeEnum.adLongVarChar _
                                    Or oRs1.Fields(keyColumn).Type = ADODB.DataTypeEnum.adLongVarWChar _
                                    Or oRs1.Fields(keyColumn).Type = ADODB.DataTypeEnum.adVarChar _
                                    Or oRs1.Fields(keyColumn).Type = ADODB.DataTypeEnum.adVarWChar _
                                    Or oRs1.Fields(keyColumn).Type = ADODB.DataTypeEnum.adWChar Then

290:                                oTestRs.Filter = keyColumn & "='" & SQLPrepare(oRs1(keyColumn).Value) & "'"
300:                                GoTo mynext
                                End If

                                ' Keys that are not text are compared unquoted. A null key becomes
                                ' 0, so a row with a null ID is looked up in the cache as ID=0.
                                sKeyValue = IsNull(oRs1(keyColumn).Value, 0)

                                sWhere = keyColumn & "=" & sKeyValue

310:                            oTestRs.Filter = sWhere

320:                        Catch
                                ' If reading the field type or building the filter fails, the row
                                ' is skipped rather than stopping the scan, so such a row is never
                                ' reported as new.
                                GoTo nextRecord
                            End Try

' An empty filtered cache means the key was absent from the last snapshot. The key is appended to
' result, which grows by one entry each time, e.g. three new rows give a result array with upper
' bound 2.
mynext:
330:                        If oTestRs.EOF = True Then
360:                            Exists = True

370:                            ReDim Preserve result(I)

380:                            result(I) = oRs1(keyColumn).Value

390:                            I += 1

400:                        End If

' Every path through a row, including skipped ones, advances the live recordset here.
nextRecord:
410:                        oRs1.MoveNext()
420:                    End While
430:                End If

440:                If Exists = True Or System.IO.File.Exists(cachePath) = False Then
450:                    clsMarsData.CreateXML(oRs1, cachePath)
460:                End If

470:                oCon.Close()
                ' Returns every row's key with no cache comparison, so any result at all means the
                ' query returned rows, and an empty result set leaves result as Nothing.
                Case "ALL"
490:                oCon.Open(serverString, userString, _DecryptDBValue(passwordString))
500:                oRs1.Open(query, oCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

510:                While oRs1.EOF = False
520:                    ReDim Preserve result(I)

530:                    Dim keyName As String = keyColumn

540:                    If keyColumn.IndexOf(".") > -1 Then
550:                        keyName = keyColumn.Split(".")(1)
560:                    End If

570:                    result(I) = oRs1(keyName).Value

580:                    I += 1

590:                    oRs1.MoveNext()
                    End While

600:                oRs1.Close()
                    oCon.Close()
            End Select

630:        Return result

        Catch ex As Exception
            ' Erl() returns the number of the last numbered label passed, which is why the body
            ' carries numeric labels; it shows the error log how far the method got.
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, Erl())
            ' Callers cannot tell a failure from an empty result, since both give Nothing.
            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Copies a parsed message into the MarsGlobal mail fields. The subject is replaced, but the
    ''' body text of every part and the From, To, CC and BCC addresses, each ending in ';', are
    ''' appended to what those fields already hold, so they build up unless cleared between
    ''' messages. Any failure is swallowed and leaves whatever was appended so far.
    ''' </summary>
    Private Sub _GetMailValues(ByVal msgObj As EmailMessage)
        Try
            Dim msgFrom As Address
            Dim msgTo As Address
            Dim msgCC As Address
            Dim msgBCC As Address
            Dim oBody As BodyPart

            MarsGlobal.gSubject = msgObj.Subject

            ' All parts are joined with no separator, so a message with a text and an HTML part
            ' contributes both bodies.
            For Each oBody In msgObj.BodyParts
                MarsGlobal.gBody &= oBody.BodyText
            Next

            For Each msgFrom In msgObj.From
                MarsGlobal.gFrom &= msgFrom.EmailAddress & ";"
            Next

            For Each msgTo In msgObj.To
                MarsGlobal.gTo &= msgTo.EmailAddress & ";"
            Next

            For Each msgCC In msgObj.CC
                MarsGlobal.gCc &= msgCC.EmailAddress & ";"
            Next

            For Each msgBCC In msgObj.BCC
                MarsGlobal.gBcc &= msgBCC.EmailAddress & ";"
            Next


        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Forwards each matched message to the recipients set in ForwardMailAttr for this condition,
    ''' but only when the condition's forwardmail column is true. For each message the configured
    ''' fields are parsed again, an Original Message header is added to the body, the message's
    ''' attachments are saved and attached, and the mail goes out through the configured MailType. A
    ''' failure on one message ends the loop, so later messages are not forwarded.
    ''' </summary>
    Private Shared Sub ForwardMail(ByVal Messages As ArrayList, ByVal conditionID As Integer)
        Try
            Dim oParse As New clsMarsParser
            Dim oMsg As New clsMarsMessaging
            Dim oMail As EmailMessage
            Dim oSMTP As Quiksoft.EasyMail.SMTP.EmailMessage
            Dim I As Integer = 0
            Dim oData As ADODB.Recordset
            Dim sSendTo As String
            Dim sSendCc As String
            Dim sSendBcc As String
            Dim sFormat As String
            Dim sAttach As String
            Dim sSub As String
            Dim sBody As String
            Dim forward As Boolean
            Dim server As String
            Dim strSQL As String
            Dim attachPath As String = clsMarsUI.MainUI.ReadRegistry("TempFolder", sAppPath & "Output\")
            Dim origSubj As String
            Dim origBody As String
            Dim origAttachStr As String
            Dim FromName As String
            Dim FromAddr As String
            Dim FromDate As String
            Dim origTo As String
            Dim origCc As String
            Dim origSubject As String
            Dim origMsgPart As String
            Dim nFiles As Integer

            If attachPath.EndsWith("\") = False Then attachPath &= "\"

            ' Attachments go into the Downloaded Emails folder that DoesEmailExist creates under
            ' the same temp folder.
            attachPath &= "Downloaded Emails\"

            strSQL = "SELECT * FROM EventConditions WHERE " & _
            "ConditionID =" & conditionID

            oData = clsMarsData.GetData(strSQL)

            ' No condition row means there is nothing to forward.
            If oData Is Nothing Then Return
            If oData.EOF = True Then Return

            forward = False


            Try
                ' A null or non-boolean value leaves forward False, so forwarding only happens
                ' when the column is set to true.
                forward = Convert.ToBoolean(oData("forwardmail").Value)
            Catch
            End Try

            If forward = False Then Return


            ' The condition row is closed before oData is reused for the ForwardMailAttr row.
            oData.Close()

            strSQL = "SELECT * FROM ForwardMailAttr WHERE ConditionID =" & conditionID
            oData = clsMarsData.GetData(strSQL)

            If oData Is Nothing Then Return

            ' Without a ForwardMailAttr row there are no recipients or text, so nothing is sent.
            If oData.EOF = True Then Return


            ' The ForwardMailAttr recordset is never advanced, so its first row supplies the
            ' settings for every message.
            For Each oMail In Messages
                ' Each message needs at least one From address; a message without one throws, and
                ' the outer Catch then ends forwarding for the rest.
                FromAddr = oMail.From.Item(0).EmailAddress
                FromName = oMail.From.Item(0).Name
                FromDate = oMail.Date.Date.ToString("dd MMMM yyyy HH:mm")
                origMsgPart = ""
                origSubj = ""
                origBody = ""
                origAttachStr = ""
                origCc = ""
                origTo = ""
                origSubject = ""
                oSMTP = Nothing

                ' The zero-based index of the message being forwarded is published through
                ' m_Pointer before the configured fields are parsed.
                pointer = I

                ' Parsing runs once per message rather than once before the loop, so each message
                ' gets its own parse of the same configured text.
                sSendTo = oParse.ParseString(IsNull(oData("sendto").Value, ""), False, False)
                sSendCc = oParse.ParseString(IsNull(oData("sendcc").Value, ""), False, False)
                sSendBcc = oParse.ParseString(IsNull(oData("sendbcc").Value, ""), False, False)
                sSub = oParse.ParseString(IsNull(oData("mailsubject").Value, ""), False, False)
                sBody = oParse.ParseString(IsNull(oData("mailbody").Value, ""), False, False)
                sAttach = oParse.ParseString(IsNull(oData("attachments").Value, ""), False, False)
                sFormat = IsNull(oData("mailformat").Value, "")
                server = IsNull(oData("mailserver").Value, "")

                ' Recipient lists are resolved after parsing, so the resolved list can depend on
                ' what parsing produced.
                sSendTo = clsMarsMessaging.ResolveEmailAddress(sSendTo)
                sSendCc = clsMarsMessaging.ResolveEmailAddress(sSendCc)
                sSendBcc = clsMarsMessaging.ResolveEmailAddress(sSendBcc)

                ' The configured subject is kept apart so that a blank one can later be replaced
                ' with FW: plus the original subject.
                origSubj = sSub
                origBody = sBody
                origAttachStr = ""

                Dim oRes As Address

                For Each oRes In oMail.To
                    origTo &= oRes.EmailAddress & ";"
                Next

                For Each oRes In oMail.CC
                    origCc &= oRes.EmailAddress & ";"
                Next

                origSubject = oMail.Subject

                ' Mimics a mail client's quoted header, e.g. 'From: Ann [ann@host]' on one line
                ' followed by Sent, To, Cc and Subject lines, then a blank line.
                origMsgPart = "-----Original Message-----" & vbCrLf & _
                        "From: " & FromName & " [" & FromAddr & "]" & vbCrLf & _
                        "Sent: " & FromDate & vbCrLf & _
                        "To: " & origTo & vbCrLf & _
                        "Cc: " & origCc & vbCrLf & _
                        "Subject: " & origSubject & vbCrLf & vbCrLf

                sBody &= vbCrLf & vbCrLf & origMsgPart

                Dim oPart As BodyPart
                Dim sPart As String = ""
                Dim U As Integer = 0

                ' An HTML part (Format 2) under SMTP or CRDMAIL builds a separate SMTP message
                ' from the rendered HTML with the header added on top. Any other part sets sFormat
                ' to TEXT, and a non-HTML part also replaces sPart, so only the last text part is
                ' kept. The last part decides sFormat: parts [TEXT, HTML] under SMTP end as HTML,
                ' while [HTML, TEXT] end as TEXT.
                For Each oPart In oMail.BodyParts
                    If oPart.Format = 2 And (MailType = gMailType.SMTP Or MailType = gMailType.CRDMAIL) Then
                        Dim attachDir As String = attachPath
                        Dim oHtml As HTMLFileView
                        Dim sFile As String
                        Dim r As String
                        Dim pTo As String
                        Dim pCc As String
                        Dim pBcc As String
                        Dim sHeader As String

                        ' A new SMTP message is built for each HTML part, and recipients are added
                        ' from the ';'-separated lists while empty entries are skipped.
                        oSMTP = New Quiksoft.EasyMail.SMTP.EmailMessage

                        For Each pTo In sSendTo.Split(";")
                            If pTo.Length > 0 Then
                                oSMTP.Recipients.Add(pTo, pTo, Quiksoft.EasyMail.SMTP.RecipientType.redTO)
                            End If
                        Next

                        For Each pCc In sSendCc.Split(";")
                            If pCc.Length > 0 Then
                                oSMTP.Recipients.Add(pCc, pCc, Quiksoft.EasyMail.SMTP.RecipientType.redCC)
                            End If
                        Next

                        For Each pBcc In sSendBcc.Split(";")
                            If pBcc.Length > 0 Then
                                oSMTP.Recipients.Add(pBcc, pBcc, Quiksoft.EasyMail.SMTP.RecipientType.redBCC)
                            End If
                        Next

                        Try
                            ' If the HTML view cannot be built, oHtml stays Nothing and this
                            ' message is forwarded without imported HTML content.
                            oHtml = New HTMLFileView(oMail, attachDir)
                        Catch
                        End Try

                        If oHtml Is Nothing = False Then
                            ' The first file of the view is read as the page to send. The header,
                            ' wrapped in html tags with line breaks turned into <BR>, is placed in
                            ' front of it, and the file is rewritten before import so the header
                            ' appears in the forwarded HTML.
                            sFile = oHtml.Files.Item(0)

                            r = ReadTextFromFile(sFile)

                            sHeader = "<html>" & origMsgPart.Replace(vbCrLf, "<BR>") & "</html>"

                            r = sHeader & r

                            SaveTextToFile(r, sFile)

                            oSMTP.ImportFromURI(oHtml.Files.Item(0), "file://")
                        End If

                        ' A configured subject wins; otherwise the original subject gets the FW:
                        ' prefix.
                        If origSubj = "" Then
                            oSMTP.Subject = "FW: " & oMail.Subject
                        Else
                            oSMTP.Subject = origSubj
                        End If

                        sFormat = "HTML"


                    Else
                        ' This part is plain text, and it replaces any earlier plain part rather
                        ' than being added to it.
                        If oPart.Format <> 2 Then 'this is not an HTML Formatted email but it is resident at the top
                            sPart = oPart.BodyText
                        End If

                        sFormat = "TEXT"

                    End If
                Next

                ' At most one plain-text part is added after the quoted header.
                sBody &= sPart

                ' With no configured subject, an incoming 'Invoice' is sent as 'FW: Invoice'.
                If origSubj = "" Then
                    origSubj = "FW: " & origSubject
                End If

                Dim sAttachments As String = ""

                ' Configured attachments come first, and each saved file is then added with a
                ' trailing ';'.
                sAttachments = sAttach

                For Each att As Attachment In oMail.Attachments
                    Dim attFile As String = GetAttachmentPath(attachPath, att.Filename)

                    ' True is passed as Save's second argument with the target from
                    ' GetAttachmentPath.
                    att.Save(attFile, True)

                    ' Saved files are registered so RunEvents6 deletes them after the mail
                    ' condition is finished.
                    cleanerFiles.Add(attFile)

                    sAttachments &= attFile & ";"

                    ' Files are attached to the SMTP object only when an HTML message was built;
                    ' otherwise they go out only through the sAttachments string.
                    If oSMTP Is Nothing = False Then
                        oSMTP.Attachments.Add(attFile)
                    End If
                Next

                ' Counts entries as the upper bound of the split, e.g. 'a;b;' splits into three
                ' items and gives 2, and an empty string gives 0.
                nFiles = sAttachments.Split(";").GetUpperBound(0)

                ' With no mail type configured, the exception goes to the outer Catch, which logs
                ' it and stops forwarding the remaining messages.
                Select Case MailType
                    Case gMailType.NONE
                        Throw New Exception("No messaging configuration found. Please set up your messaging in Options - Messaging")
                    Case gMailType.SMTP, gMailType.CRDMAIL
                        ' oSMTP is passed last; it is Nothing unless an HTML part was rendered.
                        clsMarsMessaging.SendSMTP(sSendTo, origSubj, sBody, "Single", sAttachments, nFiles, "", sSendCc, sSendBcc, "", False, sFormat, True, True, sFormat, server, "", "", "", oSMTP)
                    Case gMailType.MAPI
                        ' MAPI always sends TEXT, whatever format the message had.
                        clsMarsMessaging.SendMAPI(sSendTo, origSubj, sBody, "Single", sAttachments, nFiles, "", sSendCc, sSendBcc, False, "TEXT", "", True)
                    Case gMailType.GROUPWISE
                        clsMarsMessaging.SendGROUPWISE(sSendTo, sSendCc, sSendBcc, origSubj, sBody, sAttachments, "Single", "", True, False, "", True, nFiles, "", sFormat)
                End Select

                I += 1
            Next

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
        End Try
    End Sub


    ''' <summary>
    ''' Resends each matched message to the redirectto addresses with its own subject, priority,
    ''' body parts and attachments, passing the original sender's address and name to SendSMTP.
    ''' Nothing happens unless the condition's redirectmail column is true and redirectto is not
    ''' empty. Only SMTP-style mail types can send; any other type throws into the Catch, which
    ''' stops the remaining messages.
    ''' </summary>
    Private Shared Sub RedirectMail(ByVal Messages As ArrayList, ByVal ConditionID As Integer)
        Try
            Dim oMail As EmailMessage
            Dim oSMTP As Quiksoft.EasyMail.SMTP.EmailMessage
            Dim sFormat As String
            Dim oParse As New clsMarsParser
            Dim oData As ADODB.Recordset
            Dim I As Integer = 0
            Dim oMsg As New clsMarsMessaging
            Dim sSub As String, sBody As String
            Dim sDefault As String = ""
            Dim sRedirectto As String
            Dim sSQL As String
            Dim boRedirect As Boolean
            Dim pTo As String
            Dim attachPath As String = clsMarsUI.MainUI.ReadRegistry("TempFolder", sAppPath & "Output\")


            If attachPath.EndsWith("\") = False Then attachPath &= "\"

            attachPath &= "Downloaded Emails\"

            sSQL = "SELECT * FROM EventConditions WHERE " & _
            "ConditionID =" & ConditionID

            oData = clsMarsData.GetData(sSQL)

            If oData Is Nothing Then Return
            If oData.EOF = True Then Return

            boRedirect = False

            Try
                ' A null or non-boolean value counts as false, so redirecting is off unless the
                ' column is explicitly true.
                boRedirect = Convert.ToBoolean(oData("redirectmail").Value)
            Catch
            End Try

            If boRedirect = False Then Return

            ' The raw value is read here only to test for emptiness; it is parsed and resolved
            ' again for each message below.
            sRedirectto = IsNull(oData("redirectto").Value, "")

            If sRedirectto.Length = 0 Then Return

            oParse = New clsMarsParser

            For Each oMail In Messages

                pointer = I

                ' sSub holds the sender's address and sBody the sender's name, not a subject or
                ' body; both are passed positionally to SendSMTP further down.
                sSub = oMail.From.Item(0).EmailAddress
                sBody = oMail.From.Item(0).Name
                Dim sSubject As String = oMail.Subject

                oSMTP = New Quiksoft.EasyMail.SMTP.EmailMessage
                oSMTP.Subject = oMail.Subject
                ' Subject and priority are copied first, so the redirected message keeps them
                ' whatever the parts contain.
                oSMTP.Priority = oMail.Priority

                sRedirectto = oParse.ParseString(IsNull(oData("redirectto").Value, ""), False, False)

                sRedirectto = clsMarsMessaging.ResolveEmailAddress(sRedirectto)

                For Each pTo In sRedirectto.Split(";")
                    If pTo.Length > 0 Then
                        oSMTP.Recipients.Add(pTo)
                    End If
                Next

                ' HTML parts import the rendered page and plain parts are added as body parts.
                ' sFormat ends as the format of the last part.
                For Each oPart As BodyPart In oMail.BodyParts
                    If oPart.Format = 2 Then
                        Dim attachDir As String = attachPath
                        Dim oHtml As HTMLFileView


                        Try
                            oHtml = New HTMLFileView(oMail, attachDir)
                        Catch
                        End Try

                        If oHtml Is Nothing = False Then
                            oSMTP.ImportFromURI(oHtml.Files.Item(0), "file://")
                        End If

                        sFormat = "HTML"

                    Else
                        oSMTP.BodyParts.Add(oPart.BodyText)

                        sFormat = "TEXT"

                    End If
                Next

                ' Unlike ForwardMail, only the message's own attachments are sent; nothing is
                ' configured for a redirect.
                Dim sAttachments As String = ""

                For Each att As Attachment In oMail.Attachments
                    Dim attFile As String = GetAttachmentPath(attachPath, att.Filename)

                    att.Save(attFile, True)

                    cleanerFiles.Add(attFile)

                    sAttachments &= attFile & ";"

                    oSMTP.Attachments.Add(attFile)
                Next

                ' The mail type is checked only after the attachments are saved, so their files
                ' are already registered for cleanup when a redirect is refused.
                If MailType = gMailType.MAPI Or MailType = gMailType.GROUPWISE Or MailType = gMailType.NONE Then
                    Throw New Exception("The selected BRILETEC mail type does not support mail redirection. Please use SMTP ot BRILETECMail")
                Else
                    ' The body string is empty because the content travels in oSMTP; the server
                    ' argument is 'Default', and the attachment count comes from the parsed
                    ' message.
                    clsMarsMessaging.SendSMTP(sRedirectto, sSubject, sDefault, "Single", sAttachments, oMail.Attachments.Count, "", "", "", "", False, sFormat, True, True, sFormat, "Default", "", sBody, sSub, oSMTP)
                End If

                I += 1
            Next

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
        End Try
    End Sub

    ''' <summary>
    ''' Builds a path inside folder from an attachment's file name. Only the last path segment is
    ''' kept and characters the OS forbids in file names become '_', e.g. '../x/re:port.pdf' gives
    ''' 're_port.pdf' on Windows. A null name is treated as empty.
    ''' </summary>
    Private Shared Function GetAttachmentPath(ByVal folder As String, ByVal fileName As String) As String
        Dim sName As String = If(fileName, "").Replace("/", "\")

        sName = sName.Substring(sName.LastIndexOf("\") + 1)

        For Each c As Char In IO.Path.GetInvalidFileNameChars
            sName = sName.Replace(c, "_"c)
        Next

        ' An empty or all-dot name would point at folder itself or its parent; a leading '_' keeps
        ' it a file inside folder, e.g. '' becomes '_' and '..' becomes '_..'.
        If sName.Trim("."c).Length = 0 Then sName = "_" & sName

        Return folder & sName
    End Function

    ''' <summary>
    ''' Logs into the POP3 server, downloads every message into a uniquely named .eml file under the
    ''' temp folder's Downloaded Emails, parses it and tests it with searchEmail. Each match is
    ''' added to matchedMail and as a row of emailData, whose columns RunEvents6 defines. When
    ''' Download is true, the matched messages are deleted from the server once the scan ends.
    ''' Returns True if at least one message matched and False when none did or on error;
    ''' ConditionID is not used in the body.
    ''' </summary>
    Public Shared Function DoesEmailExist(ByVal mailserver As String, _
    ByVal username As String, ByVal password As String, ByVal Download As Boolean, _
    ByVal searchString As String, ByVal AnyAll As String, ByRef emailData As DataTable, _
    ByVal ConditionID As Integer) As Boolean
        ' Both mail components get their license key before the POP3 object below is used.
        Quiksoft.EasyMail.POP3.License.Key = "YOUR-EASYMAIL-LICENSE-KEY"

        Quiksoft.EasyMail.Parse.License.Key = "YOUR-EASYMAIL-LICENSE-KEY"
        Dim I As Integer = 0
        Dim oPop As New Quiksoft.EasyMail.POP3.POP3
        Dim sPath As String
        Dim IDs() As Integer
        Dim oData As New clsMarsData
        Dim pExists As Boolean
        Dim oMail As EmailMessage
        Dim er As Integer
        Dim O() As Object = New Object(6) {}
        Dim hTable As Hashtable
        Dim f As Boolean
        Dim dFile As String
        Dim oFS As IO.FileStream 'this filestream is used to delete the temp eml file so that the process cannot be hijacked by another process
        Dim msgFrom As String
        Dim msgTo As String
        Dim msgCc As String
        Dim msgBcc As String
        Dim msgSubject As String
        Dim msgBody As String
        Dim msgDate As DateTime
        Dim oReply As Address
        Dim oCC As Address
        Dim oTo As Address
        Dim oBcc As Address
        Dim oPart As BodyPart
        Dim dR As DataRow

        ' Each call starts new lists, so files from an earlier call must already be cleaned up;
        ' RunEvents6 does this after every mail condition.
        cleanerFiles = New ArrayList
        cleanerFS = New ArrayList
        matchedMail = New ArrayList

        Try
            sPath = clsMarsUI.MainUI.ReadRegistry("TempFolder", sAppPath & "Output\")

            sPath &= "\Downloaded Emails\"

            ' Created on demand so the FileStreams below can open files there.
            If IO.Directory.Exists(sPath) = False Then
                IO.Directory.CreateDirectory(sPath)
            End If

            clsMarsUI.MainUI.BusyProgress(30, "Connecting to mail server...")

            oPop.Connect(mailserver)

            clsMarsUI.MainUI.BusyProgress(60, "Logging into mail server...")

            oPop.Login(username, password, 2)

            Dim nCount As Integer = oPop.GetMessageCount

            For I = 1 To nCount
                msgFrom = ""
                msgTo = ""
                msgCc = ""
                msgBcc = ""
                msgSubject = ""
                msgBody = ""
                msgDate = Nothing
                ' Each message starts with empty TEXT and HTML entries, so the msgTEXT and msgHTML
                ' columns are never null.
                hTable = New Hashtable
                With hTable
                    .Add("TEXT", "")
                    .Add("HTML", "")
                End With


                ' Progress is the share of messages handled, e.g. message 3 of 12 shows 25%.
                clsMarsUI.MainUI.BusyProgress((I / nCount) * 100, "Parsing emails..." & CInt((I / nCount) * 100) & "%", False)

                f = False

                ' A new data ID in braces gives every download its own file, so messages never
                ' overwrite each other.
                dFile = sPath & "{" & clsMarsData.CreateDataID() & "}.eml"

                ' ReadWrite access lets the same stream take the download and then be read back
                ' for parsing.
                oFS = New IO.FileStream(dFile, IO.FileMode.Create, IO.FileAccess.ReadWrite)

                oPop.DownloadMessage(I, oFS)

                ' The download leaves the position at the end, and parsing must start from the
                ' first byte.
                oFS.Position = 0

                oMail = New EmailMessage(oFS)

                For Each oReply In oMail.From
                    msgFrom &= oReply.EmailAddress & ";"
                Next

                For Each oTo In oMail.To
                    msgTo &= oTo.EmailAddress & ";"
                Next

                For Each oCC In oMail.CC
                    msgCc &= oCC.EmailAddress & ";"
                Next

                For Each oBcc In oMail.BCC
                    msgBcc &= oBcc.EmailAddress & ";"
                Next

                msgSubject = oMail.Subject

                ' hTable keeps the last part of each format, while msgBody joins all parts for
                ' searching.
                For Each oPart In oMail.BodyParts
                    If oPart.Format = 2 Then
                        hTable("HTML") = oPart.BodyText
                    Else
                        hTable("TEXT") = oPart.BodyText
                    End If

                    msgBody &= oPart.BodyText
                Next

                ' From, To, CC, BCC, subject and the joined body are searched as ';'-joined
                ' address lists and plain text.
                If searchEmail(searchString, _
                msgFrom, msgTo, msgCc, msgBcc, msgSubject, msgBody, AnyAll) = True Then
                    pExists = True

                    matchedMail.Add(oMail)

                    dR = emailData.NewRow

                    With dR
                        ' MsgID is the POP3 message number, not a row counter.
                        .Item("MsgID") = I
                        .Item("MsgFrom") = msgFrom
                        .Item("MsgTo") = msgTo
                        .Item("MsgCc") = msgCc
                        .Item("MsgBcc") = msgBcc
                        .Item("MsgSubject") = msgSubject
                        .Item("msgBody") = msgBody
                        .Item("msgDate") = oMail.Date.Date
                        .Item("msgTEXT") = hTable("TEXT")
                        .Item("msgHTML") = hTable("HTML")
                    End With

                    emailData.Rows.Add(dR)


                    ' er starts at 0, so IDs grows by one slot for each match and stays Nothing
                    ' when nothing matched.
                    ReDim Preserve IDs(er)

                    IDs(er) = I

                    er += 1

                End If

                ' Every downloaded file and its still-open stream are registered for cleanup,
                ' whether the message matched or not.
                cleanerFiles.Add(dFile)
                cleanerFS.Add(oFS)
            Next

            ' Failures while deleting or disconnecting are ignored, so the match result is still
            ' returned. Under POP3, DELE only marks a message, and the server removes it when the
            ' session ends with QUIT.
            Try
                If Download = True Then
                    If IDs Is Nothing = False Then
                        For Each ID As Integer In IDs
                            oPop.DeleteMessage(ID)
                        Next
                    End If
                End If

                oPop.Disconnect()
            Catch
            End Try

            Return pExists

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Query is a '|'-separated list of criteria, each field_operator_value, e.g.
    ''' 'Subject_contains_invoice|From_=_sales'. Fields are from, to, cc, bcc, subject and message;
    ''' operators are =, &lt;&gt;, contains, does not contain, begins with and ends with, all
    ''' compared case-insensitively. ANY returns True when one criterion holds and ALL when every
    ''' one does; an empty query returns True.
    ''' </summary>
    Private Shared Function searchEmail(ByVal Query As String, ByVal msgFrom As String, _
    ByVal msgTo As String, ByVal msgCc As String, ByVal msgBcc As String, _
    ByVal msgSubject As String, ByVal msgBody As String, ByVal AnyAll As String) As Boolean
        Dim criteria() As String = Query.Split("|")
        Dim cri As String
        Dim ctr As Integer
        Dim resultArray() As Boolean
        Dim result As Boolean
        Dim part1 As String
        Dim newValue As String
        Dim newPart2 As String
        Dim part2 As String

        For Each cri In criteria
            ' Empty entries, such as the one after a trailing '|', are skipped and get no result
            ' slot.
            If cri.Length = 0 Then Continue For

            ReDim Preserve resultArray(ctr)
            resultArray(ctr) = False 'set as false initially


            part1 = cri.Split("_")(0).Trim
            part2 = cri.Split("_")(1).Trim
            ' The third piece comes from a split limited to three parts, so the value may itself
            ' contain '_': 'Subject_contains_q1_report' gives q1_report. A criterion with fewer
            ' than three pieces throws here, and DoesEmailExist's Catch then returns False.
            newPart2 = cri.Split(New Char() {"_"c}, 3)(2).Trim


            newValue = "" 'clear any existing value from prev. run.

            ' An unknown field leaves newValue empty, so the criterion is tested against an empty
            ' string.
            Select Case part1.ToLower
                Case "from"
                    newValue = msgFrom
                Case "to"
                    newValue = msgTo
                Case "cc"
                    newValue = msgCc
                Case "bcc"
                    newValue = msgBcc
                Case "subject"
                    newValue = msgSubject
                Case "message"
                    newValue = msgBody
            End Select

            'now to check the values
            Select Case part2.ToLower
                Case "="
                    If newValue.ToLower = newPart2.ToLower Then
                        resultArray(ctr) = True
                    End If
                Case "<>"
                    If newValue.ToLower <> newPart2.ToLower Then
                        resultArray(ctr) = True
                    End If
                ' Like treats *, ?, # and [ in the value as pattern characters, so 'contains #1'
                ' also matches text such as '11', because # stands for any one digit.
                Case "contains"
                    If newValue.ToLower Like "*" & newPart2.ToLower & "*" Then
                        resultArray(ctr) = True
                    End If
                Case "does not contain"
                    ' Like and = have equal precedence and run left to right, so this tests that
                    ' the Like match is False.
                    If newValue.ToLower Like "*" & newPart2.ToLower & "*" = False Then
                        resultArray(ctr) = True
                    End If
                Case "begins with"
                    If newValue.ToLower Like newPart2.ToLower & "*" Then
                        resultArray(ctr) = True
                    End If
                Case "ends with"
                    If newValue.ToLower Like "*" & newPart2.ToLower Then
                        resultArray(ctr) = True
                    End If
            End Select

            ctr += 1 'counter for the next array index
        Next

        'if any user wants ANY or ALL
        'AND and OR operators are not supported

        If resultArray Is Nothing = False Then

            ' A mode other than ANY or ALL falls through to the final Return, which gives result's
            ' default of False.
            If AnyAll = "ANY" Then
                If Array.IndexOf(resultArray, True) > -1 Then
                    Return True
                Else
                    Return False
                End If
            ElseIf AnyAll = "ALL" Then
                If Array.IndexOf(resultArray, False) > -1 Then
                    Return False
                Else
                    Return True
                End If
            End If
        Else
            'if there is no query just return true!!!
            Return True
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns the first process whose main window title matches windowName case-insensitively, or
    ''' Nothing. A name with '*' is used as a Like pattern, e.g. '*notepad' matches 'Untitled -
    ''' Notepad'; otherwise the titles must be equal.
    ''' </summary>
    Private Shared Function DoesWindowExist(ByVal windowName As String) As Process
        Dim oProc As Process

        If windowName.IndexOf("*") > -1 Then
            For Each oProc In Process.GetProcesses
                If WindowTitles.MainWindowTitle(oProc).ToLower Like windowName.ToLower Then
                    Return oProc
                End If
            Next
        Else
            For Each oProc In Process.GetProcesses
                If WindowTitles.MainWindowTitle(oProc).ToLower = windowName.ToLower Then
                    Return oProc
                End If
            Next
        End If

        Return Nothing
    End Function

    'Mono gives no working-set limits of another process: reading one throws, and the value stays empty
    Private Shared Function WorkingSetLimit(ByVal oProc As Process, ByVal bMax As Boolean) As Object
        ' bMax chooses MaxWorkingSet; otherwise MinWorkingSet is read.
        Try
            Return If(bMax, oProc.MaxWorkingSet, oProc.MinWorkingSet)
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns the first process whose name matches processName case-insensitively, or Nothing. A
    ''' name with '*' is used as a Like pattern; otherwise the names must be equal. Process names
    ''' have no .exe extension, so 'notepad' matches and 'notepad.exe' does not.
    ''' </summary>
    Private Shared Function DoesProcessExist(ByVal processName As String) As Process
        Dim oProc As Process

        If processName.IndexOf("*") > -1 Then
            For Each oProc In Process.GetProcesses
                If oProc.ProcessName.ToLower Like processName.ToLower Then
                    Return oProc
                End If
            Next
        Else
            For Each oProc In Process.GetProcesses
                If oProc.ProcessName.ToLower = processName.ToLower Then
                    Return oProc
                End If
            Next
        End If

        Return Nothing
    End Function


    ''' <summary>
    ''' Evaluates every EventAttr6 event with Status 1, or only eventID when it is non-zero,
    ''' whatever its status. For each event the conditions run in recordset order: exitCond records
    ''' whether each one was met and resultArray the upper bound of its result array. ANY needs one
    ''' met condition and ALL needs every one; the largest resultArray entry becomes loopController,
    ''' so resultArray [2, 0, 4] makes ProcessSchedules run passes 0 to 4, five in all.
    ''' </summary>
    Public Shared Function RunEvents6(Optional ByVal eventID As Integer = 0) As Boolean
        Dim ConnectionPerform As String = ""
        Dim sAllAny As String = ""
        Dim sEvent As String = ""
        Dim oRs As ADODB.Recordset
        Dim sSearch As String
        Dim strSQL As String
        Dim resultData() As Object
        Dim conditionName As String
        Dim conditionID As Integer
        Dim resultCount As Integer
        Dim loopController As Integer = 0
        Dim returnValue As Boolean
        Dim executionFlow As String = "AFTER"
        Dim DetectInserts As Boolean


        ' One exception anywhere ends the whole run; the Catch logs the event and condition being
        ' handled, and m_resultsTable and currentEventID keep their values.
        Try

10:         If eventID = 0 Then
20:             strSQL = "SELECT * FROM EventAttr6 WHERE Status =1"
30:         Else
40:             strSQL = "SELECT * FROM EventAttr6 WHERE EventID =" & eventID
50:         End If

60:         oRs = clsMarsData.GetData(strSQL)

80:         If Not oRs Is Nothing Then

90:             While oRs.EOF = False

100:                clsMarsUI.MainUI.BusyProgress(10, "Loading condition details...")
120:                m_StartTime = Now
130:                eventID = oRs("eventid").Value
140:                sAllAny = oRs("anyall").Value
150:                ConnectionPerform = oRs("scheduletype").Value
160:                executionFlow = IsNull(oRs("executionflow").Value, "AFTER")
161:                sEvent = oRs("eventname").Value
162:                MarsGlobal.gScheduleName = sEvent

170:                currentEventID = eventID

                    'start with the first condition
190:                Dim oCon As ADODB.Recordset = clsMarsData.GetData("SELECT * FROM EventConditions WHERE EventID =" & eventID)

200:                m_resultsTable = New Hashtable

                    '1. discover whether to run or not by testing all the conditions
                    'run through each condition and store the result
                    'if any condition resulted true then run
                    'else don't run the schedule

                    'but we still need to know the results of the checks performed in case
                    'they are to be passed as parameters

210:                resultCount = 0

220:                Dim exitCond() As Boolean = Nothing
230:                Dim resultArray() As Integer = Nothing

240:                While oCon.EOF = False
250:                    conditionName = oCon("conditiontype").Value
260:                    returnValue = Convert.ToBoolean(oCon("returnvalue").Value)
270:                    sSearch = oCon("conditionname").Value
280:                    conditionID = oCon("conditionid").Value

290:                    ReDim Preserve exitCond(resultCount)
300:                    ReDim Preserve resultArray(resultCount)

320:                    clsMarsUI.MainUI.BusyProgress(30, "Processing condition: " & conditionName)

330:                    exitCond(resultCount) = False
340:                    resultArray(resultCount) = 0

350:                    Select Case conditionName.ToLower
                            ' The condition name serves as the cache name, searchcriteria as the
                            ' query and the anyall column as DoesRecordExists' selectType (NEW or
                            ' ALL). A non-empty result meets a condition that expects true and
                            ' sets its pass count, e.g. three new keys give resultArray 2 and
                            ' three passes; Nothing meets a condition that expects false.
                            Case "database record exists"
                                Dim sSQL As String
                                Dim w As String
                                Dim x As String
                                Dim sKeyColumn As String

361:                            sSQL = oCon("searchcriteria").Value
362:                            w = oCon("connectionstring").Value
363:                            sKeyColumn = oCon("keycolumn").Value
364:                            x = IsNull(oCon("anyall").Value, "")

370:                            resultData = clsMarsEvent.DoesRecordExists(sSearch, sSQL, w, sKeyColumn, x)

380:                            If resultData Is Nothing = False Then
390:                                If returnValue = True Then
400:                                    exitCond(resultCount) = True
410:                                End If

420:                                m_resultsTable.Add(sSearch, resultData)

430:                                resultArray(resultCount) = resultData.GetUpperBound(0)
440:                            Else
450:                                If returnValue = False Then
460:                                    exitCond(resultCount) = True
470:                                End If
480:                            End If

                            ' Changed keys meet a condition that expects true and set its pass
                            ' count; Nothing meets one that expects false. The keys are stored in
                            ' m_resultsTable even when returnValue is false.
                            Case "database record has changed"
                                Dim changedKeys As Object()

520:                            DetectInserts = oCon("detectinserts").Value

530:                            changedKeys = HasDataChanged(sSearch, oCon("searchcriteria").Value, oCon("connectionstring").Value, oCon("keycolumn").Value, DetectInserts)

540:                            If changedKeys Is Nothing = False Then
550:                                If returnValue = True Then
560:                                    exitCond(resultCount) = True

570:                                    resultArray(resultCount) = changedKeys.GetUpperBound(0)
580:                                End If

590:                                m_resultsTable.Add(sSearch, changedKeys)
600:                            Else
610:                                If returnValue = False Then
620:                                    exitCond(resultCount) = True
630:                                End If
                                End If

                            ' The condition is met when the file's existence equals returnValue.
                            ' Only an existence check that was met stores results: file name,
                            ' directory, last write time and creation time, in that order.
                            Case "file exists"
650:                            resultData = Nothing

660:                            Dim FilePath As String = oCon("filepath").Value

670:                            If IO.File.Exists(FilePath) = returnValue Then
680:                                exitCond(resultCount) = True
690:                            End If

700:                            If returnValue = True And exitCond(resultCount) = True Then
710:                                ReDim resultData(3)

720:                                Dim oV As FileVersionInfo = FileVersionInfo.GetVersionInfo(FilePath)

730:                                resultData(0) = ExtractFileName(FilePath)
740:                                resultData(1) = GetDirectory(FilePath)
750:                                resultData(2) = IO.File.GetLastWriteTime(FilePath)
760:                                resultData(3) = IO.File.GetCreationTime(FilePath)

770:                                m_resultsTable.Add(sSearch, resultData)
780:                            End If

                            ' The keycolumn column holds the last seen write time. When the
                            ' condition is met the current time is written back, so a
                            ' modified-is-true check fires once per change and then waits for the
                            ' next one. A modified-is-false check fires while the time is
                            ' unchanged and writes the same value again.
                            Case "file has been modified"

830:                            Dim fpath As String = oCon("filepath").Value
840:                            Dim ModDate As Date = ConDateTime(oCon("keycolumn").Value)
850:                            Dim fileMod As Date = ConDateTime(IO.File.GetLastWriteTime(fpath))

860:                            If (fileMod <> ModDate) = returnValue Then
870:                                exitCond(resultCount) = True
                                    'update the database
880:                                clsMarsData.WriteData("UPDATE EventConditions SET KeyColumn = '" & fileMod & "' WHERE ConditionID =" & conditionID)
890:                            Else
900:                                exitCond(resultCount) = False
910:                            End If

920:                            If returnValue = True And exitCond(resultCount) = True Then
930:                                ReDim resultData(3)

940:                                Dim oV As FileVersionInfo = FileVersionInfo.GetVersionInfo(fpath)

950:                                resultData(0) = ExtractFileName(fpath)
960:                                resultData(1) = GetDirectory(fpath)
970:                                resultData(2) = IO.File.GetLastWriteTime(fpath)
980:                                resultData(3) = IO.File.GetCreationTime(fpath)

990:                                m_resultsTable.Add(sSearch, resultData)
1000:                           End If

                            ' Results hold the name, window title, total and user CPU minutes,
                            ' maximum and minimum working set (Nothing where unreadable) and the
                            ' process ID. They are filled only when a found process was expected,
                            ' but an entry is added under the condition's name in every case.
                            ' resultArray stays 0, so this condition alone gives one pass.
                            Case "process exists"
1030:                           Dim pResults As Object() = Nothing
1040:                           Dim oProc As Process = Nothing

1050:                           Dim pName As String = oCon("searchcriteria").Value

1060:                           oProc = DoesProcessExist(pName)

1070:                           If oProc Is Nothing = False Then
1080:                               If returnValue = True Then
1090:                                   exitCond(resultCount) = True
1100:                               Else
1110:                                   exitCond(resultCount) = False
1120:                               End If
1130:                           ElseIf oProc Is Nothing = True Then
1140:                               If returnValue = True Then
1150:                                   exitCond(resultCount) = False
1160:                               Else
1170:                                   exitCond(resultCount) = True
1180:                               End If
1190:                           End If

1200:                           If returnValue = True And exitCond(resultCount) = True Then
1210:                               ReDim pResults(6)

1220:                               pResults(0) = oProc.ProcessName
1230:                               pResults(1) = WindowTitles.MainWindowTitle(oProc)
1240:                               pResults(2) = oProc.TotalProcessorTime.TotalMinutes
1250:                               pResults(3) = oProc.UserProcessorTime.TotalMinutes
1260:                               pResults(4) = WorkingSetLimit(oProc, True)
1270:                               pResults(5) = WorkingSetLimit(oProc, False)
1280:                               pResults(6) = oProc.Id
1290:                           End If

1300:                           m_resultsTable.Add(sSearch, pResults)


                            ' Unless running from the editor, polling waits pollinginterval
                            ' minutes (5 when null) since lastpolled. While waiting, GoTo
                            ' jumpCheck skips every other condition of this event as well as the
                            ' firing decision. The search text comes from searchcriteria and the
                            ' ANY or ALL mode from anyall, and both are passed positionally to
                            ' DoesEmailExist.
                            Case "unread email is present"

1330:                           Dim bResults As Boolean = False
1340:                           Dim nInterval As Integer = IsNull(oCon("pollinginterval").Value, 5)
1350:                           Dim dLastPoll As Date = IsNull(oCon("lastpolled").Value, Date.Now)
1360:                           Dim sServer As String = oCon("popserver").Value
1370:                           Dim sUser As String = oCon("popuser").Value
1380:                           Dim sPassword As String = _DecryptDBValue(oCon("poppassword").Value)
1390:                           Dim bRemove As Boolean = Convert.ToBoolean(oCon("popremove").Value)
1400:                           Dim AnyAll As String = oCon("searchcriteria").Value
1410:                           Dim filter As String = oCon("anyall").Value

1420:                           If MarsGlobal.RunEditor = False Then 'if not running from the editor
1430:                               If Now.Subtract(dLastPoll).TotalMinutes < nInterval Then
1440:                                   GoTo jumpCheck
1450:                               End If
1460:                           End If

                                '************************************
                                'First set up the tables needed to hold the email information
                                'these are sent to the subroutine that will populate it with data.

1470:                           Dim memoryTable As New Data.DataTable("EmailData")

1480:                           With memoryTable.Columns
1490:                               .Add("MsgID", Type.GetType("System.Int32"))
1500:                               .Add("MsgFrom", Type.GetType("System.String"))
1510:                               .Add("MsgTo", Type.GetType("System.String"))
1520:                               .Add("MsgCc", Type.GetType("System.String"))
1530:                               .Add("MsgBcc", Type.GetType("System.String"))
1540:                               .Add("MsgSubject", Type.GetType("System.String"))
1550:                               .Add("MsgBody", Type.GetType("System.String"))
1560:                               .Add("MsgDate", Type.GetType("System.DateTime"))
                                    ' DoesEmailExist writes 'msgTEXT', 'msgBody' and similar
                                    ' names; DataRow lookup by name falls back to a
                                    ' case-insensitive match, so these columns are still found.
                                    .Add("MsgTEXT", Type.GetType("System.String"))
                                    .Add("MsgHTML", Type.GetType("System.String"))
1570:                           End With

1580:                           bResults = DoesEmailExist(sServer, sUser, _
                                sPassword, bRemove, AnyAll, filter, memoryTable, conditionID)

1590:                           If bResults = True Then
1600:                               If returnValue = True Then
1610:                                   ReDim resultData(0)

1620:                                   resultData(0) = memoryTable

1630:                                   exitCond(resultCount) = True
1640:                                   resultArray(resultCount) = IIf(memoryTable.Rows.Count = 0, 0, memoryTable.Rows.Count - 1)
1650:                               End If
1660:                               m_resultsTable.Add(sSearch, resultData)

1661:                               RedirectMail(matchedMail, conditionID)

1662:                               ForwardMail(matchedMail, conditionID)

1670:                               matchedMail = Nothing

1671:                           Else
1680:                               If returnValue = False Then
1690:                                   exitCond(resultCount) = True
1700:                               End If

                                End If

                                'close filestreams
1663:                           For Each fStrm As IO.FileStream In cleanerFS
1664:                               fStrm.Close()
                                Next

                                'delete files
1665:                           For Each afile As String In cleanerFiles
1666:                               IO.File.Delete(afile)
1667:                           Next

1668:                           cleanerFiles = Nothing
1669:                           cleanerFS = Nothing

1710:                           strSQL = "UPDATE EventConditions SET LastPolled = [cd] WHERE ConditionID =" & conditionID

1720:                           If gConType = "DAT" Then
1730:                               strSQL = strSQL.Replace("[cd]", "Now()")
1740:                           Else
1750:                               strSQL = strSQL.Replace("[cd]", "GetDate()")
1760:                           End If

1770:                           clsMarsData.WriteData(strSQL)

                            ' Same decision as 'process exists', but matched on window title; CPU
                            ' times are stored here as TimeSpan values rather than minutes.
                            Case "window is present"
1790:                           resultData = Nothing
1800:                           Dim oProc As Process = Nothing
1810:                           Dim wName As String = oCon("searchcriteria").Value

1820:                           oProc = DoesWindowExist(wName)

1830:                           If oProc Is Nothing = False Then
1840:                               If returnValue = True Then
1850:                                   exitCond(resultCount) = True
1860:                               Else
1870:                                   exitCond(resultCount) = False
1880:                               End If
1890:                           ElseIf oProc Is Nothing = True Then
1900:                               If returnValue = True Then
1910:                                   exitCond(resultCount) = False
1920:                               Else
1930:                                   exitCond(resultCount) = True
1940:                               End If
1950:                           End If

1960:                           If returnValue = True And exitCond(resultCount) = True Then
1970:                               ReDim resultData(6)

1980:                               resultData(0) = oProc.ProcessName
1990:                               resultData(1) = WindowTitles.MainWindowTitle(oProc)
2000:                               resultData(2) = oProc.TotalProcessorTime
2010:                               resultData(3) = oProc.UserProcessorTime
2020:                               resultData(4) = WorkingSetLimit(oProc, True)
2030:                               resultData(5) = WorkingSetLimit(oProc, False)
2040:                               resultData(6) = oProc.Id
2050:                           End If

2060:                           m_resultsTable.Add(sSearch, resultData)
                        End Select

2070:                   resultCount += 1
2080:                   oCon.MoveNext()
2090:               End While

2100:               oCon.Close()


2110:               clsMarsUI.MainUI.BusyProgress(40, "Processing results...")

2120:               Dim bFire As Boolean = False

2130:               If exitCond Is Nothing = True Then

                    Else
2140:                   If sAllAny = "ANY" Then

2150:                       If Array.IndexOf(exitCond, True) > -1 Then
2160:                           bFire = True
2170:                       End If

2180:                   ElseIf sAllAny = "ALL" Then

2190:                       If Array.IndexOf(exitCond, False) > -1 Then
2200:                           bFire = False
2210:                       Else
2220:                           bFire = True
2230:                       End If
2240:                   End If

2250:                   loopController = 0

2260:                   For Each nCount As Integer In resultArray
2270:                       If nCount > loopController Then
2280:                           loopController = nCount
2290:                       End If
2300:                   Next

2310:                   If bFire = True Then
2320:                       clsMarsUI.MainUI.BusyProgress(80, "Processing schedules...")

2330:                       ProcessSchedules(eventID, oRs, loopController, executionFlow)
2340:                   End If

                    End If

' Reached after every event and also from the polling wait of a mail condition.
jumpCheck:
2350:               oRs.MoveNext()
2360:           End While

2370:           clsMarsUI.MainUI.BusyProgress(0, "Ready", True)
2380:           oRs.Close()
2390:           m_resultsTable = Nothing
2400:           currentEventID = 0
2410:       End If


        Catch ex As Exception
            ' The event and condition names are added to the message so the log shows which
            ' condition failed.
            MarsGlobal._ErrorHandle(sEvent & ": " & sSearch & " [" & ex.Message & "]", Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, Erl())
        End Try
    End Function

    ''' <summary>
    ''' Runs the event's work loopController + 1 times, setting pointer to each pass index from 0.
    ''' scheduletype chooses the work: 'none' runs only the event's tasks, 'new' runs the reports
    ''' whose PackID is the event ID together with the tasks, and 'existing' runs the schedules
    ''' linked in EventSchedule through ExecuteSchedule. executionFlow AFTER, BEFORE or BOTH places
    ''' the tasks after the schedule, before it, or both.
    ''' </summary>
    Private Shared Sub ProcessSchedules(ByVal eventID As Integer, ByVal oRs As ADODB.Recordset, ByVal loopController As Integer, ByVal executionFlow As String)
        Dim lC As Integer = 0
        Dim bResult As Boolean = True

        Dim oRes As ADODB.Recordset
        Dim oTask As New clsMarsTask
        Dim scheduleName As String = ""

        Select Case LCase(oRs("scheduletype").Value)
            Case "none"

                For lC = 0 To loopController
                    pointer = lC
                    ' Each pass writes its own history row, with the global error text when the
                    ' tasks report failure.
                    bResult = oTask.ProcessTasks(eventID)

                    If bResult = True Then
                        SaveEventHistory(eventID, bResult)
                    Else
                        SaveEventHistory(eventID, bResult, gErrorDesc & " [" & gErrorNumber & "]")
                    End If
                Next

            Case "new"
                Dim oSchedule As clsMarsReport
                Dim sSql As String
                Dim sMsg As String

                For lC = 0 To loopController
                    pointer = lC
                    ' The report list is read again on every pass, so each pass sees the current
                    ' ReportAttr rows.
                    sSql = "SELECT ReportID,ReportTitle FROM ReportAttr WHERE PackID =" & eventID

                    oRes = clsMarsData.GetData(sSql)

                    If oRes Is Nothing Then Continue For

                    oSchedule = New clsMarsReport

                    If oRes.EOF = False Then
                        While oRes.EOF = False
                            scheduleName = oRes("reporttitle").Value

                            ' A value other than AFTER, BEFORE or BOTH runs nothing for this
                            ' report, yet a history row is still written with bResult holding its
                            ' previous value.
                            Select Case executionFlow
                                Case "AFTER"
                                    bResult = oSchedule.RunSingleSchedule(oRes(0).Value, False, False, "", "", "", "", True)
                                    oTask.ProcessTasks(eventID)
                                Case "BEFORE"
                                    oTask.ProcessTasks(eventID)
                                    bResult = oSchedule.RunSingleSchedule(oRes(0).Value, False, False, "", "", "", "", True)
                                Case "BOTH"
                                    oTask.ProcessTasks(eventID)
                                    bResult = oSchedule.RunSingleSchedule(oRes(0).Value, False, False, "", "", "", "", True)
                                    oTask.ProcessTasks(eventID)
                            End Select


                            ' A row counts as success when bResult is True or when either error
                            ' global is empty, e.g. a False result with an empty gErrorDesc is
                            ' still logged as executed successfully.
                            If bResult = True Or gErrorDesc.Length = 0 Or gErrorNumber = 0 Then

                                SaveEventHistory(eventID, bResult, "- " & scheduleName & " executed successfully.")
                            Else
                                sMsg = "- " & scheduleName & " [" & gErrorDesc & _
                                " (" & gErrorNumber & ")]"

                                SaveEventHistory(eventID, bResult, sMsg)
                            End If

                            oRes.MoveNext()
                        End While
                    Else
                        ' An event with no attached reports still runs its tasks once per pass.
                        oTask.ProcessTasks(eventID)
                    End If


                    oRes.Close()

                Next

            ' ExecuteSchedule writes its own history row for each linked schedule, so nothing more
            ' is saved here.
            Case "existing"
                For lC = 0 To loopController
                    pointer = lC
                    Select Case executionFlow
                        Case "AFTER"
                            bResult = ExecuteSchedule(oRs("eventname").Value, eventID)
                            oTask.ProcessTasks(eventID)
                        Case "BEFORE"
                            oTask.ProcessTasks(eventID)
                            bResult = ExecuteSchedule(oRs("eventname").Value, eventID)
                        Case "BOTH"
                            oTask.ProcessTasks(eventID)
                            bResult = ExecuteSchedule(oRs("eventname").Value, eventID)
                            oTask.ProcessTasks(eventID)
                    End Select
                Next

        End Select
    End Sub

    ''' <summary>
    ''' Copies event nEventID under a new name with parent nParent: the EventAttr6 row, its
    ''' conditions, attached reports, schedule links and tasks. It then opens the property form for
    ''' the copy.
    ''' </summary>
    Public Sub PasteSchedule(ByVal nEventID As Integer, ByVal nParent As Integer)
        Dim nNewID As Long
        Dim scheduleName As String = ""

        Dim oRs As ADODB.Recordset
        Dim ofrmEvent As frmEventProp

        Dim nAsk As String

        oRs = clsMarsData.GetData("SELECT EventName FROM EventAttr6 WHERE EventID =" & nEventID)

        If oRs Is Nothing = False Then
            If Not oRs.EOF Then
                scheduleName = oRs(0).Value
            End If

            oRs.Close()
        End If

        ' InputBox returns '' on cancel, so cancelling and entering an empty name both end the
        ' copy. Retry shows the prompt again, and cancelling the duplicate warning jumps to Start
        ' at the end of the method before anything is copied.
        Do
            nAsk = InputBox("Please enter the new event-based schedule name", Application.ProductName, "Copy of " & scheduleName)

            If nAsk.Length = 0 Then Exit Sub

            ' The name must be unused in both the old EventAttr and the new EventAttr6 tables.
            If clsMarsData.IsDuplicate("EventAttr", "EventName", nAsk) = True Or clsMarsData.IsDuplicate("EventAttr6", "EventName", nAsk) = True Then
                If MessageBox.Show("An event-based schedule with this name already exists.", Application.ProductName, MessageBoxButtons.RetryCancel) = DialogResult.Retry Then

                Else
                    GoTo Start
                End If

            Else
                Exit Do
            End If
        Loop

        nNewID = clsMarsData.DataItem.CopyRow("EventAttr6", nEventID, " WHERE EventID = " & nEventID, "EventID", "EventName", nAsk, 0, 0, 0, nEventID, 0, 0, , nParent)


        'copy the conditions here
        Dim sCol As String
        Dim sVal As String

        Dim sSQL As String = "SELECT * FROM EventConditions WHERE EventID =" & nEventID

        oRs = clsMarsData.GetData(sSQL)

        If oRs Is Nothing = False Then


            While oRs.EOF = False
                ' Each condition is copied by INSERT ... SELECT with a new ConditionID and the new
                ' EventID. Only the columns listed here are copied; others read by RunEvents6,
                ' such as pollinginterval and lastpolled, get the table's defaults in the copy.
                sCol = "ConditionID,EventID,ConditionName,ConditionType,ReturnValue,ConnectionString,KeyColumn,DetectInserts,FilePath,SearchCriteria,PopServer,PopUser,PopPassword,PopRemove,AnyAll,OrderID"

                sVal = clsMarsData.CreateDataID() & "," & nNewID & ",ConditionName,ConditionType,ReturnValue,ConnectionString,KeyColumn,DetectInserts,FilePath,SearchCriteria,PopServer,PopUser,PopPassword,PopRemove,AnyAll,OrderID "

                sSQL = "INSERT INTO EventConditions (" & sCol & ") " & _
                "SELECT " & sVal & " FROM EventConditions WHERE ConditionID =" & oRs("conditionid").Value

                ' The first failed insert ends condition copying; later conditions of the source
                ' are not copied.
                If clsMarsData.WriteData(sSQL) = False Then Exit While


                If oRs("conditiontype").Value = "datbase record exists" Then
                    CacheData(nAsk, oRs("searchcriteria").Value, oRs("connectionstring").Value)
                ElseIf oRs("conditiontype").Value = "database record has changed" Then
                    CacheData(nAsk, oRs("searchcriteria").Value, oRs("connectionstring").Value, oRs("keycolumn").Value)
                End If

                oRs.MoveNext()
            End While

            oRs.Close()

        End If

        'copy the reports


        sSQL = "SELECT * FROM ReportAttr WHERE PackID =" & nEventID

        oRs = clsMarsData.GetData(sSQL)

        If Not oRs Is Nothing Then
            While oRs.EOF = False
                Dim nNew As Integer = oRs("reportid").Value

                ' CopyReport returns the new report's ID, which is then moved to the new event
                ' through PackID.
                nNew = clsMarsReport.oReport.CopyReport(nNew, 0, True)

                clsMarsData.WriteData("UPDATE ReportAttr SET PackID =" & nNewID & " WHERE ReportID =" & nNew)

                oRs.MoveNext()
            End While

            oRs.Close()
        End If

        'copy the schedule specifications
        sSQL = "SELECT * FROM EventSchedule WHERE EventID =" & nEventID

        oRs = clsMarsData.GetData(sSQL)

        sCol = "ID,EventID,ScheduleID,ScheduleType,Status"

        If oRs Is Nothing = False Then

            While oRs.EOF = False
                ' Each EventSchedule link is copied with a new ID and the new EventID, keeping its
                ' schedule, type and status.
                sVal = clsMarsData.CreateDataID() & "," & nNewID & ",ScheduleID,ScheduleType,Status"

                sSQL = "INSERT INTO EventSchedule (" & sCol & ") " & _
                "SELECT " & sVal & " FROM EventSchedule WHERE ID =" & oRs("id").Value

                clsMarsData.WriteData(sSQL)

                oRs.MoveNext()
            End While

            oRs.Close()

        End If

        Dim rsTasks As ADODB.Recordset
        Dim nNewTaskID As Integer

        'copy tasks
        rsTasks = clsMarsData.GetData("SELECT TaskID FROM Tasks WHERE ScheduleID =" & nEventID)

        ' Each task of the source event is copied with its ScheduleID set to the new event.
        Do While rsTasks.EOF = False
            nNewTaskID = clsMarsData.DataItem.CopyRow(" Tasks", rsTasks(0).Value, " WHERE TaskID =" & rsTasks(0).Value, "TaskID", , , , , , , nNewID)

            rsTasks.MoveNext()
        Loop

        rsTasks.Close()

        ' The form opens on the new event with its name filled in and its Cancel button hidden.
        ofrmEvent = New frmEventProp
        ofrmEvent.txtName.Text = nAsk
        ofrmEvent.cmdCancel.Visible = False
        ofrmEvent.EditSchedule(nNewID)
' Target of the cancelled duplicate-name prompt, which skips all copying.
Start:


    End Sub

    ''' <summary>
    ''' Evaluates events in the older EventAttr layout, where each row holds one condition and
    ''' firewhen says whether it must be true or false. A met condition runs ExecuteSchedule nCount
    ''' times and then the tasks once, and writes one history row. Errors only reach the console and
    ''' stop the remaining events.
    ''' </summary>
    Public Sub RunEvents(Optional ByVal EventID As Integer = 0)
        Dim sSql As String
        Dim oRs As ADODB.Recordset
        Dim oRs1 As ADODB.Recordset
        Dim bExecuted As Boolean
        Dim nEventType As String
        Dim sSearch1 As String
        Dim sSearch2 As String
        Dim sKey As String
        Dim sServer As String
        Dim sUser As String
        Dim sPassword As String
        Dim bRemove As Boolean
        Dim oMsg As clsMarsMessaging
        Dim oParse As New clsMarsParser
        Dim nCount As Integer
        Dim oCon As ADODB.Connection

        nCount = 0

        Dim sFilePath As String
        Dim dModDate As Date
        Dim dReturn As Boolean
        Dim nCacheFileTimeStamp As DateTime
        Dim oUI As clsMarsUI = New clsMarsUI

        If EventID = 0 Then
            sSql = "SELECT * FROM EventAttr WHERE Status = 1"
        Else
            sSql = "SELECT * FROM EventAttr WHERE EventID =" & EventID
        End If

        oUI.BusyProgress(10, "Collecting conditions...")

        oRs = clsMarsData.GetData(sSql)

        Dim bValue As Boolean

        Try
            While oRs.EOF = False
                bValue = False
                nCount = 0

                nEventType = oRs("eventtype").Value

                EventID = oRs("eventid").Value

                gScheduleName = oRs("eventname").Value

                Try
                    ' A null or unreadable firewhen counts as true.
                    dReturn = Convert.ToBoolean(oRs("firewhen").Value)
                Catch ex As Exception
                    dReturn = True
                End Try

                oUI.BusyProgress(20, "Obtaining event attributes...")

                Select Case nEventType.ToLower
                    Case "file exists"
                        oUI.BusyProgress(30, "Condition: IF File Exists =" & dReturn.ToString)
                        ' The stored path is parsed before the check, so it may contain
                        ' placeholders.
                        sFilePath = oParse.ParseString(oRs("filepath").Value, False)

                        If IO.File.Exists(sFilePath) = dReturn Then
                            bValue = True
                        Else
                            bValue = False
                        End If

                    Case "file has been modified"
                        oUI.BusyProgress(30, "Condition: IF File Has Been Modified =" & dReturn.ToString)
                        sFilePath = oRs("filepath").Value

                        dModDate = oRs("moddatetime").Value

                        nCacheFileTimeStamp = IO.File.GetLastWriteTime(sFilePath)

                        ' Both times are rebuilt from the same ConDate and ConTime strings, so the
                        ' stored and current times are compared in one form.
                        dModDate = ConDate(dModDate) & " " & ConTime(dModDate)
                        nCacheFileTimeStamp = ConDate(nCacheFileTimeStamp) & " " & ConTime(nCacheFileTimeStamp)

                        ' The condition is met when having changed equals firewhen; the new time
                        ' is stored at once, so the next run compares against it.
                        If (nCacheFileTimeStamp <> dModDate) = dReturn Then
                            bValue = True
                            clsMarsData.WriteData("UPDATE EventAttr SET ModDateTime = '" & nCacheFileTimeStamp & "' WHERE EventID =" & EventID)
                        Else
                            bValue = False
                        End If

                    Case "database record exists"
                        oUI.BusyProgress(30, "Condition: IF Database Record Exists =" & dReturn.ToString)
                        sSearch1 = oRs("search1").Value
                        sKey = oRs("search2").Value

                        ' search1 holds server|user|password, search2 the query, and filepath the
                        ' key column.
                        Dim sConstring() As String = sSearch1.Split("|")
                        Dim dbServer As String = sConstring(0)
                        Dim dbUser As String = sConstring(1)
                        Dim dbPass As String = sConstring(2)

                        Dim keyColumn As String

                        keyColumn = IsNull(oRs("filepath").Value, "")

                        Dim oTestRs As ADODB.Recordset
                        Dim cachePath As String

                        oCon = New ADODB.Connection
                        oRs1 = New ADODB.Recordset

                        ' Old-layout rows keep the password unencrypted; Convert5to6 encrypts it
                        ' when moving a row to EventConditions, where DoesRecordExists decrypts
                        ' it.
                        oCon.Open(dbServer, dbUser, dbPass)
                        oRs1.Open(sKey, oCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                        cachePath = m_CachedDataPath & "dbe_" & gScheduleName.Replace("\", "").Replace("/", "").Replace("?", "").Replace("|", "").Replace("*", "").Replace(":", "")

                        cachePath &= "\datacache.xml"

                        ' With a cache and a key column, nCount counts rows whose absence from the
                        ' snapshot equals firewhen: firewhen true counts new rows, false counts
                        ' rows already cached.
                        If IO.File.Exists(cachePath) And keyColumn.Length > 0 Then
                            oTestRs = clsMarsData.GetXML(cachePath)

                            While oRs1.EOF = False
                                oTestRs.Filter = ""

                                'should we be using keycolumn as the key which defines each record?
                                'what if the datatype in the table is text etc?

                                If oRs1(keyColumn).Type = ADODB.DataTypeEnum.adChar _
                                    Or oRs1(keyColumn).Type = ADODB.DataTypeEnum.adDate _
                                    Or oRs1(keyColumn).Type = ADODB.DataTypeEnum.adDBDate _
                                    Or oRs1(keyColumn).Type = ADODB.DataTypeEnum.adLongVarChar _
                                    Or oRs1(keyColumn).Type = ADODB.DataTypeEnum.adLongVarWChar _
                                    Or oRs1(keyColumn).Type = ADODB.DataTypeEnum.adVarChar _
                                    Or oRs1(keyColumn).Type = ADODB.DataTypeEnum.adVarWChar _
                                    Or oRs1(keyColumn).Type = ADODB.DataTypeEnum.adWChar Then

                                    oTestRs.Filter = keyColumn & "='" & SQLPrepare(oRs1(keyColumn).Value) & "'"
                                Else
                                    ' Keys that are not text are placed unquoted in the filter.
                                    oTestRs.Filter = keyColumn & "=" & SQLPrepare(oRs1(keyColumn).Value)
                                End If

                                If oTestRs.EOF = dReturn Then
                                    bValue = True
                                    nCount += 1
                                End If

                                oRs1.MoveNext()
                            End While
                        ElseIf oRs1.EOF = Not dReturn Then
                            bValue = True
                            nCount = oRs1.RecordCount
                        Else
                            bValue = False
                        End If

                        ' The snapshot is always rewritten, so the next run compares against this
                        ' one.
                        clsMarsData.CreateXML(oRs1, cachePath)
                    Case "database record has changed"
                        oUI.BusyProgress(30, "Condition: IF Database Record Has Been Modified =" & dReturn.ToString)
                        sSearch1 = oRs("search1").Value
                        Dim sCon As String = oRs("search2").Value
                        Dim resultData() As Object

                        ' search2 goes in as the query and search1 as the connection; filepath
                        ' names the key column, and popremove says whether new rows count as
                        ' changes.
                        resultData = HasDataChanged(oRs("eventname").Value, sCon, sSearch1, _
                                oRs("filepath").Value, Convert.ToBoolean(oRs("popremove").Value))

                        If (resultData Is Nothing = False) = dReturn Then
                            bValue = True
                            ' Each changed key adds one schedule run.
                            If dReturn = True Then nCount = resultData.Length
                        Else
                            bValue = False
                        End If
                    Case "window is present"
                        oUI.BusyProgress(30, "Condition: IF Window Is Present =" & dReturn.ToString)
                        sSearch1 = oRs("search1").Value

                        ' A substring match on the title; the first titled window whose match
                        ' state equals firewhen decides, so firewhen false with 'Excel' fires as
                        ' soon as any other titled window exists.
                        For Each oProc As Process In Process.GetProcesses
                            Dim title As String = WindowTitles.MainWindowTitle(oProc)
                            If title.Length > 0 Then
                                If (title.ToLower.IndexOf(sSearch1.ToLower) > -1) = dReturn Then

                                    bValue = True

                                    Exit For
                                Else

                                    bValue = False
                                End If
                            End If
                        Next

                    Case "process exists"
                        oUI.BusyProgress(30, "Condition: IF Process Exists =" & dReturn.ToString)
                        sSearch1 = oRs("search1").Value

                        ' Same substring rule as the window check, applied to process names.
                        For Each oProc As Process In Process.GetProcesses
                            If oProc.ProcessName.Length > 0 Then
                                If (oProc.ProcessName.ToLower.IndexOf(sSearch1.ToLower) > -1) = dReturn Then

                                    bValue = True

                                    Exit For
                                Else

                                    bValue = False
                                End If
                            End If
                        Next
                    Case "unread email is present"
                        oUI.BusyProgress(30, "Condition: IF Unread Email Exists =" & dReturn.ToString)
                        oMsg = New clsMarsMessaging
                        sServer = oRs("popserver").Value
                        sUser = oRs("popuserid").Value
                        sPassword = oRs("poppassword").Value
                        sSearch1 = oRs("search1").Value
                        sSearch2 = oRs("search2").Value

                        Try
                            bRemove = Convert.ToBoolean(oRs("popremove").Value)
                        Catch ex As Exception
                            bRemove = False
                        End Try

                        ' The result is compared directly with firewhen; nCount stays 0, which
                        ' becomes one run.
                        bExecuted = oMsg.DownloadMessageToMemoryStream(sServer, sUser, sPassword, bRemove, sSearch1, sSearch2)

                        If bExecuted = dReturn Then
                            bValue = True
                        Else
                            bValue = False
                        End If
                End Select

                If bValue = True Then
                    oUI.BusyProgress(70, "Executing schedule...")


                    ' A met condition always runs the schedule at least once.
                    If nCount = 0 Then nCount = 1

                    ' Only the last run's result is kept in bExecuted for the checks below.
                    For X As Integer = 1 To nCount
                        bExecuted = ExecuteSchedule(gScheduleName, EventID)
                    Next

                    If bExecuted = True Or gErrorDesc.Length = 0 Or gErrorNumber = 0 Then
                        Dim oT As New clsMarsTask

                        oT.ProcessTasks(EventID)

                        SaveEventHistory(EventID, bExecuted)
                    Else
                        SaveEventHistory(EventID, bExecuted, gErrorDesc & " [" & gErrorNumber & "]")
                    End If

                    ' The modification time is written a second time after firing.
                    If nEventType = "file has been modified" Then
                        clsMarsData.WriteData("UPDATE EventAttr SET ModDateTime = '" & nCacheFileTimeStamp & "' WHERE EventID =" & EventID)
                    End If

                End If

                oRs.MoveNext()

            End While

            oUI.BusyProgress(100)
            oUI.BusyProgress(0, "Ready", True)
            oRs.Close()

        Catch ex As Exception
            Console.WriteLine(ex.Message)

            oUI.BusyProgress(0, "Ready", True)

        End Try


    End Sub

    ''' <summary>
    ''' Runs every EventSchedule row linked to event nID: reports (dynamic, bursting or single, by
    ''' ReportAttr flags), packages (dynamic or plain) and automation schedules. Each row writes
    ''' schedule history and event history. Returns the last row's result, False when no row exists,
    ''' and False with gErrorDesc and gErrorNumber set on any exception.
    ''' </summary>
    Private Shared Function ExecuteSchedule(ByVal sEvent As String, ByVal nID As Integer) As Boolean
        Dim oRs As ADODB.Recordset
        Dim nScheduleID As Integer
        Dim bResult As Boolean
        Dim oParent As New clsMarsReport
        Dim scheduleName As String
        Dim scheduleType As String
        Dim oAuto As New clsMarsAutoSchedule
        Dim sSQL As String
        Dim nHistID As Integer
        Dim oSched As New clsMarsScheduler

        sSQL = "SELECT * FROM EventSchedule WHERE EventID =" & nID

        oRs = clsMarsData.GetData(sSQL)

        Try
            While oRs.EOF = False
                scheduleType = oRs("scheduletype").Value
                nScheduleID = oRs("scheduleid").Value

                Select Case scheduleType.ToLower
                    Case "report"
                        Dim sWhere As String = ""

                        ScheduleStart = Now

                        sSQL = "SELECT Dynamic, Bursting,ReportTitle FROM ReportAttr WHERE ReportID =" & nScheduleID

                        Dim oData1 As ADODB.Recordset = clsMarsData.GetData(sSQL)

                        ' When gSubject holds text, the report run is flagged as started by this
                        ' event; the flags and gSubject are cleared afterwards.
                        If gSubject.Length > 0 Then
                            gRunByEvent = True
                            gEventID = nID
                        End If

                        scheduleName = oData1("reporttitle").Value

                        ' Columns 0 and 1 are Dynamic and Bursting in the SELECT order; Dynamic
                        ' wins when both are 1.
                        If IsNull(oData1(0).Value, 0) = 1 Then
                            bResult = oParent.RunDynamicSchedule(nScheduleID, False)

                            sWhere = " - Dynamic schedule '"
                        ElseIf IsNull(oData1(1).Value, 0) = 1 Then
                            bResult = oParent.RunBurstingSchedule(nScheduleID, False)

                            sWhere = " - Bursting schedule '"
                        Else
                            bResult = oParent.RunSingleSchedule(nScheduleID, False, False, "", "", "", "", True)

                            sWhere = " - Single schedule '"
                        End If


                        ' Cleared after each report so the next schedule does not inherit mail
                        ' data from this one.
                        gRunByEvent = False
                        gEventID = 0
                        gSubject = String.Empty

                        If bResult = True Then
                            oSched.SetScheduleHistory(True, "Schedule fired by Event-Based Schedule: " & sEvent, nScheduleID)
                            SaveEventHistory(nID, True, sWhere & scheduleName & "' executed successfully.")
                        Else
                            oSched.SetScheduleHistory(False, "Schedule fired by Event-Based Schedule: " & sEvent & vbCrLf & gErrorDesc & " [" & gErrorNumber & "]", nScheduleID)
                            SaveEventHistory(nID, False, sWhere & scheduleName & "' : " & gErrorDesc & " [" & gErrorNumber & "]")
                        End If

                    Case "package"
                        Dim sWhere As String = ""

                        ScheduleStart = Now

                        Dim oData1 As ADODB.Recordset = clsMarsData.GetData("SELECT PackageName FROM PackageAttr WHERE PackID =" & nScheduleID)

                        If oData1 Is Nothing = False Then
                            If oData1.EOF = False Then
                                scheduleName = oData1("packagename").Value
                            End If

                            oData1.Close()
                        End If

                        If clsMarsData.IsScheduleDynamic(nScheduleID, "Package") = True Then
                            bResult = oParent.RunDynamicPackageSchedule(nScheduleID, False)

                            sWhere = " - Dynamic package schedule '"
                        Else
                            bResult = oParent.RunPackageSchedule(nScheduleID, False)

                            sWhere = " - Package schedule '"
                        End If

                        If bResult = True Then
                            oSched.SetScheduleHistory(True, "Schedule fired by Event-Based Schedule: " & sEvent, 0, nScheduleID)
                            SaveEventHistory(nID, True, sWhere & scheduleName & "' executed successfully.")
                        Else
                            oSched.SetScheduleHistory(False, "Schedule fired by Event-Based Schedule: " & sEvent & vbCrLf & gErrorDesc & " [" & gErrorNumber & "]", 0, nScheduleID)
                            SaveEventHistory(nID, False, sWhere & scheduleName & "' : " & gErrorDesc & " [" & gErrorNumber & "]")
                        End If

                    Case "automation"
                        bResult = True

                        oAuto.ExecuteAutomationSchedule(nScheduleID)

                        nHistID = clsMarsScheduler.GetScheduleID(0, 0, nScheduleID, 0)

                        Dim oData1 As ADODB.Recordset = clsMarsData.GetData("SELECT Autoname FROM AutomationAttr WHERE AutoID =" & nScheduleID)

                        If oData1 Is Nothing = False Then
                            If oData1.EOF = False Then
                                scheduleName = oData1("autoname").Value
                            End If

                            oData1.Close()
                        End If

                        If bResult = True Then
                            oSched.SetScheduleHistory(True, "Schedule fired by Event-Based Schedule: " & sEvent, 0, 0, nScheduleID)
                            SaveEventHistory(nID, True, " - Automation schedule '" & scheduleName & "' executed successfully.")
                        Else
                            oSched.SetScheduleHistory(False, "Schedule fired by Event-Based Schedule: " & sEvent & vbCrLf & gErrorDesc & " [" & gErrorNumber & "]", 0, 0, nScheduleID)
                            SaveEventHistory(nID, False, "Automation schedule '" & scheduleName & "': " & gErrorDesc & " [" & gErrorNumber & "]")
                        End If

                End Select

                oRs.MoveNext()
            End While

            ' Result of the last linked schedule only; earlier failures are recorded in history
            ' but not returned.
            Return bResult

        Catch ex As Exception
            gErrorNumber = Err.Number
            gErrorDesc = ex.Message
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Inserts one EventHistory row with a new ID, LastFired set to now, Status 1 or 0, the message
    ''' escaped by SQLPrepare and StartDate from m_StartTime, e.g. SaveEventHistory(12, False, "x")
    ''' writes Status 0 with message x.
    ''' </summary>
    Public Shared Sub SaveEventHistory(ByVal nID As Integer, ByVal Status As Boolean, Optional ByVal sMsg As String = "")
        Dim SQL As String
        Dim Fields As String
        Dim Values As String

        Fields = "HistoryID,EventID,LastFired,Status,ErrMsg,StartDate"

        Values = clsMarsData.CreateDataID() & "," & _
        nID & "," & _
        "'" & ConDateTime(Date.Now) & "'," & _
        Convert.ToInt32(Status) & "," & _
        "'" & SQLPrepare(sMsg) & "','" & m_StartTime & "'"

        SQL = "INSERT INTO EventHistory (" & Fields & ") VALUES (" & _
        Values & ")"

        clsMarsData.WriteData(SQL)
    End Sub

    ''' <summary>
    ''' Fills oTree with one root per EventAttr6 event (only Status 1 when Filter is True), each
    ''' with a child per history row ordered by LastFired. Image 1 marks success and 2 failure, and
    ''' the first root is expanded. A failure inside one event's history leaves that event's node
    ''' with the rows read so far, and outer failures are swallowed.
    ''' </summary>
    Public Sub DrawEventHistory(ByVal oTree As TreeView, Optional ByVal nID As Integer = 0, Optional ByVal SortOrder As String = "ASC", Optional ByVal Filter As Boolean = False)
        Dim oRs As ADODB.Recordset
        Dim oRs1 As ADODB.Recordset
        Dim sSQL As String
        Dim sWhere As String = String.Empty




        oTree.Nodes.Clear()

        If nID > 0 Then sWhere = " WHERE EventID =" & nID

        If nID = 0 Then
            sSQL = "SELECT EventID, EventName FROM EventAttr6 "
            If Filter = True Then
                sSQL &= " WHERE Status = 1"
            End If
        Else
            sSQL = "SELECT EventID, EventName FROM EventAttr6 WHERE EventID =" & nID
            If Filter = True Then
                sSQL &= " AND Status =1"
            End If
        End If

        oRs = clsMarsData.GetData(sSQL)

        Try
            While oRs.EOF = False
                Dim oNode As TreeNode = New TreeNode

                oNode.Text = oRs.Fields(1).Value
                oNode.ImageIndex = 0
                oNode.SelectedImageIndex = 0

                nID = oRs.Fields(0).Value

                ' SortOrder is placed into the SQL text, so it must be ASC or DESC.
                sSQL = "SELECT * FROM EventHistory WHERE EventID =" & nID & " ORDER BY LastFired " & SortOrder

                oRs1 = clsMarsData.GetData(sSQL)

                Try
                    While oRs1.EOF = False
                        Dim oNode1 As TreeNode = New TreeNode

                        If oRs1("status").Value = 1 Then
                            oNode1.Text = "Last Fired: " & _
                            oRs1("lastfired").Value & " - [Success " & _
                            IsNull(oRs1("errmsg").Value, "") & "]"

                            oNode1.ImageIndex = 1
                            oNode1.SelectedImageIndex = 1
                        Else
                            oNode1.Text = "Last Fired: " & _
                                oRs1("lastfired").Value & " [Failed " & _
                                oRs1("errmsg").Value & "]"

                            oNode1.ImageIndex = 2
                            oNode1.SelectedImageIndex = 2
                        End If

                        oNode.Nodes.Add(oNode1)

                        oRs1.MoveNext()
                    End While

                    oRs1.Close()
                Catch : End Try

                oTree.Nodes.Add(oNode)

                oRs.MoveNext()
            End While

            oRs.Close()

            ' With no events there is no node 0; the exception this raises is swallowed by the
            ' Catch.
            oTree.Nodes(0).Expand()
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Loads &lt;cache&gt;\&lt;name&gt;\data.xml (IDColumn, HashValue) written by the four-argument
    ''' CacheData and compares it with the live rows. A key missing from the cache counts as changed
    ''' only when IncludeNewData is True, and a different hash always counts. The cache is then
    ''' rebuilt, and the changed keys are returned. It returns Nothing when nothing changed or on
    ''' error, with the error details left in the global error fields rather than logged.
    ''' </summary>
    Public Shared Function HasDataChanged(ByVal sName As String, ByVal sQuery As String, ByVal sCon As String, ByVal sKeyColumn As String, ByVal IncludeNewData As Boolean) As Object()
        Dim keys() As Object
        Dim resultCount As Integer = 0
        Dim cachePath As String
        Dim hashValue As Long
        Dim Changed As Boolean
        Dim otest As ADODB.Recordset
        Dim rowString As String
        Dim varKey As String
        Dim ctr As Integer = 1
        Dim oCon As ADODB.Connection
        Dim oData As ADODB.Recordset
        Dim X As Integer

        Try
            cachePath = m_CachedDataPath
            If IO.Directory.Exists(cachePath) = False Then
                ' A missing cache raises an error, and the method returns Nothing, so changes are
                ' reported only after a snapshot exists.
                Throw New Exception("Could not load cached data for this schedule (" & sName & ")")
            End If

            cachePath &= sName.Replace("\", "").Replace("/", "").Replace("?", "").Replace("|", "").Replace("*", "").Replace(":", "")

            If IO.Directory.Exists(cachePath) = False Then Throw New Exception("Could not load cached data for this schedule (" & sName & ")")

            If IO.File.Exists(cachePath & "\data.xml") = False Then Throw New Exception("Could not load cached data for this schedule (" & sName & ")")

            otest = New ADODB.Recordset
            otest = clsMarsData.GetXML(cachePath & "\data.xml")

            oData = New ADODB.Recordset
            oCon = New ADODB.Connection

            oCon.Open(sCon.Split("|")(0), sCon.Split("|")(1), _DecryptDBValue(sCon.Split("|")(2)))
            oData.Open(sQuery, oCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly, ADODB.ExecuteOptionEnum.adAsyncFetchNonBlocking)

            While oData.EOF = False
                Changed = False

                clsMarsUI.MainUI.BusyProgress((ctr / oData.RecordCount) * 100, "Checking records...")

                ctr += 1

                rowString = String.Empty


                ' A null key becomes an empty string, so all null keys share one cache entry.
                varKey = IsNull(oData(sKeyColumn).Value, "")


                For X = 0 To oData.Fields.Count - 1
                    ' Every column except the key is joined with '|', e.g. key ID with a row
                    ' (ID=7, Name=Ann, Qty=3) gives 'Ann|3|'; a value that cannot be read is left
                    ' out.
                    If oData.Fields(X).Name <> sKeyColumn Then

                        Try
                            rowString &= IsNull(oData(X).Value, "") & "|"
                        Catch

                        End Try
                    End If
                Next

                ' Stored hashes can only be compared when both runs hash strings the same way;
                ' String.GetHashCode is stable across processes on .NET Framework but randomized
                ' per process on .NET Core.
                hashValue = rowString.GetHashCode


                ' IDColumn is text, so the key is always quoted and escaped, even when it is
                ' numeric.
                otest.Filter = "IDColumn = '" & SQLPrepare(varKey) & "'"

                If otest.EOF = True Then
                    If IncludeNewData = True Then
                        Changed = True
                    End If
                Else

                    If otest("HashValue").Value <> hashValue Then
                        Changed = True

                    End If
                End If

                If Changed = True Then

                    ReDim Preserve keys(resultCount)

                    keys(resultCount) = varKey

                    resultCount += 1
                End If

                oData.MoveNext()
            End While

            ' The snapshot is refreshed after every scan, so a change is reported once and later
            ' runs compare against the new values.
            CacheData(sName, sQuery, sCon, sKeyColumn)

            oData.Close()
            oCon.Close()

            Return keys
        Catch ex As Exception
            gErrorDesc = ex.Message
            gErrorNumber = Err.Number
            gErrorSource = Reflection.MethodBase.GetCurrentMethod.Name
            gErrorLine = _GetLineNumber(ex.StackTrace)

            Return Nothing
        End Try

    End Function


    ''' <summary>
    ''' Builds an in-memory recordset of each row's key (varchar 255) and the hash of its other
    ''' columns, joined exactly as HasDataChanged does, and saves it as &lt;cache&gt;\&lt;cleaned
    ''' name&gt;\data.xml. Square brackets are removed from the key name first, e.g. '[Order ID]'
    ''' becomes 'Order ID'. Returns False after logging on any error.
    ''' </summary>
    Public Shared Function CacheData(ByVal sName As String, ByVal sQuery As String, ByVal sCon As String, ByVal sKeyColumn As String) As Boolean
        'more specific caching. Caches one column and an associated hash value
        'the column is used as a unique case-insesitive identifier for the record
        Dim oRs As ADODB.Recordset
        Dim rowHash As Long
        Dim oCon As ADODB.Connection
        Dim oCache As ADODB.Recordset
        Dim cachePath As String
        Dim rowString As String
        Dim varKey As String
        Dim X As Integer

        Try
            oRs = New ADODB.Recordset

            'open the recordset from the connection string
            oCon = New ADODB.Connection
            oCache = New ADODB.Recordset

            sKeyColumn = sKeyColumn.Replace("[", "").Replace("]", "")

            oCon.Open(sCon.Split("|")(0), sCon.Split("|")(1), _DecryptDBValue(sCon.Split("|")(2)))
            oRs.Open(sQuery, oCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.ExecuteOptionEnum.adAsyncFetchNonBlocking)

            ' These two columns make up the whole cache layout HasDataChanged reads back.
            oCache.Fields.Append("IDColumn", ADODB.DataTypeEnum.adVarChar, 255)
            oCache.Fields.Append("HashValue", ADODB.DataTypeEnum.adInteger)

            oCache.Open()

            While oRs.EOF = False
                rowString = String.Empty
                varKey = IsNull(oRs(sKeyColumn).Value, "")

                For X = 0 To oRs.Fields.Count - 1

                    If oRs.Fields(X).Name <> sKeyColumn Then

                        Try
                            rowString &= IsNull(oRs(X).Value, "") & "|"
                        Catch

                        End Try
                    End If
                Next

                rowHash = rowString.GetHashCode

                oCache.AddNew()
                oCache("IDColumn").Value = varKey


                oCache("HashValue").Value = rowHash

                oCache.Update()

                oRs.MoveNext()
            End While

            oRs.Close()

            cachePath = m_CachedDataPath

            If IO.Directory.Exists(cachePath) = False Then
                IO.Directory.CreateDirectory(cachePath)
            End If

            ' The characters \ / ? | * : are removed, e.g. 'Sales: Q1/Q2' becomes 'Sales Q1Q2', so
            ' names that differ only in those characters share a folder.
            cachePath &= sName.Replace("\", "").Replace("/", "").Replace("?", "").Replace("|", "").Replace("*", "").Replace(":", "")

            If IO.Directory.Exists(cachePath) = False Then
                IO.Directory.CreateDirectory(cachePath)
            End If

            clsMarsData.CreateXML(oCache, cachePath & "\data.xml")


            oCon.Close()
            oCon = Nothing

            Return True
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _
            _GetLineNumber(ex.StackTrace))
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves the full query result as dbe_&lt;cleaned name&gt;\datacache.xml, the snapshot read by
    ''' DoesRecordExists in NEW mode. It has no error handling, so connection or query failures
    ''' reach the caller.
    ''' </summary>
    Public Shared Sub CacheData(ByVal sName As String, ByVal sQuery As String, ByVal sCon As String)
        Dim oRs As ADODB.Recordset
        Dim oCon As ADODB.Connection
        Dim sFile As String

        oRs = New ADODB.Recordset

        'open the recordset from the connection string
        oCon = New ADODB.Connection

        oCon.Open(sCon.Split("|")(0), sCon.Split("|")(1), _DecryptDBValue(sCon.Split("|")(2)))
        oRs.Open(sQuery, oCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, ADODB.ExecuteOptionEnum.adAsyncFetchNonBlocking)

        sFile = m_CachedDataPath

        If IO.Directory.Exists(sFile) = False Then
            IO.Directory.CreateDirectory(sFile)
        End If

        sFile &= "dbe_" & sName.Replace("\", "").Replace("/", "").Replace("?", "").Replace("|", "").Replace("*", "").Replace(":", "")

        If IO.Directory.Exists(sFile) = False Then
            IO.Directory.CreateDirectory(sFile)
        End If

        clsMarsData.CreateXML(oRs, sFile & "\datacache.xml")

        oCon.Close()
        oCon = Nothing
    End Sub


    ''' <summary>
    ''' Removes schedule links, then each condition through DeleteCondition so its cache folder goes
    ''' too, then the event row and its history.
    ''' </summary>
    Public Shared Sub DeleteEvent(ByVal eventID As Integer)
        Dim oRs As ADODB.Recordset
        Dim sCon As String
        Dim conditionID As Integer

        'delete any schedule specifications
        sCon = "DELETE FROM EventSchedule WHERE " & _
        "EventID =" & eventID

        clsMarsData.WriteData(sCon)

        'delete any conditions associated with the event
        sCon = "SELECT ConditionID FROM EventConditions WHERE EventID =" & eventID
        oRs = clsMarsData.GetData(sCon)

        If Not oRs Is Nothing Then
            While oRs.EOF = False

                conditionID = oRs(0).Value

                DeleteCondition(conditionID)

                oRs.MoveNext()
            End While

            oRs.Close()
        End If

        sCon = "DELETE FROM EventAttr6 WHERE EventID =" & eventID

        clsMarsData.WriteData(sCon)

        sCon = "DELETE FROM EventHistory WHERE EventID =" & eventID

        clsMarsData.WriteData(sCon)

        oRs = Nothing
    End Sub


    ''' <summary>
    ''' Reads the condition's type and name to find its cache folder under m_CachedDataPath and
    ''' deletes that folder with everything in it, then deletes the condition row. The row is
    ''' deleted even when the lookup finds nothing.
    ''' </summary>
    Public Shared Sub DeleteCondition(ByVal conditionID As Integer)
        Dim conType As String
        Dim conName As String
        Dim sCache As String = m_CachedDataPath
        Dim oRs As ADODB.Recordset
        Dim sSql As String

        sSql = "SELECT * FROM EventConditions WHERE " & _
        "ConditionID =" & conditionID

        oRs = clsMarsData.GetData(sSql)

        If Not oRs Is Nothing Then
            If oRs.EOF = False Then
                conType = oRs("conditiontype").Value
                conName = oRs("conditionname").Value

                Select Case conType.ToLower
                    Case "database record exists"
                        sCache &= "dbe_" & conName.Replace("\", "").Replace("/", "").Replace("?", "").Replace("|", "").Replace("*", "").Replace(":", "")

                        If IO.Directory.Exists(sCache) = True Then
                            IO.Directory.Delete(sCache, True)
                        End If
                    Case "database record has been modified"
                        sCache &= conName.Replace("\", "").Replace("/", "").Replace("?", "").Replace("|", "").Replace("*", "").Replace(":", "")

                        If IO.Directory.Exists(sCache) = True Then
                            IO.Directory.Delete(sCache, True)
                        End If
                End Select
            End If
        End If

        sSql = "DELETE FROM EventConditions WHERE ConditionID =" & conditionID

        clsMarsData.WriteData(sSql)
    End Sub


    ''' <summary>
    ''' True when the event already has a condition with this name, the key m_resultsTable uses; the
    ''' name is escaped by SQLPrepare. When GetData returns Nothing, the method ends without a
    ''' Return and gives False.
    ''' </summary>
    Public Shared Function IsConditionDuplicate(ByVal eventID As Integer, ByVal conditionName As String) As Boolean
        Dim sSql As String
        Dim oData As ADODB.Recordset

        sSql = "SELECT * FROM EventConditions WHERE eventID =" & eventID & _
        " AND ConditionName ='" & SQLPrepare(conditionName) & "'"

        oData = clsMarsData.GetData(sSql)

        If oData Is Nothing = False Then
            If oData.EOF = True Then
                oData.Close()

                Return False
            Else
                oData.Close()

                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Moves each old EventAttr row into EventAttr6 with ScheduleType Existing and mode ALL, plus
    ''' one EventConditions row whose columns depend on the old type; database and POP3 passwords
    ''' are encrypted on the way. The old row and its history are removed only after the condition
    ''' insert succeeds. Any exception is swallowed and ends the migration at that row.
    ''' </summary>
    Public Shared Sub Convert5to6()
        Try
            Dim sSQL As String = "SELECT * FROM EventAttr"
            Dim oRs As ADODB.Recordset
            Dim nEventID As Integer
            Dim conName, conType As String
            Dim nReturn As Integer
            Dim nNextCond As Integer
            Dim sQ As String = "EventID,EventName,Description,Keyword,Parent,Status,Owner,DisabledDate,ScheduleType,AnyAll"
            Dim sV As String = "EventID,EventName,Description,Keyword,Parent,Status,Owner,DisabledDate,'Existing','ALL'"
            Dim sConString As String
            Dim userString As String
            Dim passwordString As String
            Dim serverString As String
            Dim popPass As String
            Dim dbS As String
            Dim dbP As String

            oRs = clsMarsData.GetData(sSQL)

            If oRs Is Nothing Then Exit Sub

            While oRs.EOF = False
                nEventID = oRs("eventid").Value
                conName = oRs("eventname").Value
                conType = oRs("eventType").Value
                nReturn = oRs("firewhen").Value

                nNextCond = clsMarsData.CreateDataID

                ' Both lists are rebuilt for each row because the condition lists below are built
                ' by appending to them.
                sQ = "EventID,EventName,Description,Keyword,Parent,Status,Owner,DisabledDate,ScheduleType,AnyAll"
                sV = "EventID,EventName,Description,Keyword,Parent,Status,Owner,DisabledDate,'Existing','ALL'"

                'copy the event to the new table
                sSQL = "INSERT INTO EventAttr6 (" & sQ & ") " & _
                "SELECT " & sV & " FROM EventAttr WHERE EventID =" & nEventID

                If clsMarsData.WriteData(sSQL, False) = True Then
                    'copy the conditions to the cond table
                    'check the condition type and cobbie everything into the table

                    sQ = "ConditionID,EventID,ConditionName,ConditionType,ReturnValue,OrderID,"

                    ' The condition takes the old event's name and firewhen, with OrderID 0.
                    sV = clsMarsData.CreateDataID & "," & nEventID & ",'" & SQLPrepare(conName) & "','" & conType & "'," & nReturn & "," & 0 & ","

                    'add the required columns depending on the condition type
                    Select Case conType.ToLower
                        Case "file exists"
                            sQ &= "Filepath"

                            sV &= "FilePath"
                        Case "file has been modified"
                            ' The old ModDateTime goes into KeyColumn, where RunEvents6 reads the
                            ' last seen modification time.
                            sQ &= "Filepath,KeyColumn"

                            sV &= "Filepath,ModDateTime"
                        Case "database record exists"
                            sConString = oRs("search1").Value

                            serverString = sConString.Split("|")(0)
                            userString = sConString.Split("|")(1)
                            passwordString = sConString.Split("|")(2)
                            passwordString = _EncryptDBValue(passwordString)

                            sConString = serverString & "|" & userString & "|" & passwordString

                            sQ &= "ConnectionString,SearchCriteria,KeyColumn,DetectInserts"

                            ' The query from search2 becomes SearchCriteria and the key column
                            ' from filepath becomes KeyColumn, with DetectInserts 0.
                            sV &= "'" & SQLPrepare(sConString) & "',search2,Filepath,0"
                        Case "window is present"
                            sQ &= "SearchCriteria"
                            sV &= "search1"
                        Case "process exists"
                            sQ &= "SearchCriteria"
                            sV &= "search1"
                        Case "unread email is present"
                            popPass = oRs("poppassword").Value

                            popPass = _EncryptDBValue(popPass)

                            sQ &= "SearchCriteria,PopServer,PopUser,PopPassword,PopRemove,AnyAll"

                            ' Builds a searchEmail criteria string in SQL, e.g. search1 'urgent'
                            ' and search2 'report' give
                            ' 'Message_CONTAINS_urgent|Subject_CONTAINS_report' with mode ANY.
                            sV &= "'Message_CONTAINS_' + search1 + '|Subject_CONTAINS_' + search2,Popserver,Popuserid,'" & SQLPrepare(popPass) & "',PopRemove,'ANY'"
                        Case "database record has changed"
                            dbS = oRs("search1").Value

                            dbP = dbS.Split("|")(2)

                            dbP = _EncryptDBValue(dbP)

                            sConString = dbS.Split("|")(0) & "|" & _
                            dbS.Split("|")(1) & "|" & dbP

                            sQ &= "ConnectionString,SearchCriteria,KeyColumn,DetectInserts"

                            ' The old popremove flag becomes DetectInserts, the same flag
                            ' RunEvents passed to HasDataChanged.
                            sV &= "'" & SQLPrepare(sConString) & "',Search2,Filepath,Popremove"
                    End Select


                    'copy the data to the event conditions table
                    sSQL = "INSERT INTO EventConditions (" & sQ & ") " & _
                    "SELECT " & sV & " FROM EventAttr WHERE EventID =" & nEventID


                    ' When this insert fails, the old row stays in EventAttr beside its new
                    ' EventAttr6 copy.
                    If clsMarsData.WriteData(sSQL, False) = True Then
                        'delete the data from the old table
                        clsMarsData.WriteData("DELETE FROM EventAttr WHERE EventID =" & nEventID, False)

                        clsMarsData.WriteData("DELETE FROM EventHistory WHERE EventID=" & nEventID, False)

                        'purge stale data
                        clsMarsData.WriteData("DELETE FROM EventHistory WHERE EventID NOT IN (SELECT EventID FROM EventAttr)", False)
                    End If

                End If

                oRs.MoveNext()
            End While

            oRs.Close()

        Catch : End Try
    End Sub

End Class
