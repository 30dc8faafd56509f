<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddressBook
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents tbNav As DevComponents.DotNetBar.TabControl
    Friend WithEvents TabControlPanel2 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbGroups As DevComponents.DotNetBar.TabItem
    Friend WithEvents TabControlPanel1 As DevComponents.DotNetBar.TabControlPanel
    Friend WithEvents tbContacts As DevComponents.DotNetBar.TabItem
    Friend WithEvents ExpandableSplitter1 As DevComponents.DotNetBar.ExpandableSplitter
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddressBook))
        Me.TabItem1 = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.lsvContacts = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lsvGroups = New System.Windows.Forms.ListView
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.lsvDetails = New System.Windows.Forms.ListView
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.sfg = New System.Windows.Forms.SaveFileDialog
        Me.ofg = New System.Windows.Forms.OpenFileDialog
        Me.dtMan = New DevComponents.DotNetBar.DotNetBarManager(Me.components)
        Me.barBottomDockSite = New DevComponents.DotNetBar.DockSite
        Me.barLeftDockSite = New DevComponents.DotNetBar.DockSite
        Me.barRightDockSite = New DevComponents.DotNetBar.DockSite
        Me.barTopDockSite = New DevComponents.DotNetBar.DockSite
        Me.tbNav = New DevComponents.DotNetBar.TabControl
        Me.TabControlPanel1 = New DevComponents.DotNetBar.TabControlPanel
        Me.tbContacts = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.TabControlPanel2 = New DevComponents.DotNetBar.TabControlPanel
        Me.tbGroups = New DevComponents.DotNetBar.TabItem(Me.components)
        Me.ExpandableSplitter1 = New DevComponents.DotNetBar.ExpandableSplitter
        CType(Me.tbNav, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbNav.SuspendLayout()
        Me.TabControlPanel1.SuspendLayout()
        Me.TabControlPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabItem1
        '
        Me.TabItem1.CloseButtonBounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.TabItem1.Name = "TabItem1"
        Me.TabItem1.Text = "TabItem1"
        '
        'lsvContacts
        '
        Me.lsvContacts.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lsvContacts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lsvContacts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvContacts.FullRowSelect = True
        Me.lsvContacts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lsvContacts.HideSelection = False
        Me.lsvContacts.LargeImageList = Me.ImageList1
        Me.lsvContacts.Location = New System.Drawing.Point(1, 1)
        Me.lsvContacts.Name = "lsvContacts"
        Me.lsvContacts.Size = New System.Drawing.Size(185, 492)
        Me.lsvContacts.SmallImageList = Me.ImageList1
        Me.lsvContacts.TabIndex = 1
        Me.lsvContacts.UseCompatibleStateImageBehavior = False
        Me.lsvContacts.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Contact"
        Me.ColumnHeader1.Width = 154
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "id_card2.png")
        Me.ImageList1.Images.SetKeyName(1, "businessman2.png")
        Me.ImageList1.Images.SetKeyName(2, "users_family.png")
        Me.ImageList1.Images.SetKeyName(3, "address_book3.png")
        '
        'lsvGroups
        '
        Me.lsvGroups.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lsvGroups.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5})
        Me.lsvGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvGroups.FullRowSelect = True
        Me.lsvGroups.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lsvGroups.HideSelection = False
        Me.lsvGroups.LargeImageList = Me.ImageList1
        Me.lsvGroups.Location = New System.Drawing.Point(1, 1)
        Me.lsvGroups.Name = "lsvGroups"
        Me.lsvGroups.Size = New System.Drawing.Size(185, 492)
        Me.lsvGroups.SmallImageList = Me.ImageList1
        Me.lsvGroups.TabIndex = 0
        Me.lsvGroups.UseCompatibleStateImageBehavior = False
        Me.lsvGroups.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "ColumnHeader"
        Me.ColumnHeader5.Width = 153
        '
        'lsvDetails
        '
        Me.lsvDetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lsvDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvDetails.Location = New System.Drawing.Point(221, 25)
        Me.lsvDetails.Name = "lsvDetails"
        Me.lsvDetails.Size = New System.Drawing.Size(653, 494)
        Me.lsvDetails.SmallImageList = Me.ImageList1
        Me.lsvDetails.TabIndex = 6
        Me.lsvDetails.UseCompatibleStateImageBehavior = False
        Me.lsvDetails.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Contact Name"
        Me.ColumnHeader6.Width = 156
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Email Address"
        Me.ColumnHeader2.Width = 236
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Phone Number"
        Me.ColumnHeader3.Width = 114
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Fax Number"
        Me.ColumnHeader4.Width = 121
        '
        'sfg
        '
        Me.sfg.Filter = "Text File|*.txt|XML File|*.xml"
        '
        'dtMan
        '
        Me.dtMan.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.F1)
        Me.dtMan.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlC)
        Me.dtMan.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlA)
        Me.dtMan.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlV)
        Me.dtMan.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlX)
        Me.dtMan.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.CtrlZ)
        Me.dtMan.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Del)
        Me.dtMan.AutoDispatchShortcuts.Add(DevComponents.DotNetBar.eShortcut.Ins)
        Me.dtMan.BottomDockSite = Me.barBottomDockSite
        Me.dtMan.DefinitionName = "frmAddressBook.dtMan.xml"
        Me.dtMan.LeftDockSite = Me.barLeftDockSite
        Me.dtMan.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.dtMan.ParentForm = Me
        Me.dtMan.RightDockSite = Me.barRightDockSite
        Me.dtMan.Style = CType(0, DevComponents.DotNetBar.eDotNetBarStyle)
        Me.dtMan.ThemeAware = False
        Me.dtMan.TopDockSite = Me.barTopDockSite
        '
        'barBottomDockSite
        '
        Me.barBottomDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barBottomDockSite.BackgroundImageAlpha = CType(255, Byte)
        Me.barBottomDockSite.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.barBottomDockSite.DocumentDockContainer = Nothing
        Me.barBottomDockSite.Location = New System.Drawing.Point(0, 519)
        Me.barBottomDockSite.Name = "barBottomDockSite"
        Me.barBottomDockSite.NeedsLayout = False
        Me.barBottomDockSite.Size = New System.Drawing.Size(874, 18)
        Me.barBottomDockSite.TabIndex = 10
        Me.barBottomDockSite.TabStop = False
        '
        'barLeftDockSite
        '
        Me.barLeftDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barLeftDockSite.BackgroundImageAlpha = CType(255, Byte)
        Me.barLeftDockSite.Dock = System.Windows.Forms.DockStyle.Left
        Me.barLeftDockSite.DocumentDockContainer = Nothing
        Me.barLeftDockSite.Location = New System.Drawing.Point(0, 25)
        Me.barLeftDockSite.Name = "barLeftDockSite"
        Me.barLeftDockSite.NeedsLayout = False
        Me.barLeftDockSite.Size = New System.Drawing.Size(0, 494)
        Me.barLeftDockSite.TabIndex = 7
        Me.barLeftDockSite.TabStop = False
        '
        'barRightDockSite
        '
        Me.barRightDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barRightDockSite.BackgroundImageAlpha = CType(255, Byte)
        Me.barRightDockSite.Dock = System.Windows.Forms.DockStyle.Right
        Me.barRightDockSite.DocumentDockContainer = Nothing
        Me.barRightDockSite.Location = New System.Drawing.Point(874, 25)
        Me.barRightDockSite.Name = "barRightDockSite"
        Me.barRightDockSite.NeedsLayout = False
        Me.barRightDockSite.Size = New System.Drawing.Size(0, 494)
        Me.barRightDockSite.TabIndex = 8
        Me.barRightDockSite.TabStop = False
        '
        'barTopDockSite
        '
        Me.barTopDockSite.AccessibleRole = System.Windows.Forms.AccessibleRole.Window
        Me.barTopDockSite.BackgroundImageAlpha = CType(255, Byte)
        Me.barTopDockSite.Dock = System.Windows.Forms.DockStyle.Top
        Me.barTopDockSite.DocumentDockContainer = Nothing
        Me.barTopDockSite.Location = New System.Drawing.Point(0, 0)
        Me.barTopDockSite.Name = "barTopDockSite"
        Me.barTopDockSite.NeedsLayout = False
        Me.barTopDockSite.Size = New System.Drawing.Size(874, 25)
        Me.barTopDockSite.TabIndex = 9
        Me.barTopDockSite.TabStop = False
        '
        'tbNav
        '
        Me.tbNav.CanReorderTabs = True
        Me.tbNav.Controls.Add(Me.TabControlPanel2)
        Me.tbNav.Controls.Add(Me.TabControlPanel1)
        Me.tbNav.Dock = System.Windows.Forms.DockStyle.Left
        Me.tbNav.Location = New System.Drawing.Point(0, 25)
        Me.tbNav.Name = "tbNav"
        Me.tbNav.SelectedTabFont = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.tbNav.SelectedTabIndex = 0
        Me.tbNav.Size = New System.Drawing.Size(216, 494)
        Me.tbNav.Style = CType(6, DevComponents.DotNetBar.eTabStripStyle)
        Me.tbNav.TabAlignment = DevComponents.DotNetBar.eTabStripAlignment.Left
        Me.tbNav.TabIndex = 12
        Me.tbNav.TabLayoutType = CType(1, DevComponents.DotNetBar.eTabLayoutType)
        Me.tbNav.Tabs.Add(Me.tbContacts)
        Me.tbNav.Tabs.Add(Me.tbGroups)
        '
        'TabControlPanel1
        '
        Me.TabControlPanel1.Controls.Add(Me.lsvContacts)
        Me.TabControlPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel1.Location = New System.Drawing.Point(29, 0)
        Me.TabControlPanel1.Name = "TabControlPanel1"
        Me.TabControlPanel1.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel1.Size = New System.Drawing.Size(187, 494)
        Me.TabControlPanel1.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.TabControlPanel1.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel1.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel1.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel1.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Right Or DevComponents.DotNetBar.eBorderSide.Top) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel1.TabIndex = 1
        Me.TabControlPanel1.TabItem = Me.tbContacts
        '
        'tbContacts
        '
        Me.tbContacts.AttachedControl = Me.TabControlPanel1
        Me.tbContacts.CloseButtonBounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.tbContacts.Image = CType(resources.GetObject("tbContacts.Image"), System.Drawing.Image)
        Me.tbContacts.Name = "tbContacts"
        Me.tbContacts.Text = "Contacts"
        '
        'TabControlPanel2
        '
        Me.TabControlPanel2.Controls.Add(Me.lsvGroups)
        Me.TabControlPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControlPanel2.Location = New System.Drawing.Point(29, 0)
        Me.TabControlPanel2.Name = "TabControlPanel2"
        Me.TabControlPanel2.Padding = New System.Windows.Forms.Padding(1)
        Me.TabControlPanel2.Size = New System.Drawing.Size(187, 494)
        Me.TabControlPanel2.Style.BackColor1.Color = System.Drawing.Color.FromArgb(CType(CType(236, Byte), Integer), CType(CType(233, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.TabControlPanel2.Style.BackColor2.Color = System.Drawing.Color.White
        Me.TabControlPanel2.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.TabControlPanel2.Style.BorderColor.Color = System.Drawing.Color.FromArgb(CType(CType(172, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.TabControlPanel2.Style.BorderSide = CType(((DevComponents.DotNetBar.eBorderSide.Right Or DevComponents.DotNetBar.eBorderSide.Top) _
                    Or DevComponents.DotNetBar.eBorderSide.Bottom), DevComponents.DotNetBar.eBorderSide)
        Me.TabControlPanel2.TabIndex = 2
        Me.TabControlPanel2.TabItem = Me.tbGroups
        '
        'tbGroups
        '
        Me.tbGroups.AttachedControl = Me.TabControlPanel2
        Me.tbGroups.CloseButtonBounds = New System.Drawing.Rectangle(0, 0, 0, 0)
        Me.tbGroups.Image = CType(resources.GetObject("tbGroups.Image"), System.Drawing.Image)
        Me.tbGroups.Name = "tbGroups"
        Me.tbGroups.Text = "Groups"
        '
        'ExpandableSplitter1
        '
        Me.ExpandableSplitter1.BackColor = System.Drawing.Color.FromArgb(CType(CType(210, Byte), Integer), CType(CType(216, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ExpandableSplitter1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(184, Byte), Integer), CType(CType(193, Byte), Integer), CType(CType(213, Byte), Integer))
        Me.ExpandableSplitter1.BackColor2SchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.BackColorSchemePart = CType(54, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.ExpandableControl = Me.tbNav
        Me.ExpandableSplitter1.ExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.ExpandableSplitter1.ExpandFillColorSchemePart = CType(49, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.ExpandLineColor = System.Drawing.SystemColors.ControlText
        Me.ExpandableSplitter1.ExpandLineColorSchemePart = CType(36, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.GripDarkColor = System.Drawing.SystemColors.ControlText
        Me.ExpandableSplitter1.GripDarkColorSchemePart = CType(36, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.GripLightColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ExpandableSplitter1.GripLightColorSchemePart = CType(0, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.HotBackColor = System.Drawing.Color.FromArgb(CType(CType(254, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2 = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.ExpandableSplitter1.HotBackColor2SchemePart = CType(31, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.HotBackColorSchemePart = CType(30, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.HotExpandFillColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.ExpandableSplitter1.HotExpandFillColorSchemePart = CType(49, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.HotExpandLineColor = System.Drawing.SystemColors.ControlText
        Me.ExpandableSplitter1.HotExpandLineColorSchemePart = CType(36, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.HotGripDarkColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(45, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.ExpandableSplitter1.HotGripDarkColorSchemePart = CType(49, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.HotGripLightColor = System.Drawing.Color.FromArgb(CType(CType(223, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.ExpandableSplitter1.HotGripLightColorSchemePart = CType(0, DevComponents.DotNetBar.eColorSchemePart)
        Me.ExpandableSplitter1.Location = New System.Drawing.Point(216, 25)
        Me.ExpandableSplitter1.Name = "ExpandableSplitter1"
        Me.ExpandableSplitter1.Size = New System.Drawing.Size(5, 494)
        Me.ExpandableSplitter1.TabIndex = 13
        Me.ExpandableSplitter1.TabStop = False
        '
        'frmAddressBook
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(874, 537)
        Me.Controls.Add(Me.lsvDetails)
        Me.Controls.Add(Me.ExpandableSplitter1)
        Me.Controls.Add(Me.tbNav)
        Me.Controls.Add(Me.barLeftDockSite)
        Me.Controls.Add(Me.barRightDockSite)
        Me.Controls.Add(Me.barTopDockSite)
        Me.Controls.Add(Me.barBottomDockSite)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmAddressBook"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Address Book"
        CType(Me.tbNav, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbNav.ResumeLayout(False)
        Me.TabControlPanel1.ResumeLayout(False)
        Me.TabControlPanel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabItem1 As DevComponents.DotNetBar.TabItem
    Friend WithEvents lsvContacts As System.Windows.Forms.ListView
    Friend WithEvents lsvDetails As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents sfg As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ofg As System.Windows.Forms.OpenFileDialog
    Friend WithEvents lsvGroups As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents dtMan As DevComponents.DotNetBar.DotNetBarManager
    Friend WithEvents barLeftDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents barRightDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents barTopDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents barBottomDockSite As DevComponents.DotNetBar.DockSite
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader

End Class
