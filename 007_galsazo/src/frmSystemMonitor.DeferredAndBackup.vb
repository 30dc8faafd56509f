Imports System.IO
Partial Public Class frmSystemMonitor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes one queued item off the queue and moves its schedule forward. For report, package or
    ''' automation, it finds the schedule and recomputes NextRun from the ScheduleAttr row, then
    ''' deletes the item's ThreadManager and TaskManager rows. Any other type falls through the
    ''' Select and nothing is done. If no ScheduleAttr row exists, nothing is updated or deleted.
    ''' </summary>
    Private Sub _RemoveFromQueue(ByVal nID As Integer, ByVal sType As String, ByVal Log As Boolean)
        Select Case sType.ToLower
            Case "report"
                Dim NextRun As Date
                Dim sCon As String
                Dim oData As ADODB.Recordset
                Dim nScheduleID As Integer

                ' GetScheduleID takes the id in the slot matching the type: report first, package
                ' second, automation third.
                nScheduleID = clsMarsScheduler.GetScheduleID(nID, 0, 0, 0)

                'remove task from task manager
                oSchedule.TaskManager("Remove", nID, 0, Log, False)

                ' Forward-only read of the schedule's settings. Its frequency, start, repeat and
                ' calendar columns feed GetNextRun below.
                oData = clsMarsData.GetData("SELECT * FROM ScheduleAttr WHERE ScheduleID = " & nScheduleID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oData IsNot Nothing Then
                    If oData.EOF = False Then
                        Dim RepeatAgain As String = ""
                        Dim RepeatDualSchedules As Boolean = False
                        Dim ExpiredDuplicates As Boolean = False

                        ' Decides whether a pending repeat still falls inside today's repeat
                        ' window. The candidate time comes from the second column of the first
                        ' selected lsvTaskManager row. Any conversion failure resets all three
                        ' flags to their defaults. Example: now 10:00, row time 14:30, repeatuntil
                        ' 17:00 gives EndDate today 17:00, so RepeatAgain holds 14:30 and
                        ' RepeatDualSchedules is True. With repeatuntil 12:00, ExpiredDuplicates
                        ' is True instead.
                        Try
                            Dim allowRepeat As Boolean = Convert.ToBoolean(oData("repeat").Value)
                            Dim RepeatTime As Date = Convert.ToDateTime(Me.lsvTaskManager.SelectedItems(0).SubItems(1).Text)
                            Dim EndDate As Date

                            If allowRepeat = True And RepeatTime > Now Then
                                ' Only the time part of repeatuntil is used; it is pinned to
                                ' today's date so it compares against a same-day repeat time.
                                EndDate = Convert.ToDateTime(Now.Date & " " & ConTime(oData("repeatuntil").Value))

                                If RepeatTime < EndDate Then
                                    RepeatAgain = ConDateTime(RepeatTime)
                                    RepeatDualSchedules = True
                                Else
                                    RepeatAgain = ""
                                    RepeatDualSchedules = False
                                    ExpiredDuplicates = True
                                End If
                            End If
                        Catch : RepeatAgain = "" : RepeatDualSchedules = False : ExpiredDuplicates = False
                        End Try

                        'reset compute the next runtime for this schedule
                        NextRun = oSchedule.GetNextRun(nScheduleID, oData("frequency").Value, oData("startdate").Value, _
                        oData("starttime").Value, Convert.ToBoolean(oData("repeat").Value), oData("repeatinterval").Value, oData("repeatuntil").Value, IsNull(oData("calendarname").Value, ""), ExpiredDuplicates, RepeatDualSchedules, RepeatAgain)

                        ' NextRun is written as the ConDate text and the ConTime text joined by a
                        ' space.
                        sCon = "UPDATE ScheduleAttr SET NextRun ='" & ConDate(NextRun) & " " & ConTime(NextRun) & "' WHERE ScheduleID = " & nScheduleID

                        clsMarsData.WriteData(sCon, True, False)

                        ' The in-progress thread row and the queued task row are deleted only
                        ' after NextRun is saved, keyed by ReportID for reports.
                        clsMarsData.WriteData("DELETE FROM ThreadManager WHERE ReportID = " & nID, False, False)

                        clsMarsData.WriteData("DELETE FROM TaskManager WHERE ReportID = " & nID, False, False)
                    End If

                End If
            Case "package"
                Dim NextRun As Date
                Dim sCon As String
                Dim oData As ADODB.Recordset
                Dim nScheduleID As Integer

                ' Package ids go in the second slot of GetScheduleID, and the same id is passed as
                ' the package argument to TaskManager.
                nScheduleID = clsMarsScheduler.GetScheduleID(0, nID, 0, 0)

                'remove task from task manager
                oSchedule.TaskManager("Remove", 0, nID, Log, False)

                oData = clsMarsData.GetData("SELECT * FROM ScheduleAttr WHERE ScheduleID = " & nScheduleID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oData IsNot Nothing Then
                    If oData.EOF = False Then
                        Dim RepeatAgain As String = ""
                        Dim RepeatDualSchedules As Boolean = False
                        Dim ExpiredDuplicates As Boolean = False

                        Try
                            Dim allowRepeat As Boolean = Convert.ToBoolean(oData("repeat").Value)
                            Dim RepeatTime As Date = Convert.ToDateTime(Me.lsvTaskManager.SelectedItems(0).SubItems(1).Text)
                            Dim EndDate As Date

                            If allowRepeat = True And RepeatTime > Now Then
                                EndDate = Convert.ToDateTime(Now.Date & " " & ConTime(oData("repeatuntil").Value))

                                If RepeatTime < EndDate Then
                                    RepeatAgain = ConDateTime(RepeatTime)
                                    RepeatDualSchedules = True
                                Else
                                    RepeatAgain = ""
                                    RepeatDualSchedules = False
                                    ExpiredDuplicates = True
                                End If
                            End If
                        Catch : RepeatAgain = "" : RepeatDualSchedules = False : ExpiredDuplicates = False
                        End Try

                        'reset compute the next runtime for this schedule
                        NextRun = oSchedule.GetNextRun(nScheduleID, oData("frequency").Value, oData("startdate").Value, _
                        oData("starttime").Value, Convert.ToBoolean(oData("repeat").Value), oData("repeatinterval").Value, oData("repeatuntil").Value, IsNull(oData("calendarname").Value, ""), ExpiredDuplicates, RepeatDualSchedules, RepeatAgain)

                        sCon = "UPDATE ScheduleAttr SET NextRun ='" & ConDate(NextRun) & " " & ConTime(NextRun) & "' WHERE ScheduleID = " & nScheduleID

                        clsMarsData.WriteData(sCon, True, False)

                        ' Package entries are keyed by PackID in both queue tables.
                        clsMarsData.WriteData("DELETE FROM ThreadManager WHERE PackID = " & nID, False, False)

                        clsMarsData.WriteData("DELETE FROM TaskManager WHERE PackID = " & nID, False, False)
                    End If

                End If
            Case "automation"
                Dim NextRun As Date
                Dim sCon As String
                Dim oData As ADODB.Recordset
                Dim nScheduleID As Integer

                ' Automation ids go in the third slot. This branch makes no TaskManager call. It
                ' writes its own history entry below, and only when Log is True.
                nScheduleID = clsMarsScheduler.GetScheduleID(0, 0, nID, 0)

                oData = clsMarsData.GetData("SELECT * FROM ScheduleAttr WHERE ScheduleID = " & nScheduleID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oData IsNot Nothing Then
                    If oData.EOF = False Then
                        Dim RepeatAgain As String = ""
                        Dim RepeatDualSchedules As Boolean = False
                        Dim ExpiredDuplicates As Boolean = False

                        Try
                            Dim allowRepeat As Boolean = Convert.ToBoolean(oData("repeat").Value)
                            Dim RepeatTime As Date = Convert.ToDateTime(Me.lsvTaskManager.SelectedItems(0).SubItems(1).Text)
                            Dim EndDate As Date

                            If allowRepeat = True And RepeatTime > Now Then
                                EndDate = Convert.ToDateTime(Now.Date & " " & ConTime(oData("repeatuntil").Value))

                                If RepeatTime < EndDate Then
                                    RepeatAgain = ConDateTime(RepeatTime)
                                    RepeatDualSchedules = True
                                Else
                                    RepeatAgain = ""
                                    RepeatDualSchedules = False
                                    ExpiredDuplicates = True
                                End If
                            End If
                        Catch : RepeatAgain = "" : RepeatDualSchedules = False : ExpiredDuplicates = False
                        End Try

                        'reset compute the next runtime for this schedule
                        NextRun = oSchedule.GetNextRun(nScheduleID, oData("frequency").Value, oData("startdate").Value, _
                        oData("starttime").Value, Convert.ToBoolean(oData("repeat").Value), oData("repeatinterval").Value, oData("repeatuntil").Value, IsNull(oData("calendarname").Value, ""), ExpiredDuplicates, RepeatDualSchedules, RepeatAgain)

                        sCon = "UPDATE ScheduleAttr SET NextRun ='" & ConDate(NextRun) & " " & ConTime(NextRun) & "' WHERE ScheduleID = " & nScheduleID

                        clsMarsData.WriteData(sCon, True, False)

                        'remove task from task manager
                        If Log = True Then
                            oSchedule.SetScheduleHistory(False, "User remove schedule from queue", 0, 0, nID, 0)
                        End If

                        ' Automation entries are keyed by AutoID in both queue tables.
                        clsMarsData.WriteData("DELETE FROM ThreadManager WHERE AutoID = " & nID, False, False)

                        clsMarsData.WriteData("DELETE FROM TaskManager WHERE AutoID = " & nID, False, False)
                    End If

                End If
        End Select
    End Sub

    ''' <summary>
    ''' Removes every selected queue row, logging each removal to history. The list row is dropped
    ''' even when its type matched no branch.
    ''' </summary>
    Private Sub mnuRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRemove.Click
        'remove schedules from the queue
        If lsvTaskManager.SelectedItems.Count = 0 Then Exit Sub

        Dim nID As Integer
        Dim sType As String

        For Each lsv As ListViewItem In lsvTaskManager.SelectedItems
            ' Tags have the form "type:id", e.g. "package:12" gives sType "package" and nID 12.
            ' The id part is converted implicitly to Integer.
            sType = lsv.Tag.Split(":")(0)
            nID = lsv.Tag.Split(":")(1)

            _RemoveFromQueue(nID, sType, True)

            lsv.Remove()
        Next
    End Sub
    ''' <summary>
    ''' Changing the filter reloads the schedule monitor with the new filter text.
    ''' </summary>
    Private Sub cmbFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFilter.SelectedIndexChanged
        ScheduleMonitor(cmbFilter.Text)
    End Sub

    ''' <summary>
    ''' Reloads lsvDefer from DeferDeliveryAttr, ordered by due date.
    ''' </summary>
    Public Sub DeferedList(Optional ByVal SortOrder As String = "ASC")
        If Me.IsLoaded = False Then Return

        ' Anything other than "DESC" (any letter case) becomes "ASC", so only those two words are
        ' appended to the SQL.
        If String.Compare(SortOrder, "DESC", True) <> 0 Then SortOrder = "ASC"

        Dim oRs As ADODB.Recordset
        Dim SQL As String
        Dim lsvItem As ListViewItem

        SQL = "SELECT * FROM DeferDeliveryAttr ORDER BY DueDate " & SortOrder

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' The old rows are cleared before painting is suspended, then rows are added one per
        ' record.
        Me.lsvDefer.Items.Clear()

        Me.lsvDefer.BeginUpdate()

        Try
            Do While oRs.EOF = False
                lsvItem = New ListViewItem

                With lsvItem
                    .Text = oRs("filename").Value
                    ' The Tag holds deferid. The deliver and remove handlers append it to their
                    ' SQL to find the destination and delete the row.
                    .Tag = oRs("deferid").Value

                    With .SubItems
                        .Add(oRs("filepath").Value)
                        .Add(Convert.ToString(oRs("duedate").Value))
                    End With
                    Me.lsvDefer.Items.Add(lsvItem)
                End With

                oRs.MoveNext()
            Loop

            ' If any read fails, the error goes to _ErrorHandle and the list keeps the rows added
            ' so far.
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        Finally
            Me.lsvDefer.EndUpdate()
            If oRs IsNot Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
        End Try
    End Sub



    ''' <summary>
    ''' CheckedChanged fires for the radio losing the check as well. Reloading only when Checked is
    ''' True avoids a second query per click.
    ''' </summary>
    Private Sub optDeferAsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDeferAsc.CheckedChanged
        If IsLoaded = False Then Exit Sub

        If optDeferAsc.Checked = True Then
            DeferedList("ASC")
        End If
    End Sub

    Private Sub optDeferDesc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDeferDesc.CheckedChanged
        If IsLoaded = False Then Exit Sub

        If optDeferDesc.Checked = True Then
            DeferedList("DESC")
        End If
    End Sub

    ''' <summary>
    ''' For each selected deferred item: reads its report and package ids, delivers it and records
    ''' history. It then runs the after-delivery tasks and deletes the row. Progress moves 60, 75,
    ''' 90, 95, 100, then back to 0 "Ready".
    ''' </summary>
    Private Sub mnuDeferDeliver_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeferDeliver.Click

        If Me.lsvDefer.SelectedItems.Count = 0 Then Exit Sub

        Dim oDelivery As New clsMarsReport

        Dim nReportID As Integer = 0
        Dim nPackID As Integer = 0
        Dim ScheduleID As Integer
        Dim SQL As String
        Dim Success As Boolean
        Dim oTasks As New clsMarsTask
        Dim oUI As New clsMarsUI

        For Each lsv As ListViewItem In Me.lsvDefer.SelectedItems
            nReportID = 0
            nPackID = 0
            oUI.BusyProgress(60, "Performing the requested action", False)

            ' Joins the deferred row to its destination to learn which report or package owns it.
            SQL = "SELECT x.ReportID,x.PackID FROM DeferDeliveryAttr d INNER JOIN DestinationAttr x ON " & _
            "d.DestinationID = x.DestinationID WHERE d.DeferID =" & lsv.Tag

            Dim oRs As ADODB.Recordset = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            Try
                If oRs.EOF = False Then
                    ' Column 0 is ReportID and column 1 is PackID.
                    nReportID = oRs(0).Value
                    nPackID = oRs(1).Value
                End If

                oRs.Close()
            Catch ex As Exception
                _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            End Try

            'deliver now
            Success = oDelivery.DeliverDefered(lsv.Tag)

            ' Only a successful delivery clears the item. On failure the row stays in
            ' DeferDeliveryAttr and in the list.
            If Success = True Then
                oUI.BusyProgress(75, "Getting schedule properties...", False)

                ' A positive report id picks the report's schedule; otherwise the package id is
                ' used. E.g. ReportID 0 and PackID 7 gives the schedule of package 7.
                If nReportID > 0 Then
                    ScheduleID = clsMarsScheduler.GetScheduleID(nReportID, 0, 0, 0)
                Else
                    ScheduleID = clsMarsScheduler.GetScheduleID(0, nPackID, 0, 0)
                End If

                oUI.BusyProgress(90, "Setting schedule history...", False)

                oSchedule.SetScheduleHistory(True, "Deferred delivery peformed successfully", nReportID, nPackID, 0, 0)

                oUI.BusyProgress(95, "Performing custom actions...", False)

                ' Runs the schedule's custom tasks set for the AFTERDEL run time. This needs the
                ' ScheduleID resolved above.
                oTasks.TaskPreProcessor(ScheduleID, clsMarsTask.enRunTime.AFTERDEL)

                oUI.BusyProgress(100, "Cleaning up...", False)

                ' Deleting the deferred row last means the item is only dropped after history and
                ' custom tasks have run.
                clsMarsData.WriteData("DELETE FROM DeferDeliveryAttr WHERE DeferID =" & lsv.Tag, False, False)

                lsv.Remove()

                oUI.BusyProgress(0, "Ready", True)

                MessageBox.Show("Report delivered successfully!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else
                ' The failure details come from the gError fields. The history entry is written
                ' against the report id only.
                oUI.BusyProgress(0, "Ready", True)
                _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, "", False)
                oSchedule.SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", nReportID, 0, 0, 0)
            End If
        Next
    End Sub

    ''' <summary>
    ''' After one Yes/No confirmation, it records a history entry and deletes each selected deferred
    ''' delivery. No delivery is attempted.
    ''' </summary>
    Private Sub mnuDeferRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeferRemove.Click

        If Me.lsvDefer.SelectedItems.Count = 0 Then Exit Sub

        Dim res As DialogResult = MessageBox.Show("Remove the selected delivery from the list?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If res = Windows.Forms.DialogResult.No Then Exit Sub

        For Each lsv As ListViewItem In lsvDefer.SelectedItems
            Dim SQL As String = "SELECT x.ReportID FROM DeferDeliveryAttr d INNER JOIN DestinationAttr x ON " & _
            "d.DestinationID = x.DestinationID WHERE d.DeferID =" & lsv.Tag
            Dim nReportID As Integer
            Dim ScheduleID As Integer

            Dim oData As ADODB.Recordset = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            Try
                ' With no matching destination, nReportID stays 0 and history is written with a
                ' zero report id.
                If oData.EOF = False Then nReportID = oData(0).Value

                oData.Close()

                ScheduleID = clsMarsScheduler.GetScheduleID(nReportID, 0, 0, 0)

                ' History is written before the delete. If the delete throws, the error is
                ' reported and the list row is kept.
                oSchedule.SetScheduleHistory(False, "Deferred delivery removed from queue by user", nReportID, 0, 0, 0)

                clsMarsData.WriteData("DELETE FROM DeferDeliveryAttr WHERE DeferID =" & lsv.Tag, False, False)

                lsv.Remove()
            Catch ex As Exception
                _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            End Try
        Next


    End Sub

    ''' <summary>
    ''' Each frequency option sets the unit shown after both the repeat interval and the keep-for
    ''' count, e.g. Weekly shows "weeks" for both.
    ''' </summary>
    Private Sub optDaily_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDaily.CheckedChanged
        If optDaily.Checked = True Then
            Label5.Text = "days"
            Label9.Text = "days"
        End If
    End Sub

    Private Sub optWeekly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWeekly.CheckedChanged
        If optWeekly.Checked = True Then
            Label5.Text = "weeks"
            Label9.Text = "weeks"
        End If
    End Sub

    Private Sub optMonthly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optMonthly.CheckedChanged
        If optMonthly.Checked = True Then
            Label5.Text = "months"
            Label9.Text = "months"
        End If
    End Sub

    Private Sub optYearly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optYearly.CheckedChanged
        If optYearly.Checked = True Then
            Label5.Text = "years"
            Label9.Text = "years"
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a backup folder and stores it in UNC form where _CreateUNC can convert
    ''' it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim fb As New FolderBrowserDialog

        fb.Description = "Please select the path to backup to (a subfolder will be created for each backup)"
        fb.ShowNewFolderButton = False
        fb.ShowDialog()

        ' A cancelled dialog leaves SelectedPath empty, so the current path is kept.
        If fb.SelectedPath.Length = 0 Then Return

        txtPath.Text = _CreateUNC(fb.SelectedPath)
    End Sub

    ''' <summary>
    ''' Saves the backup schedule as a one-row XML file, backup.xml, in the application folder. Any
    ''' existing file is replaced.
    ''' </summary>
    Private Sub cmdSaveBackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveBackup.Click
        Dim sPath As String = sAppPath & "backup.xml"
        Dim oRs As ADODB.Recordset

        If txtPath.Text.Length = 0 Then
            ep.SetError(txtPath, "Please select the backup path")
            txtPath.Focus()
            Return
        End If

        ' The old file is deleted first so CreateXML writes a fresh file. A failed delete is
        ' ignored.
        If IO.File.Exists(sPath) = True Then
            Try
                IO.File.Delete(sPath)
            Catch
            End Try
        End If

        ' A disconnected recordset with no connection, built only to hold one record for the XML
        ' file.
        oRs = New ADODB.Recordset

        With oRs
            .Fields.Append("Frequency", ADODB.DataTypeEnum.adVarChar, 50, ADODB.FieldAttributeEnum.adFldUnspecified)
            .Fields.Append("RunTime", ADODB.DataTypeEnum.adVarChar, 50, ADODB.FieldAttributeEnum.adFldUnspecified)
            .Fields.Append("RepeatEvery", ADODB.DataTypeEnum.adInteger, , ADODB.FieldAttributeEnum.adFldUnspecified)
            .Fields.Append("BackupPath", ADODB.DataTypeEnum.adVarWChar, 255, ADODB.FieldAttributeEnum.adFldUnspecified)
            .Fields.Append("NextRun", ADODB.DataTypeEnum.adDate, 50, ADODB.FieldAttributeEnum.adFldUnspecified)
            .Fields.Append("KeepFor", ADODB.DataTypeEnum.adInteger, , ADODB.FieldAttributeEnum.adFldUnspecified)

            .Open()

            .AddNew()

            ' If no frequency option is checked, Frequency is left unset.
            If optDaily.Checked = True Then
                .Fields("frequency").Value = "Daily"
            ElseIf optWeekly.Checked = True Then
                .Fields("frequency").Value = "Weekly"
            ElseIf optMonthly.Checked = True Then
                .Fields("frequency").Value = "Monthly"
            ElseIf optYearly.Checked = True Then
                .Fields("frequency").Value = "Yearly"
            End If

            ' The run time is stored as 24-hour text, e.g. 11:05 PM becomes "23:05:00".
            .Fields("runtime").Value = dtBackup.Value.ToString("HH:mm:ss")

            ' The first NextRun is today's date plus the chosen time, e.g. picking 23:00 at 10:00
            ' today gives today 23:00. This happens even if that time has already passed.
            .Fields("nextrun").Value = Now.Date & " " & dtBackup.Value.ToString("HH:mm:ss")
            .Fields("repeatevery").Value = txtInterval.Value
            .Fields("backuppath").Value = txtPath.Text
            .Fields("KeepFor").Value = txtKeep.Value

            .Update()

            ' Write the one-row recordset to backup.xml.
            clsMarsData.CreateXML(oRs, sPath)

            MessageBox.Show("Scheduled backup saved successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End With
    End Sub

    Private Sub txtPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPath.TextChanged
        ' Clears the marker set by cmdSaveBackup once the path is edited.
        ep.SetError(sender, String.Empty)
    End Sub


    ''' <summary>
    ''' Enables or disables the backup settings and the save button to match the check box. The
    ''' state is saved to the registry at once.
    ''' </summary>
    Private Sub chkBackups_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBackups.CheckedChanged
        GroupBox3.Enabled = chkBackups.Checked
        cmdSaveBackup.Enabled = chkBackups.Checked

        Dim oUI As New clsMarsUI
        ' Stored as an integer, 1 when checked and 0 when not.
        oUI.SaveRegistry("AutoBackUp", Convert.ToInt32(chkBackups.Checked), False, "")
    End Sub

    ''' <summary>
    ''' Each timer tick refreshes the schedule monitor with the current filter text.
    ''' </summary>
    Private Sub tmScheduleMon_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmScheduleMon.Elapsed
        Me.ScheduleMonitor(Me.cmbFilter.Text)
    End Sub

    ''' <summary>
    ''' Keeps the first selected row's text in oPersist, or an empty string when the selection is
    ''' cleared.
    ''' </summary>
    Private Sub lsvTaskManager_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvTaskManager.SelectedIndexChanged
        If lsvTaskManager.SelectedItems.Count > 0 Then
            oPersist = lsvTaskManager.SelectedItems(0).Text
        Else : oPersist = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Redraws the event history tree, ascending when optAsc is checked and descending otherwise.
    ''' </summary>
    Private Sub cmdEventRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEventRefresh.Click
        Dim oEvent As New clsMarsEvent

        If optAsc.Checked = True Then
            oEvent.DrawEventHistory(tvHistory, 0, "ASC", False)
        Else
            oEvent.DrawEventHistory(tvHistory, 0, "DESC", False)
        End If

    End Sub
End Class
