''' <summary>
''' The options behind a daily, weekly or monthly schedule, kept in ScheduleOptions (one row per
''' ScheduleID and ScheduleType) and read back by clsMarsScheduler: every ncount days; every
''' ncount weeks on the weekdays in monthsin ("1|3|5"); or the weekno-th dayno weekday of the
''' months in monthsin. Each call returns the next run the options give.
''' </summary>
Public Class frmScheduleOptions
    Inherits frmTaskMaster

    ''' <summary>
    ''' Shared by the daily and weekly dialogs; it is limited to 1 through 365 and loaded from
    ''' ncount when a row is stored.
    ''' </summary>
    Dim txtCount As New NumericUpDown
    ''' <summary>
    ''' Filled per call: weekday names in WeeklyOptions (index 0 is Sunday, as in DayOfWeek) or
    ''' month names in MonthlyOptions (index 0 is January).
    ''' </summary>
    Dim lstDays As New CheckedListBox
    Dim cmbWeek As New ComboBox
    Dim cmbDay As New ComboBox

    Public Sub New()
        MyBase.New(320)
        txtCount.Minimum = 1
        txtCount.Maximum = 365
        lstDays.CheckOnClick = True
        cmbWeek.DropDownStyle = ComboBoxStyle.DropDownList
        cmbWeek.Items.AddRange(New String() {"First", "Second", "Third", "Fourth", "Last"})
        cmbWeek.SelectedIndex = 0
        cmbDay.DropDownStyle = ComboBoxStyle.DropDownList
        ' InvariantInfo.DayNames runs Sunday to Saturday, so the index saved as dayno equals the
        ' DayOfWeek value; the default index 1 is Monday.
        cmbDay.Items.AddRange(Globalization.DateTimeFormatInfo.InvariantInfo.DayNames)
        cmbDay.SelectedIndex = 1
    End Sub

    Public Function DailyOptions(ByVal ScheduleID As Integer) As Date
        Dim oRs As ADODB.Recordset = ShowOptions(ScheduleID, "Daily", "Every (days)", txtCount)

        ' When the dialog is cancelled, nothing is written and tomorrow is returned.
        If oRs Is Nothing Then Return Date.Now.Date.AddDays(1)

        oRs("ncount").Value = CInt(txtCount.Value)
        oRs.Update()
        oRs.Close()

        ' Runs are counted from midnight today, so a count of 3 chosen on a Monday returns
        ' Thursday at 00:00.
        Return Date.Now.Date.AddDays(txtCount.Value)
    End Function

    Public Function WeeklyOptions(ByVal ScheduleID As Integer) As Date
        Dim sDays As String = ""

        lstDays.Items.AddRange(Globalization.DateTimeFormatInfo.InvariantInfo.DayNames)
        AddField("On these days", lstDays, 120)

        Dim oRs As ADODB.Recordset = ShowOptions(ScheduleID, "Weekly", "Every (weeks)", txtCount)

        If oRs Is Nothing Then Return Date.Now.Date

        ' CheckedIndices come in list order, so ticking Monday, Wednesday and Friday gives
        ' "1|3|5|", trailing pipe included.
        For Each nDay As Integer In lstDays.CheckedIndices
            sDays &= nDay & "|"
        Next

        ' With no day ticked, today's weekday is used alone, e.g. "4|" on a Thursday.
        If sDays.Length = 0 Then sDays = CInt(Date.Now.DayOfWeek) & "|"

        oRs("ncount").Value = CInt(txtCount.Value)
        oRs("monthsin").Value = sDays
        oRs.Update()
        oRs.Close()

        Return New clsMarsScheduler().GetNextRunForWeekly(Date.Now, txtCount.Value, sDays)
    End Function

    Public Function MonthlyOptions(ByVal ScheduleID As Integer) As Date
        Dim sMonths As String = ""

        ' MonthNames has thirteen entries; removing index 12 leaves January to December at indexes
        ' 0 to 11.
        lstDays.Items.AddRange(Globalization.DateTimeFormatInfo.InvariantInfo.MonthNames)
        lstDays.Items.RemoveAt(12)
        AddField("The", cmbWeek)
        AddField("Day", cmbDay)
        AddField("Of these months", lstDays, 180)

        ' No count field is shown, so ncount keeps its stored value.
        Dim oRs As ADODB.Recordset = ShowOptions(ScheduleID, "Monthly", "", Nothing)

        If oRs Is Nothing Then Return Date.Now.Date

        For Each nMonth As Integer In lstDays.CheckedIndices
            ' Stored months are 1-based: ticking January and March gives "1|3|".
            sMonths &= (nMonth + 1) & "|"
        Next

        If sMonths.Length = 0 Then sMonths = "1|2|3|4|5|6|7|8|9|10|11|12|"

        oRs("weekno").Value = cmbWeek.SelectedIndex + 1
        oRs("dayno").Value = cmbDay.SelectedIndex
        oRs("monthsin").Value = sMonths
        oRs.Update()
        oRs.Close()

        Dim oSchedule As New clsMarsScheduler

        Return oSchedule.GetNthDayOfMonth(oSchedule.GetNextMonth(sMonths), cmbWeek.SelectedIndex + 1, cmbDay.SelectedIndex)
    End Function

    ''' <summary>
    ''' Shows the dialog and returns the schedule's options row of that type (a new one when none
    ''' is stored), or Nothing when the user cancelled.
    ''' </summary>
    Private Function ShowOptions(ByVal ScheduleID As Integer, ByVal sType As String, ByVal sCaption As String, ByVal oCount As Control) As ADODB.Recordset
        Dim oRs As New ADODB.Recordset

        Me.Text = sType & " Options"

        If oCount IsNot Nothing Then AddField(sCaption, oCount)

        ' A keyset cursor with optimistic locking lets the caller edit this row or add one and
        ' then call Update; each caller closes it.
        oRs.Open(clsMarsData.MakeCommand("SELECT * FROM ScheduleOptions WHERE ScheduleID = ? AND ScheduleType = ?", ScheduleID, sType), _
        , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If oRs.EOF = False Then
            txtCount.Value = Math.Max(1, CInt(IsNull(oRs("ncount").Value, 1)))
            ' Stored weekno 1 to 5 becomes index 0 to 4; a missing value falls back to 1 (First),
            ' and anything above 5 clamps to Last.
            cmbWeek.SelectedIndex = Math.Min(4, Math.Max(0, CInt(IsNull(oRs("weekno").Value, 1)) - 1))
            cmbDay.SelectedIndex = Math.Min(6, CInt(IsNull(oRs("dayno").Value, 1)))

            ' The trailing pipe leaves an empty last piece that IsNumeric skips; weekly values are
            ' used as stored, monthly ones are shifted down by one, and indexes outside the list
            ' are ignored.
            For Each sValue As String In CStr(IsNull(oRs("monthsin").Value, "")).Split("|")
                If IsNumeric(sValue) Then
                    Dim nIndex As Integer = IIf(sType = "Monthly", CInt(sValue) - 1, CInt(sValue))

                    If nIndex >= 0 And nIndex < lstDays.Items.Count Then lstDays.SetItemChecked(nIndex, True)
                End If
            Next
        End If

        If ShowFields(oRs) = False Then Return Nothing

        ' Only a missing row gets a new OptionID and its keys; UseOptions is set either way, and
        ' nothing is saved until the caller's Update.
        If oRs.EOF = True Then
            oRs.AddNew()
            oRs("OptionID").Value = clsMarsData.CreateDataID("", "")
            oRs("ScheduleID").Value = ScheduleID
            oRs("ScheduleType").Value = sType
        End If

        oRs("UseOptions").Value = 1

        Return oRs
    End Function
End Class
