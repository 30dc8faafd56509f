Partial Class ucScheduleSet
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkNoEnd = New System.Windows.Forms.CheckBox
        Me.pnlRepeat = New System.Windows.Forms.Panel
        Me.cmbRpt = New System.Windows.Forms.NumericUpDown
        Me.Label13 = New System.Windows.Forms.Label
        Me.RepeatUntil = New System.Windows.Forms.DateTimePicker
        Me.chkRepeat = New System.Windows.Forms.CheckBox
        Me.StartDate = New System.Windows.Forms.DateTimePicker
        Me.EndDate = New System.Windows.Forms.DateTimePicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.RunAt = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmdMonthly = New System.Windows.Forms.Button
        Me.cmbCustom = New System.Windows.Forms.ComboBox
        Me.optDaily = New System.Windows.Forms.RadioButton
        Me.optWeekDaily = New System.Windows.Forms.RadioButton
        Me.optWeekly = New System.Windows.Forms.RadioButton
        Me.optMonthly = New System.Windows.Forms.RadioButton
        Me.optYearly = New System.Windows.Forms.RadioButton
        Me.optNone = New System.Windows.Forms.RadioButton
        Me.optCustom = New System.Windows.Forms.RadioButton
        Me.cmdDaily = New System.Windows.Forms.Button
        Me.cmdWeekly = New System.Windows.Forms.Button
        Me.chkStatus = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbException = New System.Windows.Forms.ComboBox
        Me.chkException = New System.Windows.Forms.CheckBox
        Me.GroupBox3.SuspendLayout()
        Me.pnlRepeat.SuspendLayout()
        CType(Me.cmbRpt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkNoEnd)
        Me.GroupBox3.Controls.Add(Me.pnlRepeat)
        Me.GroupBox3.Controls.Add(Me.chkRepeat)
        Me.GroupBox3.Controls.Add(Me.StartDate)
        Me.GroupBox3.Controls.Add(Me.EndDate)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.RunAt)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Location = New System.Drawing.Point(0, 185)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(416, 120)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        '
        'chkNoEnd
        '
        Me.chkNoEnd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkNoEnd.Location = New System.Drawing.Point(216, 32)
        Me.chkNoEnd.Name = "chkNoEnd"
        Me.chkNoEnd.Size = New System.Drawing.Size(104, 24)
        Me.chkNoEnd.TabIndex = 9
        Me.chkNoEnd.Text = "No End Date"
        '
        'pnlRepeat
        '
        Me.pnlRepeat.Controls.Add(Me.cmbRpt)
        Me.pnlRepeat.Controls.Add(Me.Label13)
        Me.pnlRepeat.Controls.Add(Me.RepeatUntil)
        Me.pnlRepeat.Enabled = False
        Me.pnlRepeat.Location = New System.Drawing.Point(208, 64)
        Me.pnlRepeat.Name = "pnlRepeat"
        Me.pnlRepeat.Size = New System.Drawing.Size(200, 48)
        Me.pnlRepeat.TabIndex = 8
        '
        'cmbRpt
        '
        Me.cmbRpt.DecimalPlaces = 2
        Me.cmbRpt.ForeColor = System.Drawing.Color.Navy
        Me.cmbRpt.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.cmbRpt.Location = New System.Drawing.Point(8, 16)
        Me.cmbRpt.Maximum = New Decimal(New Integer() {24, 0, 0, 0})
        Me.cmbRpt.Minimum = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.cmbRpt.Name = "cmbRpt"
        Me.cmbRpt.Size = New System.Drawing.Size(48, 21)
        Me.cmbRpt.TabIndex = 7
        Me.cmbRpt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cmbRpt.Value = New Decimal(New Integer() {25, 0, 0, 131072})
        '
        'Label13
        '
        Me.Label13.Enabled = False
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(56, 18)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(64, 16)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "hours until"
        '
        'RepeatUntil
        '
        Me.RepeatUntil.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.RepeatUntil.Location = New System.Drawing.Point(120, 16)
        Me.RepeatUntil.Name = "RepeatUntil"
        Me.RepeatUntil.ShowUpDown = True
        Me.RepeatUntil.Size = New System.Drawing.Size(72, 21)
        Me.RepeatUntil.TabIndex = 0
        '
        'chkRepeat
        '
        Me.chkRepeat.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkRepeat.Location = New System.Drawing.Point(112, 78)
        Me.chkRepeat.Name = "chkRepeat"
        Me.chkRepeat.Size = New System.Drawing.Size(96, 24)
        Me.chkRepeat.TabIndex = 7
        Me.chkRepeat.Text = "Repeat every"
        '
        'StartDate
        '
        Me.StartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDate.Location = New System.Drawing.Point(8, 32)
        Me.StartDate.Name = "StartDate"
        Me.StartDate.Size = New System.Drawing.Size(88, 21)
        Me.StartDate.TabIndex = 0
        '
        'EndDate
        '
        Me.EndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDate.Location = New System.Drawing.Point(112, 32)
        Me.EndDate.Name = "EndDate"
        Me.EndDate.Size = New System.Drawing.Size(88, 21)
        Me.EndDate.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.Enabled = False
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(8, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Start Date"
        '
        'Label11
        '
        Me.Label11.Enabled = False
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(112, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(112, 16)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "End Date"
        '
        'RunAt
        '
        Me.RunAt.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.RunAt.Location = New System.Drawing.Point(8, 80)
        Me.RunAt.Name = "RunAt"
        Me.RunAt.ShowUpDown = True
        Me.RunAt.Size = New System.Drawing.Size(88, 21)
        Me.RunAt.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.Enabled = False
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(8, 64)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(112, 16)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Run At"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdMonthly)
        Me.GroupBox2.Controls.Add(Me.cmbCustom)
        Me.GroupBox2.Controls.Add(Me.optDaily)
        Me.GroupBox2.Controls.Add(Me.optWeekDaily)
        Me.GroupBox2.Controls.Add(Me.optWeekly)
        Me.GroupBox2.Controls.Add(Me.optMonthly)
        Me.GroupBox2.Controls.Add(Me.optYearly)
        Me.GroupBox2.Controls.Add(Me.optNone)
        Me.GroupBox2.Controls.Add(Me.optCustom)
        Me.GroupBox2.Controls.Add(Me.cmdDaily)
        Me.GroupBox2.Controls.Add(Me.cmdWeekly)
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(416, 134)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        '
        'cmdMonthly
        '
        Me.cmdMonthly.Enabled = False
        Me.cmdMonthly.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdMonthly.Location = New System.Drawing.Point(328, 20)
        Me.cmdMonthly.Name = "cmdMonthly"
        Me.cmdMonthly.Size = New System.Drawing.Size(40, 16)
        Me.cmdMonthly.TabIndex = 2
        Me.cmdMonthly.Text = "..."
        '
        'cmbCustom
        '
        Me.cmbCustom.Enabled = False
        Me.cmbCustom.ItemHeight = 13
        Me.cmbCustom.Location = New System.Drawing.Point(142, 102)
        Me.cmbCustom.Name = "cmbCustom"
        Me.cmbCustom.Size = New System.Drawing.Size(148, 21)
        Me.cmbCustom.TabIndex = 1
        '
        'optDaily
        '
        Me.optDaily.Checked = True
        Me.optDaily.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optDaily.Location = New System.Drawing.Point(8, 16)
        Me.optDaily.Name = "optDaily"
        Me.optDaily.Size = New System.Drawing.Size(104, 24)
        Me.optDaily.TabIndex = 0
        Me.optDaily.TabStop = True
        Me.optDaily.Text = "Every Day"
        '
        'optWeekDaily
        '
        Me.optWeekDaily.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optWeekDaily.Location = New System.Drawing.Point(8, 42)
        Me.optWeekDaily.Name = "optWeekDaily"
        Me.optWeekDaily.Size = New System.Drawing.Size(112, 24)
        Me.optWeekDaily.TabIndex = 0
        Me.optWeekDaily.Text = "Every Week Day"
        '
        'optWeekly
        '
        Me.optWeekly.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optWeekly.Location = New System.Drawing.Point(8, 72)
        Me.optWeekly.Name = "optWeekly"
        Me.optWeekly.Size = New System.Drawing.Size(104, 24)
        Me.optWeekly.TabIndex = 0
        Me.optWeekly.Text = "Every Week"
        '
        'optMonthly
        '
        Me.optMonthly.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optMonthly.Location = New System.Drawing.Point(208, 16)
        Me.optMonthly.Name = "optMonthly"
        Me.optMonthly.Size = New System.Drawing.Size(104, 24)
        Me.optMonthly.TabIndex = 0
        Me.optMonthly.Text = "Every Month"
        '
        'optYearly
        '
        Me.optYearly.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optYearly.Location = New System.Drawing.Point(208, 42)
        Me.optYearly.Name = "optYearly"
        Me.optYearly.Size = New System.Drawing.Size(104, 24)
        Me.optYearly.TabIndex = 0
        Me.optYearly.Text = "Every Year"
        '
        'optNone
        '
        Me.optNone.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optNone.Location = New System.Drawing.Point(208, 68)
        Me.optNone.Name = "optNone"
        Me.optNone.Size = New System.Drawing.Size(104, 24)
        Me.optNone.TabIndex = 0
        Me.optNone.Text = "None"
        '
        'optCustom
        '
        Me.optCustom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optCustom.Location = New System.Drawing.Point(6, 102)
        Me.optCustom.Name = "optCustom"
        Me.optCustom.Size = New System.Drawing.Size(112, 24)
        Me.optCustom.TabIndex = 0
        Me.optCustom.Text = "Custom Calendar"
        '
        'cmdDaily
        '
        Me.cmdDaily.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDaily.Location = New System.Drawing.Point(142, 20)
        Me.cmdDaily.Name = "cmdDaily"
        Me.cmdDaily.Size = New System.Drawing.Size(40, 16)
        Me.cmdDaily.TabIndex = 2
        Me.cmdDaily.Text = "..."
        '
        'cmdWeekly
        '
        Me.cmdWeekly.Enabled = False
        Me.cmdWeekly.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdWeekly.Location = New System.Drawing.Point(142, 76)
        Me.cmdWeekly.Name = "cmdWeekly"
        Me.cmdWeekly.Size = New System.Drawing.Size(40, 16)
        Me.cmdWeekly.TabIndex = 2
        Me.cmdWeekly.Text = "..."
        '
        'chkStatus
        '
        Me.chkStatus.Checked = True
        Me.chkStatus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkStatus.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkStatus.Location = New System.Drawing.Point(8, 311)
        Me.chkStatus.Name = "chkStatus"
        Me.chkStatus.Size = New System.Drawing.Size(104, 24)
        Me.chkStatus.TabIndex = 12
        Me.chkStatus.Text = "Enabled"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbException)
        Me.GroupBox1.Controls.Add(Me.chkException)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 135)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(416, 52)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = False
        '
        'cmbException
        '
        Me.cmbException.Enabled = False
        Me.cmbException.FormattingEnabled = True
        Me.cmbException.Location = New System.Drawing.Point(142, 18)
        Me.cmbException.Name = "cmbException"
        Me.cmbException.Size = New System.Drawing.Size(148, 21)
        Me.cmbException.TabIndex = 1
        '
        'chkException
        '
        Me.chkException.AutoSize = True
        Me.chkException.Location = New System.Drawing.Point(6, 20)
        Me.chkException.Name = "chkException"
        Me.chkException.Size = New System.Drawing.Size(138, 17)
        Me.chkException.TabIndex = 0
        Me.chkException.Text = "Use exception calendar"
        Me.chkException.UseVisualStyleBackColor = True
        '
        'ucScheduleSet
        '
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkStatus)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ucScheduleSet"
        Me.Size = New System.Drawing.Size(421, 334)
        Me.GroupBox3.ResumeLayout(False)
        Me.pnlRepeat.ResumeLayout(False)
        CType(Me.cmbRpt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents chkNoEnd As System.Windows.Forms.CheckBox
    Friend WithEvents pnlRepeat As System.Windows.Forms.Panel
    Friend WithEvents cmbRpt As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents RepeatUntil As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkRepeat As System.Windows.Forms.CheckBox
    Friend WithEvents StartDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents RunAt As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optDaily As System.Windows.Forms.RadioButton
    Friend WithEvents optWeekDaily As System.Windows.Forms.RadioButton
    Friend WithEvents optWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents optMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents optYearly As System.Windows.Forms.RadioButton
    Friend WithEvents optNone As System.Windows.Forms.RadioButton
    Friend WithEvents optCustom As System.Windows.Forms.RadioButton
    Friend WithEvents cmbCustom As System.Windows.Forms.ComboBox
    Friend WithEvents cmdMonthly As System.Windows.Forms.Button
    Friend WithEvents cmdDaily As System.Windows.Forms.Button
    Friend WithEvents cmdWeekly As System.Windows.Forms.Button
    Friend WithEvents chkStatus As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbException As System.Windows.Forms.ComboBox
    Friend WithEvents chkException As System.Windows.Forms.CheckBox
End Class
