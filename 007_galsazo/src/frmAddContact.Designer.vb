<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddContact
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents DividerLabel1 As galsazo.DividerLabel

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents TabItem1 As DevComponents.DotNetBar.TabItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents TabItem2 As DevComponents.DotNetBar.TabItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtGroupName As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lsEmails As System.Windows.Forms.ListBox
    Friend WithEvents pnGroup As System.Windows.Forms.Panel
    Friend WithEvents pnContact As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lblMain As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ep As System.Windows.Forms.ErrorProvider
    Friend WithEvents cmdAddEmail As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveEmail As System.Windows.Forms.Button
    Friend WithEvents cmbAddress As AutoCompleteCombo.CompletionCombo
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddContact))
        Me.cmdAddEmail = New System.Windows.Forms.Button
        Me.lsEmails = New System.Windows.Forms.ListBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtGroupName = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmdRemoveEmail = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.TabItem2 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPhone = New System.Windows.Forms.TextBox
        Me.txtFax = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.TabItem1 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.pnGroup = New System.Windows.Forms.Panel
        Me.cmbAddress = New AutoCompleteCombo.CompletionCombo
        Me.pnContact = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.lblMain = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ep = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.DividerLabel1 = New galsazo.DividerLabel
        Me.pnGroup.SuspendLayout()
        Me.pnContact.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdAddEmail
        '
        Me.cmdAddEmail.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddEmail.Image = CType(resources.GetObject("cmdAddEmail.Image"), System.Drawing.Image)
        Me.cmdAddEmail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAddEmail.Location = New System.Drawing.Point(336, 104)
        Me.cmdAddEmail.Name = "cmdAddEmail"
        Me.cmdAddEmail.Size = New System.Drawing.Size(40, 23)
        Me.cmdAddEmail.TabIndex = 2
        Me.cmdAddEmail.UseVisualStyleBackColor = False
        '
        'lsEmails
        '
        Me.lsEmails.Location = New System.Drawing.Point(8, 136)
        Me.lsEmails.Name = "lsEmails"
        Me.lsEmails.Size = New System.Drawing.Size(368, 147)
        Me.lsEmails.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(8, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 16)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Group Name"
        '
        'txtGroupName
        '
        Me.txtGroupName.Location = New System.Drawing.Point(8, 24)
        Me.txtGroupName.Name = "txtGroupName"
        Me.txtGroupName.Size = New System.Drawing.Size(368, 21)
        Me.txtGroupName.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(8, 56)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 16)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Add Contact"
        '
        'cmdRemoveEmail
        '
        Me.cmdRemoveEmail.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRemoveEmail.Image = CType(resources.GetObject("cmdRemoveEmail.Image"), System.Drawing.Image)
        Me.cmdRemoveEmail.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRemoveEmail.Location = New System.Drawing.Point(8, 104)
        Me.cmdRemoveEmail.Name = "cmdRemoveEmail"
        Me.cmdRemoveEmail.Size = New System.Drawing.Size(40, 23)
        Me.cmdRemoveEmail.TabIndex = 3
        Me.cmdRemoveEmail.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(240, 376)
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
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(328, 376)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'TabItem2
        '
        Me.TabItem2.CloseButtonBounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.TabItem2.Name = "TabItem2"
        Me.TabItem2.Text = "Group Details"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Contact Name"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(112, 16)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(240, 21)
        Me.txtName.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Email Address"
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(112, 56)
        Me.txtAddress.Multiline = True
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAddress.Size = New System.Drawing.Size(240, 131)
        Me.txtAddress.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(8, 210)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Phone Number"
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(112, 208)
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(240, 21)
        Me.txtPhone.TabIndex = 2
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(112, 256)
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(240, 21)
        Me.txtFax.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(8, 258)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Fax Number"
        '
        'TabItem1
        '
        Me.TabItem1.CloseButtonBounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.TabItem1.Name = "TabItem1"
        Me.TabItem1.Text = "Contact Details"
        '
        'pnGroup
        '
        Me.pnGroup.Controls.Add(Me.cmbAddress)
        Me.pnGroup.Controls.Add(Me.cmdRemoveEmail)
        Me.pnGroup.Controls.Add(Me.Label6)
        Me.pnGroup.Controls.Add(Me.txtGroupName)
        Me.pnGroup.Controls.Add(Me.Label5)
        Me.pnGroup.Controls.Add(Me.lsEmails)
        Me.pnGroup.Controls.Add(Me.cmdAddEmail)
        Me.pnGroup.Location = New System.Drawing.Point(0, 65)
        Me.pnGroup.Name = "pnGroup"
        Me.pnGroup.Size = New System.Drawing.Size(408, 296)
        Me.pnGroup.TabIndex = 8
        '
        'cmbAddress
        '
        Me.cmbAddress.ItemHeight = 13
        Me.cmbAddress.Location = New System.Drawing.Point(8, 72)
        Me.cmbAddress.Name = "cmbAddress"
        Me.cmbAddress.Size = New System.Drawing.Size(368, 21)
        Me.cmbAddress.TabIndex = 1
        '
        'pnContact
        '
        Me.pnContact.Controls.Add(Me.txtFax)
        Me.pnContact.Controls.Add(Me.txtPhone)
        Me.pnContact.Controls.Add(Me.Label3)
        Me.pnContact.Controls.Add(Me.txtAddress)
        Me.pnContact.Controls.Add(Me.Label2)
        Me.pnContact.Controls.Add(Me.Label4)
        Me.pnContact.Controls.Add(Me.txtName)
        Me.pnContact.Controls.Add(Me.Label1)
        Me.pnContact.Location = New System.Drawing.Point(0, 65)
        Me.pnContact.Name = "pnContact"
        Me.pnContact.Size = New System.Drawing.Size(408, 296)
        Me.pnContact.TabIndex = 9
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BackgroundImage = My.Resources.Resources.strip
        Me.Panel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Panel2.Controls.Add(Me.lblMain)
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(410, 64)
        Me.Panel2.TabIndex = 10
        '
        'lblMain
        '
        Me.lblMain.Font = New System.Drawing.Font("Tahoma", 14.25!)
        Me.lblMain.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblMain.Location = New System.Drawing.Point(8, 16)
        Me.lblMain.Name = "lblMain"
        Me.lblMain.Size = New System.Drawing.Size(320, 23)
        Me.lblMain.TabIndex = 12
        Me.lblMain.Text = "Label9"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(344, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 50)
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Location = New System.Drawing.Point(-8, 360)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(424, 8)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "3dline"
        '
        'ep
        '
        Me.ep.ContainerControl = Me
        Me.ep.Icon = CType(resources.GetObject("ep.Icon"), System.Drawing.Icon)
        '
        'DividerLabel1
        '
        Me.DividerLabel1.BackColor = System.Drawing.Color.Transparent
        Me.DividerLabel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.DividerLabel1.LineStyle = System.Windows.Forms.Border3DStyle.Etched
        Me.DividerLabel1.Location = New System.Drawing.Point(0, 64)
        Me.DividerLabel1.Name = "DividerLabel1"
        Me.DividerLabel1.Size = New System.Drawing.Size(410, 10)
        Me.DividerLabel1.Spacing = 0
        Me.DividerLabel1.TabIndex = 12
        '
        'frmAddContact
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(410, 408)
        Me.ControlBox = False
        Me.Controls.Add(Me.DividerLabel1)
        Me.Controls.Add(Me.pnGroup)
        Me.Controls.Add(Me.pnContact)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmAddContact"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Add Contact"
        Me.pnGroup.ResumeLayout(False)
        Me.pnGroup.PerformLayout()
        Me.pnContact.ResumeLayout(False)
        Me.pnContact.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
