<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucScheduleUpdate
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbException As System.Windows.Forms.ComboBox
    Friend WithEvents chkException As System.Windows.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkRepeat = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.NextRunTime = New System.Windows.Forms.DateTimePicker
        Me.chkNoEnd = New System.Windows.Forms.CheckBox
        Me.NextRun = New System.Windows.Forms.DateTimePicker
        Me.EndDate = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.RunAt = New System.Windows.Forms.DateTimePicker
        Me.Label12 = New System.Windows.Forms.Label
        Me.StartDate = New System.Windows.Forms.DateTimePicker
        Me.Label10 = New System.Windows.Forms.Label
        Me.pnlRepeat = New System.Windows.Forms.Panel
        Me.RepeatUntil = New System.Windows.Forms.DateTimePicker
        Me.cmbRpt = New System.Windows.Forms.NumericUpDown
        Me.Label13 = New System.Windows.Forms.Label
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
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cmbException = New System.Windows.Forms.ComboBox
        Me.chkException = New System.Windows.Forms.CheckBox
        Me.GroupBox3.SuspendLayout()
        Me.pnlRepeat.SuspendLayout()
        CType(Me.cmbRpt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkRepeat)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.NextRunTime)
        Me.GroupBox3.Controls.Add(Me.chkNoEnd)
        Me.GroupBox3.Controls.Add(Me.NextRun)
        Me.GroupBox3.Controls.Add(Me.EndDate)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.RunAt)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.StartDate)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.pnlRepeat)
        Me.GroupBox3.Location = New System.Drawing.Point(0, 198)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(486, 101)
        Me.GroupBox3.TabIndex = 13
        Me.GroupBox3.TabStop = False
        '
        'chkRepeat
        '
        Me.chkRepeat.BackColor = System.Drawing.SystemColors.Control
        Me.chkRepeat.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkRepeat.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkRepeat.Location = New System.Drawing.Point(11, 78)
        Me.chkRepeat.Name = "chkRepeat"
        Me.chkRepeat.Size = New System.Drawing.Size(96, 17)
        Me.chkRepeat.TabIndex = 7
        Me.chkRepeat.Text = "Repeat every"
        Me.chkRepeat.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(205, 47)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 13)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "Next To Run @"
        '
        'NextRunTime
        '
        Me.NextRunTime.Enabled = False
        Me.NextRunTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.NextRunTime.Location = New System.Drawing.Point(382, 42)
        Me.NextRunTime.Name = "NextRunTime"
        Me.NextRunTime.ShowUpDown = True
        Me.NextRunTime.Size = New System.Drawing.Size(88, 21)
        Me.NextRunTime.TabIndex = 10
        '
        'chkNoEnd
        '
        Me.chkNoEnd.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkNoEnd.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkNoEnd.Location = New System.Drawing.Point(382, 12)
        Me.chkNoEnd.Name = "chkNoEnd"
        Me.chkNoEnd.Size = New System.Drawing.Size(98, 24)
        Me.chkNoEnd.TabIndex = 9
        Me.chkNoEnd.Text = "No End Date"
        '
        'NextRun
        '
        Me.NextRun.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.NextRun.Location = New System.Drawing.Point(288, 42)
        Me.NextRun.Name = "NextRun"
        Me.NextRun.Size = New System.Drawing.Size(88, 21)
        Me.NextRun.TabIndex = 0
        '
        'EndDate
        '
        Me.EndDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDate.Location = New System.Drawing.Point(288, 13)
        Me.EndDate.Name = "EndDate"
        Me.EndDate.Size = New System.Drawing.Size(88, 21)
        Me.EndDate.TabIndex = 0
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label11.Location = New System.Drawing.Point(205, 16)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(51, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "End Date"
        '
        'RunAt
        '
        Me.RunAt.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.RunAt.Location = New System.Drawing.Point(89, 42)
        Me.RunAt.Name = "RunAt"
        Me.RunAt.ShowUpDown = True
        Me.RunAt.Size = New System.Drawing.Size(88, 21)
        Me.RunAt.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label12.Location = New System.Drawing.Point(8, 46)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(75, 13)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Schedule Time"
        '
        'StartDate
        '
        Me.StartDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDate.Location = New System.Drawing.Point(89, 12)
        Me.StartDate.Name = "StartDate"
        Me.StartDate.Size = New System.Drawing.Size(88, 21)
        Me.StartDate.TabIndex = 0
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label10.Location = New System.Drawing.Point(8, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(57, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Start Date"
        '
        'pnlRepeat
        '
        Me.pnlRepeat.Controls.Add(Me.RepeatUntil)
        Me.pnlRepeat.Controls.Add(Me.cmbRpt)
        Me.pnlRepeat.Controls.Add(Me.Label13)
        Me.pnlRepeat.Enabled = False
        Me.pnlRepeat.Location = New System.Drawing.Point(66, 69)
        Me.pnlRepeat.Name = "pnlRepeat"
        Me.pnlRepeat.Size = New System.Drawing.Size(373, 30)
        Me.pnlRepeat.TabIndex = 18
        '
        'RepeatUntil
        '
        Me.RepeatUntil.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.RepeatUntil.Location = New System.Drawing.Point(222, 6)
        Me.RepeatUntil.Name = "RepeatUntil"
        Me.RepeatUntil.ShowUpDown = True
        Me.RepeatUntil.Size = New System.Drawing.Size(86, 21)
        Me.RepeatUntil.TabIndex = 0
        '
        'cmbRpt
        '
        Me.cmbRpt.DecimalPlaces = 2
        Me.cmbRpt.Increment = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.cmbRpt.Location = New System.Drawing.Point(56, 6)
        Me.cmbRpt.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.cmbRpt.Minimum = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.cmbRpt.Name = "cmbRpt"
        Me.cmbRpt.Size = New System.Drawing.Size(56, 21)
        Me.cmbRpt.TabIndex = 7
        Me.cmbRpt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.cmbRpt.Value = New Decimal(New Integer() {25, 0, 0, 131072})
        '
        'Label13
        '
        Me.Label13.Enabled = False
        Me.Label13.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label13.Location = New System.Drawing.Point(139, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(62, 21)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "hours until"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.GroupBox2.Size = New System.Drawing.Size(486, 141)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        '
        'cmdMonthly
        '
        Me.cmdMonthly.Enabled = False
        Me.cmdMonthly.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdMonthly.Location = New System.Drawing.Point(312, 20)
        Me.cmdMonthly.Name = "cmdMonthly"
        Me.cmdMonthly.Size = New System.Drawing.Size(40, 16)
        Me.cmdMonthly.TabIndex = 2
        Me.cmdMonthly.Text = "..."
        '
        'cmbCustom
        '
        Me.cmbCustom.Enabled = False
        Me.cmbCustom.ItemHeight = 13
        Me.cmbCustom.Location = New System.Drawing.Point(142, 112)
        Me.cmbCustom.Name = "cmbCustom"
        Me.cmbCustom.Size = New System.Drawing.Size(170, 21)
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
        Me.optWeekDaily.Location = New System.Drawing.Point(6, 46)
        Me.optWeekDaily.Name = "optWeekDaily"
        Me.optWeekDaily.Size = New System.Drawing.Size(112, 24)
        Me.optWeekDaily.TabIndex = 0
        Me.optWeekDaily.Text = "Every Week Day"
        '
        'optWeekly
        '
        Me.optWeekly.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optWeekly.Location = New System.Drawing.Point(8, 80)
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
        Me.optYearly.Location = New System.Drawing.Point(208, 48)
        Me.optYearly.Name = "optYearly"
        Me.optYearly.Size = New System.Drawing.Size(104, 24)
        Me.optYearly.TabIndex = 0
        Me.optYearly.Text = "Every Year"
        '
        'optNone
        '
        Me.optNone.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optNone.Location = New System.Drawing.Point(208, 80)
        Me.optNone.Name = "optNone"
        Me.optNone.Size = New System.Drawing.Size(104, 24)
        Me.optNone.TabIndex = 0
        Me.optNone.Text = "None"
        '
        'optCustom
        '
        Me.optCustom.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optCustom.Location = New System.Drawing.Point(8, 112)
        Me.optCustom.Name = "optCustom"
        Me.optCustom.Size = New System.Drawing.Size(112, 24)
        Me.optCustom.TabIndex = 0
        Me.optCustom.Text = "Custom Calendar"
        '
        'cmdDaily
        '
        Me.cmdDaily.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdDaily.Location = New System.Drawing.Point(120, 20)
        Me.cmdDaily.Name = "cmdDaily"
        Me.cmdDaily.Size = New System.Drawing.Size(40, 16)
        Me.cmdDaily.TabIndex = 2
        Me.cmdDaily.Text = "..."
        '
        'cmdWeekly
        '
        Me.cmdWeekly.Enabled = False
        Me.cmdWeekly.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdWeekly.Location = New System.Drawing.Point(120, 84)
        Me.cmdWeekly.Name = "cmdWeekly"
        Me.cmdWeekly.Size = New System.Drawing.Size(40, 16)
        Me.cmdWeekly.TabIndex = 2
        Me.cmdWeekly.Text = "..."
        '
        'chkStatus
        '
        Me.chkStatus.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkStatus.Location = New System.Drawing.Point(8, 16)
        Me.chkStatus.Name = "chkStatus"
        Me.chkStatus.Size = New System.Drawing.Size(104, 24)
        Me.chkStatus.TabIndex = 15
        Me.chkStatus.Text = "Enabled"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkStatus)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 299)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(486, 48)
        Me.GroupBox1.TabIndex = 16
        Me.GroupBox1.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmbException)
        Me.GroupBox4.Controls.Add(Me.chkException)
        Me.GroupBox4.Location = New System.Drawing.Point(0, 144)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(486, 52)
        Me.GroupBox4.TabIndex = 17
        Me.GroupBox4.TabStop = False
        '
        'cmbException
        '
        Me.cmbException.Enabled = False
        Me.cmbException.FormattingEnabled = True
        Me.cmbException.Location = New System.Drawing.Point(142, 18)
        Me.cmbException.Name = "cmbException"
        Me.cmbException.Size = New System.Drawing.Size(170, 21)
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
        'ucScheduleUpdate
        '
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ucScheduleUpdate"
        Me.Size = New System.Drawing.Size(493, 354)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.pnlRepeat.ResumeLayout(False)
        CType(Me.cmbRpt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents NextRunTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkNoEnd As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents RepeatUntil As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkRepeat As System.Windows.Forms.CheckBox
    Friend WithEvents NextRun As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents RunAt As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdMonthly As System.Windows.Forms.Button
    Friend WithEvents cmbCustom As System.Windows.Forms.ComboBox
    Friend WithEvents optDaily As System.Windows.Forms.RadioButton
    Friend WithEvents optWeekDaily As System.Windows.Forms.RadioButton
    Friend WithEvents optWeekly As System.Windows.Forms.RadioButton
    Friend WithEvents optMonthly As System.Windows.Forms.RadioButton
    Friend WithEvents optYearly As System.Windows.Forms.RadioButton
    Friend WithEvents optNone As System.Windows.Forms.RadioButton
    Friend WithEvents optCustom As System.Windows.Forms.RadioButton
    Friend WithEvents cmdDaily As System.Windows.Forms.Button
    Friend WithEvents cmdWeekly As System.Windows.Forms.Button
    Friend WithEvents cmbRpt As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkStatus As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlRepeat As System.Windows.Forms.Panel
    Friend WithEvents StartDate As System.Windows.Forms.DateTimePicker

End Class
