#Region "Imports"
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing
Imports System.Threading
Imports System.ServiceProcess
Imports System.Drawing
Imports System.Management
Imports galsazo.clsMarsUI
Imports galsazo.clsMarsData
Imports galsazo.clsMarsDesigner
Imports galsazo.modCrystal
Imports galsazo.ClsMarsParameters
Imports Microsoft.Win32
Imports System.Math

#End Region

Partial Public Class frmWindow
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWindow))
    Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Folders", System.Windows.Forms.HorizontalAlignment.Left)
    Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Package Schedules", System.Windows.Forms.HorizontalAlignment.Left)
    Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Dynamic Package Schedules", System.Windows.Forms.HorizontalAlignment.Left)
    Dim ListViewGroup4 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Single Schedules", System.Windows.Forms.HorizontalAlignment.Left)
    Dim ListViewGroup5 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Dynamic Schedules", System.Windows.Forms.HorizontalAlignment.Left)
    Dim ListViewGroup6 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Bursting Schedules", System.Windows.Forms.HorizontalAlignment.Left)
    Dim ListViewGroup7 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Automation Schedules", System.Windows.Forms.HorizontalAlignment.Left)
    Dim ListViewGroup8 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Event-Based Schedules", System.Windows.Forms.HorizontalAlignment.Left)
    Dim ListViewGroup9 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Packaged Reports", System.Windows.Forms.HorizontalAlignment.Left)
    Me.ToolBarMenu = New System.Windows.Forms.ContextMenu
    Me.mnuSingleSchedule = New System.Windows.Forms.MenuItem
    Me.mnuPackagedSchedule = New System.Windows.Forms.MenuItem
    Me.imgToolBar = New System.Windows.Forms.ImageList(Me.components)
    Me.imgDesktopLarge = New System.Windows.Forms.ImageList(Me.components)
    Me.imgDesktopSmall = New System.Windows.Forms.ImageList(Me.components)
    Me.mnuSingleReport = New System.Windows.Forms.ContextMenu
    Me.mnuReportCopy = New System.Windows.Forms.MenuItem
    Me.mnuReportPaste = New System.Windows.Forms.MenuItem
    Me.mnuReportRename = New System.Windows.Forms.MenuItem
    Me.MenuItem4 = New System.Windows.Forms.MenuItem
    Me.mnuReportDisable = New System.Windows.Forms.MenuItem
    Me.MenuItem6 = New System.Windows.Forms.MenuItem
    Me.mnuSingleRefresh = New System.Windows.Forms.MenuItem
    Me.MenuItem23 = New System.Windows.Forms.MenuItem
    Me.mnuReportSingle = New System.Windows.Forms.MenuItem
    Me.mnuSingleExecute = New System.Windows.Forms.MenuItem
    Me.mnuReportDelete = New System.Windows.Forms.MenuItem
    Me.MenuItem10 = New System.Windows.Forms.MenuItem
    Me.mnuReportProperties = New System.Windows.Forms.MenuItem
    Me.MenuItem15 = New System.Windows.Forms.MenuItem
    Me.mnuToPackage = New System.Windows.Forms.MenuItem
    Me.mnuTestSchedule = New System.Windows.Forms.MenuItem
    Me.mnuSingleRR = New System.Windows.Forms.MenuItem
    Me.mnuPackage = New System.Windows.Forms.ContextMenu
    Me.mnuPackageAdd = New System.Windows.Forms.MenuItem
    Me.MenuItem20 = New System.Windows.Forms.MenuItem
    Me.mnuPackageCopy = New System.Windows.Forms.MenuItem
    Me.mnuPackagePaste = New System.Windows.Forms.MenuItem
    Me.mnuPackageRename = New System.Windows.Forms.MenuItem
    Me.MenuItem14 = New System.Windows.Forms.MenuItem
    Me.mnuPackageDisable = New System.Windows.Forms.MenuItem
    Me.MenuItem3 = New System.Windows.Forms.MenuItem
    Me.mnuPackageRefresh = New System.Windows.Forms.MenuItem
    Me.mnuPackageOpen = New System.Windows.Forms.MenuItem
    Me.mnuPackageExecute = New System.Windows.Forms.MenuItem
    Me.mnuPackageDelete = New System.Windows.Forms.MenuItem
    Me.MenuItem12 = New System.Windows.Forms.MenuItem
    Me.mnuPackageProperties = New System.Windows.Forms.MenuItem
    Me.mnuSplitPackage = New System.Windows.Forms.MenuItem
    Me.mnuTestPackage = New System.Windows.Forms.MenuItem
    Me.mnuPackageRR = New System.Windows.Forms.MenuItem
    Me.mnuFolder = New System.Windows.Forms.ContextMenu
    Me.mnuFolderOpen = New System.Windows.Forms.MenuItem
    Me.mnuFolderMove = New System.Windows.Forms.MenuItem
    Me.mnuFolderRename = New System.Windows.Forms.MenuItem
    Me.MenuItem8 = New System.Windows.Forms.MenuItem
    Me.mnuFolderDelete = New System.Windows.Forms.MenuItem
    Me.MenuItem16 = New System.Windows.Forms.MenuItem
    Me.mnuRefreshAll = New System.Windows.Forms.MenuItem
    Me.mnuDisableAll = New System.Windows.Forms.MenuItem
    Me.mnuExecuteAll = New System.Windows.Forms.MenuItem
    Me.mnuEnableAll = New System.Windows.Forms.MenuItem
    Me.mnuPackedReport = New System.Windows.Forms.ContextMenu
    Me.MenuItem1 = New System.Windows.Forms.MenuItem
    Me.MenuItem2 = New System.Windows.Forms.MenuItem
    Me.mnuPackedStatus = New System.Windows.Forms.MenuItem
    Me.mnuPackedRefresh = New System.Windows.Forms.MenuItem
    Me.MenuItem5 = New System.Windows.Forms.MenuItem
    Me.MenuItem7 = New System.Windows.Forms.MenuItem
    Me.MenuItem24 = New System.Windows.Forms.MenuItem
    Me.MenuItem9 = New System.Windows.Forms.MenuItem
    Me.MenuItem11 = New System.Windows.Forms.MenuItem
    Me.MenuItem13 = New System.Windows.Forms.MenuItem
    Me.mnuAuto = New System.Windows.Forms.ContextMenu
    Me.mnuAutoCopy = New System.Windows.Forms.MenuItem
    Me.mnuAutoPaste = New System.Windows.Forms.MenuItem
    Me.mnuAutoRename = New System.Windows.Forms.MenuItem
    Me.MenuItem17 = New System.Windows.Forms.MenuItem
    Me.mnuAutoStatus = New System.Windows.Forms.MenuItem
    Me.MenuItem19 = New System.Windows.Forms.MenuItem
    Me.mnuAutoExecute = New System.Windows.Forms.MenuItem
    Me.mnuAutoDelete = New System.Windows.Forms.MenuItem
    Me.MenuItem22 = New System.Windows.Forms.MenuItem
    Me.mnuAutoProperties = New System.Windows.Forms.MenuItem
    Me.mnuSystemFolders = New System.Windows.Forms.ContextMenu
    Me.mnuViewSystem = New System.Windows.Forms.MenuItem
    Me.mnuEvent = New System.Windows.Forms.ContextMenu
    Me.mnuEventCopy = New System.Windows.Forms.MenuItem
    Me.mnuEventPaste = New System.Windows.Forms.MenuItem
    Me.mnuEventRename = New System.Windows.Forms.MenuItem
    Me.MenuItem18 = New System.Windows.Forms.MenuItem
    Me.mnuEventStatus = New System.Windows.Forms.MenuItem
    Me.MenuItem21 = New System.Windows.Forms.MenuItem
    Me.mnuEventDelete = New System.Windows.Forms.MenuItem
    Me.mnuEventProperties = New System.Windows.Forms.MenuItem
    Me.mnuEventTest = New System.Windows.Forms.MenuItem
    Me.mnuRecreateDB = New System.Windows.Forms.MenuItem
    Me.DotNetBarManager1 = New DevComponents.DotNetBar.DotNetBarManager(Me.components)
    Me.barBottomDockSite = New DevComponents.DotNetBar.DockSite
    Me.barLeftDockSite = New DevComponents.DotNetBar.DockSite
    Me.barRightDockSite = New DevComponents.DotNetBar.DockSite
    Me.barTopDockSite = New DevComponents.DotNetBar.DockSite
    Me.tvSystemFolders = New System.Windows.Forms.TreeView
    Me.imgFolders = New System.Windows.Forms.ImageList(Me.components)
    Me.tvSmartFolders = New System.Windows.Forms.TreeView
    Me.tbNav = New DevComponents.DotNetBar.TabControl
    Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel
    Me.tbSmartFolders = New DevComponents.DotNetBar.TabItem(Me.components)
    Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel
    Me.tvFolders = New System.Windows.Forms.TreeView
    Me.tbBRILETEC = New DevComponents.DotNetBar.TabItem(Me.components)
    Me.TabControlPanel3 = New DevComponents.DotNetBar.TabControlPanel
    Me.tbSystemFolders = New DevComponents.DotNetBar.TabItem(Me.components)
    Me.exSplitter = New DevComponents.DotNetBar.ExpandableSplitter
    Me.Panel1 = New System.Windows.Forms.Panel
    Me.lsvWindow = New System.Windows.Forms.ListView
    Me.BubbleButton1 = New DevComponents.DotNetBar.BubbleButton
    Me.BubbleButton2 = New DevComponents.DotNetBar.BubbleButton
    Me.btnSingle = New DevComponents.DotNetBar.BubbleButton
    Me.btnPackage = New DevComponents.DotNetBar.BubbleButton
    Me.btnDynamic = New DevComponents.DotNetBar.BubbleButton
    Me.btnDynamicPackage = New DevComponents.DotNetBar.BubbleButton
    Me.btnAutomation = New DevComponents.DotNetBar.BubbleButton
    Me.btnEvent = New DevComponents.DotNetBar.BubbleButton
    Me.btnBursting = New DevComponents.DotNetBar.BubbleButton
    Me.tmRefresh = New System.Timers.Timer
    CType(Me.tbNav, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.tbNav.SuspendLayout()
    Me.TabControlPanel2.SuspendLayout()
    Me.TabControlPanel1.SuspendLayout()
    Me.TabControlPanel3.SuspendLayout()
    Me.Panel1.SuspendLayout()
    CType(Me.tmRefresh, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'ToolBarMenu
    '
    Me.ToolBarMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuSingleSchedule, Me.mnuPackagedSchedule})
    '
    'mnuSingleSchedule
    '
    Me.mnuSingleSchedule.Index = 0
    Me.mnuSingleSchedule.Text = "Single Schedule Wizard"
    '
    'mnuPackagedSchedule
    '
    Me.mnuPackagedSchedule.Index = 1
    Me.mnuPackagedSchedule.Text = "Packaged Schedule Wizard"
    '
    'imgToolBar
    '
    Me.imgToolBar.ImageStream = CType(resources.GetObject("imgToolBar.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.imgToolBar.TransparentColor = System.Drawing.Color.Transparent
    Me.imgToolBar.Images.SetKeyName(0, "")
    Me.imgToolBar.Images.SetKeyName(1, "")
    Me.imgToolBar.Images.SetKeyName(2, "")
    Me.imgToolBar.Images.SetKeyName(3, "")
    Me.imgToolBar.Images.SetKeyName(4, "")
    Me.imgToolBar.Images.SetKeyName(5, "")
    Me.imgToolBar.Images.SetKeyName(6, "")
    '
    'imgDesktopLarge
    '
    Me.imgDesktopLarge.ImageStream = CType(resources.GetObject("imgDesktopLarge.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.imgDesktopLarge.TransparentColor = System.Drawing.Color.Transparent
    Me.imgDesktopLarge.Images.SetKeyName(0, "folder.png")
    Me.imgDesktopLarge.Images.SetKeyName(1, "document_chart.png")
    Me.imgDesktopLarge.Images.SetKeyName(2, "box.png")
    Me.imgDesktopLarge.Images.SetKeyName(3, "")
    Me.imgDesktopLarge.Images.SetKeyName(4, "")
    Me.imgDesktopLarge.Images.SetKeyName(5, "document_gear.png")
    Me.imgDesktopLarge.Images.SetKeyName(6, "document_gear_bw.png")
    Me.imgDesktopLarge.Images.SetKeyName(7, "document_pulse.png")
    Me.imgDesktopLarge.Images.SetKeyName(8, "")
    Me.imgDesktopLarge.Images.SetKeyName(9, "document_atoms.png")
    Me.imgDesktopLarge.Images.SetKeyName(10, "document_atoms_bw.png")
    Me.imgDesktopLarge.Images.SetKeyName(11, "document_attachment.png")
    Me.imgDesktopLarge.Images.SetKeyName(12, "")
    Me.imgDesktopLarge.Images.SetKeyName(13, "box_new.png")
    Me.imgDesktopLarge.Images.SetKeyName(14, "")
    '
    'imgDesktopSmall
    '
    Me.imgDesktopSmall.ImageStream = CType(resources.GetObject("imgDesktopSmall.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.imgDesktopSmall.TransparentColor = System.Drawing.Color.Transparent
    Me.imgDesktopSmall.Images.SetKeyName(0, "folder.png")
    Me.imgDesktopSmall.Images.SetKeyName(1, "document_chart.png")
    Me.imgDesktopSmall.Images.SetKeyName(2, "box.png")
    Me.imgDesktopSmall.Images.SetKeyName(3, "")
    Me.imgDesktopSmall.Images.SetKeyName(4, "")
    Me.imgDesktopSmall.Images.SetKeyName(5, "document_gear.png")
    Me.imgDesktopSmall.Images.SetKeyName(6, "document_gear_bw.png")
    Me.imgDesktopSmall.Images.SetKeyName(7, "document_pulse.png")
    Me.imgDesktopSmall.Images.SetKeyName(8, "")
    Me.imgDesktopSmall.Images.SetKeyName(9, "document_atoms.png")
    Me.imgDesktopSmall.Images.SetKeyName(10, "document_atoms_bw.png")
    Me.imgDesktopSmall.Images.SetKeyName(11, "document_attachment.png")
    Me.imgDesktopSmall.Images.SetKeyName(12, "")
    Me.imgDesktopSmall.Images.SetKeyName(13, "box_new.png")
    Me.imgDesktopSmall.Images.SetKeyName(14, "")
    '
    'mnuSingleReport
    '
    Me.mnuSingleReport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuReportCopy, Me.mnuReportPaste, Me.mnuReportRename, Me.MenuItem4, Me.mnuReportDisable, Me.MenuItem6, Me.mnuSingleRefresh, Me.MenuItem23, Me.mnuReportSingle, Me.mnuSingleExecute, Me.mnuReportDelete, Me.MenuItem10, Me.mnuReportProperties, Me.MenuItem15, Me.mnuToPackage, Me.mnuTestSchedule, Me.mnuSingleRR})
    '
    'mnuReportCopy
    '
    Me.mnuReportCopy.Index = 0
    Me.mnuReportCopy.Text = "Copy"
    '
    'mnuReportPaste
    '
    Me.mnuReportPaste.Enabled = False
    Me.mnuReportPaste.Index = 1
    Me.mnuReportPaste.Text = "Paste"
    '
    'mnuReportRename
    '
    Me.mnuReportRename.Index = 2
    Me.mnuReportRename.Text = "Rename"
    '
    'MenuItem4
    '
    Me.MenuItem4.Index = 3
    Me.MenuItem4.Text = "-"
    '
    'mnuReportDisable
    '
    Me.mnuReportDisable.Index = 4
    Me.mnuReportDisable.Text = "Disable"
    '
    'MenuItem6
    '
    Me.MenuItem6.Index = 5
    Me.MenuItem6.Text = "-"
    '
    'mnuSingleRefresh
    '
    Me.mnuSingleRefresh.Index = 6
    Me.mnuSingleRefresh.Text = "Refresh Schedule"
    '
    'MenuItem23
    '
    Me.MenuItem23.Index = 7
    Me.MenuItem23.Text = "-"
    '
    'mnuReportSingle
    '
    Me.mnuReportSingle.Index = 8
    Me.mnuReportSingle.Text = "Preview Report"
    '
    'mnuSingleExecute
    '
    Me.mnuSingleExecute.Index = 9
    Me.mnuSingleExecute.Text = "Execute Schedule"
    '
    'mnuReportDelete
    '
    Me.mnuReportDelete.Index = 10
    Me.mnuReportDelete.Text = "Delete Schedule"
    '
    'MenuItem10
    '
    Me.MenuItem10.Index = 11
    Me.MenuItem10.Text = "-"
    '
    'mnuReportProperties
    '
    Me.mnuReportProperties.Index = 12
    Me.mnuReportProperties.Text = "Properties"
    '
    'MenuItem15
    '
    Me.MenuItem15.Index = 13
    Me.MenuItem15.Text = "-"
    '
    'mnuToPackage
    '
    Me.mnuToPackage.Index = 14
    Me.mnuToPackage.Text = "Convert To Package"
    '
    'mnuTestSchedule
    '
    Me.mnuTestSchedule.Index = 15
    Me.mnuTestSchedule.Text = "Test Schedule"
    '
    'mnuSingleRR
    '
    Me.mnuSingleRR.Index = 16
    Me.mnuSingleRR.Text = "DisableRR"
    '
    'mnuPackage
    '
    Me.mnuPackage.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuPackageAdd, Me.MenuItem20, Me.mnuPackageCopy, Me.mnuPackagePaste, Me.mnuPackageRename, Me.MenuItem14, Me.mnuPackageDisable, Me.MenuItem3, Me.mnuPackageRefresh, Me.mnuPackageOpen, Me.mnuPackageExecute, Me.mnuPackageDelete, Me.MenuItem12, Me.mnuPackageProperties, Me.mnuSplitPackage, Me.mnuTestPackage, Me.mnuPackageRR})
    '
    'mnuPackageAdd
    '
    Me.mnuPackageAdd.Index = 0
    Me.mnuPackageAdd.Text = "Add Report"
    '
    'MenuItem20
    '
    Me.MenuItem20.Index = 1
    Me.MenuItem20.Text = "-"
    '
    'mnuPackageCopy
    '
    Me.mnuPackageCopy.Index = 2
    Me.mnuPackageCopy.Text = "Copy"
    '
    'mnuPackagePaste
    '
    Me.mnuPackagePaste.Index = 3
    Me.mnuPackagePaste.Text = "Paste"
    '
    'mnuPackageRename
    '
    Me.mnuPackageRename.Index = 4
    Me.mnuPackageRename.Text = "Rename"
    '
    'MenuItem14
    '
    Me.MenuItem14.Index = 5
    Me.MenuItem14.Text = "-"
    '
    'mnuPackageDisable
    '
    Me.mnuPackageDisable.Index = 6
    Me.mnuPackageDisable.Text = "Disable"
    '
    'MenuItem3
    '
    Me.MenuItem3.Index = 7
    Me.MenuItem3.Text = "-"
    '
    'mnuPackageRefresh
    '
    Me.mnuPackageRefresh.Index = 8
    Me.mnuPackageRefresh.Text = "Refresh"
    '
    'mnuPackageOpen
    '
    Me.mnuPackageOpen.Index = 9
    Me.mnuPackageOpen.Text = "Open Package"
    '
    'mnuPackageExecute
    '
    Me.mnuPackageExecute.Index = 10
    Me.mnuPackageExecute.Text = "Execute Schedule"
    '
    'mnuPackageDelete
    '
    Me.mnuPackageDelete.Index = 11
    Me.mnuPackageDelete.Text = "Delete Package"
    '
    'MenuItem12
    '
    Me.MenuItem12.Index = 12
    Me.MenuItem12.Text = "-"
    '
    'mnuPackageProperties
    '
    Me.mnuPackageProperties.Index = 13
    Me.mnuPackageProperties.Text = "Properties"
    '
    'mnuSplitPackage
    '
    Me.mnuSplitPackage.Index = 14
    Me.mnuSplitPackage.Text = "Split into Single Schedules"
    '
    'mnuTestPackage
    '
    Me.mnuTestPackage.Index = 15
    Me.mnuTestPackage.Text = "Test Schedule"
    '
    'mnuPackageRR
    '
    Me.mnuPackageRR.Index = 16
    Me.mnuPackageRR.Text = "Disable RR"
    '
    'mnuFolder
    '
    Me.mnuFolder.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuFolderOpen, Me.mnuFolderMove, Me.mnuFolderRename, Me.MenuItem8, Me.mnuFolderDelete, Me.MenuItem16})
    '
    'mnuFolderOpen
    '
    Me.mnuFolderOpen.Index = 0
    Me.mnuFolderOpen.Text = "Open..."
    '
    'mnuFolderMove
    '
    Me.mnuFolderMove.Index = 1
    Me.mnuFolderMove.Text = "Move..."
    '
    'mnuFolderRename
    '
    Me.mnuFolderRename.Index = 2
    Me.mnuFolderRename.Text = "Rename..."
    '
    'MenuItem8
    '
    Me.MenuItem8.Index = 3
    Me.MenuItem8.Text = "-"
    '
    'mnuFolderDelete
    '
    Me.mnuFolderDelete.Index = 4
    Me.mnuFolderDelete.Text = "Delete..."
    '
    'MenuItem16
    '
    Me.MenuItem16.Index = 5
    Me.MenuItem16.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuRefreshAll, Me.mnuDisableAll, Me.mnuExecuteAll, Me.mnuEnableAll})
    Me.MenuItem16.Text = "All"
    '
    'mnuRefreshAll
    '
    Me.mnuRefreshAll.Index = 0
    Me.mnuRefreshAll.Text = "Refresh"
    '
    'mnuDisableAll
    '
    Me.mnuDisableAll.Index = 1
    Me.mnuDisableAll.Text = "Disable"
    '
    'mnuExecuteAll
    '
    Me.mnuExecuteAll.Index = 2
    Me.mnuExecuteAll.Text = "Execute"
    '
    'mnuEnableAll
    '
    Me.mnuEnableAll.Index = 3
    Me.mnuEnableAll.Text = "Enable"
    '
    'mnuPackedReport
    '
    Me.mnuPackedReport.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.mnuPackedStatus, Me.mnuPackedRefresh, Me.MenuItem5, Me.MenuItem7, Me.MenuItem24, Me.MenuItem9, Me.MenuItem11, Me.MenuItem13})
    '
    'MenuItem1
    '
    Me.MenuItem1.Index = 0
    Me.MenuItem1.Text = "Add Repot"
    '
    'MenuItem2
    '
    Me.MenuItem2.Index = 1
    Me.MenuItem2.Text = "-"
    '
    'mnuPackedStatus
    '
    Me.mnuPackedStatus.Index = 2
    Me.mnuPackedStatus.Text = "Enable"
    '
    'mnuPackedRefresh
    '
    Me.mnuPackedRefresh.Index = 3
    Me.mnuPackedRefresh.Text = "Refresh"
    '
    'MenuItem5
    '
    Me.MenuItem5.Index = 4
    Me.MenuItem5.Text = "Rename"
    '
    'MenuItem7
    '
    Me.MenuItem7.Index = 5
    Me.MenuItem7.Text = "Preview Report"
    '
    'MenuItem24
    '
    Me.MenuItem24.Index = 6
    Me.MenuItem24.Text = "Execute Report"
    '
    'MenuItem9
    '
    Me.MenuItem9.Index = 7
    Me.MenuItem9.Text = "Delete Report"
    '
    'MenuItem11
    '
    Me.MenuItem11.Index = 8
    Me.MenuItem11.Text = "-"
    '
    'MenuItem13
    '
    Me.MenuItem13.Index = 9
    Me.MenuItem13.Text = "Properties"
    '
    'mnuAuto
    '
    Me.mnuAuto.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAutoCopy, Me.mnuAutoPaste, Me.mnuAutoRename, Me.MenuItem17, Me.mnuAutoStatus, Me.MenuItem19, Me.mnuAutoExecute, Me.mnuAutoDelete, Me.MenuItem22, Me.mnuAutoProperties})
    '
    'mnuAutoCopy
    '
    Me.mnuAutoCopy.Index = 0
    Me.mnuAutoCopy.Text = "Copy"
    '
    'mnuAutoPaste
    '
    Me.mnuAutoPaste.Index = 1
    Me.mnuAutoPaste.Text = "Paste"
    '
    'mnuAutoRename
    '
    Me.mnuAutoRename.Index = 2
    Me.mnuAutoRename.Text = "Rename"
    '
    'MenuItem17
    '
    Me.MenuItem17.Index = 3
    Me.MenuItem17.Text = "-"
    '
    'mnuAutoStatus
    '
    Me.mnuAutoStatus.Index = 4
    Me.mnuAutoStatus.Text = "Enabled"
    '
    'MenuItem19
    '
    Me.MenuItem19.Index = 5
    Me.MenuItem19.Text = "-"
    '
    'mnuAutoExecute
    '
    Me.mnuAutoExecute.Index = 6
    Me.mnuAutoExecute.Text = "Execute Schedule"
    '
    'mnuAutoDelete
    '
    Me.mnuAutoDelete.Index = 7
    Me.mnuAutoDelete.Text = "Delete Schedule"
    '
    'MenuItem22
    '
    Me.MenuItem22.Index = 8
    Me.MenuItem22.Text = "-"
    '
    'mnuAutoProperties
    '
    Me.mnuAutoProperties.Index = 9
    Me.mnuAutoProperties.Text = "Properties"
    '
    'mnuSystemFolders
    '
    Me.mnuSystemFolders.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuViewSystem})
    '
    'mnuViewSystem
    '
    Me.mnuViewSystem.Index = 0
    Me.mnuViewSystem.Text = "View as Report"
    '
    'mnuEvent
    '
    Me.mnuEvent.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuEventCopy, Me.mnuEventPaste, Me.mnuEventRename, Me.MenuItem18, Me.mnuEventStatus, Me.MenuItem21, Me.mnuEventDelete, Me.mnuEventProperties, Me.mnuEventTest, Me.mnuRecreateDB})
    '
    'mnuEventCopy
    '
    Me.mnuEventCopy.Index = 0
    Me.mnuEventCopy.Text = "Copy"
    '
    'mnuEventPaste
    '
    Me.mnuEventPaste.Index = 1
    Me.mnuEventPaste.Text = "Paste"
    '
    'mnuEventRename
    '
    Me.mnuEventRename.Index = 2
    Me.mnuEventRename.Text = "Rename"
    '
    'MenuItem18
    '
    Me.MenuItem18.Index = 3
    Me.MenuItem18.Text = "-"
    '
    'mnuEventStatus
    '
    Me.mnuEventStatus.Index = 4
    Me.mnuEventStatus.Text = "Enabled"
    '
    'MenuItem21
    '
    Me.MenuItem21.Index = 5
    Me.MenuItem21.Text = "-"
    '
    'mnuEventDelete
    '
    Me.mnuEventDelete.Index = 6
    Me.mnuEventDelete.Text = "Delete Schedule"
    '
    'mnuEventProperties
    '
    Me.mnuEventProperties.Index = 7
    Me.mnuEventProperties.Text = "Properties"
    '
    'mnuEventTest
    '
    Me.mnuEventTest.Index = 8
    Me.mnuEventTest.Text = "Test"
    '
    'mnuRecreateDB
    '
    Me.mnuRecreateDB.Index = 9
    Me.mnuRecreateDB.Text = "Recreate Database Snapshot"
    '
    'DotNetBarManager1
    '
    Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
    Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlC)
    Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlA)
    Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlV)
    Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlX)
    Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlZ)
    Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Del)
    Me.DotNetBarManager1.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Ins)
    Me.DotNetBarManager1.BottomDockSite = Me.barBottomDockSite
    Me.DotNetBarManager1.DefinitionName = "frmWindow.DotNetBarManager1.xml"
    Me.DotNetBarManager1.LeftDockSite = Me.barLeftDockSite
    Me.DotNetBarManager1.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"
    Me.DotNetBarManager1.ParentForm = Me
    Me.DotNetBarManager1.RightDockSite = Me.barRightDockSite
    Me.DotNetBarManager1.Style = DevComponents.DotNetBar.eDotNetBarStyle.Office2000
    Me.DotNetBarManager1.ThemeAware = False
    Me.DotNetBarManager1.TopDockSite = Me.barTopDockSite
    '
    'barBottomDockSite
    '
    Me.barBottomDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
    Me.barBottomDockSite.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.barBottomDockSite.Location = New System.Drawing.Point(0, 587)
    Me.barBottomDockSite.Name = "barBottomDockSite"
    Me.barBottomDockSite.NeedsLayout = False
    Me.barBottomDockSite.Size = New System.Drawing.Size(816, 22)
    Me.barBottomDockSite.TabIndex = 19
    Me.barBottomDockSite.TabStop = False
    '
    'barLeftDockSite
    '
    Me.barLeftDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
    Me.barLeftDockSite.Dock = System.Windows.Forms.DockStyle.Left
    Me.barLeftDockSite.Location = New System.Drawing.Point(0, 51)
    Me.barLeftDockSite.Name = "barLeftDockSite"
    Me.barLeftDockSite.NeedsLayout = False
    Me.barLeftDockSite.Size = New System.Drawing.Size(0, 536)
    Me.barLeftDockSite.TabIndex = 16
    Me.barLeftDockSite.TabStop = False
    '
    'barRightDockSite
    '
    Me.barRightDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
    Me.barRightDockSite.Dock = System.Windows.Forms.DockStyle.Right
    Me.barRightDockSite.Location = New System.Drawing.Point(816, 51)
    Me.barRightDockSite.Name = "barRightDockSite"
    Me.barRightDockSite.NeedsLayout = False
    Me.barRightDockSite.Size = New System.Drawing.Size(0, 536)
    Me.barRightDockSite.TabIndex = 17
    Me.barRightDockSite.TabStop = False
    '
    'barTopDockSite
    '
    Me.barTopDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
    Me.barTopDockSite.Dock = System.Windows.Forms.DockStyle.Top
    Me.barTopDockSite.Location = New System.Drawing.Point(0, 0)
    Me.barTopDockSite.Name = "barTopDockSite"
    Me.barTopDockSite.NeedsLayout = False
    Me.barTopDockSite.Size = New System.Drawing.Size(816, 51)
    Me.barTopDockSite.TabIndex = 18
    Me.barTopDockSite.TabStop = False
    '
    'tvSystemFolders
    '
    Me.tvSystemFolders.BackColor = System.Drawing.Color.White
    Me.DotNetBarManager1.SetContextMenuEx(Me.tvSystemFolders, "mSystemFolders")
    Me.tvSystemFolders.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tvSystemFolders.FullRowSelect = True
    Me.tvSystemFolders.HideSelection = False
    Me.tvSystemFolders.ImageIndex = 0
    Me.tvSystemFolders.ImageList = Me.imgFolders
    Me.tvSystemFolders.Indent = 19
    Me.tvSystemFolders.ItemHeight = 16
    Me.tvSystemFolders.Location = New System.Drawing.Point(1, 1)
    Me.tvSystemFolders.Name = "tvSystemFolders"
    Me.tvSystemFolders.SelectedImageIndex = 0
    Me.tvSystemFolders.ShowLines = False
    Me.tvSystemFolders.ShowRootLines = False
    Me.tvSystemFolders.Size = New System.Drawing.Size(229, 534)
    Me.tvSystemFolders.TabIndex = 0
    '
    'imgFolders
    '
    Me.imgFolders.ImageStream = CType(resources.GetObject("imgFolders.ImageStream"), System.Windows.Forms.ImageListStreamer)
    Me.imgFolders.TransparentColor = System.Drawing.Color.Transparent
    Me.imgFolders.Images.SetKeyName(0, "home.ico")
    Me.imgFolders.Images.SetKeyName(1, "folder_closed.png")
    Me.imgFolders.Images.SetKeyName(2, "folder.png")
    Me.imgFolders.Images.SetKeyName(3, "box_closed.png")
    Me.imgFolders.Images.SetKeyName(4, "box.png")
    Me.imgFolders.Images.SetKeyName(5, "folder_cubes.png")
    Me.imgFolders.Images.SetKeyName(6, "")
    Me.imgFolders.Images.SetKeyName(7, "")
    Me.imgFolders.Images.SetKeyName(8, "")
    Me.imgFolders.Images.SetKeyName(9, "")
    Me.imgFolders.Images.SetKeyName(10, "")
    Me.imgFolders.Images.SetKeyName(11, "folder_information.png")
    '
    'tvSmartFolders
    '
    Me.tvSmartFolders.BackColor = System.Drawing.Color.White
    Me.tvSmartFolders.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.DotNetBarManager1.SetContextMenuEx(Me.tvSmartFolders, "mSmartFolders")
    Me.tvSmartFolders.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tvSmartFolders.HideSelection = False
    Me.tvSmartFolders.ImageIndex = 0
    Me.tvSmartFolders.ImageList = Me.imgFolders
    Me.tvSmartFolders.Indent = 19
    Me.tvSmartFolders.ItemHeight = 16
    Me.tvSmartFolders.LabelEdit = True
    Me.tvSmartFolders.Location = New System.Drawing.Point(1, 1)
    Me.tvSmartFolders.Name = "tvSmartFolders"
    Me.tvSmartFolders.SelectedImageIndex = 0
    Me.tvSmartFolders.ShowLines = False
    Me.tvSmartFolders.ShowRootLines = False
    Me.tvSmartFolders.Size = New System.Drawing.Size(229, 534)
    Me.tvSmartFolders.TabIndex = 0
    '
    'tbNav
    '
    Me.tbNav.CanReorderTabs = True
    Me.tbNav.Controls.Add(Me.TabControlPanel1)
    Me.tbNav.Controls.Add(Me.TabControlPanel2)
    Me.tbNav.Controls.Add(Me.TabControlPanel3)
    Me.tbNav.Dock = System.Windows.Forms.DockStyle.Left
    Me.tbNav.Location = New System.Drawing.Point(0, 51)
    Me.tbNav.Name = "tbNav"
    Me.tbNav.SelectedTabFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
    Me.tbNav.SelectedTabIndex = 0
    Me.tbNav.Size = New System.Drawing.Size(256, 536)
    Me.tbNav.Style = DevComponents.DotNetBar.eTabStripStyle.Office2007Document
    Me.tbNav.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
    Me.tbNav.TabIndex = 0
    Me.tbNav.TabLayoutType = DevComponents.DotNetBar.eTabLayoutType.FixedWithNavigationBox
    Me.tbNav.Tabs.Add(Me.tbBRILETEC)
    Me.tbNav.Tabs.Add(Me.tbSmartFolders)
    Me.tbNav.Tabs.Add(Me.tbSystemFolders)
    '
    'TabControlPanel2
    '
    Me.TabControlPanel2.Controls.Add(Me.tvSmartFolders)
    Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TabControlPanel2.Location = New System.Drawing.Point(25, 0)
    Me.TabControlPanel2.Name = "TabControlPanel2"
    Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
    Me.TabControlPanel2.Size = New System.Drawing.Size(231, 536)
    Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
    Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.White
    Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
    Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
    Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Right Or DevComponents.DotNetBar.eBorderSide.Top) _
                Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
    Me.TabControlPanel2.TabIndex = 2
    Me.TabControlPanel2.TabItem = Me.tbSmartFolders
    '
    'tbSmartFolders
    '
    Me.tbSmartFolders.AttachedControl = Me.TabControlPanel2
    Me.tbSmartFolders.Image = CType(resources.GetObject("tbSmartFolders.Image"), System.Drawing.Image)
    Me.tbSmartFolders.Name = "tbSmartFolders"
    Me.tbSmartFolders.Text = "Smart Folders"
    '
    'TabControlPanel1
    '
    Me.TabControlPanel1.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.VS2005
    Me.TabControlPanel1.Controls.Add(Me.tvFolders)
    Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TabControlPanel1.Location = New System.Drawing.Point(25, 0)
    Me.TabControlPanel1.Name = "TabControlPanel1"
    Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
    Me.TabControlPanel1.Size = New System.Drawing.Size(231, 536)
    Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.WhiteSmoke
    Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.WhiteSmoke
    Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
    Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
    Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Right Or DevComponents.DotNetBar.eBorderSide.Top) _
                Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
    Me.TabControlPanel1.TabIndex = 1
    Me.TabControlPanel1.TabItem = Me.tbBRILETEC
    '
    'tvFolders
    '
    Me.tvFolders.AllowDrop = True
    Me.tvFolders.BackColor = System.Drawing.Color.White
    Me.tvFolders.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.tvFolders.Dock = System.Windows.Forms.DockStyle.Fill
    Me.tvFolders.ForeColor = System.Drawing.Color.Navy
    Me.tvFolders.HideSelection = False
    Me.tvFolders.ImageIndex = 0
    Me.tvFolders.ImageList = Me.imgFolders
    Me.tvFolders.Indent = 19
    Me.tvFolders.ItemHeight = 16
    Me.tvFolders.LabelEdit = True
    Me.tvFolders.Location = New System.Drawing.Point(1, 1)
    Me.tvFolders.Name = "tvFolders"
    Me.tvFolders.SelectedImageIndex = 0
    Me.tvFolders.ShowLines = False
    Me.tvFolders.ShowRootLines = False
    Me.tvFolders.Size = New System.Drawing.Size(229, 534)
    Me.tvFolders.Sorted = True
    Me.tvFolders.TabIndex = 7
    '
    'tbBRILETEC
    '
    Me.tbBRILETEC.AttachedControl = Me.TabControlPanel1
    Me.tbBRILETEC.BackColor = System.Drawing.Color.WhiteSmoke
    Me.tbBRILETEC.BackColor2 = System.Drawing.Color.WhiteSmoke
    Me.tbBRILETEC.Image = CType(resources.GetObject("tbBRILETEC.Image"), System.Drawing.Image)
    Me.tbBRILETEC.Name = "tbBRILETEC"
    Me.tbBRILETEC.Text = "BRILETEC Explorer"
    '
    'TabControlPanel3
    '
    Me.TabControlPanel3.Controls.Add(Me.tvSystemFolders)
    Me.TabControlPanel3.Dock = System.Windows.Forms.DockStyle.Fill
    Me.TabControlPanel3.Location = New System.Drawing.Point(25, 0)
    Me.TabControlPanel3.Name = "TabControlPanel3"
    Me.TabControlPanel3.Padding = New System.Windows.Forms.Padding(1)
    Me.TabControlPanel3.Size = New System.Drawing.Size(231, 536)
    Me.TabControlPanel3.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(232, Byte), Integer))
    Me.TabControlPanel3.Style.BackColor2.Color = System.Drawing.Color.White
    Me.TabControlPanel3.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
    Me.TabControlPanel3.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
    Me.TabControlPanel3.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Right Or DevComponents.DotNetBar.eBorderSide.Top) _
                Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
    Me.TabControlPanel3.TabIndex = 3
    Me.TabControlPanel3.TabItem = Me.tbSystemFolders
    '
    'tbSystemFolders
    '
    Me.tbSystemFolders.AttachedControl = Me.TabControlPanel3
    Me.tbSystemFolders.Image = CType(resources.GetObject("tbSystemFolders.Image"), System.Drawing.Image)
    Me.tbSystemFolders.Name = "tbSystemFolders"
    Me.tbSystemFolders.Text = "System Folders"
    '
    'exSplitter
    '
    Me.exSplitter.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(230, Byte), Integer))
    Me.exSplitter.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(193, Byte), Integer), CType(CType(213, Byte), Integer))
    Me.exSplitter.BackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
    Me.exSplitter.BackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
    Me.exSplitter.ExpandableControl = Me.tbNav
    Me.exSplitter.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(150, Byte), Integer))
    Me.exSplitter.ExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
    Me.exSplitter.ExpandLineColor = System.Drawing.SystemColors.ControlText
    Me.exSplitter.ExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBorder
    Me.exSplitter.GripDarkColor = System.Drawing.SystemColors.ControlText
    Me.exSplitter.GripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBorder
    Me.exSplitter.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
    Me.exSplitter.GripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
    Me.exSplitter.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(75, Byte), Integer))
    Me.exSplitter.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(219, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(240, Byte), Integer))
    Me.exSplitter.HotBackColor2SchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
    Me.exSplitter.HotBackColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemPressedBackground
    Me.exSplitter.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(150, Byte), Integer))
    Me.exSplitter.HotExpandFillColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
    Me.exSplitter.HotExpandLineColor = System.Drawing.SystemColors.ControlText
    Me.exSplitter.HotExpandLineColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemBorder
    Me.exSplitter.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(150, Byte), Integer))
    Me.exSplitter.HotGripDarkColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
    Me.exSplitter.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
    Me.exSplitter.HotGripLightColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
    Me.exSplitter.Location = New System.Drawing.Point(256, 51)
    Me.exSplitter.Name = "exSplitter"
    Me.exSplitter.Size = New System.Drawing.Size(5, 536)
    Me.exSplitter.TabIndex = 22
    Me.exSplitter.TabStop = False
    '
    'Panel1
    '
    Me.Panel1.Controls.Add(Me.lsvWindow)
    Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.Panel1.Location = New System.Drawing.Point(261, 51)
    Me.Panel1.Name = "Panel1"
    Me.Panel1.Size = New System.Drawing.Size(555, 536)
    Me.Panel1.TabIndex = 25
    '
    'lsvWindow
    '
    Me.lsvWindow.BackgroundImageTiled = True
    Me.lsvWindow.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lsvWindow.FullRowSelect = True
    ListViewGroup1.Header = "Folders"
    ListViewGroup1.Name = "Folders"
    ListViewGroup2.Header = "Package Schedules"
    ListViewGroup2.Name = "Package Schedules"
    ListViewGroup3.Header = "Dynamic Package Schedules"
    ListViewGroup3.Name = "Dynamic Package Schedules"
    ListViewGroup4.Header = "Single Schedules"
    ListViewGroup4.Name = "Single Schedules"
    ListViewGroup5.Header = "Dynamic Schedules"
    ListViewGroup5.Name = "Dynamic Schedules"
    ListViewGroup6.Header = "Bursting Schedules"
    ListViewGroup6.Name = "Bursting Schedules"
    ListViewGroup7.Header = "Automation Schedules"
    ListViewGroup7.Name = "Automation Schedules"
    ListViewGroup8.Header = "Event-Based Schedules"
    ListViewGroup8.Name = "Event-Based Schedules"
    ListViewGroup9.Header = "Packaged Reports"
    ListViewGroup9.Name = "Packaged Reports"
    Me.lsvWindow.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2, ListViewGroup3, ListViewGroup4, ListViewGroup5, ListViewGroup6, ListViewGroup7, ListViewGroup8, ListViewGroup9})
    Me.lsvWindow.HideSelection = False
    Me.lsvWindow.LabelEdit = True
    Me.lsvWindow.LargeImageList = Me.imgDesktopLarge
    Me.lsvWindow.Location = New System.Drawing.Point(0, 0)
    Me.lsvWindow.Name = "lsvWindow"
    Me.lsvWindow.Size = New System.Drawing.Size(555, 536)
    Me.lsvWindow.SmallImageList = Me.imgDesktopSmall
    Me.lsvWindow.TabIndex = 23
    Me.lsvWindow.UseCompatibleStateImageBehavior = False
    '
    'BubbleButton1
    '
    Me.BubbleButton1.Name = "BubbleButton1"
    '
    'BubbleButton2
    '
    Me.BubbleButton2.Name = "BubbleButton2"
    '
    'btnSingle
    '
    Me.btnSingle.Image = CType(resources.GetObject("btnSingle.Image"), System.Drawing.Image)
    Me.btnSingle.ImageLarge = CType(resources.GetObject("btnSingle.ImageLarge"), System.Drawing.Image)
    Me.btnSingle.Name = "btnSingle"
    Me.btnSingle.TooltipText = "Single Schedule"
    '
    'btnPackage
    '
    Me.btnPackage.Image = CType(resources.GetObject("btnPackage.Image"), System.Drawing.Image)
    Me.btnPackage.ImageLarge = CType(resources.GetObject("btnPackage.ImageLarge"), System.Drawing.Image)
    Me.btnPackage.Name = "btnPackage"
    Me.btnPackage.TooltipText = "Packaged Reports Schedule"
    '
    'btnDynamic
    '
    Me.btnDynamic.Image = CType(resources.GetObject("btnDynamic.Image"), System.Drawing.Image)
    Me.btnDynamic.ImageLarge = CType(resources.GetObject("btnDynamic.ImageLarge"), System.Drawing.Image)
    Me.btnDynamic.Name = "btnDynamic"
    Me.btnDynamic.TooltipText = "Dynamic Schedule"
    '
    'btnDynamicPackage
    '
    Me.btnDynamicPackage.Image = CType(resources.GetObject("btnDynamicPackage.Image"), System.Drawing.Image)
    Me.btnDynamicPackage.ImageLarge = CType(resources.GetObject("btnDynamicPackage.ImageLarge"), System.Drawing.Image)
    Me.btnDynamicPackage.Name = "btnDynamicPackage"
    Me.btnDynamicPackage.TooltipText = "Dynamic Package Schedule"
    '
    'btnAutomation
    '
    Me.btnAutomation.Image = CType(resources.GetObject("btnAutomation.Image"), System.Drawing.Image)
    Me.btnAutomation.ImageLarge = CType(resources.GetObject("btnAutomation.ImageLarge"), System.Drawing.Image)
    Me.btnAutomation.Name = "btnAutomation"
    Me.btnAutomation.TooltipText = "Automation Schedule"
    '
    'btnEvent
    '
    Me.btnEvent.Image = CType(resources.GetObject("btnEvent.Image"), System.Drawing.Image)
    Me.btnEvent.ImageLarge = CType(resources.GetObject("btnEvent.ImageLarge"), System.Drawing.Image)
    Me.btnEvent.Name = "btnEvent"
    Me.btnEvent.TooltipText = "Event-Based Schedule"
    '
    'btnBursting
    '
    Me.btnBursting.Image = CType(resources.GetObject("btnBursting.Image"), System.Drawing.Image)
    Me.btnBursting.ImageLarge = CType(resources.GetObject("btnBursting.ImageLarge"), System.Drawing.Image)
    Me.btnBursting.Name = "btnBursting"
    Me.btnBursting.TooltipText = "Bursting Schedule"
    '
    'tmRefresh
    '
    Me.tmRefresh.SynchronizingObject = Me
    '
    'frmWindow
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
    Me.ClientSize = New System.Drawing.Size(816, 609)
    Me.Controls.Add(Me.Panel1)
    Me.Controls.Add(Me.exSplitter)
    Me.Controls.Add(Me.tbNav)
    Me.Controls.Add(Me.barLeftDockSite)
    Me.Controls.Add(Me.barRightDockSite)
    Me.Controls.Add(Me.barTopDockSite)
    Me.Controls.Add(Me.barBottomDockSite)
    Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Name = "frmWindow"
    CType(Me.tbNav, System.ComponentModel.ISupportInitialize).EndInit()
    Me.tbNav.ResumeLayout(False)
    Me.TabControlPanel2.ResumeLayout(False)
    Me.TabControlPanel1.ResumeLayout(False)
    Me.TabControlPanel3.ResumeLayout(False)
    Me.Panel1.ResumeLayout(False)
    CType(Me.tmRefresh, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)

  End Sub

#End Region

End Class
