<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucRegistryBrowser
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tvRegistry As System.Windows.Forms.TreeView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblPath As System.Windows.Forms.TextBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ucRegistryBrowser))
        Me.tvRegistry = New System.Windows.Forms.TreeView
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lblPath = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'tvRegistry
        '
        Me.tvRegistry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tvRegistry.ImageList = Me.ImageList1
        Me.tvRegistry.Indent = 19
        Me.tvRegistry.ItemHeight = 16
        Me.tvRegistry.Location = New System.Drawing.Point(8, 8)
        Me.tvRegistry.Name = "tvRegistry"
        Me.tvRegistry.Nodes.AddRange(New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("My Computer", 2, 2, New System.Windows.Forms.TreeNode() {New System.Windows.Forms.TreeNode("HKEY_LOCAL_MACHINE"), New System.Windows.Forms.TreeNode("HKEY_CURRENT_USER", 0, 0)})})
        Me.tvRegistry.Size = New System.Drawing.Size(384, 232)
        Me.tvRegistry.TabIndex = 0
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'lblPath
        '
        Me.lblPath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPath.Location = New System.Drawing.Point(8, 248)
        Me.lblPath.Name = "lblPath"
        Me.lblPath.ReadOnly = True
        Me.lblPath.Size = New System.Drawing.Size(384, 21)
        Me.lblPath.TabIndex = 4
        Me.lblPath.Text = ""
        '
        'ucRegistryBrowser
        '
        Me.Controls.Add(Me.lblPath)
        Me.Controls.Add(Me.tvRegistry)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ucRegistryBrowser"
        Me.Size = New System.Drawing.Size(400, 280)
        Me.ResumeLayout(False)

    End Sub

End Class
