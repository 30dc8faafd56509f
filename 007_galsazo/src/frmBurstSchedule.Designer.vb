Partial Class frmBurstSchedule
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Step1 As System.Windows.Forms.Panel
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents cmdDbLoc As System.Windows.Forms.Button
    Friend WithEvents txtDBLoc As System.Windows.Forms.TextBox
    Friend WithEvents cmdLoc As System.Windows.Forms.Button
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtKeyWord As System.Windows.Forms.TextBox
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuContacts As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuMAPI As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMARS As System.Windows.Forms.MenuItem
    Friend WithEvents fbg As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents ep As System.Windows.Forms.ErrorProvider
    Friend WithEvents Step2 As System.Windows.Forms.Panel
    Friend WithEvents UcSet As galsazo.ucScheduleSet
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAutorefresh As System.Windows.Forms.CheckBox
    Friend WithEvents cmdTestRpt As System.Windows.Forms.Button
    Friend WithEvents lsvParameters As System.Windows.Forms.ListView
    Friend WithEvents cmdAdvanced As System.Windows.Forms.Button
    Friend WithEvents cmdParameters As System.Windows.Forms.Button
    Friend WithEvents cmdSubreports As System.Windows.Forms.Button
    Friend WithEvents txtFormula As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Step5 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents lsvSections As System.Windows.Forms.ListView
    Friend WithEvents chkBursting As System.Windows.Forms.CheckBox
    Friend WithEvents cmdLoginTest As System.Windows.Forms.Button
    Friend WithEvents UcLogin As galsazo.ucLoginDetails
    Friend WithEvents txtSnapshots As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkSnapshots As System.Windows.Forms.CheckBox
    Friend WithEvents chkSavedData As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Step6 As System.Windows.Forms.Panel
    Friend WithEvents UcBlank As galsazo.ucBlankAlert
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbRetry As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkAssumeFail As System.Windows.Forms.CheckBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmbAssumeFail As System.Windows.Forms.NumericUpDown
    Friend WithEvents Step7 As System.Windows.Forms.Panel
    Friend WithEvents UcTasks As galsazo.ucTasks
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblStep As System.Windows.Forms.Label
    Friend WithEvents cmdFinish As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents UcDest As galsazo.ucBursting
    Friend WithEvents Step4 As System.Windows.Forms.Panel
    Friend WithEvents Step3 As System.Windows.Forms.Panel
    Friend WithEvents cmdAdvancedLogin As System.Windows.Forms.Button
    Friend WithEvents Footer1 As WizardFooter.Footer
    Friend WithEvents DividerLabel1 As galsazo.DividerLabel

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBurstSchedule))
        Me.Step1 = New System.Windows.Forms.Panel()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.cmdDbLoc = New System.Windows.Forms.Button()
        Me.txtDBLoc = New System.Windows.Forms.TextBox()
        Me.cmdLoc = New System.Windows.Forms.Button()
        Me.txtFolder = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtKeyWord = New System.Windows.Forms.TextBox()
        Me.ofd = New System.Windows.Forms.OpenFileDialog()
        Me.mnuContacts = New System.Windows.Forms.ContextMenu()
        Me.mnuMAPI = New System.Windows.Forms.MenuItem()
        Me.mnuMARS = New System.Windows.Forms.MenuItem()
        Me.ep = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.lsvParameters = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.cmdAdvanced = New System.Windows.Forms.Button()
        Me.cmdParameters = New System.Windows.Forms.Button()
        Me.cmdSubreports = New System.Windows.Forms.Button()
        Me.cmdAdvancedLogin = New System.Windows.Forms.Button()
        Me.Step2 = New System.Windows.Forms.Panel()
        Me.UcSet = New galsazo.ucScheduleSet()
        Me.Step4 = New System.Windows.Forms.Panel()
        Me.UcDest = New galsazo.ucBursting()
        Me.Step3 = New System.Windows.Forms.Panel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkAutorefresh = New System.Windows.Forms.CheckBox()
        Me.cmdTestRpt = New System.Windows.Forms.Button()
        Me.txtFormula = New System.Windows.Forms.TextBox()
        Me.Step5 = New System.Windows.Forms.Panel()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.lsvSections = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.chkBursting = New System.Windows.Forms.CheckBox()
        Me.cmdLoginTest = New System.Windows.Forms.Button()
        Me.UcLogin = New galsazo.ucLoginDetails()
        Me.txtSnapshots = New System.Windows.Forms.NumericUpDown()
        Me.chkSnapshots = New System.Windows.Forms.CheckBox()
        Me.chkSavedData = New System.Windows.Forms.CheckBox()
        Me.Step6 = New System.Windows.Forms.Panel()
        Me.UcBlank = New galsazo.ucBlankAlert()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.cmbRetry = New System.Windows.Forms.NumericUpDown()
        Me.chkAssumeFail = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.cmbAssumeFail = New System.Windows.Forms.NumericUpDown()
        Me.Step7 = New System.Windows.Forms.Panel()
        Me.UcTasks = New galsazo.ucTasks()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblStep = New System.Windows.Forms.Label()
        Me.cmdFinish = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdBack = New System.Windows.Forms.Button()
        Me.fbg = New System.Windows.Forms.FolderBrowserDialog()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Footer1 = New WizardFooter.Footer()
        Me.DividerLabel1 = New galsazo.DividerLabel()
        Me.Step1.SuspendLayout()
        CType(Me.ep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Step2.SuspendLayout()
        Me.Step4.SuspendLayout()
        Me.Step3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Step5.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.txtSnapshots, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Step6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.cmbRetry, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmbAssumeFail, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Step7.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Step1
        '
        Me.Step1.BackColor = System.Drawing.SystemColors.Control
        Me.Step1.Controls.Add(Me.txtDesc)
        Me.Step1.Controls.Add(Me.cmdDbLoc)
        Me.Step1.Controls.Add(Me.txtDBLoc)
        Me.Step1.Controls.Add(Me.cmdLoc)
        Me.Step1.Controls.Add(Me.txtFolder)
        Me.Step1.Controls.Add(Me.Label4)
        Me.Step1.Controls.Add(Me.Label3)
        Me.Step1.Controls.Add(Me.txtName)
        Me.Step1.Controls.Add(Me.Label2)
        Me.Step1.Controls.Add(Me.Label1)
        Me.Step1.Controls.Add(Me.Label7)
        Me.Step1.Controls.Add(Me.txtKeyWord)
        Me.Step1.Location = New System.Drawing.Point(0, 72)
        Me.Step1.Name = "Step1"
        Me.Step1.Size = New System.Drawing.Size(440, 352)
        Me.Step1.TabIndex = 2
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(8, 168)
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDesc.Size = New System.Drawing.Size(360, 128)
        Me.txtDesc.TabIndex = 5
        Me.txtDesc.Tag = "memo"
        '
        'cmdDbLoc
        '
        Me.cmdDbLoc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDbLoc.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDbLoc.Image = CType(resources.GetObject("cmdDbLoc.Image"), System.Drawing.Image)
        Me.cmdDbLoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDbLoc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDbLoc.Location = New System.Drawing.Point(312, 72)
        Me.cmdDbLoc.Name = "cmdDbLoc"
        Me.cmdDbLoc.Size = New System.Drawing.Size(56, 21)
        Me.cmdDbLoc.TabIndex = 3
        Me.cmdDbLoc.Text = "..."
        Me.cmdDbLoc.UseVisualStyleBackColor = False
        '
        'txtDBLoc
        '
        Me.txtDBLoc.BackColor = System.Drawing.Color.White
        Me.txtDBLoc.ForeColor = System.Drawing.Color.Blue
        Me.txtDBLoc.Location = New System.Drawing.Point(8, 72)
        Me.txtDBLoc.Name = "txtDBLoc"
        Me.txtDBLoc.ReadOnly = True
        Me.txtDBLoc.Size = New System.Drawing.Size(296, 21)
        Me.txtDBLoc.TabIndex = 2
        '
        'cmdLoc
        '
        Me.cmdLoc.BackColor = System.Drawing.SystemColors.Control
        Me.cmdLoc.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdLoc.Image = CType(resources.GetObject("cmdLoc.Image"), System.Drawing.Image)
        Me.cmdLoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLoc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdLoc.Location = New System.Drawing.Point(312, 24)
        Me.cmdLoc.Name = "cmdLoc"
        Me.cmdLoc.Size = New System.Drawing.Size(56, 21)
        Me.cmdLoc.TabIndex = 1
        Me.cmdLoc.Text = "...."
        Me.cmdLoc.UseVisualStyleBackColor = False
        '
        'txtFolder
        '
        Me.txtFolder.BackColor = System.Drawing.Color.White
        Me.txtFolder.ForeColor = System.Drawing.Color.Blue
        Me.txtFolder.Location = New System.Drawing.Point(8, 24)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.ReadOnly = True
        Me.txtFolder.Size = New System.Drawing.Size(296, 21)
        Me.txtFolder.TabIndex = 0
        Me.txtFolder.Tag = "1"
        '
        'Label4
        '
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(208, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Create In"
        '
        'Label3
        '
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(8, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(208, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Report  Location"
        '
        'txtName
        '
        Me.txtName.ForeColor = System.Drawing.Color.Blue
        Me.txtName.Location = New System.Drawing.Point(8, 120)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(360, 21)
        Me.txtName.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(8, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(208, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Schedule Name"
        '
        'Label1
        '
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(8, 152)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(208, 16)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Description (optional)"
        '
        'Label7
        '
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(8, 304)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(208, 16)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Keyword (optional)"
        '
        'txtKeyWord
        '
        Me.txtKeyWord.BackColor = System.Drawing.Color.White
        Me.txtKeyWord.ForeColor = System.Drawing.Color.Blue
        Me.txtKeyWord.Location = New System.Drawing.Point(8, 320)
        Me.txtKeyWord.Name = "txtKeyWord"
        Me.txtKeyWord.Size = New System.Drawing.Size(360, 21)
        Me.txtKeyWord.TabIndex = 6
        Me.txtKeyWord.Tag = "memo"
        '
        'ofd
        '
        Me.ofd.DefaultExt = "*.mdb"
        Me.ofd.Filter = "Crystal Reports|*.rpt|All Files|*.*"
        '
        'mnuContacts
        '
        Me.mnuContacts.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMAPI, Me.mnuMARS})
        '
        'mnuMAPI
        '
        Me.mnuMAPI.Index = 0
        Me.mnuMAPI.Text = "MAPI Address Book"
        '
        'mnuMARS
        '
        Me.mnuMARS.Index = 1
        Me.mnuMARS.Text = "BRILETEC Address Book"
        '
        'ep
        '
        Me.ep.ContainerControl = Me
        Me.ep.Icon = CType(resources.GetObject("ep.Icon"), System.Drawing.Icon)
        '
        'lsvParameters
        '
        Me.lsvParameters.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lsvParameters.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lsvParameters.ForeColor = System.Drawing.Color.Blue
        Me.lsvParameters.FullRowSelect = True
        Me.lsvParameters.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvParameters.Location = New System.Drawing.Point(8, 16)
        Me.lsvParameters.Name = "lsvParameters"
        Me.lsvParameters.Size = New System.Drawing.Size(424, 248)
        Me.lsvParameters.TabIndex = 9
        Me.ToolTip.SetToolTip(Me.lsvParameters, "Double-click a parameter to set its value")
        Me.lsvParameters.UseCompatibleStateImageBehavior = False
        Me.lsvParameters.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Parameter Name"
        Me.ColumnHeader1.Width = 215
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Parameter Value"
        Me.ColumnHeader2.Width = 204
        '
        'cmdAdvanced
        '
        Me.cmdAdvanced.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdvanced.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmdAdvanced.ForeColor = System.Drawing.Color.Navy
        Me.cmdAdvanced.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAdvanced.Location = New System.Drawing.Point(88, 272)
        Me.cmdAdvanced.Name = "cmdAdvanced"
        Me.cmdAdvanced.Size = New System.Drawing.Size(75, 23)
        Me.cmdAdvanced.TabIndex = 10
        Me.cmdAdvanced.Text = "Advanced"
        Me.ToolTip.SetToolTip(Me.cmdAdvanced, "Click me to edit the report's selection formula")
        Me.cmdAdvanced.UseVisualStyleBackColor = False
        '
        'cmdParameters
        '
        Me.cmdParameters.BackColor = System.Drawing.SystemColors.Control
        Me.cmdParameters.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmdParameters.ForeColor = System.Drawing.Color.Navy
        Me.cmdParameters.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdParameters.Location = New System.Drawing.Point(168, 272)
        Me.cmdParameters.Name = "cmdParameters"
        Me.cmdParameters.Size = New System.Drawing.Size(75, 23)
        Me.cmdParameters.TabIndex = 10
        Me.cmdParameters.Text = "Parameters"
        Me.ToolTip.SetToolTip(Me.cmdParameters, "Click me to edit the report's selection formula")
        Me.cmdParameters.UseVisualStyleBackColor = False
        '
        'cmdSubreports
        '
        Me.cmdSubreports.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSubreports.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmdSubreports.ForeColor = System.Drawing.Color.Navy
        Me.cmdSubreports.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSubreports.Location = New System.Drawing.Point(248, 272)
        Me.cmdSubreports.Name = "cmdSubreports"
        Me.cmdSubreports.Size = New System.Drawing.Size(75, 23)
        Me.cmdSubreports.TabIndex = 10
        Me.cmdSubreports.Text = "Subreports"
        Me.ToolTip.SetToolTip(Me.cmdSubreports, "Click me to edit the report's selection formula")
        Me.cmdSubreports.UseVisualStyleBackColor = False
        '
        'cmdAdvancedLogin
        '
        Me.cmdAdvancedLogin.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAdvancedLogin.Image = CType(resources.GetObject("cmdAdvancedLogin.Image"), System.Drawing.Image)
        Me.cmdAdvancedLogin.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAdvancedLogin.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAdvancedLogin.Location = New System.Drawing.Point(8, 304)
        Me.cmdAdvancedLogin.Name = "cmdAdvancedLogin"
        Me.cmdAdvancedLogin.Size = New System.Drawing.Size(88, 24)
        Me.cmdAdvancedLogin.TabIndex = 22
        Me.cmdAdvancedLogin.Text = "Advanced"
        Me.cmdAdvancedLogin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.cmdAdvancedLogin, "Click here to set login information for individual tables in the report")
        '
        'Step2
        '
        Me.Step2.BackColor = System.Drawing.SystemColors.Control
        Me.Step2.Controls.Add(Me.UcSet)
        Me.Step2.Location = New System.Drawing.Point(0, 72)
        Me.Step2.Name = "Step2"
        Me.Step2.Size = New System.Drawing.Size(440, 352)
        Me.Step2.TabIndex = 6
        Me.Step2.Visible = False
        '
        'UcSet
        '
        Me.UcSet.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.UcSet.Location = New System.Drawing.Point(8, 8)
        Me.UcSet.Name = "UcSet"
        Me.UcSet.Size = New System.Drawing.Size(424, 340)
        Me.UcSet.TabIndex = 0
        '
        'Step4
        '
        Me.Step4.BackColor = System.Drawing.SystemColors.Control
        Me.Step4.Controls.Add(Me.UcDest)
        Me.Step4.Location = New System.Drawing.Point(0, 72)
        Me.Step4.Name = "Step4"
        Me.Step4.Size = New System.Drawing.Size(440, 352)
        Me.Step4.TabIndex = 9
        Me.Step4.Visible = False
        '
        'UcDest
        '
        Me.UcDest.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.UcDest.Location = New System.Drawing.Point(8, 8)
        Me.UcDest.Name = "UcDest"
        Me.UcDest.Size = New System.Drawing.Size(424, 336)
        Me.UcDest.TabIndex = 0
        '
        'Step3
        '
        Me.Step3.BackColor = System.Drawing.SystemColors.Control
        Me.Step3.Controls.Add(Me.GroupBox3)
        Me.Step3.Controls.Add(Me.cmdTestRpt)
        Me.Step3.Controls.Add(Me.lsvParameters)
        Me.Step3.Controls.Add(Me.cmdAdvanced)
        Me.Step3.Controls.Add(Me.cmdParameters)
        Me.Step3.Controls.Add(Me.cmdSubreports)
        Me.Step3.Controls.Add(Me.txtFormula)
        Me.Step3.Location = New System.Drawing.Point(0, 72)
        Me.Step3.Name = "Step3"
        Me.Step3.Size = New System.Drawing.Size(440, 352)
        Me.Step3.TabIndex = 10
        Me.Step3.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkAutorefresh)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 296)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(424, 48)
        Me.GroupBox3.TabIndex = 13
        Me.GroupBox3.TabStop = False
        '
        'chkAutorefresh
        '
        Me.chkAutorefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAutorefresh.Location = New System.Drawing.Point(8, 16)
        Me.chkAutorefresh.Name = "chkAutorefresh"
        Me.chkAutorefresh.Size = New System.Drawing.Size(360, 24)
        Me.chkAutorefresh.TabIndex = 12
        Me.chkAutorefresh.Text = "Refresh the schedule before every execution"
        '
        'cmdTestRpt
        '
        Me.cmdTestRpt.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTestRpt.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmdTestRpt.ForeColor = System.Drawing.Color.Navy
        Me.cmdTestRpt.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdTestRpt.Location = New System.Drawing.Point(8, 272)
        Me.cmdTestRpt.Name = "cmdTestRpt"
        Me.cmdTestRpt.Size = New System.Drawing.Size(75, 23)
        Me.cmdTestRpt.TabIndex = 10
        Me.cmdTestRpt.Text = "Preview"
        Me.cmdTestRpt.UseVisualStyleBackColor = False
        '
        'txtFormula
        '
        Me.txtFormula.Location = New System.Drawing.Point(336, 168)
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.Size = New System.Drawing.Size(100, 21)
        Me.txtFormula.TabIndex = 11
        Me.txtFormula.Visible = False
        '
        'Step5
        '
        Me.Step5.Controls.Add(Me.GroupBox5)
        Me.Step5.Location = New System.Drawing.Point(0, 72)
        Me.Step5.Name = "Step5"
        Me.Step5.Size = New System.Drawing.Size(440, 352)
        Me.Step5.TabIndex = 17
        Me.Step5.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.cmdAdvancedLogin)
        Me.GroupBox5.Controls.Add(Me.lsvSections)
        Me.GroupBox5.Controls.Add(Me.chkBursting)
        Me.GroupBox5.Controls.Add(Me.cmdLoginTest)
        Me.GroupBox5.Controls.Add(Me.UcLogin)
        Me.GroupBox5.Controls.Add(Me.txtSnapshots)
        Me.GroupBox5.Controls.Add(Me.chkSnapshots)
        Me.GroupBox5.Controls.Add(Me.chkSavedData)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(424, 336)
        Me.GroupBox5.TabIndex = 16
        Me.GroupBox5.TabStop = False
        '
        'lsvSections
        '
        Me.lsvSections.CheckBoxes = True
        Me.lsvSections.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3})
        Me.lsvSections.FullRowSelect = True
        Me.lsvSections.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lsvSections.Location = New System.Drawing.Point(8, 200)
        Me.lsvSections.Name = "lsvSections"
        Me.lsvSections.Size = New System.Drawing.Size(408, 96)
        Me.lsvSections.TabIndex = 19
        Me.lsvSections.UseCompatibleStateImageBehavior = False
        Me.lsvSections.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "ColumnHeader"
        Me.ColumnHeader3.Width = 283
        '
        'chkBursting
        '
        Me.chkBursting.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkBursting.Location = New System.Drawing.Point(8, 176)
        Me.chkBursting.Name = "chkBursting"
        Me.chkBursting.Size = New System.Drawing.Size(296, 24)
        Me.chkBursting.TabIndex = 18
        Me.chkBursting.Text = "Enable Section/Group/Subreport bursting"
        '
        'cmdLoginTest
        '
        Me.cmdLoginTest.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdLoginTest.Image = CType(resources.GetObject("cmdLoginTest.Image"), System.Drawing.Image)
        Me.cmdLoginTest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLoginTest.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdLoginTest.Location = New System.Drawing.Point(336, 304)
        Me.cmdLoginTest.Name = "cmdLoginTest"
        Me.cmdLoginTest.Size = New System.Drawing.Size(75, 24)
        Me.cmdLoginTest.TabIndex = 16
        Me.cmdLoginTest.Text = "Preview"
        Me.cmdLoginTest.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UcLogin
        '
        Me.UcLogin.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.UcLogin.Location = New System.Drawing.Point(8, 16)
        Me.UcLogin.Name = "UcLogin"
        Me.UcLogin.Size = New System.Drawing.Size(414, 136)
        Me.UcLogin.TabIndex = 15
        '
        'txtSnapshots
        '
        Me.txtSnapshots.Enabled = False
        Me.txtSnapshots.Location = New System.Drawing.Point(360, 96)
        Me.txtSnapshots.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.txtSnapshots.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSnapshots.Name = "txtSnapshots"
        Me.txtSnapshots.Size = New System.Drawing.Size(56, 21)
        Me.txtSnapshots.TabIndex = 1
        Me.txtSnapshots.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSnapshots.Value = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtSnapshots.Visible = False
        '
        'chkSnapshots
        '
        Me.chkSnapshots.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkSnapshots.Location = New System.Drawing.Point(352, 48)
        Me.chkSnapshots.Name = "chkSnapshots"
        Me.chkSnapshots.Size = New System.Drawing.Size(56, 24)
        Me.chkSnapshots.TabIndex = 0
        Me.chkSnapshots.Text = "Enable snapshots and keep snapshots for"
        Me.chkSnapshots.Visible = False
        '
        'chkSavedData
        '
        Me.chkSavedData.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkSavedData.Location = New System.Drawing.Point(8, 152)
        Me.chkSavedData.Name = "chkSavedData"
        Me.chkSavedData.Size = New System.Drawing.Size(240, 24)
        Me.chkSavedData.TabIndex = 0
        Me.chkSavedData.Text = "Use data saved with the report"
        '
        'Step6
        '
        Me.Step6.BackColor = System.Drawing.SystemColors.Control
        Me.Step6.Controls.Add(Me.UcBlank)
        Me.Step6.Controls.Add(Me.GroupBox4)
        Me.Step6.Location = New System.Drawing.Point(0, 72)
        Me.Step6.Name = "Step6"
        Me.Step6.Size = New System.Drawing.Size(440, 352)
        Me.Step6.TabIndex = 18
        Me.Step6.Visible = False
        '
        'UcBlank
        '
        Me.UcBlank.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.UcBlank.Location = New System.Drawing.Point(8, 96)
        Me.UcBlank.Name = "UcBlank"
        Me.UcBlank.Size = New System.Drawing.Size(424, 248)
        Me.UcBlank.TabIndex = 7
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmbRetry)
        Me.GroupBox4.Controls.Add(Me.chkAssumeFail)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.cmbAssumeFail)
        Me.GroupBox4.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(424, 80)
        Me.GroupBox4.TabIndex = 6
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Error Handling"
        '
        'cmbRetry
        '
        Me.cmbRetry.ForeColor = System.Drawing.Color.Blue
        Me.cmbRetry.Location = New System.Drawing.Point(248, 24)
        Me.cmbRetry.Name = "cmbRetry"
        Me.cmbRetry.Size = New System.Drawing.Size(64, 21)
        Me.cmbRetry.TabIndex = 3
        Me.cmbRetry.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkAssumeFail
        '
        Me.chkAssumeFail.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkAssumeFail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAssumeFail.Location = New System.Drawing.Point(8, 48)
        Me.chkAssumeFail.Name = "chkAssumeFail"
        Me.chkAssumeFail.Size = New System.Drawing.Size(232, 24)
        Me.chkAssumeFail.TabIndex = 2
        Me.chkAssumeFail.Text = "Treat as failed if not completed in (mins)"
        '
        'Label24
        '
        Me.Label24.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label24.Location = New System.Drawing.Point(8, 26)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(216, 16)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "On error, retry executing the schedule"
        '
        'cmbAssumeFail
        '
        Me.cmbAssumeFail.Enabled = False
        Me.cmbAssumeFail.ForeColor = System.Drawing.Color.Blue
        Me.cmbAssumeFail.Location = New System.Drawing.Point(248, 50)
        Me.cmbAssumeFail.Name = "cmbAssumeFail"
        Me.cmbAssumeFail.Size = New System.Drawing.Size(64, 21)
        Me.cmbAssumeFail.TabIndex = 3
        Me.cmbAssumeFail.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Step7
        '
        Me.Step7.BackColor = System.Drawing.SystemColors.Control
        Me.Step7.Controls.Add(Me.UcTasks)
        Me.Step7.Location = New System.Drawing.Point(0, 72)
        Me.Step7.Name = "Step7"
        Me.Step7.Size = New System.Drawing.Size(440, 352)
        Me.Step7.TabIndex = 19
        Me.Step7.Visible = False
        '
        'UcTasks
        '
        Me.UcTasks.BackColor = System.Drawing.SystemColors.Control
        Me.UcTasks.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.UcTasks.ForeColor = System.Drawing.Color.Navy
        Me.UcTasks.Location = New System.Drawing.Point(8, 8)
        Me.UcTasks.m_defaultTaks = False
        Me.UcTasks.m_eventBased = False
        Me.UcTasks.m_eventID = 99999
        Me.UcTasks.Name = "UcTasks"
        Me.UcTasks.Size = New System.Drawing.Size(424, 336)
        Me.UcTasks.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = Global.galsazo.My.Resources.Resources.strip
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.lblStep)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(442, 56)
        Me.Panel1.TabIndex = 20
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(376, 3)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'lblStep
        '
        Me.lblStep.Font = New System.Drawing.Font("Tahoma", 15.75!)
        Me.lblStep.ForeColor = System.Drawing.Color.Navy
        Me.lblStep.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStep.Location = New System.Drawing.Point(8, 11)
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Size = New System.Drawing.Size(360, 32)
        Me.lblStep.TabIndex = 2
        Me.lblStep.Text = "Step 1: Report Setup"
        '
        'cmdFinish
        '
        Me.cmdFinish.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFinish.Image = CType(resources.GetObject("cmdFinish.Image"), System.Drawing.Image)
        Me.cmdFinish.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFinish.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdFinish.Location = New System.Drawing.Point(360, 445)
        Me.cmdFinish.Name = "cmdFinish"
        Me.cmdFinish.Size = New System.Drawing.Size(75, 25)
        Me.cmdFinish.TabIndex = 24
        Me.cmdFinish.Text = "&Finish"
        Me.cmdFinish.Visible = False
        '
        'cmdNext
        '
        Me.cmdNext.Enabled = False
        Me.cmdNext.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdNext.Image = CType(resources.GetObject("cmdNext.Image"), System.Drawing.Image)
        Me.cmdNext.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNext.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdNext.Location = New System.Drawing.Point(360, 445)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 25)
        Me.cmdNext.TabIndex = 23
        Me.cmdNext.Text = "&Next"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(280, 445)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 25)
        Me.cmdCancel.TabIndex = 26
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdBack
        '
        Me.cmdBack.Enabled = False
        Me.cmdBack.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBack.Image = CType(resources.GetObject("cmdBack.Image"), System.Drawing.Image)
        Me.cmdBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBack.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBack.Location = New System.Drawing.Point(200, 445)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(75, 25)
        Me.cmdBack.TabIndex = 25
        Me.cmdBack.Text = "&Back"
        '
        'Footer1
        '
        Me.Footer1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Footer1.Location = New System.Drawing.Point(0, 426)
        Me.Footer1.Name = "Footer1"
        Me.Footer1.Size = New System.Drawing.Size(456, 16)
        Me.Footer1.TabIndex = 27
        '
        'DividerLabel1
        '
        Me.DividerLabel1.BackColor = System.Drawing.Color.Transparent
        Me.DividerLabel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.DividerLabel1.LineStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.DividerLabel1.Location = New System.Drawing.Point(0, 56)
        Me.DividerLabel1.Name = "DividerLabel1"
        Me.DividerLabel1.Size = New System.Drawing.Size(442, 10)
        Me.DividerLabel1.Spacing = 0
        Me.DividerLabel1.TabIndex = 28
        '
        'frmBurstSchedule
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(442, 483)
        Me.ControlBox = False
        Me.Controls.Add(Me.Step1)
        Me.Controls.Add(Me.Step5)
        Me.Controls.Add(Me.Step2)
        Me.Controls.Add(Me.DividerLabel1)
        Me.Controls.Add(Me.Step4)
        Me.Controls.Add(Me.Step3)
        Me.Controls.Add(Me.Step6)
        Me.Controls.Add(Me.cmdFinish)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdBack)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Step7)
        Me.Controls.Add(Me.Footer1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmBurstSchedule"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bursting Schedule Wizard"
        Me.Step1.ResumeLayout(False)
        Me.Step1.PerformLayout()
        CType(Me.ep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Step2.ResumeLayout(False)
        Me.Step4.ResumeLayout(False)
        Me.Step3.ResumeLayout(False)
        Me.Step3.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.Step5.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.txtSnapshots, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Step6.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.cmbRetry, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmbAssumeFail, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Step7.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
