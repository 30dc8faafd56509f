Partial Class frmOptions
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Collaboration Data Objects"}, -1, System.Drawing.Color.Blue, System.Drawing.SystemColors.Window, New System.Drawing.Font("Tahoma", 8.25!))
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Compression Support"}, -1, System.Drawing.Color.Blue, System.Drawing.SystemColors.Window, New System.Drawing.Font("Tahoma", 8.25!))
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Extended MAPI Support"}, -1, System.Drawing.Color.Blue, System.Drawing.SystemColors.Window, New System.Drawing.Font("Tahoma", 8.25!))
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"MAPI Profiles Enumerator"}, -1, System.Drawing.Color.Blue, System.Drawing.SystemColors.Window, New System.Drawing.Font("Tahoma", 8.25!))
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"BRILETEC - Crystal Connector"}, -1, System.Drawing.Color.Blue, System.Drawing.SystemColors.Window, New System.Drawing.Font("Tahoma", 8.25!))
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.ofd = New System.Windows.Forms.FolderBrowserDialog
        Me.mnuContacts = New System.Windows.Forms.ContextMenu
        Me.mnuMAPI = New System.Windows.Forms.MenuItem
        Me.mnuMARS = New System.Windows.Forms.MenuItem
        Me.Speller = New Keyoti.RapidSpell.RapidSpellDialog
        Me.imgUsers = New System.Windows.Forms.ImageList(Me.components)
        Me.tabOptions = New DevComponents.DotNetBar.TabControl
        Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmdDBLoc = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtDefSubject = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtDefaultEmail = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtSig = New System.Windows.Forms.TextBox
        Me.cmdSpell = New System.Windows.Forms.Button
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtDefAttach = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.UcLogin = New galsazo.ucLoginDetails
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.cmbDateTime = New System.Windows.Forms.ComboBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.cmdRptLoc = New System.Windows.Forms.Button
        Me.txtReportLoc = New System.Windows.Forms.TextBox
        Me.tbUserDefaults = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel
        Me.GroupBox15 = New System.Windows.Forms.GroupBox
        Me.chkUNC = New System.Windows.Forms.CheckBox
        Me.txtRefresh = New System.Windows.Forms.NumericUpDown
        Me.chkDTRefresh = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCustomerNo = New System.Windows.Forms.TextBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.chkCompact = New System.Windows.Forms.CheckBox
        Me.chkIgnoreSel = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.chkMaintainColAlign = New System.Windows.Forms.CheckBox
        Me.chkUseFormat = New System.Windows.Forms.CheckBox
        Me.chkKeepImages = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdAlertWho = New System.Windows.Forms.Button
        Me.txtErrorAlertWho = New System.Windows.Forms.TextBox
        Me.optErrorLog = New System.Windows.Forms.CheckBox
        Me.optErrorMail = New System.Windows.Forms.CheckBox
        Me.optErrorSMS = New System.Windows.Forms.CheckBox
        Me.cmdAlertSMS = New System.Windows.Forms.Button
        Me.txtAlertSMS = New System.Windows.Forms.TextBox
        Me.tbGeneral = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel
        Me.tabMessaging = New System.Windows.Forms.TabControl
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.grpGroupwise = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtgwUser = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.txtgwPassword = New System.Windows.Forms.TextBox
        Me.txtgwProxy = New System.Windows.Forms.TextBox
        Me.txtgwPOIP = New System.Windows.Forms.TextBox
        Me.txtgwPOPort = New System.Windows.Forms.TextBox
        Me.grpBRILETECMail = New System.Windows.Forms.GroupBox
        Me.cmdActivate = New System.Windows.Forms.Button
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtBRILETECAddress = New System.Windows.Forms.TextBox
        Me.txtBRILETECSender = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.grpMAPI = New System.Windows.Forms.GroupBox
        Me.txtMAPIPassword = New System.Windows.Forms.TextBox
        Me.cmbMAPIProfile = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.grpSMTP = New System.Windows.Forms.GroupBox
        Me.cmbSMTPTimeout = New System.Windows.Forms.NumericUpDown
        Me.cmdSMTPMore = New System.Windows.Forms.Button
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtSMTPUserID = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtSMTPPassword = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtSMTPServer = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtSMTPSenderAddress = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtSMTPSenderName = New System.Windows.Forms.TextBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.cmbEncoding = New System.Windows.Forms.ComboBox
        Me.Label39 = New System.Windows.Forms.Label
        Me.cmbMailType = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.chkEmailRetry = New System.Windows.Forms.CheckBox
        Me.cmdMailTest = New System.Windows.Forms.Button
        Me.cmdClearSettings = New System.Windows.Forms.Button
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.chkUnicode = New System.Windows.Forms.CheckBox
        Me.grpSMSC = New System.Windows.Forms.GroupBox
        Me.txtSMSNumber = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.cmbSMSProtocol = New System.Windows.Forms.ComboBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.txtSMSPassword = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtSMSSender = New System.Windows.Forms.TextBox
        Me.optUseGSM = New System.Windows.Forms.RadioButton
        Me.cmbSMSDevice = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.cmbSMSFormat = New System.Windows.Forms.ComboBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.cmbSMSSpeed = New System.Windows.Forms.ComboBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.optUseSMSC = New System.Windows.Forms.RadioButton
        Me.tbMessaging = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.chkUniversal = New System.Windows.Forms.CheckBox
        Me.chkCheckService = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtThreadCount = New System.Windows.Forms.NumericUpDown
        Me.Label21 = New System.Windows.Forms.Label
        Me.chkThreading = New System.Windows.Forms.CheckBox
        Me.cmdServiceApply = New System.Windows.Forms.Button
        Me.grpServices = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.cmbPriority = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.cmbPollInt = New System.Windows.Forms.NumericUpDown
        Me.grpNTService = New System.Windows.Forms.GroupBox
        Me.txtWinDomain = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtWinUser = New System.Windows.Forms.TextBox
        Me.txtWinPassword = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.optNoScheduling = New System.Windows.Forms.RadioButton
        Me.optBackgroundApp = New System.Windows.Forms.RadioButton
        Me.optNTService = New System.Windows.Forms.RadioButton
        Me.cmdServiceStart = New System.Windows.Forms.Button
        Me.tbScheduling = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel9 = New DevComponents.DotNetBar.TabControlPanel
        Me.cmdReportCache = New System.Windows.Forms.Button
        Me.txtReportCache = New System.Windows.Forms.TextBox
        Me.txtTempFolder = New System.Windows.Forms.TextBox
        Me.cmdTempFolder = New System.Windows.Forms.Button
        Me.Label42 = New System.Windows.Forms.Label
        Me.txtCachedData = New System.Windows.Forms.TextBox
        Me.cmdSnapshots = New System.Windows.Forms.Button
        Me.cmdCachedData = New System.Windows.Forms.Button
        Me.txtSnapShots = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.tbPaths = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel7 = New DevComponents.DotNetBar.TabControlPanel
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.grpSlaves = New System.Windows.Forms.GroupBox
        Me.txtPort = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.cmdAddReport = New System.Windows.Forms.Button
        Me.cmdRemoveReport = New System.Windows.Forms.Button
        Me.lsvSlaves = New System.Windows.Forms.ListView
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtSlaveTimeout = New System.Windows.Forms.NumericUpDown
        Me.grpMaster = New System.Windows.Forms.GroupBox
        Me.cmdMaster = New System.Windows.Forms.Button
        Me.txtMaster = New System.Windows.Forms.TextBox
        Me.cmbClusterType = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.chkCluster = New System.Windows.Forms.CheckBox
        Me.tbCluster = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel6 = New DevComponents.DotNetBar.TabControlPanel
        Me.UcDest = New galsazo.ucDestination
        Me.tbDestinations = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel4 = New DevComponents.DotNetBar.TabControlPanel
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.lsvComponents = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.cmdRegister = New System.Windows.Forms.Button
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.chkArchive = New System.Windows.Forms.CheckBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtArchive = New System.Windows.Forms.NumericUpDown
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.chkAutoCompact = New System.Windows.Forms.CheckBox
        Me.dtAutoCompact = New System.Windows.Forms.DateTimePicker
        Me.Label32 = New System.Windows.Forms.Label
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.lsvPaths = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.tbHouseKeeping = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel10 = New DevComponents.DotNetBar.TabControlPanel
        Me.UcTasks = New galsazo.ucTasks
        Me.TabItem1 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel8 = New DevComponents.DotNetBar.TabControlPanel
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.cmdTest = New System.Windows.Forms.Button
        Me.ucDSN = New galsazo.ucDSN
        Me.chkAudit = New System.Windows.Forms.CheckBox
        Me.tbAuditTrail = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ep = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.chkPrintDate = New System.Windows.Forms.CheckBox
        CType(Me.tabOptions, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabOptions.SuspendLayout()
        Me.TabControlPanel5.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        CType(Me.txtRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.tabMessaging.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.grpGroupwise.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grpBRILETECMail.SuspendLayout()
        Me.grpMAPI.SuspendLayout()
        Me.grpSMTP.SuspendLayout()
        CType(Me.cmbSMTPTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox11.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.grpSMSC.SuspendLayout()
        Me.TabControlPanel3.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtThreadCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpServices.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.cmbPollInt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpNTService.SuspendLayout()
        Me.TabControlPanel9.SuspendLayout()
        Me.TabControlPanel7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.grpSlaves.SuspendLayout()
        CType(Me.txtSlaveTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpMaster.SuspendLayout()
        Me.TabControlPanel6.SuspendLayout()
        Me.TabControlPanel4.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        CType(Me.txtArchive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox8.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabControlPanel10.SuspendLayout()
        Me.TabControlPanel8.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        CType(Me.ep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'cmdApply
        Me.cmdApply.Enabled = False
        Me.cmdApply.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdApply.Location = New System.Drawing.Point(589, 436)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(75, 23)
        Me.cmdApply.TabIndex = 4
        Me.cmdApply.Text = "&Apply"
        'cmdCancel
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(501, 436)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Cancel"
        'cmdOK
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(413, 436)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "&OK"
        'mnuContacts
        Me.mnuContacts.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMAPI, Me.mnuMARS})
        'mnuMAPI
        Me.mnuMAPI.Index = 0
        Me.mnuMAPI.Text = "MAPI Address Book"
        'mnuMARS
        Me.mnuMARS.Index = 1
        Me.mnuMARS.Text = "BRILETEC Address Book"
        'Speller
        Me.Speller.AllowAnyCase = False
        Me.Speller.AllowMixedCase = False
        Me.Speller.AlwaysShowDialog = False
        Me.Speller.BackColor = System.Drawing.Color.Empty
        Me.Speller.CheckCompoundWords = False
        Me.Speller.ConsiderationRange = 80
        Me.Speller.ControlBox = True
        Me.Speller.DictFilePath = Nothing
        Me.Speller.FindCapitalizedSuggestions = False
        Me.Speller.ForeColor = System.Drawing.Color.Empty
        Me.Speller.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.Speller.GUILanguage = Keyoti.RapidSpell.LanguageType.English
        Me.Speller.Icon = CType(resources.GetObject("Speller.Icon"), System.Drawing.Icon)
        Me.Speller.IgnoreCapitalizedWords = False
        Me.Speller.IgnoreURLsAndEmailAddresses = True
        Me.Speller.IgnoreWordsWithDigits = True
        Me.Speller.IgnoreXML = False
        Me.Speller.IncludeUserDictionaryInSuggestions = False
        Me.Speller.LanguageParser = Keyoti.RapidSpell.LanguageType.English
        Me.Speller.Location = New System.Drawing.Point(300, 200)
        Me.Speller.LookIntoHyphenatedText = True
        Me.Speller.MdiParent = Nothing
        Me.Speller.MinimizeBox = True
        Me.Speller.Modal = False
        Me.Speller.ModalAutoDispose = True
        Me.Speller.ModalOwner = Nothing
        Me.Speller.QueryTextBoxMultiline = True
        Me.Speller.SeparateHyphenWords = False
        Me.Speller.ShowFinishedBoxAtEnd = True
        Me.Speller.ShowInTaskbar = False
        Me.Speller.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Auto
        Me.Speller.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Speller.SuggestionsMethod = Keyoti.RapidSpell.SuggestionsMethodType.HashingSuggestions
        Me.Speller.SuggestSplitWords = True
        Me.Speller.TextBoxBaseToCheck = Nothing
        Me.Speller.Texts.AddButtonText = "Add"
        Me.Speller.Texts.CancelButtonText = "Cancel"
        Me.Speller.Texts.ChangeAllButtonText = "Change All"
        Me.Speller.Texts.ChangeButtonText = "Change"
        Me.Speller.Texts.CheckCompletePopUpText = "The spelling check is complete."
        Me.Speller.Texts.CheckCompletePopUpTitle = "Spelling"
        Me.Speller.Texts.CheckingSpellingText = "Checking Document..."
        Me.Speller.Texts.DialogTitleText = "Spelling"
        Me.Speller.Texts.FindingSuggestionsLabelText = "Finding Suggestions..."
        Me.Speller.Texts.FindSuggestionsLabelText = "Find Suggestions?"
        Me.Speller.Texts.FinishedCheckingSelectionPopUpText = "Finished checking selection, would you like to check the rest of the text?"
        Me.Speller.Texts.FinishedCheckingSelectionPopUpTitle = "Finished Checking Selection"
        Me.Speller.Texts.IgnoreAllButtonText = "Ignore All"
        Me.Speller.Texts.IgnoreButtonText = "Ignore"
        Me.Speller.Texts.InDictionaryLabelText = "In Dictionary:"
        Me.Speller.Texts.NoSuggestionsText = "No Suggestions."
        Me.Speller.Texts.NotInDictionaryLabelText = "Not In Dictionary:"
        Me.Speller.Texts.RemoveDuplicateWordText = "Remove duplicate word"
        Me.Speller.Texts.ResumeButtonText = "Resume"
        Me.Speller.Texts.SuggestionsLabelText = "Suggestions:"
        Me.Speller.ThirdPartyTextComponentToCheck = Nothing
        Me.Speller.TopLevel = True
        Me.Speller.TopMost = False
        Me.Speller.UserDictionaryFile = Nothing
        Me.Speller.V2Parser = True
        Me.Speller.WarnDuplicates = True
        'imgUsers
        Me.imgUsers.ImageStream = CType(resources.GetObject("imgUsers.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgUsers.TransparentColor = System.Drawing.Color.Transparent
        Me.imgUsers.Images.SetKeyName(0, "")
        'tabOptions
        Me.tabOptions.CanReorderTabs = False
        Me.tabOptions.ColorScheme.TabBackground = System.Drawing.SystemColors.Control
        Me.tabOptions.ColorScheme.TabBackground2 = System.Drawing.SystemColors.Control
        Me.tabOptions.ColorScheme.TabBackgroundGradientAngle = 0
        Me.tabOptions.ColorScheme.TabItemBackground2 = System.Drawing.Color.White
        Me.tabOptions.ColorScheme.TabPanelBackground2 = System.Drawing.Color.White
        Me.tabOptions.Controls.Add(Me.TabControlPanel1)
        Me.tabOptions.Controls.Add(Me.TabControlPanel5)
        Me.tabOptions.Controls.Add(Me.TabControlPanel2)
        Me.tabOptions.Controls.Add(Me.TabControlPanel3)
        Me.tabOptions.Controls.Add(Me.TabControlPanel9)
        Me.tabOptions.Controls.Add(Me.TabControlPanel7)
        Me.tabOptions.Controls.Add(Me.TabControlPanel6)
        Me.tabOptions.Controls.Add(Me.TabControlPanel4)
        Me.tabOptions.Controls.Add(Me.TabControlPanel10)
        Me.tabOptions.Controls.Add(Me.TabControlPanel8)
        Me.tabOptions.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabOptions.Location = New System.Drawing.Point(0, 0)
        Me.tabOptions.Name = "tabOptions"
        Me.tabOptions.SelectedTabFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tabOptions.SelectedTabIndex = 0
        Me.tabOptions.Size = New System.Drawing.Size(676, 430)
        Me.tabOptions.Style = DevComponents.DotNetBar.eTabStripStyle.VS2005Dock
        Me.tabOptions.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        Me.tabOptions.TabIndex = 10
        Me.tabOptions.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.SingleLineWithClippedTabs
        Me.tabOptions.Tabs.Add(Me.tbGeneral)
        Me.tabOptions.Tabs.Add(Me.tbMessaging)
        Me.tabOptions.Tabs.Add(Me.tbScheduling)
        Me.tabOptions.Tabs.Add(Me.tbHouseKeeping)
        Me.tabOptions.Tabs.Add(Me.tbUserDefaults)
        Me.tabOptions.Tabs.Add(Me.tbDestinations)
        Me.tabOptions.Tabs.Add(Me.tbCluster)
        Me.tabOptions.Tabs.Add(Me.tbPaths)
        Me.tabOptions.Tabs.Add(Me.tbAuditTrail)
        Me.tabOptions.Tabs.Add(Me.TabItem1)
        'TabControlPanel5
        Me.TabControlPanel5.Controls.Add(Me.TabControl1)
        Me.TabControlPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel5.Location = New System.Drawing.Point(141, 0)
        Me.TabControlPanel5.Name = "TabControlPanel5"
        Me.TabControlPanel5.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel5.Size = New System.Drawing.Size(535, 430)
        Me.TabControlPanel5.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel5.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel5.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel5.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel5.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Bottom) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel5.TabIndex = 5
        Me.TabControlPanel5.TabItem = Me.tbUserDefaults
        'TabControl1
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.ItemSize = New System.Drawing.Size(105, 18)
        Me.TabControl1.Location = New System.Drawing.Point(8, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(488, 392)
        Me.TabControl1.TabIndex = 5
        'TabPage1
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(480, 366)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Messaging Defaults"
        'GroupBox3
        Me.GroupBox3.Controls.Add(Me.cmdDBLoc)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.txtDefSubject)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.txtDefaultEmail)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.txtSig)
        Me.GroupBox3.Controls.Add(Me.cmdSpell)
        Me.GroupBox3.Controls.Add(Me.Label31)
        Me.GroupBox3.Controls.Add(Me.txtDefAttach)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(464, 352)
        Me.GroupBox3.TabIndex = 3
        Me.GroupBox3.TabStop = False
        'cmdDBLoc
        Me.cmdDBLoc.Image = CType(resources.GetObject("cmdDBLoc.Image"), System.Drawing.Image)
        Me.cmdDBLoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDBLoc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDBLoc.Location = New System.Drawing.Point(392, 72)
        Me.cmdDBLoc.Name = "cmdDBLoc"
        Me.cmdDBLoc.Size = New System.Drawing.Size(56, 21)
        Me.cmdDBLoc.TabIndex = 3
        Me.cmdDBLoc.Text = "..."
        'Label20
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(8, 17)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(216, 16)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "Default Email Subject"
        'txtDefSubject
        Me.txtDefSubject.ForeColor = System.Drawing.Color.Blue
        Me.txtDefSubject.Location = New System.Drawing.Point(8, 33)
        Me.txtDefSubject.Name = "txtDefSubject"
        Me.txtDefSubject.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDefSubject.Size = New System.Drawing.Size(440, 21)
        Me.txtDefSubject.TabIndex = 0
        Me.txtDefSubject.Tag = "memo"
        'Label18
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(8, 96)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(216, 16)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Default Email Message"
        'txtDefaultEmail
        Me.txtDefaultEmail.ForeColor = System.Drawing.Color.Blue
        Me.txtDefaultEmail.Location = New System.Drawing.Point(8, 112)
        Me.txtDefaultEmail.Multiline = True
        Me.txtDefaultEmail.Name = "txtDefaultEmail"
        Me.txtDefaultEmail.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDefaultEmail.Size = New System.Drawing.Size(440, 120)
        Me.txtDefaultEmail.TabIndex = 0
        Me.txtDefaultEmail.Tag = "memo"
        'Label4
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(8, 240)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(216, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Default Email Signature"
        'txtSig
        Me.txtSig.ForeColor = System.Drawing.Color.Blue
        Me.txtSig.Location = New System.Drawing.Point(8, 256)
        Me.txtSig.Multiline = True
        Me.txtSig.Name = "txtSig"
        Me.txtSig.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSig.Size = New System.Drawing.Size(440, 56)
        Me.txtSig.TabIndex = 0
        Me.txtSig.Tag = "memo"
        'cmdSpell
        Me.cmdSpell.Image = CType(resources.GetObject("cmdSpell.Image"), System.Drawing.Image)
        Me.cmdSpell.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSpell.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSpell.Location = New System.Drawing.Point(8, 320)
        Me.cmdSpell.Name = "cmdSpell"
        Me.cmdSpell.Size = New System.Drawing.Size(88, 23)
        Me.cmdSpell.TabIndex = 2
        Me.cmdSpell.Text = "Spell Check"
        Me.cmdSpell.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label31
        Me.Label31.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label31.Location = New System.Drawing.Point(8, 56)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(216, 16)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "Default Attachment"
        'txtDefAttach
        Me.txtDefAttach.BackColor = System.Drawing.Color.White
        Me.txtDefAttach.ForeColor = System.Drawing.Color.Blue
        Me.txtDefAttach.Location = New System.Drawing.Point(8, 72)
        Me.txtDefAttach.Name = "txtDefAttach"
        Me.txtDefAttach.ReadOnly = True
        Me.txtDefAttach.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDefAttach.Size = New System.Drawing.Size(376, 21)
        Me.txtDefAttach.TabIndex = 0
        Me.txtDefAttach.Tag = "memo"
        'TabPage2
        Me.TabPage2.Controls.Add(Me.UcLogin)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(480, 366)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Database Defaults"
        'UcLogin
        Me.UcLogin.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.UcLogin.Location = New System.Drawing.Point(8, 8)
        Me.UcLogin.Name = "UcLogin"
        Me.UcLogin.Size = New System.Drawing.Size(416, 128)
        Me.UcLogin.TabIndex = 0
        'TabPage3
        Me.TabPage3.Controls.Add(Me.GroupBox13)
        Me.TabPage3.Controls.Add(Me.GroupBox10)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(480, 366)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Miscellaneous"
        'GroupBox13
        Me.GroupBox13.Controls.Add(Me.cmbDateTime)
        Me.GroupBox13.Location = New System.Drawing.Point(8, 72)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(464, 56)
        Me.GroupBox13.TabIndex = 1
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Default Date/Time Stamp"
        'cmbDateTime
        Me.cmbDateTime.Items.AddRange(New Object() {"ddHH", "ddMM", "ddMMyy", "ddMMyyHHmm", "ddMMyyHHmmss", "ddMMyyyy", "ddMMyyyyHHmm", "ddMMyyyyHHmmss", "HHmm", "HHmmss", "MMddyy", "MMddyyHHmm", "MMddyyHHmmss", "MMddyyyy", "MMddyyyyHHmm", "MMddyyyyHHmmss", "yyMMdd", "yyMMddHHmm", "yyMMddHHmmss", "yyyyMMdd", "yyyyMMddHHmm", "yyyyMMddHHmmss", "MMMMM"})
        Me.cmbDateTime.Location = New System.Drawing.Point(8, 24)
        Me.cmbDateTime.Name = "cmbDateTime"
        Me.cmbDateTime.Size = New System.Drawing.Size(208, 21)
        Me.cmbDateTime.TabIndex = 0
        'GroupBox10
        Me.GroupBox10.Controls.Add(Me.cmdRptLoc)
        Me.GroupBox10.Controls.Add(Me.txtReportLoc)
        Me.GroupBox10.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(464, 56)
        Me.GroupBox10.TabIndex = 0
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Default Report Location"
        'cmdRptLoc
        Me.cmdRptLoc.Image = CType(resources.GetObject("cmdRptLoc.Image"), System.Drawing.Image)
        Me.cmdRptLoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRptLoc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRptLoc.Location = New System.Drawing.Point(400, 24)
        Me.cmdRptLoc.Name = "cmdRptLoc"
        Me.cmdRptLoc.Size = New System.Drawing.Size(52, 21)
        Me.cmdRptLoc.TabIndex = 4
        Me.cmdRptLoc.Text = "..."
        'txtReportLoc
        Me.txtReportLoc.Location = New System.Drawing.Point(8, 24)
        Me.txtReportLoc.Name = "txtReportLoc"
        Me.txtReportLoc.Size = New System.Drawing.Size(376, 21)
        Me.txtReportLoc.TabIndex = 1
        'tbUserDefaults
        Me.tbUserDefaults.AttachedControl = Me.TabControlPanel5
        Me.tbUserDefaults.Image = CType(resources.GetObject("tbUserDefaults.Image"), System.Drawing.Image)
        Me.tbUserDefaults.Name = "tbUserDefaults"
        Me.tbUserDefaults.Text = "User Defaults"
        'TabControlPanel1
        Me.TabControlPanel1.Controls.Add(Me.GroupBox15)
        Me.TabControlPanel1.Controls.Add(Me.GroupBox7)
        Me.TabControlPanel1.Controls.Add(Me.GroupBox5)
        Me.TabControlPanel1.Controls.Add(Me.GroupBox1)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(141, 0)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(535, 430)
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Bottom) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.tbGeneral
        'GroupBox15
        Me.GroupBox15.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox15.Controls.Add(Me.chkPrintDate)
        Me.GroupBox15.Controls.Add(Me.chkUNC)
        Me.GroupBox15.Controls.Add(Me.txtRefresh)
        Me.GroupBox15.Controls.Add(Me.chkDTRefresh)
        Me.GroupBox15.Controls.Add(Me.Label3)
        Me.GroupBox15.Controls.Add(Me.txtCustomerNo)
        Me.GroupBox15.Location = New System.Drawing.Point(11, 4)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(477, 138)
        Me.GroupBox15.TabIndex = 7
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "User Experience"
        'chkUNC
        Me.chkUNC.AutoSize = True
        Me.chkUNC.Location = New System.Drawing.Point(7, 76)
        Me.chkUNC.Name = "chkUNC"
        Me.chkUNC.Size = New System.Drawing.Size(192, 17)
        Me.chkUNC.TabIndex = 5
        Me.chkUNC.Text = "Only convert remote paths to UNC"
        Me.chkUNC.UseVisualStyleBackColor = True
        'txtRefresh
        Me.txtRefresh.Enabled = False
        Me.txtRefresh.Location = New System.Drawing.Point(239, 52)
        Me.txtRefresh.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtRefresh.Minimum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.txtRefresh.Name = "txtRefresh"
        Me.txtRefresh.Size = New System.Drawing.Size(40, 21)
        Me.txtRefresh.TabIndex = 4
        Me.txtRefresh.Value = New Decimal(New Integer() {60, 0, 0, 0})
        'chkDTRefresh
        Me.chkDTRefresh.AutoSize = True
        Me.chkDTRefresh.Location = New System.Drawing.Point(7, 54)
        Me.chkDTRefresh.Name = "chkDTRefresh"
        Me.chkDTRefresh.Size = New System.Drawing.Size(232, 17)
        Me.SuperTooltip1.SetSuperTooltip(Me.chkDTRefresh, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Enable this to have the BRILETEC explorer refresh every n seconds. ", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.chkDTRefresh.TabIndex = 2
        Me.chkDTRefresh.Text = "Automatically refresh desktop every (secs)"
        Me.chkDTRefresh.UseVisualStyleBackColor = True
        'Label3
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(5, 23)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Customer #"
        'txtCustomerNo
        Me.txtCustomerNo.ForeColor = System.Drawing.Color.Blue
        Me.txtCustomerNo.Location = New System.Drawing.Point(84, 20)
        Me.txtCustomerNo.Name = "txtCustomerNo"
        Me.txtCustomerNo.Size = New System.Drawing.Size(195, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtCustomerNo, New DevComponents.DotNetBar.SuperTooltipInfo("Customer Number", "", "This is the customer number that was provided to you when you registered your co" & _
                    "py of BRILETEC", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtCustomerNo.TabIndex = 1
        'GroupBox7
        Me.GroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox7.Controls.Add(Me.chkCompact)
        Me.GroupBox7.Controls.Add(Me.chkIgnoreSel)
        Me.GroupBox7.Location = New System.Drawing.Point(11, 349)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(478, 72)
        Me.GroupBox7.TabIndex = 6
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Misc"
        'chkCompact
        Me.chkCompact.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkCompact.Location = New System.Drawing.Point(8, 40)
        Me.chkCompact.Name = "chkCompact"
        Me.chkCompact.Size = New System.Drawing.Size(456, 24)
        Me.SuperTooltip1.SetSuperTooltip(Me.chkCompact, New DevComponents.DotNetBar.SuperTooltipInfo("", "", "Stops BRILETEC from prompting you to compact the system data file when it grows over " & _
                    "50MB", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.chkCompact.TabIndex = 1
        Me.chkCompact.Text = "Do not prompt me to compact the system when it grows over 50MB"
        'chkIgnoreSel
        Me.chkIgnoreSel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkIgnoreSel.Location = New System.Drawing.Point(8, 16)
        Me.chkIgnoreSel.Name = "chkIgnoreSel"
        Me.chkIgnoreSel.Size = New System.Drawing.Size(464, 24)
        Me.SuperTooltip1.SetSuperTooltip(Me.chkIgnoreSel, New DevComponents.DotNetBar.SuperTooltipInfo("", "", "Stops BRILETEC from updating the record selection formula when a schedule has been r" & _
                    "efreshed", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.chkIgnoreSel.TabIndex = 0
        Me.chkIgnoreSel.Text = "Do not update record selection formula when refreshing schedule (NOT recommended)"
        'GroupBox5
        Me.GroupBox5.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox5.Controls.Add(Me.chkMaintainColAlign)
        Me.GroupBox5.Controls.Add(Me.chkUseFormat)
        Me.GroupBox5.Controls.Add(Me.chkKeepImages)
        Me.GroupBox5.Location = New System.Drawing.Point(11, 246)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(477, 96)
        Me.GroupBox5.TabIndex = 5
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Excel Output (Applies to Excel Data Only Output Options)"
        'chkMaintainColAlign
        Me.chkMaintainColAlign.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkMaintainColAlign.Location = New System.Drawing.Point(8, 24)
        Me.chkMaintainColAlign.Name = "chkMaintainColAlign"
        Me.chkMaintainColAlign.Size = New System.Drawing.Size(160, 16)
        Me.SuperTooltip1.SetSuperTooltip(Me.chkMaintainColAlign, New DevComponents.DotNetBar.SuperTooltipInfo("Excel Output - Maintain Column Alignment", "", "This option encures that exported Excel (Data Only) reports have the columns ali" & _
                    "gned regardless of content", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.chkMaintainColAlign.TabIndex = 0
        Me.chkMaintainColAlign.Text = "Maintain Column Alignment"
        'chkUseFormat
        Me.chkUseFormat.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkUseFormat.Location = New System.Drawing.Point(8, 72)
        Me.chkUseFormat.Name = "chkUseFormat"
        Me.chkUseFormat.Size = New System.Drawing.Size(200, 16)
        Me.SuperTooltip1.SetSuperTooltip(Me.chkUseFormat, New DevComponents.DotNetBar.SuperTooltipInfo("Excel Output - Maintain Format", "", "Maintain formating such as font, colors in Excel (Data Only) reports", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.chkUseFormat.TabIndex = 2
        Me.chkUseFormat.Text = "Maintain Format"
        'chkKeepImages
        Me.chkKeepImages.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkKeepImages.Location = New System.Drawing.Point(8, 48)
        Me.chkKeepImages.Name = "chkKeepImages"
        Me.chkKeepImages.Size = New System.Drawing.Size(200, 16)
        Me.SuperTooltip1.SetSuperTooltip(Me.chkKeepImages, New DevComponents.DotNetBar.SuperTooltipInfo("Excel Output - Include Images", "", "Excel (Data only) reports will include images from the report.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.chkKeepImages.TabIndex = 1
        Me.chkKeepImages.Text = "Include Images"
        'GroupBox1
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.cmdAlertWho)
        Me.GroupBox1.Controls.Add(Me.txtErrorAlertWho)
        Me.GroupBox1.Controls.Add(Me.optErrorLog)
        Me.GroupBox1.Controls.Add(Me.optErrorMail)
        Me.GroupBox1.Controls.Add(Me.optErrorSMS)
        Me.GroupBox1.Controls.Add(Me.cmdAlertSMS)
        Me.GroupBox1.Controls.Add(Me.txtAlertSMS)
        Me.GroupBox1.Location = New System.Drawing.Point(11, 147)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(477, 92)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Error Handling"
        'cmdAlertWho
        Me.cmdAlertWho.Enabled = False
        Me.cmdAlertWho.Image = CType(resources.GetObject("cmdAlertWho.Image"), System.Drawing.Image)
        Me.cmdAlertWho.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAlertWho.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAlertWho.Location = New System.Drawing.Point(168, 40)
        Me.cmdAlertWho.Name = "cmdAlertWho"
        Me.cmdAlertWho.Size = New System.Drawing.Size(48, 23)
        Me.cmdAlertWho.TabIndex = 2
        Me.cmdAlertWho.Text = "To..."
        Me.cmdAlertWho.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'txtErrorAlertWho
        Me.txtErrorAlertWho.Enabled = False
        Me.txtErrorAlertWho.ForeColor = System.Drawing.Color.Blue
        Me.txtErrorAlertWho.Location = New System.Drawing.Point(224, 40)
        Me.txtErrorAlertWho.Name = "txtErrorAlertWho"
        Me.txtErrorAlertWho.Size = New System.Drawing.Size(232, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtErrorAlertWho, New DevComponents.DotNetBar.SuperTooltipInfo("Error Handling - Email Recipient", "", "The email address specified in this field will be notified when BRILETEC encounters a" & _
                    "n error.", My.Resources.Resources.lightbulb_on, CType(resources.GetObject("txtErrorAlertWho.SuperTooltip"), System.Drawing.Image), DevComponents.DotNetBar.eTooltipColor.Yellow, True, False, New System.Drawing.Size(0, 0)))
        Me.txtErrorAlertWho.TabIndex = 3
        'optErrorLog
        Me.optErrorLog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optErrorLog.Location = New System.Drawing.Point(8, 16)
        Me.optErrorLog.Name = "optErrorLog"
        Me.optErrorLog.Size = New System.Drawing.Size(160, 24)
        Me.SuperTooltip1.SetSuperTooltip(Me.optErrorLog, New DevComponents.DotNetBar.SuperTooltipInfo("Error Handling - Error Log", "", "Any BRILETEC errors will be written to an error log file (crderror.log). This is very" & _
                    " useful for troubleshooting.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.optErrorLog.TabIndex = 0
        Me.optErrorLog.Text = "Write to error log file"
        'optErrorMail
        Me.optErrorMail.AutoSize = True
        Me.optErrorMail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optErrorMail.Location = New System.Drawing.Point(8, 39)
        Me.optErrorMail.Name = "optErrorMail"
        Me.optErrorMail.Size = New System.Drawing.Size(92, 17)
        Me.SuperTooltip1.SetSuperTooltip(Me.optErrorMail, New DevComponents.DotNetBar.SuperTooltipInfo("Error Handling - Send Email", "", "BRILETEC will send an email out to the specified email address when it encounters an" & _
                    " error.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.optErrorMail.TabIndex = 1
        Me.optErrorMail.Text = "Send an email"
        'optErrorSMS
        Me.optErrorSMS.AutoSize = True
        Me.optErrorSMS.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optErrorSMS.Location = New System.Drawing.Point(8, 63)
        Me.optErrorSMS.Name = "optErrorSMS"
        Me.optErrorSMS.Size = New System.Drawing.Size(133, 17)
        Me.SuperTooltip1.SetSuperTooltip(Me.optErrorSMS, New DevComponents.DotNetBar.SuperTooltipInfo("Error Handling - Send SMS", "", "BRILETEC will send out an SMS text message when it encounters an error.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.optErrorSMS.TabIndex = 4
        Me.optErrorSMS.Text = "Send an SMS Message"
        'cmdAlertSMS
        Me.cmdAlertSMS.Enabled = False
        Me.cmdAlertSMS.Image = CType(resources.GetObject("cmdAlertSMS.Image"), System.Drawing.Image)
        Me.cmdAlertSMS.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAlertSMS.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAlertSMS.Location = New System.Drawing.Point(168, 64)
        Me.cmdAlertSMS.Name = "cmdAlertSMS"
        Me.cmdAlertSMS.Size = New System.Drawing.Size(48, 23)
        Me.cmdAlertSMS.TabIndex = 5
        Me.cmdAlertSMS.Text = "To..."
        Me.cmdAlertSMS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'txtAlertSMS
        Me.txtAlertSMS.Enabled = False
        Me.txtAlertSMS.ForeColor = System.Drawing.Color.Blue
        Me.txtAlertSMS.Location = New System.Drawing.Point(224, 65)
        Me.txtAlertSMS.Name = "txtAlertSMS"
        Me.txtAlertSMS.Size = New System.Drawing.Size(232, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtAlertSMS, New DevComponents.DotNetBar.SuperTooltipInfo("Error Handling - SMS Recipient", "", "The cell phone number specified in this field will be notified when BRILETEC encounte" & _
                    "rs an error.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtAlertSMS.TabIndex = 6
        'tbGeneral
        Me.tbGeneral.AttachedControl = Me.TabControlPanel1
        Me.tbGeneral.Image = CType(resources.GetObject("tbGeneral.Image"), System.Drawing.Image)
        Me.tbGeneral.Name = "tbGeneral"
        Me.tbGeneral.Text = "General"
        'TabControlPanel2
        Me.TabControlPanel2.Controls.Add(Me.tabMessaging)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(141, 0)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(535, 430)
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Bottom) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.TabIndex = 2
        Me.TabControlPanel2.TabItem = Me.tbMessaging
        'tabMessaging
        Me.tabMessaging.Controls.Add(Me.TabPage4)
        Me.tabMessaging.Controls.Add(Me.TabPage5)
        Me.tabMessaging.ItemSize = New System.Drawing.Size(42, 18)
        Me.tabMessaging.Location = New System.Drawing.Point(8, 8)
        Me.tabMessaging.Name = "tabMessaging"
        Me.tabMessaging.SelectedIndex = 0
        Me.tabMessaging.Size = New System.Drawing.Size(480, 392)
        Me.tabMessaging.TabIndex = 8
        'TabPage4
        Me.TabPage4.Controls.Add(Me.grpGroupwise)
        Me.TabPage4.Controls.Add(Me.grpBRILETECMail)
        Me.TabPage4.Controls.Add(Me.grpMAPI)
        Me.TabPage4.Controls.Add(Me.grpSMTP)
        Me.TabPage4.Controls.Add(Me.GroupBox11)
        Me.TabPage4.Controls.Add(Me.cmbMailType)
        Me.TabPage4.Controls.Add(Me.Label5)
        Me.TabPage4.Controls.Add(Me.chkEmailRetry)
        Me.TabPage4.Controls.Add(Me.cmdMailTest)
        Me.TabPage4.Controls.Add(Me.cmdClearSettings)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(472, 366)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "Email"
        'grpGroupwise
        Me.grpGroupwise.Controls.Add(Me.TableLayoutPanel1)
        Me.grpGroupwise.Location = New System.Drawing.Point(8, 40)
        Me.grpGroupwise.Name = "grpGroupwise"
        Me.grpGroupwise.Size = New System.Drawing.Size(424, 216)
        Me.grpGroupwise.TabIndex = 11
        Me.grpGroupwise.TabStop = False
        Me.grpGroupwise.Text = "Groupwise"
        Me.grpGroupwise.Visible = False
        'TableLayoutPanel1
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.Label28, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.txtgwUser, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label29, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label41, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label45, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label46, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.txtgwPassword, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtgwProxy, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtgwPOIP, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtgwPOPort, 1, 4)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(22, 30)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 5
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(344, 135)
        Me.TableLayoutPanel1.TabIndex = 2
        'Label28
        Me.Label28.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(3, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(43, 27)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "User ID"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'txtgwUser
        Me.txtgwUser.Location = New System.Drawing.Point(90, 3)
        Me.txtgwUser.Name = "txtgwUser"
        Me.txtgwUser.Size = New System.Drawing.Size(219, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtgwUser, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Your Groupwise User name", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtgwUser.TabIndex = 1
        'Label29
        Me.Label29.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(3, 27)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(53, 27)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "Password"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label41
        Me.Label41.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(3, 54)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(49, 27)
        Me.Label41.TabIndex = 0
        Me.Label41.Text = "Proxy ID"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label45
        Me.Label45.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(3, 81)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(81, 27)
        Me.Label45.TabIndex = 0
        Me.Label45.Text = "Server Address"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label46
        Me.Label46.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(3, 108)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(62, 27)
        Me.Label46.TabIndex = 0
        Me.Label46.Text = "Server Port"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'txtgwPassword
        Me.txtgwPassword.Location = New System.Drawing.Point(90, 30)
        Me.txtgwPassword.Name = "txtgwPassword"
        Me.txtgwPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtgwPassword.Size = New System.Drawing.Size(219, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtgwPassword, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Your Groupwise password", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtgwPassword.TabIndex = 1
        'txtgwProxy
        Me.txtgwProxy.Location = New System.Drawing.Point(90, 57)
        Me.txtgwProxy.Name = "txtgwProxy"
        Me.txtgwProxy.Size = New System.Drawing.Size(219, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtgwProxy, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "The Groupwise Proxy ID", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtgwProxy.TabIndex = 1
        'txtgwPOIP
        Me.txtgwPOIP.Location = New System.Drawing.Point(90, 84)
        Me.txtgwPOIP.Name = "txtgwPOIP"
        Me.txtgwPOIP.Size = New System.Drawing.Size(219, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtgwPOIP, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "The Groupwise server address", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtgwPOIP.TabIndex = 1
        'txtgwPOPort
        Me.txtgwPOPort.Location = New System.Drawing.Point(90, 111)
        Me.txtgwPOPort.Name = "txtgwPOPort"
        Me.txtgwPOPort.Size = New System.Drawing.Size(219, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtgwPOPort, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "The Groupwise server port", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtgwPOPort.TabIndex = 1
        'grpBRILETECMail
        Me.grpBRILETECMail.Controls.Add(Me.cmdActivate)
        Me.grpBRILETECMail.Controls.Add(Me.Label23)
        Me.grpBRILETECMail.Controls.Add(Me.txtBRILETECAddress)
        Me.grpBRILETECMail.Controls.Add(Me.txtBRILETECSender)
        Me.grpBRILETECMail.Controls.Add(Me.Label24)
        Me.grpBRILETECMail.Location = New System.Drawing.Point(8, 40)
        Me.grpBRILETECMail.Name = "grpBRILETECMail"
        Me.grpBRILETECMail.Size = New System.Drawing.Size(424, 216)
        Me.grpBRILETECMail.TabIndex = 4
        Me.grpBRILETECMail.TabStop = False
        Me.grpBRILETECMail.Text = "BRILETEC Mail"
        Me.grpBRILETECMail.Visible = False
        'cmdActivate
        Me.cmdActivate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdActivate.Location = New System.Drawing.Point(264, 88)
        Me.cmdActivate.Name = "cmdActivate"
        Me.cmdActivate.Size = New System.Drawing.Size(104, 23)
        Me.SuperTooltip1.SetSuperTooltip(Me.cmdActivate, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Click to activate your free BRILETEC mail account", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.cmdActivate.TabIndex = 3
        Me.cmdActivate.Text = "Activate Account"
        'Label23
        Me.Label23.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label23.Location = New System.Drawing.Point(8, 24)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(100, 16)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "Sender Name"
        'txtBRILETECAddress
        Me.txtBRILETECAddress.Location = New System.Drawing.Point(136, 54)
        Me.txtBRILETECAddress.Name = "txtBRILETECAddress"
        Me.txtBRILETECAddress.Size = New System.Drawing.Size(232, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtBRILETECAddress, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Email sender's email address", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtBRILETECAddress.TabIndex = 1
        'txtBRILETECSender
        Me.txtBRILETECSender.Location = New System.Drawing.Point(136, 24)
        Me.txtBRILETECSender.Name = "txtBRILETECSender"
        Me.txtBRILETECSender.Size = New System.Drawing.Size(232, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtBRILETECSender, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Email sender's name.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtBRILETECSender.TabIndex = 0
        'Label24
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(8, 56)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(100, 16)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "Sender Address"
        'grpMAPI
        Me.grpMAPI.Controls.Add(Me.txtMAPIPassword)
        Me.grpMAPI.Controls.Add(Me.cmbMAPIProfile)
        Me.grpMAPI.Controls.Add(Me.Label6)
        Me.grpMAPI.Controls.Add(Me.Label7)
        Me.grpMAPI.Location = New System.Drawing.Point(8, 40)
        Me.grpMAPI.Name = "grpMAPI"
        Me.grpMAPI.Size = New System.Drawing.Size(424, 184)
        Me.grpMAPI.TabIndex = 2
        Me.grpMAPI.TabStop = False
        Me.grpMAPI.Text = "MAPI Mail"
        'txtMAPIPassword
        Me.txtMAPIPassword.ForeColor = System.Drawing.Color.Blue
        Me.txtMAPIPassword.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtMAPIPassword.Location = New System.Drawing.Point(8, 88)
        Me.txtMAPIPassword.Name = "txtMAPIPassword"
        Me.txtMAPIPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtMAPIPassword.Size = New System.Drawing.Size(360, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtMAPIPassword, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Your MAPI password. Normally same as your Windows logon password.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtMAPIPassword.TabIndex = 1
        'cmbMAPIProfile
        Me.cmbMAPIProfile.ForeColor = System.Drawing.Color.Blue
        Me.cmbMAPIProfile.ItemHeight = 13
        Me.cmbMAPIProfile.Location = New System.Drawing.Point(8, 40)
        Me.cmbMAPIProfile.Name = "cmbMAPIProfile"
        Me.cmbMAPIProfile.Size = New System.Drawing.Size(360, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.cmbMAPIProfile, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "The MAPI profile/Exchange account to use to send emails", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.cmbMAPIProfile.TabIndex = 0
        'Label6
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(8, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "MAPI Profile"
        'Label7
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(8, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Password"
        'grpSMTP
        Me.grpSMTP.Controls.Add(Me.cmbSMTPTimeout)
        Me.grpSMTP.Controls.Add(Me.cmdSMTPMore)
        Me.grpSMTP.Controls.Add(Me.Label19)
        Me.grpSMTP.Controls.Add(Me.txtSMTPUserID)
        Me.grpSMTP.Controls.Add(Me.Label8)
        Me.grpSMTP.Controls.Add(Me.Label9)
        Me.grpSMTP.Controls.Add(Me.txtSMTPPassword)
        Me.grpSMTP.Controls.Add(Me.Label10)
        Me.grpSMTP.Controls.Add(Me.txtSMTPServer)
        Me.grpSMTP.Controls.Add(Me.Label11)
        Me.grpSMTP.Controls.Add(Me.txtSMTPSenderAddress)
        Me.grpSMTP.Controls.Add(Me.Label12)
        Me.grpSMTP.Controls.Add(Me.txtSMTPSenderName)
        Me.grpSMTP.Location = New System.Drawing.Point(8, 40)
        Me.grpSMTP.Name = "grpSMTP"
        Me.grpSMTP.Size = New System.Drawing.Size(424, 216)
        Me.grpSMTP.TabIndex = 2
        Me.grpSMTP.TabStop = False
        Me.grpSMTP.Text = "SMTP Mail"
        'cmbSMTPTimeout
        Me.cmbSMTPTimeout.Location = New System.Drawing.Point(136, 184)
        Me.cmbSMTPTimeout.Maximum = New Decimal(New Integer() {360, 0, 0, 0})
        Me.cmbSMTPTimeout.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cmbSMTPTimeout.Name = "cmbSMTPTimeout"
        Me.cmbSMTPTimeout.Size = New System.Drawing.Size(120, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.cmbSMTPTimeout, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Amount of time in seconds to wait for the SMTP server to respond before raising" & _
                    " a timeout.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.cmbSMTPTimeout.TabIndex = 7
        Me.cmbSMTPTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cmbSMTPTimeout.Value = New Decimal(New Integer() {1, 0, 0, 0})
        'cmdSMTPMore
        Me.cmdSMTPMore.Image = CType(resources.GetObject("cmdSMTPMore.Image"), System.Drawing.Image)
        Me.cmdSMTPMore.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSMTPMore.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSMTPMore.Location = New System.Drawing.Point(264, 184)
        Me.cmdSMTPMore.Name = "cmdSMTPMore"
        Me.cmdSMTPMore.Size = New System.Drawing.Size(104, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.cmdSMTPMore, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Add backup SMTP servers in case this one fails to respond", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.cmdSMTPMore.TabIndex = 6
        Me.cmdSMTPMore.Text = "Add more"
        Me.cmdSMTPMore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label19
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(8, 186)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(96, 16)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "SMTP Timeout"
        'txtSMTPUserID
        Me.txtSMTPUserID.ForeColor = System.Drawing.Color.Blue
        Me.txtSMTPUserID.Location = New System.Drawing.Point(136, 24)
        Me.txtSMTPUserID.Name = "txtSMTPUserID"
        Me.txtSMTPUserID.Size = New System.Drawing.Size(232, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtSMTPUserID, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "The user id used to log on to the SMTP server.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtSMTPUserID.TabIndex = 0
        'Label8
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(8, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(56, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "User ID"
        'Label9
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(8, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Password"
        'txtSMTPPassword
        Me.txtSMTPPassword.ForeColor = System.Drawing.Color.Blue
        Me.txtSMTPPassword.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtSMTPPassword.Location = New System.Drawing.Point(136, 56)
        Me.txtSMTPPassword.Name = "txtSMTPPassword"
        Me.txtSMTPPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtSMTPPassword.Size = New System.Drawing.Size(232, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtSMTPPassword, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "The password used to log on to the SMTP Server", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtSMTPPassword.TabIndex = 1
        'Label10
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(8, 88)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(112, 16)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Server Name"
        'txtSMTPServer
        Me.txtSMTPServer.ForeColor = System.Drawing.Color.Blue
        Me.txtSMTPServer.Location = New System.Drawing.Point(136, 88)
        Me.txtSMTPServer.Name = "txtSMTPServer"
        Me.txtSMTPServer.Size = New System.Drawing.Size(232, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtSMTPServer, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "The SMTP server name or IP address.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtSMTPServer.TabIndex = 2
        'Label11
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(8, 120)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 16)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Sender Address"
        'txtSMTPSenderAddress
        Me.txtSMTPSenderAddress.ForeColor = System.Drawing.Color.Blue
        Me.txtSMTPSenderAddress.Location = New System.Drawing.Point(136, 120)
        Me.txtSMTPSenderAddress.Name = "txtSMTPSenderAddress"
        Me.txtSMTPSenderAddress.Size = New System.Drawing.Size(232, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtSMTPSenderAddress, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Your BRILETEC system's email address. ", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtSMTPSenderAddress.TabIndex = 3
        'Label12
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(8, 152)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(96, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Sender Name"
        'txtSMTPSenderName
        Me.txtSMTPSenderName.ForeColor = System.Drawing.Color.Blue
        Me.txtSMTPSenderName.Location = New System.Drawing.Point(136, 152)
        Me.txtSMTPSenderName.Name = "txtSMTPSenderName"
        Me.txtSMTPSenderName.Size = New System.Drawing.Size(232, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtSMTPSenderName, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Email sender's name.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtSMTPSenderName.TabIndex = 4
        'GroupBox11
        Me.GroupBox11.Controls.Add(Me.cmbEncoding)
        Me.GroupBox11.Controls.Add(Me.Label39)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 296)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(416, 64)
        Me.GroupBox11.TabIndex = 5
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Text Character Encoding"
        'cmbEncoding
        Me.cmbEncoding.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEncoding.ItemHeight = 13
        Me.cmbEncoding.Items.AddRange(New Object() {"US-ASCII", "ISO-2022-JP"})
        Me.cmbEncoding.Location = New System.Drawing.Point(136, 32)
        Me.cmbEncoding.Name = "cmbEncoding"
        Me.cmbEncoding.Size = New System.Drawing.Size(224, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.cmbEncoding, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "The encoding that will be used for HTML in email messages. This option is useful" & _
                    " for reports containing non-Western characters.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.cmbEncoding.TabIndex = 0
        'Label39
        Me.Label39.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label39.Location = New System.Drawing.Point(8, 32)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(100, 16)
        Me.Label39.TabIndex = 2
        Me.Label39.Text = "Encoding Type"
        'cmbMailType
        Me.cmbMailType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbMailType.ForeColor = System.Drawing.Color.Blue
        Me.cmbMailType.ItemHeight = 13
        Me.cmbMailType.Items.AddRange(New Object() {"MAPI", "SMTP", "CRDMAIL", "GROUPWISE", "NONE"})
        Me.cmbMailType.Location = New System.Drawing.Point(144, 8)
        Me.cmbMailType.Name = "cmbMailType"
        Me.cmbMailType.Size = New System.Drawing.Size(232, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.cmbMailType, New DevComponents.DotNetBar.SuperTooltipInfo("", "", "The mail system for BRILETEC to use when sending email messages. Options are:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- MAPI" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- SMTP" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- BRILETECMail", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.cmbMailType.TabIndex = 0
        Me.cmbMailType.Tag = "unsorted"
        'Label5
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(8, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Mail Type"
        'chkEmailRetry
        Me.chkEmailRetry.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEmailRetry.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkEmailRetry.Location = New System.Drawing.Point(8, 264)
        Me.chkEmailRetry.Name = "chkEmailRetry"
        Me.chkEmailRetry.Size = New System.Drawing.Size(152, 24)
        Me.SuperTooltip1.SetSuperTooltip(Me.chkEmailRetry, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "BRILETEC will try and resend any emails that fail to get sent.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.chkEmailRetry.TabIndex = 1
        Me.chkEmailRetry.Text = "Try re-sending failed emails"
        'cmdMailTest
        Me.cmdMailTest.Image = CType(resources.GetObject("cmdMailTest.Image"), System.Drawing.Image)
        Me.cmdMailTest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMailTest.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdMailTest.Location = New System.Drawing.Point(328, 264)
        Me.cmdMailTest.Name = "cmdMailTest"
        Me.cmdMailTest.Size = New System.Drawing.Size(104, 23)
        Me.SuperTooltip1.SetSuperTooltip(Me.cmdMailTest, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Test the selected messaging settings", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.cmdMailTest.TabIndex = 3
        Me.cmdMailTest.Text = "Test Settings"
        Me.cmdMailTest.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'cmdClearSettings
        Me.cmdClearSettings.Image = CType(resources.GetObject("cmdClearSettings.Image"), System.Drawing.Image)
        Me.cmdClearSettings.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClearSettings.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdClearSettings.Location = New System.Drawing.Point(208, 264)
        Me.cmdClearSettings.Name = "cmdClearSettings"
        Me.cmdClearSettings.Size = New System.Drawing.Size(104, 23)
        Me.SuperTooltip1.SetSuperTooltip(Me.cmdClearSettings, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Remove the selected messaging settings", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.cmdClearSettings.TabIndex = 2
        Me.cmdClearSettings.Text = "Clear Settings"
        Me.cmdClearSettings.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'TabPage5
        Me.TabPage5.Controls.Add(Me.chkUnicode)
        Me.TabPage5.Controls.Add(Me.grpSMSC)
        Me.TabPage5.Controls.Add(Me.optUseGSM)
        Me.TabPage5.Controls.Add(Me.cmbSMSDevice)
        Me.TabPage5.Controls.Add(Me.Label33)
        Me.TabPage5.Controls.Add(Me.cmbSMSFormat)
        Me.TabPage5.Controls.Add(Me.Label34)
        Me.TabPage5.Controls.Add(Me.cmbSMSSpeed)
        Me.TabPage5.Controls.Add(Me.Label35)
        Me.TabPage5.Controls.Add(Me.optUseSMSC)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(472, 366)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "SMS Text"
        'chkUnicode
        Me.chkUnicode.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkUnicode.Location = New System.Drawing.Point(88, 280)
        Me.chkUnicode.Name = "chkUnicode"
        Me.chkUnicode.Size = New System.Drawing.Size(360, 32)
        Me.chkUnicode.TabIndex = 6
        Me.chkUnicode.Text = "Use Unicode (to support Arabic, Chinese and other wide style character sets"
        'grpSMSC
        Me.grpSMSC.Controls.Add(Me.txtSMSNumber)
        Me.grpSMSC.Controls.Add(Me.Label36)
        Me.grpSMSC.Controls.Add(Me.cmbSMSProtocol)
        Me.grpSMSC.Controls.Add(Me.Label37)
        Me.grpSMSC.Controls.Add(Me.Label38)
        Me.grpSMSC.Controls.Add(Me.txtSMSPassword)
        Me.grpSMSC.Controls.Add(Me.Label40)
        Me.grpSMSC.Controls.Add(Me.txtSMSSender)
        Me.grpSMSC.Location = New System.Drawing.Point(88, 128)
        Me.grpSMSC.Name = "grpSMSC"
        Me.grpSMSC.Size = New System.Drawing.Size(304, 144)
        Me.grpSMSC.TabIndex = 5
        Me.grpSMSC.TabStop = False
        Me.grpSMSC.Text = "SMSC Details"
        'txtSMSNumber
        Me.txtSMSNumber.Location = New System.Drawing.Point(120, 24)
        Me.txtSMSNumber.Name = "txtSMSNumber"
        Me.txtSMSNumber.Size = New System.Drawing.Size(160, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtSMSNumber, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "The SMS messaging centre number.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtSMSNumber.TabIndex = 4
        'Label36
        Me.Label36.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label36.Location = New System.Drawing.Point(8, 24)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(88, 16)
        Me.Label36.TabIndex = 0
        Me.Label36.Text = "SMSC Number "
        'cmbSMSProtocol
        Me.cmbSMSProtocol.ItemHeight = 13
        Me.cmbSMSProtocol.Items.AddRange(New Object() {"TAP", "UCP"})
        Me.cmbSMSProtocol.Location = New System.Drawing.Point(120, 56)
        Me.cmbSMSProtocol.Name = "cmbSMSProtocol"
        Me.cmbSMSProtocol.Size = New System.Drawing.Size(160, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.cmbSMSProtocol, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Your mobile carrier's protocol.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.cmbSMSProtocol.TabIndex = 1
        'Label37
        Me.Label37.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label37.Location = New System.Drawing.Point(8, 56)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(96, 16)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "Provider Protocol"
        'Label38
        Me.Label38.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label38.Location = New System.Drawing.Point(8, 80)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(104, 16)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "Password (optional)"
        'txtSMSPassword
        Me.txtSMSPassword.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtSMSPassword.Location = New System.Drawing.Point(120, 80)
        Me.txtSMSPassword.Name = "txtSMSPassword"
        Me.txtSMSPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtSMSPassword.Size = New System.Drawing.Size(160, 21)
        Me.txtSMSPassword.TabIndex = 4
        'Label40
        Me.Label40.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label40.Location = New System.Drawing.Point(8, 117)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(104, 16)
        Me.Label40.TabIndex = 0
        Me.Label40.Text = "Sender Number"
        'txtSMSSender
        Me.txtSMSSender.Location = New System.Drawing.Point(120, 112)
        Me.txtSMSSender.Name = "txtSMSSender"
        Me.txtSMSSender.Size = New System.Drawing.Size(160, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtSMSSender, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Your cell phone number.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtSMSSender.TabIndex = 4
        'optUseGSM
        Me.optUseGSM.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optUseGSM.Location = New System.Drawing.Point(88, 80)
        Me.optUseGSM.Name = "optUseGSM"
        Me.optUseGSM.Size = New System.Drawing.Size(312, 24)
        Me.optUseGSM.TabIndex = 2
        Me.optUseGSM.Text = "Send through GSM phone or SMS device"
        'cmbSMSDevice
        Me.cmbSMSDevice.ItemHeight = 13
        Me.cmbSMSDevice.Location = New System.Drawing.Point(88, 16)
        Me.cmbSMSDevice.Name = "cmbSMSDevice"
        Me.cmbSMSDevice.Size = New System.Drawing.Size(256, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.cmbSMSDevice, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "The device that will be used to send the SMS message. Can be a modem in your com" & _
                    "puter or a cell phone attached to the computer.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.cmbSMSDevice.TabIndex = 1
        'Label33
        Me.Label33.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label33.Location = New System.Drawing.Point(8, 16)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(48, 16)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "Device"
        'cmbSMSFormat
        Me.cmbSMSFormat.ItemHeight = 13
        Me.cmbSMSFormat.Items.AddRange(New Object() {"Default", "8,n,1", "7,e,1"})
        Me.cmbSMSFormat.Location = New System.Drawing.Point(88, 48)
        Me.cmbSMSFormat.Name = "cmbSMSFormat"
        Me.cmbSMSFormat.Size = New System.Drawing.Size(96, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.cmbSMSFormat, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "The data format to send the message in. Different mobile carriers use different " & _
                    "formats. You can find out the right format from your provider.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.cmbSMSFormat.TabIndex = 1
        'Label34
        Me.Label34.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label34.Location = New System.Drawing.Point(8, 50)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(72, 16)
        Me.Label34.TabIndex = 0
        Me.Label34.Text = "Data Format"
        'cmbSMSSpeed
        Me.cmbSMSSpeed.ItemHeight = 13
        Me.cmbSMSSpeed.Items.AddRange(New Object() {"Default", "1200", "2400", "9600", "19200", "38400", "57600", "115200"})
        Me.cmbSMSSpeed.Location = New System.Drawing.Point(240, 48)
        Me.cmbSMSSpeed.Name = "cmbSMSSpeed"
        Me.cmbSMSSpeed.Size = New System.Drawing.Size(104, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.cmbSMSSpeed, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "The speed used to send the message. Different carriers use different speeds.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.cmbSMSSpeed.TabIndex = 1
        'Label35
        Me.Label35.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label35.Location = New System.Drawing.Point(191, 50)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(40, 16)
        Me.Label35.TabIndex = 0
        Me.Label35.Text = "Speed"
        'optUseSMSC
        Me.optUseSMSC.Checked = True
        Me.optUseSMSC.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optUseSMSC.Location = New System.Drawing.Point(88, 104)
        Me.optUseSMSC.Name = "optUseSMSC"
        Me.optUseSMSC.Size = New System.Drawing.Size(312, 24)
        Me.optUseSMSC.TabIndex = 2
        Me.optUseSMSC.TabStop = True
        Me.optUseSMSC.Text = "Send through service provider"
        'tbMessaging
        Me.tbMessaging.AttachedControl = Me.TabControlPanel2
        Me.tbMessaging.Image = CType(resources.GetObject("tbMessaging.Image"), System.Drawing.Image)
        Me.tbMessaging.Name = "tbMessaging"
        Me.tbMessaging.Text = "Messaging"
        'TabControlPanel3
        Me.TabControlPanel3.Controls.Add(Me.GroupBox14)
        Me.TabControlPanel3.Controls.Add(Me.GroupBox2)
        Me.TabControlPanel3.Controls.Add(Me.cmdServiceApply)
        Me.TabControlPanel3.Controls.Add(Me.grpServices)
        Me.TabControlPanel3.Controls.Add(Me.cmdServiceStart)
        Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel3.Location = New System.Drawing.Point(141, 0)
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel3.Size = New System.Drawing.Size(535, 430)
        Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Bottom) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel3.TabIndex = 3
        Me.TabControlPanel3.TabItem = Me.tbScheduling
        'GroupBox14
        Me.GroupBox14.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox14.Controls.Add(Me.chkUniversal)
        Me.GroupBox14.Controls.Add(Me.chkCheckService)
        Me.GroupBox14.Location = New System.Drawing.Point(6, 356)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(415, 70)
        Me.GroupBox14.TabIndex = 11
        Me.GroupBox14.TabStop = False
        'chkUniversal
        Me.chkUniversal.AutoSize = True
        Me.chkUniversal.BackColor = System.Drawing.Color.Transparent
        Me.chkUniversal.Location = New System.Drawing.Point(13, 42)
        Me.chkUniversal.Name = "chkUniversal"
        Me.chkUniversal.Size = New System.Drawing.Size(197, 17)
        Me.SuperTooltip1.SetSuperTooltip(Me.chkUniversal, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Using Universal time prevents schedules from repeating should a user from a diff" & _
                    "erent tme-zone log in remotely into the pc.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.chkUniversal.TabIndex = 4
        Me.chkUniversal.Text = "Scheduler should use Universal time"
        Me.chkUniversal.UseVisualStyleBackColor = False
        Me.chkUniversal.Visible = False
        'chkCheckService
        Me.chkCheckService.BackColor = System.Drawing.Color.Transparent
        Me.chkCheckService.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkCheckService.Location = New System.Drawing.Point(13, 15)
        Me.chkCheckService.Name = "chkCheckService"
        Me.chkCheckService.Size = New System.Drawing.Size(421, 24)
        Me.chkCheckService.TabIndex = 3
        Me.chkCheckService.Text = "Do not check and restart the scheduler on editor start-up (not recommended)"
        Me.chkCheckService.UseVisualStyleBackColor = False
        'GroupBox2
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.txtThreadCount)
        Me.GroupBox2.Controls.Add(Me.Label21)
        Me.GroupBox2.Controls.Add(Me.chkThreading)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 273)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(413, 82)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Multi-Threading"
        'txtThreadCount
        Me.txtThreadCount.Location = New System.Drawing.Point(193, 52)
        Me.txtThreadCount.Maximum = New Decimal(New Integer() {4, 0, 0, 0})
        Me.txtThreadCount.Minimum = New Decimal(New Integer() {2, 0, 0, 0})
        Me.txtThreadCount.Name = "txtThreadCount"
        Me.txtThreadCount.Size = New System.Drawing.Size(44, 21)
        Me.txtThreadCount.TabIndex = 2
        Me.txtThreadCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtThreadCount.Value = New Decimal(New Integer() {4, 0, 0, 0})
        'Label21
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(5, 56)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(143, 13)
        Me.Label21.TabIndex = 1
        Me.Label21.Text = "Maximum number of threads"
        'chkThreading
        Me.chkThreading.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkThreading.Location = New System.Drawing.Point(9, 23)
        Me.chkThreading.Name = "chkThreading"
        Me.chkThreading.Size = New System.Drawing.Size(216, 24)
        Me.SuperTooltip1.SetSuperTooltip(Me.chkThreading, New DevComponents.DotNetBar.SuperTooltipInfo("Multi-Threading", "", "Multi-threading allows the BRILETEC scheduler to execute up to 4 reports at once. ", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow, True, False, New System.Drawing.Size(0, 0)))
        Me.chkThreading.TabIndex = 0
        Me.chkThreading.Text = "Enable Multi-Threading technology"
        'cmdServiceApply
        Me.cmdServiceApply.Enabled = False
        Me.cmdServiceApply.Image = CType(resources.GetObject("cmdServiceApply.Image"), System.Drawing.Image)
        Me.cmdServiceApply.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdServiceApply.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdServiceApply.Location = New System.Drawing.Point(427, 10)
        Me.cmdServiceApply.Name = "cmdServiceApply"
        Me.cmdServiceApply.Size = New System.Drawing.Size(96, 23)
        Me.cmdServiceApply.TabIndex = 1
        Me.cmdServiceApply.Text = "Apply Setting"
        Me.cmdServiceApply.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'grpServices
        Me.grpServices.BackColor = System.Drawing.Color.Transparent
        Me.grpServices.Controls.Add(Me.TableLayoutPanel2)
        Me.grpServices.Controls.Add(Me.grpNTService)
        Me.grpServices.Controls.Add(Me.optNoScheduling)
        Me.grpServices.Controls.Add(Me.optBackgroundApp)
        Me.grpServices.Controls.Add(Me.optNTService)
        Me.grpServices.Location = New System.Drawing.Point(8, 4)
        Me.grpServices.Name = "grpServices"
        Me.grpServices.Size = New System.Drawing.Size(413, 260)
        Me.grpServices.TabIndex = 0
        Me.grpServices.TabStop = False
        'TableLayoutPanel2
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.ColumnCount = 4
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.cmbPriority, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label25, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.cmbPollInt, 1, 0)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(8, 99)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(399, 29)
        Me.TableLayoutPanel2.TabIndex = 12
        'cmbPriority
        Me.cmbPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPriority.FormattingEnabled = True
        Me.cmbPriority.Items.AddRange(New Object() {"Real Time", "High", "Above Normal", "Normal", "Below Normal", "Low"})
        Me.cmbPriority.Location = New System.Drawing.Point(250, 3)
        Me.cmbPriority.Name = "cmbPriority"
        Me.cmbPriority.Size = New System.Drawing.Size(109, 21)
        Me.cmbPriority.TabIndex = 5
        Me.cmbPriority.Tag = "unsorted"
        'Label2
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(110, 29)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Polling Interval (sec)"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'Label25
        Me.Label25.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label25.Location = New System.Drawing.Point(180, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(64, 29)
        Me.Label25.TabIndex = 4
        Me.Label25.Text = "CPU Priority"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        'cmbPollInt
        Me.cmbPollInt.Location = New System.Drawing.Point(119, 3)
        Me.cmbPollInt.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.cmbPollInt.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.cmbPollInt.Name = "cmbPollInt"
        Me.cmbPollInt.Size = New System.Drawing.Size(55, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.cmbPollInt, New DevComponents.DotNetBar.SuperTooltipInfo("Polling Interval", "", "The polling interval is the frequency at which the scheduler will chech for sched" & _
                    "ules to execute", Nothing, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow, True, False, New System.Drawing.Size(0, 0)))
        Me.cmbPollInt.TabIndex = 0
        Me.cmbPollInt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cmbPollInt.Value = New Decimal(New Integer() {1, 0, 0, 0})
        'grpNTService
        Me.grpNTService.Controls.Add(Me.txtWinDomain)
        Me.grpNTService.Controls.Add(Me.Label13)
        Me.grpNTService.Controls.Add(Me.Label14)
        Me.grpNTService.Controls.Add(Me.txtWinUser)
        Me.grpNTService.Controls.Add(Me.txtWinPassword)
        Me.grpNTService.Controls.Add(Me.Label15)
        Me.grpNTService.Location = New System.Drawing.Point(8, 139)
        Me.grpNTService.Name = "grpNTService"
        Me.grpNTService.Size = New System.Drawing.Size(399, 114)
        Me.grpNTService.TabIndex = 3
        Me.grpNTService.TabStop = False
        Me.grpNTService.Text = "NT Service Logon Credentials"
        Me.grpNTService.Visible = False
        'txtWinDomain
        Me.txtWinDomain.ForeColor = System.Drawing.Color.Blue
        Me.txtWinDomain.Location = New System.Drawing.Point(132, 22)
        Me.txtWinDomain.Name = "txtWinDomain"
        Me.txtWinDomain.Size = New System.Drawing.Size(228, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtWinDomain, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "The name of your Windows domain.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtWinDomain.TabIndex = 0
        'Label13
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(8, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 16)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Windows Domain"
        'Label14
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(8, 55)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(116, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Windows User Name"
        'txtWinUser
        Me.txtWinUser.ForeColor = System.Drawing.Color.Blue
        Me.txtWinUser.Location = New System.Drawing.Point(132, 53)
        Me.txtWinUser.Name = "txtWinUser"
        Me.txtWinUser.Size = New System.Drawing.Size(228, 21)
        Me.txtWinUser.TabIndex = 1
        'txtWinPassword
        Me.txtWinPassword.ForeColor = System.Drawing.Color.Blue
        Me.txtWinPassword.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtWinPassword.Location = New System.Drawing.Point(132, 84)
        Me.txtWinPassword.Name = "txtWinPassword"
        Me.txtWinPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtWinPassword.Size = New System.Drawing.Size(228, 21)
        Me.txtWinPassword.TabIndex = 2
        'Label15
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(8, 86)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(120, 16)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Windows Password"
        'optNoScheduling
        Me.optNoScheduling.Checked = True
        Me.optNoScheduling.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optNoScheduling.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optNoScheduling.Location = New System.Drawing.Point(8, 16)
        Me.optNoScheduling.Name = "optNoScheduling"
        Me.optNoScheduling.Size = New System.Drawing.Size(352, 24)
        Me.SuperTooltip1.SetSuperTooltip(Me.optNoScheduling, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Select this option to have no schedules run automatically", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.optNoScheduling.TabIndex = 0
        Me.optNoScheduling.TabStop = True
        Me.optNoScheduling.Text = "No Scheduling required"
        'optBackgroundApp
        Me.optBackgroundApp.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optBackgroundApp.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.optBackgroundApp.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optBackgroundApp.Location = New System.Drawing.Point(8, 41)
        Me.optBackgroundApp.Name = "optBackgroundApp"
        Me.optBackgroundApp.Size = New System.Drawing.Size(352, 24)
        Me.SuperTooltip1.SetSuperTooltip(Me.optBackgroundApp, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Select this option to use a scheduler that is a Windows application running in " & _
                    "the background. If you log off, the scheduler will stop running.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.optBackgroundApp.TabIndex = 1
        Me.optBackgroundApp.Text = "Use background scheduling application (recommended)"
        'optNTService
        Me.optNTService.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optNTService.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optNTService.Location = New System.Drawing.Point(8, 66)
        Me.optNTService.Name = "optNTService"
        Me.optNTService.Size = New System.Drawing.Size(352, 24)
        Me.SuperTooltip1.SetSuperTooltip(Me.optNTService, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "Select this option to use a scheduler that is a Windows service. The servive wi" & _
                    "ll continue to run as long as the PC is on (regardless of whether or not a user" & _
                    " is logged in).", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.optNTService.TabIndex = 2
        Me.optNTService.Text = "Use NT Service (advanced users on Windows NT, 2000 or later)"
        'cmdServiceStart
        Me.cmdServiceStart.Enabled = False
        Me.cmdServiceStart.Image = CType(resources.GetObject("cmdServiceStart.Image"), System.Drawing.Image)
        Me.cmdServiceStart.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdServiceStart.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdServiceStart.Location = New System.Drawing.Point(427, 39)
        Me.cmdServiceStart.Name = "cmdServiceStart"
        Me.cmdServiceStart.Size = New System.Drawing.Size(96, 23)
        Me.cmdServiceStart.TabIndex = 2
        Me.cmdServiceStart.Text = "Start Service"
        Me.cmdServiceStart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'tbScheduling
        Me.tbScheduling.AttachedControl = Me.TabControlPanel3
        Me.tbScheduling.Image = CType(resources.GetObject("tbScheduling.Image"), System.Drawing.Image)
        Me.tbScheduling.Name = "tbScheduling"
        Me.tbScheduling.Text = "Scheduler"
        'TabControlPanel9
        Me.TabControlPanel9.Controls.Add(Me.cmdReportCache)
        Me.TabControlPanel9.Controls.Add(Me.txtReportCache)
        Me.TabControlPanel9.Controls.Add(Me.txtTempFolder)
        Me.TabControlPanel9.Controls.Add(Me.cmdTempFolder)
        Me.TabControlPanel9.Controls.Add(Me.Label42)
        Me.TabControlPanel9.Controls.Add(Me.txtCachedData)
        Me.TabControlPanel9.Controls.Add(Me.cmdSnapshots)
        Me.TabControlPanel9.Controls.Add(Me.cmdCachedData)
        Me.TabControlPanel9.Controls.Add(Me.txtSnapShots)
        Me.TabControlPanel9.Controls.Add(Me.Label17)
        Me.TabControlPanel9.Controls.Add(Me.Label16)
        Me.TabControlPanel9.Controls.Add(Me.Label43)
        Me.TabControlPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel9.Location = New System.Drawing.Point(141, 0)
        Me.TabControlPanel9.Name = "TabControlPanel9"
        Me.TabControlPanel9.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel9.Size = New System.Drawing.Size(535, 430)
        Me.TabControlPanel9.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel9.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel9.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel9.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel9.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Bottom) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel9.TabIndex = 9
        Me.TabControlPanel9.TabItem = Me.tbPaths
        'cmdReportCache
        Me.cmdReportCache.Image = CType(resources.GetObject("cmdReportCache.Image"), System.Drawing.Image)
        Me.cmdReportCache.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdReportCache.Location = New System.Drawing.Point(437, 166)
        Me.cmdReportCache.Name = "cmdReportCache"
        Me.cmdReportCache.Size = New System.Drawing.Size(52, 21)
        Me.cmdReportCache.TabIndex = 7
        Me.cmdReportCache.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtReportCache
        Me.txtReportCache.Location = New System.Drawing.Point(4, 166)
        Me.txtReportCache.Name = "txtReportCache"
        Me.txtReportCache.Size = New System.Drawing.Size(424, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtReportCache, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "The folder to store schedule's cached reports", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtReportCache.TabIndex = 6
        'txtTempFolder
        Me.txtTempFolder.Location = New System.Drawing.Point(5, 121)
        Me.txtTempFolder.Name = "txtTempFolder"
        Me.txtTempFolder.Size = New System.Drawing.Size(424, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtTempFolder, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "The folder where all schedules will output their reports to", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtTempFolder.TabIndex = 4
        'cmdTempFolder
        Me.cmdTempFolder.Image = CType(resources.GetObject("cmdTempFolder.Image"), System.Drawing.Image)
        Me.cmdTempFolder.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdTempFolder.Location = New System.Drawing.Point(437, 122)
        Me.cmdTempFolder.Name = "cmdTempFolder"
        Me.cmdTempFolder.Size = New System.Drawing.Size(52, 21)
        Me.cmdTempFolder.TabIndex = 5
        Me.cmdTempFolder.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'Label42
        Me.Label42.BackColor = System.Drawing.Color.Transparent
        Me.Label42.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label42.Location = New System.Drawing.Point(5, 12)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(216, 16)
        Me.Label42.TabIndex = 0
        Me.Label42.Text = "Cached Data Folder"
        'txtCachedData
        Me.txtCachedData.Location = New System.Drawing.Point(5, 28)
        Me.txtCachedData.Name = "txtCachedData"
        Me.txtCachedData.Size = New System.Drawing.Size(424, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtCachedData, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "The folder used to store cached data for event-based schedules", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtCachedData.TabIndex = 0
        'cmdSnapshots
        Me.cmdSnapshots.Image = CType(resources.GetObject("cmdSnapshots.Image"), System.Drawing.Image)
        Me.cmdSnapshots.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSnapshots.Location = New System.Drawing.Point(437, 76)
        Me.cmdSnapshots.Name = "cmdSnapshots"
        Me.cmdSnapshots.Size = New System.Drawing.Size(52, 21)
        Me.cmdSnapshots.TabIndex = 3
        Me.cmdSnapshots.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'cmdCachedData
        Me.cmdCachedData.Image = CType(resources.GetObject("cmdCachedData.Image"), System.Drawing.Image)
        Me.cmdCachedData.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCachedData.Location = New System.Drawing.Point(437, 28)
        Me.cmdCachedData.Name = "cmdCachedData"
        Me.cmdCachedData.Size = New System.Drawing.Size(52, 21)
        Me.cmdCachedData.TabIndex = 1
        Me.cmdCachedData.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtSnapShots
        Me.txtSnapShots.Location = New System.Drawing.Point(5, 76)
        Me.txtSnapShots.Name = "txtSnapShots"
        Me.txtSnapShots.Size = New System.Drawing.Size(424, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtSnapShots, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "The folder used to store schedule snapshots", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtSnapShots.TabIndex = 2
        'Label17
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label17.Location = New System.Drawing.Point(3, 151)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(216, 16)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Cached Reports folder"
        'Label16
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(3, 105)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(216, 16)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Temporary output folder"
        'Label43
        Me.Label43.BackColor = System.Drawing.Color.Transparent
        Me.Label43.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label43.Location = New System.Drawing.Point(5, 60)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(216, 16)
        Me.Label43.TabIndex = 0
        Me.Label43.Text = "Snapshots Folder"
        'tbPaths
        Me.tbPaths.AttachedControl = Me.TabControlPanel9
        Me.tbPaths.Image = CType(resources.GetObject("tbPaths.Image"), System.Drawing.Image)
        Me.tbPaths.Name = "tbPaths"
        Me.tbPaths.Text = "System Paths"
        'TabControlPanel7
        Me.TabControlPanel7.Controls.Add(Me.GroupBox6)
        Me.TabControlPanel7.Controls.Add(Me.chkCluster)
        Me.TabControlPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel7.Location = New System.Drawing.Point(141, 0)
        Me.TabControlPanel7.Name = "TabControlPanel7"
        Me.TabControlPanel7.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel7.Size = New System.Drawing.Size(535, 430)
        Me.TabControlPanel7.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel7.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel7.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel7.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel7.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Bottom) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel7.TabIndex = 7
        Me.TabControlPanel7.TabItem = Me.tbCluster
        'GroupBox6
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.grpSlaves)
        Me.GroupBox6.Controls.Add(Me.grpMaster)
        Me.GroupBox6.Controls.Add(Me.cmbClusterType)
        Me.GroupBox6.Controls.Add(Me.Label26)
        Me.GroupBox6.Enabled = False
        Me.GroupBox6.Location = New System.Drawing.Point(5, 39)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(488, 360)
        Me.GroupBox6.TabIndex = 2
        Me.GroupBox6.TabStop = False
        'grpSlaves
        Me.grpSlaves.Controls.Add(Me.txtPort)
        Me.grpSlaves.Controls.Add(Me.Label30)
        Me.grpSlaves.Controls.Add(Me.cmdAddReport)
        Me.grpSlaves.Controls.Add(Me.cmdRemoveReport)
        Me.grpSlaves.Controls.Add(Me.lsvSlaves)
        Me.grpSlaves.Controls.Add(Me.Label1)
        Me.grpSlaves.Controls.Add(Me.Label27)
        Me.grpSlaves.Controls.Add(Me.txtSlaveTimeout)
        Me.grpSlaves.Location = New System.Drawing.Point(8, 64)
        Me.grpSlaves.Name = "grpSlaves"
        Me.grpSlaves.Size = New System.Drawing.Size(472, 288)
        Me.grpSlaves.TabIndex = 3
        Me.grpSlaves.TabStop = False
        Me.grpSlaves.Text = "Slaves"
        Me.grpSlaves.Visible = False
        'txtPort
        Me.txtPort.Location = New System.Drawing.Point(176, 21)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(55, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.txtPort, New DevComponents.DotNetBar.SuperTooltipInfo("BRILETEC Clustering", "", "The TCP/IP port that the master will use to communicate with the slaves. Make sur" & _
                    "e that you have opened this port on your firewall on both the master and the sla" & _
                    "ves.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.txtPort.TabIndex = 0
        Me.txtPort.Text = "2908"
        'Label30
        Me.Label30.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label30.Location = New System.Drawing.Point(238, 52)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(96, 16)
        Me.Label30.TabIndex = 13
        Me.Label30.Text = "Seconds"
        'cmdAddReport
        Me.cmdAddReport.BackColor = System.Drawing.Color.Transparent
        Me.cmdAddReport.Image = CType(resources.GetObject("cmdAddReport.Image"), System.Drawing.Image)
        Me.cmdAddReport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddReport.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAddReport.Location = New System.Drawing.Point(392, 88)
        Me.cmdAddReport.Name = "cmdAddReport"
        Me.cmdAddReport.Size = New System.Drawing.Size(75, 24)
        Me.cmdAddReport.TabIndex = 2
        Me.cmdAddReport.Text = "&Add"
        Me.cmdAddReport.UseVisualStyleBackColor = False
        'cmdRemoveReport
        Me.cmdRemoveReport.BackColor = System.Drawing.Color.Transparent
        Me.cmdRemoveReport.Image = CType(resources.GetObject("cmdRemoveReport.Image"), System.Drawing.Image)
        Me.cmdRemoveReport.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRemoveReport.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRemoveReport.Location = New System.Drawing.Point(392, 120)
        Me.cmdRemoveReport.Name = "cmdRemoveReport"
        Me.cmdRemoveReport.Size = New System.Drawing.Size(75, 24)
        Me.cmdRemoveReport.TabIndex = 3
        Me.cmdRemoveReport.Text = "&Remove"
        Me.cmdRemoveReport.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRemoveReport.UseVisualStyleBackColor = False
        'lsvSlaves
        Me.lsvSlaves.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader6})
        Me.lsvSlaves.FullRowSelect = True
        Me.lsvSlaves.Location = New System.Drawing.Point(8, 88)
        Me.lsvSlaves.Name = "lsvSlaves"
        Me.lsvSlaves.Size = New System.Drawing.Size(376, 192)
        Me.lsvSlaves.TabIndex = 2
        Me.lsvSlaves.UseCompatibleStateImageBehavior = False
        Me.lsvSlaves.View = System.Windows.Forms.View.Details
        'ColumnHeader2
        Me.ColumnHeader2.Text = "Slave"
        Me.ColumnHeader2.Width = 100
        'ColumnHeader3
        Me.ColumnHeader3.Text = "Path"
        Me.ColumnHeader3.Width = 195
        'ColumnHeader6
        Me.ColumnHeader6.Text = "IP Address"
        Me.ColumnHeader6.Width = 75
        'Label1
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(8, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Slave Timeout"
        'Label27
        Me.Label27.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label27.Location = New System.Drawing.Point(8, 24)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(96, 16)
        Me.Label27.TabIndex = 1
        Me.Label27.Text = "TCP/IP Port"
        'txtSlaveTimeout
        Me.txtSlaveTimeout.Location = New System.Drawing.Point(176, 50)
        Me.txtSlaveTimeout.Maximum = New Decimal(New Integer() {86400, 0, 0, 0})
        Me.txtSlaveTimeout.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSlaveTimeout.Name = "txtSlaveTimeout"
        Me.txtSlaveTimeout.Size = New System.Drawing.Size(56, 21)
        Me.txtSlaveTimeout.TabIndex = 1
        Me.txtSlaveTimeout.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSlaveTimeout.Value = New Decimal(New Integer() {1, 0, 0, 0})
        'grpMaster
        Me.grpMaster.Controls.Add(Me.cmdMaster)
        Me.grpMaster.Controls.Add(Me.txtMaster)
        Me.grpMaster.Location = New System.Drawing.Point(8, 64)
        Me.grpMaster.Name = "grpMaster"
        Me.grpMaster.Size = New System.Drawing.Size(472, 72)
        Me.grpMaster.TabIndex = 4
        Me.grpMaster.TabStop = False
        Me.grpMaster.Text = "Master"
        Me.grpMaster.Visible = False
        'cmdMaster
        Me.cmdMaster.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMaster.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdMaster.Image = CType(resources.GetObject("cmdMaster.Image"), System.Drawing.Image)
        Me.cmdMaster.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMaster.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdMaster.Location = New System.Drawing.Point(408, 32)
        Me.cmdMaster.Name = "cmdMaster"
        Me.cmdMaster.Size = New System.Drawing.Size(56, 21)
        Me.cmdMaster.TabIndex = 3
        Me.cmdMaster.Text = "..."
        Me.cmdMaster.UseVisualStyleBackColor = False
        'txtMaster
        Me.txtMaster.Location = New System.Drawing.Point(8, 32)
        Me.txtMaster.Name = "txtMaster"
        Me.txtMaster.Size = New System.Drawing.Size(376, 21)
        Me.txtMaster.TabIndex = 0
        'cmbClusterType
        Me.cmbClusterType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbClusterType.ItemHeight = 13
        Me.cmbClusterType.Items.AddRange(New Object() {"Master", "Slave"})
        Me.cmbClusterType.Location = New System.Drawing.Point(8, 32)
        Me.cmbClusterType.Name = "cmbClusterType"
        Me.cmbClusterType.Size = New System.Drawing.Size(248, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.cmbClusterType, New DevComponents.DotNetBar.SuperTooltipInfo("BRILETEC Clustering", "", resources.GetString("cmbClusterType.SuperTooltip"), My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.cmbClusterType.TabIndex = 0
        'Label26
        Me.Label26.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label26.Location = New System.Drawing.Point(8, 16)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(256, 16)
        Me.Label26.TabIndex = 1
        Me.Label26.Text = "In this cluster, this machine will have the role of"
        'chkCluster
        Me.chkCluster.BackColor = System.Drawing.Color.Transparent
        Me.chkCluster.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkCluster.Location = New System.Drawing.Point(4, 7)
        Me.chkCluster.Name = "chkCluster"
        Me.chkCluster.Size = New System.Drawing.Size(440, 24)
        Me.SuperTooltip1.SetSuperTooltip(Me.chkCluster, New DevComponents.DotNetBar.SuperTooltipInfo("Clustering", "", resources.GetString("chkCluster.SuperTooltip"), My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.chkCluster.TabIndex = 0
        Me.chkCluster.Text = "Enable BRILETEC Clustering on this machine"
        Me.chkCluster.UseVisualStyleBackColor = False
        'tbCluster
        Me.tbCluster.AttachedControl = Me.TabControlPanel7
        Me.tbCluster.Image = CType(resources.GetObject("tbCluster.Image"), System.Drawing.Image)
        Me.tbCluster.Name = "tbCluster"
        Me.tbCluster.Text = "Clustering"
        'TabControlPanel6
        Me.TabControlPanel6.Controls.Add(Me.UcDest)
        Me.TabControlPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel6.Location = New System.Drawing.Point(141, 0)
        Me.TabControlPanel6.Name = "TabControlPanel6"
        Me.TabControlPanel6.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel6.Size = New System.Drawing.Size(535, 430)
        Me.TabControlPanel6.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel6.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel6.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel6.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel6.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Bottom) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel6.TabIndex = 6
        Me.TabControlPanel6.TabItem = Me.tbDestinations
        'UcDest
        Me.UcDest.BackColor = System.Drawing.Color.Transparent
        Me.UcDest.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.UcDest.Location = New System.Drawing.Point(8, 14)
        Me.UcDest.m_CanDisable = True
        Me.UcDest.m_eventBased = False
        Me.UcDest.m_ExcelBurst = False
        Me.UcDest.m_IsDynamic = False
        Me.UcDest.m_isPackage = False
        Me.UcDest.m_StaticDest = False
        Me.UcDest.Name = "UcDest"
        Me.UcDest.Size = New System.Drawing.Size(488, 392)
        Me.UcDest.TabIndex = 0
        'tbDestinations
        Me.tbDestinations.AttachedControl = Me.TabControlPanel6
        Me.tbDestinations.Image = CType(resources.GetObject("tbDestinations.Image"), System.Drawing.Image)
        Me.tbDestinations.Name = "tbDestinations"
        Me.tbDestinations.Text = "Default Destinations"
        'TabControlPanel4
        Me.TabControlPanel4.Controls.Add(Me.TabControl2)
        Me.TabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel4.Location = New System.Drawing.Point(141, 0)
        Me.TabControlPanel4.Name = "TabControlPanel4"
        Me.TabControlPanel4.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel4.Size = New System.Drawing.Size(535, 430)
        Me.TabControlPanel4.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel4.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel4.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel4.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel4.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Bottom) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel4.TabIndex = 4
        Me.TabControlPanel4.TabItem = Me.tbHouseKeeping
        'TabControl2
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage8)
        Me.TabControl2.Location = New System.Drawing.Point(6, 7)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(480, 392)
        Me.TabControl2.TabIndex = 10
        'TabPage6
        Me.TabPage6.Controls.Add(Me.lsvComponents)
        Me.TabPage6.Controls.Add(Me.cmdRegister)
        Me.TabPage6.Controls.Add(Me.GroupBox9)
        Me.TabPage6.Controls.Add(Me.GroupBox8)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(472, 366)
        Me.TabPage6.TabIndex = 0
        Me.TabPage6.Text = "Components"
        'lsvComponents
        Me.lsvComponents.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lsvComponents.ForeColor = System.Drawing.Color.Blue
        Me.lsvComponents.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lsvComponents.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5})
        Me.lsvComponents.Location = New System.Drawing.Point(8, 8)
        Me.lsvComponents.Name = "lsvComponents"
        Me.lsvComponents.Size = New System.Drawing.Size(456, 160)
        Me.lsvComponents.TabIndex = 0
        Me.lsvComponents.UseCompatibleStateImageBehavior = False
        Me.lsvComponents.View = System.Windows.Forms.View.Details
        'ColumnHeader1
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 250
        'cmdRegister
        Me.cmdRegister.Image = CType(resources.GetObject("cmdRegister.Image"), System.Drawing.Image)
        Me.cmdRegister.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdRegister.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRegister.Location = New System.Drawing.Point(336, 176)
        Me.cmdRegister.Name = "cmdRegister"
        Me.cmdRegister.Size = New System.Drawing.Size(128, 23)
        Me.cmdRegister.TabIndex = 1
        Me.cmdRegister.Text = "Register Component"
        Me.cmdRegister.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'GroupBox9
        Me.GroupBox9.Controls.Add(Me.chkArchive)
        Me.GroupBox9.Controls.Add(Me.Label22)
        Me.GroupBox9.Controls.Add(Me.txtArchive)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 208)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(456, 48)
        Me.GroupBox9.TabIndex = 13
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Archiving"
        'chkArchive
        Me.chkArchive.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkArchive.Location = New System.Drawing.Point(8, 16)
        Me.chkArchive.Name = "chkArchive"
        Me.chkArchive.Size = New System.Drawing.Size(264, 24)
        Me.chkArchive.TabIndex = 7
        Me.chkArchive.Text = "Archive schedules that have been disabled for"
        'Label22
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(344, 19)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(40, 14)
        Me.Label22.TabIndex = 6
        Me.Label22.Text = "Days"
        'txtArchive
        Me.txtArchive.Enabled = False
        Me.txtArchive.Location = New System.Drawing.Point(272, 16)
        Me.txtArchive.Maximum = New Decimal(New Integer() {366, 0, 0, 0})
        Me.txtArchive.Name = "txtArchive"
        Me.txtArchive.Size = New System.Drawing.Size(48, 21)
        Me.txtArchive.TabIndex = 8
        Me.txtArchive.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'GroupBox8
        Me.GroupBox8.Controls.Add(Me.chkAutoCompact)
        Me.GroupBox8.Controls.Add(Me.dtAutoCompact)
        Me.GroupBox8.Controls.Add(Me.Label32)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 264)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(456, 80)
        Me.GroupBox8.TabIndex = 12
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Auto-Compact"
        'chkAutoCompact
        Me.chkAutoCompact.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAutoCompact.Location = New System.Drawing.Point(8, 16)
        Me.chkAutoCompact.Name = "chkAutoCompact"
        Me.chkAutoCompact.Size = New System.Drawing.Size(232, 24)
        Me.chkAutoCompact.TabIndex = 9
        Me.chkAutoCompact.Text = "Auto-compact and repair system files at :"
        'dtAutoCompact
        Me.dtAutoCompact.Enabled = False
        Me.dtAutoCompact.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtAutoCompact.Location = New System.Drawing.Point(248, 16)
        Me.dtAutoCompact.Name = "dtAutoCompact"
        Me.dtAutoCompact.ShowUpDown = True
        Me.dtAutoCompact.Size = New System.Drawing.Size(72, 21)
        Me.dtAutoCompact.TabIndex = 10
        Me.dtAutoCompact.Value = New Date(2005, 1, 7, 18, 30, 0, 0)
        'Label32
        Me.Label32.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label32.Location = New System.Drawing.Point(8, 40)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(424, 32)
        Me.Label32.TabIndex = 11
        Me.Label32.Text = "CAUTION: Auto-compact reqires that the BRILETEC editor is closed. The system will close" & _
            " itself down at this time."
        'TabPage8
        Me.TabPage8.Controls.Add(Me.GroupBox4)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(472, 366)
        Me.TabPage8.TabIndex = 2
        Me.TabPage8.Text = "Folder Housekeeping"
        'GroupBox4
        Me.GroupBox4.Controls.Add(Me.cmdAdd)
        Me.GroupBox4.Controls.Add(Me.lsvPaths)
        Me.GroupBox4.Controls.Add(Me.cmdDelete)
        Me.GroupBox4.Location = New System.Drawing.Point(9, 5)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(456, 200)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Tag = ""
        Me.GroupBox4.Text = "Folder  Housekeeping"
        'cmdAdd
        Me.cmdAdd.Image = CType(resources.GetObject("cmdAdd.Image"), System.Drawing.Image)
        Me.cmdAdd.Location = New System.Drawing.Point(400, 16)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(48, 23)
        Me.cmdAdd.TabIndex = 1
        'lsvPaths
        Me.lsvPaths.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lsvPaths.FullRowSelect = True
        Me.lsvPaths.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvPaths.HideSelection = False
        Me.lsvPaths.Location = New System.Drawing.Point(8, 16)
        Me.lsvPaths.Name = "lsvPaths"
        Me.lsvPaths.Size = New System.Drawing.Size(376, 176)
        Me.lsvPaths.TabIndex = 0
        Me.lsvPaths.UseCompatibleStateImageBehavior = False
        Me.lsvPaths.View = System.Windows.Forms.View.Details
        'ColumnHeader4
        Me.ColumnHeader4.Text = "Path"
        Me.ColumnHeader4.Width = 228
        'ColumnHeader5
        Me.ColumnHeader5.Text = "Delete items older than..."
        Me.ColumnHeader5.Width = 143
        'cmdDelete
        Me.cmdDelete.Image = CType(resources.GetObject("cmdDelete.Image"), System.Drawing.Image)
        Me.cmdDelete.Location = New System.Drawing.Point(400, 48)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(48, 23)
        Me.cmdDelete.TabIndex = 1
        'tbHouseKeeping
        Me.tbHouseKeeping.AttachedControl = Me.TabControlPanel4
        Me.tbHouseKeeping.Image = CType(resources.GetObject("tbHouseKeeping.Image"), System.Drawing.Image)
        Me.tbHouseKeeping.Name = "tbHouseKeeping"
        Me.tbHouseKeeping.Text = "House Keeping"
        'TabControlPanel10
        Me.TabControlPanel10.Controls.Add(Me.UcTasks)
        Me.TabControlPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel10.Location = New System.Drawing.Point(141, 0)
        Me.TabControlPanel10.Name = "TabControlPanel10"
        Me.TabControlPanel10.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel10.Size = New System.Drawing.Size(535, 430)
        Me.TabControlPanel10.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel10.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel10.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel10.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel10.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Bottom) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel10.TabIndex = 10
        Me.TabControlPanel10.TabItem = Me.TabItem1
        'UcTasks
        Me.UcTasks.BackColor = System.Drawing.Color.Transparent
        Me.UcTasks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcTasks.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.UcTasks.ForeColor = System.Drawing.Color.Navy
        Me.UcTasks.Location = New System.Drawing.Point(1, 1)
        Me.UcTasks.m_defaultTaks = False
        Me.UcTasks.m_eventBased = False
        Me.UcTasks.m_eventID = 99999
        Me.UcTasks.Name = "UcTasks"
        Me.UcTasks.Size = New System.Drawing.Size(533, 428)
        Me.UcTasks.TabIndex = 0
        'TabItem1
        Me.TabItem1.AttachedControl = Me.TabControlPanel10
        Me.TabItem1.Image = CType(resources.GetObject("TabItem1.Image"), System.Drawing.Image)
        Me.TabItem1.Name = "TabItem1"
        Me.TabItem1.Text = "Default Tasks"
        'TabControlPanel8
        Me.TabControlPanel8.Controls.Add(Me.GroupBox12)
        Me.TabControlPanel8.Controls.Add(Me.chkAudit)
        Me.TabControlPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel8.Location = New System.Drawing.Point(141, 0)
        Me.TabControlPanel8.Name = "TabControlPanel8"
        Me.TabControlPanel8.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel8.Size = New System.Drawing.Size(535, 430)
        Me.TabControlPanel8.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel8.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel8.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel8.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel8.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Bottom) _
                    Or DevComponents.DotNetBar.eBorderSide.Right), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel8.TabIndex = 8
        Me.TabControlPanel8.TabItem = Me.tbAuditTrail
        'GroupBox12
        Me.GroupBox12.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox12.Controls.Add(Me.Label44)
        Me.GroupBox12.Controls.Add(Me.cmdTest)
        Me.GroupBox12.Controls.Add(Me.ucDSN)
        Me.GroupBox12.Enabled = False
        Me.GroupBox12.Location = New System.Drawing.Point(5, 40)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(488, 368)
        Me.GroupBox12.TabIndex = 2
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Audit Trail Database Setup"
        'Label44
        Me.Label44.Location = New System.Drawing.Point(8, 32)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(456, 16)
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "Please provide the Data Source Name that will be used to store Audit trail data"
        'cmdTest
        Me.cmdTest.Location = New System.Drawing.Point(200, 176)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(75, 23)
        Me.cmdTest.TabIndex = 1
        Me.cmdTest.Text = "Connect"
        'ucDSN
        Me.ucDSN.BackColor = System.Drawing.Color.Transparent
        Me.ucDSN.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ucDSN.ForeColor = System.Drawing.Color.Navy
        Me.ucDSN.Location = New System.Drawing.Point(8, 56)
        Me.ucDSN.Name = "ucDSN"
        Me.ucDSN.Size = New System.Drawing.Size(472, 112)
        Me.ucDSN.TabIndex = 0
        'chkAudit
        Me.chkAudit.BackColor = System.Drawing.Color.Transparent
        Me.chkAudit.Location = New System.Drawing.Point(5, 9)
        Me.chkAudit.Name = "chkAudit"
        Me.chkAudit.Size = New System.Drawing.Size(240, 24)
        Me.SuperTooltip1.SetSuperTooltip(Me.chkAudit, New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "BRILETEC will keep a log of all activities that take place in the application.", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow))
        Me.chkAudit.TabIndex = 0
        Me.chkAudit.Text = "Enable audit trial"
        Me.chkAudit.UseVisualStyleBackColor = False
        'tbAuditTrail
        Me.tbAuditTrail.AttachedControl = Me.TabControlPanel8
        Me.tbAuditTrail.Image = CType(resources.GetObject("tbAuditTrail.Image"), System.Drawing.Image)
        Me.tbAuditTrail.Name = "tbAuditTrail"
        Me.tbAuditTrail.Text = "Audit Trail"
        'SuperTooltip1
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.SuperTooltip1.DefaultTooltipSettings = New DevComponents.DotNetBar.SuperTooltipInfo("Tip", "", "", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.Yellow)
        Me.SuperTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        Me.SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(150, 50)
        Me.SuperTooltip1.TooltipDuration = 30
        'ep
        Me.ep.ContainerControl = Me
        'chkPrintDate
        Me.chkPrintDate.AutoSize = True
        Me.chkPrintDate.Location = New System.Drawing.Point(7, 96)
        Me.chkPrintDate.Name = "chkPrintDate"
        Me.chkPrintDate.Size = New System.Drawing.Size(397, 17)
        Me.chkPrintDate.TabIndex = 6
        Me.chkPrintDate.Text = "Always prompt me for report's print date before manual execution or preview"
        Me.chkPrintDate.UseVisualStyleBackColor = True
        'frmOptions
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(676, 463)
        Me.Controls.Add(Me.tabOptions)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ForeColor = System.Drawing.Color.Navy
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        CType(Me.tabOptions, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabOptions.ResumeLayout(False)
        Me.TabControlPanel5.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.TabControlPanel1.ResumeLayout(False)
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        CType(Me.txtRefresh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabControlPanel2.ResumeLayout(False)
        Me.tabMessaging.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.grpGroupwise.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.grpBRILETECMail.ResumeLayout(False)
        Me.grpBRILETECMail.PerformLayout()
        Me.grpMAPI.ResumeLayout(False)
        Me.grpMAPI.PerformLayout()
        Me.grpSMTP.ResumeLayout(False)
        Me.grpSMTP.PerformLayout()
        CType(Me.cmbSMTPTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox11.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.grpSMSC.ResumeLayout(False)
        Me.grpSMSC.PerformLayout()
        Me.TabControlPanel3.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.txtThreadCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpServices.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.cmbPollInt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpNTService.ResumeLayout(False)
        Me.grpNTService.PerformLayout()
        Me.TabControlPanel9.ResumeLayout(False)
        Me.TabControlPanel9.PerformLayout()
        Me.TabControlPanel7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.grpSlaves.ResumeLayout(False)
        Me.grpSlaves.PerformLayout()
        CType(Me.txtSlaveTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpMaster.ResumeLayout(False)
        Me.grpMaster.PerformLayout()
        Me.TabControlPanel6.ResumeLayout(False)
        Me.TabControlPanel4.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        CType(Me.txtArchive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox8.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.TabControlPanel10.ResumeLayout(False)
        Me.TabControlPanel8.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        CType(Me.ep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
