''' <summary>
''' Sends report output and notices by SMS through an SMS control, by fax through a fax-modem
''' control, by email through a Redemption MAPI session, EasyMail SMTP or the gwsend.exe helper, and
''' by FTP upload. Recipient strings are semicolon-separated lists that ResolveEmailAddress expands
''' from file, contact and data-item tokens before most senders use them. A failed email send can be
''' stored in the SendWait table by AddToMailQueue; ProcessEmailQueue later reads each row back,
''' rebuilds the shared rptFileNames list and calls SendMAPI or SendSMTP again, deleting the row
''' once it succeeds. Senders report failure by returning False and filling the gError* globals, and
''' show progress on the main UI's busy bar. The shared SMTP and fax objects raise events handled at
''' the end of the class, and SendFax blocks until the FaxComplete flag those handlers set becomes
''' True.
''' </summary>
Public Class clsMarsMessaging
    Dim oSec As New clsMarsSecurity
    ''' <summary>
    ''' SendSMTP and TestSMTP each assign a new instance here before sending, and because the field
    ''' is WithEvents, oSMTP_SMTPStatus receives progress from whichever instance was assigned last.
    ''' </summary>
    Friend Shared WithEvents oSMTP As Quiksoft.EasyMail.SMTP.SMTP
    Dim smtpStatus As String = ""
    Dim smtpProgress As Object = 0
    Dim sSMTPErr As String = ""
    ''' <summary>
    ''' SendFax replaces this control for every fax number; WithEvents routes the current control's
    ''' Status and CompletionStatus events to oFax_Status and oFax_CompletionStatus.
    ''' </summary>
    Friend Shared WithEvents oFax As FaxmanJr.FaxmanJr
    ''' <summary>
    ''' Shared SMS control, replaced with a new instance on every SendSMS call.
    ''' </summary>
    Shared oSMSC As ASMSCTRLLib.SMSC
    ''' <summary>
    ''' Highest backup SMTPID already tried in SendSMTP's fallback chain; the failure path only
    ''' selects backup rows with a larger SMTPID and sets this back to 0 when the chain ends, so it
    ''' is shared across the recursive calls.
    ''' </summary>
    Shared nBackID As Integer = 0

    ''' <summary>
    ''' Sends the same text to each number in a semicolon-separated list and returns True only if at
    ''' least one was sent; the first provider error stops the loop, sets the gError* globals and
    ''' returns False. Device and provider settings come from the registry, and when sFile is given
    ''' its text is appended to the message up to a fixed length.
    ''' </summary>
    Public Shared Function SendSMS(ByVal sCellNumber As String, ByVal sMsg As String, ByVal sFile As String) As Boolean
        Dim oReg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine
        Dim oParse As New clsMarsParser
        Dim sDevice As String
        Dim sPType As String
        Dim sPNumber As String
        Dim sPProtocol As String
        Dim sPPassword As String
        Dim sDFormat As String
        Dim sSpeed As String
        Dim sSender As String
        Dim bUseUnicode As Boolean
        Dim oSMSConst As clsSMSConstants
        Dim bSent As Boolean = False

        Try

            clsMarsUI.MainUI.BusyProgress(50, "Activating SMS Engine...")

            ' A fresh control is created on every call and replaces the shared one, so no settings
            ' carry over from an earlier message.
            oSMSC = New ASMSCTRLLib.SMSCClass

            oSMSC.Activate("XXXXX-XXXXX-XXXXX")

            clsMarsUI.MainUI.BusyProgress(70, "Configuring SMS settings..")

            With clsMarsUI.MainUI
                sDevice = .ReadRegistry("SMSDevice", "")
                sDFormat = .ReadRegistry("SMSDataFormat", "")
                ' The speed defaults to 0 and is parsed with Int32.Parse further down, so a
                ' non-numeric registry value throws there and ends in the general catch with
                ' False.
                sSpeed = .ReadRegistry("SMSSpeed", 0)
                ' Only an exact "GSM" selects direct GSM sending; any other stored device type,
                ' including a missing one, is handled as a provider (SMSC) connection.
                If .ReadRegistry("SMSDeviceType", "SMSC") = "GSM" Then
                    sPType = "GSM"
                Else
                    sPType = "SMSC"
                End If

                sPNumber = .ReadRegistry("SMSCNumber", "")
                sPProtocol = .ReadRegistry("SMSCProtocol", "")
                sPPassword = .ReadRegistry("SMSCPassword", "", True)
                sSender = .ReadRegistry("SMSSender", "")

                If sPType = "GSM" Then
                    Try
                        ' Convert.ToBoolean maps a numeric 0 to False and other numbers to True; a
                        ' value it cannot interpret lands in the catch and leaves Unicode off.
                        bUseUnicode = Convert.ToBoolean(.ReadRegistry("UseUnicode", 0))
                    Catch
                        bUseUnicode = False
                    End Try
                End If


            End With

            oSMSC.Device = sDevice
            oSMSC.LogFile = sAppPath & "sms.log"
            oSMSC.DeviceSpeed = Int32.Parse(sSpeed)

            ' The stored format is lowercased, so "8,N,1" also matches; formats other than the
            ' three listed leave DeviceSettings at the control's own value.
            Select Case sDFormat.ToLower
                Case "default"
                    oSMSC.DeviceSettings = 0
                Case "8,n,1"
                    oSMSC.DeviceSettings = 1
                Case "7,e,1"
                    oSMSC.DeviceSettings = 2
            End Select

            oSMSC.Sender = sSender

            clsMarsUI.MainUI.BusyProgress(80, "Reading report file...")

            ' The file text is cut so the result stays within 160 characters: a 40-character
            ' message gives nLen = 119, and the message plus one space plus at most 119 file
            ' characters is 160. At 159 characters or more nLen is 0 or less and nothing is
            ' appended.
            If sFile.Length > 0 Then
                Dim nLen As Integer = 159 - sMsg.Length

                If nLen > 0 Then
                    sMsg &= " " & Microsoft.VisualBasic.Left(MarsCommon.ReadTextFromFile(sFile), nLen)
                End If

                ' Trim removes the joining space when the message itself was empty and only file
                ' text follows.
                sMsg = sMsg.Trim
            End If

            oSMSC.MessageText = sMsg

            oSMSConst = New clsSMSConstants

            ' Only the exact string "UCP" selects the UCP provider type; any other value,
            ' including an empty one, uses the default TAP type.
            Select Case sPProtocol
                Case "UCP"
                    oSMSC.ProviderType = oSMSConst.asPROVIDER_TYPE_UCP
                Case Else
                    oSMSC.ProviderType = oSMSConst.asPROVIDER_TYPE_TAP_DEFAULT
            End Select

            oSMSC.ProviderDialString = sPNumber

            ' The password is set only when one is stored, so an empty setting leaves the
            ' control's default untouched.
            If sPPassword.Length > 0 Then oSMSC.ProviderPassword = sPPassword

            clsMarsUI.MainUI.BusyProgress(95, "Sending SMS text...")

            ' Each segment is resolved on its own so contact tokens can expand, and any semicolons
            ' in the resolved text are removed, so whatever a token expands to is set as a single
            ' recipient string.
            For Each sDest As String In sCellNumber.Split(";")
                oSMSC.Recipient = ResolveEmailAddress(sDest).Replace(";", "")


                ' Empty segments, such as the one after a trailing ";", are skipped; the test uses
                ' the unresolved segment, not the resolved recipient.
                If sDest.Length > 0 Then

                    If sPType <> "GSM" Then
                        oSMSC.SendMessage(oSMSConst.asMESSAGE_PROVIDER)
                    Else
                        oSMSC.SendMessage(oSMSConst.asMESSAGE_GSM)
                    End If

                    ' Any result other than the success constant is treated as a failure: the
                    ' provider's error code and description go into gErrorDesc, and the remaining
                    ' numbers are not tried.
                    If oSMSC.LastError <> oSMSConst.asERR_SUCCESS Then
                        gErrorDesc = oSMSC.LastError.ToString & " (" & oSMSC.GetErrorDescription(oSMSC.LastError) & ")"
                        gErrorNumber = -187
                        gErrorLine = 111
                        gErrorSource = "SendSMS"

                        Return False
                    Else
                        bSent = True
                    End If
                End If
            Next

            ' False here means no segment was long enough to send, for example an input of only
            ' ";".
            Return bSent

        Catch ex As Exception
            ' Any exception, from activation, registry parsing, file reading or the control
            ' itself, is recorded with a line number taken from the stack trace.
            gErrorDesc = ex.Message
            gErrorNumber = Err.Number
            gErrorLine = MarsCommon._GetLineNumber(ex.StackTrace)
            gErrorSource = System.Reflection.MethodBase.GetCurrentMethod.Name

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Faxes a report to each number in a semicolon-separated list, creating one fax control per
    ''' number and blocking until its completion event fires. sDevice must hold the class in its
    ''' first space-separated word and the port after a colon: "Class2 COM:4" gives class "2" and
    ''' port 4. "Single" faxes sFile, "Package" combines every file in rptFileNames, and a
    ''' completion error from the last fax makes the result False.
    ''' </summary>
    Public Shared Function SendFax(ByVal sFaxNumber As String, ByVal sDevice As String, _
    ByVal sType As String, _
    ByVal sFaxTo As String, ByVal sFaxFrom As String, ByVal sFaxComments As String, _
    ByVal sFile As String) As Boolean
        Dim oData As New clsMarsData
        Dim nPort As Integer
        Dim sPath As String
        Dim sMainPath As String
        Dim sLine As String
        Dim sClass As String

        Try
            ' The text after the first colon is converted to the Integer port implicitly; a device
            ' string without a colon or with non-numeric text there throws and returns False with
            ' the setup message.
            nPort = sDevice.Split(":")(1)
            sClass = sDevice.Split(" ")(0).ToLower.Replace("class", String.Empty)
        Catch ex As Exception
            gErrorDesc = "Could not obtain a valid device port. Please check the fax setup"
            gErrorNumber = "-104044"
            Return False
        End Try

        ' Resolving first lets "<[z]" contact tokens expand into the contact's fax numbers before
        ' the list is split.
        sFaxNumber = ResolveEmailAddress(sFaxNumber)

        For Each sLine In sFaxNumber.Split(";")
            Dim sFiles As String

            If sLine.Length > 0 Then
                Try
                    oFax = New FaxmanJr.FaxmanJr

                    With oFax
                        .Port = nPort

                        ' sClass is a string compared with numeric cases: "1" and "2" select
                        ' classes 1 and 2, "20" selects class 3, and anything else leaves the
                        ' control's default class.
                        Select Case sClass
                            Case 1
                                .Class = 1
                            Case 2
                                .Class = 2
                            Case 20
                                .Class = 3
                        End Select

                        ' Spaces are removed from each number, so "01 23 45" is dialled as
                        ' "012345".
                        .FaxNumber = sLine.Replace(" ", String.Empty).Trim
                        .FaxResolution = 1
                        .UserCompany = sFaxFrom
                        .FaxCompany = sFaxTo
                        .FaxComments = sFaxComments

                        ' The work folder is the registry TempFolder, falling back to the Output
                        ' folder under the application path; a trailing backslash is added when
                        ' missing.
                        sMainPath = clsMarsUI.MainUI.ReadRegistry("TempFolder", sAppPath & "\Output\")

                        If sMainPath.EndsWith("\") = False Then sMainPath &= "\"

                        ' Every number reuses the same Fax0.fmf file, and it is deleted first so
                        ' ImportFiles builds it from nothing each time.
                        sPath = sMainPath & "Fax0.fmf"

                        If IO.File.Exists(sPath) = True Then IO.File.Delete(sPath)

                        ' Only "Single" and "Package" import anything; for another sType, FaxFiles
                        ' is never set before SendFax is called.
                        If sType = "Single" Then
                            .ImportFiles(sPath, sFile)

                            .FaxFiles = sPath
                        ElseIf sType = "Package" Then

                            ' Each non-empty report path is quoted and followed by "+", so a.pdf
                            ' and b.pdf become "a.pdf"+"b.pdf"+ before the trailing "+" is cut
                            ' below.
                            For Each sFil As String In rptFileNames
                                If sFil.Length > 0 Then sFiles &= """" & sFil & """" & "+"
                            Next

                            sFiles = sFiles.Substring(0, sFiles.Length - 1)

                            .ImportFiles(sPath, sFiles)

                            .FaxFiles = sPath
                        End If

                        ' The flag must be cleared before SendFax, because oFax_CompletionStatus
                        ' sets it and the loop below waits for that.
                        FaxComplete = False
                        .SendFax()
                    End With

                    ' Pumps Windows messages until the completion event sets FaxComplete; there is
                    ' no timeout, so the call returns only after the control reports completion.
                    Do Until FaxComplete = True
                        Application.DoEvents()
                    Loop

                Catch ex As Exception
                    Dim sTemp As String = ""

                    ' The exact modem message "No Response to Command" adds setup advice to
                    ' gErrorSuggest; other exceptions leave the suggestion empty.
                    If ex.Message = "No Response to Command" Then
                        sTemp = "BRILETEC was unable to connect to your Fax Modem, initikize it or receive a positive esponse from it.  Check that your modem is configured correctly and theat the modem cable is attached to the correct port and also to a phone line."
                    End If

                    gErrorDesc = ex.Message
                    gErrorNumber = Err.Number
                    gErrorSource = System.Reflection.MethodBase.GetCurrentMethod.Name
                    gErrorLine = MarsCommon._GetLineNumber(ex.StackTrace)
                    gErrorSuggest = sTemp

                    clsMarsUI.MainUI.BusyProgress(0, "Ready", True)

                    Return False
                End Try
            End If
        Next

        ' sFaxError holds the description from the most recent completion event and is checked
        ' once, after every number has been sent.
        If sFaxError.Length > 0 Then
            Dim sTemp As String = ""

            gErrorDesc = sFaxError
            gErrorNumber = -507
            gErrorSource = "clsMarsMessaging.SendFax"
            gErrorLine = "97"

            ' This match ignores case, while the exception path above compares the message
            ' exactly.
            If sFaxError.ToLower.IndexOf("no response to command") > -1 Then
                sTemp = "BRILETEC was unable to connect to your Fax Modem, initikize it or receive a positive esponse from it.  Check that your modem is configured correctly and theat the modem cable is attached to the correct port and also to a phone line."
            End If

            gErrorSuggest = sTemp

            clsMarsUI.MainUI.BusyProgress(0, "Ready", True)

            Return False
        End If

        clsMarsUI.MainUI.BusyProgress(0, "Ready", True)

        Return True
    End Function

    ''' <summary>
    ''' Logs one Pending row in ReadReceiptsLog for each address in the To, Cc and Bcc lists, with
    ''' NextCheck set to entryDate plus the destination's WaitLength minutes: an entry at 10:00 with
    ''' a wait of 30 gives 10:30. Nothing is logged when ReadReceiptsAttr has no row for the
    ''' destination.
    ''' </summary>
    Private Shared Sub LogReceiptRqst(ByVal destinationID As Integer, ByVal entryDate As DateTime, ByVal emailSubject As String, ByVal sentTo As String, Optional ByVal sendCc As String = "", Optional ByVal sendBcc As String = "")
        Dim sCols As String = "LogID,DestinationID,EmailSubject,SentTo,EntryDate,NextCheck,RRStatus"
        Dim NextCheck As DateTime
        Dim WaitLength As Integer
        Dim SQL As String
        Dim sVals As String

        'get the waitlength for the destinationid
        SQL = "SELECT * FROM ReadReceiptsAttr WHERE DestinationID =" & destinationID
        Dim rsRR As ADODB.Recordset
        rsRR = clsMarsData.GetData(SQL)

        ' A failed query or a destination without settings ends quietly, so no receipt is tracked.
        If rsRR Is Nothing Then Exit Sub
        If rsRR.EOF = True Then
            rsRR.Close()
            Exit Sub
        End If

        ' Only the first matching attribute row supplies the wait length.
        WaitLength = rsRR("waitlength").Value

        'calculate the NextCheck
        NextCheck = entryDate.AddMinutes(WaitLength)

        rsRR.Close()

        'insert tracking data [receipts pending]
        For Each address As String In sentTo.Split(";")
            ' Empty segments from leading, doubled or trailing semicolons are skipped; the Cc and
            ' Bcc loops below build rows of exactly the same shape.
            If address.Length > 0 Then
                ' Each row gets a fresh ID from CreateDataID, the subject and address are escaped
                ' with SQLPrepare, and the dates are written in their default string form.
                sVals = clsMarsData.CreateDataID & "," & _
                                destinationID & ",'" & _
                                MarsCommon.SQLPrepare(emailSubject) & "','" & _
                                MarsCommon.SQLPrepare(address) & "','" & _
                                entryDate & "','" & _
                                NextCheck & "','" & _
                                "Pending'"

                clsMarsData.DataItem.InsertData("ReadReceiptsLog", sCols, sVals, False)
            End If
        Next

        If sendCc.Length > 0 Then
            For Each address As String In sendCc.Split(";")
                If address.Length > 0 Then
                    sVals = clsMarsData.CreateDataID & "," & _
                                    destinationID & ",'" & _
                                    MarsCommon.SQLPrepare(emailSubject) & "','" & _
                                    MarsCommon.SQLPrepare(address) & "','" & _
                                    entryDate & "','" & _
                                    NextCheck & "','" & _
                                    "Pending'"

                    clsMarsData.DataItem.InsertData("ReadReceiptsLog", sCols, sVals, False)
                End If
            Next
        End If

        If sendBcc.Length > 0 Then

            For Each address As String In sendBcc.Split(";")
                If address.Length > 0 Then
                    sVals = clsMarsData.CreateDataID & "," & _
                                    destinationID & ",'" & _
                                    MarsCommon.SQLPrepare(emailSubject) & "','" & _
                                    MarsCommon.SQLPrepare(address) & "','" & _
                                    entryDate & "','" & _
                                    NextCheck & "','" & _
                                    "Pending'"

                    clsMarsData.DataItem.InsertData("ReadReceiptsLog", sCols, sVals, False)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Sends one message through a Redemption RDO session, or only queues it when the program runs
    ''' with command-line arguments under the WindowsNT service transport. Errors are handled with
    ''' On Error GoTo and numbered labels, so the handler at L0 can report Erl(). It returns True
    ''' after Send and DeliverNow, and False from the handler, which may also queue the message.
    ''' </summary>
    Public Shared Function SendMAPI(ByVal Addresses As String, ByVal Subject As String, _
    ByVal Body As String, ByVal SendType As String, _
    Optional ByVal Attach As String = "", _
    Optional ByVal Numattach As Integer = 0, _
    Optional ByVal Extras As String = "", _
    Optional ByVal SendCC As String = "", Optional ByVal SendBCC As String = "", _
    Optional ByVal InBody As Boolean = False, Optional ByVal sFormat As String = "", _
    Optional ByVal sName As String = "", Optional ByVal LogFailure As Boolean = True, _
    Optional ByVal sEmbedFile As String = "", Optional ByVal readReceipt As Boolean = False, Optional ByVal destinationid As Integer = 0) As Boolean

        ' Every runtime error below jumps to L0; the numeric labels give Erl() a value to store in
        ' gErrorLine.
        On Error GoTo L0
10:
        Dim MAPI As Object
        Dim MySession As Object
        Dim oFolder As Object
        Dim sProfile As String
        Dim sPassword As String
        Dim sPhone As String
        Dim sType As String
        Dim sAlias As String
        Dim sServer As String
        Dim bRetry As Boolean
        Dim fFolder As Object
        Dim sTransport As String

        Dim sMail As String

        sTransport = clsMarsUI.MainUI.ReadRegistry("BRILETECService", "")

20:
        Dim sArg As String() = System.Environment.GetCommandLineArgs

30:
        ' Under the service transport the message is queued instead of sent, with read-receipt
        ' data kept, and True only means it was accepted into SendWait.
        If sArg.Length > 1 And sTransport = "WindowsNT" Then
40:
            Call AddToMailQueue(Addresses, Subject, Body, SendType, Attach, Numattach, _
            Extras, SendCC, SendBCC, sName, InBody, sFormat, , "TEXT", , , readReceipt, destinationid)

50:
            Return True
        End If

70:
        sProfile = clsMarsUI.MainUI.ReadRegistry("MAPIProfile", "")


80:
        sPassword = clsMarsUI.MainUI.ReadRegistry("MAPIPassword", "", True)


90:
        sType = clsMarsUI.MainUI.ReadRegistry("MAPIType", "")


100:
        sAlias = clsMarsUI.MainUI.ReadRegistry("MAPIAlias", "")


110:
        sServer = clsMarsUI.MainUI.ReadRegistry("MAPIServer", "")


120:
        ' EmailRetry must be numeric; a value Convert.ToInt32 cannot parse raises an error that
        ' jumps to L0 before anything is sent, and bRetry is still False there, so nothing is
        ' queued.
        bRetry = Convert.ToBoolean(Convert.ToInt32(clsMarsUI.MainUI.ReadRegistry("EmailRetry", 0)))


130:
        MAPI = CreateObject("Redemption.RDOSession")


140:
        ' "Single" logs on with the stored profile and password; any other MAPIType uses
        ' LogonExchangeMailbox with the stored alias and server.
        If sType = "Single" Then
150:
            MAPI.Logon(sProfile, sPassword, False, True)


160:
        Else


170:
            MAPI.LogonExchangeMailbox(sAlias, sServer)
180:
        End If

181:
        fFolder = MAPI.GetDefaultFolder(4)

190:
        ' A new item is added to the default folder; oFolder and oMsg both hold this message
        ' object, which is why the receipt logging below reads the subject from oFolder.
        oFolder = fFolder.Items().Add

200:

210:

220:
        Dim oMsg As Object = oFolder


230:
        Dim FSID As Object = MAPI.GetDefaultFolder(3).EntryID

        If Addresses <> "" Then
231:
            oMsg.To = Addresses
        End If


330:
        If SendCC <> "" Then

331:
            oMsg.Cc = SendCC


400:
        End If


410:
        If SendBCC <> "" Then

411:
            oMsg.Bcc = SendBCC


480:
        End If


490:
        ' With InBody and an embed file, the file's text becomes the body; otherwise Body is used
        ' unless it is Nothing, so an empty string still sets an empty body.
        If InBody And sEmbedFile.Length > 0 Then

            Dim sBody As String

500:
            sBody = MarsCommon.ReadTextFromFile(sEmbedFile)

510:
            oMsg.Body = sBody

520:
        Else


530:
            If Body IsNot Nothing Then
                'do nothing to the body if it's nothing...
532:
                oMsg.body = Body

            End If

540:
        End If


550:
        oMsg.Subject = Subject
560:
        ' "Single" attaches each non-empty path in Attach, and "Package" attaches each non-empty
        ' entry of the shared rptFileNames; other send types attach neither.
        If SendType = "Single" Then

570:
            For Each oAt As String In Attach.Split(";")

580:
                If oAt.Length > 0 Then oMsg.Attachments.Add(oAt)
590:
            Next

600:
        ElseIf SendType = "Package" Then

610:
            For Each oAt As String In rptFileNames

620:
                If oAt.Length > 0 Then oMsg.Attachments.Add(oAt)
630:
            Next

640:
        End If

650:
        ' An Extras entry containing "*" is a wildcard: every file in that entry's folder whose
        ' name matches the pattern with VB Like is attached, so "C:\out\*.pdf" adds a.pdf and
        ' b.pdf but not a.txt. An entry without "*" is attached only if the file exists.
        If Extras <> "" Then

660:
            For Each vAttach As String In Extras.Split(";")

670:
                If vAttach.Length > 0 Then

680:
                    If vAttach.IndexOf("*") > -1 Then
                        Dim sPath As String
                        Dim sFilename As String
                        Dim sFile As String

                        sFilename = MarsCommon.ExtractFileName(vAttach)


690:
                        For Each sFile In IO.Directory.GetFiles(MarsCommon.GetDirectory(vAttach))


                            If MarsCommon.ExtractFileName(sFile) Like sFilename Then


700:
                                oMsg.Attachments.Add(sFile)
                            End If

710:
                        Next

720:
                    Else
                        If IO.File.Exists(vAttach) = True Then


730:
                            oMsg.Attachments.Add(vAttach)
                        End If

740:
                    End If
1130:
                End If
1140:
            Next

770:
        End If


780:
        Dim oMail As New Redemption.MAPIUtils

791:
        ' A receipt is requested only with a positive destination ID, the same condition under
        ' which LogReceiptRqst is called after sending.
        If readReceipt = True And destinationid > 0 Then
792:
            oMsg.ReadReceiptRequested = True
        End If


793:
        ' Names are resolved against the address book before Save and Send; an unknown or
        ' ambiguous name raises an error, and the handler turns "could not resolve the message"
        ' into advice text.
        oMsg.Recipients.ResolveAll()

        oMsg.Save()


800:
        oMsg.Send()


810:
        ' DeliverNow asks MAPI to deliver the sent item at once, and Cleanup releases the utility
        ' object's session.
        oMail.DeliverNow()


820:
        oMail.Cleanup()

821:
        If readReceipt = True And destinationid > 0 Then
822:
            ' The receipt rows are stamped with the current time and the subject read back from
            ' the sent item.
            LogReceiptRqst(destinationid, Now, oFolder.Subject, Addresses, SendCC, SendBCC)
823:
        End If

830:
        oMsg = Nothing


840:

850:
        oFolder = Nothing
860:
        MAPI = Nothing
870:
        oMail = Nothing


880:
        clsMarsUI.MainUI.BusyProgress(0, "Ready", True)


890:
        SendMAPI = True
900:
        Exit Function

' Reached from any error above; the function's result is set to False first, and the error
' description becomes the text shown to the user and stored in the queue.
L0:

        Dim sTemp As String = ""
        SendMAPI = False

        sMail = Err.Description

        If sMail.ToLower.IndexOf("could not resolve the message") > -1 Then
            sTemp = "This can be caused by:" & vbCrLf & _
            "- names not recognised in the MAPI address book" & vbCrLf & _
            "- more than one match is found in the address and would normally require the user to pick from the list of matches." & vbCrLf & vbCrLf & _
            "Please check the above and rectify."
        End If


        ' The message is queued only when the caller allows it and EmailRetry is on;
        ' ProcessEmailQueue passes LogFailure False, so a resend that fails is not queued a second
        ' time. Both branches fill the gError* globals with the same values.
        If LogFailure = True And bRetry = True Then

            Call AddToMailQueue(Addresses, Subject, Body, SendType, Attach, Numattach, _
              Extras, SendCC, SendBCC, sName, InBody, sFormat, sMail, "TEXT")

            gErrorDesc = SendType & " Schedule:" & sName & "Report(s) were produced successfully but email to " & Addresses & " failed with the following error: " & sMail

            gErrorSource = "SendMAPI"
            gErrorNumber = -214790210
            gErrorLine = Erl()
            gErrorSuggest = sTemp
        Else
            gErrorDesc = SendType & " Schedule:" & sName & "Report(s) were produced successfully but email to " & Addresses & " failed with the following error: " & sMail
            gErrorNumber = -214790210
            gErrorSource = "SendMAPI"
            gErrorLine = Erl()
            gErrorSuggest = sTemp
        End If

    End Function

    ''' <summary>
    ''' Checks POP3 credentials by connecting, logging in with APOP and disconnecting at once; any
    ''' exception returns False after a disconnect attempt whose own errors are ignored. SendSMTP
    ''' calls it before relaying through the CRDMAIL account.
    ''' </summary>
    Public Shared Function Pop3Login(ByVal sUser As String, ByVal sPassword As String, ByVal sServer As String) As Boolean
        Dim oPop As New Quiksoft.EasyMail.POP3.POP3
        Quiksoft.EasyMail.POP3.License.Key = "<EASYMAIL-LICENSE-KEY>"

        Try
            oPop.Connect(sServer)

            oPop.Login(sUser, sPassword, Quiksoft.EasyMail.POP3.AuthMode.APOP)

            oPop.Disconnect()

            Return True
        Catch ex As Exception
            Try
                oPop.Disconnect()
            Catch : End Try

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends one message with EasyMail SMTP using one of three configurations: a named row in
    ''' SMTPServers, the registry defaults, or the fixed relay account when the mail type is
    ''' CRDMAIL. When customMsg is given, its recipients, attachments, subject and body are used as
    ''' they are and only the sender, server and charset are set here. On failure under the SMTP
    ''' mail type it tries backup servers by calling itself, then may queue the message with
    ''' AddToMailQueue.
    ''' </summary>
    Public Shared Function SendSMTP(ByVal Addresses As String, ByVal Subject As String, _
    ByVal Body As String, ByVal SendType As String, _
    Optional ByVal Attach As String = "", _
    Optional ByVal Numattach As Integer = 0, _
    Optional ByVal Extras As String = "", _
    Optional ByVal SendCC As String = "", Optional ByVal SendBCC As String = "", _
    Optional ByVal sName As String = "", Optional ByVal InBody As Boolean = False, _
    Optional ByVal sFormat As String = "", Optional ByVal LogFailure As Boolean = True, _
    Optional ByVal IncludeAttach As Boolean = True, Optional ByVal MailFormat As String = "TEXT", _
    Optional ByVal SMTPName As String = "Default", Optional ByVal sEmbedFile As String = "", _
    Optional ByVal CustomSenderName As String = "", Optional ByVal CustomSenderAddress As String = "", _
    Optional ByVal customMsg As Quiksoft.EasyMail.SMTP.EmailMessage = Nothing) As Boolean

        Dim sAttachString As String = ""
        Dim sRpt As String
        Dim bRetry As Boolean
        Dim nRead As Integer
        Dim sServer As String
        Dim sAccount As String
        Dim sPassword As String
        Dim sSender As String
        Dim sAddress As String
        Dim sCharSet As String = "US-ASCII"
        Dim nTimeout As Integer
        Dim DefaultSvrAdd As Object

