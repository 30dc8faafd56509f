Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows.Forms.DialogResult

''' <summary>
''' Drives a four-step wizard in which each step is a panel stacked at the same spot, brought to the
''' front in turn. Validation happens on Next, and nothing about the event itself is written to the
''' database until Finish.
''' </summary>
Public Class frmEventWizard
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Current wizard step, from 1 to 4. cmdNext_Click and cmdBack_Click choose their action by
    ''' this value and adjust it only after the Select. A validation Exit Sub therefore leaves the
    ''' step unchanged.
    ''' </summary>
    Dim nStep As Int16 = 1
    Const S1 As String = "Step 1: Schedule Name"
    Const S2 As String = "Step 2: Condition Definition"
    Const S3 As String = "Step 3: Select schedule(s)"
    Const S4 As String = "Step 4: Custom Tasks"
    ''' <summary>
    ''' UI helper, used for the folder tree, the busy progress bar and refreshing the main window.
    ''' </summary>
    Dim oUI As New clsMarsUI
    Dim oData As New clsMarsData
    ''' <summary>
    ''' Error provider for this form's own fields. The ucEvents control raises most of its own
    ''' errors through its own ep.
    ''' </summary>
    Dim ep As New ErrorProvider


#Region " Code "
    Private Sub frmEventWizard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Editions below ENTERPRISEPROPLUS get the upgrade prompt, and the form closes before any
        ' controls are filled.
        If gnEdition < MarsGlobal.gEdition.ENTERPRISEPROPLUS Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            Me.Close()
            Exit Sub
        End If

        FormatForWinXP(Me)

        Step1.BringToFront()
        ' Fills the folder tree, which Step 3 uses to pick schedules. Selecting and expanding
        ' Nodes(0) assumes the tree has at least a root node.
        oUI.BuildTree(tvFolders, True, True)

        tvFolders.SelectedNode = tvFolders.Nodes(0)
        tvFolders.Nodes(0).Expand()

        lblMain.Text = S1

        UcTasks.ShowAfterType = False

        With Me
            ' Pre-fills the target folder from the globals when a parent folder is already chosen.
            ' And evaluates both sides, so gParent must not be Nothing here.
            If gParentID > 0 And gParent.Length > 0 Then
                .txtFolder.Text = gParent
                ' txtFolder.Tag carries the folder ID that cmdFinish_Click later converts to an
                ' Integer. The Text is only the visible path.
                .txtFolder.Tag = gParentID
            End If
        End With

    End Sub


    ''' <summary>
    ''' Validates the current step and advances one panel. Any failed check marks the field, focuses
    ''' it and returns before nStep changes.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Select Case nStep
            Case 1
                If txtName.Text.Length = 0 Then
                    ep.SetError(txtName, "Please enter the name of the schedule")
                    txtName.Focus()
                    Exit Sub
                ElseIf txtFolder.Text.Length = 0 Then
                    ep.SetError(txtFolder, "Please select the schedule's destination folder")
                    txtFolder.Focus()
                    Exit Sub
                ElseIf clsMarsData.IsDuplicate("EventAttr", "EventName", txtName.Text, True) = True Then
                    ep.SetError(txtName, "An event based schedule already exist with this name")
                    txtName.Focus()
                    Exit Sub
                End If

                Step2.BringToFront()
                lblMain.Text = S2

                ' Back becomes available once the wizard leaves Step 1. cmdBack_Click disables it
                ' again on returning there.
                cmdBack.Enabled = True

            Case 2

                With UcEvents
                    ' A desired result must be chosen for every condition. After that, only the
                    ' fields of the chosen condition are checked.
                    If .cmbValue.Text.Length = 0 Then
                        .ep.SetError(.cmbValue, "Please select desired result")
                        .cmbValue.Focus()
                        Exit Sub
                    ElseIf .cmbcondition.Text.ToLower = "file exists" Then
                        If .txtPath.Text.Length = 0 Then
                            .ep.SetError(.txtPath, "Please select the file path")
                            .txtPath.Focus()
                            Exit Sub
                        End If
                    ElseIf .cmbcondition.Text.ToLower = "file has been modified" Then
                        If .txtModPath.Text.Length = 0 Then
                            .ep.SetError(.txtModPath, "Please select the file path")
                            .txtModPath.Focus()
                            Exit Sub
                        End If
                    ElseIf .cmbcondition.Text.ToLower = "database record exists" Then
                        ' SQLValid comes from the events control's parse action. Focus goes to the
                        ' parse button instead of the query box.
                        If .SQLValid = False Then
                            ep.SetError(.txtQuery, "Please parse the query")
                            .cmdParse.Focus()
                            Exit Sub
                        End If
                    ElseIf .cmbcondition.Text.ToLower = "window is present" Then
                        If .cmbWindowName.Text.Length = 0 Then
                            .ep.SetError(.cmbWindowName, "Please enter the window name")
                            .cmbWindowName.Focus()
                            Exit Sub
                        End If
                    ElseIf .cmbcondition.Text.ToLower = "process exists" Then
                        If .cmbProcess.Text.Length = 0 Then
                            .ep.SetError(.cmbProcess, "Please select the window name")
                            .cmbProcess.Focus()
                            Exit Sub
                        End If
                    ElseIf .cmbcondition.Text.ToLower = "unread email is present" Then
                        If .txtServer.Text.Length = 0 Then
                            .ep.SetError(.txtServer, "Please enter the POP3 server name")
                            .txtServer.Focus()
                            Exit Sub
                        ElseIf .txtUserID.Text.Length = 0 Then
                            .ep.SetError(.txtUserID, "Please enter the POP3 userid")
                            .txtUserID.Focus()
                            Exit Sub
                        ElseIf .txtPassword.Text.Length = 0 Then
                            .ep.SetError(.txtPassword, "Please enter the POP3 password")
                            .txtPassword.Focus()
                            Exit Sub
                        ElseIf .txtMessage.Text.Length = 0 And .txtSubject.Text.Length = 0 Then
                            .ep.SetError(.txtMessage, "Please enter a search criteria for the subject or the message")
                            .txtMessage.Focus()
                            Exit Sub
                        End If

                        ' The Parameter Substitution menu is attached to the schedule list only on
                        ' this branch. It is not detached here if the user later goes back and
                        ' picks another condition.
                        Me.lsvSchedules.ContextMenu = Me.mnuParameters
                    ElseIf .cmbcondition.Text.ToLower = "database record has changed" Then

                        ' The DSN is checked first. After it, either the table and key column or
                        ' the recordset query and key column are checked, depending on which
                        ' option button is set.
                        With .UcDSN1
                            If .cmbDSN.Text.Length = 0 Then
                                .ep.SetError(.cmbDSN, "Please select the DSN data source")
                                .cmbDSN.Focus()
                                Exit Sub
                            End If

                        End With

                        If .optTable.Checked = True Then
                            If .cmbTableName.Text.Length = 0 Then
                                .ep.SetError(.cmbTableName, "Please select the table name")
                                .cmbTableName.Focus()
                                Exit Sub
                            End If

                            If .cmbColumn.Text.Length = 0 Then
                                .ep.SetError(.cmbColumn, "Please select the key column")
                                .cmbColumn.Focus()
                                Exit Sub
                            End If
                        ElseIf .optRecordset.Checked = True Then
                            If .txtRsQuery.Text.Length = 0 Then
                                .ep.SetError(.txtRsQuery, "Please enter the SQL query for the recordset")
                                .txtRsQuery.Focus()
                                Exit Sub
                            End If

                            If .cmbRsColumn.Text.Length = 0 Then
                                .ep.SetError(.cmbRsColumn, "Please select the key column")
                                .cmbRsColumn.Focus()
                                Exit Sub
                            End If
                        End If
                    End If
                End With

                Step3.BringToFront()
                lblMain.Text = S3
            Case 3
                ' At least one schedule must be listed, or the event would fire nothing.
                If Me.lsvSchedules.Items.Count = 0 Then
                    ep.SetError(cmdAdd, "Please add a schedules to execute")
                    cmdAdd.Focus()
                    Exit Sub
                End If

                Step4.BringToFront()
                lblMain.Text = S4

                ' Finish replaces Next at the same location on the last step, so cmdNext_Click
                ' never sees nStep 4.
                cmdNext.Visible = False
                cmdFinish.Visible = True
        End Select

        nStep += 1
    End Sub


    ''' <summary>
    ''' Mirrors cmdNext_Click without validation. There is no Case 1 because Back is disabled on
    ''' Step 1.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Select Case nStep
            Case 4
                cmdNext.Visible = True
                cmdFinish.Visible = False
                Step3.BringToFront()
                lblMain.Text = S3
            Case 3
                Step2.BringToFront()
                lblMain.Text = S2
            Case 2
                Step1.BringToFront()
                lblMain.Text = S1
                cmdBack.Enabled = False
        End Select

        nStep -= 1
    End Sub

    ''' <summary>
    ''' GetFolder returns a two-element array. Element 0 is the folder path and element 1 its ID. An
    ''' empty choice or the Desktop root leaves the current folder unchanged.
    ''' </summary>
    Private Sub cmdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        Dim oFolder As New frmFolders
        Dim sFolder(1) As String

        sFolder = oFolder.GetFolder("Please select the folder")

        If sFolder(0) <> "" And sFolder(0) <> "Desktop" Then
            txtFolder.Text = sFolder(0)
            txtFolder.Tag = sFolder(1)
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected tree node into the schedule list. The node Tag has the form "type:id",
    ''' so "Report:42" gives sType "report".
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If Me.tvFolders.SelectedNode Is Nothing = True Then Exit Sub

        Dim oNode As TreeNode = Me.tvFolders.SelectedNode
        Dim sType As String = oNode.Tag
        Dim oItem As ListViewItem

        sType = sType.Split(":")(0).ToLower

        ' Only schedule nodes may be added. Folder, desktop and smart-folder nodes are ignored.
        If sType = "folder" Or sType = "desktop" Or sType = "smartfolder" Then Exit Sub

        ' Skips the add when an item with the same text and Tag is already listed, so each
        ' schedule appears once.
        For Each oItem In Me.lsvSchedules.Items
            If oItem.Text = oNode.Text And oItem.Tag = oNode.Tag Then Exit Sub
        Next

        oItem = New ListViewItem

        oItem.Text = oNode.Text
        oItem.Tag = oNode.Tag
        oItem.ImageIndex = oNode.ImageIndex

        Me.lsvSchedules.Items.Add(oItem)
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        If Me.lsvSchedules.SelectedItems.Count = 0 Then Exit Sub

        Dim oItem As ListViewItem

        For Each oItem In Me.lsvSchedules.SelectedItems
            ' Deletes the parameter substitutions stored for this schedule ID at once in the
            ' database, not at Finish. For a Tag of "Report:42", rows with ReportID=42 under the
            ' placeholder EventID 99999 go.
            clsMarsData.WriteData("DELETE FROM EventSubAttr WHERE ReportID=" & oItem.Tag.split(":")(1) & " AND EventID = 99999", False, False)

            oItem.Remove()
        Next
    End Sub
    

    ''' <summary>
    ''' Builds the condition-specific columns and values first. It then prepends the common columns
    ''' and inserts one EventAttr row. After that it inserts one EventSchedule row per listed
    ''' schedule, and finally re-keys placeholder rows to the new event ID.
    ''' </summary>
    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        Try
            Dim sFields As String
            Dim sValues As String
            Dim SQL As String
            Dim sCon As String = UcEvents.cmbcondition.Text.ToLower
            Dim nCount As Int32 = 1
            Dim nTrue As Short

            ' The comparison is exact and case-sensitive. Any text other than "TRUE" stores
            ' firewhen 0.
            If UcEvents.cmbValue.Text = "TRUE" Then nTrue = 1 Else nTrue = 0

            ' Disabled to prevent a second insert while saving. Every early exit and the error
            ' handler re-enable it.
            cmdFinish.Enabled = False

            oUI.BusyProgress(40, "Configuring conditions...", False)

            Dim nFolder As Integer = txtFolder.Tag

            Select Case sCon
                Case "file exists"
                    sFields = "filepath"
                    sValues = "'" & SQLPrepare(UcEvents.txtPath.Text) & "'"
                Case "file has been modified"
                    sFields = "filepath,moddatetime"
                    ' Stores the file's last-write time at creation as moddatetime, next to the
                    ' path.
                    Dim oTIME As Date = System.IO.File.GetLastWriteTime(UcEvents.txtModPath.Text)
                    sValues = "'" & SQLPrepare(UcEvents.txtModPath.Text) & "','" & oTIME & "'"
                Case "database record exists"

                    With UcEvents.UcDSN
                        ' The connection details are packed as "dsn|user|password|", with a
                        ' trailing separator.
                        Dim sDSN As String = .cmbDSN.Text & "|" & .txtUserID.Text & "|" & .txtPassword.Text & "|"

                        sFields = "search1,search2,FilePath"
                        sValues = "'" & SQLPrepare(sDSN) & "','" & SQLPrepare(UcEvents.txtQuery.Text) & "','" & _
                        SQLPrepare(UcEvents.cmbKey.Text) & "'"

                        Dim EventD As New clsMarsEvent

                        EventD.CacheData(Me.txtName.Text, UcEvents.txtQuery.Text, sDSN)
                    End With
                Case "window is present"
                    sFields = "search1"
                    sValues = "'" & SQLPrepare(UcEvents.cmbWindowName.Text) & "'"
                Case "process exists"
                    sFields = "search1"
                    sValues = "'" & SQLPrepare(UcEvents.cmbProcess.Text) & "'"
                Case "unread email is present"
                    sFields = "search1,search2,popserver,popuserid,poppassword,popremove"
                    With UcEvents
                        sValues = "'" & SQLPrepare(.txtSubject.Text) & "','" & SQLPrepare(.txtMessage.Text) & "','" & _
                        SQLPrepare(.txtServer.Text) & "','" & SQLPrepare(.txtUserID.Text) & "','" & _
                        SQLPrepare(.txtPassword.Text) & "'," & Convert.ToInt32(.chkRemove.Checked)
                    End With
                Case "database record has changed"
                    Dim oEvent As New clsMarsEvent
                    Dim sDSN As String

                    With UcEvents.UcDSN1
                        sDSN = .cmbDSN.Text & "|" & .txtUserID.Text & "|" & .txtPassword.Text & "|"
                    End With

                    Dim sColumn As String
                    Dim sSQL As String
                    Dim sType As String

                    If UcEvents.optTable.Checked = True Then
                        sSQL = "SELECT * FROM " & UcEvents.cmbTableName.Text
                        sColumn = UcEvents.cmbColumn.Text
                        sType = "Table"
                    Else
                        sSQL = UcEvents.txtRsQuery.Text
                        sColumn = UcEvents.cmbRsColumn.Text
                        sType = "Recordset"
                    End If

                    oUI.BusyProgress(60, "Caching data from selected datasource...", False)

                    ' When caching the source data fails, the wizard stays open with Finish
                    ' re-enabled and nothing inserted.
                    If clsMarsEvent.CacheData(txtName.Text, sSQL, sDSN, sColumn) = False Then
                        cmdFinish.Enabled = True
                        oUI.BusyProgress(0, "Ready", True)
                        Return
                    End If

                    ' Here PopRemove holds the chkTreat flag as 0 or 1, and PopServer holds
                    ' "Table" or "Recordset", instead of mail settings.
                    sFields = "Search1, Search2,FilePath,PopRemove,PopServer"
                    sValues = "'" & SQLPrepare(sDSN) & "','" & SQLPrepare(sSQL) & "','" & SQLPrepare(sColumn) & "'," & Convert.ToInt32(UcEvents.chkTreat.Checked) & ",'" & sType & "'"

            End Select

            oUI.BusyProgress(70, "Saving conditions...", False)

            ' The common columns go in front, so the order of this list must match the order of
            ' values built just below. For "file exists" the row ends in keyword then filepath,
            ' for example 1,<id>,'name',<folder>,'file exists',1,'<user>','desc','kw','C:\a.txt'.
            sFields = "status,eventid,eventname,parent,eventtype,firewhen,owner,description,keyword," & sFields

            Dim nEventID As Int64

            ' The new event's ID. It is used in the EventAttr row, in every EventSchedule row and
            ' in the placeholder re-keying.
            nEventID = clsMarsData.CreateDataID("", "")

            sValues = Convert.ToInt32(chkStatus.Checked) & "," & _
            nEventID & ",'" & SQLPrepare(txtName.Text) & "'," & _
            nFolder & ",'" & sCon & "'," & nTrue & ",'" & _
            SQLPrepare(gUser) & "','" & SQLPrepare(txtDesc.Text) & "','" & SQLPrepare(txtKeyWord.Text) & "'," & sValues


            SQL = "INSERT INTO EventAttr(" & sFields & ") VALUES (" & sValues & ")"

            ' Schedules are linked only after the event row was written.
            If clsMarsData.WriteData(SQL, True, False) = True Then
                sFields = "ID,EventID,ScheduleID,ScheduleType"

                oUI.BusyProgress(90, "Saving schedules for event...", False)

                Dim oItem As ListViewItem
                Dim nSchedID As Integer
                Dim sSchedType As String

                For Each oItem In Me.lsvSchedules.Items
                    ' Tag "Report:42" gives nSchedID 42 and sSchedType "Report". Each link row
                    ' also gets its own fresh ID.
                    nSchedID = oItem.Tag.Split(":")(1)
                    sSchedType = oItem.Tag.Split(":")(0)

                    sValues = clsMarsData.CreateDataID("", "") & "," & nEventID & "," & nSchedID & ",'" & sSchedType & "'"

                    SQL = "INSERT INTO EventSchedule(" & sFields & ") VALUES(" & sValues & ")"

                    If clsMarsData.WriteData(SQL, True, False) = True Then
                        nCount += 1
                    Else
                        ' Stops at the first failed link insert. Later schedules are not
                        ' attempted.
                        Exit For
                    End If
                Next
            Else
                cmdFinish.Enabled = True
                oUI.BusyProgress(0, "Ready", True)
                Return
            End If

            oUI.BusyProgress(100, "Cleaning up...", False)

            ' Tasks added in Step 4 and substitutions made from the parameter menu are saved under
            ' the placeholder ID 99999, because the event ID does not exist yet. These updates
            ' move them onto the new event.
            clsMarsData.WriteData("UPDATE Tasks SET ScheduleID = " & nEventID & " WHERE ScheduleID =99999", True, False)
            clsMarsData.WriteData("UPDATE EventSubAttr SET EventID =" & nEventID & " WHERE EventID = 99999", True, False)

            ' The form closes first. The main window is then refreshed, and its tree is moved to
            ' the folder the schedule was created in.
            Me.Close()

            oUI.BusyProgress(10, "Ready", True)
            oUI.RefreshView(oWindow(nWindowCurrent))

            Try
                Dim nNodes As Int32 = Me.txtFolder.Text.Split("\").GetUpperBound(0)

                ' Locates the target folder node by its "Folder:<id>" key. Any error while
                ' searching is swallowed, so a missing node does not fail the save.
                oUI.FindNode("Folder:" & Me.txtFolder.Tag, oWindow(nWindowCurrent).tvFolders, oWindow(nWindowCurrent).tvFolders.Nodes(0))
            Catch : End Try

            clsMarsAudit._LogAudit(Me.txtName.Text, clsMarsAudit.ScheduleType.EVENTS, clsMarsAudit.AuditAction.CREATE)

        Catch ex As Exception
            ' Restores the form so the user can retry, then reports the error with the method name
            ' and the line taken from the stack trace.
            cmdFinish.Enabled = True
            oUI.BusyProgress(0, "Ready", True)
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _
            _GetLineNumber(ex.StackTrace), "", False)
        End Try

    End Sub


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Calls CleanDB on the data helper when Cancel is pressed. The button's DialogResult is
        ' Cancel.
        oData.CleanDB()
    End Sub

    ''' <summary>
    ''' Opens substitution editing for the first selected item, only when it is a report. It passes
    ''' the placeholder event ID 99999, which cmdFinish_Click later replaces with the real ID.
    ''' </summary>
    Private Sub mnuParameter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuParameter.Click
        If Me.lsvSchedules.SelectedItems.Count = 0 Then Exit Sub

        Dim oItem As ListViewItem = Me.lsvSchedules.SelectedItems(0)
        Dim sType As String = oItem.Tag.Split(":")(0)
        Dim nID As Integer = CInt(oItem.Tag.Split(":")(1))
        Dim oParam As frmEventSub

        If sType.ToLower <> "report" Then
            Exit Sub
        End If

        oParam = New frmEventSub
        oParam.SetSubstitution(nID, 99999)
    End Sub

#End Region

End Class
