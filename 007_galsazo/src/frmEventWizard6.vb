Imports Microsoft.Win32
Imports System.IO
Imports System.Data.OleDb

''' <summary>
''' Drives a seven-panel wizard for an event-based schedule: all step panels sit at the same spot,
''' and the one brought to front is the visible step. The counter nStep, raised by cmdNext_Click and
''' lowered by cmdBack_Click, decides which panel and header text to show. The two handlers must
''' mirror each other because the Step3 choice changes the path. While editing, the conditions,
''' reports and tasks controls all use event ID 99999. cmdFinish_Click inserts the EventAttr6 row
''' under a new ID, moves every row keyed 99999 onto that ID and links any chosen existing
''' schedules.
''' </summary>
Public Class frmEventWizard6
    Inherits System.Windows.Forms.Form
    Dim CurrentStep As String = ""
    Private Const m_Step1 As String = "Step 1: Schedule Details"
    Private Const m_Step2 As String = "Step 2: Schedule Conditions"
    Private Const m_Step3 As String = "Step 3: Report Type"
    Private Const m_Step4 As String = "Step 4: Select schedules"
    Private Const m_Step5 As String = "Step 4: Add Reports"
    Private Const m_step6 As String = "Step 5: Custom Tasks"
    Private Const m_Step7 As String = "Step 6: Execution Flow"
    ''' <summary>
    ''' Wizard position, which is not the panel number: 1=Step1, 2=Step2, 3=Step3, 4=Step4 or Step5,
    ''' 5=Step6 (tasks), 6=Step7 (flow).
    ''' </summary>
    Dim nStep As Integer = 1
    Private Sub frmEventWizard6_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Editions below ENTERPRISEPROPLUS get the upgrade prompt and the form closes before any
        ' setup or database work runs.
        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            Me.Close()
            Exit Sub
        End If

        FormatForWinXP(Me)

        Step1.BringToFront()
        CurrentStep = Step1.Name

        Dim oUI As New clsMarsUI

        ' Fills the tree that Step4 picks existing schedules from; the Expand call below expects
        ' BuildTree to have produced at least one root node.
        oUI.BuildTree(tvSchedules, True, False)

        UcTasks1.ShowAfterType = False
        UcTasks1.m_eventBased = True
        ' Same ID the designer gives UcConditions1 and UcReports1, so tasks land under the key
        ' that cmdFinish_Click rewrites in the Tasks table.
        UcTasks1.m_eventID = 99999
        UcTasks1.lsvTasks.HeaderStyle = ColumnHeaderStyle.None


        tvSchedules.Nodes(0).Expand()
        lblStep.Text = m_Step1

        ' Starts in the caller's folder when one is set, keeping the folder ID in Tag the same way
        ' btnBrowse_Click does.
        If gParentID > 0 And gParent.Length > 0 Then
            txtLocation.Text = gParent
            txtLocation.Tag = gParentID
        End If
        clsMarsData.DataItem.CleanDB()

        ' List items take their ImageIndex from tree nodes, so these indexes point into gImages
        ' and not the designer's imgFolders.
        lsvSchedules.SmallImageList = gImages
        lsvSchedules.LargeImageList = gImages

        clsMarsEvent.currentEventID = 99999
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click

        ' Each case shows the panel one position earlier, and the shared decrement at the end
        ' lowers nStep to match.
        Select Case nStep
            Case Is = 6
                Step6.BringToFront()
                cmdNext.Visible = True
                cmdFinish.Visible = False
                lblStep.Text = m_step6
            Case Is = 5
                If optExisting.Checked = True Then
                    Step4.BringToFront()
                    lblStep.Text = m_Step4
                ElseIf optNone.Checked = True Then
                    Step3.BringToFront()
                    lblStep.Text = m_Step3

                    nStep -= 1
                Else
                    Step5.BringToFront()
                    lblStep.Text = m_Step5
                End If

            Case Is = 4
                Step3.BringToFront()
                lblStep.Text = m_Step3
            Case Is = 3
                Step2.BringToFront()
                lblStep.Text = m_Step2
            Case Is = 2
                Step1.BringToFront()
                lblStep.Text = m_Step1

                ' Back to the first page, where there is nothing left to go back to.
                cmdBack.Enabled = False
        End Select

        nStep -= 1
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Select Case nStep
            Case Is = 1
                'check that the title is ok
                If txtName.Text.Length = 0 Then
                    ep.SetError(txtName, "Please enter the schedule name")
                    txtName.Focus()
                    Exit Sub
                ElseIf txtLocation.Text.Length = 0 Then
                    ep.SetError(txtLocation, "Please select the schedule location")
                    txtLocation.Focus()
                    Exit Sub
                ElseIf clsMarsData.IsDuplicate("EventAttr", "EventName", txtName.Text, True) = True Then
                    ep.SetError(txtName, "An event-based schedule with this name already exists")
                    txtName.Focus()
                    Exit Sub
                ElseIf clsMarsData.IsDuplicate("EventAttr6", "EventName", txtName.Text, True) = True Then
                    ep.SetError(txtName, "An event-based schedule with this name already exists")
                    txtName.Focus()
                    Exit Sub
                Else
                    Step2.BringToFront()
                    cmdBack.Enabled = True
                    lblStep.Text = m_Step2
                End If
            Case Is = 2
                ' At least one condition and an ANY/ALL choice are required; the choice goes into
                ' the AnyAll column on finish.
                If UcConditions1.lsvConditions.Items.Count = 0 Then
                    ep.SetError(UcConditions1.lsvConditions, "Please add at least one event.")
                    Exit Sub
                ElseIf cmbAnyAll.Text.Length = 0 Then
                    ep.SetError(cmbAnyAll, "Please specify a value for this field")
                    cmbAnyAll.Focus()
                    Exit Sub
                Else
                    Step3.BringToFront()
                    lblStep.Text = m_Step3
                End If
            Case Is = 3
                If optExisting.Checked = True Then
                    Step4.BringToFront()
                    lblStep.Text = m_Step4
                ElseIf optNone.Checked = True Then
                    Step6.BringToFront()
                    lblStep.Text = m_step6

                    nStep += 1
                Else
                    Step5.BringToFront()
                    lblStep.Text = m_Step5
                End If
            Case Is = 4
                ' Position 4 is reached only for Existing or New Reports. Whichever list that
                ' choice feeds must not be empty.
                If optExisting.Checked = True Then
                    If lsvSchedules.Items.Count = 0 Then
                        ep.SetError(btnAdd, "Please select an existing schedule to execute when conditions are met")
                        btnAdd.Focus()
                        Exit Sub
                    End If
                Else
                    If RadioButton2.Checked = True Then
                        If UcReports1.lsvReports.Items.Count = 0 Then
                            ep.SetError(UcReports1.cmdAddReport, "Please add a report to be produced when conditions are met")
                            UcReports1.cmdAddReport.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                Step6.BringToFront()
                lblStep.Text = m_step6
            Case Is = 5
                ' The execution-flow control is disabled when there are no tasks or no reports or
                ' schedules to order them against. ucFlow.m_ExecutionFlow is still saved; the
                ' designer sets it to "AFTER".
                If UcTasks1.lsvTasks.Items.Count = 0 Or optNone.Checked Then
                    ucFlow.Enabled = False
                Else
                    ucFlow.Enabled = True
                End If

                Step7.BringToFront()
                lblStep.Text = m_Step7

                ' Finish sits on top of Next, so swapping their visibility turns the last page's
                ' button into Finish; cmdBack_Click case 6 swaps them back.
                cmdNext.Visible = False
                cmdFinish.Visible = True
        End Select

        nStep += 1
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim oFolder As frmFolders = New frmFolders
        ' Ret(0) is the folder path shown to the user; Ret(1) goes into Tag and becomes the Parent
        ' column value on finish.
        Dim Ret() As String = oFolder.GetFolder("Please select the folder")

        Me.txtLocation.Text = Ret(0)
        Me.txtLocation.Tag = Ret(1)
    End Sub

    ''' <summary>
    ''' Shared by both Step 1 boxes, and it only checks the box that changed. The full check of both
    ''' fields runs in cmdNext_Click.
    ''' </summary>
    Private Sub txtLocation_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLocation.TextChanged, txtName.TextChanged
        Dim oTxt As TextBox = sender

        If oTxt.Text.Length = 0 Then
            cmdNext.Enabled = False
        Else
            cmdNext.Enabled = True
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If Me.tvSchedules.SelectedNode Is Nothing Then Exit Sub

        Dim newX As ListViewItem
        Dim oNode As TreeNode = tvSchedules.SelectedNode
        ' Tree node tags have the form "type:id". Only the lowercased type part is used to reject
        ' folders, the desktop and smart folders.
        Dim SType As String = oNode.Tag

        SType = SType.Split(":")(0).ToLower

        If SType = "folder" Or SType = "desktop" Or SType = "smartfolder" Then Exit Sub

        ' Skips a schedule already in the list with the same text and tag.
        For Each controllist As ListViewItem In Me.lsvSchedules.Items
            If controllist.Text = oNode.Text And controllist.Tag = oNode.Tag Then
                Exit Sub
            End If
        Next

        newX = New ListViewItem()
        newX.Text = oNode.Text
        newX.Tag = oNode.Tag
        newX.ImageIndex = oNode.ImageIndex

        lsvSchedules.Items.Add(newX)
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If Me.lsvSchedules.SelectedItems.Count = 0 Then Exit Sub

        For Each item As ListViewItem In Me.lsvSchedules.SelectedItems
            ' Removes the placeholder EventSubAttr rows (EventID 99999) keyed by the id part of the
            ' tag before dropping the item; the tag must contain a colon or the index fails.
            clsMarsData.WriteData("DELETE FROM EventSubAttr WHERE ReportID=" & item.Tag.split(":")(1) & " AND EventID = 99999", False, False)
            item.Remove()
        Next
    End Sub

    Private Sub cmbAnyAll_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAnyAll.SelectedIndexChanged
        ep.SetError(cmbAnyAll, "")
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancel runs the same CleanDB call as load before closing.
        clsMarsData.DataItem.CleanDB()
        Me.Close()
    End Sub

    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        Dim SQL As String
        Dim nEventID As Integer
        Dim lsv As ListViewItem

        ' The new event's ID; every row saved under 99999 is moved onto it below.
        nEventID = clsMarsData.CreateDataID("", "")

        SQL = "EventID,EventName,Description,Keyword,Parent," & _
        "Status,Owner,DisabledDate,ScheduleType," & _
        "AnyAll,ExecutionFlow"

        Dim schedType As String

        If optNone.Checked = True Then
            schedType = "None"
        ElseIf optExisting.Checked = True Then
            schedType = "Existing"
        Else
            schedType = "New"
        End If

        Dim sVals As String

        ' Text fields pass through SQLPrepare, while Parent (the folder ID from Tag) and Status go
        ' in unquoted. Convert.ToInt32 turns Checked=True into 1 and False into 0.
        sVals = nEventID & "," & _
        "'" & SQLPrepare(txtName.Text) & "'," & _
        "'" & SQLPrepare(txtDescription.Text) & "'," & _
        "'" & SQLPrepare(txtKeyword.Text) & "'," & _
        Me.txtLocation.Tag & "," & _
        Convert.ToInt32(chkStatus.Checked) & "," & _
        "'" & SQLPrepare(gUser) & "'," & _
        "'" & Now & "'," & _
        "'" & schedType & "'," & _
        "'" & cmbAnyAll.Text & "'," & _
        "'" & ucFlow.m_ExecutionFlow & "'"

        ' The condition, report and task rows are moved onto the new ID, and schedule links
        ' written, only if this insert returns True.
        If clsMarsData.DataItem.InsertData("EventAttr6", SQL, sVals, True) = True Then

            SQL = "UPDATE EventConditions SET " & _
            "EventID = " & nEventID & " WHERE EventID = 99999"

            clsMarsData.WriteData(SQL, True, False)

            SQL = "UPDATE ReportAttr SET " & _
            "PackID = " & nEventID & " WHERE PackID = 99999"

            clsMarsData.WriteData(SQL, True, False)

            SQL = "UPDATE Tasks SET " & _
            "ScheduleID = " & nEventID & " WHERE ScheduleID = 99999"

            clsMarsData.WriteData(SQL, True, False)

            If optExisting.Checked = True Then

                SQL = "ID,EventID,ScheduleID,ScheduleType"

                clsMarsUI.MainUI.BusyProgress(90, "Saving schedules for event...", False)

                ' A tag such as "Report:42" gives SType "Report" and nSchedID 42, and each link
                ' row gets its own new ID.
                For Each lsv In lsvSchedules.Items
                    Dim nSchedID As Integer = lsv.Tag.Split(":")(1)
                    Dim SType As String = lsv.Tag.Split(":")(0)

                    sVals = clsMarsData.CreateDataID("", "") & "," & _
                    nEventID & "," & _
                    nSchedID & "," & _
                    "'" & SType & "'"

                    ' Stops at the first failed insert, so later schedules in the list are not
                    ' linked.
                    If clsMarsData.DataItem.InsertData("EventSchedule", SQL, sVals, True) = False Then Exit For
                Next
            End If
        Else
            Exit Sub
        End If

        ' Closes before the tree refresh. Any error while finding the new schedule's folder in the
        ' main window's tree is caught and ignored.
        Me.Close()

        Try
            Dim LastNode As Integer = Me.txtLocation.Text.Split("\").GetUpperBound(0)
            Dim oTree As TreeView = MarsGlobal.oWindow(nWindowCurrent).tvFolders

            oTree.SelectedNode = Nothing
            clsMarsUI.MainUI.FindNode("Folder:" & Me.txtLocation.Tag, oTree, oTree.Nodes(0))

        Catch : End Try

        ' Logs the creation under the typed name once the save attempt has finished.
        clsMarsAudit._LogAudit(Me.txtName.Text, clsMarsAudit.ScheduleType.EVENTS, clsMarsAudit.AuditAction.CREATE)
    End Sub
End Class
