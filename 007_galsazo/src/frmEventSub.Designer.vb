<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEventSub
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbParName As System.Windows.Forms.ComboBox
    Friend WithEvents cmbParValue As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdAddSchedule As System.Windows.Forms.Button
    Friend WithEvents lsvSubs As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdRemove As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEventSub))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lsvSubs = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.cmdAddSchedule = New System.Windows.Forms.Button
        Me.cmbParName = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbParValue = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lsvSubs)
        Me.GroupBox1.Controls.Add(Me.cmdAddSchedule)
        Me.GroupBox1.Controls.Add(Me.cmbParName)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmbParValue)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmdRemove)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(504, 328)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'lsvSubs
        '
        Me.lsvSubs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lsvSubs.FullRowSelect = True
        Me.lsvSubs.GridLines = True
        Me.lsvSubs.HideSelection = False
        Me.lsvSubs.Location = New System.Drawing.Point(8, 96)
        Me.lsvSubs.Name = "lsvSubs"
        Me.lsvSubs.Size = New System.Drawing.Size(488, 224)
        Me.lsvSubs.TabIndex = 7
        Me.lsvSubs.UseCompatibleStateImageBehavior = False
        Me.lsvSubs.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Parameter Name"
        Me.ColumnHeader1.Width = 242
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Substitution Value"
        Me.ColumnHeader2.Width = 238
        '
        'cmdAddSchedule
        '
        Me.cmdAddSchedule.Image = CType(resources.GetObject("cmdAddSchedule.Image"), System.Drawing.Image)
        Me.cmdAddSchedule.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAddSchedule.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAddSchedule.Location = New System.Drawing.Point(256, 64)
        Me.cmdAddSchedule.Name = "cmdAddSchedule"
        Me.cmdAddSchedule.Size = New System.Drawing.Size(72, 23)
        Me.cmdAddSchedule.TabIndex = 6
        Me.cmdAddSchedule.Text = "Add"
        Me.cmdAddSchedule.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbParName
        '
        Me.cmbParName.Location = New System.Drawing.Point(8, 32)
        Me.cmbParName.Name = "cmbParName"
        Me.cmbParName.Size = New System.Drawing.Size(240, 21)
        Me.cmbParName.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(232, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Please select the parameter from the list"
        '
        'cmbParValue
        '
        Me.cmbParValue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParValue.Items.AddRange(New Object() {"[Email Bcc]", "[Email Body]", "[Email Cc]", "[Email From]", "[Email Subject]", "[Email To]"})
        Me.cmbParValue.Location = New System.Drawing.Point(256, 32)
        Me.cmbParValue.Name = "cmbParValue"
        Me.cmbParValue.Size = New System.Drawing.Size(240, 21)
        Me.cmbParValue.Sorted = True
        Me.cmbParValue.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(256, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(232, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Substitution Value"
        '
        'cmdRemove
        '
        Me.cmdRemove.Image = CType(resources.GetObject("cmdRemove.Image"), System.Drawing.Image)
        Me.cmdRemove.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdRemove.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRemove.Location = New System.Drawing.Point(176, 64)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(72, 23)
        Me.cmdRemove.TabIndex = 6
        Me.cmdRemove.Text = "Remove"
        Me.cmdRemove.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdOK
        '
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(352, 344)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 4
        Me.cmdOK.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(437, 344)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 5
        Me.cmdCancel.Text = "&Cancel"
        '
        'frmEventSub
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(522, 376)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmEventSub"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Parameter Substitution"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
