Partial Public Class frmSystemMonitor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A String field starts as Nothing. VB's = operator treats Nothing and an empty string as
    ''' equal, but calling an instance method such as Length or Trim on it while it is still Nothing
    ''' throws.
    ''' </summary>
    Dim oPersist As String

#Region " Windows Form Designer generated code "

    Friend WithEvents FlowLayoutPanel10 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TableLayoutPanel9 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents FlowLayoutPanel11 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TabControlPanel15 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents TabItem1 As DevComponents.DotNetBar.TabItem
    ''' <summary>
    ''' Columns of a ListView appear in the order they are added to its Columns collection, not the
    ''' order of these declarations. ColumnHeader30 is declared after the others, yet its place in
    ''' the list is set where the columns are added.
    ''' </summary>
    Friend WithEvents lsvReadReciepts As System.Windows.Forms.ListView
    Friend WithEvents TableLayoutPanel10 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cmbFilterRR As System.Windows.Forms.ComboBox
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader32 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader33 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader34 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader35 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' An ImageList is shared by index or key. Items that name an image by index shift if images
    ''' are inserted ahead of it, while a key lookup does not depend on position.
    ''' </summary>
    Friend WithEvents imgRR As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' This is a ContextMenuStrip with ToolStripMenuItem entries, unlike mnuTaskMan, mnuDefer,
    ''' mnuRefresh and the clear menus, which use the older ContextMenu with MenuItem. Click
    ''' handlers for the two kinds receive different sender types and cannot be shared by casting to
    ''' one type.
    ''' </summary>
    Friend WithEvents muRR As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuReceived As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPending As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lblScheduler As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
