<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrinterAttr
    Inherits frmTaskMaster

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbPaperSource As System.Windows.Forms.ComboBox
    Friend WithEvents mnuInserter As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuCut As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPaste As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDatabase As System.Windows.Forms.MenuItem

    Dim ep As New ErrorProvider

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbPrintMethod As System.Windows.Forms.ComboBox
    Friend WithEvents grpDefault As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCopies As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkCollate As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grpCrystal As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbOrientation As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbPapersize As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPageFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents optAllPages As System.Windows.Forms.RadioButton
    Friend WithEvents optPageRange As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPageTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtPrinter As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtPagesPerReport As System.Windows.Forms.NumericUpDown

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrinterAttr))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbPrintMethod = New System.Windows.Forms.ComboBox
        Me.grpDefault = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPagesPerReport = New System.Windows.Forms.NumericUpDown
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtCopies = New System.Windows.Forms.NumericUpDown
        Me.chkCollate = New System.Windows.Forms.CheckBox
        Me.grpCrystal = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.cmbPaperSource = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbOrientation = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbPapersize = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtPageFrom = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.optAllPages = New System.Windows.Forms.RadioButton
        Me.optPageRange = New System.Windows.Forms.RadioButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtPageTo = New System.Windows.Forms.NumericUpDown
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtPrinter = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.mnuInserter = New System.Windows.Forms.ContextMenu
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
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDefault.SuspendLayout()
        CType(Me.txtPagesPerReport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCopies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpCrystal.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtPageFrom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtPageTo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(432, 59)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 15.75!)
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(8, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 30)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Printer Setup"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(232, 7)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 47)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.GroupBox1.Location = New System.Drawing.Point(-5, 54)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(440, 8)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "3dline"
        '
        'Label2
        '
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(8, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Print Method"
        '
        'cmbPrintMethod
        '
        Me.cmbPrintMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrintMethod.ItemHeight = 13
        Me.cmbPrintMethod.Items.AddRange(New Object() {"Default", "Crystal Engine"})
        Me.cmbPrintMethod.Location = New System.Drawing.Point(8, 30)
        Me.cmbPrintMethod.Name = "cmbPrintMethod"
        Me.cmbPrintMethod.Size = New System.Drawing.Size(248, 21)
        Me.cmbPrintMethod.TabIndex = 0
        '
        'grpDefault
        '
        Me.grpDefault.Controls.Add(Me.Label4)
        Me.grpDefault.Controls.Add(Me.txtPagesPerReport)
        Me.grpDefault.Location = New System.Drawing.Point(8, 104)
        Me.grpDefault.Name = "grpDefault"
        Me.grpDefault.Size = New System.Drawing.Size(272, 52)
        Me.grpDefault.TabIndex = 4
        Me.grpDefault.TabStop = False
        Me.grpDefault.Visible = False
        '
        'Label4
        '
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(8, 22)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 15)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Average Pages/Report"
        '
        'txtPagesPerReport
        '
        Me.txtPagesPerReport.Location = New System.Drawing.Point(160, 20)
        Me.txtPagesPerReport.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtPagesPerReport.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtPagesPerReport.Name = "txtPagesPerReport"
        Me.txtPagesPerReport.Size = New System.Drawing.Size(72, 21)
        Me.txtPagesPerReport.TabIndex = 6
        Me.txtPagesPerReport.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPagesPerReport.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(8, 59)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 15)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "# Copies"
        '
        'txtCopies
        '
        Me.txtCopies.Location = New System.Drawing.Point(8, 74)
        Me.txtCopies.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtCopies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.txtCopies.Name = "txtCopies"
        Me.txtCopies.Size = New System.Drawing.Size(104, 21)
        Me.txtCopies.TabIndex = 1
        Me.txtCopies.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCopies.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chkCollate
        '
        Me.chkCollate.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkCollate.Location = New System.Drawing.Point(120, 72)
        Me.chkCollate.Name = "chkCollate"
        Me.chkCollate.Size = New System.Drawing.Size(104, 23)
        Me.chkCollate.TabIndex = 2
        Me.chkCollate.Text = "Collate"
        Me.chkCollate.Visible = False
        '
        'grpCrystal
        '
        Me.grpCrystal.Controls.Add(Me.Label10)
        Me.grpCrystal.Controls.Add(Me.cmbPaperSource)
        Me.grpCrystal.Controls.Add(Me.Label5)
        Me.grpCrystal.Controls.Add(Me.cmbOrientation)
        Me.grpCrystal.Controls.Add(Me.Label6)
        Me.grpCrystal.Controls.Add(Me.cmbPapersize)
        Me.grpCrystal.Location = New System.Drawing.Point(8, 104)
        Me.grpCrystal.Name = "grpCrystal"
        Me.grpCrystal.Size = New System.Drawing.Size(272, 115)
        Me.grpCrystal.TabIndex = 3
        Me.grpCrystal.TabStop = False
        Me.grpCrystal.Visible = False
        '
        'Label10
        '
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(8, 83)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 15)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Paper Source"
        '
        'cmbPaperSource
        '
        Me.cmbPaperSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaperSource.ItemHeight = 13
        Me.cmbPaperSource.Items.AddRange(New Object() {"Auto", "Cassette", "Envelope", "Envelope Manual", "Form Source", "Large Capacity", "Large Fmt", "Lower", "Manual", "Middle", "Small Fmt", "Tractor", "Upper"})
        Me.cmbPaperSource.Location = New System.Drawing.Point(96, 81)
        Me.cmbPaperSource.Name = "cmbPaperSource"
        Me.cmbPaperSource.Size = New System.Drawing.Size(152, 21)
        Me.cmbPaperSource.Sorted = True
        Me.cmbPaperSource.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(8, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 15)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Orientation"
        '
        'cmbOrientation
        '
        Me.cmbOrientation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOrientation.ItemHeight = 13
        Me.cmbOrientation.Items.AddRange(New Object() {"Default", "Potrait", "Landscape"})
        Me.cmbOrientation.Location = New System.Drawing.Point(96, 22)
        Me.cmbOrientation.Name = "cmbOrientation"
        Me.cmbOrientation.Size = New System.Drawing.Size(152, 21)
        Me.cmbOrientation.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(8, 54)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 15)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Paper Size"
        '
        'cmbPapersize
        '
        Me.cmbPapersize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPapersize.ItemHeight = 13
        Me.cmbPapersize.Items.AddRange(New Object() {"10x14", "11x17", "A3", "A4", "A4Small", "A5", "B4", "B5", "Csheet", "DefaultPaperSize", "Dsheet", "Envelope10", "Envelope11", "Envelope12", "Envelope14", "Envelope9", "EnvelopeB4", "EnvelopeB5", "EnvelopeB6", "EnvelopeC3", "EnvelopeC4", "EnvelopeC5", "EnvelopeC6", "EnvelopeC65", "EnvelopeDL", "EnvelopeItaly", "EnvelopeMonarch", "EnvelopePersonal", "Esheet", "Executive", "FanFoldLegalGerman", "FanFoldStdGerman", "FanFoldUS", "Folio", "Ledger", "Legal", "Letter", "LetterSmall", "Note", "Quarto", "Statement", "Tabloid", "User"})
        Me.cmbPapersize.Location = New System.Drawing.Point(96, 52)
        Me.cmbPapersize.Name = "cmbPapersize"
        Me.cmbPapersize.Size = New System.Drawing.Size(152, 21)
        Me.cmbPapersize.Sorted = True
        Me.cmbPapersize.TabIndex = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtPageFrom)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.optAllPages)
        Me.GroupBox2.Controls.Add(Me.optPageRange)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.txtPageTo)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 225)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(272, 112)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Page Range"
        '
        'txtPageFrom
        '
        Me.txtPageFrom.Enabled = False
        Me.txtPageFrom.Location = New System.Drawing.Point(56, 74)
        Me.txtPageFrom.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtPageFrom.Name = "txtPageFrom"
        Me.txtPageFrom.Size = New System.Drawing.Size(48, 21)
        Me.txtPageFrom.TabIndex = 2
        Me.txtPageFrom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(8, 74)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 15)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "From"
        '
        'optAllPages
        '
        Me.optAllPages.Checked = True
        Me.optAllPages.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optAllPages.Location = New System.Drawing.Point(8, 22)
        Me.optAllPages.Name = "optAllPages"
        Me.optAllPages.Size = New System.Drawing.Size(216, 23)
        Me.optAllPages.TabIndex = 0
        Me.optAllPages.TabStop = True
        Me.optAllPages.Text = "All Pages"
        '
        'optPageRange
        '
        Me.optPageRange.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optPageRange.Location = New System.Drawing.Point(8, 45)
        Me.optPageRange.Name = "optPageRange"
        Me.optPageRange.Size = New System.Drawing.Size(216, 22)
        Me.optPageRange.TabIndex = 1
        Me.optPageRange.Text = "Page Range"
        '
        'Label8
        '
        Me.Label8.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label8.Location = New System.Drawing.Point(120, 74)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 15)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "To"
        '
        'txtPageTo
        '
        Me.txtPageTo.Enabled = False
        Me.txtPageTo.Location = New System.Drawing.Point(168, 74)
        Me.txtPageTo.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.txtPageTo.Name = "txtPageTo"
        Me.txtPageTo.Size = New System.Drawing.Size(48, 21)
        Me.txtPageTo.TabIndex = 3
        Me.txtPageTo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupBox3
        '
        Me.GroupBox3.Location = New System.Drawing.Point(0, 462)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(352, 8)
        Me.GroupBox3.TabIndex = 9
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Tag = "3dline"
        '
        'cmdOK
        '
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(141, 477)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 21)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(221, 477)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 21)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "&Cancel"
        '
        'Label9
        '
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(8, 67)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 15)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Printer Details"
        '
        'txtPrinter
        '
        Me.txtPrinter.Location = New System.Drawing.Point(8, 82)
        Me.txtPrinter.Name = "txtPrinter"
        Me.txtPrinter.ReadOnly = True
        Me.txtPrinter.Size = New System.Drawing.Size(288, 21)
        Me.txtPrinter.TabIndex = 12
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.grpCrystal)
        Me.GroupBox4.Controls.Add(Me.grpDefault)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.cmbPrintMethod)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.txtCopies)
        Me.GroupBox4.Controls.Add(Me.chkCollate)
        Me.GroupBox4.Controls.Add(Me.GroupBox2)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 111)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(288, 345)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        '
        'mnuInserter
        '
        Me.mnuInserter.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.mnuDelete, Me.MenuItem6, Me.mnuSelectAll, Me.MenuItem7, Me.MenuItem1})
        '
        'mnuCut
        '
        Me.mnuCut.Index = 0
        Me.mnuCut.Text = "Cut"
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 1
        Me.mnuCopy.Text = "Copy"
        '
        'mnuPaste
        '
        Me.mnuPaste.Index = 2
        Me.mnuPaste.Text = "Paste"
        '
        'mnuDelete
        '
        Me.mnuDelete.Index = 3
        Me.mnuDelete.Text = "Delete"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 6
        Me.MenuItem6.Text = "-"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Index = 5
        Me.mnuSelectAll.Text = "Select All"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 4
        Me.MenuItem7.Text = "-"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 7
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
        'frmPrinterAttr
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(306, 507)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.txtPrinter)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label9)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmPrinterAttr"
        Me.Text = "Printer Setup"
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDefault.ResumeLayout(False)
        CType(Me.txtPagesPerReport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCopies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpCrystal.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.txtPageFrom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtPageTo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
