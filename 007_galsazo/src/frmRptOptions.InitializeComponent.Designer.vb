Partial Class frmRptOptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> 
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptOptions))
        Me.grpPDF = New System.Windows.Forms.GroupBox
        Me.tabPDF = New System.Windows.Forms.TabControl
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.btnPDF = New System.Windows.Forms.Button
        Me.chkPDFSecurity = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkPrint = New System.Windows.Forms.CheckBox
        Me.chkCopy = New System.Windows.Forms.CheckBox
        Me.chkEdit = New System.Windows.Forms.CheckBox
        Me.chkNotes = New System.Windows.Forms.CheckBox
        Me.chkFill = New System.Windows.Forms.CheckBox
        Me.chkAccess = New System.Windows.Forms.CheckBox
        Me.chkAssemble = New System.Windows.Forms.CheckBox
        Me.chkFullRes = New System.Windows.Forms.CheckBox
        Me.txtOwnerPassword = New System.Windows.Forms.TextBox
        Me.mnuInserter = New System.Windows.Forms.ContextMenu
        Me.mnuUndo = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuCut = New System.Windows.Forms.MenuItem
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.mnuPaste = New System.Windows.Forms.MenuItem
        Me.mnuDelete = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuSelectAll = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuDatabase = New System.Windows.Forms.MenuItem
        Me.MenuItem13 = New System.Windows.Forms.MenuItem
        Me.mnuSpell = New System.Windows.Forms.MenuItem
        Me.txtUserPassword = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtWatermark = New System.Windows.Forms.TextBox
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.cmbGroupList = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.chkPDFBookmark = New System.Windows.Forms.CheckBox
        Me.ofd = New System.Windows.Forms.OpenFileDialog
        Me.grpHTML = New System.Windows.Forms.GroupBox
        Me.chkMerge = New System.Windows.Forms.CheckBox
        Me.chkNavigator = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.tip = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbOptions = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.grpExcel = New System.Windows.Forms.GroupBox
        Me.tabExcel = New System.Windows.Forms.TabControl
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtWidth = New System.Windows.Forms.NumericUpDown
        Me.cmbObject = New System.Windows.Forms.ComboBox
        Me.optObject = New System.Windows.Forms.RadioButton
        Me.optWidth = New System.Windows.Forms.RadioButton
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.cmbPageHeader = New System.Windows.Forms.ComboBox
        Me.chkExportHF = New System.Windows.Forms.CheckBox
        Me.chkPageBreak = New System.Windows.Forms.CheckBox
        Me.chkShowGrid = New System.Windows.Forms.CheckBox
        Me.chkDateConv = New System.Windows.Forms.CheckBox
        Me.txtWorksheetName = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmbGroupColumns = New System.Windows.Forms.ComboBox
        Me.chkBurst = New System.Windows.Forms.CheckBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.chkExcelPass = New System.Windows.Forms.CheckBox
        Me.txtExcelPass = New System.Windows.Forms.TextBox
        Me.grpText = New System.Windows.Forms.GroupBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtCharPerInch = New System.Windows.Forms.NumericUpDown
        Me.txtLines = New System.Windows.Forms.NumericUpDown
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.grpODBC = New System.Windows.Forms.GroupBox
        Me.txtTableName = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.cmdConnect = New System.Windows.Forms.Button
        Me.grpCSV = New System.Windows.Forms.GroupBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.chkNoFormats = New System.Windows.Forms.CheckBox
        Me.chkDateformats = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.txtCharacter = New System.Windows.Forms.TextBox
        Me.optCharacter = New System.Windows.Forms.RadioButton
        Me.optTab = New System.Windows.Forms.RadioButton
        Me.txtDelimiter = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtPageFrom = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.optAllPages = New System.Windows.Forms.RadioButton
        Me.optPageRange = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPageTo = New System.Windows.Forms.NumericUpDown
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtInfoCreated = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtInfoTitle = New System.Windows.Forms.TextBox
        Me.txtInfoAuthor = New System.Windows.Forms.TextBox
        Me.txtInfoSubject = New System.Windows.Forms.TextBox
        Me.txtInfoKeywords = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtInfoProducer = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Speller = New Keyoti.RapidSpell.RapidSpellDialog
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        Me.UcDSN = New galsazo.ucDSN
        Me.grpPDF.SuspendLayout()
        Me.tabPDF.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.grpHTML.SuspendLayout()
        Me.tbOptions.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.grpExcel.SuspendLayout()
        Me.tabExcel.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.txtWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.grpText.SuspendLayout()
        CType(Me.txtCharPerInch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtLines, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpODBC.SuspendLayout()
        Me.grpCSV.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.txtPageFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpPDF
        '
        Me.grpPDF.Controls.Add(Me.tabPDF)
        Me.grpPDF.Location = New System.Drawing.Point(8, 8)
        Me.grpPDF.Name = "grpPDF"
        Me.grpPDF.Size = New System.Drawing.Size(392, 320)
        Me.grpPDF.TabIndex = 0
        Me.grpPDF.TabStop = False
        Me.grpPDF.Text = "PDF Options"
        Me.grpPDF.Visible = False
        '
        'tabPDF
        '
        Me.tabPDF.Controls.Add(Me.TabPage6)
        Me.tabPDF.Controls.Add(Me.TabPage7)
        Me.tabPDF.Location = New System.Drawing.Point(8, 16)
        Me.tabPDF.Name = "tabPDF"
        Me.tabPDF.SelectedIndex = 0
        Me.tabPDF.Size = New System.Drawing.Size(376, 296)
        Me.tabPDF.TabIndex = 3
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.btnPDF)
        Me.TabPage6.Controls.Add(Me.chkPDFSecurity)
        Me.TabPage6.Controls.Add(Me.GroupBox1)
        Me.TabPage6.Controls.Add(Me.Label2)
        Me.TabPage6.Controls.Add(Me.txtWatermark)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Size = New System.Drawing.Size(368, 270)
        Me.TabPage6.TabIndex = 0
        Me.TabPage6.Text = "PDF Security"
        '
        'btnPDF
        '
        Me.btnPDF.Location = New System.Drawing.Point(303, 232)
        Me.btnPDF.Name = "btnPDF"
        Me.btnPDF.Size = New System.Drawing.Size(43, 23)
        Me.btnPDF.TabIndex = 17
        Me.btnPDF.Text = "..."
        Me.btnPDF.UseVisualStyleBackColor = True
        '
        'chkPDFSecurity
        '
        Me.chkPDFSecurity.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkPDFSecurity.Location = New System.Drawing.Point(8, 8)
        Me.chkPDFSecurity.Name = "chkPDFSecurity"
        Me.chkPDFSecurity.Size = New System.Drawing.Size(336, 24)
        Me.chkPDFSecurity.TabIndex = 0
        Me.chkPDFSecurity.Text = "Enable PDF Options"
        Me.tip.SetToolTip(Me.chkPDFSecurity, "Output can only be read using Adobe Acrobat 5 and above")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkPrint)
        Me.GroupBox1.Controls.Add(Me.chkCopy)
        Me.GroupBox1.Controls.Add(Me.chkEdit)
        Me.GroupBox1.Controls.Add(Me.chkNotes)
        Me.GroupBox1.Controls.Add(Me.chkFill)
        Me.GroupBox1.Controls.Add(Me.chkAccess)
        Me.GroupBox1.Controls.Add(Me.chkAssemble)
        Me.GroupBox1.Controls.Add(Me.chkFullRes)
        Me.GroupBox1.Controls.Add(Me.txtOwnerPassword)
        Me.GroupBox1.Controls.Add(Me.txtUserPassword)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.GroupBox9)
        Me.GroupBox1.Enabled = False
        Me.GroupBox1.Location = New System.Drawing.Point(8, 32)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(352, 176)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "File Permissions"
        '
        'chkPrint
        '
        Me.chkPrint.Checked = True
        Me.chkPrint.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPrint.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkPrint.Location = New System.Drawing.Point(8, 72)
        Me.chkPrint.Name = "chkPrint"
        Me.chkPrint.Size = New System.Drawing.Size(88, 24)
        Me.chkPrint.TabIndex = 2
        Me.chkPrint.Text = "Can Print"
        Me.tip.SetToolTip(Me.chkPrint, "Allow the user to print the document")
        '
        'chkCopy
        '
        Me.chkCopy.Checked = True
        Me.chkCopy.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCopy.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkCopy.Location = New System.Drawing.Point(8, 96)
        Me.chkCopy.Name = "chkCopy"
        Me.chkCopy.Size = New System.Drawing.Size(88, 24)
        Me.chkCopy.TabIndex = 3
        Me.chkCopy.Text = "Can Copy"
        Me.tip.SetToolTip(Me.chkCopy, "Allows the user to copy text and images from the document")
        '
        'chkEdit
        '
        Me.chkEdit.Checked = True
        Me.chkEdit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkEdit.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkEdit.Location = New System.Drawing.Point(8, 120)
        Me.chkEdit.Name = "chkEdit"
        Me.chkEdit.Size = New System.Drawing.Size(80, 24)
        Me.chkEdit.TabIndex = 4
        Me.chkEdit.Text = "Can Edit"
        Me.tip.SetToolTip(Me.chkEdit, "Allows the user to edit the document")
        '
        'chkNotes
        '
        Me.chkNotes.Checked = True
        Me.chkNotes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNotes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkNotes.Location = New System.Drawing.Point(168, 120)
        Me.chkNotes.Name = "chkNotes"
        Me.chkNotes.Size = New System.Drawing.Size(104, 24)
        Me.chkNotes.TabIndex = 8
        Me.chkNotes.Text = "Can Add Notes"
        Me.tip.SetToolTip(Me.chkNotes, "Allows the user to add annotations")
        '
        'chkFill
        '
        Me.chkFill.Checked = True
        Me.chkFill.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFill.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkFill.Location = New System.Drawing.Point(8, 144)
        Me.chkFill.Name = "chkFill"
        Me.chkFill.Size = New System.Drawing.Size(96, 24)
        Me.chkFill.TabIndex = 5
        Me.chkFill.Text = "Can Fill Fields"
        Me.tip.SetToolTip(Me.chkFill, "Allows the user to fill in form fields")
        '
        'chkAccess
        '
        Me.chkAccess.Checked = True
        Me.chkAccess.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAccess.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAccess.Location = New System.Drawing.Point(168, 144)
        Me.chkAccess.Name = "chkAccess"
        Me.chkAccess.Size = New System.Drawing.Size(176, 24)
        Me.chkAccess.TabIndex = 9
        Me.chkAccess.Text = "Can copy accessibility options"
        Me.tip.SetToolTip(Me.chkAccess, "Allow user copying for use with accessibility features")
        '
        'chkAssemble
        '
        Me.chkAssemble.Checked = True
        Me.chkAssemble.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAssemble.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAssemble.Location = New System.Drawing.Point(168, 72)
        Me.chkAssemble.Name = "chkAssemble"
        Me.chkAssemble.Size = New System.Drawing.Size(96, 24)
        Me.chkAssemble.TabIndex = 6
        Me.chkAssemble.Text = "Can Assemble"
        Me.tip.SetToolTip(Me.chkAssemble, "Allow the user to assemble the document")
        '
        'chkFullRes
        '
        Me.chkFullRes.Checked = True
        Me.chkFullRes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFullRes.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkFullRes.Location = New System.Drawing.Point(168, 96)
        Me.chkFullRes.Name = "chkFullRes"
        Me.chkFullRes.Size = New System.Drawing.Size(152, 24)
        Me.chkFullRes.TabIndex = 7
        Me.chkFullRes.Text = "Can print in full resolution"
        Me.tip.SetToolTip(Me.chkFullRes, "Allow the user print in full resolution")
        '
        'txtOwnerPassword
        '
        Me.txtOwnerPassword.ContextMenu = Me.mnuInserter
        Me.txtOwnerPassword.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtOwnerPassword.Location = New System.Drawing.Point(8, 40)
        Me.txtOwnerPassword.Name = "txtOwnerPassword"
        Me.txtOwnerPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtOwnerPassword.Size = New System.Drawing.Size(152, 21)
        Me.txtOwnerPassword.TabIndex = 0
        '
        'mnuInserter
        '
        Me.mnuInserter.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUndo, Me.MenuItem3, Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.mnuDelete, Me.MenuItem6, Me.mnuSelectAll, Me.MenuItem7, Me.MenuItem1, Me.MenuItem13, Me.mnuSpell})
        '
        'mnuUndo
        '
        Me.mnuUndo.Index = 0
        Me.mnuUndo.Text = "Undo"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'mnuCut
        '
        Me.mnuCut.Index = 2
        Me.mnuCut.Text = "Cut"
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 3
        Me.mnuCopy.Text = "Copy"
        '
        'mnuPaste
        '
        Me.mnuPaste.Index = 4
        Me.mnuPaste.Text = "Paste"
        '
        'mnuDelete
        '
        Me.mnuDelete.Index = 5
        Me.mnuDelete.Text = "Delete"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 6
        Me.MenuItem6.Text = "-"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Index = 7
        Me.mnuSelectAll.Text = "Select All"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 8
        Me.MenuItem7.Text = "-"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 9
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2, Me.MenuItem4, Me.mnuDatabase})
        Me.MenuItem1.Text = "Insert"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.Text = "Constants"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "-"
        '
        'mnuDatabase
        '
        Me.mnuDatabase.Index = 2
        Me.mnuDatabase.Text = "Database Field"
        '
        'MenuItem13
        '
        Me.MenuItem13.Index = 10
        Me.MenuItem13.Text = "-"
        '
        'mnuSpell
        '
        Me.mnuSpell.Index = 11
        Me.mnuSpell.Text = "Spell Check"
        '
        'txtUserPassword
        '
        Me.txtUserPassword.ContextMenu = Me.mnuInserter
        Me.txtUserPassword.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtUserPassword.Location = New System.Drawing.Point(168, 40)
        Me.txtUserPassword.Name = "txtUserPassword"
        Me.txtUserPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtUserPassword.Size = New System.Drawing.Size(152, 21)
        Me.txtUserPassword.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(168, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(80, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "User Password"
        '
        'Label1
        '
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Owner Password"
        '
        'GroupBox9
        '
        Me.GroupBox9.Location = New System.Drawing.Point(8, 64)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(336, 8)
        Me.GroupBox9.TabIndex = 2
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Tag = "3dline"
        '
        'Label2
        '
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(8, 216)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(256, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Include the following watermark/stamp"
        '
        'txtWatermark
        '
        Me.txtWatermark.ContextMenu = Me.mnuInserter
        Me.txtWatermark.Location = New System.Drawing.Point(8, 232)
        Me.txtWatermark.Name = "txtWatermark"
        Me.txtWatermark.Size = New System.Drawing.Size(289, 21)
        Me.txtWatermark.TabIndex = 16
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.GroupBox12)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(368, 270)
        Me.TabPage7.TabIndex = 1
        Me.TabPage7.Text = "PDF Bookmarks"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.cmbGroupList)
        Me.GroupBox12.Controls.Add(Me.Label17)
        Me.GroupBox12.Controls.Add(Me.chkPDFBookmark)
        Me.GroupBox12.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(352, 256)
        Me.GroupBox12.TabIndex = 0
        Me.GroupBox12.TabStop = False
        '
        'cmbGroupList
        '
        Me.cmbGroupList.Enabled = False
        Me.cmbGroupList.Location = New System.Drawing.Point(8, 80)
        Me.cmbGroupList.Name = "cmbGroupList"
        Me.cmbGroupList.Size = New System.Drawing.Size(336, 21)
        Me.cmbGroupList.TabIndex = 2
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 48)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(336, 32)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "The bookmarks will be based on the following field/formula that is inserted into " & _
            "the Group Header 1 section of the Crystal Report"
        '
        'chkPDFBookmark
        '
        Me.chkPDFBookmark.Location = New System.Drawing.Point(8, 16)
        Me.chkPDFBookmark.Name = "chkPDFBookmark"
        Me.chkPDFBookmark.Size = New System.Drawing.Size(328, 24)
        Me.chkPDFBookmark.TabIndex = 0
        Me.chkPDFBookmark.Text = "Add bookmarks to output PDF file"
        '
        'ofd
        '
        Me.ofd.Filter = "JPEG Files|*.jpg|GIF Files|*.gif|Windows Bitmap|*.bmp|All Files|*.*"
        Me.ofd.Title = "Select image file"
        '
        'grpHTML
        '
        Me.grpHTML.Controls.Add(Me.chkMerge)
        Me.grpHTML.Controls.Add(Me.chkNavigator)
        Me.grpHTML.Location = New System.Drawing.Point(8, 8)
        Me.grpHTML.Name = "grpHTML"
        Me.grpHTML.Size = New System.Drawing.Size(392, 104)
        Me.grpHTML.TabIndex = 1
        Me.grpHTML.TabStop = False
        Me.grpHTML.Text = "HTML Options"
        Me.grpHTML.Visible = False
        '
        'chkMerge
        '
        Me.chkMerge.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkMerge.Location = New System.Drawing.Point(8, 24)
        Me.chkMerge.Name = "chkMerge"
        Me.chkMerge.Size = New System.Drawing.Size(288, 24)
        Me.chkMerge.TabIndex = 0
        Me.chkMerge.Text = "Seperate HTML pages"
        '
        'chkNavigator
        '
        Me.chkNavigator.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkNavigator.Location = New System.Drawing.Point(8, 56)
        Me.chkNavigator.Name = "chkNavigator"
        Me.chkNavigator.Size = New System.Drawing.Size(288, 24)
        Me.chkNavigator.TabIndex = 0
        Me.chkNavigator.Text = "Page navigator"
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(272, 376)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 0
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(352, 376)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'tbOptions
        '
        Me.tbOptions.Controls.Add(Me.TabPage1)
        Me.tbOptions.Controls.Add(Me.TabPage2)
        Me.tbOptions.Controls.Add(Me.TabPage3)
        Me.tbOptions.ItemSize = New System.Drawing.Size(86, 18)
        Me.tbOptions.Location = New System.Drawing.Point(8, 8)
        Me.tbOptions.Name = "tbOptions"
        Me.tbOptions.SelectedIndex = 0
        Me.tbOptions.Size = New System.Drawing.Size(416, 360)
        Me.tbOptions.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grpExcel)
        Me.TabPage1.Controls.Add(Me.grpPDF)
        Me.TabPage1.Controls.Add(Me.grpText)
        Me.TabPage1.Controls.Add(Me.grpODBC)
        Me.TabPage1.Controls.Add(Me.grpCSV)
        Me.TabPage1.Controls.Add(Me.grpHTML)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(408, 334)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Format Options"
        '
        'grpExcel
        '
        Me.grpExcel.Controls.Add(Me.tabExcel)
        Me.grpExcel.Location = New System.Drawing.Point(8, 8)
        Me.grpExcel.Name = "grpExcel"
        Me.grpExcel.Size = New System.Drawing.Size(392, 320)
        Me.grpExcel.TabIndex = 2
        Me.grpExcel.TabStop = False
        Me.grpExcel.Text = "Excel Options (requires MS Office)"
        Me.grpExcel.Visible = False
        '
        'tabExcel
        '
        Me.tabExcel.Controls.Add(Me.TabPage4)
        Me.tabExcel.Controls.Add(Me.TabPage5)
        Me.tabExcel.ItemSize = New System.Drawing.Size(49, 18)
        Me.tabExcel.Location = New System.Drawing.Point(8, 24)
        Me.tabExcel.Name = "tabExcel"
        Me.tabExcel.SelectedIndex = 0
        Me.tabExcel.Size = New System.Drawing.Size(368, 290)
        Me.tabExcel.TabIndex = 6
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox5)
        Me.TabPage4.Controls.Add(Me.GroupBox6)
        Me.TabPage4.Controls.Add(Me.txtWorksheetName)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(360, 264)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "General"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtWidth)
        Me.GroupBox5.Controls.Add(Me.cmbObject)
        Me.GroupBox5.Controls.Add(Me.optObject)
        Me.GroupBox5.Controls.Add(Me.optWidth)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(344, 88)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Column Width"
        '
        'txtWidth
        '
        Me.txtWidth.DecimalPlaces = 1
        Me.txtWidth.Enabled = False
        Me.txtWidth.Increment = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.txtWidth.Location = New System.Drawing.Point(232, 56)
        Me.txtWidth.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtWidth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtWidth.Name = "txtWidth"
        Me.txtWidth.Size = New System.Drawing.Size(104, 21)
        Me.txtWidth.TabIndex = 2
        Me.txtWidth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtWidth.Value = New Decimal(New Integer() {360, 0, 0, 65536})
        '
        'cmbObject
        '
        Me.cmbObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbObject.ItemHeight = 13
        Me.cmbObject.Items.AddRange(New Object() {"Whole Report", "Report Header", "Page Header", "Details", "Page Footer", "Report Footer"})
        Me.cmbObject.Location = New System.Drawing.Point(232, 24)
        Me.cmbObject.Name = "cmbObject"
        Me.cmbObject.Size = New System.Drawing.Size(104, 21)
        Me.cmbObject.TabIndex = 1
        '
        'optObject
        '
        Me.optObject.Checked = True
        Me.optObject.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optObject.Location = New System.Drawing.Point(8, 22)
        Me.optObject.Name = "optObject"
        Me.optObject.Size = New System.Drawing.Size(216, 24)
        Me.optObject.TabIndex = 0
        Me.optObject.TabStop = True
        Me.optObject.Text = "Column width based on objects in the: "
        '
        'optWidth
        '
        Me.optWidth.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optWidth.Location = New System.Drawing.Point(8, 56)
        Me.optWidth.Name = "optWidth"
        Me.optWidth.Size = New System.Drawing.Size(216, 24)
        Me.optWidth.TabIndex = 0
        Me.optWidth.Text = "Constant column width:"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cmbPageHeader)
        Me.GroupBox6.Controls.Add(Me.chkExportHF)
        Me.GroupBox6.Controls.Add(Me.chkPageBreak)
        Me.GroupBox6.Controls.Add(Me.chkShowGrid)
        Me.GroupBox6.Controls.Add(Me.chkDateConv)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 104)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(344, 115)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        '
        'cmbPageHeader
        '
        Me.cmbPageHeader.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPageHeader.ItemHeight = 13
        Me.cmbPageHeader.Items.AddRange(New Object() {"Once Per Report", "None", "On Each Page"})
        Me.cmbPageHeader.Location = New System.Drawing.Point(212, 16)
        Me.cmbPageHeader.Name = "cmbPageHeader"
        Me.cmbPageHeader.Size = New System.Drawing.Size(124, 21)
        Me.cmbPageHeader.TabIndex = 2
        Me.cmbPageHeader.Visible = False
        '
        'chkExportHF
        '
        Me.chkExportHF.Checked = True
        Me.chkExportHF.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkExportHF.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkExportHF.Location = New System.Drawing.Point(8, 16)
        Me.chkExportHF.Name = "chkExportHF"
        Me.chkExportHF.Size = New System.Drawing.Size(216, 24)
        Me.chkExportHF.TabIndex = 0
        Me.chkExportHF.Text = "Export page header and page footer"
        '
        'chkPageBreak
        '
        Me.chkPageBreak.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkPageBreak.Location = New System.Drawing.Point(8, 40)
        Me.chkPageBreak.Name = "chkPageBreak"
        Me.chkPageBreak.Size = New System.Drawing.Size(304, 24)
        Me.chkPageBreak.TabIndex = 0
        Me.chkPageBreak.Text = "Create page breaks for each page"
        '
        'chkShowGrid
        '
        Me.chkShowGrid.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkShowGrid.Location = New System.Drawing.Point(8, 87)
        Me.chkShowGrid.Name = "chkShowGrid"
        Me.chkShowGrid.Size = New System.Drawing.Size(296, 24)
        Me.chkShowGrid.TabIndex = 0
        Me.chkShowGrid.Text = "Show Gridlines"
        Me.chkShowGrid.Visible = False
        '
        'chkDateConv
        '
        Me.chkDateConv.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkDateConv.Location = New System.Drawing.Point(8, 64)
        Me.chkDateConv.Name = "chkDateConv"
        Me.chkDateConv.Size = New System.Drawing.Size(296, 24)
        Me.chkDateConv.TabIndex = 0
        Me.chkDateConv.Text = "Convert date values to strings"
        '
        'txtWorksheetName
        '
        Me.txtWorksheetName.ContextMenu = Me.mnuInserter
        Me.txtWorksheetName.Location = New System.Drawing.Point(7, 238)
        Me.txtWorksheetName.MaxLength = 25
        Me.txtWorksheetName.Name = "txtWorksheetName"
        Me.txtWorksheetName.Size = New System.Drawing.Size(320, 21)
        Me.txtWorksheetName.TabIndex = 3
        Me.txtWorksheetName.Tag = "memo"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(8, 222)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(301, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Worksheet Name (leave blank for default i.e.  [ReportName])"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox3)
        Me.TabPage5.Controls.Add(Me.GroupBox10)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(360, 264)
        Me.TabPage5.TabIndex = 1
        Me.TabPage5.Text = "Advanced"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbGroupColumns)
        Me.GroupBox3.Controls.Add(Me.chkBurst)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(336, 100)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Excel Group Bursting"
        '
        'cmbGroupColumns
        '
        Me.cmbGroupColumns.Enabled = False
        Me.cmbGroupColumns.ItemHeight = 13
        Me.cmbGroupColumns.Location = New System.Drawing.Point(8, 72)
        Me.cmbGroupColumns.Name = "cmbGroupColumns"
        Me.cmbGroupColumns.Size = New System.Drawing.Size(296, 21)
        Me.SuperTooltip1.SetSuperTooltip(Me.cmbGroupColumns, New DevComponents.DotNetBar.SuperTooltipInfo("", "", "This column/formula must be the first object in Group Header 1 (GH1)  of the rep" & _
                    "ort", My.Resources.Resources.lightbulb_on, Nothing, DevComponents.DotNetBar.eTooltipColor.System, False, False, New System.Drawing.Size(0, 0)))
        Me.cmbGroupColumns.TabIndex = 1
        '
        'chkBurst
        '
        Me.chkBurst.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkBurst.Location = New System.Drawing.Point(8, 24)
        Me.chkBurst.Name = "chkBurst"
        Me.chkBurst.Size = New System.Drawing.Size(296, 40)
        Me.chkBurst.TabIndex = 0
        Me.chkBurst.Text = "Burst report groups into separate worksheets and merge into a single workbook. Th" & _
            "e group is based on the following column/formula"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.chkExcelPass)
        Me.GroupBox10.Controls.Add(Me.txtExcelPass)
        Me.GroupBox10.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(336, 80)
        Me.GroupBox10.TabIndex = 5
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Workbook Password"
        '
        'chkExcelPass
        '
        Me.chkExcelPass.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkExcelPass.Location = New System.Drawing.Point(8, 24)
        Me.chkExcelPass.Name = "chkExcelPass"
        Me.chkExcelPass.Size = New System.Drawing.Size(184, 24)
        Me.chkExcelPass.TabIndex = 0
        Me.chkExcelPass.Text = "Password protect  the workbook"
        '
        'txtExcelPass
        '
        Me.txtExcelPass.ContextMenu = Me.mnuInserter
        Me.txtExcelPass.Enabled = False
        Me.txtExcelPass.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.txtExcelPass.Location = New System.Drawing.Point(8, 48)
        Me.txtExcelPass.Name = "txtExcelPass"
        Me.txtExcelPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(9679)
        Me.txtExcelPass.Size = New System.Drawing.Size(296, 21)
        Me.txtExcelPass.TabIndex = 3
        '
        'grpText
        '
        Me.grpText.Controls.Add(Me.Label19)
        Me.grpText.Controls.Add(Me.Label9)
        Me.grpText.Controls.Add(Me.txtCharPerInch)
        Me.grpText.Controls.Add(Me.txtLines)
        Me.grpText.Controls.Add(Me.Label18)
        Me.grpText.Controls.Add(Me.Label8)
        Me.grpText.Location = New System.Drawing.Point(8, 8)
        Me.grpText.Name = "grpText"
        Me.grpText.Size = New System.Drawing.Size(392, 184)
        Me.grpText.TabIndex = 5
        Me.grpText.TabStop = False
        Me.grpText.Text = "Text Options"
        Me.grpText.Visible = False
        '
        'Label19
        '
        Me.Label19.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label19.Location = New System.Drawing.Point(9, 157)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(224, 16)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Recommended value between 8 and 16"
        '
        'Label9
        '
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(8, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(376, 48)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = resources.GetString("Label9.Text")
        '
        'txtCharPerInch
        '
        Me.txtCharPerInch.Location = New System.Drawing.Point(184, 129)
        Me.txtCharPerInch.Maximum = New Decimal(New Integer() {16, 0, 0, 0})
        Me.txtCharPerInch.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCharPerInch.Name = "txtCharPerInch"
        Me.txtCharPerInch.Size = New System.Drawing.Size(96, 21)
        Me.txtCharPerInch.TabIndex = 1
        Me.txtCharPerInch.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCharPerInch.Value = New Decimal(New Integer() {9, 0, 0, 0})
        '
        'txtLines
        '
        Me.txtLines.Location = New System.Drawing.Point(184, 32)
        Me.txtLines.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtLines.Name = "txtLines"
        Me.txtLines.Size = New System.Drawing.Size(96, 21)
        Me.txtLines.TabIndex = 1
        Me.txtLines.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtLines.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'Label18
        '
        Me.Label18.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label18.Location = New System.Drawing.Point(8, 131)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(170, 16)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Number of characters per inch"
        '
        'Label8
        '
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(8, 34)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(136, 16)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Number of lines per page"
        '
        'grpODBC
        '
        Me.grpODBC.Controls.Add(Me.txtTableName)
        Me.grpODBC.Controls.Add(Me.Label7)
        Me.grpODBC.Controls.Add(Me.cmdConnect)
        Me.grpODBC.Controls.Add(Me.UcDSN)
        Me.grpODBC.Location = New System.Drawing.Point(8, 8)
        Me.grpODBC.Name = "grpODBC"
        Me.grpODBC.Size = New System.Drawing.Size(392, 208)
        Me.grpODBC.TabIndex = 4
        Me.grpODBC.TabStop = False
        Me.grpODBC.Text = "ODBC Options"
        Me.grpODBC.Visible = False
        '
        'txtTableName
        '
        Me.txtTableName.Enabled = False
        Me.txtTableName.Location = New System.Drawing.Point(80, 176)
        Me.txtTableName.Name = "txtTableName"
        Me.txtTableName.Size = New System.Drawing.Size(264, 21)
        Me.txtTableName.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(8, 178)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Table Name"
        '
        'cmdConnect
        '
        Me.cmdConnect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdConnect.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdConnect.Location = New System.Drawing.Point(144, 144)
        Me.cmdConnect.Name = "cmdConnect"
        Me.cmdConnect.Size = New System.Drawing.Size(75, 23)
        Me.cmdConnect.TabIndex = 1
        Me.cmdConnect.Text = "Connect..."
        '
        'grpCSV
        '
        Me.grpCSV.Controls.Add(Me.GroupBox11)
        Me.grpCSV.Controls.Add(Me.Label6)
        Me.grpCSV.Controls.Add(Me.GroupBox7)
        Me.grpCSV.Controls.Add(Me.txtDelimiter)
        Me.grpCSV.Location = New System.Drawing.Point(8, 8)
        Me.grpCSV.Name = "grpCSV"
        Me.grpCSV.Size = New System.Drawing.Size(392, 224)
        Me.grpCSV.TabIndex = 3
        Me.grpCSV.TabStop = False
        Me.grpCSV.Text = "CSV Options"
        Me.grpCSV.Visible = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.chkNoFormats)
        Me.GroupBox11.Controls.Add(Me.chkDateformats)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 136)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(376, 80)
        Me.GroupBox11.TabIndex = 2
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Data Formatting"
        '
        'chkNoFormats
        '
        Me.chkNoFormats.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkNoFormats.Location = New System.Drawing.Point(8, 24)
        Me.chkNoFormats.Name = "chkNoFormats"
        Me.chkNoFormats.Size = New System.Drawing.Size(280, 24)
        Me.chkNoFormats.TabIndex = 0
        Me.chkNoFormats.Text = "Same number formats as in report"
        '
        'chkDateformats
        '
        Me.chkDateformats.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkDateformats.Location = New System.Drawing.Point(8, 48)
        Me.chkDateformats.Name = "chkDateformats"
        Me.chkDateformats.Size = New System.Drawing.Size(304, 24)
        Me.chkDateformats.TabIndex = 0
        Me.chkDateformats.Text = "Same date formats as in report"
        '
        'Label6
        '
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(16, 112)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 16)
        Me.Label6.TabIndex = 1
        Me.Label6.Text = "Delimiter"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtCharacter)
        Me.GroupBox7.Controls.Add(Me.optCharacter)
        Me.GroupBox7.Controls.Add(Me.optTab)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(376, 80)
        Me.GroupBox7.TabIndex = 0
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Separator"
        '
        'txtCharacter
        '
        Me.txtCharacter.Location = New System.Drawing.Point(136, 16)
        Me.txtCharacter.Name = "txtCharacter"
        Me.txtCharacter.Size = New System.Drawing.Size(72, 21)
        Me.txtCharacter.TabIndex = 1
        Me.txtCharacter.Text = ","
        '
        'optCharacter
        '
        Me.optCharacter.Checked = True
        Me.optCharacter.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optCharacter.Location = New System.Drawing.Point(8, 16)
        Me.optCharacter.Name = "optCharacter"
        Me.optCharacter.Size = New System.Drawing.Size(104, 24)
        Me.optCharacter.TabIndex = 0
        Me.optCharacter.TabStop = True
        Me.optCharacter.Text = "Character"
        '
        'optTab
        '
        Me.optTab.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optTab.Location = New System.Drawing.Point(8, 48)
        Me.optTab.Name = "optTab"
        Me.optTab.Size = New System.Drawing.Size(104, 24)
        Me.optTab.TabIndex = 0
        Me.optTab.Text = "Tab"
        '
        'txtDelimiter
        '
        Me.txtDelimiter.Location = New System.Drawing.Point(144, 104)
        Me.txtDelimiter.Name = "txtDelimiter"
        Me.txtDelimiter.Size = New System.Drawing.Size(72, 21)
        Me.txtDelimiter.TabIndex = 1
        Me.txtDelimiter.Text = """"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(408, 334)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Export Page Ranges"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtPageFrom)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.optAllPages)
        Me.GroupBox4.Controls.Add(Me.optPageRange)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.txtPageTo)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(392, 120)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        '
        'txtPageFrom
        '
        Me.txtPageFrom.Location = New System.Drawing.Point(56, 80)
        Me.txtPageFrom.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtPageFrom.Name = "txtPageFrom"
        Me.txtPageFrom.Size = New System.Drawing.Size(48, 21)
        Me.txtPageFrom.TabIndex = 2
        Me.txtPageFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(8, 80)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "From"
        '
        'optAllPages
        '
        Me.optAllPages.Checked = True
        Me.optAllPages.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optAllPages.Location = New System.Drawing.Point(8, 16)
        Me.optAllPages.Name = "optAllPages"
        Me.optAllPages.Size = New System.Drawing.Size(216, 24)
        Me.optAllPages.TabIndex = 0
        Me.optAllPages.TabStop = True
        Me.optAllPages.Text = "All Pages"
        '
        'optPageRange
        '
        Me.optPageRange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optPageRange.Location = New System.Drawing.Point(8, 48)
        Me.optPageRange.Name = "optPageRange"
        Me.optPageRange.Size = New System.Drawing.Size(216, 24)
        Me.optPageRange.TabIndex = 0
        Me.optPageRange.Text = "Page Range"
        '
        'Label5
        '
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(120, 80)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 16)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "To"
        '
        'txtPageTo
        '
        Me.txtPageTo.Location = New System.Drawing.Point(168, 80)
        Me.txtPageTo.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtPageTo.Name = "txtPageTo"
        Me.txtPageTo.Size = New System.Drawing.Size(48, 21)
        Me.txtPageTo.TabIndex = 2
        Me.txtPageTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(408, 334)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "File Summary"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtInfoCreated)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.txtInfoTitle)
        Me.GroupBox2.Controls.Add(Me.txtInfoAuthor)
        Me.GroupBox2.Controls.Add(Me.txtInfoSubject)
        Me.GroupBox2.Controls.Add(Me.txtInfoKeywords)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.txtInfoProducer)
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(392, 320)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'txtInfoCreated
        '
        Me.txtInfoCreated.Enabled = False
        Me.txtInfoCreated.Location = New System.Drawing.Point(136, 120)
        Me.txtInfoCreated.Name = "txtInfoCreated"
        Me.txtInfoCreated.Size = New System.Drawing.Size(232, 21)
        Me.txtInfoCreated.TabIndex = 26
        '
        'Label11
        '
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(8, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 16)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Title"
        '
        'txtInfoTitle
        '
        Me.txtInfoTitle.ContextMenu = Me.mnuInserter
        Me.txtInfoTitle.Location = New System.Drawing.Point(136, 24)
        Me.txtInfoTitle.Name = "txtInfoTitle"
        Me.txtInfoTitle.Size = New System.Drawing.Size(232, 21)
        Me.txtInfoTitle.TabIndex = 16
        '
        'txtInfoAuthor
        '
        Me.txtInfoAuthor.ContextMenu = Me.mnuInserter
        Me.txtInfoAuthor.Location = New System.Drawing.Point(136, 48)
        Me.txtInfoAuthor.Name = "txtInfoAuthor"
        Me.txtInfoAuthor.Size = New System.Drawing.Size(232, 21)
        Me.txtInfoAuthor.TabIndex = 17
        '
        'txtInfoSubject
        '
        Me.txtInfoSubject.ContextMenu = Me.mnuInserter
        Me.txtInfoSubject.Location = New System.Drawing.Point(136, 96)
        Me.txtInfoSubject.Name = "txtInfoSubject"
        Me.txtInfoSubject.Size = New System.Drawing.Size(232, 21)
        Me.txtInfoSubject.TabIndex = 25
        '
        'txtInfoKeywords
        '
        Me.txtInfoKeywords.ContextMenu = Me.mnuInserter
        Me.txtInfoKeywords.Location = New System.Drawing.Point(136, 144)
        Me.txtInfoKeywords.Multiline = True
        Me.txtInfoKeywords.Name = "txtInfoKeywords"
        Me.txtInfoKeywords.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInfoKeywords.Size = New System.Drawing.Size(232, 168)
        Me.txtInfoKeywords.TabIndex = 27
        Me.txtInfoKeywords.Tag = "memo"
        '
        'Label12
        '
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(8, 48)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 16)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Author"
        '
        'Label13
        '
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(8, 72)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 16)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "Producer"
        '
        'Label14
        '
        Me.Label14.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label14.Location = New System.Drawing.Point(8, 144)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(112, 16)
        Me.Label14.TabIndex = 18
        Me.Label14.Text = "Keywords/Comments"
        '
        'Label15
        '
        Me.Label15.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label15.Location = New System.Drawing.Point(8, 120)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(100, 16)
        Me.Label15.TabIndex = 21
        Me.Label15.Text = "Date Created"
        '
        'txtInfoProducer
        '
        Me.txtInfoProducer.ContextMenu = Me.mnuInserter
        Me.txtInfoProducer.Location = New System.Drawing.Point(136, 72)
        Me.txtInfoProducer.Name = "txtInfoProducer"
        Me.txtInfoProducer.Size = New System.Drawing.Size(232, 21)
        Me.txtInfoProducer.TabIndex = 20
        '
        'Label16
        '
        Me.Label16.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label16.Location = New System.Drawing.Point(8, 96)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(100, 16)
        Me.Label16.TabIndex = 24
        Me.Label16.Text = "Subject"
        '
        'Speller
        '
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
        Me.Speller.GUILanguage = Keyoti.RapidSpell.LanguageType.ENGLISH
        Me.Speller.Icon = Nothing
        Me.Speller.IgnoreCapitalizedWords = False
        Me.Speller.IgnoreURLsAndEmailAddresses = True
        Me.Speller.IgnoreWordsWithDigits = True
        Me.Speller.IgnoreXML = False
        Me.Speller.IncludeUserDictionaryInSuggestions = False
        Me.Speller.LanguageParser = Keyoti.RapidSpell.LanguageType.ENGLISH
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
        '
        'SuperTooltip1
        '
        Me.SuperTooltip1.DefaultFont = New System.Drawing.Font("Tahoma", 8.25!)
        Me.SuperTooltip1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
        '
        'UcDSN
        '
        Me.UcDSN.BackColor = System.Drawing.SystemColors.Control
        Me.UcDSN.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.UcDSN.ForeColor = System.Drawing.Color.Navy
        Me.UcDSN.Location = New System.Drawing.Point(8, 24)
        Me.UcDSN.Name = "UcDSN"
        Me.UcDSN.Size = New System.Drawing.Size(376, 112)
        Me.UcDSN.TabIndex = 0
        '
        'frmRptOptions
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(434, 408)
        Me.ControlBox = False
        Me.Controls.Add(Me.tbOptions)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "frmRptOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report Options"
        Me.grpPDF.ResumeLayout(False)
        Me.tabPDF.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.grpHTML.ResumeLayout(False)
        Me.tbOptions.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.grpExcel.ResumeLayout(False)
        Me.tabExcel.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.txtWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.grpText.ResumeLayout(False)
        CType(Me.txtCharPerInch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtLines, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpODBC.ResumeLayout(False)
        Me.grpODBC.PerformLayout()
        Me.grpCSV.ResumeLayout(False)
        Me.grpCSV.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.txtPageFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
