Partial Class frmDynamicAdvanced
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDynamicAdvanced))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbTable = New System.Windows.Forms.ComboBox
        Me.cmbColumn = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbColumn1 = New System.Windows.Forms.ComboBox
        Me.cmbColumn2 = New System.Windows.Forms.ComboBox
        Me.lblTable1 = New System.Windows.Forms.Label
        Me.lblTable2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.grpSimple = New System.Windows.Forms.GroupBox
        Me.lsvWhere = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.cmdAddWhere = New System.Windows.Forms.Button
        Me.optAnd = New System.Windows.Forms.RadioButton
        Me.optOr = New System.Windows.Forms.RadioButton
        Me.cmbWhere = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbOperator = New System.Windows.Forms.ComboBox
        Me.cmbValue = New System.Windows.Forms.ComboBox
        Me.cmdRemoveWhere = New System.Windows.Forms.Button
        Me.cmbSelTable = New System.Windows.Forms.ComboBox
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdAdvanced = New System.Windows.Forms.Button
        Me.grpAdvanced = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtQuery = New System.Windows.Forms.TextBox
        Me.cmdParse = New System.Windows.Forms.Button
        Me.ep = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.grpSimple.SuspendLayout()
        Me.grpAdvanced.SuspendLayout()
        CType(Me.ep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbTable)
        Me.GroupBox1.Controls.Add(Me.cmbColumn)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmbColumn1)
        Me.GroupBox1.Controls.Add(Me.cmbColumn2)
        Me.GroupBox1.Controls.Add(Me.lblTable1)
        Me.GroupBox1.Controls.Add(Me.lblTable2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(448, 144)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'cmbTable
        '
        Me.cmbTable.ItemHeight = 13
        Me.cmbTable.Location = New System.Drawing.Point(8, 32)
        Me.cmbTable.Name = "cmbTable"
        Me.cmbTable.Size = New System.Drawing.Size(160, 21)
        Me.cmbTable.TabIndex = 1
        '
        'cmbColumn
        '
        Me.cmbColumn.ItemHeight = 13
        Me.cmbColumn.Location = New System.Drawing.Point(288, 32)
        Me.cmbColumn.Name = "cmbColumn"
        Me.cmbColumn.Size = New System.Drawing.Size(152, 21)
        Me.cmbColumn.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(328, 23)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Please select the table and column that holds the required value"
        '
        'Label2
        '
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(8, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(328, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Please specify how these tables link together"
        '
        'cmbColumn1
        '
        Me.cmbColumn1.ItemHeight = 13
        Me.cmbColumn1.Location = New System.Drawing.Point(8, 112)
        Me.cmbColumn1.Name = "cmbColumn1"
        Me.cmbColumn1.Size = New System.Drawing.Size(160, 21)
        Me.cmbColumn1.TabIndex = 1
        '
        'cmbColumn2
        '
        Me.cmbColumn2.ItemHeight = 13
        Me.cmbColumn2.Location = New System.Drawing.Point(288, 112)
        Me.cmbColumn2.Name = "cmbColumn2"
        Me.cmbColumn2.Size = New System.Drawing.Size(152, 21)
        Me.cmbColumn2.TabIndex = 1
        '
        'lblTable1
        '
        Me.lblTable1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTable1.Location = New System.Drawing.Point(8, 96)
        Me.lblTable1.Name = "lblTable1"
        Me.lblTable1.Size = New System.Drawing.Size(152, 16)
        Me.lblTable1.TabIndex = 0
        '
        'lblTable2
        '
        Me.lblTable2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblTable2.Location = New System.Drawing.Point(288, 96)
        Me.lblTable2.Name = "lblTable2"
        Me.lblTable2.Size = New System.Drawing.Size(120, 16)
        Me.lblTable2.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(216, 114)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "="
        '
        'grpSimple
        '
        Me.grpSimple.Controls.Add(Me.lsvWhere)
        Me.grpSimple.Controls.Add(Me.cmdAddWhere)
        Me.grpSimple.Controls.Add(Me.optAnd)
        Me.grpSimple.Controls.Add(Me.optOr)
        Me.grpSimple.Controls.Add(Me.cmbWhere)
        Me.grpSimple.Controls.Add(Me.Label6)
        Me.grpSimple.Controls.Add(Me.cmbOperator)
        Me.grpSimple.Controls.Add(Me.cmbValue)
        Me.grpSimple.Controls.Add(Me.cmdRemoveWhere)
        Me.grpSimple.Controls.Add(Me.cmbSelTable)
        Me.grpSimple.Location = New System.Drawing.Point(8, 160)
        Me.grpSimple.Name = "grpSimple"
        Me.grpSimple.Size = New System.Drawing.Size(448, 208)
        Me.grpSimple.TabIndex = 6
        Me.grpSimple.TabStop = False
        '
        'lsvWhere
        '
        Me.lsvWhere.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1})
        Me.lsvWhere.Location = New System.Drawing.Point(8, 112)
        Me.lsvWhere.Name = "lsvWhere"
        Me.lsvWhere.Size = New System.Drawing.Size(432, 88)
        Me.lsvWhere.TabIndex = 5
        Me.lsvWhere.UseCompatibleStateImageBehavior = False
        Me.lsvWhere.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Where"
        Me.ColumnHeader1.Width = 428
        '
        'cmdAddWhere
        '
        Me.cmdAddWhere.Image = CType(resources.GetObject("cmdAddWhere.Image"), System.Drawing.Image)
        Me.cmdAddWhere.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAddWhere.Location = New System.Drawing.Point(288, 80)
        Me.cmdAddWhere.Name = "cmdAddWhere"
        Me.cmdAddWhere.Size = New System.Drawing.Size(40, 24)
        Me.cmdAddWhere.TabIndex = 4
        Me.cmdAddWhere.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'optAnd
        '
        Me.optAnd.Checked = True
        Me.optAnd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optAnd.Location = New System.Drawing.Point(184, 80)
        Me.optAnd.Name = "optAnd"
        Me.optAnd.Size = New System.Drawing.Size(48, 24)
        Me.optAnd.TabIndex = 3
        Me.optAnd.TabStop = True
        Me.optAnd.Text = "And"
        '
        'optOr
        '
        Me.optOr.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optOr.Location = New System.Drawing.Point(232, 80)
        Me.optOr.Name = "optOr"
        Me.optOr.Size = New System.Drawing.Size(40, 24)
        Me.optOr.TabIndex = 2
        Me.optOr.Text = "Or"
        '
        'cmbWhere
        '
        Me.cmbWhere.ItemHeight = 13
        Me.cmbWhere.Location = New System.Drawing.Point(8, 56)
        Me.cmbWhere.Name = "cmbWhere"
        Me.cmbWhere.Size = New System.Drawing.Size(160, 21)
        Me.cmbWhere.TabIndex = 1
        '
        'Label6
        '
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(8, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(240, 16)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Only return records where (optional)"
        '
        'cmbOperator
        '
        Me.cmbOperator.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOperator.ItemHeight = 13
        Me.cmbOperator.Items.AddRange(New Object() {"<", "<=", "<>", "=", ">", ">=", "BEGINS WITH", "CONTAINS", "DOES NOT BEGIN WITH", "DOES NOT CONTAIN", "DOES NOT END WITH", "ENDS WITH", "IS EMPTY", "IS NOT EMPTY"})
        Me.cmbOperator.Location = New System.Drawing.Point(184, 56)
        Me.cmbOperator.Name = "cmbOperator"
        Me.cmbOperator.Size = New System.Drawing.Size(88, 21)
        Me.cmbOperator.Sorted = True
        Me.cmbOperator.TabIndex = 1
        '
        'cmbValue
        '
        Me.cmbValue.ItemHeight = 13
        Me.cmbValue.Location = New System.Drawing.Point(288, 56)
        Me.cmbValue.Name = "cmbValue"
        Me.cmbValue.Size = New System.Drawing.Size(152, 21)
        Me.cmbValue.TabIndex = 1
        '
        'cmdRemoveWhere
        '
        Me.cmdRemoveWhere.Image = CType(resources.GetObject("cmdRemoveWhere.Image"), System.Drawing.Image)
        Me.cmdRemoveWhere.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdRemoveWhere.Location = New System.Drawing.Point(128, 80)
        Me.cmdRemoveWhere.Name = "cmdRemoveWhere"
        Me.cmdRemoveWhere.Size = New System.Drawing.Size(40, 24)
        Me.cmdRemoveWhere.TabIndex = 4
        Me.cmdRemoveWhere.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmbSelTable
        '
        Me.cmbSelTable.ItemHeight = 13
        Me.cmbSelTable.Location = New System.Drawing.Point(8, 32)
        Me.cmbSelTable.Name = "cmbSelTable"
        Me.cmbSelTable.Size = New System.Drawing.Size(160, 21)
        Me.cmbSelTable.TabIndex = 1
        '
        'cmdOK
        '
        Me.cmdOK.Enabled = False
        Me.cmdOK.Image = CType(resources.GetObject("cmdOK.Image"), System.Drawing.Image)
        Me.cmdOK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdOK.Location = New System.Drawing.Point(464, 16)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(75, 23)
        Me.cmdOK.TabIndex = 22
        Me.cmdOK.Text = "&OK"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Image = CType(resources.GetObject("cmdCancel.Image"), System.Drawing.Image)
        Me.cmdCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdCancel.Location = New System.Drawing.Point(464, 48)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 23
        Me.cmdCancel.Text = "&Cancel"
        '
        'cmdAdvanced
        '
        Me.cmdAdvanced.Image = CType(resources.GetObject("cmdAdvanced.Image"), System.Drawing.Image)
        Me.cmdAdvanced.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAdvanced.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAdvanced.Location = New System.Drawing.Point(464, 80)
        Me.cmdAdvanced.Name = "cmdAdvanced"
        Me.cmdAdvanced.Size = New System.Drawing.Size(75, 23)
        Me.cmdAdvanced.TabIndex = 21
        Me.cmdAdvanced.Text = "&Advanced"
        Me.cmdAdvanced.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpAdvanced
        '
        Me.grpAdvanced.Controls.Add(Me.Label4)
        Me.grpAdvanced.Controls.Add(Me.txtQuery)
        Me.grpAdvanced.Location = New System.Drawing.Point(8, 160)
        Me.grpAdvanced.Name = "grpAdvanced"
        Me.grpAdvanced.Size = New System.Drawing.Size(448, 208)
        Me.grpAdvanced.TabIndex = 24
        Me.grpAdvanced.TabStop = False
        '
        'Label4
        '
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(8, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 16)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "SQL Query"
        '
        'txtQuery
        '
        Me.txtQuery.Location = New System.Drawing.Point(8, 32)
        Me.txtQuery.Multiline = True
        Me.txtQuery.Name = "txtQuery"
        Me.txtQuery.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtQuery.Size = New System.Drawing.Size(432, 168)
        Me.txtQuery.TabIndex = 0
        Me.txtQuery.Tag = "memo"
        '
        'cmdParse
        '
        Me.cmdParse.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdParse.Location = New System.Drawing.Point(381, 376)
        Me.cmdParse.Name = "cmdParse"
        Me.cmdParse.Size = New System.Drawing.Size(75, 23)
        Me.cmdParse.TabIndex = 25
        Me.cmdParse.Text = "Parse"
        '
        'ep
        '
        Me.ep.ContainerControl = Me
        Me.ep.Icon = CType(resources.GetObject("ep.Icon"), System.Drawing.Icon)
        '
        'frmDynamicAdvanced
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(546, 408)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpSimple)
        Me.Controls.Add(Me.grpAdvanced)
        Me.Controls.Add(Me.cmdParse)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdAdvanced)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmDynamicAdvanced"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Advanced Query"
        Me.GroupBox1.ResumeLayout(False)
        Me.grpSimple.ResumeLayout(False)
        Me.grpAdvanced.ResumeLayout(False)
        Me.grpAdvanced.PerformLayout()
        CType(Me.ep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbTable As System.Windows.Forms.ComboBox
    Friend WithEvents cmbColumn As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblTable1 As System.Windows.Forms.Label
    Friend WithEvents lblTable2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents grpSimple As System.Windows.Forms.GroupBox
    Friend WithEvents lsvWhere As System.Windows.Forms.ListView
    Friend WithEvents cmdAddWhere As System.Windows.Forms.Button
    Friend WithEvents optAnd As System.Windows.Forms.RadioButton
    Friend WithEvents optOr As System.Windows.Forms.RadioButton
    Friend WithEvents cmbWhere As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbOperator As System.Windows.Forms.ComboBox
    Friend WithEvents cmbValue As System.Windows.Forms.ComboBox
    Friend WithEvents cmdRemoveWhere As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdAdvanced As System.Windows.Forms.Button
    Friend WithEvents cmbColumn1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbColumn2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSelTable As System.Windows.Forms.ComboBox
    Friend WithEvents grpAdvanced As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtQuery As System.Windows.Forms.TextBox
    Friend WithEvents cmdParse As System.Windows.Forms.Button
    Friend WithEvents ep As System.Windows.Forms.ErrorProvider
#End Region

End Class
