Imports Microsoft.Win32
Imports System.IO

Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    Private Sub frmOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' On Error Resume Next covers the whole load, so a read or conversion that throws is
        ' skipped and that control keeps its designer state, while every later step still runs.
        On Error Resume Next
        Dim Err As Integer = 0
        Dim oData As clsMarsSecurity = New clsMarsSecurity
        Dim useCRDM As Boolean

        MarsGlobal.FormatForWinXP(Me)

        UcLogin.chkLogin.Text = "Use default database login credentials for schedules"

        ' UcDest is flagged for default destinations here, and its IDs are set further down before
        ' LoadAll is called.
        UcDest.DefaultDestinations = True

        ' ScheduleID, oAuto and ShowAfterType are set before LoadTasks runs, while the three
        ' settings after it are applied to the already loaded control.
        With UcTasks
            .ScheduleID = 2777
            .oAuto = False
            .ShowAfterType = False
            .LoadTasks()
            .m_eventBased = False
            .DefaultTaskToolStripMenuItem.Visible = False
            .m_defaultTaks = True
        End With

        ' When gConType is anything other than DAT, the compact options are disabled, and the
        ' matching branch further down also forces auto-compact off.
        If gConType <> "DAT" Then
            chkCompact.Enabled = False
            GroupBox8.Enabled = False
        End If

        'load the polling interval from the registry
        cmbPollInt.Text = oUI.ReadRegistry("Poll", 30)
        cmbSMTPTimeout.Text = oUI.ReadRegistry("SMTPTimeout", 30)

        'load the BRILETEC Threading
        chkThreading.Checked = Convert.ToBoolean(Convert.ToInt32(oUI.ReadRegistry("BRILETECThreading", 0)))
        ' Flags are stored as 0 or 1 and go through Convert.ToInt32 and then ToBoolean, so "1"
        ' becomes 1 and then True; a non-numeric value throws and leaves the box unchanged.
        chkIgnoreSel.Checked = Convert.ToBoolean(Convert.ToInt32(oUI.ReadRegistry("IgnoreSel", 0)))
        chkCompact.Checked = Convert.ToBoolean(Convert.ToInt32(oUI.ReadRegistry("DoNotAutoCompact", 0)))

        chkPrintDate.Checked = Convert.ToBoolean(Convert.ToInt32(oUI.ReadRegistry("PromptPrintDate", 1)))
        chkDTRefresh.Checked = Convert.ToBoolean(Convert.ToInt32(oUI.ReadRegistry("DTRefresh", 0)))
        txtRefresh.Value = oUI.ReadRegistry("DTRefreshInterval", "180")

        chkUNC.Checked = Convert.ToBoolean(Convert.ToInt32(oUI.ReadRegistry("DoNotUNC", 0)))

        'load the error handler
        Dim sEvent As String = oUI.ReadRegistry("ErrorHandle", "")

        ' Error alerts come in one of two stored forms: a single ErrorHandle word, or separate
        ' ErrorByLog, ErrorByMail and ErrorBySMS flags used when that word is empty.
        If sEvent.Length > 0 Then
            Select Case sEvent
                Case "Log"
                    optErrorLog.Checked = True
                Case "Email"
                    optErrorMail.Checked = True
                    txtErrorAlertWho.Text = oUI.ReadRegistry("AlertWho", "")
                ' "Both" checks the mail and log options together, and any unknown word falls back
                ' to log only.
                Case "Both"
                    optErrorMail.Checked = True
                    optErrorLog.Checked = True
                    txtErrorAlertWho.Text = oUI.ReadRegistry("AlertWho", "")
                Case "SMS"
                    optErrorSMS.Checked = True
                    txtErrorAlertWho.Text = oUI.ReadRegistry("AlertWho", "")
                Case Else
                    optErrorLog.Checked = True
            End Select

            ' AlertWho is read again after the Select, so the recipient box is filled for every
            ' stored word, including Log and unknown ones.
            txtErrorAlertWho.Text = oUI.ReadRegistry("AlertWho", "")
        Else
            ' These registry values are assigned straight to Checked and rely on VB's implicit
            ' conversion, so 1 gives True and 0 gives False.
            optErrorLog.Checked = oUI.ReadRegistry("ErrorByLog", 1)
            optErrorMail.Checked = oUI.ReadRegistry("ErrorByMail", 0)
            optErrorSMS.Checked = oUI.ReadRegistry("ErrorBySMS", 0)
            txtErrorAlertWho.Text = oUI.ReadRegistry("AlertWho", "")
            ' The SMS alert recipient is loaded only in this flag-based branch.
            txtAlertSMS.Text = oUI.ReadRegistry("SMSAlertWho", "")
        End If

        ' The stored mail type decides which settings group is shown and brought to the front; a
        ' value matching no case leaves the combo box and groups untouched.
        Select Case oUI.ReadRegistry("MailType", "NONE")
            Case "NONE"
                cmbMailType.Text = "NONE"
                grpSMTP.Visible = False
                grpMAPI.Visible = False
            Case "MAPI"
                cmbMailType.Text = "MAPI"
                grpMAPI.Visible = True
                grpMAPI.BringToFront()
            Case "SMTP"
                cmbMailType.Text = "SMTP"
                grpSMTP.Visible = True
                grpSMTP.BringToFront()
            Case "GROUPWISE"
                cmbMailType.Text = "GROUPWISE"
                grpGroupwise.Visible = True
                grpGroupwise.BringToFront()
            Case "CRDMAIL"
                cmbMailType.Text = "CRDMAIL"
                ' For CRDMAIL, no group is shown; an activation flag of 0 makes the address and
                ' sender boxes read-only.
                useCRDM = Convert.ToBoolean(Convert.ToInt32(oUI.ReadRegistry("BRILETECMailActivation", "0")))

                If useCRDM = True Then
                    txtBRILETECAddress.ReadOnly = False
                    txtBRILETECSender.ReadOnly = False
                Else
                    txtBRILETECAddress.ReadOnly = True
                    txtBRILETECSender.ReadOnly = True
                End If
        End Select

        'should we retry mail
        chkEmailRetry.Checked = Convert.ToBoolean(Convert.ToInt32(oUI.ReadRegistry("EmailRetry", 0)))

        ' The scheduler mode sets the radio buttons and whether the service group is shown; NONE
        ' also unchecks and disables the scheduler check.
        Select Case oUI.ReadRegistry("BRILETECService", "NONE")
            Case "NONE"
                optNoScheduling.Checked = True
                grpNTService.Visible = False
                chkCheckService.Checked = False
                chkCheckService.Enabled = False
            Case "WindowsApp"
                optBackgroundApp.Checked = True
                grpNTService.Visible = False
                chkCheckService.Checked = Convert.ToBoolean(Convert.ToInt32(oUI.ReadRegistry("CheckScheduler", 0)))
            Case "WindowsNT"
                optNTService.Checked = True
                grpNTService.Visible = True
                chkCheckService.Checked = Convert.ToBoolean(Convert.ToInt32(oUI.ReadRegistry("CheckScheduler", 0)))

                With oUI
                    txtWinUser.Text = .ReadRegistry("NTLoginName", "")
                    ' Password values in this dialog are read with a third argument of True,
                    ' unlike plain settings.
                    txtWinPassword.Text = .ReadRegistry("NTLoginPassword", "", True)
                    txtWinDomain.Text = .ReadRegistry("NTDomain", "")
                End With
        End Select

        ' The universal option is always checked, whatever is stored.
        chkUniversal.Checked = True

        ' If the stored priority text is not one of the combo items, IndexOf returns -1 and the
        ' selection is cleared.
        cmbPriority.SelectedIndex = cmbPriority.Items.IndexOf(oUI.ReadRegistry("CPU Priority", "Normal"))

        txtThreadCount.Value = oUI.ReadRegistry("ThreadCount", 4)

        txtCustomerNo.Text = oUI.ReadRegistry("CustNo", "")
        txtTempFolder.Text = oUI.ReadRegistry("TempFolder", sAppPath & "Output\")

        txtDefaultEmail.Text = oUI.ReadTextFile(sAppPath & "defmsg.briletec")
        txtSig.Text = oUI.ReadTextFile(sAppPath & "defsig.briletec")

        txtDefSubject.Text = oUI.ReadRegistry("DefSubject", "")
        txtDefAttach.Text = oUI.ReadRegistry("DefAttach", "")

        ' Once the values above are loaded, the Apply and service buttons start disabled and OK
        ' stays enabled.
        cmdApply.Enabled = False
        cmdOK.Enabled = True
        cmdServiceApply.Enabled = False
        cmdServiceStart.Enabled = False

        'smtp mail
        txtSMTPUserID.Text = oUI.ReadRegistry("SMTPUserID", "")
        txtSMTPPassword.Text = oUI.ReadRegistry("SMTPPassword", "", True)
        txtSMTPServer.Text = oUI.ReadRegistry("SMTPServer", "")
        txtSMTPSenderAddress.Text = oUI.ReadRegistry("SMTPSenderAddress", "")
        txtSMTPSenderName.Text = oUI.ReadRegistry("SMTPSenderName", "")
        txtSig.Text = oUI.ReadTextFile(sAppPath & "defsig.briletec")

        'mapi
        cmbMAPIProfile.Text = oUI.ReadRegistry("MAPIProfile", "")

        'MAPI password
        txtMAPIPassword.Text = oUI.ReadRegistry("MAPIPassword", "", True)

        txtBRILETECSender.Text = oUI.ReadRegistry("BRILETECSender", "")
        txtBRILETECAddress.Text = oUI.ReadRegistry("BRILETECAddress", "")

        cmbEncoding.Text = oUI.ReadRegistry("CharSetEncoding", "US-ASCII")

        ''sms settings
        With oUI
            cmbSMSDevice.Text = .ReadRegistry("SMSDevice", "")
            cmbSMSFormat.Text = .ReadRegistry("SMSDataFormat", "")
            cmbSMSSpeed.Text = .ReadRegistry("SMSSpeed", "")

            ' Only the exact value "GSM" selects GSM; a missing or any other value selects SMSC.
            If .ReadRegistry("SMSDeviceType", "SMSC") = "GSM" Then
                optUseGSM.Checked = True
            Else
                optUseSMSC.Checked = True
            End If

            txtSMSNumber.Text = .ReadRegistry("SMSCNumber", "")
            cmbSMSProtocol.Text = .ReadRegistry("SMSCProtocol", "")
            txtSMSPassword.Text = .ReadRegistry("SMSCPassword", "", True)
            txtSMSSender.Text = .ReadRegistry("SMSSender", "")

            chkUnicode.Checked = .ReadRegistry("UseUnicode", 0)
        End With

        ''archive older than
        chkArchive.Checked = Convert.ToBoolean(Convert.ToInt32(oUI.ReadRegistry("Archive", 0)))
        txtArchive.Value = oUI.ReadRegistry("ArchiveAfter", 0)

        ''default database login
        With UcLogin
            .chkLogin.Checked = oUI.ReadRegistry("DefUse", "0")
            ' The login control is given this form's Apply button.
            .cmdApply = cmdApply
        End With

        chkAudit.Checked = oUI.ReadRegistry("AuditTrail", 0)

        ' Audit DSN, user and password are filled only when the audit trail is on.
        If chkAudit.Checked = True Then
            Me.ucDSN.cmbDSN.Text = oUI.ReadRegistry("AuditDSN", "")
            Me.ucDSN.txtUserID.Text = oUI.ReadRegistry("AuditUserName", "")
            Me.ucDSN.txtPassword.Text = oUI.ReadRegistry("AuditPassword", "", True)
        End If

        ' Crystal export options are read from a fixed key under HKEY_CURRENT_USER and stored as
        ' text, so only an exact "True" checks each box.
        sCrystalKey = "Software\Business Objects\Suite 11.0\Crystal Reports\Export\Crxf_xls"

        If oUI.ReadRegistry(Registry.CurrentUser, sCrystalKey, "MaintainColumnAlignment", "False") = "True" Then
            chkMaintainColAlign.Checked = True
        Else
            chkMaintainColAlign.Checked = False
        End If

        If oUI.ReadRegistry(Registry.CurrentUser, sCrystalKey, "UseFormatInDataOnly", "False") = "True" Then
            chkUseFormat.Checked = True
        Else
            chkUseFormat.Checked = False
        End If

        If oUI.ReadRegistry(Registry.CurrentUser, sCrystalKey, "ExportImagesInDataOnly", "False") = "True" Then
            chkKeepImages.Checked = True
        Else
            chkKeepImages.Checked = False
        End If

        txtReportCache.Text = oUI.ReadRegistry("CachePath", sAppPath & "Cache\")

        If gConType = "DAT" Then
            chkAutoCompact.Checked = Convert.ToBoolean(Convert.ToInt32(oUI.ReadRegistry("AutoCompact", 0)))

            ' The default due time joins today's date with " 18:30:00" as text, which is converted
            ' to a date using the current culture's format.
            dtAutoCompact.Value = oUI.ReadRegistry("CompactDue", Now.Date & " 18:30:00")
        Else
            chkAutoCompact.Checked = False
            dtAutoCompact.Value = Now.Date & " 18:30:00"
        End If

        ShowCompactMsg = True

        ' All three IDs must be in place before LoadAll, which loads the destinations for them.
        UcDest.nPackID = 2777
        UcDest.nReportID = 2777
        UcDest.nSmartID = 2777

        UcDest.cmdImport.Visible = False

        UcDest.m_CanDisable = False
        UcDest.LoadAll()

        UcLogin.txtPassword.Text = oUI.ReadRegistry("DefPassword", "", True)

        txtReportLoc.Text = oUI.ReadRegistry("ReportsLoc", sAppPath & "\Samples\")

        cmbDateTime.Text = oUI.ReadRegistry("DefDateTimeStamp", "")

        ' Cluster mode is on only when SystemEnvironment exactly equals "BRILETEC Cluster"; the master
        ' or slave details load only in that case.
        If oUI.ReadRegistry("SystemEnvironment", "") = "BRILETEC Cluster" Then
            chkCluster.Checked = True
        Else
            chkCluster.Checked = False
        End If

        If chkCluster.Checked = True Then
            cmbClusterType.Text = oUI.ReadRegistry("ClusterType", "")

            ' A master loads its timeout and port, both defaulting to 25, and lists its slaves,
            ' while a slave only loads its master's name.
            Select Case cmbClusterType.Text
                Case "Master"
                    txtSlaveTimeout.Value = oUI.ReadRegistry("SlaveTimeout", 25)

                    txtPort.Text = oUI.ReadRegistry("ClusterPort", 25)

                    ''load the slaves
                    Dim oMarsData As clsMarsData = New clsMarsData
                    Dim oRs As ADODB.Recordset
                    Dim lsv As ListViewItem

                    ' Each Slaves row becomes a list item with the name as its text, path and IP
                    ' address as sub-items, and slaveid in Tag; rows are added to whatever the
                    ' list already holds.
                    oRs = clsMarsData.GetData("SELECT * FROM Slaves", ADODB.CursorTypeEnum.adOpenForwardOnly)

                    If oRs Is Nothing = False Then
                    Do While oRs.EOF = False
                        lsv = lsvSlaves.Items.Add(oRs("slavename").Value)
                        lsv.SubItems.Add(oRs("slavepath").Value)
                        lsv.SubItems.Add(oRs("ipaddress").Value)
                        lsv.Tag = oRs("slaveid").Value

                        oRs.MoveNext()
                    Loop

                    oRs.Close()
                    End If
                Case "Slave"
                    txtMaster.Text = oUI.ReadRegistry("ClusterMaster", "")
            End Select
        End If

        ' Runs after the cluster settings are loaded; it moves any old registry cleanup entry into
        ' the database and refills the cleanup list.
        _LoadPaths()

        txtCachedData.Text = oUI.ReadRegistry("CachedDataPath", sAppPath & "Cached Data\")

        txtSnapShots.Text = oUI.ReadRegistry("SnapshotsPath", sAppPath & "Snapshots\")

        chkEmailRetry.Enabled = True

        cmdOK.Enabled = True

        ' isLoaded is set last, so it turns True only once every step above has run or been
        ' skipped.
        isLoaded = True

    End Sub

    ''' <summary>
    ''' Reads the cleanup folder and age from the oReg hive under sKey, inserts them as one
    ''' HouseKeepingPaths row when an age unit exists, then shows every HouseKeepingPaths row in
    ''' lsvPaths.
    ''' </summary>
    Private Sub _LoadPaths()
        Dim path As String = oUI.ReadRegistry(oReg, sKey, "TempFolder", "")
        Dim age_value As String = oUI.ReadRegistry(oReg, sKey, "AgedValue", "")
        Dim age_unit As String = oUI.ReadRegistry(oReg, sKey, "AgedUnit", "")
        Dim lsv As ListViewItem
        Dim oRs As ADODB.Recordset
        Dim SQL As String

        ' Moving the entry only happens when AgedUnit is non-empty; Val turns a non-numeric
        ' AgedValue into 0, and invariant formatting keeps a "." decimal point, so "2.5" is
        ' written as 2.5 in any locale.
        If age_unit.Length > 0 Then
            Dim sPath As String = "INSERT INTO HouseKeepingPaths (EntryID,FolderPath,KeepFor,KeepUnit) VALUES (" & _
            clsMarsData.CreateDataID("", "") & ",'" & _
            SQLPrepare(path) & "'," & _
            Val(age_value).ToString(System.Globalization.CultureInfo.InvariantCulture) & ",'" & _
            SQLPrepare(age_unit) & "')"

            ' AgedValue and AgedUnit are deleted only when the insert succeeds, so a failed write
            ' is tried again on the next load, while TempFolder is left in place.
            If clsMarsData.WriteData(sPath, True, False) = True Then
                oUI.DeleteRegistry(oReg, sKey, "AgedValue")
                oUI.DeleteRegistry(oReg, sKey, "AgedUnit")
            End If
        End If

        SQL = "SELECT * FROM HouseKeepingPaths"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' If GetData returns Nothing, the list keeps its current items, because it is cleared only
        ' when a recordset comes back.
        If oRs Is Nothing = False Then
            lsvPaths.Items.Clear()

            Do While oRs.EOF = False
                lsv = New ListViewItem
                ' Tag keeps entryid, so each row in the list can be matched to its database
                ' record.
                lsv.Tag = oRs("entryid").Value
                lsv.Text = oRs("folderpath").Value
                ' The age column joins keepfor and keepunit with a space; for example, 30 and a
                ' unit value U gives "30 U".
                lsv.SubItems.Add(oRs("keepfor").Value & " " & oRs("keepunit").Value)

                lsvPaths.Items.Add(lsv)

                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

    End Sub

End Class
