''' <summary>
''' Edits one automation schedule. EditSchedule reads the AutomationAttr, Folders and ScheduleAttr
''' rows for an AutoID into the General, Schedule and Tasks tabs, marks ucUpdate as loaded and then
''' blocks in ShowDialog. cmdApply_Click validates the inputs and writes two UPDATE statements;
''' cmdOK_Click reuses it and closes only when it has set OkayToClose. txtID carries the AutoID and
''' txtFolder.Tag the parent folder ID for every later query and write. The history handlers draw
''' into tvHistory and do nothing while txtID is empty.
''' </summary>
Public Class frmAutoProp
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set from the ScheduleAttr row in EditSchedule; the same value is also handed to UcTasks and
    ''' ucUpdate.
    ''' </summary>
    Dim ScheduleID As Integer
    ''' <summary>
    ''' Written only by cmdApply_Click: False on any failed check, True after both UPDATEs.
    ''' cmdOK_Click reads it right after calling cmdApply_Click.
    ''' </summary>
    Dim OkayToClose As Boolean

    Private Sub frmAutoProp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MarsGlobal.FormatForWinXP(Me)

    End Sub

    ''' <summary>
    ''' The AutomationAttr query runs first because its parent value becomes txtFolder.Tag, which
    ''' the Folders query then uses. If that row is missing, the Tag set in the designer is used
    ''' instead.
    ''' </summary>
    Public Sub EditSchedule(ByVal nAutoID As Integer)
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oData As New clsMarsData

        'load the tasks
        UcTasks.ShowAfterType = False
        UcTasks.oAuto = True
        UcTasks.lsvTasks.HeaderStyle = ColumnHeaderStyle.None

        SQL = "SELECT * FROM AutomationAttr WHERE AutoID = " & nAutoID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            txtName.Text = oRs("autoname").Value
            Me.Text = "Automation Schedule Properties - " & txtName.Text
            txtFolder.Tag = oRs("parent").Value
            txtID.Text = oRs("autoid").Value
        End If

        If Not oRs Is Nothing Then oRs.Close()

        ' Looks up only the display name. The folder ID stays in Tag and is written back as Parent
        ' on Apply.
        SQL = "SELECT FolderName FROM Folders WHERE FolderID =" & txtFolder.Tag

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            txtFolder.Text = oRs(0).Value
        End If

        If Not oRs Is Nothing Then oRs.Close()


        Dim sFreq As String

        SQL = "SELECT * FROM ScheduleAttr WHERE AutoID = " & nAutoID
        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' Each known frequency string, lowercased, checks one radio button. An unrecognised value
        ' leaves whatever was already checked.
        If Not oRs Is Nothing AndAlso oRs.EOF = False Then

            ScheduleID = oRs("scheduleid").Value

            sFreq = oRs("frequency").Value.ToString.ToLower

            If sFreq = "daily" Then
                ucUpdate.optDaily.Checked = True
            ElseIf sFreq = "weekly" Then
                ucUpdate.optWeekly.Checked = True
            ElseIf sFreq = "week-daily" Then
                ucUpdate.optWeekDaily.Checked = True
            ElseIf sFreq = "monthly" Then
                ucUpdate.optMonthly.Checked = True
            ElseIf sFreq = "yearly" Then
                ucUpdate.optYearly.Checked = True
            ElseIf sFreq = "custom" Then
                ucUpdate.optCustom.Checked = True
                ucUpdate.cmbCustom.Text = oRs("calendarname").Value
            ElseIf sFreq = "none" Then
                ucUpdate.optNone.Checked = True
            End If

            ' A status of 0 means disabled and any other value means enabled. If the value cannot
            ' be read or compared, the schedule is shown as enabled.
            Try
                If oRs("status").Value = 0 Then
                    ucUpdate.chkStatus.Checked = False
                Else
                    ucUpdate.chkStatus.Checked = True
                End If
            Catch
                ucUpdate.chkStatus.Checked = True
            End Try


            Me.txtDesc.Text = MarsCommon.IsNull(oRs("description").Value, "")
            Me.txtKeyWord.Text = MarsCommon.IsNull(oRs("keyword").Value, "")

            UcTasks.ScheduleID = oRs("scheduleid").Value
            ucUpdate.ScheduleID = oRs("scheduleid").Value

            ' Runs only after UcTasks.ScheduleID has been assigned just above.
            UcTasks.LoadTasks()

            Try
                ucUpdate.RepeatUntil.Value = oRs("repeatuntil").Value
            Catch
            End Try

            ucUpdate.NextRun.Value = oRs("nextrun").Value
            ucUpdate.EndDate.Value = oRs("enddate").Value
            ' starttime holds only a time, so today's date is prefixed to build a full DateTime.
            ' For example, today's date followed by " 08:30" gives today at 08:30.
            ucUpdate.RunAt.Value = Convert.ToDateTime(Date.Now.Date & " " & oRs("starttime").Value)

            ' NextRun and NextRunTime get the same value. Apply later joins the date of NextRun
            ' with the time of NextRunTime.
            ucUpdate.NextRunTime.Value = oRs("nextrun").Value
            ucUpdate.chkRepeat.Checked = Convert.ToBoolean(oRs("repeat").Value)
            ucUpdate.cmbRpt.Text = oRs("repeatinterval").Value
            ucUpdate.StartDate.Value = MarsCommon.ConDate(oRs("startdate").Value)
            ucUpdate.cmbException.Text = MarsCommon.IsNull(oRs("exceptioncalendar").Value, "")

            Try
                ucUpdate.chkException.Checked = Convert.ToBoolean(oRs("useexception").Value)
            Catch
                ucUpdate.chkException.Checked = False
            End Try
        End If

        If Not oRs Is Nothing Then oRs.Close()

        ' Set only after every ucUpdate field is filled. ShowDialog then blocks this call until
        ' the form closes.
        Me.ucUpdate.IsLoaded = True

        Me.ShowDialog()

    End Sub

    ''' <summary>
    ''' Checks run in order: tasks, name, folder, then schedule. The first failure shows its error,
    ''' switches to the matching tab (index 3 is Tasks, 0 is General, following the order of
    ''' Tabs.Add) and returns before anything is written.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        If UcTasks.lsvTasks.Items.Count = 0 Then
            ep.SetError(Me.UcTasks.lsvTasks, "Please add a custom action to the schedule")
            OkayToClose = False
            Me.tabProperties.SelectedTabIndex = 3
            Exit Sub
        ElseIf Me.txtName.Text.Length = 0 Then
            ep.SetError(txtName, "Please enter a name for this schedule")
            OkayToClose = False
            tabProperties.SelectedTabIndex = 0
            Exit Sub
        ElseIf Me.txtFolder.Text.Length = 0 Then
            ep.SetError(txtFolder, "Please select the parent folder for the schedule")
            OkayToClose = False
            tabProperties.SelectedTabIndex = 0
            Exit Sub
        ElseIf Me.ucUpdate.ValidateSchedule(Me.tabProperties) = False Then
            OkayToClose = False
            Exit Sub
        End If

        Dim SQL As String
        Dim oData As New clsMarsData
        Dim repeat As Double

        ' Only AutoName passes through SQLPrepare. Parent and AutoID are joined in as they stand
        ' from txtFolder.Tag and txtID.
        SQL = "UPDATE AutomationAttr SET AutoName = '" & MarsCommon.SQLPrepare(txtName.Text) & "'," & _
        "Parent = " & txtFolder.Tag & _
        " WHERE AutoID = " & txtID.Text

        clsMarsData.WriteData(SQL, True, False)

        Try
            ' A non-integer interval is stored as 0. For example, "15" gives 15, while "1.5" or ""
            ' throws and gives 0.
            repeat = Integer.Parse(ucUpdate.cmbRpt.Text)
        Catch ex As Exception
            repeat = 0
        End Try

        With ucUpdate
            ' Check boxes are written as 0 or 1 through Convert.ToInt32. NextRun is rebuilt from
            ' the date of NextRun plus the time of NextRunTime. Text fields go through SQLPrepare;
            ' RepeatUntil goes through ConDateTime like the other dates.
            SQL = "UPDATE ScheduleAttr SET Frequency = '" & .sFrequency & "', " & _
                "EndDate = '" & MarsCommon.ConDateTime(.EndDate.Value) & "', " & _
                "NextRun = '" & MarsCommon.ConDate(.NextRun.Value) & " " & _
                MarsCommon.ConTime(.NextRunTime.Value) & "', " & _
                "StartTime = '" & MarsCommon.ConTime(.RunAt.Value) & "', " & _
                "StartDate = '" & MarsCommon.ConDateTime(.StartDate.Value) & "'," & _
                "Repeat = " & Convert.ToInt32(.chkRepeat.Checked) & "," & _
                "RepeatInterval = '" & repeat & "'," & _
                "Status = " & Convert.ToInt32(.chkStatus.Checked) & "," & _
                "RepeatUntil = '" & MarsCommon.ConDateTime(.RepeatUntil.Value) & "', " & _
                "Description = '" & MarsCommon.SQLPrepare(txtDesc.Text) & "'," & _
                "KeyWord = '" & MarsCommon.SQLPrepare(txtKeyWord.Text) & "'," & _
                "CalendarName = '" & MarsCommon.SQLPrepare(.cmbCustom.Text) & "', " & _
                "UseException = " & Convert.ToInt32(.chkException.Checked) & "," & _
                "ExceptionCalendar ='" & MarsCommon.SQLPrepare(.cmbException.Text) & "' WHERE AutoID = " & _
                txtID.Text
        End With

        clsMarsData.WriteData(SQL, True, False)

        ' Apply stays disabled until txtName or txtFolder changes again.
        Me.cmdApply.Enabled = False
        OkayToClose = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Calls the Apply handler directly, so a failed check keeps the dialog open with the error
        ' shown.
        Me.cmdApply_Click(sender, e)

        If OkayToClose = False Then Exit Sub

        ' After closing, refreshes the current main window view and logs an EDIT audit entry under
        ' the schedule name.
        Me.Close()
        Dim oUI As New clsMarsUI
        oUI.RefreshView(MarsGlobal.oWindow(MarsGlobal.nWindowCurrent))
        clsMarsAudit._LogAudit(Me.txtName.Text, clsMarsAudit.ScheduleType.AUTOMATION, clsMarsAudit.AuditAction.EDIT)
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub txtFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFolder.TextChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub cmdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        Dim oFolder As New frmFolders
        Dim sFolder(1) As String

        ' GetFolder returns the name at index 0 and the ID at index 1. An empty choice or
        ' "Desktop" keeps the current folder.
        sFolder = oFolder.GetFolder("Please select the folder")

        If sFolder(0) <> "" And sFolder(0) <> "Desktop" Then
            Me.txtFolder.Text = sFolder(0)
            Me.txtFolder.Tag = sFolder(1)
        End If
    End Sub

    Private Sub optAsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAsc.CheckedChanged
        Dim Options As String = " ASC "
        Dim oSchedule As clsMarsScheduler

        ' An empty txtID means no schedule is loaded yet. This handler runs when optAsc is checked
        ' or unchecked, and in both cases it draws ascending.
        If Me.txtID.Text.Length = 0 Then Return

        ' The sort group is disabled while the tree redraws and enabled again afterwards.
        grpSort.Enabled = False
        oSchedule = New clsMarsScheduler
        oSchedule.DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.AUTOMATION, txtID.Text, Options, False)
        grpSort.Enabled = True
    End Sub

    Private Sub optDesc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDesc.CheckedChanged
        Dim Options As String = " DESC "
        Dim oSchedule As clsMarsScheduler

        If Me.txtID.Text.Length = 0 Then Return

        ' Mirrors optAsc_CheckedChanged but always draws descending, on both check and uncheck.
        grpSort.Enabled = False
        oSchedule = New clsMarsScheduler
        oSchedule.DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.AUTOMATION, txtID.Text, Options, False)
        grpSort.Enabled = True
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        If Me.txtID.Text.Length = 0 Then Return

        If MessageBox.Show("Delete all history for this schedule?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Dim oData As New clsMarsData
            ' Removes every history row for this AutoID, waits briefly, then redraws through
            ' cmdRefresh_Click so the tree shows the emptied table.
            clsMarsData.WriteData("DELETE FROM ScheduleHistory WHERE AutoID =" & Me.txtID.Text, False, False)
            MarsGlobal._Delay(1)
            Me.cmdRefresh_Click(sender, e)
        End If
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Dim Options As String
        Dim oSchedule As clsMarsScheduler

        If txtID.Text.Length = 0 Then Return

        grpSort.Enabled = False
        oSchedule = New clsMarsScheduler

        ' The order comes from optDesc, so any other state falls back to ascending.
        If Me.optDesc.Checked = True Then
            Options = " DESC "
            oSchedule.DrawScheduleHistory(tvHistory, clsMarsScheduler.enScheduleType.AUTOMATION, txtID.Text, Options, False)
        Else
            Options = " ASC "
            oSchedule.DrawScheduleHistory(tvHistory, clsMarsScheduler.enScheduleType.AUTOMATION, txtID.Text, Options, False)
        End If

        grpSort.Enabled = True
    End Sub

    Private Sub tabProperties_SelectedTabChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.TabStripTabChangedEventArgs) Handles tabProperties.SelectedTabChanged
        ' Matches the tab caption case-insensitively and redraws history each time the History tab
        ' is selected, using the current sort choice.
        Select Case e.NewTab.Text.ToLower
            Case "history"
                Dim options As String
                Dim oSchedule As New clsMarsScheduler

                If Me.optAsc.Checked = True Then
                    options = " ASC "
                Else
                    options = " DESC"
                End If

                If Me.txtID.Text.Length = 0 Then Return

                oSchedule.DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.AUTOMATION, Me.txtID.Text, options, False)
        End Select
    End Sub
End Class
