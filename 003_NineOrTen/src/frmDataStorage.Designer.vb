Partial Class frmDataStorage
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
    Friend WithEvents optSQL As System.Windows.Forms.RadioButton
    Friend WithEvents optFlat As System.Windows.Forms.RadioButton
    Friend WithEvents cmdGo As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optFlat = New System.Windows.Forms.RadioButton
        Me.optSQL = New System.Windows.Forms.RadioButton
        Me.cmdGo = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.optFlat)
        Me.GroupBox1.Controls.Add(Me.optSQL)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(360, 128)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'optFlat
        '
        Me.optFlat.ForeColor = System.Drawing.Color.Navy
        Me.optFlat.Location = New System.Drawing.Point(8, 56)
        Me.optFlat.Name = "optFlat"
        Me.optFlat.Size = New System.Drawing.Size(312, 24)
        Me.optFlat.TabIndex = 1
        Me.optFlat.Text = "Do not store in local SQL Server Database"
        '
        'optSQL
        '
        Me.optSQL.Checked = True
        Me.optSQL.ForeColor = System.Drawing.Color.Navy
        Me.optSQL.Location = New System.Drawing.Point(8, 16)
        Me.optSQL.Name = "optSQL"
        Me.optSQL.Size = New System.Drawing.Size(320, 24)
        Me.optSQL.TabIndex = 0
        Me.optSQL.TabStop = True
        Me.optSQL.Text = "Store in Local SQL Server Database (Recommended)"
        '
        'cmdGo
        '
        Me.cmdGo.Location = New System.Drawing.Point(144, 144)
        Me.cmdGo.Name = "cmdGo"
        Me.cmdGo.TabIndex = 1
        Me.cmdGo.Text = "Continue"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(8, 80)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(344, 40)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "WARNING: The installer will attempt to create a database called BRILETEC in the local " & _
            "SQL Server. Any existing database called BRILETEC will be deleted. "
        '
        'frmDataStorage
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(378, 176)
        Me.ControlBox = False
        Me.Controls.Add(Me.cmdGo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmDataStorage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BRILETEC Data Storage"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
