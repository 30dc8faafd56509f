Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdMDAC As System.Windows.Forms.Button
    Friend WithEvents cmdNet As System.Windows.Forms.Button
    Friend WithEvents cmdCrystal As System.Windows.Forms.Button
    Friend WithEvents cmdAcrobat As System.Windows.Forms.Button
    Friend WithEvents cmdContinue As System.Windows.Forms.Button
    Friend WithEvents cmdAbort As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMsg As System.Windows.Forms.Label
    Friend WithEvents lnkMDAC As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCrystal As System.Windows.Forms.LinkLabel
    Friend WithEvents Footer1 As WizardFooter.Footer
    Friend WithEvents lnkAcrobat As System.Windows.Forms.LinkLabel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdMDAC = New System.Windows.Forms.Button()
        Me.cmdNet = New System.Windows.Forms.Button()
        Me.cmdCrystal = New System.Windows.Forms.Button()
        Me.cmdAcrobat = New System.Windows.Forms.Button()
        Me.cmdContinue = New System.Windows.Forms.Button()
        Me.cmdAbort = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtMsg = New System.Windows.Forms.Label()
        Me.lnkMDAC = New System.Windows.Forms.LinkLabel()
        Me.lnkCrystal = New System.Windows.Forms.LinkLabel()
        Me.lnkAcrobat = New System.Windows.Forms.LinkLabel()
        Me.Footer1 = New WizardFooter.Footer()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(My.Resources.briletec6_abouta, System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(141, 112)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'cmdMDAC
        '
        Me.cmdMDAC.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdMDAC.Location = New System.Drawing.Point(96, 376)
        Me.cmdMDAC.Name = "cmdMDAC"
        Me.cmdMDAC.Size = New System.Drawing.Size(75, 23)
        Me.cmdMDAC.TabIndex = 3
        Me.cmdMDAC.Text = "Get MDAC"
        Me.cmdMDAC.Visible = False
        '
        'cmdNet
        '
        Me.cmdNet.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdNet.Location = New System.Drawing.Point(16, 376)
        Me.cmdNet.Name = "cmdNet"
        Me.cmdNet.Size = New System.Drawing.Size(75, 23)
        Me.cmdNet.TabIndex = 3
        Me.cmdNet.Text = "Get .NET"
        Me.cmdNet.Visible = False
        '
        'cmdCrystal
        '
        Me.cmdCrystal.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCrystal.Location = New System.Drawing.Point(176, 376)
        Me.cmdCrystal.Name = "cmdCrystal"
        Me.cmdCrystal.Size = New System.Drawing.Size(75, 23)
        Me.cmdCrystal.TabIndex = 3
        Me.cmdCrystal.Text = "Get Crystal"
        Me.cmdCrystal.Visible = False
        '
        'cmdAcrobat
        '
        Me.cmdAcrobat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAcrobat.Location = New System.Drawing.Point(256, 376)
        Me.cmdAcrobat.Name = "cmdAcrobat"
        Me.cmdAcrobat.Size = New System.Drawing.Size(75, 23)
        Me.cmdAcrobat.TabIndex = 3
        Me.cmdAcrobat.Text = "Get Acrobat"
        Me.cmdAcrobat.Visible = False
        '
        'cmdContinue
        '
        Me.cmdContinue.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdContinue.Location = New System.Drawing.Point(336, 304)
        Me.cmdContinue.Name = "cmdContinue"
        Me.cmdContinue.Size = New System.Drawing.Size(75, 23)
        Me.cmdContinue.TabIndex = 3
        Me.cmdContinue.Text = "&Next"
        '
        'cmdAbort
        '
        Me.cmdAbort.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAbort.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAbort.Location = New System.Drawing.Point(256, 304)
        Me.cmdAbort.Name = "cmdAbort"
        Me.cmdAbort.Size = New System.Drawing.Size(75, 23)
        Me.cmdAbort.TabIndex = 3
        Me.cmdAbort.Text = "&Cancel"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(200, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(208, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "BRILETEC Installation Wizard"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(416, 112)
        Me.Panel2.TabIndex = 8
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 112)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(416, 8)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'txtMsg
        '
        Me.txtMsg.Location = New System.Drawing.Point(8, 128)
        Me.txtMsg.Name = "txtMsg"
        Me.txtMsg.Size = New System.Drawing.Size(400, 80)
        Me.txtMsg.TabIndex = 10
        '
        'lnkMDAC
        '
        Me.lnkMDAC.Location = New System.Drawing.Point(8, 216)
        Me.lnkMDAC.Name = "lnkMDAC"
        Me.lnkMDAC.Size = New System.Drawing.Size(272, 16)
        Me.lnkMDAC.TabIndex = 11
        Me.lnkMDAC.TabStop = True
        Me.lnkMDAC.Text = "Get MDAC"
        '
        'lnkCrystal
        '
        Me.lnkCrystal.Location = New System.Drawing.Point(8, 240)
        Me.lnkCrystal.Name = "lnkCrystal"
        Me.lnkCrystal.Size = New System.Drawing.Size(272, 16)
        Me.lnkCrystal.TabIndex = 11
        Me.lnkCrystal.TabStop = True
        Me.lnkCrystal.Text = "Get Crystal Reports"
        '
        'lnkAcrobat
        '
        Me.lnkAcrobat.Location = New System.Drawing.Point(8, 264)
        Me.lnkAcrobat.Name = "lnkAcrobat"
        Me.lnkAcrobat.Size = New System.Drawing.Size(272, 16)
        Me.lnkAcrobat.TabIndex = 11
        Me.lnkAcrobat.TabStop = True
        Me.lnkAcrobat.Text = "Get Acrobat Reader"
        '
        'Footer1
        '
        Me.Footer1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Footer1.Location = New System.Drawing.Point(0, 284)
        Me.Footer1.Name = "Footer1"
        Me.Footer1.Size = New System.Drawing.Size(416, 16)
        Me.Footer1.TabIndex = 12
        '
        'frmMain
        '
        Me.AcceptButton = Me.cmdContinue
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdAbort
        Me.ClientSize = New System.Drawing.Size(416, 337)
        Me.ControlBox = False
        Me.Controls.Add(Me.Footer1)
        Me.Controls.Add(Me.lnkMDAC)
        Me.Controls.Add(Me.txtMsg)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.cmdMDAC)
        Me.Controls.Add(Me.cmdNet)
        Me.Controls.Add(Me.cmdCrystal)
        Me.Controls.Add(Me.cmdAcrobat)
        Me.Controls.Add(Me.cmdContinue)
        Me.Controls.Add(Me.cmdAbort)
        Me.Controls.Add(Me.lnkCrystal)
        Me.Controls.Add(Me.lnkAcrobat)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BRILETEC"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
