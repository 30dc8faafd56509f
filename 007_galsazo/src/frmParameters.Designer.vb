Partial Class frmParameters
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents lsvParameters As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDB As System.Windows.Forms.Button
    Friend WithEvents chkNull As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmParameters))
        Me.lsvParameters = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.mnuInserter = New System.Windows.Forms.ContextMenu
        Me.mnuCut = New System.Windows.Forms.MenuItem
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.mnuPaste = New System.Windows.Forms.MenuItem
        Me.mnuDelete = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuSelectAll = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuDatabase = New System.Windows.Forms.MenuItem
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pnValues = New System.Windows.Forms.Panel
        Me.cmdRem = New System.Windows.Forms.Button
        Me.lsValues = New System.Windows.Forms.ListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkLBound = New System.Windows.Forms.CheckBox
        Me.txtValue = New System.Windows.Forms.ComboBox
        Me.cmdInsert = New System.Windows.Forms.Button
        Me.txtValue2 = New System.Windows.Forms.ComboBox
        Me.chkUBound = New System.Windows.Forms.CheckBox
        Me.chkUBoundInc = New System.Windows.Forms.CheckBox
        Me.cmdMulti = New System.Windows.Forms.Button
        Me.chkLBoundInc = New System.Windows.Forms.CheckBox
        Me.cmdDB = New System.Windows.Forms.Button
        Me.mnuSubInsert = New System.Windows.Forms.ContextMenu
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkNull = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.pnValues.SuspendLayout()
        Me.SuspendLayout()
        '
        'lsvParameters
        '
        Me.lsvParameters.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lsvParameters.FullRowSelect = True
        Me.lsvParameters.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lsvParameters.HideSelection = False
        Me.lsvParameters.Location = New System.Drawing.Point(8, 16)
        Me.lsvParameters.Name = "lsvParameters"
        Me.lsvParameters.Size = New System.Drawing.Size(408, 128)
        Me.lsvParameters.TabIndex = 0
        Me.lsvParameters.UseCompatibleStateImageBehavior = False
        Me.lsvParameters.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Parameter Values"
        Me.ColumnHeader1.Width = 402
        '
        'mnuInserter
        '
        Me.mnuInserter.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.mnuDelete, Me.MenuItem6, Me.mnuSelectAll, Me.MenuItem7, Me.MenuItem1})
        '
        'mnuCut
        '
        Me.mnuCut.Index = 0
        Me.mnuCut.Text = "Cut"
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 1
        Me.mnuCopy.Text = "Copy"
        '
        'mnuPaste
        '
        Me.mnuPaste.Index = 2
        Me.mnuPaste.Text = "Paste"
        '
        'mnuDelete
        '
        Me.mnuDelete.Index = 3
        Me.mnuDelete.Text = "Delete"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 4
        Me.MenuItem6.Text = "-"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Index = 5
        Me.mnuSelectAll.Text = "Select All"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 6
        Me.MenuItem7.Text = "-"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 7
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2, Me.MenuItem4, Me.mnuDatabase})
        Me.MenuItem1.Text = "Insert"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.Text = "Constants"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "-"
        '
        'mnuDatabase
        '
        Me.mnuDatabase.Index = 2
        Me.mnuDatabase.Text = "Database Field"
        '
        'cmdOK
        '
        Me.cmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(264, 480)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 19
        Me.cmdOK.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(352, 480)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 20
        Me.cmdCancel.Text = "&Cancel"
        '
        'Label1
        '
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(24, 176)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Discrete Value"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkNull)
        Me.GroupBox1.Controls.Add(Me.pnValues)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.chkLBound)
        Me.GroupBox1.Controls.Add(Me.txtValue)
        Me.GroupBox1.Controls.Add(Me.cmdInsert)
        Me.GroupBox1.Controls.Add(Me.lsvParameters)
        Me.GroupBox1.Controls.Add(Me.txtValue2)
        Me.GroupBox1.Controls.Add(Me.chkUBound)
        Me.GroupBox1.Controls.Add(Me.chkUBoundInc)
        Me.GroupBox1.Controls.Add(Me.cmdMulti)
        Me.GroupBox1.Controls.Add(Me.chkLBoundInc)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(424, 464)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        '
        'pnValues
        '
        Me.pnValues.Controls.Add(Me.cmdRem)
        Me.pnValues.Controls.Add(Me.lsValues)
        Me.pnValues.Controls.Add(Me.Label2)
        Me.pnValues.Location = New System.Drawing.Point(8, 304)
        Me.pnValues.Name = "pnValues"
        Me.pnValues.Size = New System.Drawing.Size(392, 128)
        Me.pnValues.TabIndex = 30
        Me.pnValues.Visible = False
        '
        'cmdRem
        '
        Me.cmdRem.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdRem.Image = CType(resources.GetObject("cmdRem.Image"), System.Drawing.Image)
        Me.cmdRem.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRem.Location = New System.Drawing.Point(352, 24)
        Me.cmdRem.Name = "cmdRem"
        Me.cmdRem.Size = New System.Drawing.Size(28, 23)
        Me.cmdRem.TabIndex = 30
        '
        'lsValues
        '
        Me.lsValues.Location = New System.Drawing.Point(8, 24)
        Me.lsValues.Name = "lsValues"
        Me.lsValues.Size = New System.Drawing.Size(336, 95)
        Me.lsValues.TabIndex = 29
        '
        'Label2
        '
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Values"
        '
        'GroupBox2
        '
        Me.GroupBox2.Location = New System.Drawing.Point(8, 288)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(408, 8)
        Me.GroupBox2.TabIndex = 28
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Tag = "3dline"
        '
        'chkLBound
        '
        Me.chkLBound.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkLBound.Location = New System.Drawing.Point(16, 240)
        Me.chkLBound.Name = "chkLBound"
        Me.chkLBound.Size = New System.Drawing.Size(112, 24)
        Me.chkLBound.TabIndex = 27
        Me.chkLBound.Text = "No Lower Bound"
        Me.chkLBound.Visible = False
        '
        'txtValue
        '
        Me.txtValue.ContextMenu = Me.mnuInserter
        Me.txtValue.ItemHeight = 13
        Me.txtValue.Location = New System.Drawing.Point(16, 184)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.Size = New System.Drawing.Size(256, 21)
        Me.txtValue.TabIndex = 26
        Me.txtValue.Tag = "memo"
        '
        'cmdInsert
        '
        Me.cmdInsert.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdInsert.Image = CType(resources.GetObject("cmdInsert.Image"), System.Drawing.Image)
        Me.cmdInsert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdInsert.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdInsert.Location = New System.Drawing.Point(384, 184)
        Me.cmdInsert.Name = "cmdInsert"
        Me.cmdInsert.Size = New System.Drawing.Size(28, 23)
        Me.cmdInsert.TabIndex = 25
        Me.cmdInsert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtValue2
        '
        Me.txtValue2.ContextMenu = Me.mnuInserter
        Me.txtValue2.ItemHeight = 13
        Me.txtValue2.Location = New System.Drawing.Point(16, 216)
        Me.txtValue2.Name = "txtValue2"
        Me.txtValue2.Size = New System.Drawing.Size(256, 21)
        Me.txtValue2.TabIndex = 26
        Me.txtValue2.Tag = "memo"
        Me.txtValue2.Visible = False
        '
        'chkUBound
        '
        Me.chkUBound.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkUBound.Location = New System.Drawing.Point(160, 240)
        Me.chkUBound.Name = "chkUBound"
        Me.chkUBound.Size = New System.Drawing.Size(112, 24)
        Me.chkUBound.TabIndex = 27
        Me.chkUBound.Text = "No Upper Bound"
        Me.chkUBound.Visible = False
        '
        'chkUBoundInc
        '
        Me.chkUBoundInc.Checked = True
        Me.chkUBoundInc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkUBoundInc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkUBoundInc.Location = New System.Drawing.Point(280, 216)
        Me.chkUBoundInc.Name = "chkUBoundInc"
        Me.chkUBoundInc.Size = New System.Drawing.Size(96, 24)
        Me.chkUBoundInc.TabIndex = 27
        Me.chkUBoundInc.Text = "Include Value"
        Me.chkUBoundInc.Visible = False
        '
        'cmdMulti
        '
        Me.cmdMulti.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdMulti.Image = CType(resources.GetObject("cmdMulti.Image"), System.Drawing.Image)
        Me.cmdMulti.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdMulti.Location = New System.Drawing.Point(352, 184)
        Me.cmdMulti.Name = "cmdMulti"
        Me.cmdMulti.Size = New System.Drawing.Size(28, 23)
        Me.cmdMulti.TabIndex = 30
        Me.cmdMulti.Visible = False
        '
        'chkLBoundInc
        '
        Me.chkLBoundInc.Checked = True
        Me.chkLBoundInc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLBoundInc.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkLBoundInc.Location = New System.Drawing.Point(280, 184)
        Me.chkLBoundInc.Name = "chkLBoundInc"
        Me.chkLBoundInc.Size = New System.Drawing.Size(96, 24)
        Me.chkLBoundInc.TabIndex = 27
        Me.chkLBoundInc.Text = "Include Value"
        Me.chkLBoundInc.Visible = False
        '
        'cmdDB
        '
        Me.cmdDB.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdDB.Image = CType(resources.GetObject("cmdDB.Image"), System.Drawing.Image)
        Me.cmdDB.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDB.Location = New System.Drawing.Point(16, 488)
        Me.cmdDB.Name = "cmdDB"
        Me.cmdDB.Size = New System.Drawing.Size(40, 21)
        Me.cmdDB.TabIndex = 1
        Me.cmdDB.Visible = False
        '
        'mnuSubInsert
        '
        Me.mnuSubInsert.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem15})
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 0
        Me.MenuItem15.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem16, Me.MenuItem17, Me.MenuItem18})
        Me.MenuItem15.Text = "Insert"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 0
        Me.MenuItem16.Text = "Constants"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 1
        Me.MenuItem17.Text = "-"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 2
        Me.MenuItem18.Text = "Database Field"
        '
        'chkNull
        '
        Me.chkNull.AutoSize = True
        Me.chkNull.Location = New System.Drawing.Point(280, 186)
        Me.chkNull.Name = "chkNull"
        Me.chkNull.Size = New System.Drawing.Size(76, 17)
        Me.chkNull.TabIndex = 31
        Me.chkNull.Text = "Set as Null"
        Me.chkNull.UseVisualStyleBackColor = True
        '
        'frmParameters
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(442, 512)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdDB)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "frmParameters"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parameters"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.pnValues.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents mnuInserter As System.Windows.Forms.ContextMenu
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
    Friend WithEvents cmdInsert As System.Windows.Forms.Button
    Friend WithEvents mnuSubInsert As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents txtValue As System.Windows.Forms.ComboBox
    Friend WithEvents chkLBound As System.Windows.Forms.CheckBox
    Friend WithEvents chkUBound As System.Windows.Forms.CheckBox
    Friend WithEvents chkLBoundInc As System.Windows.Forms.CheckBox
    Friend WithEvents chkUBoundInc As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lsValues As System.Windows.Forms.ListBox
    Friend WithEvents pnValues As System.Windows.Forms.Panel
    Friend WithEvents cmdRem As System.Windows.Forms.Button
    Friend WithEvents cmdMulti As System.Windows.Forms.Button
    Friend WithEvents txtValue2 As System.Windows.Forms.ComboBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