10:
        Quiksoft.EasyMail.SMTP.License.Key = "<EASYMAIL-LICENSE-KEY>"

20:
        ' EmailRetry defaults to "1"; a value that cannot become an Integer lands in the catch,
        ' which turns retry on.
        Try
30:
40:
            nRead = clsMarsUI.MainUI.ReadRegistry("EmailRetry", "1")

50:
            bRetry = Convert.ToBoolean(nRead)
        Catch
60:
            bRetry = True
        End Try


        'clear any previous error messages
70:
        SMTPErr = ""

        Dim sARR() As String

90:
        If MarsGlobal.MailType = gMailType.SMTP Then
            'Get the SMTP Server config
100:
            ' For a named server, a missing row or any error while reading its fields jumps to
            ' defaultSMTP, so the registry settings are used instead; on the named path the
            ' charset stays US-ASCII.
            If SMTPName <> "Default" Then
200:
210:
220:
                Dim oData As New clsMarsData
                Dim SQL As String
                Dim oRs As ADODB.Recordset

230:
                SQL = "SELECT * FROM SMTPServers WHERE SMTPName = '" & SQLPrepare(SMTPName) & "'"

240:
                oRs = clsMarsData.GetData(SQL)

                Try

250:
                    If oRs.EOF = False Then
260:
                        sServer = oRs("smtpserver").Value
