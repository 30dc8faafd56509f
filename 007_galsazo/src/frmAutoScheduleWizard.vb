''' <summary>
''' Walks the user through three panels stacked at the same spot, bringing one to the front per
''' step, while nStep records which panel is showing so Next and Back know where they are. Finish
''' saves an AutomationAttr row and a ScheduleAttr row built from the ucSet control, then moves
''' Tasks and ScheduleOptions rows stored under ScheduleID 99999 (the ID the tasks control gets in
''' the designer) onto the new schedule. It then grants the view to non-admin users, closes the
''' form, refreshes and reselects the folder in the current window, and audits the creation.
''' </summary>
Public Class frmAutoScheduleWizard
    ''' <summary>
    ''' Ranges from 0 to 2. Next and Back both branch on the value before changing it, then add or
    ''' subtract one.
    ''' </summary>
    Dim nStep As Integer = 0
    Dim oData As New clsMarsData
    Const S1 = "Step 1: Schedule Name"
    Const S2 = "Step 2: Schedule Setup"
    Const S3 = "Step 3: Custom Tasks"
    Private Sub frmAutoScheduleWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Editions below 3 are sent to the upgrade prompt and the wizard closes before any setup
        ' runs.
        If gnEdition < 3 Then
            _NeedUpgrade(gEdition.GOLD)
            Me.Close()
            Exit Sub
        End If

        FormatForWinXP(Me)

        Step1.BringToFront()
        lblStep.Text = S1

        ' Runs before the user can add anything in step 3.
        clsMarsData.DataItem.CleanDB()
        UcTasks.ShowAfterType = False
        UcTasks.oAuto = True
        UcTasks.lsvTasks.HeaderStyle = ColumnHeaderStyle.None

        ' The folder is filled in only when both the ID and the name are set. Tag holds the folder
        ' ID that Finish writes as the Parent column.
        If gParentID > 0 And gParent.Length > 0 Then
            txtFolder.Text = gParent
            txtFolder.Tag = gParentID
        End If

    End Sub

    ''' <summary>
    ''' Step 0 checks, in this order, for an empty name, an empty folder and a name already in
    ''' AutomationAttr. The first failure marks the field and returns before nStep changes, so the
    ''' wizard stays on step 1.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Select Case nStep
            Case 0
                If txtName.Text.Length = 0 Then
                    ep.SetError(txtName, "Please set a name for this schedule")
                    txtName.Focus()
                    Exit Sub
                ElseIf txtFolder.Text.Length = 0 Then
                    ep.SetError(txtFolder, "Please select the parent folder for the schedule")
                    txtFolder.Focus()
                    Exit Sub
                ElseIf clsMarsData.IsDuplicate("AutomationAttr", "AutoName", txtName.Text, True) = True Then
                    ep.SetError(txtName, "An automation schedule already exist with this name")
                    txtName.Focus()
                    Exit Sub
                Else
                    cmdBack.Enabled = True

                    Step2.BringToFront()
                    lblStep.Text = S2
                End If
            Case 1
                ' ValidateSchedule returning False keeps the wizard on step 2 without moving
                ' nStep.
                If ucSet.ValidateSchedule = False Then Exit Sub

                Step3.BringToFront()
                cmdNext.Visible = False
                cmdFinish.Visible = True
                lblStep.Text = S3
            Case 2
        End Select

        nStep += 1

    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' Clears the error icon that Next set on the name box as soon as the user edits the name.
        ep.SetError(sender, "")
    End Sub

    Private Sub cmdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        Dim sPath() As String
        Dim oFolder As frmFolders

        ep.SetError(txtFolder, "")

        oFolder = New frmFolders

        ReDim sPath(1)

        ' Element 0 is the folder path shown to the user and element 1 the ID kept in Tag. An
        ' empty path or "Desktop" keeps the previous choice.
        sPath = oFolder.GetFolder("Please select the folder")

        If sPath(0) = "" Or sPath(0) = "Desktop" Then
            Exit Sub
        Else
            txtFolder.Text = sPath(0)
            txtFolder.Tag = sPath(1)
        End If

    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' Going back from step 3 restores Next and hides Finish. Going back from step 2 disables
        ' Back, because step 1 is the first panel.
        Select Case nStep
            Case 2
                Step2.BringToFront()
                cmdNext.Visible = True
                cmdFinish.Visible = False
                lblStep.Text = S2
            Case 1
                Step1.BringToFront()
                cmdBack.Enabled = False
                lblStep.Text = S1
        End Select

        nStep -= 1

    End Sub

    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        Dim nAutoID As Integer
        Dim bWrote As Boolean
        Dim sSQL, sVals, sCols As String
        Dim nScheduleID As Long

        ' An empty task list blocks saving. Finish is disabled next so a second click can't start
        ' another insert.
        If UcTasks.lsvTasks.Items.Count = 0 Then
            ep.SetError(UcTasks, "Please add a custom action")
            Exit Sub
        Else
            cmdFinish.Enabled = False
            nAutoID = clsMarsData.CreateDataID("", "")

            sCols = "AutoID, AutoName, Parent,Owner"

            ' Tag is put into the SQL without quotes, so it must hold the numeric folder ID. Text
            ' fields go through SQLPrepare first.
            sVals = nAutoID & ", '" & SQLPrepare(txtName.Text) & "'," & txtFolder.Tag & "," & "'" & SQLPrepare(gUser) & "'"

            sSQL = "INSERT INTO AutomationAttr (" & sCols & ") VALUES (" & sVals & ")"

            bWrote = clsMarsData.WriteData(sSQL, True, False)

            ' On failure, rows keyed by the new IDs are deleted and Finish is re-enabled so the
            ' user can retry.
            If bWrote = False Then
                clsMarsData.WriteData("DELETE FROM AutomationAttr WHERE AutoID =" & nAutoID, True, False)
                clsMarsData.WriteData("DELETE FROM ScheduleAttr WHERE AutoID =" & nAutoID, True, False)
                clsMarsData.WriteData("DELETE FROM Tasks WHERE ScheduleID =" & nScheduleID, True, False)
                clsMarsData.WriteData("DELETE FROM ScheduleOptions WHERE ScheduleID =" & nScheduleID, True, False)
                cmdFinish.Enabled = True
                Exit Sub
            End If

            nScheduleID = clsMarsData.CreateDataID("", "")

            sCols = "ScheduleID,Frequency,StartDate,EndDate,NextRun,StartTime," & _
            "Repeat,RepeatInterval,RepeatUntil,Status,AutoID,Description,KeyWord,CalendarName,UseException,ExceptionCalendar"

            With ucSet
                ' NextRun joins the start date with the RunAt time. A start of 5 March with RunAt
                ' 09:30 gives that date at 09:30. Check boxes are written as 0 or 1.
                sVals = nScheduleID & ",'" & .sFrequency & "','" & _
                ConDateTime(.StartDate.Value) & "','" & ConDateTime(.EndDate.Value) & _
                "','" & ConDate(.StartDate.Value) & " " & ConTime(.RunAt.Value) & "','" & .RunAt.Value.ToShortTimeString & "'," & _
                Convert.ToInt32(.chkRepeat.Checked) & ",'" & .cmbRpt.Value & "','" & .RepeatUntil.Value.ToShortTimeString & "'," & Convert.ToInt32(.chkStatus.Checked) & _
                "," & nAutoID & ",'" & SQLPrepare(Me.txtDesc.Text) & "','" & SQLPrepare(Me.txtKeyWord.Text) & "','" & SQLPrepare(.cmbCustom.Text) & _
                "'," & Convert.ToInt32(.chkException.Checked) & ",'" & SQLPrepare(.cmbException.Text) & "'"
            End With

            sSQL = "INSERT INTO ScheduleAttr (" & sCols & ") VALUES (" & sVals & ")"

            bWrote = clsMarsData.WriteData(sSQL, True, False)

            If bWrote = False Then
                clsMarsData.WriteData("DELETE FROM AutomationAttr WHERE AutoID =" & nAutoID, True, False)
                clsMarsData.WriteData("DELETE FROM ScheduleAttr WHERE AutoID =" & nAutoID, True, False)
                clsMarsData.WriteData("DELETE FROM Tasks WHERE ScheduleID =" & nScheduleID, True, False)
                cmdFinish.Enabled = True
                Exit Sub
            End If

            ' ScheduleOptions rows saved under 99999 are moved to the new ID once the schedule row
            ' exists.
            clsMarsData.WriteData("UPDATE ScheduleOptions SET ScheduleID = " & nScheduleID & " WHERE ScheduleID = 99999", True, False)

            ' Tasks are moved only after the schedule row was written successfully.
            sSQL = "UPDATE Tasks SET ScheduleID = " & nScheduleID & " WHERE ScheduleID = 99999"

            clsMarsData.WriteData(sSQL, True, False)

            ' The admin check ignores case. Every other user gets an explicit view grant for the
            ' new automation.
            If gUser.ToLower <> "admin" Then
                Dim oUser As clsMarsUsers = New clsMarsUsers
                oUser.AssignView(nAutoID, gUser, clsMarsUsers.enViewType.ViewAutomation)
            End If

            Me.Close()

            'refresh the folder view
            Dim oUI As New clsMarsUI
            oUI.RefreshView(oWindow(nWindowCurrent))

            Try
                Dim nCount As Integer = txtFolder.Text.Split("\"c).GetUpperBound(0)
                Dim oTree As TreeView = oWindow(nWindowCurrent).tvFolders

                ' The node is looked up as "Folder:" plus the folder ID. Any error here is
                ' swallowed, so a failed lookup never stops the audit entry below.
                oUI.FindNode("Folder:" & txtFolder.Tag, oTree, oTree.Nodes(0))
            Catch

            End Try

            clsMarsAudit._LogAudit(txtName.Text, clsMarsAudit.ScheduleType.AUTOMATION, clsMarsAudit.AuditAction.CREATE)
        End If

    End Sub


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancel runs the same CleanDB cleanup before closing, through the form's own clsMarsData
        ' instance.
        oData.CleanDB()
        Me.Close()
    End Sub

End Class
