<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucTasks
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents cmdAdd As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdUp As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lsvTasks As System.Windows.Forms.ListView
    Friend WithEvents imgTasks As System.Windows.Forms.ImageList
	Friend WithEvents cmdSave As System.Windows.Forms.Button
	Friend WithEvents cmdLoad As System.Windows.Forms.Button
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
	Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
	Friend WithEvents mnuType As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents DefaultTaskToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ImportTaskListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucTasks))
		Me.lsvTasks = New System.Windows.Forms.ListView
		Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
		Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
		Me.imgTasks = New System.Windows.Forms.ImageList(Me.components)
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.mnuType = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.DefaultTaskToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
		Me.ImportTaskListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
		Me.cmdDelete = New System.Windows.Forms.Button
		Me.cmdDown = New System.Windows.Forms.Button
		Me.cmdEdit = New System.Windows.Forms.Button
		Me.cmdAdd = New System.Windows.Forms.Button
		Me.cmdUp = New System.Windows.Forms.Button
		Me.cmdSave = New System.Windows.Forms.Button
		Me.cmdLoad = New System.Windows.Forms.Button
		Me.mnuType.SuspendLayout()
		Me.SuspendLayout()
		'
		'lsvTasks
		'
		Me.lsvTasks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
						Or System.Windows.Forms.AnchorStyles.Left) _
						Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lsvTasks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
		Me.lsvTasks.FullRowSelect = True
		Me.lsvTasks.HideSelection = False
		Me.lsvTasks.Location = New System.Drawing.Point(8, 8)
		Me.lsvTasks.Name = "lsvTasks"
		Me.lsvTasks.Size = New System.Drawing.Size(408, 288)
		Me.lsvTasks.SmallImageList = Me.imgTasks
		Me.lsvTasks.TabIndex = 3
		Me.lsvTasks.UseCompatibleStateImageBehavior = False
		Me.lsvTasks.View = System.Windows.Forms.View.Details
		'
		'ColumnHeader1
		'
		Me.ColumnHeader1.Text = "Task List"
		Me.ColumnHeader1.Width = 193
		'
		'ColumnHeader2
		'
		Me.ColumnHeader2.Text = "Run"
		Me.ColumnHeader2.Width = 85
		'
		'ColumnHeader3
		'
		Me.ColumnHeader3.Text = "After Type"
		Me.ColumnHeader3.Width = 89
		'
		'imgTasks
		'
		Me.imgTasks.ImageStream = CType(resources.GetObject("imgTasks.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.imgTasks.TransparentColor = System.Drawing.Color.Transparent
		Me.imgTasks.Images.SetKeyName(0, "")
		Me.imgTasks.Images.SetKeyName(1, "")
		Me.imgTasks.Images.SetKeyName(2, "")
		Me.imgTasks.Images.SetKeyName(3, "")
		Me.imgTasks.Images.SetKeyName(4, "")
		Me.imgTasks.Images.SetKeyName(5, "")
		Me.imgTasks.Images.SetKeyName(6, "")
		Me.imgTasks.Images.SetKeyName(7, "")
		Me.imgTasks.Images.SetKeyName(8, "")
		Me.imgTasks.Images.SetKeyName(9, "")
		Me.imgTasks.Images.SetKeyName(10, "")
		Me.imgTasks.Images.SetKeyName(11, "")
		Me.imgTasks.Images.SetKeyName(12, "")
		Me.imgTasks.Images.SetKeyName(13, "")
		Me.imgTasks.Images.SetKeyName(14, "")
		Me.imgTasks.Images.SetKeyName(15, "")
		Me.imgTasks.Images.SetKeyName(16, "")
		Me.imgTasks.Images.SetKeyName(17, "")
		Me.imgTasks.Images.SetKeyName(18, "")
		Me.imgTasks.Images.SetKeyName(19, "")
		Me.imgTasks.Images.SetKeyName(20, "")
		Me.imgTasks.Images.SetKeyName(21, "")
		Me.imgTasks.Images.SetKeyName(22, "")
		Me.imgTasks.Images.SetKeyName(23, "")
		Me.imgTasks.Images.SetKeyName(24, "")
		Me.imgTasks.Images.SetKeyName(25, "")
		Me.imgTasks.Images.SetKeyName(26, "")
		Me.imgTasks.Images.SetKeyName(27, "")
		Me.imgTasks.Images.SetKeyName(28, "")
		Me.imgTasks.Images.SetKeyName(29, "")
		Me.imgTasks.Images.SetKeyName(30, "")
		Me.imgTasks.Images.SetKeyName(31, "")
		Me.imgTasks.Images.SetKeyName(32, "")
		Me.imgTasks.Images.SetKeyName(33, "")
		Me.imgTasks.Images.SetKeyName(34, "")
		Me.imgTasks.Images.SetKeyName(35, "")
		Me.imgTasks.Images.SetKeyName(36, "")
		Me.imgTasks.Images.SetKeyName(37, "")
		Me.imgTasks.Images.SetKeyName(38, "")
		Me.imgTasks.Images.SetKeyName(39, "")
		Me.imgTasks.Images.SetKeyName(40, "")
		Me.imgTasks.Images.SetKeyName(41, "")
		Me.imgTasks.Images.SetKeyName(42, "")
		Me.imgTasks.Images.SetKeyName(43, "")
		'
		'mnuType
		'
		Me.mnuType.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DefaultTaskToolStripMenuItem, Me.ToolStripMenuItem1, Me.ImportTaskListToolStripMenuItem})
		Me.mnuType.Name = "mnuType"
		Me.mnuType.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
		Me.mnuType.Size = New System.Drawing.Size(162, 54)
		'
		'DefaultTaskToolStripMenuItem
		'
		Me.DefaultTaskToolStripMenuItem.Name = "DefaultTaskToolStripMenuItem"
		Me.DefaultTaskToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
		Me.DefaultTaskToolStripMenuItem.Text = "Default Task"
		'
		'ToolStripMenuItem1
		'
		Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
		Me.ToolStripMenuItem1.Size = New System.Drawing.Size(158, 6)
		'
		'ImportTaskListToolStripMenuItem
		'
		Me.ImportTaskListToolStripMenuItem.Name = "ImportTaskListToolStripMenuItem"
		Me.ImportTaskListToolStripMenuItem.Size = New System.Drawing.Size(161, 22)
		Me.ImportTaskListToolStripMenuItem.Text = "Import Task List"
		'
		'cmdDelete
		'
		Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdDelete.Image = CType(resources.GetObject("cmdDelete.Image"), System.Drawing.Image)
		Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.cmdDelete.Location = New System.Drawing.Point(224, 304)
		Me.cmdDelete.Name = "cmdDelete"
		Me.cmdDelete.Size = New System.Drawing.Size(64, 23)
		Me.cmdDelete.TabIndex = 7
		Me.cmdDelete.Text = "&Delete"
		Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'cmdDown
		'
		Me.cmdDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdDown.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdDown.Image = CType(resources.GetObject("cmdDown.Image"), System.Drawing.Image)
		Me.cmdDown.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.cmdDown.Location = New System.Drawing.Point(12, 304)
		Me.cmdDown.Name = "cmdDown"
		Me.cmdDown.Size = New System.Drawing.Size(24, 23)
		Me.cmdDown.TabIndex = 6
		'
		'cmdEdit
		'
		Me.cmdEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdEdit.Image = CType(resources.GetObject("cmdEdit.Image"), System.Drawing.Image)
		Me.cmdEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdEdit.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.cmdEdit.Location = New System.Drawing.Point(152, 304)
		Me.cmdEdit.Name = "cmdEdit"
		Me.cmdEdit.Size = New System.Drawing.Size(64, 23)
		Me.cmdEdit.TabIndex = 5
		Me.cmdEdit.Text = "&Edit"
		Me.cmdEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'cmdAdd
		'
		Me.cmdAdd.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdAdd.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdAdd.Image = CType(resources.GetObject("cmdAdd.Image"), System.Drawing.Image)
		Me.cmdAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.cmdAdd.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.cmdAdd.Location = New System.Drawing.Point(80, 304)
		Me.cmdAdd.Name = "cmdAdd"
		Me.cmdAdd.Size = New System.Drawing.Size(64, 23)
		Me.cmdAdd.TabIndex = 4
		Me.cmdAdd.Text = "&Add"
		Me.cmdAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'cmdUp
		'
		Me.cmdUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
		Me.cmdUp.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdUp.Image = CType(resources.GetObject("cmdUp.Image"), System.Drawing.Image)
		Me.cmdUp.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.cmdUp.Location = New System.Drawing.Point(44, 304)
		Me.cmdUp.Name = "cmdUp"
		Me.cmdUp.Size = New System.Drawing.Size(24, 23)
		Me.cmdUp.TabIndex = 6
		'
		'cmdSave
		'
		Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdSave.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
		Me.cmdSave.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.cmdSave.Location = New System.Drawing.Point(392, 304)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.Size = New System.Drawing.Size(24, 23)
		Me.cmdSave.TabIndex = 6
		Me.ToolTip1.SetToolTip(Me.cmdSave, "Export task list")
		'
		'cmdLoad
		'
		Me.cmdLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdLoad.FlatStyle = System.Windows.Forms.FlatStyle.Popup
		Me.cmdLoad.Image = CType(resources.GetObject("cmdLoad.Image"), System.Drawing.Image)
		Me.cmdLoad.ImeMode = System.Windows.Forms.ImeMode.NoControl
		Me.cmdLoad.Location = New System.Drawing.Point(360, 304)
		Me.cmdLoad.Name = "cmdLoad"
		Me.cmdLoad.Size = New System.Drawing.Size(24, 23)
		Me.cmdLoad.TabIndex = 6
		Me.ToolTip1.SetToolTip(Me.cmdLoad, "Import task list")
		'
		'ucTasks
		'
		Me.BackColor = System.Drawing.Color.White
		Me.Controls.Add(Me.cmdDelete)
		Me.Controls.Add(Me.cmdDown)
		Me.Controls.Add(Me.cmdEdit)
		Me.Controls.Add(Me.cmdAdd)
		Me.Controls.Add(Me.cmdUp)
		Me.Controls.Add(Me.lsvTasks)
		Me.Controls.Add(Me.cmdSave)
		Me.Controls.Add(Me.cmdLoad)
		Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
		Me.ForeColor = System.Drawing.Color.Navy
		Me.Name = "ucTasks"
		Me.Size = New System.Drawing.Size(424, 336)
		Me.mnuType.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
