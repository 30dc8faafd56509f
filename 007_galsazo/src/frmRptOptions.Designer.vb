Partial Class frmRptOptions
	Inherits System.Windows.Forms.Form

	Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
	Friend WithEvents chkPDFBookmark As System.Windows.Forms.CheckBox
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents cmbGroupList As System.Windows.Forms.ComboBox
End Class
