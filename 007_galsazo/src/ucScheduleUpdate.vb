''' <summary>
''' Keeps the chosen schedule in the control's own state and lets the host read it back, then checks
''' the entries before they are saved. Each frequency option writes sFrequency and nStatus and shows
''' or hides the time and status groups. Both calendar lists are rebuilt from CalendarAttr each time
''' they drop down, always with "[New...]" first. Choosing a custom calendar, the run time, the
''' repeat settings or the option buttons can rewrite NextRun and NextRunTime. The host must set
''' ScheduleID before an options button is used, and set IsLoaded once loading is done so repeat
''' times start being worked out. ValidateSchedule reports the first bad entry through one shared
''' ErrorProvider.
''' </summary>
Public Class ucScheduleUpdate
    ''' <summary>
    ''' Holds the label of the checked frequency option, and each option handler overwrites it.
    ''' "Daily" matches optDaily being checked when the designer builds the control.
    ''' </summary>
    Public sFrequency As String = "Daily"
    ''' <summary>
    ''' 1 for every frequency except None; 0 for None or when the Enabled box is cleared.
    ''' </summary>
    Private nStatus As Integer = 1
    Public ScheduleID As Integer
    ''' <summary>
    ''' Until the host sets this, cmbRpt_ValueChanged returns at once, so values written while the
    ''' control is being filled do not start the repeat search.
    ''' </summary>
    Public IsLoaded As Boolean = False
    Dim ep As New ErrorProvider

    ''' <summary>
    ''' CheckedChanged fires both on the option that gets checked and on the one that loses its
    ''' check, so the Else branch disables the options button when another frequency is picked.
    ''' </summary>
    Private Sub optDaily_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDaily.CheckedChanged
        If optDaily.Checked = True Then
            Me.sFrequency = "Daily"

            GroupBox3.Visible = True
            nStatus = 1

            cmbCustom.Enabled = False
            cmdDaily.Enabled = True
            GroupBox1.Visible = True
        Else
            cmdDaily.Enabled = False
        End If
    End Sub

    Private Sub optWeekDaily_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWeekDaily.CheckedChanged
        If optWeekDaily.Checked = True Then
            Me.sFrequency = "Week-Daily"

            GroupBox3.Visible = True
            nStatus = 1

            cmbCustom.Enabled = False
            GroupBox1.Visible = True
        End If
    End Sub

    Private Sub optWeekly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWeekly.CheckedChanged
        If optWeekly.Checked = True Then
            Me.sFrequency = "Weekly"

            GroupBox3.Visible = True
            nStatus = 1

            cmbCustom.Enabled = False
            cmdWeekly.Enabled = True
            GroupBox1.Visible = True
        Else
            cmdWeekly.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Below edition 3 the choice is undone by checking optDaily, whose handler sets sFrequency
    ''' back to "Daily", so "Custom" is never stored.
    ''' </summary>
    Private Sub optCustom_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCustom.CheckedChanged
        If optCustom.Checked = True Then
            If gnEdition < 3 Then
                _NeedUpgrade(gEdition.GOLD)
                Me.optDaily.Checked = True
            Else
                Me.sFrequency = "Custom"
                nStatus = 1

                Me.GroupBox3.Visible = True
                Me.cmbCustom.Enabled = True
                Me.GroupBox1.Visible = True
            End If
        End If
    End Sub

    Private Sub optMonthly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMonthly.CheckedChanged
        If optMonthly.Checked = True Then
            Me.sFrequency = "Monthly"

            GroupBox3.Visible = True
            nStatus = 1

            cmbCustom.Enabled = False
            cmdMonthly.Enabled = True
            GroupBox1.Visible = True
        Else
            cmdMonthly.Enabled = False
        End If

    End Sub

    Private Sub optYearly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optYearly.CheckedChanged
        If optYearly.Checked = True Then
            Me.sFrequency = "Yearly"

            GroupBox3.Visible = True
            nStatus = 1

            cmbCustom.Enabled = False
            GroupBox1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Clearing chkStatus fires its handler, which sets nStatus to 0 again.
    ''' </summary>
    Private Sub optNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNone.CheckedChanged
        If optNone.Checked = True Then
            Me.sFrequency = "None"
            nStatus = 0

            GroupBox3.Visible = False
            GroupBox1.Visible = False

            Me.cmbCustom.Enabled = False
            Me.chkStatus.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Adding a calendar refills the list and selects the new name, and that selection fires this
    ''' handler again with a real calendar name, which then works out the dates.
    ''' </summary>
    Private Sub cmbCustom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCustom.SelectedIndexChanged
        Dim sVal As String

        If cmbCustom.Text = "[New...]" Then
            If clsMarsSecurity._HasGroupAccess("Custom Calendar") = False Then
                Return
            End If

            Dim oCustom As frmAddCalendar = New frmAddCalendar

            sVal = oCustom.AddCalendar("")

            If sVal <> "" Then
                cmbCustom_DropDown(sender, e)

                cmbCustom.SelectedIndex = cmbCustom.Items.IndexOf(sVal)
            End If
        Else
            Dim oSchedule As clsMarsScheduler = New clsMarsScheduler

            ' GetCustomNextRunDate gets yesterday as its base date while RunAt's time is still
            ' later than now, and today once that time has passed.
            If ConTime(Me.RunAt.Value) > ConTime(Now) Then
                Me.NextRun.Value = clsMarsScheduler.globalItem.GetCustomNextRunDate(Me.cmbCustom.Text, Now.Date.AddDays(-1))
            Else
                Me.NextRun.Value = clsMarsScheduler.globalItem.GetCustomNextRunDate(Me.cmbCustom.Text, Now.Date)
            End If

            ' Setting EndDate fires EndDate_ValueChanged, which may disable NextRun if the
            ' calendar ends before the next run.
            Me.EndDate.Value = oSchedule.GetCustomEndDate(Me.cmbCustom.Text)
        End If
    End Sub

    ''' <summary>
    ''' The items are cleared and reloaded on every drop-down, so "[New...]" is always at index 0.
    ''' If GetData returns Nothing, it is the only item.
    ''' </summary>
    Private Sub cmbCustom_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCustom.DropDown
        Dim SQL As String
        Dim oData As clsMarsData
        Dim oRs As ADODB.Recordset

        cmbCustom.Items.Clear()

        SQL = "SELECT DISTINCT CalendarName FROM CalendarAttr ORDER BY CalendarName"

        oData = New clsMarsData
        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Me.cmbCustom.Items.Add("[New...]")

        If oRs IsNot Nothing Then
            Do While oRs.EOF = False
                Me.cmbCustom.Items.Add(oRs(0).Value)
                oRs.MoveNext()
            Loop

            oRs.Close()
        End If
    End Sub

    Private Sub chkNoEnd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNoEnd.CheckedChanged
        If chkNoEnd.Checked = True Then
            Me.EndDate.Enabled = False
        Else
            Me.EndDate.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The result of DailyOptions is not read, while the weekly and monthly buttons write their
    ''' result into NextRun. All three pass ScheduleID, so it must be set first.
    ''' </summary>
    Private Sub cmdDaily_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDaily.Click
        Dim oOpt As frmScheduleOptions = New frmScheduleOptions

        oOpt.DailyOptions(Me.ScheduleID)

    End Sub

    Private Sub cmdWeekly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWeekly.Click
        Dim oOpt As frmScheduleOptions = New frmScheduleOptions

        Me.NextRun.Value = oOpt.WeeklyOptions(Me.ScheduleID)

    End Sub

    Private Sub cmdMonthly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMonthly.Click

        Dim oOpt As frmScheduleOptions = New frmScheduleOptions

        Me.NextRun.Value = oOpt.MonthlyOptions(Me.ScheduleID)
    End Sub

    ''' <summary>
    ''' Enabling with an end date of today or earlier moves it forward. For example, an end date of
    ''' today becomes the same day ten years on.
    ''' </summary>
    Private Sub chkStatus_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStatus.CheckedChanged
        If chkStatus.Checked = True Then
            nStatus = 1

            If ConDate(EndDate.Value) <= ConDate(Now.Date) Then
                Me.EndDate.Value = Now.Date.AddYears(10)
            End If
        Else
            nStatus = 0
        End If
    End Sub


    ''' <summary>
    ''' Turning repeat off puts NextRunTime back to RunAt, so it stops showing a later slot within
    ''' the day.
    ''' </summary>
    Private Sub chkRepeat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRepeat.CheckedChanged
        If chkRepeat.CheckState = CheckState.Checked Then
            Me.pnlRepeat.Enabled = True
        Else
            Me.pnlRepeat.Enabled = False
            Me.NextRunTime.Value = Me.RunAt.Value
        End If
    End Sub

    ''' <summary>
    ''' This handles four events, so one edit can run it more than once. Example: RunAt 09:00,
    ''' interval 2.5, RepeatUntil 17:00, now 13:00 gives 09:00, then 11:30, then 14:00, where the
    ''' loop stops. At 18:00 it gets to 16:30, and because 19:00 is after 17:00 it goes back to
    ''' 09:00. The NumericUpDown's minimum of 0.25 means every pass moves the time forward.
    ''' </summary>
    Private Sub cmbRpt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRpt.ValueChanged, cmbRpt.TextChanged, RunAt.ValueChanged, RunAt.TextChanged
        If IsLoaded = False Then Return

        Dim Interval As Double = cmbRpt.Value
        Me.NextRunTime.Value = RunAt.Value

        If chkRepeat.Checked = True Then
            Do While ConTime(Now) > ConTime(Me.NextRunTime.Value)
                If Me.NextRunTime.Value.AddHours(Interval).Date = Me.NextRunTime.Value.Date AndAlso ConTime(Me.NextRunTime.Value.AddHours(Interval)) <= ConTime(Me.RepeatUntil.Value) Then
                    Me.NextRunTime.Value = Me.NextRunTime.Value.AddHours(Interval)
                    ' Taking a later slot means the next run is today.
                    Me.NextRun.Value = Now.Date
                Else
                    Me.NextRunTime.Value = RunAt.Value
                    Exit Do
                End If
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Builds the same list as cmbCustom_DropDown, with "[New...]" first and the calendar names
    ''' after it.
    ''' </summary>
    Private Sub cmbException_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbException.DropDown
        cmbException.Items.Clear()

        Dim SQL As String = "SELECT DISTINCT CalendarName FROM CalendarAttr ORDER BY CalendarName"

        Dim oData As clsMarsData = New clsMarsData
        Dim oRs As ADODB.Recordset = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Me.cmbException.Items.Add("[New...]")

        If oRs IsNot Nothing Then
            Do While oRs.EOF = False
                Me.cmbException.Items.Add(oRs(0).Value)
                oRs.MoveNext()
            Loop

            oRs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Only "[New...]" does anything here. Choosing an existing exception calendar does not change
    ''' the run dates.
    ''' </summary>
    Private Sub cmbException_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbException.SelectedIndexChanged
        Dim sVal As String

        If Me.cmbException.Text = "[New...]" Then
            If clsMarsSecurity._HasGroupAccess("Custom Calendar") Then
                Dim oCustom As frmAddCalendar = New frmAddCalendar

                sVal = oCustom.AddCalendar("")

                If sVal <> "" Then
                    cmbException_DropDown(sender, e)

                    cmbException.SelectedIndex = cmbException.Items.IndexOf(sVal)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Setting Checked to False fires this handler again, and that call disables the list. The
    ''' Return stops the first call from repeating that work.
    ''' </summary>
    Private Sub chkException_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkException.CheckedChanged
        If chkException.Checked = True And gnEdition < 3 Then
            _NeedUpgrade(gEdition.GOLD)
            Me.chkException.Checked = False
            Return
        End If

        Me.cmbException.Enabled = chkException.Checked
    End Sub

    ''' <summary>
    ''' The checks stop at the first failure. With repeat on, the interval and the until time
    ''' are checked first. The calendar checks always run.
    ''' </summary>
    Public Function ValidateSchedule(ByVal tabProperties As DevComponents.DotNetBar.TabControl) As Boolean
        ep.Clear()

        If Me.chkRepeat.Checked = True Then
            ' The text is empty when the user clears the box, even though Value still holds a
            ' number.
            If Me.cmbRpt.Text = "" Then
                tabProperties.SelectedTabIndex = 1
                ep.SetError(Me.cmbRpt, "Please set the repeat interval")
                Me.cmbRpt.Focus()
                Return False
            End If

            ' An until time equal to RunAt passes.
            If ConTime(Me.RepeatUntil.Value) < ConTime(Me.RunAt.Value) Then
                tabProperties.SelectedTabIndex = 1
                ep.SetError(Me.RepeatUntil, "The 'repeat until' time cannot be before the execution time")
                Me.RepeatUntil.Focus()
                Return False
            End If
        End If

            If Me.chkException.Checked = True And Me.cmbException.Text.Length = 0 Then
                ep.SetError(Me.cmbException, "Please select the exception calendar")
                tabProperties.SelectedTabIndex = 1
                Me.cmbException.Focus()
                Return False
            End If
            If optCustom.Checked = True And (Me.cmbCustom.Text.Length = 0 Or Me.cmbCustom.Text = "[New...]") Then
                ep.SetError(Me.cmbCustom, "Please select a custom calendar")
                Me.cmbCustom.Focus()
                Return False
            ElseIf chkException.Checked = True And (cmbException.Text.Length = 0 Or Me.cmbException.Text = "[New...]") Then
                ep.SetError(Me.cmbException, "Please select an exception calendar")
                Me.cmbException.Focus()
                Return False
            ElseIf cmbCustom.Text.Length > 0 And (Me.cmbCustom.Text = Me.cmbException.Text) Then
                ep.SetError(Me.cmbException, "You cannot use the same calendar for custom calendar and exception calendar")
                Me.cmbException.Focus()
                Return False
            End If

        Return True

    End Function

    ''' <summary>
    ''' NextRun_ValueChanged applies the same rule, so it is checked again whichever of the two
    ''' dates changes. An end date one day before NextRun greys NextRun out.
    ''' </summary>
    Private Sub EndDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndDate.ValueChanged
        If ConDate(EndDate.Value) < ConDate(NextRun.Value) Then
            Me.NextRun.Enabled = False
        Else
            Me.NextRun.Enabled = True
        End If
    End Sub

    Private Sub NextRun_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NextRun.ValueChanged
        If ConDate(EndDate.Value) < ConDate(NextRun.Value) Then
            Me.NextRun.Enabled = False
        Else
            Me.NextRun.Enabled = True
        End If


    End Sub

End Class