270:
                        sSender = oRs("smtpsendername").Value
280:
                        sAccount = oRs("smtpuser").Value
290:
                        ' The stored SMTP password is decrypted with MarsCommon.Decrypt before
                        ' use.
                        sPassword = MarsCommon.Decrypt(oRs("smtppassword").Value, "ENCRYPTION_KEY")
300:
                        sAddress = oRs("smtpsenderaddress").Value
310:
                        nTimeout = oRs("smtptimeout").Value
                    Else
320:
                        oRs.Close()
330:
                        GoTo defaultSMTP
                    End If

350:
                    oRs.Close()

                Catch ex As Exception
                    'try default
360:
                    GoTo defaultSMTP
                End Try

            Else

defaultSMTP:
110:
                sServer = clsMarsUI.MainUI.ReadRegistry("SMTPServer", DefaultSvrAdd)

120:
                sSender = clsMarsUI.MainUI.ReadRegistry("SMTPSenderName", "")

130:
                sAccount = clsMarsUI.MainUI.ReadRegistry("SMTPUserID", "")

160:
                sPassword = clsMarsUI.MainUI.ReadRegistry("SMTPPassword", "", True)

170:
                sAddress = clsMarsUI.MainUI.ReadRegistry("SMTPSenderAddress", "")

171:
                sCharSet = clsMarsUI.MainUI.ReadRegistry("CharSetEncoding", "US-ASCII")

                Try
180:
                    ' A timeout that cannot become an Integer falls back to 30 seconds.
                    nTimeout = clsMarsUI.MainUI.ReadRegistry("SMTPTimeout", "30")
                Catch
190:
                    nTimeout = 30
                End Try
            End If
        ElseIf MarsGlobal.MailType = gMailType.CRDMAIL Then
            'Get BRILETECMail config
370:
            ' The CRDMAIL path uses a fixed relay host and a 120-second timeout; the evaluation
            ' edition uses a fixed account, and other editions use CustID as both the account
            ' prefix and the password.
            sServer = "mail.relay.example"
380:
            sAddress = clsMarsUI.MainUI.ReadRegistry("BRILETECAddress", "")


390:
            If gnEdition = gEdition.EVALUATION Then
