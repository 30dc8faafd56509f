Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Partial Public Class frmWindow
    Inherits System.Windows.Forms.Form
#Region "API's"

#Region " Windows Api's "
    ''' <summary>
    ''' WithEvents lets Handles clauses in this class attach to the text box item's events, and
    ''' assigning another instance moves those handlers to it.
    ''' </summary>
    Private WithEvents oTextBoxItem As DevComponents.DotNetBar.TextBoxItem

    ''' <summary>
    ''' Created once per form instance by the field initializer, which runs before the body of New
    ''' and so before any control exists.
    ''' </summary>
    Private oUI As clsMarsUI = New clsMarsUI
    ''' <summary>
    ''' The last segment of this relative registry path comes from Application.ProductName at
    ''' construction, so a change to the product name changes the key that any read or write under
    ''' this path touches.
    ''' </summary>
    Private sKey As String = "Software\SelreTor\" & Application.ProductName
    ''' <summary>
    ''' Starts as Nothing; a ListView column sort can keep the header it last sorted on here.
    ''' </summary>
    Private m_SortingColumn As ColumnHeader
    ''' <summary>
    ''' Field initializers run before the InitializeComponent call in New, so this copies tvFolders
    ''' while it is still Nothing, and oSelTree stays Nothing unless it is assigned again.
    ''' </summary>
    Dim oSelTree As TreeView = tvFolders
    ''' <summary>
    ''' Declared without bounds, so the array is Nothing until it is sized or assigned; code reading
    ''' it must test for Nothing before using Length or indexing.
    ''' </summary>
    Public gItemList() As ListViewItem

#End Region

#Region " Preparing Events "

#Region "clsMarsEvents Class"

#End Region
#End Region
    ''' <summary>
    ''' WithEvents on these control fields is what lets Handles clauses bind to them;
    ''' InitializeComponent assigns them, so every handler attaches when the designer code creates
    ''' the control rather than at field declaration.
    ''' </summary>
    Friend WithEvents tbNav As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbBRILETEC As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbSmartFolders As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel3 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbSystemFolders As DevComponents.DotNetBar.TabItem
    Friend WithEvents exSplitter As DevComponents.DotNetBar.ExpandableSplitter
    Friend WithEvents lsvWindow As System.Windows.Forms.ListView
    Friend WithEvents btnSingle As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btnPackage As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btnDynamic As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btnDynamicPackage As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btnAutomation As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btnEvent As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents btnBursting As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents BubbleButton1 As DevComponents.DotNetBar.BubbleButton
    Friend WithEvents BubbleButton2 As DevComponents.DotNetBar.BubbleButton
    ''' <summary>
    ''' A Crystal Reports COM report object kept Public and not WithEvents, so no report event can
    ''' be handled here; it is Nothing until assigned.
    ''' </summary>
    Public oRpt As Global.galsazo.My.Crystal11.CRAXDRT.Report
    Friend WithEvents imgFolders As System.Windows.Forms.ImageList
    Friend WithEvents mnuPackageRR As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSingleRR As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Both flags start False and are Friend, so any code in the assembly can read or set them;
    ''' nothing shown here changes either one.
    ''' </summary>
    Friend IsLoaded As Boolean = False
    Friend IsFormLoaded As Boolean = False
    ''' <summary>
    ''' A System.Timers.Timer raises Elapsed on a thread-pool thread unless SynchronizingObject is
    ''' set, so a handler that touches controls must marshal back to the UI thread with Invoke or
    ''' BeginInvoke.
    ''' </summary>
    Friend WithEvents tmRefresh As System.Timers.Timer
    ''' <summary>
    ''' Starts False; its value is separate from oMultiRes below and nothing shown ties the two
    ''' together.
    ''' </summary>
    Dim oMulti As Boolean = False
    ''' <summary>
    ''' Starts at DialogResult.None, the zero value of the enum, until a dialog result is stored
    ''' here.
    ''' </summary>
    Dim oMultiRes As DialogResult
    ''' <summary>
    ''' The designer's container for components that need disposing; it stays Nothing when no such
    ''' component is created, which is why Dispose tests it before use.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    Friend WithEvents imgToolBar As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Classic Windows Forms context menus, like this one and the ones below, are shown with Show
    ''' or by assignment to a control's ContextMenu property; their MenuItem children raise Click to
    ''' handlers bound through WithEvents.
    ''' </summary>
    Friend WithEvents ToolBarMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents tvFolders As System.Windows.Forms.TreeView
    Friend WithEvents imgDesktopLarge As System.Windows.Forms.ImageList
    Friend WithEvents mnuSingleSchedule As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPackagedSchedule As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSingleReport As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportPaste As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportRename As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportDisable As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportSingle As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSingleExecute As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportDelete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuReportProperties As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPackage As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPackageAdd As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPackageDisable As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPackageRename As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPackageOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPackageExecute As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPackageDelete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPackageProperties As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFolder As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuFolderOpen As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFolderMove As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFolderRename As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuFolderDelete As System.Windows.Forms.MenuItem
    Friend WithEvents imgDesktopSmall As System.Windows.Forms.ImageList
    Friend WithEvents mnuPackedReport As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAuto As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuAutoCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAutoPaste As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAutoRename As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAutoStatus As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAutoExecute As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAutoDelete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAutoProperties As System.Windows.Forms.MenuItem
    Friend WithEvents tvSmartFolders As System.Windows.Forms.TreeView
    Friend WithEvents mnuEvent As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuEventCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEventPaste As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEventRename As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEventStatus As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEventDelete As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEventProperties As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPackagePaste As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPackageCopy As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuToPackage As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSplitPackage As System.Windows.Forms.MenuItem
    Friend WithEvents DotNetBarManager1 As DevComponents.DotNetBar.DotNetBarManager
    Friend WithEvents barLeftDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents barRightDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents barTopDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents barBottomDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents mnuSingleRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPackageRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPackedRefresh As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDisableAll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExecuteAll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRefreshAll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEnableAll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTestSchedule As System.Windows.Forms.MenuItem
    Friend WithEvents mnuTestPackage As System.Windows.Forms.MenuItem
    Friend WithEvents mnuEventTest As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A third folder tree, beside tvFolders and tvSmartFolders, and separate from both.
    ''' </summary>
    Friend WithEvents tvSystemFolders As System.Windows.Forms.TreeView
    Friend WithEvents mnuPackedStatus As System.Windows.Forms.MenuItem
    Friend WithEvents mnuRecreateDB As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The context menu for the system-folder view; mnuViewSystem, declared next, is the only item
    ''' field here that is named for it.
    ''' </summary>
    Friend WithEvents mnuSystemFolders As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuViewSystem As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Starts as Nothing; it can hold a TreeNode that is kept across events.
    ''' </summary>
    Private m_node As TreeNode
#End Region

    ''' <summary>
    ''' InitializeComponent builds every control and menu and assigns the WithEvents fields, so
    ''' handlers bound with Handles begin to work only from this call onward, while the field
    ''' initializers above have already run.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The disposing flag is True when the call comes from Dispose() and False when it comes from
    ''' the finalizer, and only in the first case are managed components released; MyBase.Dispose
    ''' runs in both cases so the form's own controls and window handle are freed.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so components.Dispose is never reached when the container was
        ' not created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Called last so that the base form, which owns the controls, is torn down after the
        ' container's components are released.
        MyBase.Dispose(disposing)
    End Sub

End Class
