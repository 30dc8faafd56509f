#Region "Imports Section"
Imports System.Data.OleDb
Imports System.Object
Imports System.ComponentModel
Imports Microsoft.Win32
Imports DevComponents.DotNetBar
Imports System.Data.SqlClient
Imports System.IO.Directory
#End Region

Partial Public Class frmSingleProp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until it is ReDim'd or assigned, and
    ''' indexing it before then throws.
    ''' </summary>
    Dim ReportRestore() As Boolean

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The WithEvents fields below stay Nothing until assigned, and assigning one hooks up any
    ''' handlers declared with a Handles clause for it. Friend makes them reachable from anywhere in
    ''' the assembly.
    ''' </summary>
    Friend WithEvents cmdDbLoc As System.Windows.Forms.Button
    Friend WithEvents txtDBLoc As System.Windows.Forms.TextBox
    Friend WithEvents cmdLoc As System.Windows.Forms.Button
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdTestRpt As System.Windows.Forms.Button
    Friend WithEvents lsvParameters As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkAssumeFail As System.Windows.Forms.CheckBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents txtID As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The two dialogs serve different pickers: ofd chooses a file and fbg chooses a folder, which
    ''' fits the cmdDbLoc/txtDBLoc and cmdLoc/txtFolder pairs above.
    ''' </summary>
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents fbg As System.Windows.Forms.FolderBrowserDialog
    ''' <summary>
    ''' An ErrorProvider shows an icon and message beside a control until its error text is set back
    ''' to an empty string.
    ''' </summary>
    Friend WithEvents ep As System.Windows.Forms.ErrorProvider
    Friend WithEvents txtFormula As System.Windows.Forms.TextBox
    Friend WithEvents cmdAdvanced As System.Windows.Forms.Button
    ''' <summary>
    ''' These radio buttons act as one exclusive pair only while they share the same parent
    ''' container.
    ''' </summary>
    Friend WithEvents optAsc As System.Windows.Forms.RadioButton
    Friend WithEvents optDesc As System.Windows.Forms.RadioButton
    Friend WithEvents tvHistory As System.Windows.Forms.TreeView
    Friend WithEvents imgTools As System.Windows.Forms.ImageList
    Friend WithEvents oTask As galsazo.ucTasks
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbTable As System.Windows.Forms.ComboBox
    Friend WithEvents cmdValidate As System.Windows.Forms.Button
    Friend WithEvents cmbColumn As System.Windows.Forms.ComboBox
    Friend WithEvents cmbValue As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmbKey As System.Windows.Forms.ComboBox
    Friend WithEvents UcDSN As galsazo.ucDSN

    ''' <summary>
    ''' These helpers are created by field initializers, which run before the body of New, so each
    ''' form instance gets its own copies before InitializeComponent is called.
    ''' </summary>
    Dim oMsg As New clsMarsMessaging
    Dim oData As New clsMarsData
    Dim oUI As New clsMarsUI
    ''' <summary>
    ''' A Boolean field starts as False, so OkayToClose is False until code sets it.
    ''' </summary>
    Dim OkayToClose As Boolean
    ''' <summary>
    ''' Both flags start False explicitly, which matches the Boolean default.
    ''' </summary>
    Dim IsDynamic As Boolean = False
    Dim IsBursting As Boolean = False
    ''' <summary>
    ''' Starting at String.Empty rather than Nothing lets members such as Length be read without a
    ''' null check.
    ''' </summary>
    Dim sLink As String = String.Empty

    'Reports
    Public oRpt As Global.galsazo.My.Crystal11.CRAXDRT.Report
    ''' <summary>
    ''' sCache starts as Nothing, unlike sLink, so string members cannot be called on it until it is
    ''' assigned.
    ''' </summary>
    Dim sCache As String
    ''' <summary>
    ''' An Integer field starts at 0, so a ScheduleID of 0 means none has been assigned on this
    ''' instance.
    ''' </summary>
    Dim ScheduleID As Integer

    ''' <summary>
    ''' Field initializers have already run by the time this body starts, and InitializeComponent is
    ''' then called.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container may be Nothing. Disposing is False when Dispose is called from a
        ' finalizer, and managed objects must not be touched then, so both checks are needed.
        If disposing AndAlso components IsNot Nothing Then
            ' Disposing the container also disposes every component that was added to it.
            components.Dispose()
        End If
        ' The base call runs whether or not the container was disposed, so the form's own
        ' resources and window handle are always released.
        MyBase.Dispose(disposing)
    End Sub

End Class