400:
                sPassword = "<EVALUATION-PASSWORD>"
410:
                sAccount = "evaluation@relay.example"
            Else
420:
                sAccount = CustID & "@relay.example"
430:
                sPassword = CustID

440:
                sSender = clsMarsUI.MainUI.ReadRegistry("BRILETECSender", DefaultSvrAdd)
            End If

450:
            nTimeout = 120
        End If

        ' A custom sender name replaces both the display name and the address, even when
        ' CustomSenderAddress is empty.
        If CustomSenderName.Length > 0 Then
451:
            sSender = CustomSenderName
452:
            sAddress = CustomSenderAddress
        End If

        Try


            'log into BRILETECMail if necessary
460:
            ' For CRDMAIL a POP3 login must succeed first; the credentials are then cleared, so
            ' the empty account below selects no SMTP authentication.
            If MarsGlobal.MailType = gMailType.CRDMAIL Then
470:
                If Pop3Login(sAccount, sPassword, sServer) = False Then
480:
                    Throw New Exception("Could not log into BRILETECMail Server. Please make sure that you have activated your BRILETECMail Account")
                Else
500:
                    sAccount = String.Empty
510:
                    sPassword = String.Empty
                End If
            End If

520:
            ' With no display name configured, the sender address is shown as the name.
            If sSender = "" Then sSender = sAddress

530:
            oSMTP = New Quiksoft.EasyMail.SMTP.SMTP

540:
            Dim oServer As New Quiksoft.EasyMail.SMTP.SMTPServer(sServer)
            Dim oMsg As Quiksoft.EasyMail.SMTP.EmailMessage

541:
            If customMsg Is Nothing Then
543:
                oMsg = New Quiksoft.EasyMail.SMTP.EmailMessage
            Else
542:
                oMsg = customMsg
            End If

550:


560:


570:
            oMsg.From.Email = sAddress

580:
            oMsg.From.Name = sSender

590:
            ' Replies always go to the sender address, including a custom one.
            oMsg.ReplyTo = sAddress
            ' Recipients are added only to a message built here; a custom message keeps its own
            ' list.
            If customMsg Is Nothing Then
600:
                For Each sDest As String In Addresses.Split(";")

610:
                    If sDest.Length > 0 Then


620:
                        ' Each address is used as both the email address and the display name.
                        oMsg.Recipients.Add(sDest, sDest, Quiksoft.EasyMail.SMTP.RecipientType.Recipient)
630:
                    End If

640:
                Next

                Try
641:
                    ' Each send appends the To list to email_debug.log under the application path;
                    ' a failure to write is ignored.
                    MarsCommon.SaveTextToFile(Date.Now & " Addresses for email: " & Addresses, sAppPath & "email_debug.log", , True)
                Catch : End Try

650:
                If SendCC.Length > 0 Then

660:
                    For Each sCc As String In SendCC.Split(";")

670:
                        If sCc.Length > 0 Then

680:
                            oMsg.Recipients.Add(sCc, sCc, Quiksoft.EasyMail.SMTP.RecipientType.CC)
690:
                        End If

700:
                    Next

                End If

710:
                If SendBCC.Length > 0 Then


720:
                    For Each sBcc As String In SendBCC.Split(";")

730:
                        If sBcc.Length > 0 Then


740:
                            oMsg.Recipients.Add(sBcc, sBcc, Quiksoft.EasyMail.SMTP.RecipientType.BCC)
750:
                        End If

760:
                    Next

770:
                End If
            End If

780:
            ' Login authentication is used only when an account name exists; after the CRDMAIL
            ' POP3 login it is always empty.
            If sAccount.Length > 0 Then

790:
                oServer.AuthMode = Quiksoft.EasyMail.SMTP.SMTPAuthMode.Login

800:
                oServer.Account = sAccount

810:
                oServer.Password = sPassword

820:
            Else

830:
                oServer.AuthMode = Quiksoft.EasyMail.SMTP.SMTPAuthMode.None
840:
            End If


850:
            ' A timeout of 0 or less, including one never set, becomes 30 seconds.
            If nTimeout > 0 Then

860:
                oServer.Timeout = nTimeout

870:
            Else

890:
                oServer.Timeout = 30
900:
            End If

            If customMsg Is Nothing Then

910:
                ' "Single" attaches the non-empty paths in Attach only when IncludeAttach is True;
                ' "Package" adds every rptFileNames entry without checking for empty ones.
                If SendType = "Single" Then

920:
                    If IncludeAttach = True And Attach.Length > 0 Then


930:
                        sAttachString = Attach
940:
                        For Each sAt As String In Attach.Split(";")

950:
                            If sAt.Length > 0 Then oMsg.Attachments.Add(sAt)
960:
                        Next
970:
                    End If

980:
                ElseIf SendType = "Package" Then

990:
                    For Each sAt As String In rptFileNames

1000:
                        oMsg.Attachments.Add(sAt)
1010:
                    Next

1020:
                End If

1030:
                ' Extras follow the same rules as in SendMAPI: "*" entries attach every matching
                ' file in their folder, other entries only if the file exists.
                If Extras.Length > 0 Then

1040:
                    For Each sV As String In Extras.Split(";")

1050:
                        If sV.Length > 0 Then

1060:
                            If sV.IndexOf("*") > -1 Then
                                Dim sPath As String
                                Dim sFilename As String
                                Dim sFile As String
                                sFilename = MarsCommon.ExtractFileName(sV)
1070:
                                For Each sFile In IO.Directory.GetFiles(MarsCommon.GetDirectory(sV))


                                    If MarsCommon.ExtractFileName(sFile) Like sFilename Then


1080:
                                        oMsg.Attachments.Add(sFile)
                                    End If

1090:
                                Next

1100:
                            Else
                                If IO.File.Exists(sV) = True Then

1110:
                                    oMsg.Attachments.Add(sV)
                                End If

1120:
                            End If
1130:
                        End If
1140:
                    Next

1150:
                End If

1160:
                oMsg.Subject = Subject

1170:
                ' TEXT mail: the test reads as (InBody = True) = False, so without InBody the Body
                ' goes out as plain text, and with InBody the embed file's text is sent as plain
                ' text. Any other MailFormat is sent as HTML.
                If MailFormat = "TEXT" Then

1180:
                    If InBody = True = False Then

1190:
                        oMsg.BodyParts.Add(Body, Quiksoft.EasyMail.SMTP.BodyPartFormat.Plain)
1200:
                    Else

1210:
1220:
                        Dim oPart As New Quiksoft.EasyMail.SMTP.BodyPart
                        Dim sText As String

1230:
                        sText = MarsCommon.ReadTextFromFile(sEmbedFile)

1240:
                        oPart.Format = Quiksoft.EasyMail.SMTP.BodyPartFormat.Plain

1250:
                        oPart.Body = sText

1260:
                        oMsg.BodyParts.Add(oPart)
1270:
                    End If

1280:
                Else
1290:
                    ' For HTML with an embed file and a non-ASCII charset, the file is rewritten
                    ' on disk so "charset=UTF-8" reads "charset=shift_jis" before ImportBody. If
                    ' the import throws, the raw HTML is added as one part and every file in the
                    ' same folder not ending in ".htm" is attached, such as images saved next to
                    ' the page.
                    If InBody = True And sEmbedFile.Length > 0 Then
1300:
                        Try
1311:
                            If sCharSet <> "US-ASCII" Then
1312:
                                Dim sText As String

1313:
                                sText = MarsCommon.ReadTextFromFile(sEmbedFile)
1314:
                                sText = sText.Replace("charset=UTF-8", "charset=shift_jis")
1315:
                                MarsCommon.SaveTextToFile(sText, sEmbedFile, , False, True)
1316:
                            End If

1318:
                            oMsg.ImportBody(sEmbedFile, Quiksoft.EasyMail.SMTP.BodyPartFormat.Html, _
            Quiksoft.EasyMail.SMTP.ImportBodyFlags.None)
1320:
                        Catch
1330:
1340:
                            Dim oPart As New Quiksoft.EasyMail.SMTP.BodyPart
                            Dim sText As String
1350:
                            sText = MarsCommon.ReadTextFromFile(sEmbedFile)
                            If sCharSet <> "US-ASCII" Then
                                sText = sText.Replace("charset=UTF-8", "charset=shift_jis")
                            End If
1360:
                            oPart.Format = Quiksoft.EasyMail.SMTP.BodyPartFormat.Html
1370:
                            oPart.Body = sText
1380:
                            oMsg.BodyParts.Add(oPart)

1381:
                            For Each sFil As String In IO.Directory.GetFiles(MarsCommon.GetDirectory(sEmbedFile))
1382:
                                If sFil.ToLower.EndsWith(".htm") = False Then
1383:
                                    oMsg.Attachments.Add(sFil)
1384:
                                End If

1385:
                            Next
1390:
                        End Try
1400:
                    Else
1410:
                        ' Without an embed file, Body itself is sent as the HTML part.
                        Dim oPart As New Quiksoft.EasyMail.SMTP.BodyPart

1420:
                        oPart.Format = Quiksoft.EasyMail.SMTP.BodyPartFormat.HTML

1430:
                        oPart.Body = Body
1440:
                        oMsg.BodyParts.Add(oPart)
1450:
                    End If
1460:
                End If
            End If

1470:
            ' The single configured server is added to the fresh SMTP object; Reset after sending
            ' or failing clears it again.
            oSMTP.SMTPServers.Add(oServer)



            ' Any charset setting other than US-ASCII switches the message encoding to shift_jis,
            ' whatever name the registry holds.
            If sCharSet <> "US-ASCII" Then
1472:
                oMsg.CharsetEncoding = System.Text.Encoding.GetEncoding("shift_jis")
            End If

1480:
            oSMTP.Send(oMsg)

1500:
            clsMarsUI.MainUI.BusyProgress(100, "", True)


1510:
            ' Only a successful send is written to EmailLog, under sName or the current schedule
            ' name.
            EmailLog(Addresses, Subject, sName)


1520:
            oSMTP.Reset()

1530:
            Return True


        Catch ex As Exception
1540:

            Try
                oSMTP.Reset()
            Catch
            End Try


1550:
            ' Backup fallback, SMTP mail type only: the first backup row with an SMTPID above
            ' nBackID is tried by a recursive call with LogFailure False, so inner failures are
            ' not queued. With backups 5 and 9 and no others, a failed primary tries 5, whose
            ' failure tries 9, and the call that finds no further row resets nBackID to 0. Sender
            ' overrides and customMsg are not passed on.
            If MarsGlobal.MailType = gMailType.SMTP Then
1560:
1570:
                Dim oData As New clsMarsData
1580:
                Dim SQL As String
                Dim oRs As ADODB.Recordset

1590:
                ' Rows are taken in the order the database returns them; the query has no ORDER
                ' BY.
                SQL = "SELECT * FROM SMTPServers WHERE SMTPID >" & nBackID & " AND IsBackup = 1"

1600:
                oRs = clsMarsData.GetData(SQL)

1610:
                If oRs.EOF = False Then
1620:
                    nBackID = oRs("smtpid").Value

1630:
                    clsMarsUI.MainUI.BusyProgress(50, "Using backup SMTP server [" & oRs("smtpname").Value & "]")

