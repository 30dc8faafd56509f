''' <summary>
''' Collects a job's recurrence choice, date range, run time, hourly repeat and calendars. Each
''' frequency radio handler writes sFrequency and nStatus and shows, hides or enables the dependent
''' controls; the host reads those public fields and the controls, and calls ValidateSchedule before
''' using them. Both calendar lists are rebuilt from the CalendarAttr table each time they drop
''' down, with "[New...]" first, which opens the calendar editor. Choosing a custom calendar or an
''' exception calendar below the GOLD edition calls _NeedUpgrade and undoes the choice.
''' </summary>
Public Class ucScheduleSet
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Starts as "Daily" to match optDaily, which the designer checks. The radio handlers set
    ''' "Daily", "Week-Daily", "Weekly", "Monthly", "Yearly", "None" or "Custom".
    ''' </summary>
    Public sFrequency As String = "Daily"
    ''' <summary>
    ''' 1 for every frequency except "None", which sets 0; chkStatus is checked or unchecked
    ''' alongside it.
    ''' </summary>
    Public nStatus As Int32 = 1
    ''' <summary>
    ''' Passed unchanged to the frmScheduleOptions dialogs opened by the "..." buttons; it stays
    ''' 99999 unless the host assigns it.
    ''' </summary>
    Public ScheduleID As Int32 = 99999

    Private ep As New ErrorProvider

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on the button being cleared as well as the one being checked, so the
    ''' Else branch disables cmdDaily when another frequency is picked. The weekly and monthly
    ''' handlers do the same for their buttons; the other frequencies have no button.
    ''' </summary>
    Private Sub optDaily_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDaily.CheckedChanged
        If optDaily.Checked = True Then
            sFrequency = "Daily"
            GroupBox3.Visible = True
            nStatus = 1
            Me.cmbCustom.Enabled = False
            Me.cmdDaily.Enabled = True
            chkStatus.Checked = True
            chkStatus.Enabled = True
        Else
            cmdDaily.Enabled = False
        End If
    End Sub

    Private Sub optWeekDaily_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optWeekDaily.CheckedChanged
        If optWeekDaily.Checked = True Then
            sFrequency = "Week-Daily"
            GroupBox3.Visible = True
            nStatus = 1
            Me.cmbCustom.Enabled = False
            chkStatus.Checked = True
            chkStatus.Enabled = True
        End If
    End Sub

    Private Sub optWeekly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optWeekly.CheckedChanged
        If optWeekly.Checked = True Then
            sFrequency = "Weekly"
            GroupBox3.Visible = True
            nStatus = 1
            Me.cmbCustom.Enabled = False
            Me.cmdWeekly.Enabled = True
            chkStatus.Checked = True
            chkStatus.Enabled = True
        Else
            cmdWeekly.Enabled = False
        End If
    End Sub

    Private Sub optMonthly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optMonthly.CheckedChanged
        If optMonthly.Checked = True Then
            sFrequency = "Monthly"
            GroupBox3.Visible = True
            nStatus = 1
            Me.cmbCustom.Enabled = False
            Me.cmdMonthly.Enabled = True
            chkStatus.Checked = True
            chkStatus.Enabled = True
        Else
            cmdMonthly.Enabled = False
        End If
    End Sub

    Private Sub optYearly_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optYearly.CheckedChanged
        If optYearly.Checked = True Then
            sFrequency = "Yearly"
            GroupBox3.Visible = True
            nStatus = 1
            Me.cmbCustom.Enabled = False
            chkStatus.Checked = True
            chkStatus.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Hides the date and time group, then unchecks and locks chkStatus. Any other frequency
    ''' re-checks it, so a status the user turned off is reset on every frequency change.
    ''' </summary>
    Private Sub optNone_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNone.CheckedChanged
        If optNone.Checked = True Then
            sFrequency = "None"
            nStatus = 0

            GroupBox3.Visible = False
            Me.cmbCustom.Enabled = False
            chkStatus.Checked = False
            chkStatus.Enabled = False
        End If
    End Sub

    Private Sub chkNoEnd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNoEnd.CheckedChanged
        If chkNoEnd.Checked = True Then
            EndDate.Enabled = False
        Else
            EndDate.Enabled = True
        End If
    End Sub

    Private Sub chkRepeat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRepeat.CheckedChanged
        If chkRepeat.CheckState = CheckState.Checked Then
            pnlRepeat.Enabled = True
        Else
            pnlRepeat.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Puts the end date 50 years ahead so the start-before-end check in ValidateSchedule passes
    ''' when the user never touches EndDate.
    ''' </summary>
    Private Sub ucScheduleSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EndDate.Value = Now.AddYears(50)
    End Sub

    Private Sub optCustom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCustom.CheckedChanged
        If optCustom.Checked = True Then
            ' Checking optDaily runs its own handler, which sets sFrequency to "Daily". The Exit
            ' Sub stops "Custom" from ever being stored on a lower edition.
            If gnEdition < gEdition.GOLD Then
                _NeedUpgrade(gEdition.GOLD)
                optDaily.Checked = True
                Exit Sub
            End If


            sFrequency = "Custom"
            nStatus = 1
            GroupBox3.Visible = True
            cmbCustom.Enabled = True
            chkStatus.Checked = True
            chkStatus.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' After a new calendar is saved, the list is reloaded by calling the drop-down handler
    ''' directly. Setting SelectedIndex then re-enters this handler with the calendar's name, so the
    ''' Else branch fills in the dates. If access is refused, "[New...]" stays selected and
    ''' ValidateSchedule rejects it.
    ''' </summary>
    Private Sub cmbCustom_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCustom.SelectedIndexChanged
        If cmbCustom.Text = "[New...]" Then
            If clsMarsSecurity._HasGroupAccess("Custom Calendar") = False Then Return

            Dim oCal As New frmAddCalendar
            Dim sCal As String

            sCal = oCal.AddCalendar("")

            If sCal <> "" Then
                cmbCustom_DropDown(sender, e)
                cmbCustom.SelectedIndex = cmbCustom.Items.IndexOf(sCal)
            End If
        Else
            Dim oSched As New clsMarsScheduler

            ' Searching from yesterday lets a calendar date that falls today become the start
            ' date.
            StartDate.Value = oSched.GetCustomNextRunDate(cmbCustom.Text, Now.Date.AddDays(-1))

            EndDate.Value = oSched.GetCustomEndDate(cmbCustom.Text)
        End If
    End Sub

    ''' <summary>
    ''' Cleared and refilled on every opening, so "[New...]" is always item 0 and calendars added
    ''' elsewhere show up. If no recordset comes back, only "[New...]" is listed.
    ''' </summary>
    Private Sub cmbCustom_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbCustom.DropDown
        cmbCustom.Items.Clear()

        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oData As New clsMarsData

        SQL = "SELECT DISTINCT CalendarName FROM CalendarAttr ORDER BY CalendarName"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        cmbCustom.Items.Add("[New...]")

        If Not oRs Is Nothing Then
            Do While oRs.EOF = False
                cmbCustom.Items.Add(oRs(0).Value)
                oRs.MoveNext()
            Loop
            oRs.Close()
        End If
    End Sub

    Private Sub cmdMonthly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMonthly.Click
        Dim oValue As frmScheduleOptions = New frmScheduleOptions

        ' The date returned by the monthly dialog replaces the start date.
        StartDate.Value = oValue.MonthlyOptions(ScheduleID)

    End Sub

    Private Sub cmdDaily_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDaily.Click
        Dim oValue As frmScheduleOptions = New frmScheduleOptions

        ' The daily dialog's return value is not used, so StartDate is left as it was.
        oValue.DailyOptions(ScheduleID)


    End Sub

    Private Sub cmdWeekly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdWeekly.Click
        Dim oValue As frmScheduleOptions = New frmScheduleOptions

        ' CDate converts whatever the weekly dialog returns before it becomes the start date.
        StartDate.Value = CDate(oValue.WeeklyOptions(ScheduleID))

    End Sub

    Private Sub chkException_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkException.CheckedChanged
        ' Setting Checked to False re-enters this handler, which then skips the gate and disables
        ' cmbException.
        If chkException.Checked = True And gnEdition < gEdition.GOLD Then
            _NeedUpgrade(gEdition.GOLD)
            chkException.Checked = False
            Exit Sub
        End If

        ' Follows the box both ways: unchecking also disables the combo.
        cmbException.Enabled = chkException.Checked
    End Sub

    Private Sub cmbException_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbException.DropDown
        cmbException.Items.Clear()

        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oData As New clsMarsData

        SQL = "SELECT DISTINCT CalendarName FROM CalendarAttr ORDER BY CalendarName"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        cmbException.Items.Add("[New...]")

        If Not oRs Is Nothing Then
            Do While oRs.EOF = False
                cmbException.Items.Add(oRs(0).Value)
                oRs.MoveNext()
            Loop
            oRs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the custom list, picking an existing calendar here changes no dates.
    ''' </summary>
    Private Sub cmbException_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbException.SelectedIndexChanged
        If cmbException.Text = "[New...]" Then
            If clsMarsSecurity._HasGroupAccess("Custom Calendar") = False Then Return

            Dim oCal As New frmAddCalendar
            Dim sCal As String

            sCal = oCal.AddCalendar("")

            If sCal <> "" Then
                cmbException_DropDown(sender, e)
                cmbException.SelectedIndex = cmbException.Items.IndexOf(sCal)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, which marks a control through the
    ''' ErrorProvider, moves focus and returns False. The calendar checks run whether or not hourly
    ''' repeat is on.
    ''' </summary>
    Public Function ValidateSchedule() As Boolean
        ep.Clear()
        If StartDate.Value > EndDate.Value Then
            ep.SetError(Me.EndDate, "Please select a valid date range")
            StartDate.Focus()
            Return False
        End If


        If chkRepeat.Checked = True Then
            If cmbRpt.Text = "" OrElse cmbRpt.Text = 0 Then
                ep.SetError(Me.cmbRpt, "Please select the repeat interval")
                cmbRpt.Focus()
                Return False
            End If

            ' With repeat on, for example, running at 09:00 until 17:00 passes, while running at
            ' 18:00 until 17:00 fails.
            If RunAt.Value > RepeatUntil.Value Then
                ep.SetError(RunAt, "The execution time cannot be after the repeat until time")
                RunAt.Focus()
                Return False
            End If

        End If
            If optCustom.Checked = True And (cmbCustom.Text.Length = 0 Or cmbCustom.Text = "[New...]") Then
                ep.SetError(Me.cmbCustom, "Please select a valid calendar")
                cmbCustom.Focus()
                Return False
            End If

            If chkException.Checked = True And (cmbException.Text.Length = 0 Or cmbException.Text = "[New...]") Then
                ep.SetError(cmbException, "Please select an exception calendar")
                cmbException.Focus()
                Return False
            End If

            ' Rejects the same name in both lists, for example "Holidays" and "Holidays". An empty
            ' custom calendar skips this check.
            If cmbException.Text = cmbCustom.Text And cmbCustom.Text.Length > 0 Then
                ep.SetError(cmbException, "You cannot use the same calendar for exception calendar and exception calendar")
                cmbException.Focus()
                Return False
            End If

        Return True
    End Function
End Class
