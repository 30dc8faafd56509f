#Region "Imports"
Imports System.IO
Imports Microsoft.Win32
Imports smtp.net.ActiveMailConstants
Imports System.Timers
#End Region


Partial Public Class frmSystemMonitor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks for confirmation, then empties the whole EventHistory table with no filter. On No,
    ''' nothing is deleted and the tree is left as it is.
    ''' </summary>
    Private Sub cmdEventclear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEventClear.Click
        Dim res As DialogResult

        res = MessageBox.Show("Delete all Event-Based Schedules' history?", Application.ProductName, _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If res = DialogResult.Yes Then
            Dim sSQL As String = "DELETE FROM EventHistory"

            ' The two False arguments are passed as they stand to the shared data layer. The
            ' call's result is ignored, so the success message below appears even if the delete
            ' did not happen.
            clsMarsData.WriteData(sSQL, False, False)

            ' Redraws the event tree straight away so the cleared history disappears without a
            ' manual refresh.
            cmdEventRefresh_Click(sender, e)

            MessageBox.Show("Event History cleared!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Runs from the package clear menu. It removes every package history record through the
    ''' scheduler, then redraws the package tree.
    ''' </summary>
    Private Sub cmdPackClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPackageClear.Click
        Dim res As DialogResult

        res = MessageBox.Show("Delete all Package history?", Application.ProductName, _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If res = DialogResult.Yes Then
            ' Deletion is done by the scheduler, keyed on the schedule type. No SQL is built here.
            oSchedule.DeleteAllHistory(clsMarsScheduler.enScheduleType.PACKAGE)
            cmdPackRefresh_Click(sender, e)
        End If

    End Sub
   
    ''' <summary>
    ''' Redraws the package history tree in the order chosen by the radio buttons: optPackageAsc
    ''' checked gives " ASC ", otherwise " DESC ". The third optional argument is left at its
    ''' default.
    ''' </summary>
    Private Sub cmdPackRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPackRefresh.Click
        If optPackageAsc.Checked = True Then
            grpSingleSort.Enabled = False
            ' The sort keyword is passed with a space on each side, exactly as the other history
            ' refresh handlers pass it.
            oSchedule.DrawScheduleHistory(tvPackage, clsMarsScheduler.enScheduleType.PACKAGE, , " ASC ")
            grpSingleSort.Enabled = True
        Else
            grpSingleSort.Enabled = False
            oSchedule.DrawScheduleHistory(tvPackage, clsMarsScheduler.enScheduleType.PACKAGE, , " DESC ")
            grpSingleSort.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the package refresh, but for single report schedules drawn into tvSingle.
    ''' optSingleAsc selects the order.
    ''' </summary>
    Private Sub cmdSingleRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSingleRefresh.Click
        If optSingleAsc.Checked = True Then
            ' grpSingleSort is disabled while the tree is rebuilt and enabled again afterwards, so
            ' its sort options cannot be changed mid-draw.
            grpSingleSort.Enabled = False
            oSchedule.DrawScheduleHistory(tvSingle, clsMarsScheduler.enScheduleType.REPORT, , " ASC ")
            grpSingleSort.Enabled = True
        Else
            grpSingleSort.Enabled = False
            oSchedule.DrawScheduleHistory(tvSingle, clsMarsScheduler.enScheduleType.REPORT, , " DESC ")
            grpSingleSort.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Confirmed clear-all for automation history, followed by a redraw of tvAutoHistory through
    ''' cmdAutoRefresh_Click.
    ''' </summary>
    Private Sub cmdAutoClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoClear.Click
        Dim res As DialogResult

        res = MessageBox.Show("Delete all Automation Schedules' history?", Application.ProductName, _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If res = DialogResult.Yes Then
            oSchedule.DeleteAllHistory(clsMarsScheduler.enScheduleType.AUTOMATION)
            cmdAutoRefresh_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Redraws automation history ascending or descending according to optAutoAsc.
    ''' </summary>
    Private Sub cmdAutoRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAutoRefresh.Click
        If optAutoAsc.Checked = True Then
            grpSingleSort.Enabled = False
            oSchedule.DrawScheduleHistory(tvAutoHistory, clsMarsScheduler.enScheduleType.AUTOMATION, , " ASC ")
            grpSingleSort.Enabled = True
        Else
            grpSingleSort.Enabled = False
            oSchedule.DrawScheduleHistory(tvAutoHistory, clsMarsScheduler.enScheduleType.AUTOMATION, , " DESC ")
            grpSingleSort.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Creates a refresh schedule for the node selected in tvObjects. It writes one RefresherAttr
    ''' row and, if the insert succeeds, shows the new schedule as a row in lsvSchedules.
    ''' </summary>
    Private Sub cmdAddSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddSchedule.Click
        Dim sObject As String

        ' With no node selected there is nothing to schedule, so the handler returns quietly.
        If tvObjects.SelectedNode Is Nothing Then Return

        Dim oTag As Object = tvObjects.SelectedNode.Tag

        ' The node tag holds "type:id". For example, "report:42" gives sObject "report" and nObjID
        ' 42. The string id is converted implicitly to Integer.
        Dim sElement() As String = oTag.Split(":")
        Dim nObjID As Integer = sElement(1)

        sObject = sElement(0)

        Dim sFrequency As String
        Dim dNextRun As Date
        Dim sFields As String
        Dim sValues As String
        Dim sSQL As String
        Dim lsvItem As ListViewItem
        Dim nRefreshID As Integer

        ' Only folder, desktop, report and package nodes can be scheduled. Any other type shows a
        ' warning and returns before anything is written.
        Select Case sObject.ToLower
            Case "folder", "desktop", "report", "package" 'valid options for now
                If optrDaily.Checked = True Then
                    sFrequency = "Daily"
                ElseIf optrWeekly.Checked = True Then
                    sFrequency = "Weekly"
                ElseIf optrMonthly.Checked = True Then
                    sFrequency = "Monthly"
                ElseIf optrYearly.Checked = True Then
                    sFrequency = "Yearly"
                End If

                ' The first run is today's date joined to the time picked in dtRunTime. For
                ' example, picking 06:30 today gives today at 06:30, which also becomes NextRun.
                dNextRun = ConDate(Now.Date) & " " & ConTime(dtRunTime.Value)
            Case Else
                MessageBox.Show("The selected object does not require refreshing. Please select a folder, report or package", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
        End Select


        ' The column order here must match the order of sValues below.
        sFields = "RefreshID,ObjectType,Frequency,ObjectName,ObjectID,NextRun,RepeatEvery,StartTime"

        ' A new id is generated before the insert. It is stored both in the row and in the list
        ' item's Tag, so the row can be deleted later.
        nRefreshID = clsMarsData.CreateDataID("", "")

        ' Text values are quoted, numeric ones are not. The node text goes through SQLPrepare, and
        ' RepeatEvery comes from txtzRpt.
        sValues = nRefreshID & ",'" & sObject & "','" & sFrequency & "','" & SQLPrepare(tvObjects.SelectedNode.Text) & "'," & nObjID & _
        ",'" & ConDateTime(dNextRun) & "'," & txtzRpt.Value & ",'" & ConTime(dtRunTime.Value) & "'"

        sSQL = "INSERT INTO  RefresherAttr (" & sFields & ") VALUES (" & sValues & ")"

        ' The list view is only updated when WriteData reports success, so the grid never shows a
        ' schedule that was not saved.
        If clsMarsData.WriteData(sSQL, True) = True Then
            lsvItem = New ListViewItem


            With lsvItem
                .Text = sObject
                .Tag = nRefreshID

                ' Subitems follow the list's column layout: name, frequency, an empty column, next
                ' run and repeat count.
                With .SubItems
                    .Add(tvObjects.SelectedNode.Text)
                    .Add(sFrequency)
                    .Add("")
                    .Add(dNextRun)
                    .Add(txtzRpt.Value)
                End With
            End With

            lsvSchedules.Items.Add(lsvItem)
        End If

    End Sub
    ''' <summary>
    ''' Deletes every selected refresh schedule by the RefreshID held in its Tag. A row leaves the
    ''' list only when its delete succeeds.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        If lsvSchedules.SelectedItems.Count = 0 Then Return

        Dim nRefresh As Integer
        Dim oItem As ListViewItem
        Dim sSQL As String

        For Each oItem In lsvSchedules.SelectedItems
            nRefresh = CType(oItem.Tag, Integer)

            sSQL = "DELETE FROM RefresherAttr WHERE RefreshID =" & nRefresh

            If clsMarsData.WriteData(sSQL, True) = True Then
                oItem.Remove()
            End If
        Next
    End Sub

    ''' <summary>
    ''' The four frequency handlers keep Label12's unit word in step with the chosen frequency. For
    ''' example, Weekly shows "weeks" beside the repeat count.
    ''' </summary>
    Private Sub optrDaily_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optrDaily.CheckedChanged
        If optrDaily.Checked = True Then Label12.Text = "days"
    End Sub

    Private Sub optrWeekly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optrWeekly.CheckedChanged
        If optrWeekly.Checked = True Then Label12.Text = "weeks"
    End Sub

    Private Sub optrMonthly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optrMonthly.CheckedChanged
        If optrMonthly.Checked = True Then Label12.Text = "months"
    End Sub

    Private Sub optrYearly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optrYearly.CheckedChanged
        If optrYearly.Checked = True Then Label12.Text = "years"
    End Sub

    ''' <summary>
    ''' Sorts lsvSchedules by the clicked column and marks the active column with a prefix: "&gt; "
    ''' for ascending, "&lt; " for descending.
    ''' </summary>
    Private Sub lsvSchedules_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsvSchedules.ColumnClick
        Dim clickedCol As ColumnHeader = Me.lsvSchedules.Columns(e.Column)
        Dim SortOrder As SortOrder
        ' On the first click no column is marked yet, so the sort starts ascending.
        If m_SortingColumn Is Nothing Then
            SortOrder = Windows.Forms.SortOrder.Ascending
        Else
            ' Clicking the same column again flips the order. "> Name" becomes descending, while
            ' "< Name" (anything not starting with "> ") goes back to ascending. A different
            ' column always starts ascending.
            If clickedCol.Equals(m_SortingColumn) Then
                If m_SortingColumn.Text.StartsWith("> ") Then
                    SortOrder = Windows.Forms.SortOrder.Descending
                Else
                    SortOrder = Windows.Forms.SortOrder.Ascending
                End If
            Else
                SortOrder = Windows.Forms.SortOrder.Ascending
            End If
            ' Strips the two-character prefix from the previously marked column, so only one
            ' header ever carries a marker.
            m_SortingColumn.Text = m_SortingColumn.Text.Substring(2)
        End If
        m_SortingColumn = clickedCol

        If SortOrder = Windows.Forms.SortOrder.Ascending Then
            ' Example: a first click on "Frequency" gives "> Frequency", and a second click gives
            ' "< Frequency".
            m_SortingColumn.Text = "> " + m_SortingColumn.Text
        Else
            m_SortingColumn.Text = "< " + m_SortingColumn.Text
        End If

        ' A new comparer is set for the clicked column index and direction, and Sort applies it at
        ' once.
        Me.lsvSchedules.ListViewItemSorter = New ListViewComparer(e.Column, SortOrder)
        Me.lsvSchedules.Sort()
    End Sub

    ''' <summary>
    ''' On each tick of the email queue timer, the queue processing runs. The timer is stopped when
    ''' the form closes.
    ''' </summary>
    Private Sub tmEmailQueue_Elapsed(ByVal sender As System.Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmEmailQueue.Elapsed
        EmailQueue()
    End Sub

    ''' <summary>
    ''' These two handlers reload the email log in the chosen order. They act only on the button
    ''' that became checked, so one change does not reload the log twice.
    ''' </summary>
    Private Sub optLogAsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLogAsc.CheckedChanged
        If optLogAsc.Checked = True Then
            EmailLog("asc")
        End If
    End Sub

    Private Sub optLogDesc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optLogDesc.CheckedChanged
        If optLogDesc.Checked = True Then
            EmailLog("desc")
        End If
    End Sub

    ''' <summary>
    ''' Redraws event history with the filter checkbox state, keeping the current order from
    ''' optDesc.
    ''' </summary>
    Private Sub chkEventFilter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEventFilter.CheckedChanged

        Dim oEvent As New clsMarsEvent

        If optDesc.Checked = True Then
            oEvent.DrawEventHistory(tvHistory, , " DESC ", chkEventFilter.Checked)
        Else
            oEvent.DrawEventHistory(tvHistory, , " ASC ", chkEventFilter.Checked)
        End If
    End Sub

    ''' <summary>
    ''' The filter handlers redraw their tree in the current order and pass the checkbox state as
    ''' the fifth argument, which the plain refresh buttons leave at its default.
    ''' </summary>
    Private Sub chkSingleSort_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSingleFilter.CheckedChanged
        If optSingleDesc.Checked = True Then
            oSchedule.DrawScheduleHistory(tvSingle, clsMarsScheduler.enScheduleType.REPORT, , " DESC ", chkSingleFilter.Checked)
        Else
            oSchedule.DrawScheduleHistory(tvSingle, clsMarsScheduler.enScheduleType.REPORT, , " ASC ", chkSingleFilter.Checked)
        End If
    End Sub

    Private Sub chkPackageFilter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPackageFilter.CheckedChanged
        If optPackageAsc.Checked = True Then
            oSchedule.DrawScheduleHistory(tvPackage, clsMarsScheduler.enScheduleType.PACKAGE, , " ASC ", chkPackageFilter.Checked)
        Else
            oSchedule.DrawScheduleHistory(tvPackage, clsMarsScheduler.enScheduleType.PACKAGE, , " DESC ", chkPackageFilter.Checked)
        End If
    End Sub

    Private Sub chkAutoFilter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoFilter.CheckedChanged
        If optAutoAsc.Checked = True Then
            oSchedule.DrawScheduleHistory(tvAutoHistory, clsMarsScheduler.enScheduleType.AUTOMATION, , " ASC ", chkAutoFilter.Checked)
        Else
            oSchedule.DrawScheduleHistory(tvAutoHistory, clsMarsScheduler.enScheduleType.AUTOMATION, , " DESC ", chkAutoFilter.Checked)
        End If
    End Sub

    ''' <summary>
    ''' Both timers are turned off when the form closes, so neither the email queue nor the schedule
    ''' monitor keeps firing afterwards.
    ''' </summary>
    Private Sub frmSystemMonitor_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing


        tmEmailQueue.Enabled = False
        tmScheduleMon.Enabled = False
    End Sub

    ''' <summary>
    ''' Stores the auto-refresh choice as 1 or 0 under "AutoRefresh". It also enables or disables
    ''' the controls in Panel1 to match.
    ''' </summary>
    Private Sub chkAutoRefresh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoRefresh.CheckedChanged
        Dim UI As clsMarsUI = New clsMarsUI

        UI.SaveRegistry("AutoRefresh", Convert.ToInt32(chkAutoRefresh.Checked))

        Panel1.Enabled = chkAutoRefresh.Checked
    End Sub

    ''' <summary>
    ''' A left click on the clear button opens its context menu at the click point, measured
    ''' relative to the button. Other mouse buttons are ignored.
    ''' </summary>
    Private Sub cmdSingleClear_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdSingleClear.MouseUp
        If e.Button <> MouseButtons.Left Then Exit Sub

        cmnuSingleClear.Show(cmdSingleClear, New Point(e.X, e.Y))
    End Sub

    ''' <summary>
    ''' Confirmed clear-all for single report history, followed by a redraw of tvSingle.
    ''' </summary>
    Private Sub mnuSingleClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSingleClearAll.Click
        Dim res As DialogResult

        res = MessageBox.Show("Delete all Single Schedule history?", Application.ProductName, _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If res = DialogResult.Yes Then
            oSchedule.DeleteAllHistory(clsMarsScheduler.enScheduleType.REPORT)
            cmdSingleRefresh_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Clears the history of the one report whose node is selected.
    ''' </summary>
    Private Sub mnuSingleClearSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSingleClearSel.Click
        Dim ReportID As Integer
        Dim sSQL As String

        If tvSingle.SelectedNode Is Nothing Then Exit Sub

        ' Only nodes whose Tag parses as an integer are report nodes. Any other node, or a node
        ' with no usable tag, makes the parse throw, and the handler exits without deleting.
        Try
            Int32.Parse(tvSingle.SelectedNode.Tag)
            ReportID = CInt(tvSingle.SelectedNode.Tag)
        Catch ex As Exception
            Exit Sub
        End Try

        ' Every ScheduleHistory row for that ReportID is removed.
        sSQL = "DELETE FROM ScheduleHistory WHERE ReportID =" & ReportID

        clsMarsData.WriteData(sSQL)

        ' Only the node's children are cleared, so the report node itself stays in the tree. Any
        ' error while clearing is ignored.
        Try
            tvSingle.SelectedNode.Nodes.Clear()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Same as clearing a single report's history, but keyed on PackID and applied to tvPackage.
    ''' </summary>
    Private Sub mnuPackageClearSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPackageClearSel.Click
        Dim PackID As Integer
        Dim sSQL As String

        If tvPackage.SelectedNode Is Nothing Then Exit Sub

        Try
            Int32.Parse(tvPackage.SelectedNode.Tag)
            PackID = CInt(tvPackage.SelectedNode.Tag)
        Catch ex As Exception
            Exit Sub
        End Try

        sSQL = "DELETE FROM ScheduleHistory WHERE PackID =" & PackID

        clsMarsData.WriteData(sSQL)

        Try
            tvPackage.SelectedNode.Nodes.Clear()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Opens the package clear menu on a left click. The automation clear button below works the
    ''' same way.
    ''' </summary>
    Private Sub cmdPackClear_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdPackClear.MouseUp
        If e.Button <> MouseButtons.Left Then Exit Sub

        cmnuPackageClear.Show(Me.cmdPackClear, New Point(e.X, e.Y))
    End Sub

    Private Sub cmdAutoClear_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdAutoClear.MouseUp
        If e.Button <> MouseButtons.Left Then Exit Sub

        cmnuAutoClear.Show(Me.cmdAutoClear, New Point(e.X, e.Y))
    End Sub

    ''' <summary>
    ''' Clears history for the selected automation node, keyed on AutoID. Nodes whose Tag is not an
    ''' integer are ignored.
    ''' </summary>
    Private Sub mnuAutoClearSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAutoClearSel.Click
        Dim AutoID As Integer
        Dim sSQL As String

        If tvAutoHistory.SelectedNode Is Nothing Then Exit Sub

        Try
            Int32.Parse(tvAutoHistory.SelectedNode.Tag)
            AutoID = CInt(tvAutoHistory.SelectedNode.Tag)
        Catch ex As Exception
            Exit Sub
        End Try

        sSQL = "DELETE FROM ScheduleHistory WHERE AutoID =" & AutoID

        clsMarsData.WriteData(sSQL)

        Try
            tvAutoHistory.SelectedNode.Nodes.Clear()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Saves the one-email-per-failure option to the registry as 1 or 0.
    ''' </summary>
    Private Sub chkOneEmailPerSchedule_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkOneEmailPerSchedule.CheckedChanged
        Dim oUI As clsMarsUI = New clsMarsUI

        oUI.SaveRegistry("OneEmailPerFailure", Convert.ToInt32(chkOneEmailPerSchedule.Checked))
    End Sub

    ''' <summary>
    ''' Each retention box saves its value to its own registry key on both TextChanged and
    ''' ValueChanged, so typing and spinning are both kept.
    ''' </summary>
    Private Sub txtKeepSingle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKeepSingle.TextChanged, txtKeepSingle.ValueChanged
        Dim oUI As clsMarsUI = New clsMarsUI

        oUI.SaveRegistry("KeepSingle", txtKeepSingle.Value)
    End Sub

    Private Sub txtKeepPack_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKeepPack.TextChanged, txtKeepPack.ValueChanged
        oUI.SaveRegistry("KeepPackage", txtKeepPack.Value)

    End Sub

    Private Sub txtKeepAuto_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAutoKeep.TextChanged, txtAutoKeep.ValueChanged
        oUI.SaveRegistry("KeepAuto", txtAutoKeep.Value)
    End Sub

    ''' <summary>
    ''' After confirmation, deletes crderror.log from the application folder. If the delete fails,
    ''' the error is shown and the displayed log is kept.
    ''' </summary>
    Private Sub cmdErrorLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdErrorLog.Click
        If MessageBox.Show("Clear the entire error log? This cannot be undone.", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Try
                File.Delete(sAppPath & "crderror.log")


            Catch ex As Exception
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End Try

            txtErrorLog.Text = String.Empty
        End If
    End Sub


    ''' <summary>
    ''' Saves the log retention value under "KeepLogs".
    ''' </summary>
    Private Sub txtKeepLogs_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKeepLogs.TextChanged, txtKeepLogs.ValueChanged
        oUI.SaveRegistry("KeepLogs", txtKeepLogs.Value)
    End Sub

    ''' <summary>
    ''' Runs the selected queued tasks by hand, one after another. Each task is dispatched by its
    ''' type, audited, and then removed from the queue.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExecute.Click
        Dim oThread As New clsMarsThreading
        Dim nSchedule As Integer
        Dim sType As String
        Dim oItem As ListViewItem
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        Try
            If lsvTaskManager.SelectedItems.Count = 0 Then Return

            ' AppStatus(True) here is paired with AppStatus(False) in Finally, so it is reset even
            ' when a task throws.
            AppStatus(True)

            For Each oItem In lsvTaskManager.SelectedItems
                ' Task tags hold "type:id". For example, "package:7" gives sType "package" and
                ' nSchedule 7.
                Dim oTag() As String = oItem.Tag.Split(":")

                sType = oTag(0)

                nSchedule = CInt(oTag(1))


                ' Updates the status column at once, before the task runs.
                oItem.SubItems(3).Text = "Manual execution..."

                Select Case sType.ToLower
                    Case "report"
                        oThread.xReportID = nSchedule

                        oSchedule.TaskManager("Add", nSchedule)

                        ' Reads the report's flags to choose which thread runs it.
                        SQL = "SELECT Dynamic, Bursting FROM ReportAttr WHERE ReportID =" & nSchedule

                        oRs = clsMarsData.GetData(SQL)

                        If Not oRs Is Nothing Then
                            If oRs.EOF = False Then
                                ' Dynamic is checked before Bursting. A report marked both ways
                                ' runs as dynamic, and a null flag counts as 0, which falls
                                ' through to the single schedule path.
                                If IsNull(oRs(0).Value, 0) = "1" Then
                                    oThread.DynamicScheduleThread()
                                    clsMarsAudit._LogAudit(oItem.Text, clsMarsAudit.ScheduleType.DYNAMIC, clsMarsAudit.AuditAction.EXECUTE)
                                ElseIf IsNull(oRs(1).Value, 0) = "1" Then
                                    oThread.BurstingScheduleThread()
                                    clsMarsAudit._LogAudit(oItem.Text, clsMarsAudit.ScheduleType.BURST, clsMarsAudit.AuditAction.EXECUTE)
                                Else
                                    oThread.SingleScheduleThread()
                                    clsMarsAudit._LogAudit(oItem.Text, clsMarsAudit.ScheduleType.SINGLES, clsMarsAudit.AuditAction.EXECUTE)
                                End If
                            End If
                            oRs.Close()
                        End If
                    ' Packages are registered with the task manager using 0 as the report id and
                    ' the package id in the third position, then run.
                    Case "package"
                        oThread.xPackID = nSchedule

                        oSchedule.TaskManager("Add", 0, nSchedule)

                        oThread.PackageScheduleThread()
                        clsMarsAudit._LogAudit(oItem.Text, clsMarsAudit.ScheduleType.PACKAGE, clsMarsAudit.AuditAction.EXECUTE)
                    ' Automation schedules go straight to their thread, with no task manager
                    ' entry.
                    Case "automation"
                        oThread.xAutoID = nSchedule
                        oThread.AutoScheduleThread()
                        clsMarsAudit._LogAudit(oItem.Text, clsMarsAudit.ScheduleType.AUTOMATION, clsMarsAudit.AuditAction.EXECUTE)
                End Select

                ' Runs for every selected item, including a report whose attribute row was not
                ' found.
                _RemoveFromQueue(nSchedule, sType, False)
            Next
        Catch ex As Exception
            ' An exception ends the loop, so later selected items are not run. The error goes to
            ' the shared handler with the method name and the stack trace line.
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
        Finally
            AppStatus(False)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the event history retention value under "KeepEvent".
    ''' </summary>
    Private Sub txtKeepEvent_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKeepEvent.TextChanged, txtKeepEvent.ValueChanged
        Dim oUI As clsMarsUI = New clsMarsUI

        oUI.SaveRegistry("KeepEvent", txtKeepEvent.Value)
    End Sub

    ''' <summary>
    ''' The remove button reuses the menu handler, so both paths delete schedules in the same way.
    ''' </summary>
    Private Sub cmdRemoveSchedule_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemoveSchedule.Click
        MenuItem2_Click(sender, e)
    End Sub

    ''' <summary>
    ''' When a history tab is opened, redraws its tree in ascending order and loads its retention
    ''' setting from the registry. The default is 14.
    ''' </summary>
    Private Sub tabHistory_SelectedTabChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.TabStripTabChangedEventArgs) Handles tabHistory.SelectedTabChanged
        Select Case e.NewTab.Text.ToLower
            Case "single"
                ' Until IsLoaded is True, switching tabs draws nothing and reads nothing.
                If IsLoaded = False Then Return

                oSchedule.DrawScheduleHistory(tvSingle, clsMarsScheduler.enScheduleType.REPORT, , " ASC ")

                Try
                    ' Setting Value raises the box's ValueChanged handler, which writes the value
                    ' straight back to the registry. If the read or the assignment throws, 14 is
                    ' used instead.
                    txtKeepSingle.Value = oUI.ReadRegistry("KeepSingle", 14)
                Catch
                    txtKeepSingle.Value = 14
                End Try
            Case "packages"

                If IsLoaded = False Then Return

                oSchedule.DrawScheduleHistory(tvPackage, clsMarsScheduler.enScheduleType.PACKAGE, , " ASC ")

                Try
                    txtKeepPack.Value = oUI.ReadRegistry("KeepPackage", 14)
                Catch
                    txtKeepPack.Value = 14
                End Try
            ' Event history is drawn through a new clsMarsEvent, and its retention setting is read
            ' through a new local clsMarsUI.
            Case "event-based"
                If IsLoaded = False Then Return

                Dim oEvent As New clsMarsEvent

                oEvent.DrawEventHistory(tvHistory, , "ASC")

                Dim oUI As New clsMarsUI

                Try
                    txtKeepEvent.Value = oUI.ReadRegistry("KeepEvent", 14)
                Catch
                    txtKeepEvent.Value = 14
                End Try
            ' Automation history follows the same steps, using the "KeepAuto" key and
            ' tvAutoHistory.
            Case "automation"
                If IsLoaded = False Then Return

                oSchedule.DrawScheduleHistory(tvAutoHistory, clsMarsScheduler.enScheduleType.AUTOMATION, , " ASC ")

                Try
                    txtAutoKeep.Value = oUI.ReadRegistry("KeepAuto", 14)
                Catch
                    txtAutoKeep.Value = 14
                End Try
        End Select
    End Sub

End Class