1640:
                    If SendSMTP(Addresses, Subject, Body, _
                      SendType, Attach, Numattach, Extras, SendCC, SendBCC, sName, _
                      InBody, sFormat, False, IncludeAttach, MailFormat, oRs("smtpname").Value, sEmbedFile) = True Then

1650:
                        oRs.Close()
                        nBackID = 0

1660:
                        Return True
                    End If
1680:
                End If

1690:
                oRs.Close()
                nBackID = 0
1700:
            End If

1710:
            Dim sTemp As String = ""

1720:
            ' The advice text is picked by substrings of the exception message, tested in this
            ' order, so the first match wins.
            If ex.Message.IndexOf("503 AUTH") > -1 Or ex.Message.ToLower.IndexOf("authentication") > -1 Then
1730:
                sTemp = "Your SMTP server is not configured to use a username, password or both. Please remove the username and password and try again"
1740:
            ElseIf ex.Message.IndexOf("535 authorization failed") > -1 Or ex.Message.IndexOf("not implemented") > -1 Then
1750:
                sTemp = "Please check the provided userid and password. Also, some SMTP servers are not configured to use a username, password or both."
1760:
            ElseIf ex.Message.IndexOf("GetHostByName") > -1 Then
1770:
                sTemp = "BRILETEC cannot find a connection to your server.  Please ensure that you have a connection to your server, or that the mail server name has been entered correctly."
1780:
            ElseIf ex.Message.IndexOf("Administrative prohibition") > -1 Then
1790:
                sTemp = "This message has been retrun by your SMTP server. Please speak to you email administrator to enausre that you have the required permissions.  Also ensure that your SMTP server allows relaying"
            ElseIf ex.Message.ToLower.IndexOf("message size exceeds fixed maximum") > -1 Then
                sTemp = "Your SMTP server has placed a liimit on the size of email that can be sent using your account.  Please approach your SMTP server administrator to raise this limit, or try zipping the files before sending."
1800:
            Else
1810:
                sTemp = ""
            End If

1820:
            ' Queuing keeps the original SMTPName and embed file, so the resend starts from the
            ' same server and body settings.
            If LogFailure = True And bRetry = True Then

1830:
                Call AddToMailQueue(Addresses, Subject, Body, SendType, Attach, Numattach, Extras, SendCC, SendBCC, sName, InBody, sFormat, ex.Message, MailFormat, IncludeAttach, SMTPName, , , sEmbedFile)


1840:
                gErrorDesc = SendType & " Schedule:" & sName & "Report(s) were produced successfully but email failed with the following error: " & ex.Message


1850:
                gErrorNumber = Err.Number


1860:
                gErrorSource = System.Reflection.MethodBase.GetCurrentMethod.Name


1870:
                gErrorLine = Erl()

1880:
                gErrorSuggest = sTemp

            Else


1890:
                gErrorDesc = SendType & " Schedule:" & sName & "Report(s) produced successfully but email failed with the following error: " & ex.Message


1900:
                gErrorNumber = Err.Number


1910:
                gErrorSource = System.Reflection.MethodBase.GetCurrentMethod.Name


1920:
                gErrorLine = Erl()

1930:
                gErrorSuggest = sTemp


1940:
            End If

