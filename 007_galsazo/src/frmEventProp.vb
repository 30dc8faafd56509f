Imports DevComponents.DotNetBar
Imports System.Windows.Forms

''' <summary>
''' Edits one event-based schedule. EditSchedule loads the record and shows the form modally. Apply
''' writes the record back to EventAttr6 and rebuilds its EventSchedule rows. The hidden txtID box
''' holds the event ID that every query in this class uses. clsMarsEvent.currentEventID carries the
''' same ID while the dialog is open.
''' </summary>
Public Class frmEventProp
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Marks txtName or txtFolder when Apply fails validation; each box's TextChanged handler
    ''' clears its own mark.
    ''' </summary>
    Dim ep As New ErrorProvider

    ''' <summary>
    ''' Turns the three radio buttons into the string stored in the ScheduleType column. Anything
    ''' other than Existing or None, including no button checked, maps to "New". This matches how
    ''' EditSchedule maps the stored value back to the buttons.
    ''' </summary>
    Private ReadOnly Property m_ScheduleType() As String
        Get
            If optExisting.Checked = True Then
                Return "Existing"
            ElseIf optNone.Checked = True Then
                Return "None"
            Else
                Return "New"
            End If
        End Get
    End Property


    ''' <summary>
    ''' Fills the schedule tree of the existing-schedules control, then selects and expands its
    ''' first root node. It also hides the after-type option and the column headers in the task
    ''' list.
    ''' </summary>
    Private Sub frmEventProp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)

        Dim oUI As New clsMarsUI

        oUI.BuildTree(UcExisting.tvSchedules, True, True)

        UcExisting.tvSchedules.SelectedNode = UcExisting.tvSchedules.Nodes(0)
        UcExisting.tvSchedules.Nodes(0).Expand()

        UcTasks.ShowAfterType = False

        UcTasks.lsvTasks.HeaderStyle = ColumnHeaderStyle.None
    End Sub
    ''' <summary>
    ''' Entry point for the dialog. Tasks and conditions are loaded before the event row is read, so
    ''' they load even when the row is missing. In that case the method exits without showing the
    ''' form. ShowDialog at the end blocks until the user closes the dialog.
    ''' </summary>
    Public Sub EditSchedule(ByVal nEventID As Int32)
        Dim oData As New clsMarsData
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim ScheduleType As String
        Dim oRs2 As ADODB.Recordset = Nothing

        ' Must be set before the radio buttons are checked further down. Checking one of them
        ' fires optNew_CheckedChanged, which does nothing while txtID is empty and otherwise loads
        ' reports or schedules for this ID.
        txtID.Text = nEventID
        clsMarsEvent.currentEventID = nEventID

        SQL = "SELECT * FROM EventAttr6 WHERE EventID =" & nEventID
        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        UcTasks.ScheduleID = nEventID
        UcTasks.m_eventID = nEventID
        UcTasks.m_eventBased = True
        UcTasks.LoadTasks()

        UcConditions1.m_EventID = nEventID
        UcConditions1.LoadConditions(nEventID)

        UcReports1.m_MasterID = nEventID

        Try
            If oRs.EOF = True Then
                oRs.Close()
                Exit Sub
            Else
                ' Assigning the name fires txtName_TextChanged, so Apply is already enabled when
                ' the dialog opens.
                txtName.Text = oRs("eventname").Value

                Me.Text = "Event-Based Schedule Properties - " & txtName.Text


                ' Looks up the folder's display name from the Parent column. txtFolder.Tag keeps
                ' the numeric ID, which Apply writes back to Parent.
                oRs2 = clsMarsData.GetData("SELECT FolderName FROM Folders WHERE FolderID = " & oRs("Parent").Value, ADODB.CursorTypeEnum.adOpenForwardOnly)

                txtFolder.Text = oRs2(0).Value
                txtFolder.Tag = oRs("Parent").Value
                oRs2.Close()

                ' A status of 0 clears Enabled; any other value sets it.
                If oRs("status").Value = 0 Then
                    chkStatus.Checked = False
                Else
                    chkStatus.Checked = True
                End If

                ScheduleType = oRs("scheduletype").Value

                If ScheduleType = "Existing" Then
                    optExisting.Checked = True
                ElseIf ScheduleType = "None" Then
                    optNone.Checked = True
                Else
                    optNew.Checked = True
                End If

                ' IsNull supplies the second argument when the column is null, so a missing
                ' execution flow becomes "AFTER".
                ucFlow.m_ExecutionFlow = IsNull(oRs("executionflow").Value, "AFTER")

                txtDesc.Text = IsNull(oRs("description").Value, "")

                txtKeyWord.Text = IsNull(oRs("keyword").Value, "")

                ' The combo is a drop-down list that only offers ANY and ALL.
                cmbAnyAll.Text = oRs("anyall").Value

                oRs.Close()

                ShowDialog()
            End If
        Catch ex As Exception
            Console.WriteLine(ex.Message)
            If oRs2 IsNot Nothing AndAlso oRs2.State = ADODB.ObjectStateEnum.adStateOpen Then oRs2.Close()
            If oRs IsNot Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub


    ''' <summary>
    ''' Validates the name first, then the folder. On failure it marks the field, switches to the
    ''' first tab and returns without writing anything.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        If txtName.Text.Length = 0 Then
            ep.SetError(txtName, "Please enter the name of the schedule")

            tbProp.SelectedTab = tbProp.Tabs(0)

            txtName.Focus()
            Exit Sub
        ElseIf txtFolder.Text.Length = 0 Then
            ep.SetError(txtFolder, "Please select the schedule's destination folder")

            tbProp.SelectedTab = tbProp.Tabs(0)

            txtFolder.Focus()
            Exit Sub
        End If

        Dim oData As New clsMarsData
        Dim SQL As String
        Dim oldName As String
        Dim newName As String
        Dim SubString As String

        ' Strips \ / ? | * : so the name can also serve as a folder name. For example, "Sales/Q1:
        ' daily" becomes "SalesQ1 daily".
        newName = txtName.Text.Replace("\", "").Replace("/", "").Replace("?", "").Replace("|", "").Replace("*", "").Replace(":", "")

        Try
            ' Reads the stored name before the update so a rename can be detected later. If the
            ' query throws, oldName falls back to the new sanitized name, and no folder move
            ' follows.
            Dim oRs As ADODB.Recordset = clsMarsData.GetData("SELECT EventName FROM EventAttr6 WHERE EventID =" & txtID.Text, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs.EOF = False Then
                oldName = oRs(0).Value

                oldName = oldName.Replace("\", "").Replace("/", "").Replace("?", "").Replace("|", "").Replace("*", "").Replace(":", "")
            End If

            oRs.Close()
        Catch
            oldName = txtName.Text.Replace("\", "").Replace("/", "").Replace("?", "").Replace("|", "").Replace("*", "").Replace(":", "")
        End Try

        ' Text values pass through SQLPrepare and are quoted, while Parent and Status are written
        ' unquoted as numbers. Status comes from Convert.ToInt32 on the check box, giving 1 or 0.
        SubString = "EventName ='" & SQLPrepare(newName) & "'," & _
                "Description ='" & SQLPrepare(txtDesc.Text) & "'," & _
                "Keyword ='" & SQLPrepare(txtKeyWord.Text) & "'," & _
                "Parent =" & txtFolder.Tag & "," & _
                "Status =" & Convert.ToInt32(chkStatus.Checked) & "," & _
                "ScheduleType='" & m_ScheduleType & "', " & _
                "AnyAll = '" & cmbAnyAll.Text & "', " & _
                "ExecutionFlow = '" & ucFlow.m_ExecutionFlow & "' "

        SQL = "UPDATE EventAttr6 SET " & _
        SubString & _
        " WHERE EventID =" & txtID.Text

        ' The EventSchedule rows are replaced only when the main update succeeds. All rows for the
        ' event are deleted, then one row is inserted per list item, and the loop stops at the
        ' first failed insert.
        If clsMarsData.WriteData(SQL, True, False) = True Then
            Dim lngID As Integer = 1
            Dim lngEventID As Integer
            Dim strSQL As String
            Dim strFields As String
            Dim strValues As String

            strFields = "ID,EventID,ScheduleID,ScheduleType"

            clsMarsData.WriteData("DELETE FROM EventSchedule WHERE EventID =" & txtID.Text, True, False)

            For Each lsv As ListViewItem In UcExisting.lsvSchedules.Items
                ' Item tags have the form "type:id". For example, "report:42" gives schedType
                ' "report" and lngEventID 42.
                lngEventID = lsv.Tag.Split(":")(1)

                Dim schedType As String = lsv.Tag.Split(":")(0)

                strValues = clsMarsData.CreateDataID("", "") & "," & _
                txtID.Text & "," & _
                lngEventID & ",'" & _
                schedType & "'"

                strSQL = "INSERT INTO EventSchedule(" & strFields & ") VALUES(" & strValues & ")"

                If clsMarsData.WriteData(strSQL, True, False) = False Then Exit For
            Next
        End If

        ' If the sanitized name changed, the event's folder under m_CachedDataPath is renamed to
        ' match. Any error here, such as a missing folder, is ignored.
        Try
            'change attachement folders
            If oldName <> txtName.Text.Replace("\", "").Replace("/", "").Replace("?", "").Replace("|", "").Replace("*", "").Replace(":", "") Then
                Dim sourceFolder As String = clsMarsEvent.m_CachedDataPath & oldName

                IO.Directory.Move(sourceFolder, clsMarsEvent.m_CachedDataPath & _
                    txtName.Text.Replace("\", "").Replace("/", "").Replace("?", "").Replace("|", "").Replace("*", "").Replace(":", ""))

            End If
        Catch : End Try

        ' Stays disabled until the name or folder text changes again.
        cmdApply.Enabled = False
    End Sub

    ''' <summary>
    ''' GetFolder returns the folder name in element 0 and its ID in element 1. An empty name or
    ''' "Desktop" leaves both fields unchanged.
    ''' </summary>
    Private Sub cmdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        Dim oFolder As New frmFolders
        Dim sPath(1) As String

        sPath = oFolder.GetFolder("Please select the folder")

        If sPath(0) = "" Then
            Exit Sub
        ElseIf sPath(0) = "Desktop" Then
            Exit Sub
        Else
            txtFolder.Text = sPath(0)
            txtFolder.Tag = sPath(1)
        End If
    End Sub

    ''' <summary>
    ''' Runs Apply, then closes the form unless Apply stopped on validation. It then refreshes the
    ''' main view, resets the shared event ID to 99999 (the same value Cancel sets) and logs an edit
    ''' audit entry.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        cmdApply_Click(sender, e)
        If txtName.Text.Length = 0 OrElse txtFolder.Text.Length = 0 Then Exit Sub
        Me.Close()

        Dim oUI As New clsMarsUI
        oUI.RefreshView(oWindow(nWindowCurrent))
        clsMarsEvent.currentEventID = 99999
        clsMarsAudit._LogAudit(Me.txtName.Text, clsMarsAudit.ScheduleType.EVENTS, clsMarsAudit.AuditAction.EDIT)
    End Sub

    Dim NameChange As Boolean = False
    ''' <summary>
    ''' Any name edit enables Apply and clears the validation mark set by Apply.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        cmdApply.Enabled = True
        ep.SetError(sender, String.Empty)

        NameChange = True
    End Sub

    Private Sub txtFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFolder.TextChanged
        cmdApply.Enabled = True
        ep.SetError(sender, String.Empty)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the button being cleared and the one being set. Drawing only
    ''' when this button is checked avoids drawing the history twice.
    ''' </summary>
    Private Sub optAsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAsc.CheckedChanged
        Try
            If optAsc.Checked = True Then
                Dim oEvent As New clsMarsEvent
                oEvent.DrawEventHistory(Me.tvHistory, txtID.Text, "ASC", False)
            End If
        Catch : End Try
    End Sub

    Private Sub optDesc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDesc.CheckedChanged
        Try
            If optDesc.Checked = True Then
                Dim oEvent As New clsMarsEvent
                oEvent.DrawEventHistory(Me.tvHistory, txtID.Text, "DESC", False)
            End If
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Redraws the history using whichever sort button is currently checked.
    ''' </summary>
    Private Sub cmdEventRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEventRefresh.Click
        Dim oEvent As New clsMarsEvent

        If optAsc.Checked = True Then
            oEvent.DrawEventHistory(Me.tvHistory, txtID.Text, "ASC", False)
        Else
            oEvent.DrawEventHistory(Me.tvHistory, txtID.Text, "DESC", False)
        End If
    End Sub

    ''' <summary>
    ''' After confirmation it deletes every EventHistory row for this event. It waits briefly, then
    ''' reuses the Refresh handler to redraw the tree.
    ''' </summary>
    Private Sub cmdEventclear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEventclear.Click
        If MessageBox.Show("Delete all history for this schedule?", Application.ProductName, _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Dim oData As New clsMarsData

            clsMarsData.WriteData("DELETE FROM EventHistory WHERE EventID =" & txtID.Text, False, False)

            _Delay(1)

            Me.cmdEventRefresh_Click(sender, e)
        End If
    End Sub


    ''' <summary>
    ''' Acts on the first selected schedule only. Parameter substitution opens just for items whose
    ''' tag type is "report", compared case-insensitively.
    ''' </summary>
    Private Sub mnuParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuParameter.Click
        If UcExisting.lsvSchedules.SelectedItems.Count = 0 Then Exit Sub

        Dim lsv As ListViewItem = UcExisting.lsvSchedules.SelectedItems(0)
        Dim oFrm As frmEventSub

        Dim nReportID As Integer
        Dim ScheduleType As String

        ScheduleType = lsv.Tag.Split(":")(0)

        nReportID = lsv.Tag.Split(":")(1)

        If ScheduleType.ToLower = "report" Then
            oFrm = New frmEventSub
            oFrm.SetSubstitution(nReportID, txtID.Text)
        End If
    End Sub

    ''' <summary>
    ''' Shared by all three buttons, so it runs for both the cleared and the newly checked one and
    ''' acts on the current state each time. It does nothing until txtID holds an ID. New shows the
    ''' report list and renames the third tab "Reports"; Existing reloads the selected schedules and
    ''' tree and names it "Schedules"; None hides both panels. Errors are ignored.
    ''' </summary>
    Private Sub optNew_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNew.CheckedChanged, optNone.CheckedChanged, optExisting.CheckedChanged
        If txtID.Text.Length = 0 Then Exit Sub


        Try
            If optNew.Checked = True Then
                pnNew.Visible = True
                pnExisting.Visible = False

                With UcReports1
                    .m_MasterID = txtID.Text
                    .LoadReports()
                End With

                tbProp.Tabs(2).Text = "Reports"
            ElseIf optExisting.Checked = True Then
                pnExisting.Visible = True
                pnNew.Visible = False

                With UcExisting
                    .m_eventID = txtID.Text
                    .LoadSelectedReports()
                    clsMarsUI.MainUI.BuildTree(.tvSchedules, True, True)
                End With

                tbProp.Tabs(2).Text = "Schedules"

            ElseIf optNone.Checked = True Then
                pnNew.Visible = False
                pnExisting.Visible = False
            End If
        Catch : End Try


    End Sub

    ''' <summary>
    ''' The History tab is recognised by its text, and it is always drawn in ascending order
    ''' regardless of the sort buttons.
    ''' </summary>
    Private Sub tbProp_SelectedTabChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.TabStripTabChangedEventArgs) Handles tbProp.SelectedTabChanged
        Dim tabText As String = e.NewTab.Text
        If tabText = "History" Then
            Dim oEvent As New clsMarsEvent
            oEvent.DrawEventHistory(Me.tvHistory, txtID.Text, "ASC", False)
        End If
    End Sub

    ''' <summary>
    ''' Resets the shared event ID. The button's DialogResult of Cancel is what closes the form.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        clsMarsEvent.currentEventID = 99999
    End Sub
End Class
