<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLicense
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblMsg As System.Windows.Forms.Label
    Friend WithEvents lblFirst As System.Windows.Forms.Label
    Friend WithEvents lblLast As System.Windows.Forms.Label
    Friend WithEvents lblCompany As System.Windows.Forms.Label
    Friend WithEvents lblLicense As System.Windows.Forms.Label
    Friend WithEvents txtFirst As System.Windows.Forms.TextBox
    Friend WithEvents txtLast As System.Windows.Forms.TextBox
    Friend WithEvents txtCompany As System.Windows.Forms.TextBox
    Friend WithEvents txtLicense As System.Windows.Forms.TextBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.lblMsg = New System.Windows.Forms.Label
        Me.lblFirst = New System.Windows.Forms.Label
        Me.lblLast = New System.Windows.Forms.Label
        Me.lblCompany = New System.Windows.Forms.Label
        Me.lblLicense = New System.Windows.Forms.Label
        Me.txtFirst = New System.Windows.Forms.TextBox
        Me.txtLast = New System.Windows.Forms.TextBox
        Me.txtCompany = New System.Windows.Forms.TextBox
        Me.txtLicense = New System.Windows.Forms.TextBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblMsg.Location = New System.Drawing.Point(12, 9)
        Me.lblMsg.Size = New System.Drawing.Size(320, 30)
        Me.lblMsg.Text = "BRILETEC could not validate your licence. Please enter your registration details and licence number."
        Me.lblFirst.Location = New System.Drawing.Point(12, 48)
        Me.lblFirst.Size = New System.Drawing.Size(90, 16)
        Me.lblFirst.Text = "First name"
        Me.txtFirst.Location = New System.Drawing.Point(108, 45)
        Me.txtFirst.Size = New System.Drawing.Size(224, 21)
        Me.txtFirst.TabIndex = 0
        Me.lblLast.Location = New System.Drawing.Point(12, 75)
        Me.lblLast.Size = New System.Drawing.Size(90, 16)
        Me.lblLast.Text = "Last name"
        Me.txtLast.Location = New System.Drawing.Point(108, 72)
        Me.txtLast.Size = New System.Drawing.Size(224, 21)
        Me.txtLast.TabIndex = 1
        Me.lblCompany.Location = New System.Drawing.Point(12, 102)
        Me.lblCompany.Size = New System.Drawing.Size(90, 16)
        Me.lblCompany.Text = "Company"
        Me.txtCompany.Location = New System.Drawing.Point(108, 99)
        Me.txtCompany.Size = New System.Drawing.Size(224, 21)
        Me.txtCompany.TabIndex = 2
        Me.lblLicense.Location = New System.Drawing.Point(12, 129)
        Me.lblLicense.Size = New System.Drawing.Size(90, 16)
        Me.lblLicense.Text = "Licence number"
        Me.txtLicense.Location = New System.Drawing.Point(108, 126)
        Me.txtLicense.Size = New System.Drawing.Size(224, 21)
        Me.txtLicense.TabIndex = 3
        Me.cmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOK.Location = New System.Drawing.Point(176, 160)
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "&OK"
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(257, 160)
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        Me.AcceptButton = Me.cmdOK
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(344, 195)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblMsg, Me.lblFirst, Me.txtFirst, Me.lblLast, Me.txtLast, _
            Me.lblCompany, Me.txtCompany, Me.lblLicense, Me.txtLicense, Me.cmdOK, Me.cmdCancel})
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BRILETEC Licence"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