1950:
            Return False


        End Try

    End Function


    Public Shared Function FTPReport(ByVal sServerName As String, _
    ByVal sUserID As String, _
    ByVal sPassword As String, _
    ByVal sFilename As String, _
    ByVal sPath As String, _
    ByVal sTitle As String) As Boolean
        Dim oFTP As New NIBLACK.ASPFTP

        oFTP.sServerName = Replace(sServerName, "ftp://", "")
        oFTP.sUserID = sUserID
        oFTP.sPassword = sPassword

        Dim bResult As Boolean = oFTP.bConnect

        If bResult = True Then
            oFTP.bSetCurrentDir(sPath)
            oFTP.lTransferType = 1

            Dim tResult As Boolean
            Dim sFileTitle As String

            ' The file is stored under its bare name in the remote folder, so "C:\out\r.pdf"
            ' becomes "r.pdf".
            sFileTitle = MarsCommon.ExtractFileName(sFilename)

            tResult = oFTP.bPutFile(sFilename, sFileTitle)

            If tResult = True Then
                FTPReport = True
            Else

                FTPReport = False
                gErrorDesc = "Put Failed: " & oFTP.sError
                gErrorNumber = -24051976

            End If

            oFTP = Nothing
        Else

            FTPReport = False
            Dim sFTPError As String = oFTP.sError & ": Connection failure. " & oFTP.sErrorDesc
            gErrorDesc = sFTPError
        End If
    End Function

    ''' <summary>
    ''' Shows the address book through a Redemption session logged on with the stored MAPI profile
    ''' and appends each chosen recipient's name, followed by ";", to the text box. Cancelling exits
    ''' quietly; a failed logon and any other error are passed to _ErrorHandle, the latter with
    ''' setup instructions as the suggestion.
    ''' </summary>
    Public Sub OutlookAddresses(ByVal txtBox As Windows.Forms.TextBox)
        Dim MAPI As Object
        Dim MySession As Object
        Dim MyMessage As Object
        Dim objAdd
        Dim oRecip As Object
        Dim ABString As String
        Dim NumRecips As Integer
        Dim X As Integer
        Dim objDefFolder As Object
        Dim strError As String
        Dim FSID As Object
        Dim Adds As Object
        Dim Item As Object
        Dim sProfile As String
        Dim sPassword As String
        Dim NewFolder As Object

        Try
            FSID = -2146496482

            sProfile = clsMarsUI.MainUI.ReadRegistry("MAPIProfile", "")

            sPassword = clsMarsUI.MainUI.ReadRegistry("MAPIPassword", "", True)

            MySession = CreateObject("Redemption.RDOSession")
            MySession.Logon(sProfile, sPassword, False, True)


            NewFolder = MySession.GetDefaultFolder(4)

            MyMessage = NewFolder.Items.Add

            objAdd = MySession.AddressBook

            ' The recipients chosen in the dialog are assigned to a draft item so they can be read
            ' back by name below.
            MyMessage.Recipients = objAdd.ShowAddressbook

            ' Names are appended to the existing text, so earlier entries in the box are kept.
            For Each oRec As Object In MyMessage.Recipients

                txtBox.Text &= oRec.Name & ";"
            Next

            MySession = Nothing

            MyMessage = Nothing

        Catch ex As Exception
            ' Like with "*" on both sides is a substring test for the logon-failure code.
            If ex.Message Like "*MAPI_E_LOGON_FAILED*" Then
                _ErrorHandle("Logon into MAPI system failed.", Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, _
                       _GetLineNumber(ex.StackTrace))
            ElseIf ex.Message.ToLower.IndexOf("user_cancel") > -1 Then

                Exit Sub
            Else
                Dim sTemp As String

                sTemp = "Error initialising Collaboration Data Objects (CDO)." & vbCrLf & _
          "CDO might not be installed correctly on your pc." & vbCrLf & _
          "You can install CDO from your Microsoft Office as follows:" & vbCrLf & _
          "1. Run your Office Setup" & vbCrLf & _
          "2. Select 'Add or Remove Features'..." & vbCrLf & _
          "3. In the next screen, Open the 'Microsoft Outlook for Windows' node" & vbCrLf & _
          "4. Open 'Collaboration Data Objects' and select 'Run from My Computer'" & vbCrLf & _
          "5. Click the 'Update' button"

                _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, _
                             _GetLineNumber(ex.StackTrace), sTemp)
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Same address-book pick as OutlookAddresses, but through the MAPI.Session COM object and its
    ''' Outbox, with the same error handling.
    ''' </summary>
    Public Sub oldOutlookAddresses(ByVal txtBox As Windows.Forms.TextBox)
        Dim MAPISessionCtrl1 As Object
        Dim FSID As Integer
        Dim MAPIMessagesCtrl1 As Object
        Dim nRecip As Integer
        Dim MAPI As Object
        Dim MySession As Object
        Dim MyMessage As Object
        Dim oRecip As Object
        Dim oOutbox As Object
        Dim oAddress As Object
        Dim sProfile As String
        Dim sPassword As String
        Dim oErr As clsMarsSecurity

        Try
            oErr = New clsMarsSecurity

            FSID = -2146496482

            sProfile = clsMarsUI.MainUI.ReadRegistry("MAPIProfile", "")

            sPassword = clsMarsUI.MainUI.ReadRegistry("MAPIPassword", "", True)

            MySession = CreateObject("MAPI.Session")
            MySession.Logon(sProfile, sPassword, False, True)


            oRecip = MySession.Outbox.Messages.Add


            oRecip.Recipients = MySession.AddressBook(OneAddress:=False)

            ' This recipients collection is indexed from 1, so the loop runs 1 to Count.
            For nRecip = 1 To oRecip.Recipients.Count
                txtBox.Text = txtBox.Text & oRecip.Recipients(nRecip).name & ";"
            Next

            MySession = Nothing
            oRecip = Nothing
            oOutbox = Nothing
            MAPI = Nothing

        Catch ex As Exception
            If ex.Message Like "*MAPI_E_LOGON_FAILED*" Then
                _ErrorHandle("Logon into MAPI system failed.", Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, _
                       _GetLineNumber(ex.StackTrace))
            ElseIf ex.Message.ToLower.IndexOf("user_cancel") > -1 Then

                Exit Sub
            Else
                Dim sTemp As String

                sTemp = "Error initialising Collaborative Data Objects (CDO)." & vbCrLf & _
          "CDO might not be installed correctly on your pc." & vbCrLf & _
          "You can install CDO from your Microsoft Office as follows:" & vbCrLf & _
          "1. Run your Office Setup" & vbCrLf & _
          "2. Select 'Add or Remove Features'..." & vbCrLf & _
          "3. In the next screen, Open the 'Microsoft Outlook for Windows' node" & vbCrLf & _
          "4. Open 'Collaboration Data Objects' and select 'Run from My Computer'" & vbCrLf & _
          "5. Click the 'Update' button"

                _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, _
                       _GetLineNumber(ex.StackTrace), sTemp)
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Adds one EmailLog row for a successful send, using gScheduleName when no name is given and
    ''' doubling single quotes in each value. On Error Resume Next keeps any failure from reaching
    ''' the caller.
    ''' </summary>
    Public Shared Sub EmailLog(ByVal SendTo As String, ByVal Subject As String, Optional ByVal sName As String = "")
        On Error Resume Next
        Dim oData As New clsMarsData
        Dim SQL As String
        Dim sVals As String
        Dim sCols As String

        If sName = "" Then sName = gScheduleName

        sCols = "LogID,ScheduleName,SendTo,Subject,DateSent"

        sVals = clsMarsData.CreateDataID & ",'" & sName.Replace("'", "''") & "','" & _
        SendTo.Replace("'", "''") & "','" & _
        Subject.Replace("'", "''") & "', '" & ConDateTime(Date.Now) & "'"

        SQL = "INSERT INTO EmailLog (" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(SQL)

    End Sub

    ''' <summary>
    ''' Stores a send for later in SendWait, the table ProcessEmailQueue replays. Attachment files
    ''' are copied into new folders under TempFolder\EmailQueue and the row records the copies:
    ''' Attach as a ";"-separated list and the report files in FileList separated by "|".
    ''' </summary>
    Public Shared Sub AddToMailQueue(ByVal Addresses As String, ByVal Subject As String, _
    ByVal Body As String, ByVal SendType As String, _
    Optional ByVal Attach As String = "", _
    Optional ByVal Numattach As Integer = 0, _
    Optional ByVal Extras As String = "", _
    Optional ByVal SendCC As String = "", _
    Optional ByVal SendBCC As String = "", _
    Optional ByVal sName As String = "", _
    Optional ByVal InBody As Boolean = False, _
    Optional ByVal sFormat As String = "", _
    Optional ByVal sError As String = "", _
    Optional ByVal MailFormat As String = "TEXT", _
    Optional ByVal IncludeAttach As Boolean = True, _
    Optional ByVal SMTPName As String = "Default", _
    Optional ByVal ReadReceipt As Boolean = False, _
    Optional ByVal destinationID As Integer = 0, _
    Optional ByVal sEmbedFile As String = "")

        Dim oData As New clsMarsData
        Dim SQL As String
        Dim sCols As String
        Dim sVals As String
        Dim sFiles As String = ""
        Dim sFiles2 As String = ""
        Dim sPath As String
        Dim sFile As String
        Dim sAttach As String = ""

        ' The base folder is the registry TempFolder, falling back to Output under the application
        ' path, and gets a trailing backslash when missing.
        Dim queuePath As String = clsMarsUI.MainUI.ReadRegistry("TempFolder", sAppPath & "Output\")

        If queuePath.EndsWith("\") = False Then
            queuePath &= "\"
        End If

        queuePath = queuePath & "EmailQueue\"
        '//check if BRILETEC Queue dir exists
        '//if it does not, create one
        If IO.Directory.Exists(queuePath) = False Then
            ' The EmailQueue folder is created on first use.
            IO.Directory.CreateDirectory(queuePath)
        End If


        'get a new folder to put the reports into
        If Attach.Length > 0 Then
            ' Each queued send gets its own "{id}" folder from CreateDataID.
            queuePath = queuePath & "{" & clsMarsData.CreateDataID & "}\"

            IO.Directory.CreateDirectory(queuePath)

            For Each at As String In Attach.Split(";")

                If at.Length > 0 Then
                    sFile = MarsCommon.ExtractFileName(at)

                    ' File.Copy does not overwrite, so two attachments with the same file name
                    ' from different folders throw an IOException that reaches the caller.
                    IO.File.Copy(at, queuePath & sFile)

                    sAttach &= queuePath & sFile & ";"
                End If
            Next

            Attach = sAttach
        End If

        'store the attachments
        'get a subfolder
        If Not rptFileNames Is Nothing Then
            ' queuePath already includes the attachment folder when Attach was not empty, so the
            ' report copies go into a second "{id}" folder nested inside the first.
            queuePath = queuePath & "{" & clsMarsData.CreateDataID & "}\"

            IO.Directory.CreateDirectory(queuePath)

            For Each sFile In rptFileNames
                Dim sNewfile As String

                sNewfile = MarsCommon.ExtractFileName(sFile)

                IO.File.Copy(sFile, queuePath & sNewfile)

                sFile = (queuePath & sNewfile)

                sFiles &= sFile & "|"

            Next
        End If

        ' Column order must match sVals below: InBody is written as its string form, IncludeAttach
        ' and ReadReceipt as 0 or 1, and LastAttempt as the current time.
        sCols = "QueueNumber,Addresses,Subject,Body,SendType,Attach,NumAttach,Extras,SendCC,SendBcc,sName,InBody,sFormat,FileList,LastResult,LastAttempt,MailFormat,IncludeAttach,SMTPName,ReadReceipt,DestinationID,EmbedFile"

        sVals = clsMarsData.CreateDataID & ",'" & MarsCommon.SQLPrepare(Addresses) & "','" & _
        MarsCommon.SQLPrepare(Subject) & "','" & MarsCommon.SQLPrepare(Body) & "','" & _
        MarsCommon.SQLPrepare(SendType) & "','" & MarsCommon.SQLPrepare(Attach) & "'," & Numattach & ",'" & _
        MarsCommon.SQLPrepare(Extras) & "','" & MarsCommon.SQLPrepare(SendCC) & _
        "','" & MarsCommon.SQLPrepare(SendBCC) & "','" & MarsCommon.SQLPrepare(sName) & "','" & _
        InBody & "','" & MarsCommon.SQLPrepare(sFormat) & "','" & MarsCommon.SQLPrepare(sFiles) & "','" & MarsCommon.SQLPrepare(sError) & "','" & _
        MarsCommon.ConDateTime(Date.Now) & "','" & MarsCommon.SQLPrepare(MailFormat) & "'," & Convert.ToInt32(IncludeAttach) & _
        ",'" & MarsCommon.SQLPrepare(SMTPName) & "'," & Convert.ToInt32(ReadReceipt) & _
        "," & destinationID & ",'" & MarsCommon.SQLPrepare(sEmbedFile) & "'"

        SQL = "INSERT INTO SendWait (" & sCols & ") VALUES(" & sVals & ")"

        clsMarsData.WriteData(SQL)

    End Sub


    ''' <summary>
    ''' Replays every SendWait row: reads its fields, rebuilds rptFileNames from FileList, and calls
    ''' SendMAPI or SendSMTP by mail type with LogFailure False so a failure does not add a second
    ''' row. A success deletes the row; a failure stamps LastAttempt and LastResult with gErrorDesc
    ''' and reports through _ErrorHandle, and the row stays for the next pass.
    ''' </summary>
    Sub ProcessEmailQueue()
        Dim oData As New clsMarsData
        Dim oRS As ADODB.Recordset
        Try


            Dim Addresses As String
            Dim Attach As String
            Dim Body As String
            Dim SendType As String
            Dim sCc As String
            Dim sBcc As String
            Dim sName As String
            Dim InBody As Boolean
            Dim sFormat As String
            Dim Extras As String
            Dim sSubject As String
            Dim sNumattach As String
            Dim nQueueNumber As Integer
            Dim sFiles As String
            Dim nFileIndex As Integer
            Dim oResult As Boolean
            Dim ReadReceipt As Boolean
            Dim destinationID As Integer
            Dim sMailFormat As String
            Dim sEmbedFile As String
            Dim SQL As String
            Dim sSMTPName As String
            Dim IncludeAttach As Boolean

            nFileIndex = 0
            destinationID = 0
            sEmbedFile = ""


            SQL = "SELECT * FROM SendWait"

            oRS = clsMarsData.GetData(SQL)

            If Not oRS Is Nothing Then

                Do While oRS.EOF = False
                    nFileIndex = 0
                    ' rptFileNames is the shared list that "Package" sends read, so it is cleared
                    ' before each row.
                    rptFileNames = Nothing

                    Addresses = oRS("addresses").Value
                    sSubject = oRS("subject").Value
                    Body = oRS("body").Value
                    SendType = oRS("sendtype").Value
                    Attach = oRS("attach").Value
                    sNumattach = oRS("numattach").Value
                    sMailFormat = IsNull(oRS("mailformat").Value, "")
                    sEmbedFile = IsNull(oRS("embedfile").Value, "")

                    ' A non-numeric attachment count is treated as 0.
                    If IsNumeric(sNumattach) = False Then sNumattach = 0

                    Extras = oRS("extras").Value
                    sCc = IsNull(oRS("sendcc").Value, "")
                    sBcc = IsNull(oRS("sendbcc").Value, "")
                    sName = oRS("sname").Value
                    ' Rows without a server name use "Default", which sends with the registry SMTP
                    ' settings.
                    sSMTPName = IsNull(oRS("smtpname").Value, "Default")
                    Try
                        IncludeAttach = Convert.ToBoolean(oRS("includeattach").Value)
                    Catch
                        IncludeAttach = True
                    End Try

                    Try
                        InBody = Convert.ToBoolean(oRS("inbody").Value)
                    Catch
                        InBody = False
                    End Try

                    Try
                        ReadReceipt = Convert.ToBoolean(oRS("readreceipt").Value)
                        destinationID = IsNull(oRS("destinationid").Value, 0)
                    Catch
                        ReadReceipt = False
                    End Try

                    sFormat = oRS("sformat").Value

                    sFiles = oRS("filelist").Value

                    ' The list is refilled from index 0 with each non-empty "|"-separated path, so
                    ' "a.pdf|b.pdf|" gives two entries.
                    ReDim rptFileNames(0)

                    If sFiles.Length > 0 Then

                        For Each sF As String In sFiles.Split("|")
                            If sF.Length > 0 Then

                                ReDim Preserve rptFileNames(nFileIndex)

                                rptFileNames(nFileIndex) = sF
                                nFileIndex += 1
                            End If
                        Next
                    End If

                    nQueueNumber = oRS("queuenumber").Value

                    If MarsGlobal.MailType = gMailType.MAPI Then
                        oResult = SendMAPI(Addresses, sSubject, Body, SendType, Attach, sNumattach, Extras, sCc, sBcc, InBody, sFormat, sName, False, , ReadReceipt, destinationID)
                    ElseIf _
                     MarsGlobal.MailType = gMailType.SMTP Or _
                     MarsGlobal.MailType = gMailType.CRDMAIL Then
                        oResult = SendSMTP(Addresses, sSubject, Body, SendType, Attach, sNumattach, Extras, sCc, sBcc, sName, InBody, sFormat, False, IncludeAttach, sMailFormat, sSMTPName, sEmbedFile)
                    End If

                    ' Only a successful send removes the row, matched by its QueueNumber.
                    If oResult = True Then
                        clsMarsData.WriteData("DELETE FROM SendWait WHERE QueueNumber =" & nQueueNumber, True)
                    Else
                        Dim bRetry As Boolean

                        clsMarsData.WriteData("UPDATE SendWait SET LastAttempt = '" & _
                        ConDateTime(Date.Now) & "', LastResult ='" & _
                        SQLPrepare(gErrorDesc) & "' WHERE QueueNumber = " & nQueueNumber)

                        Try
                            ' OneEmailPerFailure is converted to Boolean and passed as
                            ' _ErrorHandle's last argument; an unreadable value becomes True.
                            bRetry = clsMarsUI.MainUI.ReadRegistry("OneEmailPerFailure", 1)
                        Catch
                            bRetry = True
                        End Try

                        _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, , bRetry)
                    End If

                    oRS.MoveNext()
                Loop
            End If

            ' The recordset is disposed on both the normal and the error path.
            oData.DisposeRecordset(oRS)
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, _
            _GetLineNumber(ex.StackTrace))
            oData.DisposeRecordset(oRS)
        End Try
    End Sub

    Public Shared Function ResolveEmailAddress(ByVal sIn As String, Optional ByVal sGroups As String = ";") As String
        Dim sOut As String
        Dim arr() As String
        Dim I As Integer
        Dim sType As String
        Dim SQL As String
        Dim sCode As String
        Dim oRs As ADODB.Recordset
        Dim oData As New clsMarsData
        Dim sTemp As String

        I = 0

        If sIn.Length = 0 Then

            Return ""
        End If

        For Each Str As String In sIn.Split(";")
            ' Entries of three characters or fewer, including empty ones, are dropped and take no
            ' slot in arr.
            If Str.Length > 3 Then
                sType = Str.Substring(0, 4).ToLower

                ReDim Preserve arr(I)

                Select Case sType
                    Case "<[f]"
                        Str = Str.Replace("<[f]", String.Empty).Replace(">", String.Empty)
                        arr(I) = MarsCommon.ReadTextFromFile(Str)
                    Case "<[a]"
                        Str = Str.Replace("<[a]", String.Empty).Replace(">", String.Empty)

                        SQL = "SELECT * FROM ContactAttr c INNER JOIN ContactDetail d ON c.ContactID = d.ContactID WHERE c.ContactName = '" & MarsCommon.SQLPrepare(Str) & "'"

                        oRs = clsMarsData.GetData(SQL)

                        If Not oRs Is Nothing Then
                            If oRs.EOF = True Then
                                arr(I) = String.Empty
                            Else
                                Do While oRs.EOF = False
                                    sTemp = oRs("emailaddress").Value & ";"

                                    ' An email value without "@" is taken as the name of another
                                    ' contact group and resolved recursively.
                                    If sTemp.IndexOf("@") < 0 Then
                                        sTemp = sTemp.Replace(";", String.Empty)

                                        ' sGroups carries the chain of groups already being
                                        ' resolved as ";A;B;", so a cycle ends: if A lists B and B
                                        ' lists A, resolving B checks ";A;B;" for ";A;" and drops
                                        ' it instead of recursing again.
                                        If (sGroups & Str & ";").IndexOf(";" & sTemp & ";") < 0 Then
                                            sTemp = ResolveEmailAddress("<[a]" & sTemp & ">" & ";", sGroups & Str & ";")
                                        Else
                                            sTemp = String.Empty
                                        End If
                                    End If

                                    oRs.MoveNext()

                                    arr(I) &= sTemp
                                Loop
                            End If

                            oRs.Close()
                        End If
                    Case "<[d]"
                        ' The whole "<[d]" entry, brackets included, is passed to
                        ' _GetDataItemValue.
                        Dim frm As New frmDataItems

                        arr(I) = frm._GetDataItemValue(Str) & ";"
                    Case "<[z]"
                        Str = Str.Replace("<[z]", String.Empty).Replace(">", String.Empty)

                        SQL = "SELECT * FROM ContactAttr c INNER JOIN ContactDetail d ON c.ContactID = d.ContactID WHERE c.ContactName = '" & MarsCommon.SQLPrepare(Str) & "'"

                        oRs = clsMarsData.GetData(SQL)

                        If Not oRs Is Nothing Then
                            If oRs.EOF = True Then
                                arr(I) = String.Empty
                            Else
                                Do While oRs.EOF = False


                                    sTemp = oRs("faxnumber").Value & ";"

                                    oRs.MoveNext()

                                    arr(I) &= sTemp
                                Loop
                            End If

                            oRs.Close()
                        End If
                    Case "<[y]"
                        Str = Str.Replace("<[y]", String.Empty).Replace(">", String.Empty)

                        SQL = "SELECT * FROM ContactAttr c INNER JOIN ContactDetail d ON c.ContactID = d.ContactID WHERE c.ContactName = '" & MarsCommon.SQLPrepare(Str) & "'"

                        oRs = clsMarsData.GetData(SQL)

                        If Not oRs Is Nothing Then
                            If oRs.EOF = True Then
                                arr(I) = String.Empty
                            Else
                                Do While oRs.EOF = False


                                    sTemp = oRs("phonenumber").Value & ";"

                                    oRs.MoveNext()

                                    arr(I) &= sTemp
                                Loop
                            End If

                            oRs.Close()
                        End If
                    Case Else
                        arr(I) = Str
                End Select

                ' Each non-empty piece is made to end in ";" so joined pieces stay separated.
                If arr(I).EndsWith(";") = False And arr(I).Length > 0 Then arr(I) &= ";"

                I += 1
            End If
        Next

        ' When no entry was long enough, arr is Nothing and the loop throws; the catch then
        ' returns the input unchanged, so "a;b" comes back as "a;b".
        Try
            For Each sItem As String In arr
                If sItem.Length > 0 Then
                    sOut &= sItem
                End If
            Next
        Catch
            sOut = sIn
        End Try

        Return sOut
    End Function

    ''' <summary>
    ''' Copies a parsed message into the shared g* globals: the subject, the text of every body
    ''' part, and the From, To, Cc and Bcc addresses each followed by ";". Only gSubject is
    ''' overwritten; the others are appended to, so several matches accumulate. Any exception stops
    ''' the copy quietly.
    ''' </summary>
    Private Sub _GetMailValues(ByVal msgObj As Quiksoft.EasyMail.Parse.EmailMessage)
        Try
            Dim oAdd As Quiksoft.EasyMail.Parse.Address


