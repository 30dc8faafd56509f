Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Partial Public Class frmOptions
	Inherits System.Windows.Forms.Form
#Region "Local variables"
#End Region
#Region "Component Designer Support"

    ''' <summary>
    ''' Each TabControlPanel below is declared immediately before its TabItem. This gives pairs 1 to
    ''' 9 from tbGeneral to tbPaths, then TabControlPanel10 with TabItem1.
    ''' </summary>
    Friend WithEvents tabOptions As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbGeneral As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbMessaging As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel3 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbScheduling As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel4 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbHouseKeeping As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel5 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbUserDefaults As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel6 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbDestinations As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel7 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbCluster As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel8 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbAuditTrail As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel9 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbPaths As DevComponents.DotNetBar.TabItem
    Friend WithEvents chkUniversal As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A TextBox, so the port arrives as text and has to be turned into a number before use. With
    ''' Option Strict off, an implicit conversion of non-numeric text throws at run time.
    ''' </summary>
    Friend WithEvents txtPort As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' Despite the cmb prefix this is a NumericUpDown, not a list. Its Value is a Decimal held
    ''' between its Minimum and Maximum, and typed input outside that range is pulled back to the
    ''' nearer bound.
    ''' </summary>
    Friend WithEvents cmbPollInt As System.Windows.Forms.NumericUpDown
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    ''' <summary>
    ''' Also a NumericUpDown, so the timeout is a bounded Decimal rather than a selected list item.
    ''' </summary>
    Friend WithEvents cmbSMTPTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabControlPanel10 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem1 As DevComponents.DotNetBar.TabItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents UcTasks As galsazo.ucTasks
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox15 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A NumericUpDown despite the txt prefix. It yields a bounded Decimal, not free text.
    ''' </summary>
    Friend WithEvents txtRefresh As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkDTRefresh As System.Windows.Forms.CheckBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmbPriority As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' An ErrorProvider shows an icon beside a control after SetError is called with a message. The
    ''' icon stays until the error text for that control is cleared, so validation has to reset it
    ''' when the input becomes acceptable.
    ''' </summary>
    Friend WithEvents ep As System.Windows.Forms.ErrorProvider
    Friend WithEvents grpGroupwise As System.Windows.Forms.GroupBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtgwUser As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents txtgwPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtgwProxy As System.Windows.Forms.TextBox
    Friend WithEvents txtgwPOIP As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A TextBox like txtPort, so the post office port also needs a numeric conversion before use.
    ''' </summary>
    Friend WithEvents txtgwPOPort As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A NumericUpDown, so the thread count can only be a value between its Minimum and Maximum.
    ''' </summary>
    Friend WithEvents txtThreadCount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents chkUNC As System.Windows.Forms.CheckBox
    Friend WithEvents chkPrintDate As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The container for non-visual components. Disposing it disposes every component added to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Unlike the Friend fields above, the Public fields from here on can also be reached from
    ''' other assemblies.
    ''' </summary>
    Public WithEvents cmdApply As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents grpSMTP As System.Windows.Forms.GroupBox
    Public WithEvents grpMAPI As System.Windows.Forms.GroupBox
    Public WithEvents cmdMailTest As System.Windows.Forms.Button
    Public WithEvents cmdClearSettings As System.Windows.Forms.Button
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents chkThreading As System.Windows.Forms.CheckBox
    Public WithEvents txtErrorAlertWho As System.Windows.Forms.TextBox
    ''' <summary>
    ''' optErrorLog, optErrorMail and optErrorSMS are CheckBoxes despite the opt prefix. They switch
    ''' independently, so any combination of error alert channels can be on at once.
    ''' </summary>
    Public WithEvents optErrorLog As System.Windows.Forms.CheckBox
    Public WithEvents optErrorMail As System.Windows.Forms.CheckBox
    Public WithEvents txtCustomerNo As System.Windows.Forms.TextBox
    Public WithEvents txtSMTPUserID As System.Windows.Forms.TextBox
    Public WithEvents txtSMTPPassword As System.Windows.Forms.TextBox
    Public WithEvents txtSMTPServer As System.Windows.Forms.TextBox
    Public WithEvents txtSMTPSenderAddress As System.Windows.Forms.TextBox
    Public WithEvents txtSMTPSenderName As System.Windows.Forms.TextBox
    Public WithEvents txtMAPIPassword As System.Windows.Forms.TextBox
    Public WithEvents cmbMAPIProfile As System.Windows.Forms.ComboBox
    Public WithEvents chkEmailRetry As System.Windows.Forms.CheckBox
    Public WithEvents cmbMailType As System.Windows.Forms.ComboBox
    Public WithEvents cmdServiceApply As System.Windows.Forms.Button
    Public WithEvents txtWinDomain As System.Windows.Forms.TextBox
    Public WithEvents txtWinUser As System.Windows.Forms.TextBox
    Public WithEvents txtWinPassword As System.Windows.Forms.TextBox
    ''' <summary>
    ''' These three are RadioButtons, so checking one clears the other two when they share a parent
    ''' container. The scheduling choice therefore has exactly one selected mode once any of them is
    ''' checked.
    ''' </summary>
    Public WithEvents optNoScheduling As System.Windows.Forms.RadioButton
    Public WithEvents optBackgroundApp As System.Windows.Forms.RadioButton
    Public WithEvents optNTService As System.Windows.Forms.RadioButton
    Public WithEvents cmdServiceStart As System.Windows.Forms.Button
    Public WithEvents cmdRegister As System.Windows.Forms.Button
    Public WithEvents lsvComponents As System.Windows.Forms.ListView
    Public WithEvents txtDefaultEmail As System.Windows.Forms.TextBox
    Public WithEvents grpNTService As System.Windows.Forms.GroupBox
    Public WithEvents grpServices As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Despite the name this is a FolderBrowserDialog, so it picks folders, not files. SelectedPath
    ''' holds the user's choice only when ShowDialog returns OK.
    ''' </summary>
    Public WithEvents ofd As System.Windows.Forms.FolderBrowserDialog
    Public WithEvents Label19 As System.Windows.Forms.Label
    Public WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A classic ContextMenu whose two MenuItems, mnuMAPI and mnuMARS, are declared right after it.
    ''' Each item raises its own Click event.
    ''' </summary>
    Public WithEvents mnuContacts As System.Windows.Forms.ContextMenu
    Public WithEvents mnuMAPI As System.Windows.Forms.MenuItem
    Public WithEvents mnuMARS As System.Windows.Forms.MenuItem
    Public WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtSig As System.Windows.Forms.TextBox
    Public WithEvents Label20 As System.Windows.Forms.Label
    Public WithEvents txtDefSubject As System.Windows.Forms.TextBox
    Public WithEvents Speller As Keyoti.RapidSpell.RapidSpellDialog
    Public WithEvents cmdSpell As System.Windows.Forms.Button
    ''' <summary>
    ''' A NumericUpDown despite the txt prefix, so the archive value is a bounded Decimal.
    ''' </summary>
    Public WithEvents txtArchive As System.Windows.Forms.NumericUpDown
    Public WithEvents chkArchive As System.Windows.Forms.CheckBox
    Public WithEvents Label22 As System.Windows.Forms.Label
    Public WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Public WithEvents UcLogin As galsazo.ucLoginDetails
    Public WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Public WithEvents chkMaintainColAlign As System.Windows.Forms.CheckBox
    Public WithEvents chkUseFormat As System.Windows.Forms.CheckBox
    Public WithEvents chkKeepImages As System.Windows.Forms.CheckBox
    Public WithEvents grpBRILETECMail As System.Windows.Forms.GroupBox
    Public WithEvents txtBRILETECSender As System.Windows.Forms.TextBox
    Public WithEvents txtBRILETECAddress As System.Windows.Forms.TextBox
    Public WithEvents Label23 As System.Windows.Forms.Label
    Public WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents cmdActivate As System.Windows.Forms.Button
    Public WithEvents UcDest As galsazo.ucDestination
    Public WithEvents chkCheckService As System.Windows.Forms.CheckBox
    Public WithEvents chkCluster As System.Windows.Forms.CheckBox
    Public WithEvents Label26 As System.Windows.Forms.Label
    Public WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Public WithEvents Label27 As System.Windows.Forms.Label
    ''' <summary>
    ''' Another NumericUpDown named as a text box. The slave timeout is limited to the control's
    ''' Minimum and Maximum.
    ''' </summary>
    Public WithEvents txtSlaveTimeout As System.Windows.Forms.NumericUpDown
    Public WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Public WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Public WithEvents cmdAddReport As System.Windows.Forms.Button
    Public WithEvents cmdRemoveReport As System.Windows.Forms.Button
    Public WithEvents lsvSlaves As System.Windows.Forms.ListView
    Public WithEvents grpSlaves As System.Windows.Forms.GroupBox
    Public WithEvents cmbClusterType As System.Windows.Forms.ComboBox
    Public WithEvents grpMaster As System.Windows.Forms.GroupBox
    Public WithEvents txtMaster As System.Windows.Forms.TextBox
    Public WithEvents cmdMaster As System.Windows.Forms.Button
    Public WithEvents Label30 As System.Windows.Forms.Label
    Public WithEvents cmdSMTPMore As System.Windows.Forms.Button
    Public WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Public WithEvents chkIgnoreSel As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A standard WinForms TabControl nested inside one of the DotNetBar panels. Its pages TabPage1
    ''' to TabPage3 are declared after it.
    ''' </summary>
    Public WithEvents TabControl1 As System.Windows.Forms.TabControl
    Public WithEvents TabPage1 As System.Windows.Forms.TabPage
    Public WithEvents TabPage2 As System.Windows.Forms.TabPage
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents cmdDBLoc As System.Windows.Forms.Button
    Public WithEvents txtDefAttach As System.Windows.Forms.TextBox
    Public WithEvents chkCompact As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A DateTimePicker's Value is always a full DateTime whatever its display format shows, so any
    ''' code using it for a compaction time has to take only the part it needs.
    ''' </summary>
    Public WithEvents dtAutoCompact As System.Windows.Forms.DateTimePicker
    Public WithEvents Label32 As System.Windows.Forms.Label
    Public WithEvents chkAutoCompact As System.Windows.Forms.CheckBox
    Public WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Public WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Public WithEvents TabPage3 As System.Windows.Forms.TabPage
    Public WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Public WithEvents txtReportLoc As System.Windows.Forms.TextBox
    Public WithEvents cmdRptLoc As System.Windows.Forms.Button
    ''' <summary>
    ''' A second nested WinForms TabControl, holding TabPage4 and TabPage5.
    ''' </summary>
    Public WithEvents tabMessaging As System.Windows.Forms.TabControl
    Public WithEvents TabPage4 As System.Windows.Forms.TabPage
    Public WithEvents TabPage5 As System.Windows.Forms.TabPage
    Public WithEvents Label33 As System.Windows.Forms.Label
    Public WithEvents cmbSMSDevice As System.Windows.Forms.ComboBox
    Public WithEvents Label34 As System.Windows.Forms.Label
    Public WithEvents Label35 As System.Windows.Forms.Label
    Public WithEvents TabControl2 As System.Windows.Forms.TabControl
    Public WithEvents TabPage6 As System.Windows.Forms.TabPage
    Public WithEvents TabPage8 As System.Windows.Forms.TabPage
    Public WithEvents Label36 As System.Windows.Forms.Label
    Public WithEvents Label37 As System.Windows.Forms.Label
    Public WithEvents Label40 As System.Windows.Forms.Label
    Public WithEvents txtSMSNumber As System.Windows.Forms.TextBox
    Public WithEvents cmbSMSProtocol As System.Windows.Forms.ComboBox
    Public WithEvents txtSMSPassword As System.Windows.Forms.TextBox
    ''' <summary>
    ''' optUseGSM and optUseSMSC are RadioButtons, so within one parent container selecting one
    ''' clears the other.
    ''' </summary>
    Public WithEvents optUseGSM As System.Windows.Forms.RadioButton
    Public WithEvents cmbSMSFormat As System.Windows.Forms.ComboBox
    Public WithEvents cmbSMSSpeed As System.Windows.Forms.ComboBox
    Public WithEvents optUseSMSC As System.Windows.Forms.RadioButton
    Public WithEvents txtSMSSender As System.Windows.Forms.TextBox
    Public WithEvents chkUnicode As System.Windows.Forms.CheckBox
    Public WithEvents grpSMSC As System.Windows.Forms.GroupBox
    Public WithEvents optErrorSMS As System.Windows.Forms.CheckBox
    Public WithEvents cmdAlertWho As System.Windows.Forms.Button
    Public WithEvents cmdAlertSMS As System.Windows.Forms.Button
    Public WithEvents txtAlertSMS As System.Windows.Forms.TextBox
    Public WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Public WithEvents Label39 As System.Windows.Forms.Label
    Public WithEvents cmbEncoding As System.Windows.Forms.ComboBox
    Public WithEvents txtReportCache As System.Windows.Forms.TextBox
    Public WithEvents Label42 As System.Windows.Forms.Label
    Public WithEvents txtCachedData As System.Windows.Forms.TextBox
    Public WithEvents Label43 As System.Windows.Forms.Label
    Public WithEvents txtSnapShots As System.Windows.Forms.TextBox
    Public WithEvents cmdReportCache As System.Windows.Forms.Button
    Public WithEvents cmdCachedData As System.Windows.Forms.Button
    Public WithEvents cmdSnapshots As System.Windows.Forms.Button
    Public WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Public WithEvents imgUsers As System.Windows.Forms.ImageList
    Public WithEvents txtTempFolder As System.Windows.Forms.TextBox
    Public WithEvents cmdTempFolder As System.Windows.Forms.Button
    Public WithEvents Label38 As System.Windows.Forms.Label
    Public WithEvents cmdAdd As System.Windows.Forms.Button
    Public WithEvents lsvPaths As System.Windows.Forms.ListView
    Public WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Public WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Public WithEvents cmdDelete As System.Windows.Forms.Button
    Public WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Public WithEvents cmbDateTime As System.Windows.Forms.ComboBox
    Public WithEvents Label44 As System.Windows.Forms.Label
    Public WithEvents cmdTest As System.Windows.Forms.Button
    ''' <summary>
    ''' The field shares its name with its type. Inside this class the bare name ucDSN resolves to
    ''' the field, which is why the type is written with the galsazo qualifier here.
    ''' </summary>
    Public WithEvents ucDSN As galsazo.ucDSN
    Public WithEvents chkAudit As System.Windows.Forms.CheckBox
#End Region
End Class
