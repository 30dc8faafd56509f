Partial Public Class frmSystemMonitor
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSystemMonitor))
        Me.imgSingle = New System.Windows.Forms.ImageList(Me.components)
        Me.imgPackage = New System.Windows.Forms.ImageList(Me.components)
        Me.txtKeepLogs = New System.Windows.Forms.NumericUpDown
        Me.Label20 = New System.Windows.Forms.Label
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.optLogAsc = New System.Windows.Forms.RadioButton
        Me.optLogDesc = New System.Windows.Forms.RadioButton
        Me.lsvLog = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.chkOneEmailPerSchedule = New System.Windows.Forms.CheckBox
        Me.cmdSendNow = New System.Windows.Forms.Button
        Me.cmdRemoveAll = New System.Windows.Forms.Button
        Me.cmdRemoveOne = New System.Windows.Forms.Button
        Me.lsvEmailQueue = New System.Windows.Forms.ListView
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.cmbFilter = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lsvTaskManager = New System.Windows.Forms.ListView
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.mnuTaskMan = New System.Windows.Forms.ContextMenu
        Me.mnuRemove = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuExecute = New System.Windows.Forms.MenuItem
        Me.muRR = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuReceived = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPending = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.imgTasks = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdErrorLog = New System.Windows.Forms.Button
        Me.txtErrorLog = New System.Windows.Forms.TextBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.chkEventFilter = New System.Windows.Forms.CheckBox
        Me.grpSort = New System.Windows.Forms.GroupBox
        Me.optAsc = New System.Windows.Forms.RadioButton
        Me.optDesc = New System.Windows.Forms.RadioButton
        Me.tvHistory = New System.Windows.Forms.TreeView
        Me.imgHistory = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.chkAutoFilter = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optAutoAsc = New System.Windows.Forms.RadioButton
        Me.optAutoDesc = New System.Windows.Forms.RadioButton
        Me.tvAutoHistory = New System.Windows.Forms.TreeView
        Me.imgAuto = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optDeferAsc = New System.Windows.Forms.RadioButton
        Me.optDeferDesc = New System.Windows.Forms.RadioButton
        Me.lsvDefer = New System.Windows.Forms.ListView
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.mnuDefer = New System.Windows.Forms.ContextMenu
        Me.mnuDeferDeliver = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuDeferRemove = New System.Windows.Forms.MenuItem
        Me.chkBackups = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtKeep = New System.Windows.Forms.NumericUpDown
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtPath = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtInterval = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtBackup = New System.Windows.Forms.DateTimePicker
        Me.optDaily = New System.Windows.Forms.RadioButton
        Me.optWeekly = New System.Windows.Forms.RadioButton
        Me.optMonthly = New System.Windows.Forms.RadioButton
        Me.optYearly = New System.Windows.Forms.RadioButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmdSaveBackup = New System.Windows.Forms.Button
        Me.tmScheduleMon = New System.Timers.Timer
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lsvSchedules = New System.Windows.Forms.ListView
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.mnuRefresh = New System.Windows.Forms.ContextMenu
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.TableLayoutPanel9 = New System.Windows.Forms.TableLayoutPanel
        Me.cmdRemoveSchedule = New System.Windows.Forms.Button
        Me.cmdAddSchedule = New System.Windows.Forms.Button
        Me.FlowLayoutPanel11 = New System.Windows.Forms.FlowLayoutPanel
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.tvObjects = New System.Windows.Forms.TreeView
        Me.imgFolders = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtzRpt = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.dtRunTime = New System.Windows.Forms.DateTimePicker
        Me.optrDaily = New System.Windows.Forms.RadioButton
        Me.optrWeekly = New System.Windows.Forms.RadioButton
        Me.optrMonthly = New System.Windows.Forms.RadioButton
        Me.optrYearly = New System.Windows.Forms.RadioButton
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.chkAutoRefresh = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.tmEmailQueue = New System.Timers.Timer
        Me.cmnuSingleClear = New System.Windows.Forms.ContextMenu
        Me.mnuSingleClearAll = New System.Windows.Forms.MenuItem
        Me.mnuSingleClearSel = New System.Windows.Forms.MenuItem
        Me.cmnuPackageClear = New System.Windows.Forms.ContextMenu
        Me.mnuPackageClear = New System.Windows.Forms.MenuItem
        Me.mnuPackageClearSel = New System.Windows.Forms.MenuItem
        Me.cmnuAutoClear = New System.Windows.Forms.ContextMenu
        Me.mnuAutoClear = New System.Windows.Forms.MenuItem
        Me.mnuAutoClearSel = New System.Windows.Forms.MenuItem
        Me.lsvAudit = New System.Windows.Forms.ListView
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.BRILETECSystem = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel
        Me.tabBRILETEC = New DevComponents.DotNetBar.TabControl
        Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.lblScheduler = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.tbManager = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel9 = New DevComponents.DotNetBar.TabControlPanel
        Me.tbSystemBackup = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel5 = New DevComponents.DotNetBar.TabControlPanel
        Me.TableLayoutPanel8 = New System.Windows.Forms.TableLayoutPanel
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel
        Me.tbMailLog = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel11 = New DevComponents.DotNetBar.TabControlPanel
        Me.tbAuditTrail = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel15 = New DevComponents.DotNetBar.TabControlPanel
        Me.lsvReadReciepts = New System.Windows.Forms.ListView
        Me.ColumnHeader29 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader31 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader32 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader33 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader34 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader35 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader30 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.imgRR = New System.Windows.Forms.ImageList(Me.components)
        Me.TableLayoutPanel10 = New System.Windows.Forms.TableLayoutPanel
        Me.Label15 = New System.Windows.Forms.Label
        Me.cmbFilterRR = New System.Windows.Forms.ComboBox
        Me.TabItem1 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel10 = New DevComponents.DotNetBar.TabControlPanel
        Me.FlowLayoutPanel10 = New System.Windows.Forms.FlowLayoutPanel
        Me.tbRefreshSchedule = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel8 = New DevComponents.DotNetBar.TabControlPanel
        Me.FlowLayoutPanel9 = New System.Windows.Forms.FlowLayoutPanel
        Me.tbDefDelivery = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel7 = New DevComponents.DotNetBar.TabControlPanel
        Me.FlowLayoutPanel8 = New System.Windows.Forms.FlowLayoutPanel
        Me.tbErrorLog = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel6 = New DevComponents.DotNetBar.TabControlPanel
        Me.FlowLayoutPanel5 = New System.Windows.Forms.FlowLayoutPanel
        Me.tbMailQ = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.tbEvent = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel13 = New DevComponents.DotNetBar.TabControlPanel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.cmdEventClear = New System.Windows.Forms.Button
        Me.cmdEventRefresh = New System.Windows.Forms.Button
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel
        Me.txtKeepEvent = New System.Windows.Forms.NumericUpDown
        Me.Label1 = New System.Windows.Forms.Label
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel
        Me.TabControl1 = New DevComponents.DotNetBar.TabControl
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel
        Me.tabHistory = New DevComponents.DotNetBar.TabControl
        Me.TabControlPanel4 = New DevComponents.DotNetBar.TabControlPanel
        Me.tvSingle = New System.Windows.Forms.TreeView
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel
        Me.cmdSingleClear = New System.Windows.Forms.Button
        Me.cmdSingleRefresh = New System.Windows.Forms.Button
        Me.TableLayoutPanel6 = New System.Windows.Forms.TableLayoutPanel
        Me.txtKeepSingle = New System.Windows.Forms.NumericUpDown
        Me.Label13 = New System.Windows.Forms.Label
        Me.FlowLayoutPanel6 = New System.Windows.Forms.FlowLayoutPanel
        Me.grpSingleSort = New System.Windows.Forms.GroupBox
        Me.optSingleAsc = New System.Windows.Forms.RadioButton
        Me.optSingleDesc = New System.Windows.Forms.RadioButton
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.chkSingleFilter = New System.Windows.Forms.CheckBox
        Me.tbSingle = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel14 = New DevComponents.DotNetBar.TabControlPanel
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.cmdAutoClear = New System.Windows.Forms.Button
        Me.cmdAutoRefresh = New System.Windows.Forms.Button
        Me.TableLayoutPanel7 = New System.Windows.Forms.TableLayoutPanel
        Me.txtAutoKeep = New System.Windows.Forms.NumericUpDown
        Me.Label14 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.tbAutomation = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel12 = New DevComponents.DotNetBar.TabControlPanel
        Me.tvPackage = New System.Windows.Forms.TreeView
        Me.FlowLayoutPanel7 = New System.Windows.Forms.FlowLayoutPanel
        Me.cmdPackClear = New System.Windows.Forms.Button
        Me.cmdPackRefresh = New System.Windows.Forms.Button
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel
        Me.txtKeepPack = New System.Windows.Forms.NumericUpDown
        Me.Label16 = New System.Windows.Forms.Label
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel
        Me.grpPackageSort = New System.Windows.Forms.GroupBox
        Me.optPackageAsc = New System.Windows.Forms.RadioButton
        Me.optPackageDesc = New System.Windows.Forms.RadioButton
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.chkPackageFilter = New System.Windows.Forms.CheckBox
        Me.tbPackages = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.ScheduleHistory = New DevComponents.DotNetBar.TabItem(Me.components)
        CType(Me.txtKeepLogs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.muRR.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.grpSort.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.txtKeep, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmScheduleMon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel9.SuspendLayout()
        Me.FlowLayoutPanel11.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.txtzRpt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.tmEmailQueue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControlPanel1.SuspendLayout()
        CType(Me.tabBRILETEC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabBRILETEC.SuspendLayout()
        Me.TabControlPanel3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.TabControlPanel9.SuspendLayout()
        Me.TabControlPanel5.SuspendLayout()
        Me.TableLayoutPanel8.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        Me.TabControlPanel11.SuspendLayout()
        Me.TabControlPanel15.SuspendLayout()
        Me.TableLayoutPanel10.SuspendLayout()
        Me.TabControlPanel10.SuspendLayout()
        Me.FlowLayoutPanel10.SuspendLayout()
        Me.TabControlPanel8.SuspendLayout()
        Me.FlowLayoutPanel9.SuspendLayout()
        Me.TabControlPanel7.SuspendLayout()
        Me.FlowLayoutPanel8.SuspendLayout()
        Me.TabControlPanel6.SuspendLayout()
        Me.FlowLayoutPanel5.SuspendLayout()
        Me.TabControlPanel13.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        CType(Me.txtKeepEvent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        CType(Me.tabHistory, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabHistory.SuspendLayout()
        Me.TabControlPanel4.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.TableLayoutPanel6.SuspendLayout()
        CType(Me.txtKeepSingle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel6.SuspendLayout()
        Me.grpSingleSort.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabControlPanel14.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel7.SuspendLayout()
        CType(Me.txtAutoKeep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControlPanel12.SuspendLayout()
        Me.FlowLayoutPanel7.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        CType(Me.txtKeepPack, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.grpPackageSort.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.SuspendLayout()
        '
        'imgSingle
        '
        Me.imgSingle.ImageStream = CType(resources.GetObject("imgSingle.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgSingle.TransparentColor = System.Drawing.Color.Transparent
        Me.imgSingle.Images.SetKeyName(0, "")
        Me.imgSingle.Images.SetKeyName(1, "")
        Me.imgSingle.Images.SetKeyName(2, "")
        Me.imgSingle.Images.SetKeyName(3, "")
        Me.imgSingle.Images.SetKeyName(4, "")
        Me.imgSingle.Images.SetKeyName(5, "")
        '
        'imgPackage
        '
        Me.imgPackage.ImageStream = CType(resources.GetObject("imgPackage.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgPackage.TransparentColor = System.Drawing.Color.Transparent
        Me.imgPackage.Images.SetKeyName(0, "")
        Me.imgPackage.Images.SetKeyName(1, "")
        Me.imgPackage.Images.SetKeyName(2, "")
        Me.imgPackage.Images.SetKeyName(3, "")
        Me.imgPackage.Images.SetKeyName(4, "")
        Me.imgPackage.Images.SetKeyName(5, "")
        '
        'txtKeepLogs
        '
        Me.txtKeepLogs.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtKeepLogs.Location = New System.Drawing.Point(134, 3)
        Me.txtKeepLogs.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.txtKeepLogs.Name = "txtKeepLogs"
        Me.txtKeepLogs.Size = New System.Drawing.Size(56, 21)
        Me.txtKeepLogs.TabIndex = 18
        Me.txtKeepLogs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label20.Location = New System.Drawing.Point(3, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(125, 25)
        Me.Label20.TabIndex = 17
        Me.Label20.Text = "Keep history for (days)"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox6
        '
        Me.GroupBox6.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox6.Controls.Add(Me.optLogAsc)
        Me.GroupBox6.Controls.Add(Me.optLogDesc)
        Me.GroupBox6.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(272, 48)
        Me.GroupBox6.TabIndex = 4
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Sort"
        '
        'optLogAsc
        '
        Me.optLogAsc.Checked = True
        Me.optLogAsc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optLogAsc.Location = New System.Drawing.Point(16, 16)
        Me.optLogAsc.Name = "optLogAsc"
        Me.optLogAsc.Size = New System.Drawing.Size(120, 24)
        Me.optLogAsc.TabIndex = 1
        Me.optLogAsc.TabStop = True
        Me.optLogAsc.Tag = "ASC"
        Me.optLogAsc.Text = "Ascending Order"
        '
        'optLogDesc
        '
        Me.optLogDesc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optLogDesc.Location = New System.Drawing.Point(144, 16)
        Me.optLogDesc.Name = "optLogDesc"
        Me.optLogDesc.Size = New System.Drawing.Size(120, 24)
        Me.optLogDesc.TabIndex = 0
        Me.optLogDesc.Tag = "DESC"
        Me.optLogDesc.Text = "Descending Order"
        '
        'lsvLog
        '
        Me.lsvLog.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lsvLog.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lsvLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvLog.FullRowSelect = True
        Me.lsvLog.GridLines = True
        Me.lsvLog.Location = New System.Drawing.Point(1, 83)
        Me.lsvLog.Name = "lsvLog"
        Me.lsvLog.Size = New System.Drawing.Size(710, 427)
        Me.lsvLog.TabIndex = 0
        Me.lsvLog.UseCompatibleStateImageBehavior = False
        Me.lsvLog.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Schedule Name"
        Me.ColumnHeader1.Width = 99
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Sent To"
        Me.ColumnHeader2.Width = 85
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Subject"
        Me.ColumnHeader3.Width = 172
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Date Sent"
        Me.ColumnHeader4.Width = 110
        '
        'chkOneEmailPerSchedule
        '
        Me.chkOneEmailPerSchedule.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkOneEmailPerSchedule.BackColor = System.Drawing.Color.Transparent
        Me.chkOneEmailPerSchedule.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkOneEmailPerSchedule.Location = New System.Drawing.Point(333, 3)
        Me.chkOneEmailPerSchedule.Name = "chkOneEmailPerSchedule"
        Me.chkOneEmailPerSchedule.Size = New System.Drawing.Size(231, 24)
        Me.chkOneEmailPerSchedule.TabIndex = 5
        Me.chkOneEmailPerSchedule.Text = "Only send one email alert per email failure"
        Me.chkOneEmailPerSchedule.UseVisualStyleBackColor = False
        '
        'cmdSendNow
        '
        Me.cmdSendNow.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSendNow.Location = New System.Drawing.Point(3, 3)
        Me.cmdSendNow.Name = "cmdSendNow"
        Me.cmdSendNow.Size = New System.Drawing.Size(104, 23)
        Me.cmdSendNow.TabIndex = 4
        Me.cmdSendNow.Text = "Send Now"
        '
        'cmdRemoveAll
        '
        Me.cmdRemoveAll.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRemoveAll.Location = New System.Drawing.Point(223, 3)
        Me.cmdRemoveAll.Name = "cmdRemoveAll"
        Me.cmdRemoveAll.Size = New System.Drawing.Size(104, 23)
        Me.cmdRemoveAll.TabIndex = 3
        Me.cmdRemoveAll.Text = "Remove All"
        '
        'cmdRemoveOne
        '
        Me.cmdRemoveOne.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRemoveOne.Location = New System.Drawing.Point(113, 3)
        Me.cmdRemoveOne.Name = "cmdRemoveOne"
        Me.cmdRemoveOne.Size = New System.Drawing.Size(104, 23)
        Me.cmdRemoveOne.TabIndex = 2
        Me.cmdRemoveOne.Text = "Remove Selected"
        '
        'lsvEmailQueue
        '
        Me.lsvEmailQueue.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lsvEmailQueue.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader5, Me.ColumnHeader8, Me.ColumnHeader6, Me.ColumnHeader10, Me.ColumnHeader9})
        Me.lsvEmailQueue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvEmailQueue.FullRowSelect = True
        Me.lsvEmailQueue.GridLines = True
        Me.lsvEmailQueue.Location = New System.Drawing.Point(1, 35)
        Me.lsvEmailQueue.Name = "lsvEmailQueue"
        Me.lsvEmailQueue.Size = New System.Drawing.Size(710, 475)
        Me.lsvEmailQueue.TabIndex = 1
        Me.lsvEmailQueue.UseCompatibleStateImageBehavior = False
        Me.lsvEmailQueue.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Schedule Name"
        Me.ColumnHeader7.Width = 98
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Addresses"
        Me.ColumnHeader5.Width = 86
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "CC"
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Subject"
        Me.ColumnHeader6.Width = 86
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Last Attempt"
        Me.ColumnHeader10.Width = 91
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Last Result"
        Me.ColumnHeader9.Width = 105
        '
        'cmbFilter
        '
        Me.cmbFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilter.ItemHeight = 13
        Me.cmbFilter.Items.AddRange(New Object() {"None", "Being Processed", "DueToday - All", "Due Today - Next 5 Minutes", "Due Today - Next 30 Minutes", "Due Today - Next 60 Minutes"})
        Me.cmbFilter.Location = New System.Drawing.Point(11, 27)
        Me.cmbFilter.Name = "cmbFilter"
        Me.cmbFilter.Size = New System.Drawing.Size(256, 21)
        Me.cmbFilter.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(9, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Filter"
        '
        'lsvTaskManager
        '
        Me.lsvTaskManager.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lsvTaskManager.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader20})
        Me.lsvTaskManager.ContextMenu = Me.mnuTaskMan
        Me.lsvTaskManager.ContextMenuStrip = Me.muRR
        Me.lsvTaskManager.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvTaskManager.FullRowSelect = True
        Me.lsvTaskManager.GridLines = True
        Me.lsvTaskManager.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvTaskManager.LargeImageList = Me.imgTasks
        Me.lsvTaskManager.Location = New System.Drawing.Point(1, 62)
        Me.lsvTaskManager.MultiSelect = False
        Me.lsvTaskManager.Name = "lsvTaskManager"
        Me.lsvTaskManager.Size = New System.Drawing.Size(710, 379)
        Me.lsvTaskManager.SmallImageList = Me.imgTasks
        Me.lsvTaskManager.TabIndex = 1
        Me.lsvTaskManager.UseCompatibleStateImageBehavior = False
        Me.lsvTaskManager.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Schedule Name"
        Me.ColumnHeader17.Width = 120
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Due Time"
        Me.ColumnHeader18.Width = 132
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "PC Name"
        Me.ColumnHeader19.Width = 139
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Status"
        Me.ColumnHeader20.Width = 147
        '
        'mnuTaskMan
        '
        Me.mnuTaskMan.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRemove, Me.MenuItem3, Me.mnuExecute})
        '
        'mnuRemove
        '
        Me.mnuRemove.Index = 0
        Me.mnuRemove.Text = "Remove From Queue"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'mnuExecute
        '
        Me.mnuExecute.Index = 2
        Me.mnuExecute.Text = "Execute Schedule"
        '
        'muRR
        '
        Me.muRR.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReceived, Me.ToolStripSeparator1, Me.mnuPending, Me.ToolStripSeparator2, Me.mnuDelete})
        Me.muRR.Name = "muRR"
        Me.muRR.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.muRR.Size = New System.Drawing.Size(174, 82)
        '
        'mnuReceived
        '
        Me.mnuReceived.Name = "mnuReceived"
        Me.mnuReceived.Size = New System.Drawing.Size(173, 22)
        Me.mnuReceived.Text = "Mark as 'Received'"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(170, 6)
        '
        'mnuPending
        '
        Me.mnuPending.Name = "mnuPending"
        Me.mnuPending.Size = New System.Drawing.Size(173, 22)
        Me.mnuPending.Text = "Mark as 'Pending'"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(170, 6)
        '
        'mnuDelete
        '
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(173, 22)
        Me.mnuDelete.Text = "Delete"
        '
        'imgTasks
        '
        Me.imgTasks.ImageStream = CType(resources.GetObject("imgTasks.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgTasks.TransparentColor = System.Drawing.Color.Transparent
        Me.imgTasks.Images.SetKeyName(0, "")
        Me.imgTasks.Images.SetKeyName(1, "")
        Me.imgTasks.Images.SetKeyName(2, "document_gear.png")
        Me.imgTasks.Images.SetKeyName(3, "box_new.png")
        Me.imgTasks.Images.SetKeyName(4, "document_attachment.png")
        Me.imgTasks.Images.SetKeyName(5, "document_pulse.png")
        '
        'cmdErrorLog
        '
        Me.cmdErrorLog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdErrorLog.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdErrorLog.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdErrorLog.Location = New System.Drawing.Point(3, 3)
        Me.cmdErrorLog.Name = "cmdErrorLog"
        Me.cmdErrorLog.Size = New System.Drawing.Size(75, 22)
        Me.cmdErrorLog.TabIndex = 2
        Me.cmdErrorLog.Text = "Clear Log"
        '
        'txtErrorLog
        '
        Me.txtErrorLog.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtErrorLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtErrorLog.ForeColor = System.Drawing.Color.Blue
        Me.txtErrorLog.Location = New System.Drawing.Point(1, 31)
        Me.txtErrorLog.Multiline = True
        Me.txtErrorLog.Name = "txtErrorLog"
        Me.txtErrorLog.ReadOnly = True
        Me.txtErrorLog.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtErrorLog.Size = New System.Drawing.Size(710, 479)
        Me.txtErrorLog.TabIndex = 0
        '
        'GroupBox7
        '
        Me.GroupBox7.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox7.Controls.Add(Me.chkEventFilter)
        Me.GroupBox7.Location = New System.Drawing.Point(281, 3)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(272, 48)
        Me.GroupBox7.TabIndex = 6
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Filter"
        '
        'chkEventFilter
        '
        Me.chkEventFilter.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkEventFilter.Location = New System.Drawing.Point(8, 16)
        Me.chkEventFilter.Name = "chkEventFilter"
        Me.chkEventFilter.Size = New System.Drawing.Size(256, 24)
        Me.chkEventFilter.TabIndex = 0
        Me.chkEventFilter.Text = "Do not show disabled schedules"
        '
        'grpSort
        '
        Me.grpSort.BackColor = System.Drawing.Color.Transparent
        Me.grpSort.Controls.Add(Me.optAsc)
        Me.grpSort.Controls.Add(Me.optDesc)
        Me.grpSort.Location = New System.Drawing.Point(3, 3)
        Me.grpSort.Name = "grpSort"
        Me.grpSort.Size = New System.Drawing.Size(272, 47)
        Me.grpSort.TabIndex = 3
        Me.grpSort.TabStop = False
        Me.grpSort.Text = "Sort"
        '
        'optAsc
        '
        Me.optAsc.Checked = True
        Me.optAsc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optAsc.Location = New System.Drawing.Point(16, 16)
        Me.optAsc.Name = "optAsc"
        Me.optAsc.Size = New System.Drawing.Size(120, 24)
        Me.optAsc.TabIndex = 1
        Me.optAsc.TabStop = True
        Me.optAsc.Tag = "ASC"
        Me.optAsc.Text = "Ascending Order"
        '
        'optDesc
        '
        Me.optDesc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optDesc.Location = New System.Drawing.Point(144, 16)
        Me.optDesc.Name = "optDesc"
        Me.optDesc.Size = New System.Drawing.Size(120, 24)
        Me.optDesc.TabIndex = 0
        Me.optDesc.Tag = "DESC"
        Me.optDesc.Text = "Descending Order"
        '
        'tvHistory
        '
        Me.tvHistory.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tvHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvHistory.ImageIndex = 0
        Me.tvHistory.ImageList = Me.imgHistory
        Me.tvHistory.Indent = 19
        Me.tvHistory.ItemHeight = 16
        Me.tvHistory.Location = New System.Drawing.Point(1, 94)
        Me.tvHistory.Name = "tvHistory"
        Me.tvHistory.SelectedImageIndex = 0
        Me.tvHistory.Size = New System.Drawing.Size(744, 416)
        Me.tvHistory.TabIndex = 0
        '
        'imgHistory
        '
        Me.imgHistory.ImageStream = CType(resources.GetObject("imgHistory.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgHistory.TransparentColor = System.Drawing.Color.Transparent
        Me.imgHistory.Images.SetKeyName(0, "document_atoms.png")
        Me.imgHistory.Images.SetKeyName(1, "")
        Me.imgHistory.Images.SetKeyName(2, "")
        Me.imgHistory.Images.SetKeyName(3, "")
        '
        'GroupBox10
        '
        Me.GroupBox10.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox10.Controls.Add(Me.chkAutoFilter)
        Me.GroupBox10.Location = New System.Drawing.Point(281, 3)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(272, 47)
        Me.GroupBox10.TabIndex = 12
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Filter"
        '
        'chkAutoFilter
        '
        Me.chkAutoFilter.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAutoFilter.Location = New System.Drawing.Point(8, 16)
        Me.chkAutoFilter.Name = "chkAutoFilter"
        Me.chkAutoFilter.Size = New System.Drawing.Size(256, 24)
        Me.chkAutoFilter.TabIndex = 0
        Me.chkAutoFilter.Text = "Do not show disabled schedules"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.optAutoAsc)
        Me.GroupBox1.Controls.Add(Me.optAutoDesc)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(272, 48)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Sort"
        '
        'optAutoAsc
        '
        Me.optAutoAsc.Checked = True
        Me.optAutoAsc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optAutoAsc.Location = New System.Drawing.Point(16, 16)
        Me.optAutoAsc.Name = "optAutoAsc"
        Me.optAutoAsc.Size = New System.Drawing.Size(120, 24)
        Me.optAutoAsc.TabIndex = 1
        Me.optAutoAsc.TabStop = True
        Me.optAutoAsc.Tag = "ASC"
        Me.optAutoAsc.Text = "Ascending Order"
        '
        'optAutoDesc
        '
        Me.optAutoDesc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optAutoDesc.Location = New System.Drawing.Point(144, 16)
        Me.optAutoDesc.Name = "optAutoDesc"
        Me.optAutoDesc.Size = New System.Drawing.Size(120, 24)
        Me.optAutoDesc.TabIndex = 0
        Me.optAutoDesc.Tag = "DESC"
        Me.optAutoDesc.Text = "Descending Order"
        '
        'tvAutoHistory
        '
        Me.tvAutoHistory.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tvAutoHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvAutoHistory.HideSelection = False
        Me.tvAutoHistory.ImageIndex = 0
        Me.tvAutoHistory.ImageList = Me.imgAuto
        Me.tvAutoHistory.Indent = 19
        Me.tvAutoHistory.ItemHeight = 16
        Me.tvAutoHistory.Location = New System.Drawing.Point(1, 92)
        Me.tvAutoHistory.Name = "tvAutoHistory"
        Me.tvAutoHistory.SelectedImageIndex = 0
        Me.tvAutoHistory.Size = New System.Drawing.Size(744, 418)
        Me.tvAutoHistory.TabIndex = 0
        '
        'imgAuto
        '
        Me.imgAuto.ImageStream = CType(resources.GetObject("imgAuto.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgAuto.TransparentColor = System.Drawing.Color.Transparent
        Me.imgAuto.Images.SetKeyName(0, "document_gear.png")
        Me.imgAuto.Images.SetKeyName(1, "")
        Me.imgAuto.Images.SetKeyName(2, "")
        Me.imgAuto.Images.SetKeyName(3, "")
        Me.imgAuto.Images.SetKeyName(4, "")
        Me.imgAuto.Images.SetKeyName(5, "")
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.optDeferAsc)
        Me.GroupBox2.Controls.Add(Me.optDeferDesc)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(272, 48)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sort"
        '
        'optDeferAsc
        '
        Me.optDeferAsc.Checked = True
        Me.optDeferAsc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optDeferAsc.Location = New System.Drawing.Point(16, 16)
        Me.optDeferAsc.Name = "optDeferAsc"
        Me.optDeferAsc.Size = New System.Drawing.Size(120, 24)
        Me.optDeferAsc.TabIndex = 1
        Me.optDeferAsc.TabStop = True
        Me.optDeferAsc.Tag = "ASC"
        Me.optDeferAsc.Text = "Ascending Order"
        '
        'optDeferDesc
        '
        Me.optDeferDesc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optDeferDesc.Location = New System.Drawing.Point(144, 16)
        Me.optDeferDesc.Name = "optDeferDesc"
        Me.optDeferDesc.Size = New System.Drawing.Size(120, 24)
        Me.optDeferDesc.TabIndex = 0
        Me.optDeferDesc.Tag = "DESC"
        Me.optDeferDesc.Text = "Descending Order"
        '
        'lsvDefer
        '
        Me.lsvDefer.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lsvDefer.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13})
        Me.lsvDefer.ContextMenu = Me.mnuDefer
        Me.lsvDefer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvDefer.FullRowSelect = True
        Me.lsvDefer.GridLines = True
        Me.lsvDefer.Location = New System.Drawing.Point(1, 60)
        Me.lsvDefer.Name = "lsvDefer"
        Me.lsvDefer.Size = New System.Drawing.Size(710, 450)
        Me.lsvDefer.TabIndex = 0
        Me.lsvDefer.UseCompatibleStateImageBehavior = False
        Me.lsvDefer.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Report Name"
        Me.ColumnHeader11.Width = 140
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "File Path"
        Me.ColumnHeader12.Width = 323
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Due Date"
        Me.ColumnHeader13.Width = 126
        '
        'mnuDefer
        '
        Me.mnuDefer.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuDeferDeliver, Me.MenuItem1, Me.mnuDeferRemove})
        '
        'mnuDeferDeliver
        '
        Me.mnuDeferDeliver.Index = 0
        Me.mnuDeferDeliver.Text = "Deliver Now"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 1
        Me.MenuItem1.Text = "-"
        '
        'mnuDeferRemove
        '
        Me.mnuDeferRemove.Index = 2
        Me.mnuDeferRemove.Text = "Remove"
        '
        'chkBackups
        '
        Me.chkBackups.BackColor = System.Drawing.Color.Transparent
        Me.chkBackups.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkBackups.Location = New System.Drawing.Point(4, 7)
        Me.chkBackups.Name = "chkBackups"
        Me.chkBackups.Size = New System.Drawing.Size(464, 24)
        Me.chkBackups.TabIndex = 8
        Me.chkBackups.Text = "Enable scheduled system backups"
        Me.chkBackups.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.txtKeep)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.txtPath)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.txtInterval)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.dtBackup)
        Me.GroupBox3.Controls.Add(Me.optDaily)
        Me.GroupBox3.Controls.Add(Me.optWeekly)
        Me.GroupBox3.Controls.Add(Me.optMonthly)
        Me.GroupBox3.Controls.Add(Me.optYearly)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 37)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(472, 288)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Perform a system backup every"
        '
        'txtKeep
        '
        Me.txtKeep.Location = New System.Drawing.Point(136, 254)
        Me.txtKeep.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.txtKeep.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtKeep.Name = "txtKeep"
        Me.txtKeep.Size = New System.Drawing.Size(80, 21)
        Me.txtKeep.TabIndex = 7
        Me.txtKeep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtKeep.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Button1
        '
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button1.Location = New System.Drawing.Point(416, 224)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(48, 21)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "..."
        '
        'txtPath
        '
        Me.txtPath.BackColor = System.Drawing.Color.White
        Me.txtPath.Location = New System.Drawing.Point(136, 224)
        Me.txtPath.Name = "txtPath"
        Me.txtPath.Size = New System.Drawing.Size(256, 21)
        Me.txtPath.TabIndex = 5
        Me.txtPath.Tag = "memo"
        '
        'Label6
        '
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(8, 226)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Backup Path"
        '
        'txtInterval
        '
        Me.txtInterval.Location = New System.Drawing.Point(136, 190)
        Me.txtInterval.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.txtInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtInterval.Name = "txtInterval"
        Me.txtInterval.Size = New System.Drawing.Size(80, 21)
        Me.txtInterval.TabIndex = 3
        Me.txtInterval.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(8, 162)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "At"
        '
        'dtBackup
        '
        Me.dtBackup.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtBackup.Location = New System.Drawing.Point(136, 160)
        Me.dtBackup.Name = "dtBackup"
        Me.dtBackup.ShowUpDown = True
        Me.dtBackup.Size = New System.Drawing.Size(80, 21)
        Me.dtBackup.TabIndex = 1
        '
        'optDaily
        '
        Me.optDaily.Checked = True
        Me.optDaily.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optDaily.Location = New System.Drawing.Point(8, 24)
        Me.optDaily.Name = "optDaily"
        Me.optDaily.Size = New System.Drawing.Size(104, 24)
        Me.optDaily.TabIndex = 0
        Me.optDaily.TabStop = True
        Me.optDaily.Text = "Day"
        '
        'optWeekly
        '
        Me.optWeekly.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optWeekly.Location = New System.Drawing.Point(8, 56)
        Me.optWeekly.Name = "optWeekly"
        Me.optWeekly.Size = New System.Drawing.Size(104, 24)
        Me.optWeekly.TabIndex = 0
        Me.optWeekly.Text = "Week"
        '
        'optMonthly
        '
        Me.optMonthly.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optMonthly.Location = New System.Drawing.Point(8, 88)
        Me.optMonthly.Name = "optMonthly"
        Me.optMonthly.Size = New System.Drawing.Size(104, 24)
        Me.optMonthly.TabIndex = 0
        Me.optMonthly.Text = "Month"
        '
        'optYearly
        '
        Me.optYearly.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optYearly.Location = New System.Drawing.Point(8, 120)
        Me.optYearly.Name = "optYearly"
        Me.optYearly.Size = New System.Drawing.Size(104, 24)
        Me.optYearly.TabIndex = 0
        Me.optYearly.Text = "Year"
        '
        'Label4
        '
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(8, 192)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 16)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "And repeat every "
        '
        'Label5
        '
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(224, 192)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "days"
        '
        'Label8
        '
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(8, 256)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 16)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Only keep backups for "
        '
        'Label9
        '
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(224, 256)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(96, 16)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "days"
        '
        'cmdSaveBackup
        '
        Me.cmdSaveBackup.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSaveBackup.Image = CType(resources.GetObject("cmdSaveBackup.Image"), System.Drawing.Image)
        Me.cmdSaveBackup.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveBackup.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSaveBackup.Location = New System.Drawing.Point(401, 331)
        Me.cmdSaveBackup.Name = "cmdSaveBackup"
        Me.cmdSaveBackup.Size = New System.Drawing.Size(75, 23)
        Me.cmdSaveBackup.TabIndex = 7
        Me.cmdSaveBackup.Text = "&OK"
        '
        'tmScheduleMon
        '
        Me.tmScheduleMon.Interval = 2000
        Me.tmScheduleMon.SynchronizingObject = Me
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lsvSchedules)
        Me.Panel1.Controls.Add(Me.TableLayoutPanel9)
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel11)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(1, 70)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(710, 440)
        Me.Panel1.TabIndex = 11
        '
        'lsvSchedules
        '
        Me.lsvSchedules.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lsvSchedules.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader21, Me.ColumnHeader22, Me.ColumnHeader24})
        Me.lsvSchedules.ContextMenu = Me.mnuRefresh
        Me.lsvSchedules.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvSchedules.ForeColor = System.Drawing.Color.Navy
        Me.lsvSchedules.FullRowSelect = True
        Me.lsvSchedules.GridLines = True
        Me.lsvSchedules.Location = New System.Drawing.Point(0, 243)
        Me.lsvSchedules.Name = "lsvSchedules"
        Me.lsvSchedules.Size = New System.Drawing.Size(710, 197)
        Me.lsvSchedules.TabIndex = 6
        Me.lsvSchedules.UseCompatibleStateImageBehavior = False
        Me.lsvSchedules.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Type"
        Me.ColumnHeader14.Width = 74
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Name"
        Me.ColumnHeader15.Width = 117
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Frequency"
        Me.ColumnHeader16.Width = 74
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Last Run"
        Me.ColumnHeader21.Width = 87
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "Due Next"
        Me.ColumnHeader22.Width = 116
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Repeat Interval"
        Me.ColumnHeader24.Width = 95
        '
        'mnuRefresh
        '
        Me.mnuRefresh.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2})
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.Text = "Delete"
        '
        'TableLayoutPanel9
        '
        Me.TableLayoutPanel9.ColumnCount = 2
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 41.90341!))
        Me.TableLayoutPanel9.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 58.09659!))
        Me.TableLayoutPanel9.Controls.Add(Me.cmdRemoveSchedule, 0, 0)
        Me.TableLayoutPanel9.Controls.Add(Me.cmdAddSchedule, 1, 0)
        Me.TableLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel9.Location = New System.Drawing.Point(0, 210)
        Me.TableLayoutPanel9.Name = "TableLayoutPanel9"
        Me.TableLayoutPanel9.RowCount = 1
        Me.TableLayoutPanel9.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel9.Size = New System.Drawing.Size(710, 33)
        Me.TableLayoutPanel9.TabIndex = 10
        '
        'cmdRemoveSchedule
        '
        Me.cmdRemoveSchedule.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.cmdRemoveSchedule.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRemoveSchedule.Image = CType(resources.GetObject("cmdRemoveSchedule.Image"), System.Drawing.Image)
        Me.cmdRemoveSchedule.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRemoveSchedule.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRemoveSchedule.Location = New System.Drawing.Point(222, 5)
        Me.cmdRemoveSchedule.Name = "cmdRemoveSchedule"
        Me.cmdRemoveSchedule.Size = New System.Drawing.Size(72, 23)
        Me.cmdRemoveSchedule.TabIndex = 5
        Me.cmdRemoveSchedule.Text = "Remove"
        Me.cmdRemoveSchedule.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdAddSchedule
        '
        Me.cmdAddSchedule.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.cmdAddSchedule.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAddSchedule.Image = CType(resources.GetObject("cmdAddSchedule.Image"), System.Drawing.Image)
        Me.cmdAddSchedule.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAddSchedule.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAddSchedule.Location = New System.Drawing.Point(300, 5)
        Me.cmdAddSchedule.Name = "cmdAddSchedule"
        Me.cmdAddSchedule.Size = New System.Drawing.Size(72, 23)
        Me.cmdAddSchedule.TabIndex = 5
        Me.cmdAddSchedule.Text = "Add"
        Me.cmdAddSchedule.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FlowLayoutPanel11
        '
        Me.FlowLayoutPanel11.Controls.Add(Me.GroupBox5)
        Me.FlowLayoutPanel11.Controls.Add(Me.GroupBox4)
        Me.FlowLayoutPanel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel11.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel11.Name = "FlowLayoutPanel11"
        Me.FlowLayoutPanel11.Size = New System.Drawing.Size(710, 210)
        Me.FlowLayoutPanel11.TabIndex = 9
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.tvObjects)
        Me.GroupBox5.Location = New System.Drawing.Point(3, 3)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(288, 200)
        Me.GroupBox5.TabIndex = 8
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Select object to refresh"
        '
        'tvObjects
        '
        Me.tvObjects.ImageIndex = 0
        Me.tvObjects.ImageList = Me.imgFolders
        Me.tvObjects.Indent = 19
        Me.tvObjects.ItemHeight = 16
        Me.tvObjects.Location = New System.Drawing.Point(8, 16)
        Me.tvObjects.Name = "tvObjects"
        Me.tvObjects.SelectedImageIndex = 0
        Me.tvObjects.Size = New System.Drawing.Size(272, 176)
        Me.tvObjects.TabIndex = 7
        '
        'imgFolders
        '
        Me.imgFolders.ImageStream = CType(resources.GetObject("imgFolders.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgFolders.TransparentColor = System.Drawing.Color.Transparent
        Me.imgFolders.Images.SetKeyName(0, "")
        Me.imgFolders.Images.SetKeyName(1, "")
        Me.imgFolders.Images.SetKeyName(2, "")
        Me.imgFolders.Images.SetKeyName(3, "")
        Me.imgFolders.Images.SetKeyName(4, "")
        Me.imgFolders.Images.SetKeyName(5, "")
        Me.imgFolders.Images.SetKeyName(6, "")
        Me.imgFolders.Images.SetKeyName(7, "document_gear.png")
        Me.imgFolders.Images.SetKeyName(8, "")
        Me.imgFolders.Images.SetKeyName(9, "")
        Me.imgFolders.Images.SetKeyName(10, "")
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtzRpt)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.dtRunTime)
        Me.GroupBox4.Controls.Add(Me.optrDaily)
        Me.GroupBox4.Controls.Add(Me.optrWeekly)
        Me.GroupBox4.Controls.Add(Me.optrMonthly)
        Me.GroupBox4.Controls.Add(Me.optrYearly)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Location = New System.Drawing.Point(297, 3)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(288, 200)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Refresh the schedule every"
        '
        'txtzRpt
        '
        Me.txtzRpt.Location = New System.Drawing.Point(112, 142)
        Me.txtzRpt.Maximum = New Decimal(New Integer() {31, 0, 0, 0})
        Me.txtzRpt.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtzRpt.Name = "txtzRpt"
        Me.txtzRpt.Size = New System.Drawing.Size(80, 21)
        Me.txtzRpt.TabIndex = 3
        Me.txtzRpt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtzRpt.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(8, 120)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(24, 16)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "At"
        '
        'dtRunTime
        '
        Me.dtRunTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.dtRunTime.Location = New System.Drawing.Point(112, 120)
        Me.dtRunTime.Name = "dtRunTime"
        Me.dtRunTime.ShowUpDown = True
        Me.dtRunTime.Size = New System.Drawing.Size(80, 21)
        Me.dtRunTime.TabIndex = 1
        '
        'optrDaily
        '
        Me.optrDaily.Checked = True
        Me.optrDaily.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optrDaily.Location = New System.Drawing.Point(8, 24)
        Me.optrDaily.Name = "optrDaily"
        Me.optrDaily.Size = New System.Drawing.Size(104, 24)
        Me.optrDaily.TabIndex = 0
        Me.optrDaily.TabStop = True
        Me.optrDaily.Text = "Day"
        '
        'optrWeekly
        '
        Me.optrWeekly.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optrWeekly.Location = New System.Drawing.Point(8, 48)
        Me.optrWeekly.Name = "optrWeekly"
        Me.optrWeekly.Size = New System.Drawing.Size(104, 24)
        Me.optrWeekly.TabIndex = 0
        Me.optrWeekly.Text = "Week"
        '
        'optrMonthly
        '
        Me.optrMonthly.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optrMonthly.Location = New System.Drawing.Point(8, 72)
        Me.optrMonthly.Name = "optrMonthly"
        Me.optrMonthly.Size = New System.Drawing.Size(104, 24)
        Me.optrMonthly.TabIndex = 0
        Me.optrMonthly.Text = "Month"
        '
        'optrYearly
        '
        Me.optrYearly.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optrYearly.Location = New System.Drawing.Point(8, 96)
        Me.optrYearly.Name = "optrYearly"
        Me.optrYearly.Size = New System.Drawing.Size(104, 24)
        Me.optrYearly.TabIndex = 0
        Me.optrYearly.Text = "Year"
        '
        'Label11
        '
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(8, 144)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(96, 16)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "And repeat every "
        '
        'Label12
        '
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(200, 144)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 16)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "days"
        '
        'chkAutoRefresh
        '
        Me.chkAutoRefresh.BackColor = System.Drawing.Color.Transparent
        Me.chkAutoRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAutoRefresh.Location = New System.Drawing.Point(3, 35)
        Me.chkAutoRefresh.Name = "chkAutoRefresh"
        Me.chkAutoRefresh.Size = New System.Drawing.Size(408, 24)
        Me.chkAutoRefresh.TabIndex = 10
        Me.chkAutoRefresh.Text = "Enable schedule auto-refresh"
        Me.chkAutoRefresh.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(616, 32)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = resources.GetString("Label7.Text")
        '
        'tmEmailQueue
        '
        Me.tmEmailQueue.Interval = 10000
        Me.tmEmailQueue.SynchronizingObject = Me
        '
        'cmnuSingleClear
        '
        Me.cmnuSingleClear.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSingleClearAll, Me.mnuSingleClearSel})
        '
        'mnuSingleClearAll
        '
        Me.mnuSingleClearAll.Index = 0
        Me.mnuSingleClearAll.Text = "Clear All"
        '
        'mnuSingleClearSel
        '
        Me.mnuSingleClearSel.Index = 1
        Me.mnuSingleClearSel.Text = "Clear Selected"
        '
        'cmnuPackageClear
        '
        Me.cmnuPackageClear.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPackageClear, Me.mnuPackageClearSel})
        '
        'mnuPackageClear
        '
        Me.mnuPackageClear.Index = 0
        Me.mnuPackageClear.Text = "Clear All"
        '
        'mnuPackageClearSel
        '
        Me.mnuPackageClearSel.Index = 1
        Me.mnuPackageClearSel.Text = "Clear Selected"
        '
        'cmnuAutoClear
        '
        Me.cmnuAutoClear.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAutoClear, Me.mnuAutoClearSel})
        '
        'mnuAutoClear
        '
        Me.mnuAutoClear.Index = 0
        Me.mnuAutoClear.Text = "Clear All"
        '
        'mnuAutoClearSel
        '
        Me.mnuAutoClearSel.Index = 1
        Me.mnuAutoClearSel.Text = "Clear Selected"
        '
        'lsvAudit
        '
        Me.lsvAudit.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lsvAudit.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader23, Me.ColumnHeader25, Me.ColumnHeader26, Me.ColumnHeader27, Me.ColumnHeader28})
        Me.lsvAudit.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvAudit.FullRowSelect = True
        Me.lsvAudit.GridLines = True
        Me.lsvAudit.HideSelection = False
        Me.lsvAudit.Location = New System.Drawing.Point(1, 1)
        Me.lsvAudit.Name = "lsvAudit"
        Me.lsvAudit.Size = New System.Drawing.Size(710, 509)
        Me.lsvAudit.TabIndex = 0
        Me.lsvAudit.UseCompatibleStateImageBehavior = False
        Me.lsvAudit.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Entry Date"
        Me.ColumnHeader23.Width = 148
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = "User ID"
        Me.ColumnHeader25.Width = 66
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Object Type"
        Me.ColumnHeader26.Width = 93
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Object Name"
        Me.ColumnHeader27.Width = 161
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Event"
        Me.ColumnHeader28.Width = 146
        '
        'BRILETECSystem
        '
        Me.BRILETECSystem.AttachedControl = Me.TabControlPanel1
        Me.BRILETECSystem.Image = CType(resources.GetObject("BRILETECSystem.Image"), System.Drawing.Image)
        Me.BRILETECSystem.Name = "BRILETECSystem"
        Me.BRILETECSystem.Text = "BRILETEC System"
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.tabBRILETEC)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(26, 0)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(845, 513)
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.BRILETECSystem
        '
        'tabBRILETEC
        '
        Me.tabBRILETEC.CanReorderTabs = True
        Me.tabBRILETEC.Controls.Add(Me.TabControlPanel3)
        Me.tabBRILETEC.Controls.Add(Me.TabControlPanel9)
        Me.tabBRILETEC.Controls.Add(Me.TabControlPanel5)
        Me.tabBRILETEC.Controls.Add(Me.TabControlPanel11)
        Me.tabBRILETEC.Controls.Add(Me.TabControlPanel15)
        Me.tabBRILETEC.Controls.Add(Me.TabControlPanel10)
        Me.tabBRILETEC.Controls.Add(Me.TabControlPanel8)
        Me.tabBRILETEC.Controls.Add(Me.TabControlPanel7)
        Me.tabBRILETEC.Controls.Add(Me.TabControlPanel6)
        Me.tabBRILETEC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabBRILETEC.Location = New System.Drawing.Point(1, 1)
        Me.tabBRILETEC.Name = "tabBRILETEC"
        Me.tabBRILETEC.SelectedTabFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tabBRILETEC.SelectedTabIndex = 0
        Me.tabBRILETEC.Size = New System.Drawing.Size(843, 511)
        Me.tabBRILETEC.Style = DevComponents.DotNetBar.eTabStripStyle.Office2007Document
        Me.tabBRILETEC.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        Me.tabBRILETEC.TabIndex = 0
        Me.tabBRILETEC.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.tabBRILETEC.Tabs.Add(Me.tbManager)
        Me.tabBRILETEC.Tabs.Add(Me.tbMailLog)
        Me.tabBRILETEC.Tabs.Add(Me.tbMailQ)
        Me.tabBRILETEC.Tabs.Add(Me.tbErrorLog)
        Me.tabBRILETEC.Tabs.Add(Me.tbDefDelivery)
        Me.tabBRILETEC.Tabs.Add(Me.tbSystemBackup)
        Me.tabBRILETEC.Tabs.Add(Me.tbRefreshSchedule)
        Me.tabBRILETEC.Tabs.Add(Me.tbAuditTrail)
        Me.tabBRILETEC.Tabs.Add(Me.TabItem1)
        '
        'TabControlPanel3
        '
        Me.TabControlPanel3.Controls.Add(Me.lsvTaskManager)
        Me.TabControlPanel3.Controls.Add(Me.Panel3)
        Me.TabControlPanel3.Controls.Add(Me.Panel2)
        Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel3.Location = New System.Drawing.Point(131, 0)
        Me.TabControlPanel3.Name = "TabControlPanel3"
        Me.TabControlPanel3.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel3.Size = New System.Drawing.Size(712, 511)
        Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel3.TabIndex = 1
        Me.TabControlPanel3.TabItem = Me.tbManager
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Panel3.Controls.Add(Me.lblScheduler)
        Me.Panel3.Controls.Add(Me.PictureBox1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(1, 441)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(710, 69)
        Me.Panel3.TabIndex = 5
        '
        'lblScheduler
        '
        Me.lblScheduler.AutoSize = True
        Me.lblScheduler.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblScheduler.Location = New System.Drawing.Point(59, 0)
        Me.lblScheduler.Name = "lblScheduler"
        Me.lblScheduler.Size = New System.Drawing.Size(88, 13)
        Me.lblScheduler.TabIndex = 0
        Me.lblScheduler.Text = "Scheduler Status"
        '
        'PictureBox1
        '
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(59, 69)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.cmbFilter)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(1, 1)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(710, 61)
        Me.Panel2.TabIndex = 4
        '
        'tbManager
        '
        Me.tbManager.AttachedControl = Me.TabControlPanel3
        Me.tbManager.Image = CType(resources.GetObject("tbManager.Image"), System.Drawing.Image)
        Me.tbManager.Name = "tbManager"
        Me.tbManager.Text = "Schedule Manager"
        '
        'TabControlPanel9
        '
        Me.TabControlPanel9.Controls.Add(Me.cmdSaveBackup)
        Me.TabControlPanel9.Controls.Add(Me.GroupBox3)
        Me.TabControlPanel9.Controls.Add(Me.chkBackups)
        Me.TabControlPanel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel9.Location = New System.Drawing.Point(131, 0)
        Me.TabControlPanel9.Name = "TabControlPanel9"
        Me.TabControlPanel9.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel9.Size = New System.Drawing.Size(712, 511)
        Me.TabControlPanel9.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel9.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel9.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel9.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel9.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel9.TabIndex = 6
        Me.TabControlPanel9.TabItem = Me.tbSystemBackup
        '
        'tbSystemBackup
        '
        Me.tbSystemBackup.AttachedControl = Me.TabControlPanel9
        Me.tbSystemBackup.Image = CType(resources.GetObject("tbSystemBackup.Image"), System.Drawing.Image)
        Me.tbSystemBackup.Name = "tbSystemBackup"
        Me.tbSystemBackup.Text = "Scheduled Backup"
        '
        'TabControlPanel5
        '
        Me.TabControlPanel5.Controls.Add(Me.lsvLog)
        Me.TabControlPanel5.Controls.Add(Me.TableLayoutPanel8)
        Me.TabControlPanel5.Controls.Add(Me.TableLayoutPanel5)
        Me.TabControlPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel5.Location = New System.Drawing.Point(131, 0)
        Me.TabControlPanel5.Name = "TabControlPanel5"
        Me.TabControlPanel5.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel5.Size = New System.Drawing.Size(712, 511)
        Me.TabControlPanel5.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel5.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel5.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel5.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel5.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel5.TabIndex = 2
        Me.TabControlPanel5.TabItem = Me.tbMailLog
        '
        'TableLayoutPanel8
        '
        Me.TableLayoutPanel8.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel8.ColumnCount = 2
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel8.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel8.Controls.Add(Me.txtKeepLogs, 1, 0)
        Me.TableLayoutPanel8.Controls.Add(Me.Label20, 0, 0)
        Me.TableLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel8.Location = New System.Drawing.Point(1, 58)
        Me.TableLayoutPanel8.Name = "TableLayoutPanel8"
        Me.TableLayoutPanel8.RowCount = 1
        Me.TableLayoutPanel8.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel8.Size = New System.Drawing.Size(710, 25)
        Me.TableLayoutPanel8.TabIndex = 22
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel5.ColumnCount = 2
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.GroupBox6, 0, 0)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 1
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(710, 57)
        Me.TableLayoutPanel5.TabIndex = 21
        '
        'tbMailLog
        '
        Me.tbMailLog.AttachedControl = Me.TabControlPanel5
        Me.tbMailLog.Image = CType(resources.GetObject("tbMailLog.Image"), System.Drawing.Image)
        Me.tbMailLog.Name = "tbMailLog"
        Me.tbMailLog.Text = "Email Log"
        '
        'TabControlPanel11
        '
        Me.TabControlPanel11.Controls.Add(Me.lsvAudit)
        Me.TabControlPanel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel11.Location = New System.Drawing.Point(131, 0)
        Me.TabControlPanel11.Name = "TabControlPanel11"
        Me.TabControlPanel11.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel11.Size = New System.Drawing.Size(712, 511)
        Me.TabControlPanel11.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel11.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel11.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel11.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel11.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel11.TabIndex = 8
        Me.TabControlPanel11.TabItem = Me.tbAuditTrail
        '
        'tbAuditTrail
        '
        Me.tbAuditTrail.AttachedControl = Me.TabControlPanel11
        Me.tbAuditTrail.Image = CType(resources.GetObject("tbAuditTrail.Image"), System.Drawing.Image)
        Me.tbAuditTrail.Name = "tbAuditTrail"
        Me.tbAuditTrail.Text = "Audit Trail"
        '
        'TabControlPanel15
        '
        Me.TabControlPanel15.Controls.Add(Me.lsvReadReciepts)
        Me.TabControlPanel15.Controls.Add(Me.TableLayoutPanel10)
        Me.TabControlPanel15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel15.Location = New System.Drawing.Point(131, 0)
        Me.TabControlPanel15.Name = "TabControlPanel15"
        Me.TabControlPanel15.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel15.Size = New System.Drawing.Size(712, 511)
        Me.TabControlPanel15.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel15.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel15.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel15.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel15.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel15.TabIndex = 9
        Me.TabControlPanel15.TabItem = Me.TabItem1
        '
        'lsvReadReciepts
        '
        Me.lsvReadReciepts.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lsvReadReciepts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader29, Me.ColumnHeader31, Me.ColumnHeader32, Me.ColumnHeader33, Me.ColumnHeader34, Me.ColumnHeader35, Me.ColumnHeader30})
        Me.lsvReadReciepts.ContextMenuStrip = Me.muRR
        Me.lsvReadReciepts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvReadReciepts.FullRowSelect = True
        Me.lsvReadReciepts.GridLines = True
        Me.lsvReadReciepts.HideSelection = False
        Me.lsvReadReciepts.LargeImageList = Me.imgRR
        Me.lsvReadReciepts.Location = New System.Drawing.Point(1, 30)
        Me.lsvReadReciepts.Name = "lsvReadReciepts"
        Me.lsvReadReciepts.Size = New System.Drawing.Size(710, 480)
        Me.lsvReadReciepts.SmallImageList = Me.imgRR
        Me.lsvReadReciepts.TabIndex = 1
        Me.lsvReadReciepts.UseCompatibleStateImageBehavior = False
        Me.lsvReadReciepts.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Schedule Name"
        Me.ColumnHeader29.Width = 111
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "Email Subject"
        Me.ColumnHeader31.Width = 118
        '
        'ColumnHeader32
        '
        Me.ColumnHeader32.Text = "Sent To"
        Me.ColumnHeader32.Width = 87
        '
        'ColumnHeader33
        '
        Me.ColumnHeader33.Text = "Date Sent"
        Me.ColumnHeader33.Width = 80
        '
        'ColumnHeader34
        '
        Me.ColumnHeader34.Text = "Next Check"
        Me.ColumnHeader34.Width = 95
        '
        'ColumnHeader35
        '
        Me.ColumnHeader35.Text = "Status"
        Me.ColumnHeader35.Width = 99
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Last Checked"
        Me.ColumnHeader30.Width = 95
        '
        'imgRR
        '
        Me.imgRR.ImageStream = CType(resources.GetObject("imgRR.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgRR.TransparentColor = System.Drawing.Color.Transparent
        Me.imgRR.Images.SetKeyName(0, "document_chart.png")
        Me.imgRR.Images.SetKeyName(1, "box.png")
        '
        'TableLayoutPanel10
        '
        Me.TableLayoutPanel10.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel10.ColumnCount = 2
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel10.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel10.Controls.Add(Me.Label15, 0, 0)
        Me.TableLayoutPanel10.Controls.Add(Me.cmbFilterRR, 1, 0)
        Me.TableLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel10.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel10.Name = "TableLayoutPanel10"
        Me.TableLayoutPanel10.RowCount = 1
        Me.TableLayoutPanel10.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel10.Size = New System.Drawing.Size(710, 29)
        Me.TableLayoutPanel10.TabIndex = 0
        '
        'Label15
        '
        Me.Label15.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label15.Location = New System.Drawing.Point(3, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(45, 29)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Filter"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbFilterRR
        '
        Me.cmbFilterRR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFilterRR.FormattingEnabled = True
        Me.cmbFilterRR.Items.AddRange(New Object() {"Received", "Pending", "None"})
        Me.cmbFilterRR.Location = New System.Drawing.Point(54, 3)
        Me.cmbFilterRR.Name = "cmbFilterRR"
        Me.cmbFilterRR.Size = New System.Drawing.Size(121, 21)
        Me.cmbFilterRR.TabIndex = 1
        '
        'TabItem1
        '
        Me.TabItem1.AttachedControl = Me.TabControlPanel15
        Me.TabItem1.Image = CType(resources.GetObject("TabItem1.Image"), System.Drawing.Image)
        Me.TabItem1.Name = "TabItem1"
        Me.TabItem1.Text = "Read Receipts"
        '
        'TabControlPanel10
        '
        Me.TabControlPanel10.Controls.Add(Me.Panel1)
        Me.TabControlPanel10.Controls.Add(Me.FlowLayoutPanel10)
        Me.TabControlPanel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel10.Location = New System.Drawing.Point(131, 0)
        Me.TabControlPanel10.Name = "TabControlPanel10"
        Me.TabControlPanel10.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel10.Size = New System.Drawing.Size(712, 511)
        Me.TabControlPanel10.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel10.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel10.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel10.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel10.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel10.TabIndex = 7
        Me.TabControlPanel10.TabItem = Me.tbRefreshSchedule
        '
        'FlowLayoutPanel10
        '
        Me.FlowLayoutPanel10.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel10.Controls.Add(Me.Label7)
        Me.FlowLayoutPanel10.Controls.Add(Me.chkAutoRefresh)
        Me.FlowLayoutPanel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel10.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.FlowLayoutPanel10.Location = New System.Drawing.Point(1, 1)
        Me.FlowLayoutPanel10.Name = "FlowLayoutPanel10"
        Me.FlowLayoutPanel10.Size = New System.Drawing.Size(710, 69)
        Me.FlowLayoutPanel10.TabIndex = 9
        '
        'tbRefreshSchedule
        '
        Me.tbRefreshSchedule.AttachedControl = Me.TabControlPanel10
        Me.tbRefreshSchedule.Image = CType(resources.GetObject("tbRefreshSchedule.Image"), System.Drawing.Image)
        Me.tbRefreshSchedule.Name = "tbRefreshSchedule"
        Me.tbRefreshSchedule.Text = "Scheduled Refresh"
        '
        'TabControlPanel8
        '
        Me.TabControlPanel8.Controls.Add(Me.lsvDefer)
        Me.TabControlPanel8.Controls.Add(Me.FlowLayoutPanel9)
        Me.TabControlPanel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel8.Location = New System.Drawing.Point(131, 0)
        Me.TabControlPanel8.Name = "TabControlPanel8"
        Me.TabControlPanel8.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel8.Size = New System.Drawing.Size(712, 511)
        Me.TabControlPanel8.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel8.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel8.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel8.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel8.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel8.TabIndex = 5
        Me.TabControlPanel8.TabItem = Me.tbDefDelivery
        '
        'FlowLayoutPanel9
        '
        Me.FlowLayoutPanel9.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel9.Controls.Add(Me.GroupBox2)
        Me.FlowLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel9.Location = New System.Drawing.Point(1, 1)
        Me.FlowLayoutPanel9.Name = "FlowLayoutPanel9"
        Me.FlowLayoutPanel9.Size = New System.Drawing.Size(710, 59)
        Me.FlowLayoutPanel9.TabIndex = 4
        '
        'tbDefDelivery
        '
        Me.tbDefDelivery.AttachedControl = Me.TabControlPanel8
        Me.tbDefDelivery.Image = CType(resources.GetObject("tbDefDelivery.Image"), System.Drawing.Image)
        Me.tbDefDelivery.Name = "tbDefDelivery"
        Me.tbDefDelivery.Text = "Deferred Delivery"
        '
        'TabControlPanel7
        '
        Me.TabControlPanel7.Controls.Add(Me.txtErrorLog)
        Me.TabControlPanel7.Controls.Add(Me.FlowLayoutPanel8)
        Me.TabControlPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel7.Location = New System.Drawing.Point(131, 0)
        Me.TabControlPanel7.Name = "TabControlPanel7"
        Me.TabControlPanel7.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel7.Size = New System.Drawing.Size(712, 511)
        Me.TabControlPanel7.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel7.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel7.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel7.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel7.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel7.TabIndex = 4
        Me.TabControlPanel7.TabItem = Me.tbErrorLog
        '
        'FlowLayoutPanel8
        '
        Me.FlowLayoutPanel8.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel8.Controls.Add(Me.cmdErrorLog)
        Me.FlowLayoutPanel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel8.Location = New System.Drawing.Point(1, 1)
        Me.FlowLayoutPanel8.Name = "FlowLayoutPanel8"
        Me.FlowLayoutPanel8.Size = New System.Drawing.Size(710, 30)
        Me.FlowLayoutPanel8.TabIndex = 4
        '
        'tbErrorLog
        '
        Me.tbErrorLog.AttachedControl = Me.TabControlPanel7
        Me.tbErrorLog.Image = CType(resources.GetObject("tbErrorLog.Image"), System.Drawing.Image)
        Me.tbErrorLog.Name = "tbErrorLog"
        Me.tbErrorLog.Text = "Error Log"
        '
        'TabControlPanel6
        '
        Me.TabControlPanel6.Controls.Add(Me.lsvEmailQueue)
        Me.TabControlPanel6.Controls.Add(Me.FlowLayoutPanel5)
        Me.TabControlPanel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel6.Location = New System.Drawing.Point(131, 0)
        Me.TabControlPanel6.Name = "TabControlPanel6"
        Me.TabControlPanel6.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel6.Size = New System.Drawing.Size(712, 511)
        Me.TabControlPanel6.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel6.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel6.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel6.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel6.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel6.TabIndex = 3
        Me.TabControlPanel6.TabItem = Me.tbMailQ
        '
        'FlowLayoutPanel5
        '
        Me.FlowLayoutPanel5.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel5.Controls.Add(Me.cmdSendNow)
        Me.FlowLayoutPanel5.Controls.Add(Me.cmdRemoveOne)
        Me.FlowLayoutPanel5.Controls.Add(Me.cmdRemoveAll)
        Me.FlowLayoutPanel5.Controls.Add(Me.chkOneEmailPerSchedule)
        Me.FlowLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel5.Location = New System.Drawing.Point(1, 1)
        Me.FlowLayoutPanel5.Name = "FlowLayoutPanel5"
        Me.FlowLayoutPanel5.Size = New System.Drawing.Size(710, 34)
        Me.FlowLayoutPanel5.TabIndex = 7
        '
        'tbMailQ
        '
        Me.tbMailQ.AttachedControl = Me.TabControlPanel6
        Me.tbMailQ.Image = CType(resources.GetObject("tbMailQ.Image"), System.Drawing.Image)
        Me.tbMailQ.Name = "tbMailQ"
        Me.tbMailQ.Text = "Email Queue"
        '
        'tbEvent
        '
        Me.tbEvent.AttachedControl = Me.TabControlPanel13
        Me.tbEvent.Image = CType(resources.GetObject("tbEvent.Image"), System.Drawing.Image)
        Me.tbEvent.Name = "tbEvent"
        Me.tbEvent.Text = "Event-Based"
        '
        'TabControlPanel13
        '
        Me.TabControlPanel13.Controls.Add(Me.tvHistory)
        Me.TabControlPanel13.Controls.Add(Me.FlowLayoutPanel1)
        Me.TabControlPanel13.Controls.Add(Me.TableLayoutPanel2)
        Me.TabControlPanel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel13.Location = New System.Drawing.Point(97, 0)
        Me.TabControlPanel13.Name = "TabControlPanel13"
        Me.TabControlPanel13.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel13.Size = New System.Drawing.Size(746, 511)
        Me.TabControlPanel13.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel13.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel13.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel13.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel13.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel13.TabIndex = 3
        Me.TabControlPanel13.TabItem = Me.tbEvent
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdEventClear)
        Me.FlowLayoutPanel1.Controls.Add(Me.cmdEventRefresh)
        Me.FlowLayoutPanel1.Controls.Add(Me.TableLayoutPanel3)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(1, 60)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(744, 34)
        Me.FlowLayoutPanel1.TabIndex = 21
        '
        'cmdEventClear
        '
        Me.cmdEventClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdEventClear.Image = CType(resources.GetObject("cmdEventClear.Image"), System.Drawing.Image)
        Me.cmdEventClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEventClear.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEventClear.Location = New System.Drawing.Point(3, 3)
        Me.cmdEventClear.Name = "cmdEventClear"
        Me.cmdEventClear.Size = New System.Drawing.Size(75, 23)
        Me.cmdEventClear.TabIndex = 7
        Me.cmdEventClear.Text = "Clear"
        Me.cmdEventClear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdEventRefresh
        '
        Me.cmdEventRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdEventRefresh.Image = CType(resources.GetObject("cmdEventRefresh.Image"), System.Drawing.Image)
        Me.cmdEventRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdEventRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdEventRefresh.Location = New System.Drawing.Point(84, 3)
        Me.cmdEventRefresh.Name = "cmdEventRefresh"
        Me.cmdEventRefresh.Size = New System.Drawing.Size(75, 23)
        Me.cmdEventRefresh.TabIndex = 6
        Me.cmdEventRefresh.Text = "Refresh"
        Me.cmdEventRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 2
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.txtKeepEvent, 1, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(165, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 1
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(267, 27)
        Me.TableLayoutPanel3.TabIndex = 21
        '
        'txtKeepEvent
        '
        Me.txtKeepEvent.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtKeepEvent.Location = New System.Drawing.Point(136, 3)
        Me.txtKeepEvent.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.txtKeepEvent.Name = "txtKeepEvent"
        Me.txtKeepEvent.Size = New System.Drawing.Size(56, 21)
        Me.txtKeepEvent.TabIndex = 15
        Me.txtKeepEvent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(127, 27)
        Me.Label1.TabIndex = 14
        Me.Label1.Text = "Keep history for (days)"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox7, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.GroupBox1, 0, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(744, 59)
        Me.TableLayoutPanel2.TabIndex = 8
        '
        'TabControl1
        '
        Me.TabControl1.CanReorderTabs = True
        Me.TabControl1.Controls.Add(Me.TabControlPanel1)
        Me.TabControl1.Controls.Add(Me.TabControlPanel2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedTabFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.TabControl1.SelectedTabIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(871, 513)
        Me.TabControl1.Style = DevComponents.DotNetBar.eTabStripStyle.SimulatedTheme
        Me.TabControl1.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.TabControl1.Tabs.Add(Me.BRILETECSystem)
        Me.TabControl1.Tabs.Add(Me.ScheduleHistory)
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.tabHistory)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(26, 0)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(845, 513)
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.FromArgb(CType(CType(251, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(127, Byte), Integer), CType(CType(157, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.TabIndex = 2
        Me.TabControlPanel2.TabItem = Me.ScheduleHistory
        '
        'tabHistory
        '
        Me.tabHistory.CanReorderTabs = True
        Me.tabHistory.Controls.Add(Me.TabControlPanel4)
        Me.tabHistory.Controls.Add(Me.TabControlPanel14)
        Me.tabHistory.Controls.Add(Me.TabControlPanel13)
        Me.tabHistory.Controls.Add(Me.TabControlPanel12)
        Me.tabHistory.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabHistory.Location = New System.Drawing.Point(1, 1)
        Me.tabHistory.Name = "tabHistory"
        Me.tabHistory.SelectedTabFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tabHistory.SelectedTabIndex = 0
        Me.tabHistory.Size = New System.Drawing.Size(843, 511)
        Me.tabHistory.Style = DevComponents.DotNetBar.eTabStripStyle.Office2007Document
        Me.tabHistory.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        Me.tabHistory.TabIndex = 0
        Me.tabHistory.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
        Me.tabHistory.Tabs.Add(Me.tbSingle)
        Me.tabHistory.Tabs.Add(Me.tbPackages)
        Me.tabHistory.Tabs.Add(Me.tbEvent)
        Me.tabHistory.Tabs.Add(Me.tbAutomation)
        '
        'TabControlPanel4
        '
        Me.TabControlPanel4.Controls.Add(Me.tvSingle)
        Me.TabControlPanel4.Controls.Add(Me.FlowLayoutPanel3)
        Me.TabControlPanel4.Controls.Add(Me.FlowLayoutPanel6)
        Me.TabControlPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel4.Location = New System.Drawing.Point(97, 0)
        Me.TabControlPanel4.Name = "TabControlPanel4"
        Me.TabControlPanel4.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel4.Size = New System.Drawing.Size(746, 511)
        Me.TabControlPanel4.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel4.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel4.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel4.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel4.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel4.TabIndex = 1
        Me.TabControlPanel4.TabItem = Me.tbSingle
        '
        'tvSingle
        '
        Me.tvSingle.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tvSingle.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvSingle.HideSelection = False
        Me.tvSingle.ImageIndex = 0
        Me.tvSingle.ImageList = Me.imgSingle
        Me.tvSingle.Indent = 19
        Me.tvSingle.ItemHeight = 16
        Me.tvSingle.Location = New System.Drawing.Point(1, 91)
        Me.tvSingle.Name = "tvSingle"
        Me.tvSingle.SelectedImageIndex = 0
        Me.tvSingle.Size = New System.Drawing.Size(744, 419)
        Me.tvSingle.TabIndex = 0
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel3.Controls.Add(Me.cmdSingleClear)
        Me.FlowLayoutPanel3.Controls.Add(Me.cmdSingleRefresh)
        Me.FlowLayoutPanel3.Controls.Add(Me.TableLayoutPanel6)
        Me.FlowLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(1, 59)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(744, 32)
        Me.FlowLayoutPanel3.TabIndex = 11
        '
        'cmdSingleClear
        '
        Me.cmdSingleClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSingleClear.Image = CType(resources.GetObject("cmdSingleClear.Image"), System.Drawing.Image)
        Me.cmdSingleClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSingleClear.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSingleClear.Location = New System.Drawing.Point(3, 3)
        Me.cmdSingleClear.Name = "cmdSingleClear"
        Me.cmdSingleClear.Size = New System.Drawing.Size(75, 23)
        Me.cmdSingleClear.TabIndex = 9
        Me.cmdSingleClear.Text = "Clear"
        Me.cmdSingleClear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdSingleRefresh
        '
        Me.cmdSingleRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSingleRefresh.Image = CType(resources.GetObject("cmdSingleRefresh.Image"), System.Drawing.Image)
        Me.cmdSingleRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSingleRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSingleRefresh.Location = New System.Drawing.Point(84, 3)
        Me.cmdSingleRefresh.Name = "cmdSingleRefresh"
        Me.cmdSingleRefresh.Size = New System.Drawing.Size(75, 23)
        Me.cmdSingleRefresh.TabIndex = 8
        Me.cmdSingleRefresh.Text = "Refresh"
        Me.cmdSingleRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel6
        '
        Me.TableLayoutPanel6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel6.ColumnCount = 2
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel6.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel6.Controls.Add(Me.txtKeepSingle, 1, 0)
        Me.TableLayoutPanel6.Controls.Add(Me.Label13, 0, 0)
        Me.TableLayoutPanel6.Location = New System.Drawing.Point(165, 3)
        Me.TableLayoutPanel6.Name = "TableLayoutPanel6"
        Me.TableLayoutPanel6.RowCount = 1
        Me.TableLayoutPanel6.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel6.Size = New System.Drawing.Size(273, 23)
        Me.TableLayoutPanel6.TabIndex = 17
        '
        'txtKeepSingle
        '
        Me.txtKeepSingle.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtKeepSingle.Location = New System.Drawing.Point(131, 3)
        Me.txtKeepSingle.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.txtKeepSingle.Name = "txtKeepSingle"
        Me.txtKeepSingle.Size = New System.Drawing.Size(56, 21)
        Me.txtKeepSingle.TabIndex = 12
        Me.txtKeepSingle.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(3, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(122, 23)
        Me.Label13.TabIndex = 11
        Me.Label13.Text = "Keep history for (days)"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FlowLayoutPanel6
        '
        Me.FlowLayoutPanel6.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel6.Controls.Add(Me.grpSingleSort)
        Me.FlowLayoutPanel6.Controls.Add(Me.GroupBox8)
        Me.FlowLayoutPanel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel6.Location = New System.Drawing.Point(1, 1)
        Me.FlowLayoutPanel6.Name = "FlowLayoutPanel6"
        Me.FlowLayoutPanel6.Size = New System.Drawing.Size(744, 58)
        Me.FlowLayoutPanel6.TabIndex = 16
        '
        'grpSingleSort
        '
        Me.grpSingleSort.BackColor = System.Drawing.Color.Transparent
        Me.grpSingleSort.Controls.Add(Me.optSingleAsc)
        Me.grpSingleSort.Controls.Add(Me.optSingleDesc)
        Me.grpSingleSort.Location = New System.Drawing.Point(3, 3)
        Me.grpSingleSort.Name = "grpSingleSort"
        Me.grpSingleSort.Size = New System.Drawing.Size(272, 48)
        Me.grpSingleSort.TabIndex = 2
        Me.grpSingleSort.TabStop = False
        Me.grpSingleSort.Text = "Sort"
        '
        'optSingleAsc
        '
        Me.optSingleAsc.Checked = True
        Me.optSingleAsc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optSingleAsc.Location = New System.Drawing.Point(16, 16)
        Me.optSingleAsc.Name = "optSingleAsc"
        Me.optSingleAsc.Size = New System.Drawing.Size(120, 24)
        Me.optSingleAsc.TabIndex = 1
        Me.optSingleAsc.TabStop = True
        Me.optSingleAsc.Tag = "ASC"
        Me.optSingleAsc.Text = "Ascending Order"
        '
        'optSingleDesc
        '
        Me.optSingleDesc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optSingleDesc.Location = New System.Drawing.Point(144, 16)
        Me.optSingleDesc.Name = "optSingleDesc"
        Me.optSingleDesc.Size = New System.Drawing.Size(120, 24)
        Me.optSingleDesc.TabIndex = 0
        Me.optSingleDesc.Tag = "DESC"
        Me.optSingleDesc.Text = "Descending Order"
        '
        'GroupBox8
        '
        Me.GroupBox8.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox8.Controls.Add(Me.chkSingleFilter)
        Me.GroupBox8.Location = New System.Drawing.Point(281, 3)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(272, 48)
        Me.GroupBox8.TabIndex = 10
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Filter"
        '
        'chkSingleFilter
        '
        Me.chkSingleFilter.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkSingleFilter.Location = New System.Drawing.Point(8, 16)
        Me.chkSingleFilter.Name = "chkSingleFilter"
        Me.chkSingleFilter.Size = New System.Drawing.Size(256, 24)
        Me.chkSingleFilter.TabIndex = 0
        Me.chkSingleFilter.Text = "Do not show disabled schedules"
        '
        'tbSingle
        '
        Me.tbSingle.AttachedControl = Me.TabControlPanel4
        Me.tbSingle.Image = CType(resources.GetObject("tbSingle.Image"), System.Drawing.Image)
        Me.tbSingle.Name = "tbSingle"
        Me.tbSingle.Text = "Single"
        '
        'TabControlPanel14
        '
        Me.TabControlPanel14.Controls.Add(Me.tvAutoHistory)
        Me.TabControlPanel14.Controls.Add(Me.FlowLayoutPanel2)
        Me.TabControlPanel14.Controls.Add(Me.TableLayoutPanel1)
        Me.TabControlPanel14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel14.Location = New System.Drawing.Point(97, 0)
        Me.TabControlPanel14.Name = "TabControlPanel14"
        Me.TabControlPanel14.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel14.Size = New System.Drawing.Size(746, 511)
        Me.TabControlPanel14.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel14.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel14.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel14.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel14.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel14.TabIndex = 4
        Me.TabControlPanel14.TabItem = Me.tbAutomation
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdAutoClear)
        Me.FlowLayoutPanel2.Controls.Add(Me.cmdAutoRefresh)
        Me.FlowLayoutPanel2.Controls.Add(Me.TableLayoutPanel7)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(1, 58)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(744, 34)
        Me.FlowLayoutPanel2.TabIndex = 22
        '
        'cmdAutoClear
        '
        Me.cmdAutoClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAutoClear.Image = CType(resources.GetObject("cmdAutoClear.Image"), System.Drawing.Image)
        Me.cmdAutoClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAutoClear.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAutoClear.Location = New System.Drawing.Point(3, 3)
        Me.cmdAutoClear.Name = "cmdAutoClear"
        Me.cmdAutoClear.Size = New System.Drawing.Size(75, 23)
        Me.cmdAutoClear.TabIndex = 7
        Me.cmdAutoClear.Text = "Clear"
        Me.cmdAutoClear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdAutoRefresh
        '
        Me.cmdAutoRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAutoRefresh.Image = CType(resources.GetObject("cmdAutoRefresh.Image"), System.Drawing.Image)
        Me.cmdAutoRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAutoRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAutoRefresh.Location = New System.Drawing.Point(84, 3)
        Me.cmdAutoRefresh.Name = "cmdAutoRefresh"
        Me.cmdAutoRefresh.Size = New System.Drawing.Size(75, 23)
        Me.cmdAutoRefresh.TabIndex = 6
        Me.cmdAutoRefresh.Text = "Refresh"
        Me.cmdAutoRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.ColumnCount = 2
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.txtAutoKeep, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label14, 0, 0)
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(165, 3)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(267, 27)
        Me.TableLayoutPanel7.TabIndex = 21
        '
        'txtAutoKeep
        '
        Me.txtAutoKeep.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtAutoKeep.Location = New System.Drawing.Point(136, 3)
        Me.txtAutoKeep.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.txtAutoKeep.Name = "txtAutoKeep"
        Me.txtAutoKeep.Size = New System.Drawing.Size(56, 21)
        Me.txtAutoKeep.TabIndex = 15
        Me.txtAutoKeep.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(3, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(127, 27)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "Keep history for (days)"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox10, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.grpSort, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(1, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(744, 57)
        Me.TableLayoutPanel1.TabIndex = 14
        '
        'tbAutomation
        '
        Me.tbAutomation.AttachedControl = Me.TabControlPanel14
        Me.tbAutomation.Image = CType(resources.GetObject("tbAutomation.Image"), System.Drawing.Image)
        Me.tbAutomation.Name = "tbAutomation"
        Me.tbAutomation.Text = "Automation"
        '
        'TabControlPanel12
        '
        Me.TabControlPanel12.Controls.Add(Me.tvPackage)
        Me.TabControlPanel12.Controls.Add(Me.FlowLayoutPanel7)
        Me.TabControlPanel12.Controls.Add(Me.FlowLayoutPanel4)
        Me.TabControlPanel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel12.Location = New System.Drawing.Point(97, 0)
        Me.TabControlPanel12.Name = "TabControlPanel12"
        Me.TabControlPanel12.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel12.Size = New System.Drawing.Size(746, 511)
        Me.TabControlPanel12.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
        Me.TabControlPanel12.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel12.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel12.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel12.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Top Or DevComponents.DotNetBar.eBorderSide.Right) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel12.TabIndex = 2
        Me.TabControlPanel12.TabItem = Me.tbPackages
        '
        'tvPackage
        '
        Me.tvPackage.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tvPackage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvPackage.HideSelection = False
        Me.tvPackage.ImageIndex = 0
        Me.tvPackage.ImageList = Me.imgPackage
        Me.tvPackage.Indent = 19
        Me.tvPackage.ItemHeight = 16
        Me.tvPackage.Location = New System.Drawing.Point(1, 90)
        Me.tvPackage.Name = "tvPackage"
        Me.tvPackage.SelectedImageIndex = 0
        Me.tvPackage.Size = New System.Drawing.Size(744, 420)
        Me.tvPackage.TabIndex = 0
        '
        'FlowLayoutPanel7
        '
        Me.FlowLayoutPanel7.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel7.Controls.Add(Me.cmdPackClear)
        Me.FlowLayoutPanel7.Controls.Add(Me.cmdPackRefresh)
        Me.FlowLayoutPanel7.Controls.Add(Me.TableLayoutPanel4)
        Me.FlowLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel7.Location = New System.Drawing.Point(1, 56)
        Me.FlowLayoutPanel7.Name = "FlowLayoutPanel7"
        Me.FlowLayoutPanel7.Size = New System.Drawing.Size(744, 34)
        Me.FlowLayoutPanel7.TabIndex = 20
        '
        'cmdPackClear
        '
        Me.cmdPackClear.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPackClear.Image = CType(resources.GetObject("cmdPackClear.Image"), System.Drawing.Image)
        Me.cmdPackClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPackClear.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdPackClear.Location = New System.Drawing.Point(3, 3)
        Me.cmdPackClear.Name = "cmdPackClear"
        Me.cmdPackClear.Size = New System.Drawing.Size(75, 23)
        Me.cmdPackClear.TabIndex = 7
        Me.cmdPackClear.Text = "Clear"
        Me.cmdPackClear.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdPackRefresh
        '
        Me.cmdPackRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdPackRefresh.Image = CType(resources.GetObject("cmdPackRefresh.Image"), System.Drawing.Image)
        Me.cmdPackRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPackRefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdPackRefresh.Location = New System.Drawing.Point(84, 3)
        Me.cmdPackRefresh.Name = "cmdPackRefresh"
        Me.cmdPackRefresh.Size = New System.Drawing.Size(75, 23)
        Me.cmdPackRefresh.TabIndex = 6
        Me.cmdPackRefresh.Text = "Refresh"
        Me.cmdPackRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 2
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.txtKeepPack, 1, 0)
        Me.TableLayoutPanel4.Controls.Add(Me.Label16, 0, 0)
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(165, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 1
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(267, 27)
        Me.TableLayoutPanel4.TabIndex = 21
        '
        'txtKeepPack
        '
        Me.txtKeepPack.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtKeepPack.Location = New System.Drawing.Point(136, 3)
        Me.txtKeepPack.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.txtKeepPack.Name = "txtKeepPack"
        Me.txtKeepPack.Size = New System.Drawing.Size(56, 21)
        Me.txtKeepPack.TabIndex = 15
        Me.txtKeepPack.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(3, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(127, 27)
        Me.Label16.TabIndex = 14
        Me.Label16.Text = "Keep history for (days)"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.BackColor = System.Drawing.Color.Transparent
        Me.FlowLayoutPanel4.Controls.Add(Me.grpPackageSort)
        Me.FlowLayoutPanel4.Controls.Add(Me.GroupBox9)
        Me.FlowLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(1, 1)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(744, 55)
        Me.FlowLayoutPanel4.TabIndex = 19
        '
        'grpPackageSort
        '
        Me.grpPackageSort.BackColor = System.Drawing.Color.Transparent
        Me.grpPackageSort.Controls.Add(Me.optPackageAsc)
        Me.grpPackageSort.Controls.Add(Me.optPackageDesc)
        Me.grpPackageSort.Location = New System.Drawing.Point(3, 3)
        Me.grpPackageSort.Name = "grpPackageSort"
        Me.grpPackageSort.Size = New System.Drawing.Size(261, 44)
        Me.grpPackageSort.TabIndex = 1
        Me.grpPackageSort.TabStop = False
        Me.grpPackageSort.Text = "Sort"
        '
        'optPackageAsc
        '
        Me.optPackageAsc.Checked = True
        Me.optPackageAsc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optPackageAsc.Location = New System.Drawing.Point(16, 16)
        Me.optPackageAsc.Name = "optPackageAsc"
        Me.optPackageAsc.Size = New System.Drawing.Size(120, 24)
        Me.optPackageAsc.TabIndex = 1
        Me.optPackageAsc.TabStop = True
        Me.optPackageAsc.Tag = "ASC"
        Me.optPackageAsc.Text = "Ascending Order"
        '
        'optPackageDesc
        '
        Me.optPackageDesc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optPackageDesc.Location = New System.Drawing.Point(144, 16)
        Me.optPackageDesc.Name = "optPackageDesc"
        Me.optPackageDesc.Size = New System.Drawing.Size(120, 24)
        Me.optPackageDesc.TabIndex = 0
        Me.optPackageDesc.Tag = "DESC"
        Me.optPackageDesc.Text = "Descending Order"
        '
        'GroupBox9
        '
        Me.GroupBox9.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox9.Controls.Add(Me.chkPackageFilter)
        Me.GroupBox9.Location = New System.Drawing.Point(270, 3)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(261, 44)
        Me.GroupBox9.TabIndex = 11
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Filter"
        '
        'chkPackageFilter
        '
        Me.chkPackageFilter.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkPackageFilter.Location = New System.Drawing.Point(8, 16)
        Me.chkPackageFilter.Name = "chkPackageFilter"
        Me.chkPackageFilter.Size = New System.Drawing.Size(256, 24)
        Me.chkPackageFilter.TabIndex = 0
        Me.chkPackageFilter.Text = "Do not show disabled schedules"
        '
        'tbPackages
        '
        Me.tbPackages.AttachedControl = Me.TabControlPanel12
        Me.tbPackages.Image = CType(resources.GetObject("tbPackages.Image"), System.Drawing.Image)
        Me.tbPackages.Name = "tbPackages"
        Me.tbPackages.Text = "Packages"
        '
        'ScheduleHistory
        '
        Me.ScheduleHistory.AttachedControl = Me.TabControlPanel2
        Me.ScheduleHistory.Image = CType(resources.GetObject("ScheduleHistory.Image"), System.Drawing.Image)
        Me.ScheduleHistory.Name = "ScheduleHistory"
        Me.ScheduleHistory.Text = "Schedule History"
        '
        'frmSystemMonitor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(871, 513)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ForeColor = System.Drawing.Color.Navy
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmSystemMonitor"
        Me.ShowInTaskbar = False
        Me.Text = "System Monitor"
        CType(Me.txtKeepLogs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.muRR.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.grpSort.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.txtKeep, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmScheduleMon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel9.ResumeLayout(False)
        Me.FlowLayoutPanel11.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.txtzRpt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.tmEmailQueue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControlPanel1.ResumeLayout(False)
        CType(Me.tabBRILETEC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabBRILETEC.ResumeLayout(False)
        Me.TabControlPanel3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.TabControlPanel9.ResumeLayout(False)
        Me.TabControlPanel5.ResumeLayout(False)
        Me.TableLayoutPanel8.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TabControlPanel11.ResumeLayout(False)
        Me.TabControlPanel15.ResumeLayout(False)
        Me.TableLayoutPanel10.ResumeLayout(False)
        Me.TabControlPanel10.ResumeLayout(False)
        Me.FlowLayoutPanel10.ResumeLayout(False)
        Me.TabControlPanel8.ResumeLayout(False)
        Me.FlowLayoutPanel9.ResumeLayout(False)
        Me.TabControlPanel7.ResumeLayout(False)
        Me.TabControlPanel7.PerformLayout()
        Me.FlowLayoutPanel8.ResumeLayout(False)
        Me.TabControlPanel6.ResumeLayout(False)
        Me.FlowLayoutPanel5.ResumeLayout(False)
        Me.TabControlPanel13.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        CType(Me.txtKeepEvent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.TabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabControlPanel2.ResumeLayout(False)
        CType(Me.tabHistory, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabHistory.ResumeLayout(False)
        Me.TabControlPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        CType(Me.txtKeepSingle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel6.ResumeLayout(False)
        Me.grpSingleSort.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.TabControlPanel14.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        CType(Me.txtAutoKeep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControlPanel12.ResumeLayout(False)
        Me.FlowLayoutPanel7.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        CType(Me.txtKeepPack, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.grpPackageSort.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
