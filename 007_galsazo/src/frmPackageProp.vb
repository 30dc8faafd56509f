Partial Public Class frmPackageProp
    Inherits System.Windows.Forms.Form
#Region "Local Variables"


    ''' <summary>
    ''' Starts at 0 until it is assigned, so anything that reads it earlier gets 0 and not a real
    ''' schedule key.
    ''' </summary>
    Private ScheduleID As Integer


    ''' <summary>
    ''' Declaring the DotNetBar tab items and panels WithEvents lets methods handle their events
    ''' through Handles clauses. If one of these fields is assigned a new object, those handlers
    ''' move to the new object.
    ''' </summary>
    Friend WithEvents tabProperties As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbSchedule As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbGeneral As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel3 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbReports As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel4 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbOutput As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel5 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbException As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel6 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbHistory As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel7 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbTasks As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel8 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbLinking As DevComponents.DotNetBar.TabItem
    ''' <summary>
    ''' ErrorProvider.SetError puts an icon beside a control, and the message shows as the icon's
    ''' tooltip. Passing an empty message clears that control's icon.
    ''' </summary>
    Friend WithEvents ep As System.Windows.Forms.ErrorProvider
    Friend WithEvents TabControlPanel9 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbSnapshots As DevComponents.DotNetBar.TabItem
    Friend WithEvents cmdView As System.Windows.Forms.Button
    Friend WithEvents chkSnapshots As System.Windows.Forms.CheckBox
    Friend WithEvents cmdExecute As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    ''' <summary>
    ''' This is a NumericUpDown despite the txt prefix. Its number comes from Value as a Decimal and
    ''' is held between Minimum and Maximum, which default to 0 and 100.
    ''' </summary>
    Friend WithEvents txtSnapshots As System.Windows.Forms.NumericUpDown
    Friend WithEvents lsvSnapshots As System.Windows.Forms.ListView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ExpandableSplitter1 As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents tvPacks As System.Windows.Forms.TreeView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' This is also a NumericUpDown. Its Value is a Decimal, so it needs converting before use as
    ''' an integer count.
    ''' </summary>
    Friend WithEvents txtAdjustStamp As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents grpDynamicTasks As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' RadioButtons clear each other only when they share the same parent container. Which pairs
    ''' exclude each other depends on the controls that hold them.
    ''' </summary>
    Friend WithEvents optOnce As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents btnTest As System.Windows.Forms.Button

    ''' <summary>
    ''' ContextMenu and MenuItem are the older Windows Forms menu classes. The menu pops up once it
    ''' is assigned to a control's ContextMenu property, and WithEvents lets each item's Click be
    ''' handled.
    ''' </summary>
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
    ''' <summary>
    ''' Both start False. Code that must act only after loading, or only when closing is allowed,
    ''' depends on these flags being set at the right moment.
    ''' </summary>
    Private OkayToClose As Boolean
#End Region

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdLoc As System.Windows.Forms.Button
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdAddReport As System.Windows.Forms.Button
    Friend WithEvents lsvReports As System.Windows.Forms.ListView
    Friend WithEvents ReportName As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Inside this class, a member named Format hides the Visual Basic Format function, so an
    ''' unqualified Format here means this ColumnHeader. Text formatting must call Strings.Format or
    ''' ToString.
    ''' </summary>
    Friend WithEvents Format As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdRemoveReport As System.Windows.Forms.Button
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents chkAssumeFail As System.Windows.Forms.CheckBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    ''' <summary>
    ''' ShowDialog returns DialogResult.OK only when a file is chosen. FileName has meaning only
    ''' after that result.
    ''' </summary>
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    ''' <summary>
    ''' ImageList entries are reached by index or key. Any control bound to this list through
    ''' ImageIndex depends on that order staying fixed.
    ''' </summary>
    Friend WithEvents imgTools As System.Windows.Forms.ImageList
    Friend WithEvents grpSort As System.Windows.Forms.GroupBox
    Friend WithEvents optAsc As System.Windows.Forms.RadioButton
    Friend WithEvents optDesc As System.Windows.Forms.RadioButton
    Friend WithEvents tvHistory As System.Windows.Forms.TreeView
    Friend WithEvents oTask As ucTasks
    Friend WithEvents UcDest As ucDestination
    Friend WithEvents ucUpdate As ucScheduleUpdate
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtKeyWord As System.Windows.Forms.TextBox
    Friend WithEvents chkFailPackage As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' cmbRetry and cmbAssumeFail are NumericUpDown controls despite the cmb prefix. Their Value is
    ''' a Decimal, and CInt rounds halves to even, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Friend WithEvents cmbRetry As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbAssumeFail As System.Windows.Forms.NumericUpDown
    Friend WithEvents UcBlank As ucBlankAlert
    Friend WithEvents imgPackage As System.Windows.Forms.ImageList
    Friend WithEvents txtMergePDF As System.Windows.Forms.TextBox
    Friend WithEvents chkMergeXL As System.Windows.Forms.CheckBox
    Friend WithEvents chkMergePDF As System.Windows.Forms.CheckBox
    Friend WithEvents txtMergeXL As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ComboBox whose DropDownStyle is DropDown lets Text hold a value that is not in Items.
    ''' Reading SelectedItem can then return Nothing even though text is shown.
    ''' </summary>
    Friend WithEvents cmbDateTime As System.Windows.Forms.ComboBox
    Friend WithEvents chkDTStamp As System.Windows.Forms.CheckBox
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents cmdUp As System.Windows.Forms.Button
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents chkStaticDest As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents UcDSN As ucDSN
    Friend WithEvents cmdValidate As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmbValue As System.Windows.Forms.ComboBox
    Friend WithEvents cmbColumn As System.Windows.Forms.ComboBox
    Friend WithEvents cmbTable As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents optStatic As System.Windows.Forms.RadioButton
    Friend WithEvents cmbKey As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents optDynamic As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' ToolTip1.SetToolTip links hint text to a single control. One ToolTip component can serve
    ''' every control on the form.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
#End Region

End Class
