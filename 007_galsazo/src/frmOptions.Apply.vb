Imports System.IO
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Drawing.Drawing2D
Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Imports System.ComponentModel

Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Shows the settings group for the chosen mail type and reloads that type's saved values from
    ''' the registry, so switching types shows what was last applied rather than what was typed
    ''' before. With On Error Resume Next, a failed read leaves the box as it was and the next line
    ''' still runs.
    ''' </summary>
    Private Sub cmbMailType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMailType.SelectedIndexChanged
        On Error Resume Next

        Dim oSec As New clsMarsSecurity

        cmdApply.Enabled = True
        cmdOK.Enabled = True
        cmdActivate.Visible = False

        ' Clears any error marker that a failed Apply validation left on the combo.
        oUI.ResetError(sender, ep)

        Select Case cmbMailType.Text
            Case "SMTP"
                grpSMTP.Visible = True
                grpMAPI.Visible = False
                grpBRILETECMail.Visible = False
                grpGroupwise.Visible = False

                grpSMTP.BringToFront()
                ' These are the same registry names cmdApply_Click writes. Password keys are read
                ' with the third argument True, which matches how they are saved.
                txtSMTPUserID.Text = oUI.ReadRegistry("SMTPUserID", "", False, "")
                txtSMTPPassword.Text = oUI.ReadRegistry("SMTPPassword", "", True, "")
                txtSMTPServer.Text = oUI.ReadRegistry("SMTPServer", "", False, "")
                txtSMTPSenderAddress.Text = oUI.ReadRegistry("SMTPSenderAddress", "", False, "")
                txtSMTPSenderName.Text = oUI.ReadRegistry("SMTPSenderName", "", False, "")

                chkEmailRetry.Enabled = True
                cmdClearSettings.Enabled = True
                cmdMailTest.Enabled = True
                GroupBox11.Enabled = True
            Case "MAPI"
                grpMAPI.Visible = True
                grpSMTP.Visible = False
                grpMAPI.BringToFront()
                grpBRILETECMail.Visible = False
                grpGroupwise.Visible = False

                cmbMAPIProfile.Text = oUI.ReadRegistry("MAPIProfile", "", False, "")
                txtMAPIPassword.Text = oUI.ReadRegistry("MAPIPassword", "", True, "")

                chkEmailRetry.Enabled = True
                cmdClearSettings.Enabled = True
                cmdMailTest.Enabled = True
                GroupBox11.Enabled = True
            Case "CRDMAIL"
                ' This branch disables Apply and OK and shows cmdActivate, so settings for this
                ' type cannot be saved from the form until something re-enables those buttons.
                txtBRILETECSender.Text = oUI.ReadRegistry("BRILETECSender", "", False, "")
                txtBRILETECAddress.Text = oUI.ReadRegistry("BRILETECAddress", "", False, "")
                cmdMailTest.Enabled = True

                cmdApply.Enabled = False
                cmdOK.Enabled = False

                cmdActivate.Visible = True

                grpBRILETECMail.BringToFront()
                grpBRILETECMail.Visible = True
                grpMAPI.Visible = False
                grpSMTP.Visible = False
                grpGroupwise.Visible = False

                ' In the evaluation edition the sender fields are overwritten with fixed values
                ' and locked, replacing anything just read from the registry.
                If gnEdition = gEdition.EVALUATION Then
                    txtBRILETECAddress.Text = "evaluation@demo-sender.example"
                    txtBRILETECSender.Text = "BRILETEC Evaluation"
                    txtBRILETECAddress.ReadOnly = True
                    txtBRILETECSender.ReadOnly = True
                End If

                cmdClearSettings.Enabled = True
                chkEmailRetry.Enabled = True
                GroupBox11.Enabled = True
            Case "GROUPWISE"

                ' Reads the five keys for this type; the password is read with the third argument
                ' True, as cmdApply_Click saves it.
                txtgwUser.Text = oUI.ReadRegistry("GWUser", "", False, "")
                txtgwPassword.Text = oUI.ReadRegistry("GWPassword", "", True, "")
                txtgwProxy.Text = oUI.ReadRegistry("GWProxy", "", False, "")
                txtgwPOIP.Text = oUI.ReadRegistry("GWPOIP", "", False, "")
                txtgwPOPort.Text = oUI.ReadRegistry("GWPOPort", "", False, "")

                grpGroupwise.Visible = True
                grpGroupwise.BringToFront()

                cmdClearSettings.Enabled = True
                chkEmailRetry.Enabled = True
                cmdMailTest.Enabled = True
                GroupBox11.Enabled = True

                grpMAPI.Visible = False
                grpSMTP.Visible = False
                grpBRILETECMail.Visible = False
            ' NONE hides every group and disables retry, clear, test and GroupBox11. Retry is also
            ' unchecked, so the next Apply stores EmailRetry as 0.
            Case "NONE"
                grpSMTP.Visible = False
                grpMAPI.Visible = False
                grpBRILETECMail.Visible = False
                grpGroupwise.Visible = False

                chkEmailRetry.Enabled = False
                chkEmailRetry.Checked = False
                cmdClearSettings.Enabled = False

                cmdMailTest.Enabled = False

                GroupBox11.Enabled = False
        End Select

    End Sub

    ''' <summary>
    ''' Marks the form as changed and clears the marker that cmdApply_Click sets on cmbPollInt when
    ''' the polling interval is empty.
    ''' </summary>
    Private Sub cmbPollInt_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next

        cmdApply.Enabled = True

        oUI.ResetError(sender, ep)
    End Sub

    Private Sub txtCustomerNo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCustomerNo.TextChanged
        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Threading cannot be turned on while gnEdition is below 7: the box is forced back to
    ''' unchecked. The upgrade prompt appears only when isLoaded is True.
    ''' </summary>
    Private Sub chkThreading_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkThreading.CheckedChanged
        If gnEdition < 7 And chkThreading.Checked = True Then

            If isLoaded = True Then
                _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            End If

            chkThreading.Checked = False
        End If

        cmdApply.Enabled = True

        ' Runs after the possible reset above, so the thread count box is enabled only when
        ' threading stays checked.
        txtThreadCount.Enabled = chkThreading.Checked
    End Sub

    Private Sub optErrorLog_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optErrorLog.CheckedChanged
        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' The alert address and its picker button can be used only while mail alerts are chosen;
    ''' cmdApply_Click requires the address when this option is checked.
    ''' </summary>
    Private Sub optErrorMail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optErrorMail.CheckedChanged
        On Error Resume Next

        cmdApply.Enabled = True

        txtErrorAlertWho.Enabled = optErrorMail.Checked
        cmdAlertWho.Enabled = optErrorMail.Checked
    End Sub

    Private Sub chkEmailRetry_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEmailRetry.CheckedChanged
        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Marks the form changed and clears the empty-folder error that cmdApply_Click may have set on
    ''' this box.
    ''' </summary>
    Private Sub txtTempFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTempFolder.TextChanged
        cmdApply.Enabled = True

        oUI.ResetError(sender, ep)


    End Sub
    ''' <summary>
    ''' Validates the form and stops at the first problem by switching to that field's tab, marking
    ''' the field and focusing it. It then writes every setting to the registry and finally sets up
    ''' or removes clustering. On Error Resume Next skips any failing statement, so the later saves
    ''' still run.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        On Error Resume Next

        'we are very paranoid about errors
        'because if ANY of this crashes or doesn't
        'get saved properly then the app is practically
        'worthless
        Dim nMailType As gMailType
        Dim oSec As New clsMarsSecurity
        Dim oItem As ButtonItem

        Dim oChild As frmWindow
        Dim oChild2 As frmWindow

        ' These checks form one ElseIf chain, so only one can fire. The temp folder and audit
        ' checks form a second chain that runs after it.
        If Me.cmbPollInt.Text = "" Then
            tabOptions.SelectedTabIndex = 0
            ep.SetError(cmbPollInt, "Please enter the polling interval")
            cmbPollInt.Focus()
            Exit Sub
        ElseIf Me.optErrorMail.Checked = True And txtErrorAlertWho.Text = "" Then
            tabOptions.SelectedTabIndex = 0
            ep.SetError(txtErrorAlertWho, "Please enter the email address for the error alerts")
            txtErrorAlertWho.Focus()
            Exit Sub
        ElseIf Me.optErrorSMS.Checked = True And txtAlertSMS.Text.Length = 0 Then
            tabOptions.SelectedTabIndex = 0
            ep.SetError(txtAlertSMS, "Please enter the cellphone number for the error alerts")
            txtAlertSMS.Focus()
            Exit Sub
        ElseIf cmbMailType.Text = "" Then
            tabOptions.SelectedTabIndex = 1
            ep.SetError(cmbMailType, "Please select the mail type")
            cmbMailType.Focus()
            Exit Sub
        ElseIf Me.cmbMailType.Text = "MAPI" Then
            If cmbMAPIProfile.Text = "" Then
                tabOptions.SelectedTabIndex = 1
                ep.SetError(cmbMAPIProfile, "Please enter the MAPI profile")
                Me.cmbMAPIProfile.Focus()
                Exit Sub
            ElseIf txtMAPIPassword.Text = "" Then
                tabOptions.SelectedTabIndex = 1
                ep.SetError(txtMAPIPassword, "Please enter your Windows NT password here")
                txtMAPIPassword.Focus()
                Exit Sub
            End If
        ElseIf Me.cmbMailType.Text = "SMTP" Then
            If txtSMTPServer.Text = "" Then
                tabOptions.SelectedTabIndex = 1
                ep.SetError(txtSMTPServer, "Please enter the SMTP Server name here")
                txtSMTPServer.Focus()
                Exit Sub
            ElseIf txtSMTPSenderAddress.Text = "" Then
                tabOptions.SelectedTabIndex = 1
                ep.SetError(txtSMTPSenderAddress, "Please enter your sender address")
                txtSMTPSenderAddress.Focus()
                Exit Sub
            ElseIf txtSMTPSenderName.Text = "" Then
                tabOptions.SelectedTabIndex = 1
                ep.SetError(txtSMTPSenderName, "Please enter your sender name")
                txtSMTPSenderName.Focus()
                Exit Sub
            End If
        End If

        If Me.txtTempFolder.Text = "" Then
            tabOptions.SelectedTabIndex = 3
            Me.ep.SetError(txtTempFolder, "Please specify the temporary output folder")
            Me.txtTempFolder.Focus()
            Exit Sub
        ElseIf chkAudit.Checked = True And ucDSN._Validate() = False Then
            tabOptions.SelectedTabIndex = 8
            Exit Sub
        End If


        ' Cluster checks run apart from the chain above. A master needs at least one slave in the
        ' list. A slave needs the master path, which RemoveCluster later uses to reach the
        ' master's crdlive.dat.
        If chkCluster.Checked = True Then
            If cmbClusterType.Text.Length = 0 Then
                ep.SetError(cmbClusterType, "Please select the role this machine will play in the cluster")
                cmbClusterType.Focus()
                tabOptions.SelectedTabIndex = 6
                Exit Sub
            ElseIf cmbClusterType.Text = "Master" And lsvSlaves.Items.Count = 0 Then
                ep.SetError(lsvSlaves, "Please add some slaves to the cluster")
                tabOptions.SelectedTabIndex = 6
                Exit Sub
            ElseIf cmbClusterType.Text = "Slave" And txtMaster.Text.Length = 0 Then
                ep.SetError(txtMaster, "Please select the path to the Master's system file")
                txtMaster.Focus()
                tabOptions.SelectedTabIndex = 6
                Exit Sub
            End If
        End If


        Dim error_notification As String

        If optErrorLog.Checked = True Then
            error_notification = "Log"
        ElseIf optErrorMail.Checked = True Then
            error_notification = "Email"
        ElseIf optErrorSMS.Checked = True Then
            error_notification = "SMS"
        Else
            error_notification = "Both"
        End If

        ' The combo text is compared in lower case and stored both locally and in the global
        ' MailType. Text that matches none of these leaves MailType unchanged.
        If cmbMailType.Text.ToLower = "none" Then
            nMailType = gMailType.NONE
            MailType = gMailType.NONE
        ElseIf cmbMailType.Text.ToLower = "mapi" Then
            nMailType = gMailType.MAPI
            MailType = gMailType.MAPI
        ElseIf cmbMailType.Text.ToLower = "smtp" Then
            nMailType = gMailType.SMTP
            MailType = gMailType.SMTP
        ElseIf cmbMailType.Text.ToLower = "crdmail" Then
            nMailType = gMailType.CRDMAIL
            MailType = gMailType.CRDMAIL
        ElseIf cmbMailType.Text.ToLower = "groupwise" Then
            nMailType = gMailType.GROUPWISE
            MailType = gMailType.GROUPWISE
        End If

        Dim blSmtp As Boolean

        If MailType = gMailType.SMTP Then
            blSmtp = True
        Else
            blSmtp = False
        End If

        ' In every open frmWindow, the btnSMTPManager item is enabled only when the mail type is
        ' SMTP.
        For Each oChild In oWindow
            oItem = oChild.DotNetBarManager1.GetItem("btnSMTPManager")
            oItem.Enabled = blSmtp
        Next

        With oUI
            .SaveRegistry("Poll", cmbPollInt.Text, False, "")
            .SaveRegistry("CustNo", txtCustomerNo.Text, False, "")
            ' Check boxes are stored as 0 or 1 through Convert.ToInt32. EmailRetry below is stored
            ' as the string of that number, and UseUnicode as a Boolean.
            .SaveRegistry("BRILETECThreading", Convert.ToInt32(chkThreading.Checked), False, "")
            .SaveRegistry("AlertWho", txtErrorAlertWho.Text, False, "")
            .SaveRegistry("IgnoreSel", Convert.ToInt32(chkIgnoreSel.Checked), False, "")

            .SaveRegistry("DoNotAutoCompact", Convert.ToInt32(chkCompact.Checked), False, "")
            .SaveRegistry("PromptPrintDate", Convert.ToInt32(chkPrintDate.Checked), False, "")

            .SaveRegistry("DTRefresh", Convert.ToInt32(chkDTRefresh.Checked), False, "")
            .SaveRegistry("DTRefreshInterval", txtRefresh.Value, False, "")
            .SaveRegistry("DoNotUNC", Convert.ToInt32(chkUNC.Checked), False, "")

            'dashboard refresh
            If chkDTRefresh.Checked = True Then
                ' The refresh value is treated as seconds: 30 becomes a 30000 ms interval on every
                ' open window's tmRefresh, and the timer is restarted. When the box is unchecked,
                ' each timer is only disabled.
                For Each oChild2 In oWindow
                    oChild2.tmRefresh.Interval = CType(txtRefresh.Value * 1000, Double)
                    oChild2.tmRefresh.Enabled = True
                    oChild2.tmRefresh.Start()
                Next
            Else
                For Each oChild2 In oWindow
                    oChild2.tmRefresh.Enabled = False
                Next
            End If

            .SaveRegistry("ErrorByLog", Convert.ToInt32(optErrorLog.Checked), False, "")
            .SaveRegistry("ErrorByMail", Convert.ToInt32(optErrorMail.Checked), False, "")
            .SaveRegistry("ErrorBySMS", Convert.ToInt32(optErrorSMS.Checked), False, "")
            .SaveRegistry("SMSAlertWho", txtAlertSMS.Text, False, "")


            ' Also updates the global CustID, so the new customer number applies without rereading
            ' the registry.
            CustID = txtCustomerNo.Text

            ' The settings for every mail type are written whatever type is selected, so switching
            ' types keeps the other types' values.
            .SaveRegistry("MailType", cmbMailType.Text, False, "")
            .SaveRegistry("MAPIProfile", cmbMAPIProfile.Text, False, "")
            .SaveRegistry("MAPIPassword", txtMAPIPassword.Text, True, "")
            'end MAPI

            If .ReadRegistry("MAPIType", "", False, "") = "" Then
                ' MAPIType is written only when no value exists yet, so an existing value is never
                ' replaced with Single.
                .SaveRegistry("MAPIType", "Single", False, "")
            End If

            .SaveRegistry("EmailRetry", Convert.ToString(Convert.ToInt32(chkEmailRetry.Checked)), False, "")

            .SaveRegistry("SMTPUserID", txtSMTPUserID.Text, False, "")
            .SaveRegistry("SMTPPassword", txtSMTPPassword.Text, True, "")
            .SaveRegistry("SMTPServer", txtSMTPServer.Text, False, "")
            .SaveRegistry("SMTPSenderAddress", txtSMTPSenderAddress.Text, False, "")
            .SaveRegistry("SMTPSenderName", txtSMTPSenderName.Text, False, "")
            .SaveRegistry("SMTPTimeout", cmbSMTPTimeout.Text, False, "")

            .SaveRegistry("BRILETECSender", txtBRILETECSender.Text, False, "")
            .SaveRegistry("BRILETECAddress", txtBRILETECAddress.Text, False, "")

            .SaveRegistry("GWUser", txtgwUser.Text, False, "")
            .SaveRegistry("GWPassword", txtgwPassword.Text, True, "")
            .SaveRegistry("GWProxy", txtgwProxy.Text, False, "")
            .SaveRegistry("GWPOIP", txtgwPOIP.Text, False, "")
            .SaveRegistry("GWPOPort", txtgwPOPort.Text, False, "")

            .SaveRegistry("CharSetEncoding", cmbEncoding.Text, False, "")


            'save SMS settings
            .SaveRegistry("SMSDevice", cmbSMSDevice.Text, False, "")
            .SaveRegistry("SMSDataFormat", cmbSMSFormat.Text, False, "")
            .SaveRegistry("SMSSpeed", cmbSMSSpeed.Text, False, "")

            ' Exactly one device type is stored: GSM when that option is checked, otherwise SMSC.
            If optUseGSM.Checked = True Then
                .SaveRegistry("SMSDeviceType", "GSM", False, "")
            Else
                .SaveRegistry("SMSDeviceType", "SMSC", False, "")
            End If

            .SaveRegistry("SMSCNumber", txtSMSNumber.Text, False, "")
            .SaveRegistry("SMSCProtocol", cmbSMSProtocol.Text, False, "")
            .SaveRegistry("SMSCPassword", txtSMSPassword.Text, True, "")
            .SaveRegistry("SMSSender", txtSMSSender.Text, False, "")
            .SaveRegistry("UseUnicode", chkUnicode.Checked, False, "")


            'check scheduler if excel crashes
            .SaveRegistry("CheckScheduler", Convert.ToInt32(chkCheckService.Checked), False, "")

            .SaveRegistry("UniversalTime", Convert.ToInt32(chkUniversal.Checked), False, "")

            .SaveRegistry("CPU Priority", cmbPriority.Text, False, "")

            .SaveRegistry("ThreadCount", txtThreadCount.Value, False, "")

            'set the temp folder
            .SaveRegistry("TempFolder", _CreateUNC(txtTempFolder.Text), False, "")

            ' Auto-compact settings are written only when UpdateAutoCompact is True; otherwise the
            ' stored schedule is left alone.
            If UpdateAutoCompact = True Then
                If chkAutoCompact.Checked = True Then
                    .SaveRegistry("AutoCompact", 1, False, "")
                Else
                    .SaveRegistry("AutoCompact", 0, False, "")
                End If

                Dim sNow As Date = Date.Now

                ' The next compact time is today's date joined with the picker's time text, so a
                ' picker showing 02:00 gives 02:00 today, formatted by ConDateTime. The date part
                ' is always today, even if that time has already passed.
                Dim sNextCompact As String = ConDateTime(CDate(sNow.Date & " " & dtAutoCompact.Text))

                .SaveRegistry("CompactDue", sNextCompact, False, "")

            End If

            ' The default message body and the signature go to files under sAppPath, not to the
            ' registry.
            SaveTextToFile(txtDefaultEmail.Text, sAppPath & "defmsg.briletec", "", False, False)
            SaveTextToFile(txtSig.Text, sAppPath & "defsig.briletec", "", False, False)

            .SaveRegistry("DefSubject", txtDefSubject.Text, False, "")
            .SaveRegistry("DefAttach", txtDefAttach.Text, False, "")
            .SaveRegistry("Archive", Convert.ToInt32(chkArchive.Checked), False, "")
            .SaveRegistry("ArchiveAfter", txtArchive.Value, False, "")

            .SaveRegistry("DefDateTimeStamp", cmbDateTime.Text, False, "")

            ' When the default login is off, only DefUse is set to 0; the stored username,
            ' password, server and database stay as they were.
            If UcLogin.chkLogin.Checked = True Then
                .SaveRegistry("DefUse", "1", False, "")
                .SaveRegistry("DefUsername", UcLogin.txtUserID.Text, False, "")
                .SaveRegistry("DefPassword", UcLogin.txtPassword.Text, True, "")
                .SaveRegistry("DefServer", UcLogin.txtServer.Text, False, "")
                .SaveRegistry("DefDatabase", UcLogin.txtDatabase.Text, False, "")
                .SaveRegistry("DefDatabaseType", UcLogin.cmbDatabaseType.Text, False, "")
            Else
                .SaveRegistry("DefUse", "0", False, "")
            End If

            .SaveRegistry("ReportsLoc", txtReportLoc.Text, False, "")

            .SaveRegistry("AuditTrail", Convert.ToInt32(chkAudit.Checked), False, "")

            ' Replaces the AuditTrail value just saved with 0 whenever the DSN control does not
            ' validate, so auditing is stored as on only with a valid DSN. The DSN credentials are
            ' saved only when the box is checked.
            If ucDSN._Validate() = False Then .SaveRegistry("AuditTrail", 0, False, "")

            If chkAudit.Checked = True Then
                .SaveRegistry("AuditDSN", ucDSN.cmbDSN.Text, False, "")
                .SaveRegistry("AuditUserName", ucDSN.txtUserID.Text, False, "")
                .SaveRegistry("AuditPassword", ucDSN.txtPassword.Text, True, "")
            End If

            ' These three export options live under sCrystalKey in the current user's hive. A
            ' checked box writes the text True; an unchecked box deletes the value rather than
            ' writing False.
            If chkMaintainColAlign.Checked = True Then
                oUI.SaveRegistry(Registry.CurrentUser, sCrystalKey, "MaintainColumnAlignment", "True")
            Else
                oUI.DeleteRegistry(Registry.CurrentUser, sCrystalKey, "MaintainColumnAlignment")
            End If

            If chkUseFormat.Checked = True Then
                oUI.SaveRegistry(Registry.CurrentUser, sCrystalKey, "UseFormatInDataOnly", "True")
            Else
                oUI.DeleteRegistry(Registry.CurrentUser, sCrystalKey, "UseFormatInDataOnly")
            End If

            If chkKeepImages.Checked Then
                oUI.SaveRegistry(Registry.CurrentUser, sCrystalKey, "ExportImagesInDataOnly", "True")
            Else
                oUI.DeleteRegistry(Registry.CurrentUser, sCrystalKey, "ExportImagesInDataOnly")
            End If

            .SaveRegistry("CachedDataPath", txtCachedData.Text, False, "")
            .SaveRegistry("SnapshotsPath", txtSnapShots.Text, False, "")
        End With

        ' Apply is disabled before the cluster work. The cluster step shows its own progress, and
        ' the progress display is reset to Ready at the end.
        cmdApply.Enabled = False

        If chkCluster.Checked = True Then
            oUI.BusyProgress(90, "Setting up clustering...", False)
            SetupCluster()
        Else
            RemoveCluster()
        End If

        oUI.BusyProgress(0, "Ready", True)
    End Sub
    ''' <summary>
    ''' Undoes clustering. It always clears the cluster keys from gConfigFile. A filled master path
    ''' is taken to mean this machine is a slave, so its row is deleted from the master's slaves
    ''' table. Otherwise the machine is treated as a master and the keys are cleared from every
    ''' listed slave's config file. Any exception ends the work silently.
    ''' </summary>
    Private Sub RemoveCluster()
        Try
            oUI.DeleteRegistry("SystemEnvironment", gConfigFile)
            oUI.DeleteRegistry("ClusterType", gConfigFile)

            If txtMaster.Text <> "" Then
                Dim cn As ADODB.Connection = New ADODB.Connection
                ' Single quotes in the machine name are doubled, so a'b becomes a''b inside the
                ' SQL literal.
                Dim sSQL As String = "DELETE FROM slaves WHERE slavename = '" & _
                Replace(Environment.MachineName, "'", "''") & "'"

                ' Opens the master's data file directly through the Jet OLE DB provider, at the
                ' master path plus \crdlive.dat.
                cn.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txtMaster.Text & "\crdlive.dat;Persist Security Info=False", "", "", -1)

                Try
                    cn.Execute(sSQL, , -1)
                Finally
                    cn.Close()
                End Try


                ' After the row is removed, the local ClusterMaster key is cleared and the method
                ' returns without touching any slave config files.
                oUI.DeleteRegistry("ClusterMaster", "")
                Return
            End If

            Dim oRs As ADODB.Recordset
            Dim slavePath As String

            ' When GetData returns Nothing there are no slaves to clear, and the method ends.
            oRs = clsMarsData.GetData("SELECT * FROM Slaves", ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs Is Nothing Then Return

            Try
            Do While oRs.EOF = False
                slavePath = oRs.Fields("slavepath").Value

                ' Makes sure the path ends in a backslash before the file name is appended, so
                ' \\host\share and \\host\share\ both give \\host\share\crdlive.config.
                If slavePath.EndsWith("\") = False Then
                    slavePath &= "\"
                End If

                slavePath &= "crdlive.config"

                oUI.DeleteRegistry("SystemEnvironment", slavePath)
                oUI.DeleteRegistry("ClusterType", slavePath)

                oRs.MoveNext()
            Loop

            Finally
                oRs.Close()
            End Try

        Catch ex As Exception
            'dont care
        End Try
    End Sub
    ''' <summary>
    ''' Writes the cluster settings for the chosen role. A master shares its working folder, stores
    ''' its own settings, then rebuilds the Slaves table from the list and writes slave settings
    ''' into each slave's config file. A slave only stores its own settings, pointing at the master.
    ''' </summary>
    Private Sub SetupCluster()
        If cmbClusterType.Text = "Master" Then
            oUI.BusyProgress(75, "Creating share of BRILETEC folder", False)

            AppStatus(True)

            ' Any failure while creating the share jumps to ShareDone. The settings below are
            ' therefore saved whether or not the share was made, and AppStatus(False) always
            ' follows AppStatus(True).
            On Error GoTo ShareDone

            ' Uses the lanmanserver object of the ADSI WinNT provider on this machine to create a
            ' share named BRILETEC over the current directory; SetInfo commits it.
            Dim objWMIService As ActiveDs.IADsFileService = GetObject("WinNT://" & Environment.MachineName & "/lanmanserver")
            Dim objNewShare As ActiveDs.IADsFileShare = objWMIService.Create("fileshare", "BRILETEC")

            objNewShare.Path = Environment.CurrentDirectory

            objNewShare.SetInfo()

            objNewShare = Nothing

