<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmExportWizard
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblStep As System.Windows.Forms.Label
    Friend WithEvents Step1 As System.Windows.Forms.Panel
    Friend WithEvents cmdFinish As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents Step2 As System.Windows.Forms.Panel
    Friend WithEvents lsvSchedules As System.Windows.Forms.ListView
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents imgFolders As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents grpODBC As System.Windows.Forms.GroupBox
    Friend WithEvents grpDat As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDatPath As System.Windows.Forms.TextBox
    Friend WithEvents cmdTempFolder As System.Windows.Forms.Button
    Friend WithEvents ofd As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents UcDSN As galsazo.ucDSN
    Friend WithEvents cmdTest As System.Windows.Forms.Button
    Friend WithEvents Step3 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pnProgress As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ep As System.Windows.Forms.ErrorProvider
    Friend WithEvents tvFolders As System.Windows.Forms.TreeView
    Friend WithEvents optDat As System.Windows.Forms.RadioButton
    Friend WithEvents optODBC As System.Windows.Forms.RadioButton
    Friend WithEvents cmbFolders As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents DividerLabel1 As galsazo.DividerLabel
    Friend WithEvents DividerLabel2 As galsazo.DividerLabel
    Friend WithEvents pgb As System.Windows.Forms.ProgressBar
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportWizard))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblStep = New System.Windows.Forms.Label
        Me.Step1 = New System.Windows.Forms.Panel
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.lsvSchedules = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.imgFolders = New System.Windows.Forms.ImageList(Me.components)
        Me.tvFolders = New System.Windows.Forms.TreeView
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.cmdFinish = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me.Step2 = New System.Windows.Forms.Panel
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmbFolders = New System.Windows.Forms.ComboBox
        Me.grpDat = New System.Windows.Forms.GroupBox
        Me.cmdTempFolder = New System.Windows.Forms.Button
        Me.txtDatPath = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.grpODBC = New System.Windows.Forms.GroupBox
        Me.UcDSN = New galsazo.ucDSN
        Me.cmdTest = New System.Windows.Forms.Button
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.optDat = New System.Windows.Forms.RadioButton
        Me.optODBC = New System.Windows.Forms.RadioButton
        Me.ofd = New System.Windows.Forms.FolderBrowserDialog
        Me.Step3 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.pnProgress = New System.Windows.Forms.Panel
        Me.pgb = New System.Windows.Forms.ProgressBar
        Me.Label3 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.ep = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.DividerLabel1 = New galsazo.DividerLabel
        Me.DividerLabel2 = New galsazo.DividerLabel
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Step1.SuspendLayout()
        Me.Step2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.grpDat.SuspendLayout()
        Me.grpODBC.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.Step3.SuspendLayout()
        Me.pnProgress.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = My.Resources.Resources.strip
        Me.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.lblStep)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(456, 64)
        Me.Panel1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(392, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'lblStep
        '
        Me.lblStep.Font = New System.Drawing.Font("Tahoma", 15.75!)
        Me.lblStep.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblStep.Location = New System.Drawing.Point(8, 16)
        Me.lblStep.Name = "lblStep"
        Me.lblStep.Size = New System.Drawing.Size(384, 32)
        Me.lblStep.TabIndex = 9
        Me.lblStep.Text = "Step 1: Report Setup"
        '
        'Step1
        '
        Me.Step1.Controls.Add(Me.cmdAdd)
        Me.Step1.Controls.Add(Me.lsvSchedules)
        Me.Step1.Controls.Add(Me.tvFolders)
        Me.Step1.Controls.Add(Me.cmdRemove)
        Me.Step1.Location = New System.Drawing.Point(8, 80)
        Me.Step1.Name = "Step1"
        Me.Step1.Size = New System.Drawing.Size(440, 328)
        Me.Step1.TabIndex = 3
        '
        'cmdAdd
        '
        Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAdd.Image = CType(resources.GetObject("cmdAdd.Image"), System.Drawing.Image)
        Me.cmdAdd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAdd.Location = New System.Drawing.Point(216, 120)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(40, 24)
        Me.cmdAdd.TabIndex = 8
        Me.cmdAdd.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lsvSchedules
        '
        Me.lsvSchedules.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lsvSchedules.FullRowSelect = True
        Me.lsvSchedules.HideSelection = False
        Me.lsvSchedules.LargeImageList = Me.imgFolders
        Me.lsvSchedules.Location = New System.Drawing.Point(272, 8)
        Me.lsvSchedules.Name = "lsvSchedules"
        Me.lsvSchedules.Size = New System.Drawing.Size(160, 312)
        Me.lsvSchedules.SmallImageList = Me.imgFolders
        Me.lsvSchedules.TabIndex = 1
        Me.lsvSchedules.UseCompatibleStateImageBehavior = False
        Me.lsvSchedules.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Schedule Name"
        Me.ColumnHeader1.Width = 153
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
        Me.imgFolders.Images.SetKeyName(7, "")
        Me.imgFolders.Images.SetKeyName(8, "")
        Me.imgFolders.Images.SetKeyName(9, "")
        Me.imgFolders.Images.SetKeyName(10, "")
        Me.imgFolders.Images.SetKeyName(11, "")
        '
        'tvFolders
        '
        Me.tvFolders.ImageIndex = 0
        Me.tvFolders.ImageList = Me.imgFolders
        Me.tvFolders.Location = New System.Drawing.Point(8, 8)
        Me.tvFolders.Name = "tvFolders"
        Me.tvFolders.SelectedImageIndex = 0
        Me.tvFolders.Size = New System.Drawing.Size(192, 312)
        Me.tvFolders.TabIndex = 0
        '
        'cmdRemove
        '
        Me.cmdRemove.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRemove.Image = CType(resources.GetObject("cmdRemove.Image"), System.Drawing.Image)
        Me.cmdRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRemove.Location = New System.Drawing.Point(216, 176)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(40, 24)
        Me.cmdRemove.TabIndex = 7
        Me.cmdRemove.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdFinish
        '
        Me.cmdFinish.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdFinish.Image = CType(resources.GetObject("cmdFinish.Image"), System.Drawing.Image)
        Me.cmdFinish.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFinish.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdFinish.Location = New System.Drawing.Point(368, 424)
        Me.cmdFinish.Name = "cmdFinish"
        Me.cmdFinish.Size = New System.Drawing.Size(75, 32)
        Me.cmdFinish.TabIndex = 27
        Me.cmdFinish.Text = "&Finish"
        Me.cmdFinish.Visible = False
        '
        'cmdNext
        '
        Me.cmdNext.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdNext.Image = CType(resources.GetObject("cmdNext.Image"), System.Drawing.Image)
        Me.cmdNext.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNext.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdNext.Location = New System.Drawing.Point(368, 424)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 32)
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
        Me.cmdCancel.Location = New System.Drawing.Point(288, 424)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 32)
        Me.cmdCancel.TabIndex = 25
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdBack
        '
        Me.cmdBack.Enabled = False
        Me.cmdBack.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdBack.Image = CType(resources.GetObject("cmdBack.Image"), System.Drawing.Image)
        Me.cmdBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBack.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdBack.Location = New System.Drawing.Point(208, 424)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(75, 32)
        Me.cmdBack.TabIndex = 24
        Me.cmdBack.Text = "&Back"
        '
        'Step2
        '
        Me.Step2.Controls.Add(Me.GroupBox3)
        Me.Step2.Controls.Add(Me.grpDat)
        Me.Step2.Controls.Add(Me.grpODBC)
        Me.Step2.Controls.Add(Me.cmdTest)
        Me.Step2.Controls.Add(Me.GroupBox5)
        Me.Step2.Location = New System.Drawing.Point(8, 80)
        Me.Step2.Name = "Step2"
        Me.Step2.Size = New System.Drawing.Size(440, 328)
        Me.Step2.TabIndex = 28
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmbFolders)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 256)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(424, 56)
        Me.GroupBox3.TabIndex = 7
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Destination Folder Name"
        Me.GroupBox3.Visible = False
        '
        'cmbFolders
        '
        Me.cmbFolders.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFolders.Location = New System.Drawing.Point(8, 24)
        Me.cmbFolders.Name = "cmbFolders"
        Me.cmbFolders.Size = New System.Drawing.Size(168, 21)
        Me.cmbFolders.TabIndex = 6
        '
        'grpDat
        '
        Me.grpDat.Controls.Add(Me.cmdTempFolder)
        Me.grpDat.Controls.Add(Me.txtDatPath)
        Me.grpDat.Controls.Add(Me.Label1)
        Me.grpDat.Location = New System.Drawing.Point(8, 64)
        Me.grpDat.Name = "grpDat"
        Me.grpDat.Size = New System.Drawing.Size(424, 152)
        Me.grpDat.TabIndex = 3
        Me.grpDat.TabStop = False
        Me.grpDat.Text = "BRILETEC Location"
        Me.grpDat.Visible = False
        '
        'cmdTempFolder
        '
        Me.cmdTempFolder.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTempFolder.Image = CType(resources.GetObject("cmdTempFolder.Image"), System.Drawing.Image)
        Me.cmdTempFolder.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTempFolder.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdTempFolder.Location = New System.Drawing.Point(368, 40)
        Me.cmdTempFolder.Name = "cmdTempFolder"
        Me.cmdTempFolder.Size = New System.Drawing.Size(48, 21)
        Me.cmdTempFolder.TabIndex = 17
        Me.cmdTempFolder.Text = "..."
        '
        'txtDatPath
        '
        Me.txtDatPath.Location = New System.Drawing.Point(8, 40)
        Me.txtDatPath.Name = "txtDatPath"
        Me.txtDatPath.Size = New System.Drawing.Size(336, 21)
        Me.txtDatPath.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Please select the BRILETEC Folder"
        '
        'grpODBC
        '
        Me.grpODBC.Controls.Add(Me.UcDSN)
        Me.grpODBC.Location = New System.Drawing.Point(8, 64)
        Me.grpODBC.Name = "grpODBC"
        Me.grpODBC.Size = New System.Drawing.Size(424, 152)
        Me.grpODBC.TabIndex = 2
        Me.grpODBC.TabStop = False
        Me.grpODBC.Text = "BRILETEC DSN"
        Me.grpODBC.Visible = False
        '
        'UcDSN
        '
        Me.UcDSN.BackColor = System.Drawing.SystemColors.Control
        Me.UcDSN.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.UcDSN.ForeColor = System.Drawing.Color.Navy
        Me.UcDSN.Location = New System.Drawing.Point(8, 24)
        Me.UcDSN.Name = "UcDSN"
        Me.UcDSN.Size = New System.Drawing.Size(400, 112)
        Me.UcDSN.TabIndex = 0
        '
        'cmdTest
        '
        Me.cmdTest.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdTest.Location = New System.Drawing.Point(183, 224)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(75, 23)
        Me.cmdTest.TabIndex = 5
        Me.cmdTest.Text = "Connect"
        Me.cmdTest.Visible = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.optDat)
        Me.GroupBox5.Controls.Add(Me.optODBC)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(424, 48)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Select the destination system's connection type"
        '
        'optDat
        '
        Me.optDat.Location = New System.Drawing.Point(16, 16)
        Me.optDat.Name = "optDat"
        Me.optDat.Size = New System.Drawing.Size(104, 24)
        Me.optDat.TabIndex = 0
        Me.optDat.Text = "File System"
        '
        'optODBC
        '
        Me.optODBC.Location = New System.Drawing.Point(184, 16)
        Me.optODBC.Name = "optODBC"
        Me.optODBC.Size = New System.Drawing.Size(184, 24)
        Me.optODBC.TabIndex = 1
        Me.optODBC.Text = "ODBC/SQL Server"
        '
        'Step3
        '
        Me.Step3.Controls.Add(Me.Label2)
        Me.Step3.Controls.Add(Me.pnProgress)
        Me.Step3.Location = New System.Drawing.Point(8, 80)
        Me.Step3.Name = "Step3"
        Me.Step3.Size = New System.Drawing.Size(440, 328)
        Me.Step3.TabIndex = 29
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(424, 32)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "You are now ready to export the selected schedules. Press 'Finish' to initiate th" & _
            "e exporting process..."
        '
        'pnProgress
        '
        Me.pnProgress.Controls.Add(Me.pgb)
        Me.pnProgress.Controls.Add(Me.Label3)
        Me.pnProgress.Controls.Add(Me.PictureBox2)
        Me.pnProgress.Controls.Add(Me.PictureBox3)
        Me.pnProgress.Location = New System.Drawing.Point(8, 136)
        Me.pnProgress.Name = "pnProgress"
        Me.pnProgress.Size = New System.Drawing.Size(424, 88)
        Me.pnProgress.TabIndex = 1
        Me.pnProgress.Visible = False
        '
        'pgb
        '
        Me.pgb.Location = New System.Drawing.Point(64, 40)
        Me.pgb.Name = "pgb"
        Me.pgb.Size = New System.Drawing.Size(288, 16)
        Me.pgb.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(64, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(296, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Exporting schedules, please wait..."
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(8, 16)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(56, 50)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(360, 16)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(56, 50)
        Me.PictureBox3.TabIndex = 0
        Me.PictureBox3.TabStop = False
        '
        'ep
        '
        Me.ep.ContainerControl = Me
        '
        'DividerLabel1
        '
        Me.DividerLabel1.BackColor = System.Drawing.Color.Transparent
        Me.DividerLabel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.DividerLabel1.LineStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.DividerLabel1.Location = New System.Drawing.Point(0, 64)
        Me.DividerLabel1.Name = "DividerLabel1"
        Me.DividerLabel1.Size = New System.Drawing.Size(456, 13)
        Me.DividerLabel1.Spacing = 0
        Me.DividerLabel1.TabIndex = 30
        '
        'DividerLabel2
        '
        Me.DividerLabel2.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.DividerLabel2.LineStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.DividerLabel2.Location = New System.Drawing.Point(0, 411)
        Me.DividerLabel2.Name = "DividerLabel2"
        Me.DividerLabel2.Size = New System.Drawing.Size(456, 22)
        Me.DividerLabel2.Spacing = 0
        Me.DividerLabel2.TabIndex = 30
        Me.DividerLabel2.Text = "SelreTor Software"
        '
        'frmExportWizard
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(456, 465)
        Me.Controls.Add(Me.DividerLabel1)
        Me.Controls.Add(Me.Step2)
        Me.Controls.Add(Me.Step3)
        Me.Controls.Add(Me.cmdFinish)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.Step1)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdBack)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DividerLabel2)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmExportWizard"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Schedule Export Wizard"
        Me.Panel1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Step1.ResumeLayout(False)
        Me.Step2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.grpDat.ResumeLayout(False)
        Me.grpDat.PerformLayout()
        Me.grpODBC.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.Step3.ResumeLayout(False)
        Me.pnProgress.ResumeLayout(False)
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
