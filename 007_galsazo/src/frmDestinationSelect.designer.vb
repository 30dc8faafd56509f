Partial Class frmDestinationSelect
    Inherits System.Windows.Forms.Form

    Friend WithEvents grpFax As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFaxTo As System.Windows.Forms.Button
    Friend WithEvents txtFaxNumber As System.Windows.Forms.TextBox
    Friend WithEvents cmbFaxDevice As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtFaxTo As System.Windows.Forms.TextBox
    Friend WithEvents txtFaxFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtFaxComments As System.Windows.Forms.TextBox
    Friend WithEvents AxFaxmanJr1 As AxFaxmanJr.AxFaxmanJr
    Friend WithEvents AxFaxFinder1 As AxFaxmanJr.AxFaxFinder
    Friend WithEvents mnuAttachment As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents cmdProps As System.Windows.Forms.Button
    Friend WithEvents chkZipSecurity As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmbEncryptionLevel As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtZipCode As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtConfirmCode As System.Windows.Forms.TextBox
    Friend WithEvents grpZip As System.Windows.Forms.GroupBox
    Friend WithEvents tbPGP As System.Windows.Forms.TabPage
    Friend WithEvents chkPGP As System.Windows.Forms.CheckBox
    Friend WithEvents UcPGP As ucPGP
    Friend WithEvents chkDUN As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmbDUN As System.Windows.Forms.ComboBox
    Friend WithEvents cmdConnect As System.Windows.Forms.Button
    Friend WithEvents grpSMS As System.Windows.Forms.GroupBox
    Friend WithEvents txtSMSMsg As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtSMSNumber As System.Windows.Forms.TextBox
    Friend WithEvents cmdSMSTo As System.Windows.Forms.Button
End Class