20:
            gSubject = msgObj.Subject

22:
            For Each b As Quiksoft.EasyMail.Parse.BodyPart In msgObj.BodyParts

23:
                gBody &= b.BodyText
            Next

29:
            For Each oAdd In msgObj.From

30:
                gFrom &= oAdd.EmailAddress & ";"
31:
            Next


32:
            For Each oAdd In msgObj.To

33:
                gTo &= oAdd.EmailAddress & ";"
34:
            Next


35:
            For Each oAdd In msgObj.CC

36:
                gCc &= oAdd.EmailAddress & ";"
37:
            Next


38:
            For Each oAdd In msgObj.BCC

39:
                gBcc &= oAdd.EmailAddress & ";"
            Next

        Catch : End Try
    End Sub

    ''' <summary>
    ''' Checks every message in a POP3 mailbox for a case-insensitive match, first on the subject,
    ''' then on the plain-text body parts. Each message is saved to a temporary .eml file, parsed
    ''' and then deleted; matches are copied into the globals through _GetMailValues and their
    ''' numbers recorded. When Download is True, the matched messages are deleted from the server
    ''' afterwards; the result tells whether any matched.
    ''' </summary>
    Public Function DownloadMessageToMemoryStream(ByVal mailserver As String, ByVal username As String, _
    ByVal password As String, ByVal Download As Boolean, ByVal SearchSubject As String, _
    ByVal SearchBody As String) As Boolean

        Quiksoft.EasyMail.POP3.License.Key = "<EASYMAIL-LICENSE-KEY>"
        Quiksoft.EasyMail.Parse.License.Key = "<EASYMAIL-LICENSE-KEY>"

        Dim POP3 As New Quiksoft.EasyMail.POP3.POP3
        Dim nCount As Integer
        Dim nDemo As Integer = 0
        Dim arrEmails() As Integer
        Dim sMatches(1) As String
        Dim oData As New clsMarsData
        Dim bFound As Boolean = False
        Dim TempPath As String
        Dim bRpt As Boolean
        Dim ostream As System.IO.FileStream = Nothing

        Try

10:         TempPath = clsMarsUI.MainUI.ReadRegistry("TempFolder", sAppPath & "Output\")

25:         TempPath &= "Downloaded Emails\"

            ' Messages are written under TempFolder\Downloaded Emails, created when missing.
            If IO.Directory.Exists(TempPath) = False Then IO.Directory.CreateDirectory(TempPath)

11:
            POP3.Connect(mailserver)

12:
            POP3.Login(username, password, Quiksoft.EasyMail.POP3.AuthMode.APOP)

13:
            nCount = POP3.GetMessageCount

14:
            For n As Integer = 1 To nCount
                Dim MessageText As Object

                Dim oMsg As Quiksoft.EasyMail.Parse.EmailMessage
                Dim sPath As String
                Dim tempBody As String

15:
                bRpt = False

                ' Each message gets its own "{id}.eml" name from CreateDataID.
                sPath = TempPath & "{" & clsMarsData.CreateDataID & "}" & ".eml"

                ostream = New IO.FileStream(sPath, IO.FileMode.Create, IO.FileAccess.ReadWrite)

16:
                POP3.DownloadMessage(n, ostream)

                ' The stream is rewound after the download so the parser reads the message from
                ' its start.
                ostream.Position = 0

17:
                oMsg = New Quiksoft.EasyMail.Parse.EmailMessage(ostream)


                Dim sSubject As String = oMsg.Subject.ToLower

                ' An empty subject search skips the subject test; a match here skips the body test
                ' below, so a message is copied into the globals once.
                If SearchSubject.Length > 0 Then
                    Try

                        If sSubject.IndexOf(SearchSubject.ToLower) > -1 Then

                            _GetMailValues(oMsg)

                            bFound = True
                            bRpt = True
                        End If

                    Catch : End Try
                End If


                tempBody = String.Empty

                For Each part As Quiksoft.EasyMail.Parse.BodyPart In oMsg.BodyParts
                    If part.Format = Quiksoft.EasyMail.Parse.BodyPartFormat.Plain Then
                        tempBody &= part.BodyText.ToLower
                    End If
                Next

                ' Only plain-text parts are searched, so a message with HTML text alone never
                ' matches on its body.
                If SearchBody.Length > 0 And bRpt = False Then
                    Try
                        If tempBody.IndexOf(SearchBody.ToLower) > -1 Then

                            _GetMailValues(oMsg)

                            bFound = True
                            bRpt = True
                        End If
                    Catch : End Try
                End If

                ostream.Close()

20:
                If bRpt = True Then
                    ' The array grows by one slot per match, and nDemo counts the matches.
                    ReDim Preserve arrEmails(nDemo)
                    arrEmails(nDemo) = n
                    nDemo += 1

                End If

                ' The temporary file is removed whether or not the message matched; a failed
                ' delete is ignored.
                Try : IO.File.Delete(sPath)
                Catch : End Try

            Next

            ' With no matches arrEmails is Nothing, and the empty catch absorbs the error the loop
            ' raises.
            Try
                If Download = True Then
                    For Each r As Integer In arrEmails


30:
                        ' Messages are deleted by their number; the change is applied when the
                        ' session disconnects below.
                        POP3.DeleteMessage(r)
                    Next
                End If
            Catch : End Try


31:
            POP3.Disconnect()

            Return bFound
        Catch ex As Exception
            If ostream IsNot Nothing Then ostream.Close()

            Try : POP3.Disconnect()
            Catch : End Try

            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, _
            _GetLineNumber(ex.StackTrace))
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Turns byte counts into a percentage for the busy bar: 25,000 of 100,000 bytes sent gives 25
    ''' and "25 Kbytes sent...". Any error during the update is ignored.
    ''' </summary>
    Private Shared Sub oSMTP_SMTPStatus(ByVal TotalSent As Long, ByVal TotalSize As Long) Handles oSMTP.SMTPStatus
        Try
            Dim nTemp As Double = (TotalSent / TotalSize) * 100

            clsMarsUI.MainUI.BusyProgress(nTemp, (TotalSent / 1000) & " Kbytes sent...")
        Catch : End Try
    End Sub


    ''' <summary>
    ''' Asks for a test address, saves it to the registry as the next default, and sends a fixed
    ''' test message through the given server. A blank answer or one without "@" returns Nothing,
    ''' which is False for a Boolean result. Success shows a message box; failure goes to
    ''' _ErrorHandle with the same advice rules SendSMTP uses.
    ''' </summary>
    Function TestSMTP(ByVal szServer As String, ByVal sUserID As String, ByVal sPassword As String, ByVal nTimeout As Integer,
                      ByVal szSenderName As String, ByVal szSenderAddress As String) As Boolean

        Dim sTo As String

        sTo = InputBox("Please enter an email address to send to", Application.ProductName, clsMarsUI.MainUI.ReadRegistry("TestSMTPAddress", ""))

        clsMarsUI.MainUI.SaveRegistry("TestSMTPAddress", sTo)

        If sTo = "" Or sTo.IndexOf("@") = -1 Then Return Nothing

        oSMTP = New Quiksoft.EasyMail.SMTP.SMTP

        Try
            Dim oMsg As New Quiksoft.EasyMail.SMTP.EmailMessage
            Dim oSvr As Quiksoft.EasyMail.SMTP.SMTPServer

            Quiksoft.EasyMail.SMTP.License.Key = "<EASYMAIL-LICENSE-KEY>"

            oMsg.Recipients.Add(sTo, "")
            oMsg.Subject = "Test SMTP Email From BRILETEC"
            oMsg.BodyParts.Add("This is a test SMTP email sent by BRILETEC")

            oSvr = New Quiksoft.EasyMail.SMTP.SMTPServer(szServer)

            ' Login authentication and the timeout are set only when a user ID is given; otherwise
            ' the server object keeps its defaults.
            If sUserID.Length > 0 Then
                With oSvr
                    .AuthMode = Quiksoft.EasyMail.SMTP.SMTPAuthMode.Login
                    .Account = sUserID
                    .Password = sPassword
                    .Timeout = nTimeout

                End With
            End If

            oMsg.From.Email = szSenderAddress
            oMsg.From.Name = szSenderName

            oSMTP.SMTPServers.Add(oSvr)

            oSMTP.Send(oMsg)

            MessageBox.Show("Email sent successfully!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            oSMTP.Reset()

            clsMarsUI.MainUI.BusyProgress(0, "Ready", True)

            Return True


        Catch ex As Exception

            ' The SMTP object is reset before the error is reported, clearing the server added
            ' above.
            oSMTP.Reset()

            Dim sTemp As String = ""

            If ex.Message.IndexOf("503 AUTH") > -1 Or ex.Message.ToLower.IndexOf("authentication") > -1 Then
                sTemp = "Your SMTP server is not configured to use a username, password or both. Please remove the username and password and try again"

            ElseIf ex.Message.IndexOf("535 authorization failed") > -1 Or ex.Message.IndexOf("not implemented") > -1 Then


                sTemp = "Please check the provided userid and password. Also, some SMTP servers are not configured to use a username, password or both."

            ElseIf ex.Message.IndexOf("GetHostByName") > -1 Then


                sTemp = "BRILETEC cannot find a connection to your server.  Please ensure that you have a connection to your server, or that the mail server name has been entered correctly."

            Else
                sTemp = ""
            End If

            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, _
                         _GetLineNumber(ex.StackTrace), sTemp)

            Return False

        End Try


    End Function

    ''' <summary>
    ''' Relays the fax control's status text to the busy bar at a fixed 50 percent.
    ''' </summary>
    Private Shared Sub oFax_Status(ByVal pStatObj As FaxmanJr.FaxStatusObj) Handles oFax.Status
