<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPackedReport
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtAdjustStamp As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents pnFormat As System.Windows.Forms.TableLayoutPanel

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPackedReport))
        Me.tbPack = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pnFormat = New System.Windows.Forms.TableLayoutPanel
        Me.Label22 = New System.Windows.Forms.Label
        Me.cmbFormat = New System.Windows.Forms.ComboBox
        Me.cmdProps = New System.Windows.Forms.Button
        Me.chkStatus = New System.Windows.Forms.CheckBox
        Me.chkEmbed = New System.Windows.Forms.CheckBox
        Me.cmdDBLoc = New System.Windows.Forms.Button
        Me.txtReportName = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDBLocation = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.cmdRequery = New System.Windows.Forms.Button
        Me.cmdAdvanced = New System.Windows.Forms.Button
        Me.cmdTest = New System.Windows.Forms.Button
        Me.lsvParameters = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.cmdParameters = New System.Windows.Forms.Button
        Me.cmdSubReports = New System.Windows.Forms.Button
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtAdjustStamp = New System.Windows.Forms.NumericUpDown
        Me.Label26 = New System.Windows.Forms.Label
        Me.cmbDateTime = New System.Windows.Forms.ComboBox
        Me.chkCustomExt = New System.Windows.Forms.CheckBox
        Me.txtCustomName = New System.Windows.Forms.TextBox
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
        Me.optNaming = New System.Windows.Forms.RadioButton
        Me.optCustomName = New System.Windows.Forms.RadioButton
        Me.txtCustomExt = New System.Windows.Forms.TextBox
        Me.chkAppendDateTime = New System.Windows.Forms.CheckBox
        Me.txtDefault = New System.Windows.Forms.TextBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.cmdAdvancedLogin = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkSavedData = New System.Windows.Forms.CheckBox
        Me.chkAutorefresh = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.UcLogin = New ucLoginDetails
        Me.cmdLoginTest = New System.Windows.Forms.Button
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.cmdBurstPrev = New System.Windows.Forms.Button
        Me.lsvSections = New System.Windows.Forms.ListView
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.chkBursting = New System.Windows.Forms.CheckBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.ErrProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.txtFormula = New System.Windows.Forms.TextBox
        Me.ofd = New System.Windows.Forms.OpenFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Footer1 = New WizardFooter.Footer
        Me.tbPack.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.pnFormat.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtAdjustStamp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.ErrProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.tbPack.Controls.Add(Me.TabPage1)
        Me.tbPack.Controls.Add(Me.TabPage2)
        Me.tbPack.Controls.Add(Me.TabPage3)
        Me.tbPack.Controls.Add(Me.TabPage4)
        Me.tbPack.Controls.Add(Me.TabPage5)
        Me.tbPack.ItemSize = New System.Drawing.Size(45, 18)
        Me.tbPack.Location = New System.Drawing.Point(8, 8)
        Me.tbPack.Name = "tbPack"
        Me.tbPack.SelectedIndex = 0
        Me.tbPack.Size = New System.Drawing.Size(451, 344)
        Me.tbPack.TabIndex = 0
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(443, 318)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Report"
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.GroupBox1.Controls.Add(Me.pnFormat)
        Me.GroupBox1.Controls.Add(Me.chkStatus)
        Me.GroupBox1.Controls.Add(Me.chkEmbed)
        Me.GroupBox1.Controls.Add(Me.cmdDBLoc)
        Me.GroupBox1.Controls.Add(Me.txtReportName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtDBLocation)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(431, 304)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.pnFormat.ColumnCount = 2
        Me.pnFormat.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 76.78571!))
        Me.pnFormat.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 23.21428!))
        Me.pnFormat.Controls.Add(Me.Label22, 0, 0)
        Me.pnFormat.Controls.Add(Me.cmbFormat, 0, 1)
        Me.pnFormat.Controls.Add(Me.cmdProps, 1, 1)
        Me.pnFormat.Location = New System.Drawing.Point(8, 121)
        Me.pnFormat.Name = "pnFormat"
        Me.pnFormat.RowCount = 2
        Me.pnFormat.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnFormat.RowStyles.Add(New System.Windows.Forms.RowStyle)
        Me.pnFormat.Size = New System.Drawing.Size(280, 45)
        Me.pnFormat.TabIndex = 17
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label22.ForeColor = System.Drawing.Color.Navy
        Me.Label22.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label22.Location = New System.Drawing.Point(3, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(100, 16)
        Me.Label22.TabIndex = 10
        Me.Label22.Text = "Format"
        Me.cmbFormat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFormat.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmbFormat.ForeColor = System.Drawing.Color.Blue
        Me.cmbFormat.ItemHeight = 13
        Me.cmbFormat.Items.AddRange(New Object() {"Acrobat Format (*.pdf)", "Crystal Reports (*.rpt)", "CSV (*.csv)", "Data Interchange Format (*.dif)", "dBase II (*.dbf)", "dBase III (*.dbf)", "dBase IV (*.dbf)", "HTML (*.htm)", "Lotus 1-2-3 (*.wk1)", "Lotus 1-2-3 (*.wk3)", "Lotus 1-2-3 (*.wk4)", "Lotus 1-2-3 (*.wks)", "MS Excel - Data Only (*.xls)", "MS Excel 7 (*.xls)", "MS Excel 8 (*.xls)", "MS Excel 97-2000 (*.xls)", "MS Word (*.doc)", "ODBC (*.odbc)", "Rich Text Format (*.rtf)", "Tab Seperated (*.txt)", "Text (*.txt)", "TIFF (*.tif)", "XML (*.xml)"})
        Me.cmbFormat.Location = New System.Drawing.Point(3, 19)
        Me.cmbFormat.Name = "cmbFormat"
        Me.cmbFormat.Size = New System.Drawing.Size(208, 21)
        Me.cmbFormat.Sorted = True
        Me.cmbFormat.TabIndex = 0
        Me.cmdProps.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdProps.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdProps.Location = New System.Drawing.Point(218, 19)
        Me.cmdProps.Name = "cmdProps"
        Me.cmdProps.Size = New System.Drawing.Size(32, 21)
        Me.cmdProps.TabIndex = 1
        Me.cmdProps.Text = "..."
        Me.chkStatus.Checked = True
        Me.chkStatus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStatus.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkStatus.Location = New System.Drawing.Point(8, 168)
        Me.chkStatus.Name = "chkStatus"
        Me.chkStatus.Size = New System.Drawing.Size(104, 24)
        Me.chkStatus.TabIndex = 16
        Me.chkStatus.Text = "Enabled"
        Me.chkEmbed.BackColor = System.Drawing.SystemColors.Control
        Me.chkEmbed.Enabled = False
        Me.chkEmbed.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkEmbed.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.chkEmbed.ForeColor = System.Drawing.Color.Navy
        Me.chkEmbed.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkEmbed.Location = New System.Drawing.Point(192, 280)
        Me.chkEmbed.Name = "chkEmbed"
        Me.chkEmbed.Size = New System.Drawing.Size(112, 16)
        Me.chkEmbed.TabIndex = 12
        Me.chkEmbed.Text = "Embed into email"
        Me.chkEmbed.UseVisualStyleBackColor = False
        Me.chkEmbed.Visible = False
        Me.cmdDBLoc.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDBLoc.Image = CType(resources.GetObject("cmdDBLoc.Image"), System.Drawing.Image)
        Me.cmdDBLoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDBLoc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDBLoc.Location = New System.Drawing.Point(320, 272)
        Me.cmdDBLoc.Name = "cmdDBLoc"
        Me.cmdDBLoc.Size = New System.Drawing.Size(56, 23)
        Me.cmdDBLoc.TabIndex = 1
        Me.cmdDBLoc.Text = "..."
        Me.cmdDBLoc.Visible = False
        Me.txtReportName.ForeColor = System.Drawing.Color.Blue
        Me.txtReportName.Location = New System.Drawing.Point(8, 88)
        Me.txtReportName.Name = "txtReportName"
        Me.txtReportName.Size = New System.Drawing.Size(360, 21)
        Me.txtReportName.TabIndex = 0
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(8, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(280, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Report Name"
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(208, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Report Location"
        Me.txtDBLocation.ForeColor = System.Drawing.Color.Blue
        Me.txtDBLocation.Location = New System.Drawing.Point(8, 40)
        Me.txtDBLocation.Name = "txtDBLocation"
        Me.txtDBLocation.Size = New System.Drawing.Size(360, 21)
        Me.txtDBLocation.TabIndex = 1
        Me.txtDBLocation.Tag = "memo"
        Me.TabPage2.Controls.Add(Me.cmdRequery)
        Me.TabPage2.Controls.Add(Me.cmdAdvanced)
        Me.TabPage2.Controls.Add(Me.cmdTest)
        Me.TabPage2.Controls.Add(Me.lsvParameters)
        Me.TabPage2.Controls.Add(Me.cmdParameters)
        Me.TabPage2.Controls.Add(Me.cmdSubReports)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(443, 318)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Parameters"
        Me.TabPage2.UseVisualStyleBackColor = True
        Me.cmdRequery.Enabled = False
        Me.cmdRequery.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRequery.Image = CType(resources.GetObject("cmdRequery.Image"), System.Drawing.Image)
        Me.cmdRequery.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRequery.Location = New System.Drawing.Point(399, 288)
        Me.cmdRequery.Name = "cmdRequery"
        Me.cmdRequery.Size = New System.Drawing.Size(40, 23)
        Me.cmdRequery.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.cmdRequery, "Requery the report file for parameters")
        Me.cmdAdvanced.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdvanced.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAdvanced.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmdAdvanced.ForeColor = System.Drawing.Color.Navy
        Me.cmdAdvanced.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAdvanced.Location = New System.Drawing.Point(88, 288)
        Me.cmdAdvanced.Name = "cmdAdvanced"
        Me.cmdAdvanced.Size = New System.Drawing.Size(75, 23)
        Me.cmdAdvanced.TabIndex = 21
        Me.cmdAdvanced.Text = "Advanced"
        Me.cmdAdvanced.UseVisualStyleBackColor = False
        Me.cmdTest.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTest.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdTest.Location = New System.Drawing.Point(8, 288)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(75, 23)
        Me.cmdTest.TabIndex = 20
        Me.cmdTest.Text = "Preview"
        Me.lsvParameters.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lsvParameters.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.lsvParameters.ForeColor = System.Drawing.Color.Blue
        Me.lsvParameters.FullRowSelect = True
        Me.lsvParameters.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lsvParameters.Location = New System.Drawing.Point(8, 8)
        Me.lsvParameters.Name = "lsvParameters"
        Me.lsvParameters.Size = New System.Drawing.Size(431, 272)
        Me.lsvParameters.TabIndex = 19
        Me.lsvParameters.UseCompatibleStateImageBehavior = False
        Me.lsvParameters.View = System.Windows.Forms.View.Details
        Me.ColumnHeader1.Text = "Parameter Name"
        Me.ColumnHeader1.Width = 200
        Me.ColumnHeader2.Text = "Parameter Value"
        Me.ColumnHeader2.Width = 185
        Me.cmdParameters.BackColor = System.Drawing.SystemColors.Control
        Me.cmdParameters.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdParameters.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmdParameters.ForeColor = System.Drawing.Color.Navy
        Me.cmdParameters.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdParameters.Location = New System.Drawing.Point(168, 288)
        Me.cmdParameters.Name = "cmdParameters"
        Me.cmdParameters.Size = New System.Drawing.Size(75, 23)
        Me.cmdParameters.TabIndex = 21
        Me.cmdParameters.Text = "Parameters"
        Me.cmdParameters.UseVisualStyleBackColor = False
        Me.cmdSubReports.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSubReports.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSubReports.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.cmdSubReports.ForeColor = System.Drawing.Color.Navy
        Me.cmdSubReports.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSubReports.Location = New System.Drawing.Point(248, 288)
        Me.cmdSubReports.Name = "cmdSubReports"
        Me.cmdSubReports.Size = New System.Drawing.Size(75, 23)
        Me.cmdSubReports.TabIndex = 21
        Me.cmdSubReports.Text = "Subreports"
        Me.cmdSubReports.UseVisualStyleBackColor = False
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(443, 318)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Naming (Optional)"
        Me.TabPage3.UseVisualStyleBackColor = True
        Me.GroupBox2.Controls.Add(Me.txtAdjustStamp)
        Me.GroupBox2.Controls.Add(Me.Label26)
        Me.GroupBox2.Controls.Add(Me.cmbDateTime)
        Me.GroupBox2.Controls.Add(Me.chkCustomExt)
        Me.GroupBox2.Controls.Add(Me.txtCustomName)
        Me.GroupBox2.Controls.Add(Me.optNaming)
        Me.GroupBox2.Controls.Add(Me.optCustomName)
        Me.GroupBox2.Controls.Add(Me.txtCustomExt)
        Me.GroupBox2.Controls.Add(Me.chkAppendDateTime)
        Me.GroupBox2.Controls.Add(Me.txtDefault)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(431, 304)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.txtAdjustStamp.Enabled = False
        Me.txtAdjustStamp.Location = New System.Drawing.Point(253, 220)
        Me.txtAdjustStamp.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.txtAdjustStamp.Minimum = New Decimal(New Integer() {365, 0, 0, -2147483648})
        Me.txtAdjustStamp.Name = "txtAdjustStamp"
        Me.txtAdjustStamp.Size = New System.Drawing.Size(49, 21)
        Me.txtAdjustStamp.TabIndex = 20
        Me.txtAdjustStamp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(8, 224)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(168, 13)
        Me.Label26.TabIndex = 19
        Me.Label26.Text = "Adjust date/time stamp by (days)"
        Me.cmbDateTime.Enabled = False
        Me.cmbDateTime.ForeColor = System.Drawing.Color.Blue
        Me.cmbDateTime.ItemHeight = 13
        Me.cmbDateTime.Items.AddRange(New Object() {"ddHH", "ddMM", "ddMMyy", "ddMMyyHHmm", "ddMMyyHHmmss", "ddMMyyyy", "ddMMyyyyHHmm", "ddMMyyyyHHmmss", "HHmm", "HHmmss", "MMddyy", "MMddyyHHmm", "MMddyyHHmmss", "MMddyyyy", "MMddyyyyHHmm", "MMddyyyyHHmmss", "yyMMdd", "yyMMddHHmm", "yyMMddHHmmss", "yyyyMMdd", "yyyyMMddHHmm", "yyyyMMddHHmmss", "MMMMM"})
        Me.cmbDateTime.Location = New System.Drawing.Point(253, 185)
        Me.cmbDateTime.Name = "cmbDateTime"
        Me.cmbDateTime.Size = New System.Drawing.Size(168, 21)
        Me.cmbDateTime.TabIndex = 17
        Me.chkCustomExt.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkCustomExt.Location = New System.Drawing.Point(8, 130)
        Me.chkCustomExt.Name = "chkCustomExt"
        Me.chkCustomExt.Size = New System.Drawing.Size(184, 24)
        Me.chkCustomExt.TabIndex = 16
        Me.chkCustomExt.Text = "Customize output extension"
        Me.txtCustomName.ContextMenu = Me.mnuInserter
        Me.txtCustomName.Enabled = False
        Me.txtCustomName.ForeColor = System.Drawing.Color.Blue
        Me.txtCustomName.Location = New System.Drawing.Point(253, 79)
        Me.txtCustomName.Name = "txtCustomName"
        Me.txtCustomName.Size = New System.Drawing.Size(168, 21)
        Me.txtCustomName.TabIndex = 14
        Me.txtCustomName.Tag = "memo"
        Me.mnuInserter.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUndo, Me.MenuItem3, Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.mnuDelete, Me.MenuItem6, Me.mnuSelectAll, Me.MenuItem7, Me.MenuItem1})
        Me.mnuUndo.Index = 0
        Me.mnuUndo.Text = "Undo"
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        Me.mnuCut.Index = 2
        Me.mnuCut.Text = "Cut"
        Me.mnuCopy.Index = 3
        Me.mnuCopy.Text = "Copy"
        Me.mnuPaste.Index = 4
        Me.mnuPaste.Text = "Paste"
        Me.mnuDelete.Index = 5
        Me.mnuDelete.Text = "Delete"
        Me.MenuItem6.Index = 6
        Me.MenuItem6.Text = "-"
        Me.mnuSelectAll.Index = 7
        Me.mnuSelectAll.Text = "Select All"
        Me.MenuItem7.Index = 8
        Me.MenuItem7.Text = "-"
        Me.MenuItem1.Index = 9
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2, Me.MenuItem4, Me.mnuDatabase})
        Me.MenuItem1.Text = "Insert"
        Me.MenuItem2.Index = 0
        Me.MenuItem2.Text = "Constants"
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "-"
        Me.mnuDatabase.Index = 2
        Me.mnuDatabase.Text = "Database Field"
        Me.optNaming.Checked = True
        Me.optNaming.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optNaming.Location = New System.Drawing.Point(8, 24)
        Me.optNaming.Name = "optNaming"
        Me.optNaming.Size = New System.Drawing.Size(200, 24)
        Me.optNaming.TabIndex = 11
        Me.optNaming.TabStop = True
        Me.optNaming.Text = "Use the default naming convention"
        Me.optCustomName.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optCustomName.Location = New System.Drawing.Point(8, 77)
        Me.optCustomName.Name = "optCustomName"
        Me.optCustomName.Size = New System.Drawing.Size(184, 24)
        Me.optCustomName.TabIndex = 12
        Me.optCustomName.Text = "Customize the output file name"
        Me.txtCustomExt.ContextMenu = Me.mnuInserter
        Me.txtCustomExt.Enabled = False
        Me.txtCustomExt.ForeColor = System.Drawing.Color.Blue
        Me.txtCustomExt.Location = New System.Drawing.Point(253, 132)
        Me.txtCustomExt.Name = "txtCustomExt"
        Me.txtCustomExt.Size = New System.Drawing.Size(168, 21)
        Me.txtCustomExt.TabIndex = 13
        Me.chkAppendDateTime.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAppendDateTime.Location = New System.Drawing.Point(8, 183)
        Me.chkAppendDateTime.Name = "chkAppendDateTime"
        Me.chkAppendDateTime.Size = New System.Drawing.Size(208, 24)
        Me.chkAppendDateTime.TabIndex = 15
        Me.chkAppendDateTime.Text = "Append date/time to report output"
        Me.txtDefault.ContextMenu = Me.mnuInserter
        Me.txtDefault.ForeColor = System.Drawing.Color.Blue
        Me.txtDefault.Location = New System.Drawing.Point(253, 26)
        Me.txtDefault.Name = "txtDefault"
        Me.txtDefault.ReadOnly = True
        Me.txtDefault.Size = New System.Drawing.Size(168, 21)
        Me.txtDefault.TabIndex = 14
        Me.TabPage4.Controls.Add(Me.cmdAdvancedLogin)
        Me.TabPage4.Controls.Add(Me.GroupBox4)
        Me.TabPage4.Controls.Add(Me.GroupBox3)
        Me.TabPage4.Controls.Add(Me.cmdLoginTest)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(443, 318)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Report Options"
        Me.TabPage4.UseVisualStyleBackColor = True
        Me.cmdAdvancedLogin.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAdvancedLogin.Image = CType(resources.GetObject("cmdAdvancedLogin.Image"), System.Drawing.Image)
        Me.cmdAdvancedLogin.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAdvancedLogin.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAdvancedLogin.Location = New System.Drawing.Point(8, 288)
        Me.cmdAdvancedLogin.Name = "cmdAdvancedLogin"
        Me.cmdAdvancedLogin.Size = New System.Drawing.Size(88, 24)
        Me.cmdAdvancedLogin.TabIndex = 21
        Me.cmdAdvancedLogin.Text = "Advanced"
        Me.cmdAdvancedLogin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.cmdAdvancedLogin, "Click here to set login information for individual tables in the report")
        Me.GroupBox4.Controls.Add(Me.chkSavedData)
        Me.GroupBox4.Controls.Add(Me.chkAutorefresh)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 168)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(428, 112)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.chkSavedData.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkSavedData.Location = New System.Drawing.Point(8, 16)
        Me.chkSavedData.Name = "chkSavedData"
        Me.chkSavedData.Size = New System.Drawing.Size(376, 24)
        Me.chkSavedData.TabIndex = 0
        Me.chkSavedData.Text = "Use data saved in the report"
        Me.chkAutorefresh.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkAutorefresh.Location = New System.Drawing.Point(8, 40)
        Me.chkAutorefresh.Name = "chkAutorefresh"
        Me.chkAutorefresh.Size = New System.Drawing.Size(360, 24)
        Me.chkAutorefresh.TabIndex = 12
        Me.chkAutorefresh.Text = "Refresh the schedule before every execution"
        Me.GroupBox3.Controls.Add(Me.UcLogin)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(428, 152)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Database Login"
        Me.UcLogin.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.UcLogin.Location = New System.Drawing.Point(8, 16)
        Me.UcLogin.Name = "UcLogin"
        Me.UcLogin.Size = New System.Drawing.Size(414, 128)
        Me.UcLogin.TabIndex = 0
        Me.cmdLoginTest.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdLoginTest.Image = CType(resources.GetObject("cmdLoginTest.Image"), System.Drawing.Image)
        Me.cmdLoginTest.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLoginTest.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdLoginTest.Location = New System.Drawing.Point(361, 286)
        Me.cmdLoginTest.Name = "cmdLoginTest"
        Me.cmdLoginTest.Size = New System.Drawing.Size(75, 23)
        Me.cmdLoginTest.TabIndex = 1
        Me.cmdLoginTest.Text = "Preview"
        Me.cmdLoginTest.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TabPage5.Controls.Add(Me.cmdBurstPrev)
        Me.TabPage5.Controls.Add(Me.lsvSections)
        Me.TabPage5.Controls.Add(Me.chkBursting)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(443, 318)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Bursting"
        Me.TabPage5.UseVisualStyleBackColor = True
        Me.cmdBurstPrev.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBurstPrev.Location = New System.Drawing.Point(364, 286)
        Me.cmdBurstPrev.Name = "cmdBurstPrev"
        Me.cmdBurstPrev.Size = New System.Drawing.Size(75, 23)
        Me.cmdBurstPrev.TabIndex = 2
        Me.cmdBurstPrev.Text = "Preview"
        Me.lsvSections.CheckBoxes = True
        Me.lsvSections.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3})
        Me.lsvSections.Enabled = False
        Me.lsvSections.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lsvSections.Location = New System.Drawing.Point(8, 32)
        Me.lsvSections.Name = "lsvSections"
        Me.lsvSections.Size = New System.Drawing.Size(431, 248)
        Me.lsvSections.TabIndex = 1
        Me.lsvSections.UseCompatibleStateImageBehavior = False
        Me.lsvSections.View = System.Windows.Forms.View.Details
        Me.ColumnHeader3.Text = "ColumnHeader"
        Me.ColumnHeader3.Width = 317
        Me.chkBursting.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkBursting.Location = New System.Drawing.Point(8, 8)
        Me.chkBursting.Name = "chkBursting"
        Me.chkBursting.Size = New System.Drawing.Size(272, 24)
        Me.chkBursting.TabIndex = 0
        Me.chkBursting.Text = "Use section/group/subreport bursting"
        Me.cmdOK.Enabled = False
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(304, 382)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 24)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "&OK"
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(384, 382)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 24)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "&Cancel"
        Me.ErrProv.ContainerControl = Me
        Me.ErrProv.Icon = CType(resources.GetObject("ErrProv.Icon"), System.Drawing.Icon)
        Me.txtFormula.Location = New System.Drawing.Point(96, 400)
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.Size = New System.Drawing.Size(100, 21)
        Me.txtFormula.TabIndex = 12
        Me.txtFormula.Visible = False
        Me.ofd.DefaultExt = "*.mdb"
        Me.ofd.Filter = "Crystal Reports|*.rpt|All Files|*.*"
        Me.Footer1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Footer1.Location = New System.Drawing.Point(0, 360)
        Me.Footer1.Name = "Footer1"
        Me.Footer1.Size = New System.Drawing.Size(473, 16)
        Me.Footer1.TabIndex = 13
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(463, 410)
        Me.ControlBox = False
        Me.Controls.Add(Me.Footer1)
        Me.Controls.Add(Me.txtFormula)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.tbPack)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ForeColor = System.Drawing.Color.Navy
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "frmPackedReport"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Packaged Report Properties"
        Me.tbPack.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnFormat.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.txtAdjustStamp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        CType(Me.ErrProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tbPack As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtReportName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDBLocation As System.Windows.Forms.TextBox
    Friend WithEvents cmdDBLoc As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbDateTime As System.Windows.Forms.ComboBox
    Friend WithEvents chkCustomExt As System.Windows.Forms.CheckBox
    Friend WithEvents txtCustomName As System.Windows.Forms.TextBox
    Friend WithEvents optNaming As System.Windows.Forms.RadioButton
    Friend WithEvents optCustomName As System.Windows.Forms.RadioButton
    Friend WithEvents txtCustomExt As System.Windows.Forms.TextBox
    Friend WithEvents chkAppendDateTime As System.Windows.Forms.CheckBox
    Friend WithEvents lsvParameters As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdTest As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents ErrProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents cmbFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents chkEmbed As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAdvanced As System.Windows.Forms.Button
    Friend WithEvents txtFormula As System.Windows.Forms.TextBox
    Friend WithEvents cmdParameters As System.Windows.Forms.Button
    Friend WithEvents mnuInserter As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuUndo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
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
    Friend WithEvents txtDefault As System.Windows.Forms.TextBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents UcLogin As ucLoginDetails
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSavedData As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSubReports As System.Windows.Forms.Button
    Friend WithEvents cmdLoginTest As System.Windows.Forms.Button
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents chkBursting As System.Windows.Forms.CheckBox
    Friend WithEvents lsvSections As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkAutorefresh As System.Windows.Forms.CheckBox
    Friend WithEvents cmdProps As System.Windows.Forms.Button
    Friend WithEvents cmdBurstPrev As System.Windows.Forms.Button
    Friend WithEvents chkStatus As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAdvancedLogin As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdRequery As System.Windows.Forms.Button
    Friend WithEvents Footer1 As WizardFooter.Footer
End Class
