Imports System.Data.OleDb
Imports Microsoft.Win32

Partial Public Class frmDestinationSelect
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Starts True when the form is constructed, and only cmdOK_Click clears it, so closing the
    ''' dialog any other way counts as a cancel.
    ''' </summary>
    Dim UserCancel As Boolean = True
    ''' <summary>
    ''' Declared without WithEvents, so no Handles clause can bind to the events of the TextBox it
    ''' refers to; it only holds a reference and starts as Nothing.
    ''' </summary>
    Dim oField As TextBox
    ''' <summary>
    ''' Dynamic, Package, Bursting and IsSmart are four separate private flags, all False by
    ''' default; the declarations do not tie one to another, so each must be set on its own.
    ''' </summary>
    Dim Dynamic As Boolean
    Dim Package As Boolean
    Dim Bursting As Boolean
    Dim IsSmart As Boolean
    ''' <summary>
    ''' Public, so a caller can hand the form a Crystal Reports report object by setting this field
    ''' directly before showing it; it is Nothing until then.
    ''' </summary>
    Public oRpt As My.Crystal11.CRAXDRT.Report
    ''' <summary>
    ''' WithEvents lets methods in this class attach to the control's events with Handles clauses,
    ''' and assigning a different control to the field moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents grpODBC As System.Windows.Forms.GroupBox
    Friend WithEvents txtTableName As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents btnODBC As System.Windows.Forms.Button
    ''' <summary>
    ''' A galsazo.ucDSN user control, declared WithEvents like the standard controls so its events can
    ''' be handled the same way.
    ''' </summary>
    Friend WithEvents UcDSN As galsazo.ucDSN
    Friend WithEvents pnReadReciepts As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnMailServer As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkReadReceipt As System.Windows.Forms.CheckBox
    Friend WithEvents btnReadReceipts As System.Windows.Forms.Button
    Friend WithEvents cmbFTPType As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    ''' <summary>
    ''' A NumericUpDown's Value is a Decimal kept between its Minimum and Maximum, so storing it as
    ''' an Integer needs an explicit conversion.
    ''' </summary>
    Friend WithEvents txtAdjustStamp As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label26 As System.Windows.Forms.Label

#Region "Layout Stuff"
    ''' <summary>
    ''' As a WithEvents MenuItem, its Click event can be handled in this class through a Handles
    ''' clause.
    ''' </summary>
    Friend WithEvents mnuConstants As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A ListView's columns are separate ColumnHeader objects, such as the ColumnHeader fields
    ''' declared around it, added to its Columns collection.
    ''' </summary>
    Friend WithEvents lsvPaths As System.Windows.Forms.ListView
    Friend WithEvents btnAddPath As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnRemovePath As System.Windows.Forms.Button
    Friend WithEvents DividerLabel1 As DividerLabel
    Friend WithEvents btnRemoveFTP As System.Windows.Forms.Button
    Friend WithEvents btnAddFTP As System.Windows.Forms.Button
    Friend WithEvents lsvFTP As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkOverwrite As System.Windows.Forms.CheckBox
    Friend WithEvents chkStatus As System.Windows.Forms.CheckBox


#End Region

#Region " Windows Form Designer generated code "

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend access makes these control fields visible anywhere in the same assembly, so other
    ''' classes there can reach the controls directly, not only this form.
    ''' </summary>
    Friend WithEvents grpEmail As System.Windows.Forms.GroupBox
    Friend WithEvents txtMsg As System.Windows.Forms.TextBox
    Friend WithEvents txtTo As System.Windows.Forms.TextBox
    Friend WithEvents cmdTo As System.Windows.Forms.Button
    Friend WithEvents cmdCC As System.Windows.Forms.Button
    Friend WithEvents cmdBcc As System.Windows.Forms.Button
    Friend WithEvents txtCC As System.Windows.Forms.TextBox
    Friend WithEvents txtBCC As System.Windows.Forms.TextBox
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtAttach As System.Windows.Forms.TextBox
    Friend WithEvents cmdAttach As System.Windows.Forms.Button
    Friend WithEvents grpPrinter As System.Windows.Forms.GroupBox
    Friend WithEvents lsvPrinters As System.Windows.Forms.ListView
    Friend WithEvents cmdAddPrinter As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbPrinters As System.Windows.Forms.ComboBox
    Friend WithEvents cmdRemovePrinter As System.Windows.Forms.Button
    Friend WithEvents grpFile As System.Windows.Forms.GroupBox
    Friend WithEvents txtDirectory As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents grpFTP As System.Windows.Forms.GroupBox
    Friend WithEvents cmdFTPTest As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtFTPDir As System.Windows.Forms.TextBox
    Friend WithEvents txtFTPServer As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtFTPUsername As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtFTPPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbDestination As System.Windows.Forms.ComboBox
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    ''' <summary>
    ''' A FolderBrowserDialog reports the folder in SelectedPath only after ShowDialog returns
    ''' DialogResult.OK.
    ''' </summary>
    Friend WithEvents fbg As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' A classic ContextMenu shows its MenuItems when it is assigned to a control's ContextMenu
    ''' property or opened with its Show method.
    ''' </summary>
    Friend WithEvents mnuContacts As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuMAPI As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMARS As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDB As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFile As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' An OpenFileDialog gives the chosen path in FileName, or in FileNames when Multiselect is on,
    ''' once ShowDialog returns OK.
    ''' </summary>
    Friend WithEvents ofg As System.Windows.Forms.OpenFileDialog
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
    ''' A DevComponents DotNetBar TabItem is declared next to the Windows Forms TabControl and
    ''' TabPage fields below, so two tab libraries are in use on this one form.
    ''' </summary>
    Friend WithEvents TabItem1 As DevComponents.DotNetBar.TabItem
    Friend WithEvents tbDestination As System.Windows.Forms.TabPage
    Friend WithEvents tbOutput As System.Windows.Forms.TabPage
    Friend WithEvents tbNaming As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkIncludeAttach As System.Windows.Forms.CheckBox
    Friend WithEvents cmbFormat As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents chkEmbed As System.Windows.Forms.CheckBox
    Friend WithEvents cmbDateTime As System.Windows.Forms.ComboBox
    Friend WithEvents chkCustomExt As System.Windows.Forms.CheckBox
    Friend WithEvents txtCustomName As System.Windows.Forms.TextBox
    Friend WithEvents optNaming As System.Windows.Forms.RadioButton
    Friend WithEvents optCustomName As System.Windows.Forms.RadioButton
    Friend WithEvents txtCustomExt As System.Windows.Forms.TextBox
    Friend WithEvents chkAppendDateTime As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The Windows Forms TabControl shows its pages in the order of its TabPages collection, and
    ''' SelectedIndex follows that same order.
    ''' </summary>
    Friend WithEvents tabDestination As System.Windows.Forms.TabControl
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkZip As System.Windows.Forms.CheckBox
    Friend WithEvents cmdInsert As System.Windows.Forms.Button
    Friend WithEvents cmdInsert2 As System.Windows.Forms.Button
    Friend WithEvents mnuSubInsert As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbMailFormat As System.Windows.Forms.ComboBox
    Friend WithEvents chkSplit As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDefMsg As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSignature As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDefSubject As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpell As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A Keyoti RapidSpell dialog component that provides interactive spell checking.
    ''' </summary>
    Friend WithEvents Speller As Keyoti.RapidSpell.RapidSpellDialog
    Friend WithEvents txtDefault As System.Windows.Forms.TextBox
    Friend WithEvents tbDelivery As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDefer As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Another NumericUpDown whose Decimal Value is held between its Minimum and Maximum.
    ''' </summary>
    Friend WithEvents txtDefer As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grpHouseKeeping As System.Windows.Forms.GroupBox
    Friend WithEvents chkHouseKeeping As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' NumericUpDown paired in the same group with the cmbUnit ComboBox declared next to it; its
    ''' Value is a Decimal held within its Minimum and Maximum.
    ''' </summary>
    Friend WithEvents txtHouseNum As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmbUnit As System.Windows.Forms.ComboBox
    Friend WithEvents chkburst As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbServer As System.Windows.Forms.ComboBox

#End Region

End Class