12:
        clsMarsUI.MainUI.BusyProgress(50, pStatObj.CurrentStatusDesc)
    End Sub

    ''' <summary>
    ''' Set to False by SendFax before each send and to True by oFax_CompletionStatus, which ends
    ''' SendFax's wait loop.
    ''' </summary>
    Shared FaxComplete As Boolean = False
    ''' <summary>
    ''' Error text of the most recent fax completion, empty after a successful one.
    ''' </summary>
    Shared sFaxError As String = ""

    ''' <summary>
    ''' Releases SendFax's wait loop; an ErrorCode above 0 stores the error text that SendFax checks
    ''' after its last number.
    ''' </summary>
    Private Shared Sub oFax_CompletionStatus(ByVal pStatObj As FaxmanJr.FaxStatusObj) Handles oFax.CompletionStatus
        FaxComplete = True
30:
        If pStatObj.ErrorCode > 0 Then
            sFaxError = pStatObj.ErrorDesc
        Else
            sFaxError = String.Empty
        End If

        clsMarsUI.MainUI.BusyProgress(0, "Ready", True)
38:
    End Sub

    ''' <summary>
    ''' Builds a command line for gwsend.exe in the application folder and starts it hidden,
    ''' returning True once the process has started, without waiting for it. Recipients are
    ''' resolved, the message or embed file text is passed as /M, and attachments go in one
    ''' ";"-separated /A list; any gwsend.result left from an earlier run is deleted first. Single
    ''' and Package files are added only when includeAttach is True, which is not the default, while
    ''' Extras are always added.
    ''' </summary>
    Public Shared Function SendGROUPWISE(ByVal sendTo As String, _
    ByVal cc As String, ByVal bcc As String, ByVal subject As String, _
    ByVal message As String, ByVal attach As String, ByVal sendType As String, _
    Optional ByVal extras As String = "", Optional ByVal includeAttach As Boolean = False, _
    Optional ByVal inBody As Boolean = False, Optional ByVal embedFile As String = "", _
    Optional ByVal logFailure As Boolean = True, Optional ByVal numAttach As Integer = 0, _
    Optional ByVal sName As String = "", Optional ByVal sFormat As String = "") As Boolean

        Dim SystemArgs, gwArgs As String
        Dim sUser, sPassword, sProxy, sIP, sPort, sGWPath As String
        Dim bRetry As Boolean
        Dim sAttachString As String
        Dim sFile As String
        Dim msg As String
        Dim vAttach As String
        Dim sFilename As String
        Dim sFile2 As String
        Try

10:         sUser = clsMarsUI.MainUI.ReadRegistry("GWUser", "")

20:         sPassword = clsMarsUI.MainUI.ReadRegistry("GWPassword", "", True)


30:         sProxy = clsMarsUI.MainUI.ReadRegistry("GWProxy", "")


40:         sIP = clsMarsUI.MainUI.ReadRegistry("GWPOIP", "")


50:         sPort = clsMarsUI.MainUI.ReadRegistry("GWPOPort", "")


60:         sGWPath = sAppPath & "gwsend.exe"


70:         If IO.File.Exists(sGWPath) = False Then
80:             Throw New Exception("BRILETEC could not locate a crucial Groupwise system component")
            End If


100:
            ' Started below with UseShellExecute, so no output or exit code is read back.
            Dim ps As System.Diagnostics.Process


101:

102:        If sUser.Length > 0 Then gwArgs &= " /U=" & sUser

103:        gwArgs &= " /Pa=" & sPassword

104:        If sProxy.Length > 0 Then gwArgs &= " /Prox=" & sProxy

105:        If sIP.Length > 0 Then gwArgs &= " /IPA=" & sIP


106:        If sPort.Length > 0 Then gwArgs &= " /IPP=" & sPort


110:        SystemArgs &= " /T=" & ResolveEmailAddress(sendTo)

            ' Cc is resolved and added only when given; Bcc follows the same rule.
            If cc.Length > 0 Then
120:            SystemArgs &= " /C=" & ResolveEmailAddress(cc)
            End If


130:        If bcc.Length > 0 Then
140:            SystemArgs &= " /B=" & ResolveEmailAddress(bcc)
            End If

150:        SystemArgs &= " /S=" & subject


160:        If inBody = True And embedFile.Length > 0 Then
                ' Text read from the embed file replaces the message argument when inBody is set.
                Dim fText As String


170:            fText = MarsCommon.ReadTextFromFile(embedFile)


180:            SystemArgs &= " /M=" & fText
190:
            Else


200:            SystemArgs &= " /M=" & message
210:
            End If

220:        sAttachString = ""


230:        If includeAttach = True Then


240:            If sendType = "Single" Then


250:                sAttachString = attach


260:
                ElseIf sendType = "Package" Then


270:                For Each sFile2 In rptFileNames


280:                    If sFile2.Length > 0 Then sAttachString &= sFile2 & ";"


290:
                    Next


300:
                End If

310:            If sAttachString.EndsWith(";") = False Then sAttachString &= ";"


320:
            End If

330:        If extras.Length > 0 Then


340:            For Each vAttach In extras.Split(";")


350:                If vAttach.Length > 0 Then


360:                    If vAttach.IndexOf("*") > -1 Then


370:                        sFilename = MarsCommon.ExtractFileName(vAttach)


380:                        For Each sFile In IO.Directory.GetFiles(MarsCommon.GetDirectory(vAttach))


400:                            If MarsCommon.ExtractFileName(sFile) Like sFilename Then




410:                                sAttachString &= sFile & ";"


420:
                                End If

430:
                            Next


440:
                        Else


450:                        If IO.File.Exists(vAttach) = True Then




460:                            sAttachString &= vAttach & ";"


470:
                            End If

                        End If
                    End If
                Next
            End If


480:        If sAttachString.Length > 0 Then


490:            SystemArgs &= " /A=" & sAttachString


500:
            End If

            '//get rid of an old gw result file.
            If IO.File.Exists(sAppPath & "gwsend.result") = True Then
504:            IO.File.Delete(sAppPath & "gwsend.result")
            End If

            'add email authentication parameters
505:
            ' The credential switches are appended after the message and attachment switches.
            SystemArgs = SystemArgs & gwArgs

510:        ps = New System.Diagnostics.Process

520:        With ps
530:            With .StartInfo

540:                .FileName = sGWPath

550:                .Arguments = SystemArgs

560:                .WindowStyle = ProcessWindowStyle.Hidden

                    ' Launching through the shell means the hidden window style is honoured and
                    ' the call returns as soon as the process starts.
                    .UseShellExecute = True

570:
                End With

590:            .Start()

600:
            End With

610:        Return True


        Catch ex As Exception
            ' Reached when the helper is missing or any step above throws.
            Dim sError As String

            sError = ex.Message

            ' EmailRetry decides whether the send is queued; the stored value must be numeric.
            bRetry = Convert.ToBoolean(Convert.ToInt32(clsMarsUI.MainUI.ReadRegistry("EmailRetry", 0)))


            ' The send is queued only when the caller allows it and retry is on; the queued row
            ' gets no mail format, server or embed file, so their defaults apply on resend.
            If logFailure = True And bRetry = True Then


                Call AddToMailQueue(sendTo, subject, message, sendType, attach, numAttach, extras, cc, _
            bcc, sName, inBody, sFormat, sError)

                gErrorDesc = sendType & " Schedule:" & sName & "Report(s) were produced successfully but email to " & sendTo & " failed with the following error: " & sError


                gErrorSource = "SendGROUPWISE"


                gErrorNumber = Err.Number


                gErrorLine = Erl()


                gErrorSuggest = ""


            Else


                gErrorDesc = sendType & " Schedule:" & sName & "Report(s) were produced successfully but email to " & sendTo & " failed with the following error: " & sError


                gErrorNumber = Err.Number


                gErrorSource = "SendGROUPWISE"


                gErrorLine = Erl()


                gErrorSuggest = ""


            End If


            ' The failure is also reported through _ErrorHandle here, in addition to the gError*
            ' globals set above.
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, _
        _GetLineNumber(ex.StackTrace))

            Return False
        End Try


    End Function

    End Class
