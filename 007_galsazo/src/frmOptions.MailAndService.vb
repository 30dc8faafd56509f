Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the form's mail and error-alert settings to every PC listed in lsvSlaves, passing
    ''' slaveConfig as the last argument of each write. The global gPCName is set to each listed
    ''' PC's name before that PC's writes. It is cleared after the loop, so it holds a PC name only
    ''' while those writes run. Any exception ends the loop silently, so PCs after the failing one
    ''' get nothing, and gPCName is still cleared.
    ''' </summary>
    Public Sub SaveMailSettingsToSlaves(ByVal slaveConfig As String)
        Dim Item As ListViewItem
        Dim sPC As String
        Dim oSec As New clsMarsSecurity

        Try
            For Each Item In Me.lsvSlaves.Items
                sPC = Item.Text

                gPCName = sPC

                ' Writes the fixed value 25 to every slave, whatever the form shows.
                oUI.SaveRegistry("PrintPage", "25", False, slaveConfig)

                ' These keys are written for every mail type. The third argument is False for them
                ' and True only for the two password values further down.
                oUI.SaveRegistry("AlertWho", Me.txtErrorAlertWho.Text, False, slaveConfig)
                oUI.SaveRegistry("MailType", Me.cmbMailType.Text, False, slaveConfig)

                oUI.SaveRegistry("SMTPServer", Me.txtSMTPServer.Text, False, slaveConfig)
                oUI.SaveRegistry("SMTPSenderName", Me.txtSMTPSenderName.Text, False, slaveConfig)
                oUI.SaveRegistry("ClusterPort", Me.txtPort.Text, False, slaveConfig)

                ' Which type-specific keys are written depends on the global MailType, not on the
                ' combo text saved above. MAPI writes profile and password. SMTP writes account,
                ' password, sender address and timeout. CRDMAIL writes sender name and address.
                ' Any other value writes none of them.
                Select Case MailType
                    Case gMailType.MAPI
                        oUI.SaveRegistry("MAPIProfile", Me.cmbMAPIProfile.Text, False, slaveConfig)
                        oUI.SaveRegistry("MAPIPassword", Me.txtMAPIPassword.Text, True, slaveConfig)
                    Case gMailType.SMTP
                        oUI.SaveRegistry("SMTPUserID", Me.txtSMTPUserID.Text, False, slaveConfig)
                        oUI.SaveRegistry("SMTPPassword", Me.txtSMTPPassword.Text, True, slaveConfig)
                        oUI.SaveRegistry("SMTPSenderAddress", Me.txtSMTPSenderAddress.Text, False, slaveConfig)
                        oUI.SaveRegistry("SMTPTimeout", Me.cmbSMTPTimeout.Text, False, slaveConfig)
                    Case gMailType.CRDMAIL
                        oUI.SaveRegistry("BRILETECSender", Me.txtBRILETECSender.Text, False, slaveConfig)
                        oUI.SaveRegistry("BRILETECAddress", Me.txtBRILETECAddress.Text, False, slaveConfig)
                End Select

                ' Convert.ToInt32 on a Boolean stores 1 for checked and 0 for unchecked.
                oUI.SaveRegistry("ErrorByLog", Convert.ToInt32(Me.optErrorLog.Checked), False, slaveConfig)
                oUI.SaveRegistry("ErrorByMail", Convert.ToInt32(Me.optErrorMail.Checked), False, slaveConfig)
                oUI.SaveRegistry("ErrorBySMS", Convert.ToInt32(Me.optErrorSMS.Checked), False, slaveConfig)
            Next
        Catch : End Try

        gPCName = String.Empty
    End Sub
    ''' <summary>
    ''' Tests delivery for the mail type chosen in cmbMailType. A successful MAPI, SMTP or crdmail
    ''' test is what turns OK, Apply and chkEmailRetry back on after the credential handlers below
    ''' have disabled them. A successful GroupWise test does not re-enable them.
    ''' </summary>
    Private Sub cmdMailTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMailTest.Click
        Dim sMsg As String
        Dim NL As Object = Environment.NewLine

        ' The combo text is lowercased, so "SMTP" and "smtp" take the same branch. A value
        ' matching none of the cases does nothing.
        Select Case Me.cmbMailType.Text.ToLower
            Case "mapi"
                Dim oRes As Object

                Try
                    ' Late-bound COM session; the test only logs on and sends no message, so
                    ' success means the profile and password were accepted.
                    oRes = CreateObject("Redemption.RDOSession")

                    With oRes
                        .Logon(Me.cmbMAPIProfile.Text, Me.txtMAPIPassword.Text, False, True)
                        .Logoff()
                    End With

                    MessageBox.Show("MAPI Mail test succeeded.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Me.cmdOK.Enabled = True
                    Me.cmdApply.Enabled = True
                    Me.chkEmailRetry.Enabled = True

                Catch ex As Exception
                    ' Err is filled from the caught exception, so its number picks the message.
                    ' 429 or 91 gives installation steps, -2147221231 a credentials hint and 5 a
                    ' connectivity hint. Any other number shows the raw message with the number in
                    ' brackets.
                    If Err.Number = 429 Or Err.Number = 91 Then
                        sMsg = ex.Message & NL & _
                        "Error initialising Collaborative Data Objects (CDO)." & NL & _
                        "CDO might not be installed correctly on your pc." & NL & _
                        "You can install CDO from your Microsoft Office as follows:" & NL & _
                        "1. Run your Office Setup" & NL & _
                        "2. Select 'Add or Remove Features'..." & NL & _
                        "3. In the next screen, Open the 'Microsoft Outlook for Windows' node" & NL & _
                        "4. Open 'Collaboration Data Objects' and select 'Run from My Computer'" & NL & _
                        "5. Click the 'Update' button"
                    ElseIf Err.Number = -2147221231 Then
                        sMsg = "Logging on to MAPI system failed. Please check the provided credentials"
                    ElseIf Err.Number = 5 Then
                        sMsg = "BRILETEC cannot access the internet." & NL & _
                        "Please ensure that this PC is connected to the internet." & NL & _
                        "Please check your firewall and ensure that you have given full access to BRILETEC."
                    Else
                        sMsg = "MAPI Mail test failed with the following error: " & ex.Message & " [" & Err.Number & "]"
                    End If

                    MessageBox.Show(sMsg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            Case "smtp", "crdmail"
                Dim sTo As String

                ' The prompt is pre-filled with the last test address stored in the registry.
                sTo = InputBox("Please enter an email address to send to", Application.ProductName, oUI.ReadRegistry("TestSMTPAddress", "", False, ""))

                ' The answer is saved before it is checked, so an empty or invalid entry,
                ' including a cancelled prompt, replaces the stored default.
                oUI.SaveRegistry("TestSMTPAddress", sTo, False, "")

                ' The only check is non-empty and containing "@". For example, "ops@host" is sent
                ' to, while "ops" returns silently.
                If sTo = "" Or sTo.IndexOf("@") = -1 Then Return

                Try
                    Dim oMsg As New Quiksoft.EasyMail.SMTP.EmailMessage
                    Quiksoft.EasyMail.SMTP.License.Key = "YOUR-EASYMAIL-LICENSE-KEY"
                    Dim oSMTPServer As Quiksoft.EasyMail.SMTP.SMTPServer

                    oMsg.Recipients.Add(sTo, "", Quiksoft.EasyMail.SMTP.RecipientType.To)

                    ' This second switch picks the server and sender for the two SMTP-style types;
                    ' the recipient set above is shared by both.
                    Select Case Me.cmbMailType.Text.ToLower
                        Case "smtp"
                            oMsg.Subject = "Test SMTP Email From BRILETEC"
                            oMsg.BodyParts.Add("This is a test SMTP email sent by BRILETEC")

                            oSMTPServer = New Quiksoft.EasyMail.SMTP.SMTPServer(Me.txtSMTPServer.Text)

                            ' Authentication is set up only when a user ID is given. The timeout
                            ' is also assigned only in that case, so with no user ID the timeout
                            ' box has no effect on the test. The timeout text is converted
                            ' implicitly, and a non-numeric value would throw into the Catch
                            ' below.
                            If Me.txtSMTPUserID.Text.Length > 0 Then
                                With oSMTPServer
                                    .AuthMode = Quiksoft.EasyMail.SMTP.SMTPAuthMode.AuthLogin
                                    .Account = Me.txtSMTPUserID.Text
                                    .Password = Me.txtSMTPPassword.Text
                                    .Timeout = Me.cmbSMTPTimeout.Text
                                End With

                            End If

                            oMsg.From.Email = Me.txtSMTPSenderAddress.Text
                            oMsg.From.Name = Me.txtSMTPSenderName.Text

                        Case "crdmail"
                            oMsg.Subject = "Test BRILETECMail Email FROM BRILETEC"
                            oMsg.BodyParts.Add("This is a test BRILETECMail email sent by BRILETEC")
                            ' The crdmail path always uses a fixed hosted server; txtSMTPServer is
                            ' not read here.
                            oSMTPServer = New Quiksoft.EasyMail.SMTP.SMTPServer("mail.sendhub.example")

                            ' A POP3 login must succeed before sending. The evaluation edition
                            ' uses a fixed evaluation account, and other editions use an account
                            ' built from txtCustomerNo. A failed login throws and ends in the
                            ' Catch below.
                            If gnEdition = gEdition.EVALUATION Then
                                If clsMarsMessaging.Pop3Login("evaluation@sendhub.example", "EVALUATION-PASSWORD", "mail.sendhub.example") = False Then
                                    Throw New Exception("Could not log into BRILETECMail server. Please try again letter")
                                End If

                                oMsg.From.Name = "BRILETEC Evaluation"
                                oMsg.From.Email = "evaluation@sendhub.example"
                            Else
                                If clsMarsMessaging.Pop3Login(Me.txtCustomerNo.Text & "@sendhub.example", Me.txtCustomerNo.Text, "mail.sendhub.example") = False Then
                                    Throw New Exception("Could not log into BRILETECMail server. Please make sure that you have activated your BRILETECMail account")
                                End If

                                oMsg.From.Name = Me.txtBRILETECSender.Text
                                oMsg.From.Email = Me.txtBRILETECAddress.Text
                            End If

                            ' The crdmail test always uses a 120 timeout, regardless of
                            ' cmbSMTPTimeout.
                            oSMTPServer.Timeout = 120
                    End Select


                    ' The server chosen above is added to the shared sender's list just before
                    ' sending; the Reset calls below empty the list again.
                    oSMTP.SMTPServers.Add(oSMTPServer)
                    oSMTP.Send(oMsg)

                    oUI.BusyProgress(100, "Ready", True)

                    MessageBox.Show("Email sent successfully!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Me.cmdApply.Enabled = True
                    Me.cmdOK.Enabled = True
                    Me.chkEmailRetry.Enabled = True

                    oSMTP.Reset()
                Catch ex As Exception
                    oSMTP.Reset()

                    ' The hint is chosen by searching the exception message, in order: "auth" (any
                    ' case) first, then "5" or "not implemented", then "GetHostByName". For
                    ' example, a message containing "authentication failed" gets the first hint
                    ' even if it also contains a 5. No match leaves the hint empty.
                    Dim sh As String = ""
                    If ex.Message.ToLower.IndexOf("auth") > -1 Then
                        sh = "Your SMTP server is not configured to use a username, password or both. Please remove the username and password and try again"
                    ElseIf ex.Message.IndexOf("5") > -1 Or _
                    ex.Message.IndexOf("not implemented") > -1 Then
                        sh = "Please check the provided userid and password. Also, some SMTP servers are not configured to use a username, password or both."
                    ElseIf ex.Message.IndexOf("GetHostByName") > -1 Then
                        sh = "BRILETEC cannot find a connection to your server.  Please ensure that you have a connection to your server, or that the mail server name has been entered correctly."
                    Else
                        sh = ""
                    End If

                    ' Passes the message, error number, this method's name and the line taken from
                    ' the stack trace to the shared error handler, together with the hint.
                    _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), sh, False)
                End Try
            Case "groupwise"
                Dim sTo As String

                sTo = InputBox("Please enter an email address to send to", Application.ProductName, oUI.ReadRegistry("TestSMTPAddress", "", False, ""))

                oUI.SaveRegistry("TestSMTPAddress", sTo, False, "")

                If sTo = "" Or sTo.IndexOf("@") = -1 Then Return

                ' SendGROUPWISE reports only True or False. On False the details are taken from
                ' the global gError fields it leaves behind.
                If clsMarsMessaging.SendGROUPWISE(sTo, "", "", "Test GROUPWISE Mail from BRILETEC", "Test GROUPWISE email sent by BRILETEC", _
                    "", "Single", "", False, False, "", True, 0, "", "") = True Then
                    MessageBox.Show("Test completed. If you have not received any errors then the email has been sent successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, "Please check the provided information and try again", False)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Acts on the selected scheduling option: install the NT service, install the background app,
    ''' or remove both. On Error Resume Next makes any failing statement be skipped and the next one
    ''' run. In the background-app branch, the buttons are therefore updated even if the install
    ''' throws.
    ''' </summary>
    Private Sub cmdServiceApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdServiceApply.Click
        On Error Resume Next
        Dim oSec As New clsMarsSecurity
        Dim C As String = Chr(34)
        Dim oBRILETEC As New ServiceProcess.ServiceController("BRILETEC")
        Dim oMon As New ServiceProcess.ServiceController("BRILETEC Monitor")
        Dim oCTL As New clsServiceController

        If Me.optNTService.Checked = True Then
            Dim result As DialogResult
            Dim sMsg As String = String.Empty
            Dim sUser As String = Environment.UserDomainName & "\" & Environment.UserName

            If sUser.ToLower <> (Me.txtWinDomain.Text & "\" & Me.txtWinUser.Text).ToLower Then
                sMsg = "The specified user is not the same as the currently logged in user. It is advisable to install the NT service to run under the logged in user." & vbCrLf & _
                "Would you like to abort the NT service installation so that you may log out and log back in as the specified user?"

                result = MessageBox.Show(sMsg, Application.ProductName, MessageBoxButtons.YesNo, _
                MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)

                If result = DialogResult.Yes Then
                    Return
                End If
            End If

            Dim optFORM As New frmNTCheckList

            ' The checklist dialog must return True before anything is installed.
            If optFORM.ShowCheckList() = False Then Return

            ' The buttons switch from Apply to Start only when the install reports success;
            ' chkCheckService is enabled either way.
            If oCTL.InstallNTScheduler(Me.txtWinDomain.Text, Me.txtWinUser.Text, Me.txtWinPassword.Text, cmbMailType.Text) = True Then
                Me.cmdServiceApply.Enabled = False
                Me.cmdServiceStart.Enabled = True
            End If

            Me.chkCheckService.Enabled = True

        ElseIf Me.optBackgroundApp.Checked = True Then
            ' Start is enabled without checking any result from the install.
            clsServiceController.InstallBGScheduler()
            Me.cmdServiceStart.Enabled = True

            oUI.BusyProgress(0, "Ready", True)
            Me.cmdServiceApply.Enabled = False
            Me.chkCheckService.Enabled = True

        ElseIf Me.optNoScheduling.Checked = True Then
            Dim iResult As DialogResult

            iResult = MessageBox.Show("Having this option selected means no reports will be sent automatically, continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If iResult = DialogResult.Yes Then
                oUI.BusyProgress(25, "Removing services...", False)

                ' Platform.ToString gives "Win32NT" on NT-family Windows, so the NT service is
                ' removed only there. The background app is removed on every platform.
                If Environment.OSVersion.Platform.ToString.ToLower = "win32nt" Then
                    clsServiceController.RemoveNTService()
                End If

                clsServiceController.RemoveBAS()

                oUI.BusyProgress(95, "Cleaning up...", False)

                oUI.BusyProgress(0, "Ready", True)
                Me.cmdServiceStart.Enabled = False

                ' The registry value and the global ServiceType both become "NONE", so later code
                ' and the restore branch below see no scheduler.
                oUI.SaveRegistry("BRILETECService", "NONE", False, "")
                ServiceType = "NONE"

                Me.cmdServiceStart.Enabled = False
                Me.cmdServiceApply.Enabled = False
                Me.chkCheckService.Enabled = False
            Else
                ' On No, the previous choice is restored from ServiceType, so the radio buttons
                ' match what is actually installed. If ServiceType is already "NONE", this option
                ' is simply checked again.
                Me.optNoScheduling.Checked = False

                Select Case ServiceType
                    Case "WindowsNT"
                        Me.optNTService.Checked = True
                    Case "WindowsApp"
                        Me.optBackgroundApp.Checked = True
                    Case "NONE"
                        Me.optNoScheduling.Checked = True
                End Select

                Me.cmdServiceApply.Enabled = False
                AppStatus(False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only an empty SelectedPath stops here; the dialog's result itself is not checked. On Error
    ''' Resume Next makes a failing step be skipped rather than raised.
    ''' </summary>
    Private Sub cmdTempFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTempFolder.Click
        On Error Resume Next
        With Me.ofd
            .Description = "Please select the temporary output folder..."
            .ShowNewFolderButton = True
            .ShowDialog()

            If .SelectedPath = "" Then Return

            ' The chosen path is converted by _CreateUNC and always ends up with a trailing
            ' backslash; for example, a result ending in "\out" becomes "\out\".
            Me.txtTempFolder.Text = _CreateUNC(.SelectedPath)

            If Me.txtTempFolder.Text.EndsWith("\") = False Then
                Me.txtTempFolder.Text &= "\"
            End If
        End With
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' OK saves by running the Apply handler and then closes. It is disabled while mail
        ' credentials are untested, so it cannot bypass the test.
        Me.cmdApply_Click(sender, e)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Changing the alert recipients re-enables Apply and needs no mail test.
    ''' </summary>
    Private Sub txtErrorAlertWho_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtErrorAlertWho.TextChanged
        oUI.ResetError(sender, Me.ep)
        Me.cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Editing any mail credential disables Apply, OK and chkEmailRetry until cmdMailTest_Click
    ''' succeeds and re-enables them. The handlers below for the other SMTP and MAPI fields follow
    ''' the same rule.
    ''' </summary>
    Private Sub txtSMTPUserID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMTPUserID.TextChanged
        oUI.ResetError(sender, Me.ep)
        Me.cmdApply.Enabled = False
        Me.cmdOK.Enabled = False
        Me.chkEmailRetry.Enabled = False
    End Sub

    Private Sub txtSMTPPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMTPPassword.TextChanged
        oUI.ResetError(sender, Me.ep)
        Me.cmdApply.Enabled = False
        Me.cmdOK.Enabled = False
        Me.chkEmailRetry.Enabled = False
    End Sub

    Private Sub txtSMTPServer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMTPServer.TextChanged
        oUI.ResetError(sender, Me.ep)
        Me.cmdApply.Enabled = False
        Me.cmdOK.Enabled = False
        Me.chkEmailRetry.Enabled = False
    End Sub

    Private Sub txtSMTPSenderAddress_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMTPSenderAddress.TextChanged
        oUI.ResetError(sender, Me.ep)
        Me.cmdApply.Enabled = False
        Me.cmdOK.Enabled = False
        Me.chkEmailRetry.Enabled = False
    End Sub

    Private Sub txtSMTPSenderName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMTPSenderName.TextChanged
        oUI.ResetError(sender, Me.ep)
        Me.cmdApply.Enabled = False
        Me.cmdOK.Enabled = False
        Me.chkEmailRetry.Enabled = False
    End Sub

    Private Sub cmbSMTPTimeout_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        oUI.ResetError(sender, Me.ep)
    End Sub

    Private Sub cmbMAPIProfile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMAPIProfile.SelectedIndexChanged
        oUI.ResetError(sender, Me.ep)
        Me.cmdApply.Enabled = False
        Me.cmdOK.Enabled = False
        Me.chkEmailRetry.Enabled = False
    End Sub

    Private Sub txtMAPIPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMAPIPassword.TextChanged
        oUI.ResetError(sender, Me.ep)
        Me.cmdApply.Enabled = False
        Me.cmdOK.Enabled = False
        Me.chkEmailRetry.Enabled = False
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so Apply buttons are enabled in both cases.
    ''' The NT group is shown only on check; the other two options hide it.
    ''' </summary>
    Private Sub optNTService_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNTService.CheckedChanged
        If Me.optNTService.Checked = True Then
            Me.grpNTService.Visible = True
        End If

        Me.cmdServiceApply.Enabled = True
        Me.cmdApply.Enabled = True
    End Sub

    Private Sub optBackgroundApp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optBackgroundApp.CheckedChanged
        If Me.optBackgroundApp.Checked = True Then
            Me.grpNTService.Visible = False
        End If

        Me.cmdServiceApply.Enabled = True
        Me.cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Selecting no scheduling disables every scheduling-related control. Deselecting it turns them
    ''' back on. chkEmailRetry returns only when the mail type is not "NONE", and the thread count
    ''' follows chkThreading.
    ''' </summary>
    Private Sub optNoScheduling_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNoScheduling.CheckedChanged
        Me.cmdServiceApply.Enabled = True
        If Me.optNoScheduling.Checked = True Then
            Me.grpNTService.Visible = False
            Me.chkEmailRetry.Enabled = False
            Me.chkCheckService.Enabled = False
            Me.chkThreading.Enabled = False
            Me.cmbPollInt.Enabled = False
            Me.cmbPriority.Enabled = False
            Me.txtThreadCount.Enabled = False
        Else
            If Me.cmbMailType.Text <> "NONE" Then
                Me.chkEmailRetry.Enabled = True
            End If

            Me.chkCheckService.Enabled = True
            Me.chkThreading.Enabled = True
            Me.cmbPollInt.Enabled = True
            Me.cmbPriority.Enabled = True
            Me.txtThreadCount.Enabled = Me.chkThreading.Checked
        End If

        Me.cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Starts whichever scheduler is selected, together with its monitor. On Error Resume Next
    ''' makes a failure at any step fall through to the next one, so Start is always disabled at the
    ''' end.
    ''' </summary>
    Private Sub cmdServiceStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdServiceStart.Click
        On Error Resume Next
        Dim oBRILETEC As New ServiceProcess.ServiceController("BRILETEC")
        Dim oMon As New ServiceProcess.ServiceController("BRILETEC Monitor")
        Dim iCount As Integer

        If Me.optNTService.Checked = True Then
            ' The monitor service is started before the main service, and each is started only if
            ' it is not already running. ServiceController.Start only requests the start and does
            ' not wait for it.
            If oMon.Status <> ServiceProcess.ServiceControllerStatus.Running Then
                oMon.Start()
            End If

            If oBRILETEC.Status <> ServiceProcess.ServiceControllerStatus.Running Then
                oBRILETEC.Start()
            End If

            ' Steps through 1, 21, 41, 61 and 81: five progress updates that do not wait on the
            ' service.
            For iCount = 1 To 100 Step 20
                oUI.BusyProgress(iCount, "Starting service...", False)
            Next

            ' sAppPath is joined directly to the file name, so it must already end with a path
            ' separator.
            Process.Start(sAppPath & "ServiceMonitor.exe")
        ElseIf Me.optBackgroundApp.Checked = True Then
            Dim oProc As New Process
            oProc.StartInfo.FileName = sAppPath & "crdapp.exe"

            For iCount = 1 To 100 Step 20
                oUI.BusyProgress(iCount, "Starting service...", False)
            Next

            oProc.Start()
            Process.Start(sAppPath & "crdappmon.exe")
        End If

        oUI.BusyProgress(0, "Ready", True)
        Me.cmdServiceStart.Enabled = False
    End Sub

    Private Sub mnuMAPI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMAPI.Click
        Dim oMsg As New clsMarsMessaging

        ' The alert-recipient text box itself is passed, not its text.
        oMsg.OutlookAddresses(Me.txtErrorAlertWho)
    End Sub

    ''' <summary>
    ''' Appends one contact picked from the To list to the alert recipients; Cc and Bcc are disabled
    ''' so only To can be used.
    ''' </summary>
    Private Sub mnuMARS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMARS.Click
        Dim oPick As New frmPickContact
        Dim Arr(2) As String

        oPick.cmdBcc.Enabled = False
        oPick.cmdCc.Enabled = False
        oPick.txtBcc.Enabled = False
        oPick.txtCc.Enabled = False

        Arr = oPick.PickContact("to")

        If Arr Is Nothing Then Return

        ' A ";" separator is added only when text already exists and does not end with one. For
        ' example, "a@x" plus a picked "b@y" gives "a@x;b@y".
        If Me.txtErrorAlertWho.Text.EndsWith(";") = False And Me.txtErrorAlertWho.Text.Length > 0 Then
            Me.txtErrorAlertWho.Text &= ";"
        End If

        ' If the returned array has no first element, the error is swallowed and any ";" just
        ' added stays.
        Try
            Me.txtErrorAlertWho.Text &= Arr(0)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Shows the contacts menu at the click point, relative to the button. The MAPI item is
    ''' disabled for any other mail type, and this handler never enables it again.
    ''' </summary>
    Private Sub cmdAlertWho_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdAlertWho.MouseUp
        If MailType <> gMailType.MAPI Then Me.mnuMAPI.Enabled = False
        Me.mnuContacts.Show(Me.cmdAlertWho, New System.Drawing.Point(e.X, e.Y))
    End Sub
End Class
