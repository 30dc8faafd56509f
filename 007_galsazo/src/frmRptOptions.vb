Imports Keyoti.RapidSpell

Partial Public Class frmRptOptions
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' One clsMarsData instance is created along with the form and lives as long as the dialog
    ''' does, so every member of the class works through the same object.
    ''' </summary>
    Dim oData As New clsMarsData
    ''' <summary>
    ''' Starts True for each new dialog; only cmdOK_Click clears it, so any other close is a cancel.
    ''' </summary>
    Dim UserCancel As Boolean = True
    Dim oField As TextBox = txtOwnerPassword
    Dim xFormat As String
    ''' <summary>
    ''' A Windows Forms ErrorProvider shows an icon with a message beside any control given an error
    ''' string. This one is built in the field initializer, so it exists before InitializeComponent
    ''' runs. It is not added to the components container.
    ''' </summary>
    Dim ep As New ErrorProvider
    Dim Dynamic As Boolean = False
    ''' <summary>
    ''' A Crystal Reports RDC report object. The field is declared without New, so it stays Nothing
    ''' until code assigns a report, and any member access before then throws a
    ''' NullReferenceException.
    ''' </summary>
    Dim oRpt As My.Crystal11.CRAXDRT.Report
    ''' <summary>
    ''' Backing store for the m_eventBased property, False by default.
    ''' </summary>
    Dim eventBased As Boolean = False
    ''' <summary>
    ''' Declared but not created here, so it holds Nothing until a Hashtable is assigned; calling
    ''' Add or Item on it before that fails.
    ''' </summary>
    Dim fields As Hashtable
    ''' <summary>
    ''' The report and destination identifiers both start at zero and keep that value until
    ''' something sets them.
    ''' </summary>
    Dim m_ReportID As Integer = 0
    Dim m_DestinationID As Integer = 0

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' WithEvents lets Handles clauses in the class attach to these controls. If a different
    ''' control is assigned to one of these fields, its handlers detach from the old control and
    ''' attach to the new one.
    ''' </summary>
    Friend WithEvents txtCharPerInch As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip
    Friend WithEvents btnPDF As System.Windows.Forms.Button
    Friend WithEvents cmbPageHeader As System.Windows.Forms.ComboBox
    Friend WithEvents chkShowGrid As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' This is a public field rather than a property, so callers can write it directly before they
    ''' show the dialog. It holds 99999 until they do.
    ''' </summary>
    Public eventID As Integer = 99999
    ''' <summary>
    ''' Holds the designer-created components that need disposal. Dispose releases it only on an
    ''' explicit dispose, never from a finalizer.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents grpPDF As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtWatermark As System.Windows.Forms.TextBox
    Friend WithEvents grpHTML As System.Windows.Forms.GroupBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents chkMerge As System.Windows.Forms.CheckBox
    Friend WithEvents txtOwnerPassword As System.Windows.Forms.TextBox
    Friend WithEvents txtUserPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkPrint As System.Windows.Forms.CheckBox
    Friend WithEvents chkCopy As System.Windows.Forms.CheckBox
    Friend WithEvents chkEdit As System.Windows.Forms.CheckBox
    Friend WithEvents chkNotes As System.Windows.Forms.CheckBox
    Friend WithEvents chkFill As System.Windows.Forms.CheckBox
    Friend WithEvents chkAccess As System.Windows.Forms.CheckBox
    Friend WithEvents tip As System.Windows.Forms.ToolTip
    Friend WithEvents chkAssemble As System.Windows.Forms.CheckBox
    Friend WithEvents chkFullRes As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Uses the older ContextMenu and MenuItem classes, not ContextMenuStrip, so its items raise
    ''' Click events from MenuItem.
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
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSpell As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Keyoti RapidSpell's dialog component. It checks the text of a control you assign to it and
    ''' opens its own window to suggest corrections.
    ''' </summary>
    Friend WithEvents Speller As RapidSpellDialog
    Friend WithEvents tbOptions As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents optAllPages As System.Windows.Forms.RadioButton
    Friend WithEvents optPageRange As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' A NumericUpDown keeps Value between Minimum and Maximum, so the page numbers entered here
    ''' can never go outside the range the designer set.
    ''' </summary>
    Friend WithEvents txtPageFrom As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPageTo As System.Windows.Forms.NumericUpDown
    Friend WithEvents grpExcel As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbObject As System.Windows.Forms.ComboBox
    Friend WithEvents txtWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents optObject As System.Windows.Forms.RadioButton
    Friend WithEvents optWidth As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents chkExportHF As System.Windows.Forms.CheckBox
    Friend WithEvents chkPageBreak As System.Windows.Forms.CheckBox
    Friend WithEvents chkDateConv As System.Windows.Forms.CheckBox
    Friend WithEvents grpCSV As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents optCharacter As System.Windows.Forms.RadioButton
    Friend WithEvents txtCharacter As System.Windows.Forms.TextBox
    Friend WithEvents optTab As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDelimiter As System.Windows.Forms.TextBox
    Friend WithEvents grpODBC As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A custom galsazo control placed on the form like any other control and created by
    ''' InitializeComponent.
    ''' </summary>
    Friend WithEvents UcDSN As galsazo.ucDSN
    Friend WithEvents cmdConnect As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtTableName As System.Windows.Forms.TextBox
    Friend WithEvents grpText As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtLines As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkPDFSecurity As System.Windows.Forms.CheckBox
    Friend WithEvents chkNavigator As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtWorksheetName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A DateTimePicker always holds a date, even when the user leaves it untouched. A value is
    ''' therefore always available to read.
    ''' </summary>
    Friend WithEvents txtInfoCreated As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtInfoTitle As System.Windows.Forms.TextBox
    Friend WithEvents txtInfoAuthor As System.Windows.Forms.TextBox
    Friend WithEvents txtInfoSubject As System.Windows.Forms.TextBox
    Friend WithEvents txtInfoKeywords As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtInfoProducer As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbGroupColumns As System.Windows.Forms.ComboBox
    Friend WithEvents chkBurst As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents chkExcelPass As System.Windows.Forms.CheckBox
    Friend WithEvents txtExcelPass As System.Windows.Forms.TextBox
    Friend WithEvents tabExcel As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDateformats As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoFormats As System.Windows.Forms.CheckBox
    Friend WithEvents tabPDF As System.Windows.Forms.TabControl
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
#End Region

    ''' <summary>
    ''' Reads and writes eventBased directly, with no validation and no side effects. Setting it
    ''' therefore does not change any control on the form.
    ''' </summary>
    Public Property m_eventBased() As Boolean
        Get
            Return eventBased
        End Get
        Set(ByVal Value As Boolean)
            eventBased = Value
        End Set
    End Property

    ''' <summary>
    ''' Field initializers such as oData and ep run before this body executes. The controls are
    ''' created only once InitializeComponent runs, so no control field refers to a live control
    ''' until then.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Standard Form disposal. Designer components are released first, and the base Form then tears
    ''' down its window handle and child controls. Reversing this order would dispose the form
    ''' before the components it owns.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing argument is True for an explicit Dispose call and False during
        ' finalization, when managed objects must not be touched. The AndAlso check skips disposal
        ' when the designer created no components.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Called in both cases so the base class always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub
End Class
