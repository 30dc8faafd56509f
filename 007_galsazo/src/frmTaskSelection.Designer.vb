Partial Class frmTaskSelection
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tvTaskTypes As System.Windows.Forms.TreeView
    Friend WithEvents imgTasks As System.Windows.Forms.ImageList
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdSelect As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTaskSelection))
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Run Program/Open Document", 1, 1)
        Dim TreeNode2 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Print Document", 2, 2)
        Dim TreeNode3 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Wait/Pause", 14, 14)
        Dim TreeNode4 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Execute Schedule", 40, 40)
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("General", New System.Windows.Forms.TreeNode() {TreeNode1, TreeNode2, TreeNode3, TreeNode4})
        Dim TreeNode6 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Copy File", 5, 5)
        Dim TreeNode7 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Rename/Move File", 6, 6)
        Dim TreeNode8 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Delete File", 7, 7)
        Dim TreeNode9 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Write Text File", 8, 8)
        Dim TreeNode10 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Create Folder", 9, 9)
        Dim TreeNode11 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Rename/Move Folder", 11, 11)
        Dim TreeNode12 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Zip Files", 41, 41)
        Dim TreeNode13 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Unzip File", 42, 42)
        Dim TreeNode14 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Merge PDF Files", 43, 43)
        Dim TreeNode15 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Files and Folders", 4, 4, New System.Windows.Forms.TreeNode() {TreeNode6, TreeNode7, TreeNode8, TreeNode9, TreeNode10, TreeNode11, TreeNode12, TreeNode13, TreeNode14})
        Dim TreeNode16 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Send Email", 13, 13)
        Dim TreeNode17 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Open Web Address", 15, 15)
        Dim TreeNode18 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Upload File(s)", 29, 29)
        Dim TreeNode19 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Download File", 30, 30)
        Dim TreeNode20 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Delete FTP File", 31, 31)
        Dim TreeNode21 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Create Directory", 32, 32)
        Dim TreeNode22 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Delete Directory", 31, 31)
        Dim TreeNode23 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("FTP", 28, 28, New System.Windows.Forms.TreeNode() {TreeNode18, TreeNode19, TreeNode20, TreeNode21, TreeNode22})
        Dim TreeNode24 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Internet", 12, 12, New System.Windows.Forms.TreeNode() {TreeNode16, TreeNode17, TreeNode23})
        Dim TreeNode25 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Execute SQL Script (from file)", 22, 22)
        Dim TreeNode26 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Update a database record", 35, 35)
        Dim TreeNode27 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Insert a database record", 33, 33)
        Dim TreeNode28 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Delete a database record", 34, 34)
        Dim TreeNode29 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Run a stored procedure", 21, 21)
        Dim TreeNode30 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Create a table", 23, 23)
        Dim TreeNode31 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Delete a table", 24, 24)
        Dim TreeNode32 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Add column to table", 25, 25)
        Dim TreeNode33 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Delete column from table", 26, 26)
        Dim TreeNode34 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Table", 27, 27, New System.Windows.Forms.TreeNode() {TreeNode30, TreeNode31, TreeNode32, TreeNode33})
        Dim TreeNode35 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Database", 16, 16, New System.Windows.Forms.TreeNode() {TreeNode25, TreeNode26, TreeNode27, TreeNode28, TreeNode29, TreeNode34})
        Dim TreeNode36 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Set Value", 37, 37)
        Dim TreeNode37 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Delete Key", 38, 38)
        Dim TreeNode38 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Create Key", 39, 39)
        Dim TreeNode39 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Registry", 36, 36, New System.Windows.Forms.TreeNode() {TreeNode36, TreeNode37, TreeNode38})
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.tvTaskTypes = New System.Windows.Forms.TreeView
        Me.imgTasks = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdSelect = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.tvTaskTypes)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(360, 360)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'tvTaskTypes
        '
        Me.tvTaskTypes.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tvTaskTypes.ForeColor = System.Drawing.Color.Navy
        Me.tvTaskTypes.ImageIndex = 0
        Me.tvTaskTypes.ImageList = Me.imgTasks
        Me.tvTaskTypes.Indent = 19
        Me.tvTaskTypes.ItemHeight = 20
        Me.tvTaskTypes.Location = New System.Drawing.Point(8, 16)
        Me.tvTaskTypes.Name = "tvTaskTypes"
        TreeNode1.ImageIndex = 1
        TreeNode1.Name = ""
        TreeNode1.SelectedImageIndex = 1
        TreeNode1.Text = "Run Program/Open Document"
        TreeNode2.ImageIndex = 2
        TreeNode2.Name = ""
        TreeNode2.SelectedImageIndex = 2
        TreeNode2.Text = "Print Document"
        TreeNode3.ImageIndex = 14
        TreeNode3.Name = ""
        TreeNode3.SelectedImageIndex = 14
        TreeNode3.Text = "Wait/Pause"
        TreeNode4.ImageIndex = 40
        TreeNode4.Name = ""
        TreeNode4.SelectedImageIndex = 40
        TreeNode4.Text = "Execute Schedule"
        TreeNode5.Name = ""
        TreeNode5.Text = "General"
        TreeNode6.ImageIndex = 5
        TreeNode6.Name = ""
        TreeNode6.SelectedImageIndex = 5
        TreeNode6.Text = "Copy File"
        TreeNode7.ImageIndex = 6
        TreeNode7.Name = ""
        TreeNode7.SelectedImageIndex = 6
        TreeNode7.Text = "Rename/Move File"
        TreeNode8.ImageIndex = 7
        TreeNode8.Name = ""
        TreeNode8.SelectedImageIndex = 7
        TreeNode8.Text = "Delete File"
        TreeNode9.ImageIndex = 8
        TreeNode9.Name = ""
        TreeNode9.SelectedImageIndex = 8
        TreeNode9.Text = "Write Text File"
        TreeNode10.ImageIndex = 9
        TreeNode10.Name = ""
        TreeNode10.SelectedImageIndex = 9
        TreeNode10.Text = "Create Folder"
        TreeNode11.ImageIndex = 11
        TreeNode11.Name = ""
        TreeNode11.SelectedImageIndex = 11
        TreeNode11.Text = "Rename/Move Folder"
        TreeNode12.ImageIndex = 41
        TreeNode12.Name = ""
        TreeNode12.SelectedImageIndex = 41
        TreeNode12.Text = "Zip Files"
        TreeNode13.ImageIndex = 42
        TreeNode13.Name = ""
        TreeNode13.SelectedImageIndex = 42
        TreeNode13.Text = "Unzip File"
        TreeNode14.ImageIndex = 43
        TreeNode14.Name = ""
        TreeNode14.SelectedImageIndex = 43
        TreeNode14.Text = "Merge PDF Files"
        TreeNode15.ImageIndex = 4
        TreeNode15.Name = ""
        TreeNode15.SelectedImageIndex = 4
        TreeNode15.Text = "Files and Folders"
        TreeNode16.ImageIndex = 13
        TreeNode16.Name = ""
        TreeNode16.SelectedImageIndex = 13
        TreeNode16.Text = "Send Email"
        TreeNode17.ImageIndex = 15
        TreeNode17.Name = ""
        TreeNode17.SelectedImageIndex = 15
        TreeNode17.Text = "Open Web Address"
        TreeNode18.ImageIndex = 29
        TreeNode18.Name = ""
        TreeNode18.SelectedImageIndex = 29
        TreeNode18.Text = "Upload File(s)"
        TreeNode19.ImageIndex = 30
        TreeNode19.Name = ""
        TreeNode19.SelectedImageIndex = 30
        TreeNode19.Text = "Download File"
        TreeNode20.ImageIndex = 31
        TreeNode20.Name = ""
        TreeNode20.SelectedImageIndex = 31
        TreeNode20.Text = "Delete FTP File"
        TreeNode21.ImageIndex = 32
        TreeNode21.Name = ""
        TreeNode21.SelectedImageIndex = 32
        TreeNode21.Text = "Create Directory"
        TreeNode22.ImageIndex = 31
        TreeNode22.Name = ""
        TreeNode22.SelectedImageIndex = 31
        TreeNode22.Text = "Delete Directory"
        TreeNode23.ImageIndex = 28
        TreeNode23.Name = ""
        TreeNode23.SelectedImageIndex = 28
        TreeNode23.Text = "FTP"
        TreeNode24.ImageIndex = 12
        TreeNode24.Name = ""
        TreeNode24.SelectedImageIndex = 12
        TreeNode24.Text = "Internet"
        TreeNode25.ImageIndex = 22
        TreeNode25.Name = ""
        TreeNode25.SelectedImageIndex = 22
        TreeNode25.Text = "Execute SQL Script (from file)"
        TreeNode26.ImageIndex = 35
        TreeNode26.Name = ""
        TreeNode26.SelectedImageIndex = 35
        TreeNode26.Text = "Update a database record"
        TreeNode27.ImageIndex = 33
        TreeNode27.Name = ""
        TreeNode27.SelectedImageIndex = 33
        TreeNode27.Text = "Insert a database record"
        TreeNode28.ImageIndex = 34
        TreeNode28.Name = ""
        TreeNode28.SelectedImageIndex = 34
        TreeNode28.Text = "Delete a database record"
        TreeNode29.ImageIndex = 21
        TreeNode29.Name = ""
        TreeNode29.SelectedImageIndex = 21
        TreeNode29.Text = "Run a stored procedure"
        TreeNode30.ImageIndex = 23
        TreeNode30.Name = ""
        TreeNode30.SelectedImageIndex = 23
        TreeNode30.Text = "Create a table"
        TreeNode31.ImageIndex = 24
        TreeNode31.Name = ""
        TreeNode31.SelectedImageIndex = 24
        TreeNode31.Text = "Delete a table"
        TreeNode32.ImageIndex = 25
        TreeNode32.Name = ""
        TreeNode32.SelectedImageIndex = 25
        TreeNode32.Text = "Add column to table"
        TreeNode33.ImageIndex = 26
        TreeNode33.Name = ""
        TreeNode33.SelectedImageIndex = 26
        TreeNode33.Text = "Delete column from table"
        TreeNode34.ImageIndex = 27
        TreeNode34.Name = ""
        TreeNode34.SelectedImageIndex = 27
        TreeNode34.Text = "Table"
        TreeNode35.ImageIndex = 16
        TreeNode35.Name = ""
        TreeNode35.SelectedImageIndex = 16
        TreeNode35.Text = "Database"
        TreeNode36.ImageIndex = 37
        TreeNode36.Name = ""
        TreeNode36.SelectedImageIndex = 37
        TreeNode36.Text = "Set Value"
        TreeNode37.ImageIndex = 38
        TreeNode37.Name = ""
        TreeNode37.SelectedImageIndex = 38
        TreeNode37.Text = "Delete Key"
        TreeNode38.ImageIndex = 39
        TreeNode38.Name = ""
        TreeNode38.SelectedImageIndex = 39
        TreeNode38.Text = "Create Key"
        TreeNode39.ImageIndex = 36
        TreeNode39.Name = ""
        TreeNode39.SelectedImageIndex = 36
        TreeNode39.Text = "Registry"
        Me.tvTaskTypes.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode5, TreeNode15, TreeNode24, TreeNode35, TreeNode39})
        Me.tvTaskTypes.SelectedImageIndex = 0
        Me.tvTaskTypes.Size = New System.Drawing.Size(344, 336)
        Me.tvTaskTypes.TabIndex = 0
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
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(293, 376)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "&Done"
        '
        'cmdSelect
        '
        Me.cmdSelect.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdSelect.Image = CType(resources.GetObject("cmdSelect.Image"), System.Drawing.Image)
        Me.cmdSelect.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSelect.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdSelect.Location = New System.Drawing.Point(208, 376)
        Me.cmdSelect.Name = "cmdSelect"
        Me.cmdSelect.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelect.TabIndex = 2
        Me.cmdSelect.Text = "&Select"
        '
        'frmTaskSelection
        '
        Me.AcceptButton = Me.cmdSelect
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(378, 408)
        Me.Controls.Add(Me.cmdSelect)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.ForeColor = System.Drawing.Color.Navy
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "frmTaskSelection"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Select Task"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