ShareDone:
            AppStatus(False)

            With oUI
                .SaveRegistry("SystemEnvironment", "BRILETEC Cluster", False, "")
                .SaveRegistry("ClusterType", cmbClusterType.Text, False, "")
                'set here and in others
                .SaveRegistry("SlaveTimeout", txtSlaveTimeout.Text, False, "")
                .SaveRegistry("ClusterPort", txtPort.Text, False, "")


                'delete the slaves
                clsMarsData.WriteData("DELETE FROM Slaves", True, False)

                'and add them all(for creation on other machines later on)
                Dim lsv As ListViewItem
                Dim slaveID, slaveName, slavePath As String
                Dim configFile As String
                Dim sSQL As String

                ' The Slaves table was emptied just above and is refilled from the list: column 0
                ' is the name, column 1 the path, and column 2 the text stored in IPAddress.
                For Each lsv In lsvSlaves.Items
                    slaveName = lsv.Text
                    slavePath = lsv.SubItems(1).Text
                    slaveID = lsv.SubItems(2).Text

                    ' The config file name is appended to the path as it stands, so the list's
                    ' path needs a trailing separator for crdlive.config to land inside the
                    ' folder.
                    configFile = slavePath & "crdlive.config"

                    ' Slaves with an empty path are skipped entirely: no config file is written
                    ' and no row is inserted.
                    If slavePath.Length > 0 Then
                        sSQL = "INSERT INTO Slaves(SlaveID,SlaveName, SlavePath, IPAddress) VALUES (" & _
                        clsMarsData.CreateDataID("", "") & ",'" & _
                        SQLPrepare(slaveName) & "','" & _
                        SQLPrepare(slavePath) & "','" & _
                        SQLPrepare(slaveID) & "')"

                        ' gPCName holds the slave's name while its config file is written, and it
                        ' is cleared after every item, skipped ones included.
                        gPCName = slaveName

                        ' The row is inserted only when writing the slave's config file succeeded,
                        ' so the table lists only slaves that were configured. Each slave gets a
                        ' ClusterMaster value pointing at this machine's BRILETEC share, for example
                        ' \\SRV1\BRILETEC for a machine named SRV1.
                        If .SaveRegistry("SystemEnvironment", "BRILETEC Cluster", False, configFile) = True Then
                            .SaveRegistry("ClusterType", "Slave", False, configFile)
                            .SaveRegistry("ClusterMaster", "\\" & System.Environment.MachineName & "\BRILETEC", False, configFile)

                            clsMarsData.WriteData(sSQL, True, False)
                        End If
                    End If

                    gPCName = String.Empty
                Next
            End With
        ElseIf cmbClusterType.Text = "Slave" Then
            With oUI
                ' A slave writes only its own keys. ClusterMaster holds the folder that
                ' RemoveCluster later uses to find the master's crdlive.dat.
                .SaveRegistry("SystemEnvironment", "BRILETEC Cluster", False, "")
                .SaveRegistry("ClusterType", "Slave", False, "")
                .SaveRegistry("ClusterMaster", txtMaster.Text, False, "")
            End With
        End If
    End Sub
End Class