#End Region

    ''' <summary>
    ''' Holds a ColumnHeader reference and is Nothing until assigned. A ColumnHeader belongs to a
    ''' single ListView, so comparing this field with a header clicked in another list is always
    ''' False.
    ''' </summary>
    Private m_SortingColumn As ColumnHeader

    ''' <summary>
    ''' Holds components such as timers and image lists that the designer adds to a container.
    ''' Disposing the form through this container is what releases them.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A ListView in Details view shows sub-items only for columns that exist. A ListViewItem with
    ''' more SubItems than columns keeps the extra values but does not display them.
    ''' </summary>
    Friend WithEvents lsvLog As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lsvEmailQueue As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' cmdRemoveOne, cmdRemoveAll and cmdSendNow are declared WithEvents. Their Click handlers
    ''' attach through Handles clauses to whatever object the field holds, so assigning a new Button
    ''' to the field moves the handlers with it.
    ''' </summary>
    Friend WithEvents cmdRemoveOne As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveAll As System.Windows.Forms.Button
    Friend WithEvents cmdSendNow As System.Windows.Forms.Button
    Friend WithEvents lsvTaskManager As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' The MaxLength limit of a TextBox applies only to typing. Text assigned in code is not
    ''' truncated by it.
    ''' </summary>
    Friend WithEvents txtErrorLog As System.Windows.Forms.TextBox
    Friend WithEvents imgSingle As System.Windows.Forms.ImageList
    Friend WithEvents imgPackage As System.Windows.Forms.ImageList
    Friend WithEvents grpSort As System.Windows.Forms.GroupBox
    Friend WithEvents optAsc As System.Windows.Forms.RadioButton
    Friend WithEvents optDesc As System.Windows.Forms.RadioButton
    Friend WithEvents tvHistory As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tvAutoHistory As System.Windows.Forms.TreeView
    Friend WithEvents optAutoAsc As System.Windows.Forms.RadioButton
    Friend WithEvents optAutoDesc As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A legacy ContextMenu shows its MenuItem entries on right-click. Its Popup event is the place
    ''' to enable or disable mnuRemove and mnuExecute for the current selection.
    ''' </summary>
    Friend WithEvents mnuTaskMan As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuRemove As System.Windows.Forms.MenuItem
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbFilter As System.Windows.Forms.ComboBox
    Friend WithEvents imgAuto As System.Windows.Forms.ImageList
    Friend WithEvents lsvDefer As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optDeferAsc As System.Windows.Forms.RadioButton
    Friend WithEvents optDeferDesc As System.Windows.Forms.RadioButton
    Friend WithEvents mnuDefer As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuDeferRemove As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDeferDeliver As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optDaily As System.Windows.Forms.RadioButton
    Friend WithEvents optWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents optMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents optYearly As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' A DateTimePicker's Value always carries both a date and a time, whatever its Format shows.
    ''' Code that wants only the date or only the time from it must take the part explicitly.
    ''' </summary>
    Friend WithEvents dtBackup As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPath As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents cmdSaveBackup As System.Windows.Forms.Button
    Friend WithEvents chkBackups As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' This is a System.Timers.Timer, not a Windows Forms timer. Unless SynchronizingObject is set
    ''' to a control, Elapsed runs on a thread-pool thread, and any control it touches must be
    ''' reached through Invoke or BeginInvoke. Elapsed also keeps firing while Enabled is True, even
    ''' if a previous handler is still running.
    ''' </summary>
    Friend WithEvents tmScheduleMon As System.Timers.Timer
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmdAddSchedule As System.Windows.Forms.Button
    Friend WithEvents lsvSchedules As System.Windows.Forms.ListView
    Friend WithEvents tvObjects As System.Windows.Forms.TreeView
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Like the other NumericUpDown controls here, its Value is a Decimal and needs converting
    ''' before use as an integer count.
    ''' </summary>
    Friend WithEvents txtzRpt As System.Windows.Forms.NumericUpDown
    Friend WithEvents dtRunTime As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' These four refresh-frequency options are mutually exclusive only among controls in the same
    ''' parent. They stay independent of optDaily through optYearly only while the two sets live in
    ''' different containers.
    ''' </summary>
    Friend WithEvents optrDaily As System.Windows.Forms.RadioButton
    Friend WithEvents optrWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents optrMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents optrYearly As System.Windows.Forms.RadioButton
    Friend WithEvents mnuRefresh As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents imgFolders As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Also a System.Timers.Timer, with the same threading rules as tmScheduleMon. Two overlapping
    ''' Elapsed calls can both read the email queue unless the handler guards against re-entry or
    ''' stops the timer while it works.
    ''' </summary>
    Friend WithEvents tmEmailQueue As System.Timers.Timer
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents optLogAsc As System.Windows.Forms.RadioButton
    Friend WithEvents optLogDesc As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents chkEventFilter As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAutoFilter As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Toggling Checked from code raises CheckedChanged just as a click does. A handler that starts
    ''' or stops a timer also runs when the box is set during form setup.
    ''' </summary>
    Friend WithEvents chkAutoRefresh As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' cmnuSingleClear, cmnuPackageClear and cmnuAutoClear each pair a clear-all item with a
    ''' clear-selected item. The selected variant depends on the matching tree having a
    ''' SelectedNode, which can be Nothing.
    ''' </summary>
    Friend WithEvents cmnuSingleClear As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuSingleClearAll As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSingleClearSel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuPackageClear As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuPackageClear As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPackageClearSel As System.Windows.Forms.MenuItem
    Friend WithEvents cmnuAutoClear As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuAutoClear As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAutoClearSel As System.Windows.Forms.MenuItem
    Friend WithEvents chkOneEmailPerSchedule As System.Windows.Forms.CheckBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtKeep, txtKeepLogs, txtKeepEvent, txtAutoKeep, txtKeepSingle and txtKeepPack are separate
    ''' NumericUpDown controls. Each tab keeps its own number, and changing one does not change the
    ''' others.
    ''' </summary>
    Friend WithEvents txtKeep As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdErrorLog As System.Windows.Forms.Button
    Friend WithEvents imgHistory As System.Windows.Forms.ImageList
    Friend WithEvents txtKeepLogs As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExecute As System.Windows.Forms.MenuItem
    Friend WithEvents imgTasks As System.Windows.Forms.ImageList
    ''' <summary>
    ''' The audit list has its own five columns, ColumnHeader23 and ColumnHeader25 to
    ''' ColumnHeader28. Sorting code that indexes sub-items must use the column index within this
    ''' list, not the header's number.
    ''' </summary>
    Friend WithEvents lsvAudit As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Declared WithEvents like the other buttons. Its Click handler is bound by a Handles clause
    ''' and is reached only when the button is Enabled and visible on the refresh schedule tab.
    ''' </summary>
    Friend WithEvents cmdRemoveSchedule As System.Windows.Forms.Button
End Class
