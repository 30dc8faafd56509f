Imports System.ComponentModel
Imports System.IO
Imports ADODB

''' <summary>
''' Six step panels share one spot on the form, and nStep records which one is showing. cmdNext
''' checks the current step before it moves on. cmdBack only switches panels. Report and option
''' dialogs write their rows to the database right away under the ID 99999. cmdFinish inserts the
''' package and schedule rows and then moves all of those 99999 rows onto the new IDs. cmdCancel
''' removes them.
''' </summary>
Public Class frmPackWizard
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Current step, from 1 to 6. Next and Back change it only after a Select Case branch has
    ''' matched, so it cannot leave that range.
    ''' </summary>
    Dim nStep As Int32
    Dim sFrequency As String
    ''' <summary>
    ''' oErr handles error-provider resets, progress and tree refresh. oUI is used to read registry
    ''' defaults.
    ''' </summary>
    Dim oErr As New clsMarsUI
    Dim oUI As New clsMarsUI

    ''' <summary>
    ''' Panel titles for lblStep. They must stay in line with the case numbers in cmdNext_Click and
    ''' cmdBack_Click.
    ''' </summary>
    Const S1 As String = "Step 1: Package Setup"
    Const S2 As String = "Step 2: Schedule Setup"
    Const S3 As String = "Step 3: Destination Setup"
    Const S4 As String = "Step 4: Add Reports"
    Const S5 As String = "Step 5: Exception Handling"
    Const S6 As String = "Step 6: Custom Tasks"

    ''' <summary>
    ''' GetFolder returns two strings. Element 0 is the path shown in txtFolder. Element 1 goes into
    ''' txtFolder.Tag, which cmdFinish writes unquoted as the Parent column and also uses to build
    ''' the "Folder:" tree key. An empty result or "Desktop" leaves the earlier choice in place.
    ''' </summary>
    Private Sub cmdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        Dim oFold As New frmFolders
        Dim sFolder(1) As String

        sFolder = oFold.GetFolder("Please select the folder")

        If sFolder(0) <> "" And sFolder(0) <> "Desktop" Then
            Me.txtFolder.Text = sFolder(0)
            Me.txtFolder.Tag = sFolder(1)
        End If
    End Sub

    Private Sub frmPackWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' If the schedule count check fails, the rest of the setup is skipped and the form keeps
        ' its designer defaults.
        If MarsCommon._CheckScheduleCount() = False Then Exit Sub

        Dim I As Integer = 0

        Me.nStep = 1

        ucSet.cmbRpt.Text = 0
        ' Marks the destination control as working for a package rather than a single report.
        UcDest.isPackage = True

        ' The default end date is 100 years from now, so a new schedule has no practical end
        ' unless the user changes it.
        ucSet.EndDate.Value = Now.AddYears(100)

        FormatForWinXP(Me)

        Me.lblStep.Text = S1

        ' The MAPI address book entry can be used only when the mail type is MAPI.
        If MarsGlobal.MailType <> MarsGlobal.gMailType.MAPI Then
            mnuMAPI.Enabled = False
        End If

        ' A folder is preselected only when both globals are set. gParentID becomes the Tag, as in
        ' cmdLoc_Click.
        If MarsGlobal.gParentID > 0 And MarsGlobal.gParent.Length > 0 Then
            txtFolder.Text = gParent
            txtFolder.Tag = gParentID
        End If

        ' CleanDB runs here and again in cmdCancel_Click, so each wizard session starts with the
        ' same cleanup it uses when aborted.
        Dim oData As New clsMarsData
        oData.CleanDB()
    End Sub


    ''' <summary>
    ''' Typing in the box clears the error set by cmdNext.
    ''' </summary>
    Private Sub txtFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFolder.TextChanged
        oErr.ResetError(sender, Me.ErrProv)
    End Sub

    ''' <summary>
    ''' Each case hides the current panel and shows the one before it. Nothing is validated on the
    ''' way back. Case Else covers step 1 and returns before the decrement, so nStep never drops
    ''' below 1. For example, pressing Back on step 6 shows step 5 and sets nStep to 5.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Select Case nStep
            ' Finish appears only on step 6, so leaving it brings Next back and makes Next the
            ' Enter key again.
            Case 6
                Step6.Visible = False
                Step5.Visible = True
                Step5.BringToFront()
                lblStep.Text = S5
                cmdNext.Visible = True
                cmdFinish.Visible = False
                Me.AcceptButton = cmdNext
            Case 5
                Step5.Visible = False
                Step4.Visible = True
                Step4.BringToFront()
                Me.lblStep.Text = S4
            Case 4
                Step4.Visible = False
                Step3.Visible = True
                Step3.BringToFront()
                Me.lblStep.Text = S3
            Case 3
                Step3.Visible = False
                Step2.Visible = True
                Step2.BringToFront()
                Me.lblStep.Text = S2
            Case 2
                Step2.Visible = False
                Step1.Visible = True
                Step1.BringToFront()
                ' Step 1 has nothing before it, so Back is disabled here and enabled again by
                ' cmdNext.
                cmdBack.Enabled = False
                Me.lblStep.Text = S1
            Case Else
                Exit Sub
        End Select

        nStep = nStep - 1
    End Sub

    ''' <summary>
    ''' Each case validates its panel. Any failure exits before the increment at the end, so the
    ''' user stays on the same step. Errors are shown through ErrProv next to the control at fault.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim oData As New clsMarsData

        Select Case nStep
            Case 1
                ' The name is checked first, then the folder. Only the first missing value is
                ' reported on each click.
                If txtName.Text = "" Then
                    Me.ErrProv.SetError(txtName, "Please provide a name for this schedule")
                    Me.txtName.Focus()
                    Exit Sub
                ElseIf txtFolder.Text = "" Then
                    Me.ErrProv.SetError(cmdLoc, "Please select the destination folder")
                    Me.cmdLoc.Focus()
                    Exit Sub
                End If

                ' The new name must not match any existing PackageName in PackageAttr.
                If clsMarsData.IsDuplicate("PackageAttr", "PackageName", Me.txtName.Text, True) = True Then
                    ErrProv.SetError(txtName, "A package schedule already exist with this name")
                    txtName.Focus()
                    Exit Sub
                End If

                Step1.Visible = False
                Step2.Visible = True
                Me.lblStep.Text = S2
                cmdBack.Enabled = True
            Case 2
                ' ucSet validates itself, and a False result keeps the wizard on the schedule
                ' step.
                If ucSet.ValidateSchedule = False Then Exit Sub

                Step2.Visible = False
                Step3.Visible = True
                lblStep.Text = S3
            Case 3
                ' At least one destination is required. The error is placed on the destination
                ' list, and focus does not move.
                If Me.UcDest.lsvDestination.Items.Count = 0 Then
                    Me.ErrProv.SetError(UcDest.lsvDestination, "Please add a destination")
                    Exit Sub
                End If

                Step3.Visible = False
                Step4.Visible = True
                Me.lblStep.Text = S4
            Case 4
                ' Only the first failing check in this ElseIf chain is reported. The date/time
                ' stamp controls sit on step 3's panel, but their check runs here, when the user
                ' leaves step 4.
                If Me.chkMergePDF.Checked = True And txtMergePDF.Text.Length = 0 Then
                    Me.ErrProv.SetError(txtMergePDF, "Please enter the name of the resulting PDF file")
                    Me.txtMergePDF.Focus()
                    Exit Sub
                ElseIf Me.chkMergeXL.Checked = True And Me.txtMergeXL.Text.Length = 0 Then
                    Me.ErrProv.SetError(txtMergeXL, "Please enter the name of the resulting Excel file")
                    Me.txtMergeXL.Focus()
                    Exit Sub
                ElseIf Me.chkDTStamp.Checked = True And Me.cmbDateTime.Text.Length = 0 Then
                    Me.ErrProv.SetError(cmbDateTime, "Please select the datetime stamp")
                    Me.cmbDateTime.Focus()
                    Exit Sub
                End If

                Step4.Visible = False
                Step5.Visible = True
                Me.lblStep.Text = S5
            Case 5

                ' A recipient is needed only when blank-report handling is on and an alert option
                ' is chosen. Ignore needs none. The error goes to UcBlank's own provider.
                If UcBlank.chkBlankReport.Checked = True Then
                    If (UcBlank.optAlert.Checked = True Or UcBlank.optAlertandReport.Checked = True) And UcBlank.txtAlertTo.Text.Length = 0 Then


                        UcBlank.ep.SetError(UcBlank.txtAlertTo, "Please enter the alert recipient")
                        Me.UcBlank.txtAlertTo.Focus()
                        Exit Sub

                    End If
                End If

                ' Step 6 is the last step, so Next is swapped for Finish, and Finish becomes the
                ' Enter key.
                Step5.Visible = False
                Step6.Visible = True
                lblStep.Text = S6
                cmdNext.Visible = False
                cmdFinish.Visible = True
                Me.AcceptButton = cmdFinish
            Case Else
                Exit Sub
        End Select

        ' Reached only when a case has passed its checks.
        nStep += 1
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        oErr.ResetError(sender, Me.ErrProv)
    End Sub

    ''' <summary>
    ''' The user picks one or more .rpt files. The dialog starts in the ReportsLoc registry folder,
    ''' or in Samples under the application path if that is not set. Each file is passed to
    ''' frmPackedReport.AddReport with ID 99999. The result holds three strings: the title shown in
    ''' the list, the report ID kept in Tag, and the output format shown as a subitem.
    ''' </summary>
    Private Sub cmdAddReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddReport.Click
        Dim ofd As New OpenFileDialog
        Dim oReps As frmPackedReport
        Dim sOutput(2) As String

        With ofd
            .Title = "Please select the Crystal Reports to add to the package"
            .Filter = "Crystal Reports|*.rpt"
            .Multiselect = True
            ofd.InitialDirectory = oUI.ReadRegistry("ReportsLoc", sAppPath & "Samples\", False, "")
            .ShowDialog()

            ' Cancelling leaves FileNames empty, so nothing is added.
            If .FileNames.Length = 0 Then Exit Sub
        End With

        For Each sReport As String In ofd.FileNames
            oReps = New frmPackedReport

            ' The order number is one more than the highest order prefix in the list. It grows as
            ' items are added, so three files picked into an empty list get 1, 2 and 3.
            sOutput = oReps.AddReport(NextOrderID(Me.lsvReports), sReport, 99999)
            ' An empty title stops the loop. Files already added stay in the list, and later files
            ' are skipped.
            If sOutput(0) = "" Then Exit Sub


            Dim oItem As New ListViewItem
            Dim oSub As New ListViewItem.ListViewSubItem

            oItem.Text = sOutput(0)
            oItem.Tag = sOutput(1)

            oSub.Text = sOutput(2)
            oItem.SubItems.Add(oSub)

            Me.lsvReports.Items.Add(oItem)

        Next
        Return
    End Sub

    ''' <summary>
    ''' The order of writes matters. PackageAttr comes first, to get pID, and ScheduleAttr second,
    ''' to get sID. After that, rows other dialogs saved under 99999 are moved onto those IDs. When
    ''' a key write fails, the rows already inserted for pID are deleted before exiting.
    ''' </summary>
    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        Dim sSQL As String
        Dim oData As New clsMarsData
        Dim sWhere As String = ""
        Dim nStep As Int32 = 1
        Dim pID As Int32
        Dim count As Int32

        oErr.BusyProgress(10, "Saving package data...", False)

        cmdFinish.Enabled = False

        ' A new PackID for PackageAttr.
        pID = clsMarsData.CreateDataID("packageattr", "packid")

        ' Checkboxes are stored as 0 or 1 through Convert.ToInt32, and Dynamic is always 0. Parent
        ' (txtFolder.Tag) and the numeric controls are written unquoted. AdjustPackageStamp comes
        ' from txtAdjustStamp, which ranges from -365 to 365.
        sSQL = "INSERT INTO PackageAttr(PackID,PackageName,Parent,Retry,AssumeFail," & _
            "CheckBlank,Owner,FailOnOne,MergePDF,MergeXL,MergePDFName,MergeXLName,DateTimeStamp,StampFormat," & _
            "Dynamic,AdjustPackageStamp) VALUES(" & _
            pID & "," & "'" & SQLPrepare(txtName.Text) & "'," & _
            txtFolder.Tag & "," & Me.cmbRetry.Value & "," & Me.cmbAssumeFail.Value & "," & _
            Convert.ToInt32(UcBlank.chkBlankReport.Checked) & "," & "'" & _
            SQLPrepare(MarsGlobal.gUser) & "'," & Convert.ToInt32(Me.chkFailPackage.Checked) & "," & _
            Convert.ToInt32(Me.chkMergePDF.Checked) & "," & Convert.ToInt32(Me.chkMergeXL.Checked) & "," & _
            "'" & SQLPrepare(Me.txtMergePDF.Text) & "'," & "'" & SQLPrepare(Me.txtMergeXL.Text) & "'," & Convert.ToInt32(Me.chkDTStamp.Checked) & _
            "," & "'" & SQLPrepare(Me.cmbDateTime.Text) & "',0," & Me.txtAdjustStamp.Value & ")"

        ' If the package row cannot be written, the method exits before anything else is saved.
        If clsMarsData.WriteData(sSQL, True, False) = False Then
            oErr.BusyProgress(0, "Ready", True)
            cmdFinish.Enabled = True
            Exit Sub
        End If

        oErr.BusyProgress(30, "Saving schedule data...", False)

        Dim sID As Int64 = clsMarsData.CreateDataID("scheduleattr", "scheduleid")

        With Me.ucSet
            ' NextRun is the start date joined with the run-at time through ConDate and ConTime,
            ' so the first run falls on the start day at the chosen time. The schedule row points
            ' back to the package through PackID.
            sSQL = "INSERT INTO ScheduleAttr(ScheduleID,Frequency,StartDate,EndDate,NextRun,StartTime,Repeat," & _
            "RepeatInterval,RepeatUntil,Status,PackID,Description,KeyWord,CalendarName,UseException,ExceptionCalendar) VALUES(" & sID & ",'" & _
            .sFrequency & "','" & _
            ConDateTime(.StartDate.Value) & "','" & _
            ConDateTime(.EndDate.Value) & "','" & ConDate(.StartDate.Value) & " " & ConTime(.RunAt.Value) & "','" & _
            .RunAt.Value.ToShortTimeString & "'," & Convert.ToInt32(.chkRepeat.Checked) & _
            ",'" & SQLPrepare(.cmbRpt.Text) & "','" & _
            .RepeatUntil.Value.ToShortTimeString & "'," & Convert.ToInt32(.chkStatus.Checked) & "," & pID & ",'" & _
            SQLPrepare(txtDesc.Text) & "','" & SQLPrepare(txtKeyWord.Text) & "','" & _
            SQLPrepare(.cmbCustom.Text) & "'," & Convert.ToInt32(.chkException.Checked) & "," & _
            "'" & SQLPrepare(.cmbException.Text) & "')"
        End With

        Dim bOut As Boolean

        bOut = clsMarsData.WriteData(sSQL, True, False)

        If bOut = False Then
            ' A failed schedule insert deletes the package row written above.
            clsMarsData.WriteData("DELETE FROM PackageAttr WHERE PackID = " & pID, True, False)
            oErr.BusyProgress(0, "Ready", True)
            cmdFinish.Enabled = True
            Exit Sub
        End If

        ' ScheduleOptions rows saved under 99999 are moved to sID once the schedule row exists.
        clsMarsData.WriteData("UPDATE ScheduleOptions SET ScheduleID = " & sID & " WHERE ScheduleID = 99999", True, False)

        oErr.BusyProgress(50, "Saving destination data...", False)

        ' Destination rows that UcDest saved under PackID 99999 are moved to this package, with
        ' ReportID and SmartID set to 0.
        sSQL = "UPDATE DestinationAttr SET ReportID =" & 0 & ", " & _
            "SmartID = " & 0 & ", " & _
            "PackID = " & _
            pID & " WHERE PackID = 99999"

        bOut = clsMarsData.WriteData(sSQL, True, False)

        ' PackageOptions rows come from the merge dialogs opened in chkMergePDF_CheckedChanged and
        ' chkMergeXL_CheckedChanged.
        clsMarsData.WriteData("UPDATE PackageOptions SET PackID =" & pID & " WHERE PackID = 99999", True, False)

        ' A failed destination update deletes both the package row and the schedule row, and
        ' puts the options back under 99999 for a retry.
        If bOut = False Then
            clsMarsData.WriteData("DELETE FROM PackageAttr WHERE PackID = " & pID, True, False)
            clsMarsData.WriteData("DELETE FROM ScheduleAttr WHERE PackID = " & pID, True, False)
            clsMarsData.WriteData("UPDATE ScheduleOptions SET ScheduleID = 99999 WHERE ScheduleID = " & sID, True, False)
            clsMarsData.WriteData("UPDATE PackageOptions SET PackID = 99999 WHERE PackID = " & pID, True, False)
            oErr.BusyProgress(0, "Ready", True)
            cmdFinish.Enabled = True
            Exit Sub
        End If

        oErr.BusyProgress(50, "Saving printers...", False)

        Dim printSQL As String
        ' Task rows are re-keyed by ScheduleID. oTask is set up in the designer with m_eventID
        ' 99999.
        printSQL = "UPDATE Tasks SET ScheduleID = " & sID & " WHERE ScheduleID = 99999"
        clsMarsData.WriteData(printSQL, True, False)

        ' A BlankReportAlert row is written only when blank-report handling is on. Its Type comes
        ' from whichever option button is checked.
        If UcBlank.chkBlankReport.Checked = True Then
            Dim AlertType As String

            If UcBlank.optAlert.Checked = True Then
                AlertType = "Alert"
            ElseIf UcBlank.optAlertandReport.Checked = True Then
                AlertType = "AlertandReport"
            ElseIf UcBlank.optIgnore.Checked = True Then
                AlertType = "Ignore"
            End If

            oErr.BusyProgress(70, "Saving error handling data...", False)

            ' CreateDataID is called with empty arguments to get the BlankID.
            sSQL = "INSERT INTO BlankReportAlert(BlankID,[Type],[To],Msg,PackID,Subject) VALUES (" & _
            clsMarsData.CreateDataID("", "") & ",'" & _
            AlertType & "','" & SQLPrepare(UcBlank.txtAlertTo.Text) & "','" & _
            SQLPrepare(UcBlank.txtBlankMsg.Text) & "'," & _
            pID & ",'" & SQLPrepare(UcBlank.txtSubject.Text) & "')"

            clsMarsData.WriteData(sSQL, True, False)
        End If

        oErr.BusyProgress(90, "Saving reports data...", False)

        ' The report rows that AddReport saved under 99999 now join the package. If this fails,
        ' every row inserted for pID is deleted, the rows moved from 99999 are put back, and
        ' Finish is enabled again, so the user can retry.
        sSQL = "UPDATE ReportAttr SET PackID = " & _
            pID & " WHERE PackID = 99999"

        If clsMarsData.WriteData(sSQL, True, False) = False Then
            oErr.BusyProgress(0, "Ready", True)
            clsMarsData.WriteData("DELETE FROM PackageAttr WHERE PackID = " & pID, True, False)
            clsMarsData.WriteData("DELETE FROM ScheduleAttr WHERE PackID = " & pID, True, False)
            clsMarsData.WriteData("UPDATE DestinationAttr SET PackID = 99999 WHERE PackID = " & pID, True, False)
            clsMarsData.WriteData("UPDATE PackageOptions SET PackID = 99999 WHERE PackID = " & pID, True, False)
            clsMarsData.WriteData("UPDATE ScheduleOptions SET ScheduleID = 99999 WHERE ScheduleID = " & sID, True, False)
            clsMarsData.WriteData("UPDATE Tasks SET ScheduleID = 99999 WHERE ScheduleID = " & sID, True, False)
            clsMarsData.WriteData("DELETE FROM BlankReportAlert WHERE PackID =" & pID, True, False)
            cmdFinish.Enabled = True
            Exit Sub
        End If

        sSQL = "UPDATE PackagedReportAttr SET PackID = " & _
            pID & " WHERE PackID = 99999"

        clsMarsData.WriteData(sSQL, True, False)

        ' ReportOptions rows with DestinationID 99999 are set to 0.
        clsMarsData.WriteData("UPDATE ReportOptions SET DestinationID =0 WHERE DestinationID =99999", True, False)

        Dim oField As String
        Dim oValue As String


        ' The snapshot row stores how many days to keep snapshots, from txtSnapshots, whose
        ' minimum is 1.
        If chkSnapshot.Checked = True Then

            oField = "SnapID,PackID,KeepSnap"
            oValue = clsMarsData.CreateDataID("", "") & "," & _
                pID & "," & txtSnapshots.Value

            sSQL = "INSERT INTO ReportSnapshots (" & oField & ") VALUES (" & _
                oValue & ")"

            clsMarsData.WriteData(sSQL, True, False)
        End If

        ' The role is compared in lower case, so any capitalisation of administrator skips the
        ' view assignment.
        If MarsGlobal.gRole.ToLower <> "administrator" Then
            'give this package view acces to the user
            Dim oUser As New clsMarsUsers

            oUser.AssignView(pID, MarsGlobal.gUser, clsMarsUsers.enViewType.ViewPackage)
        End If

        oErr.BusyProgress(0, "Ready", True)

        ' From here on, errors are ignored, so a failed refresh or tree search cannot stop the
        ' audit entry or the close.
        On Error Resume Next

        oErr.RefreshView(oWindow(nWindowCurrent))

        'find the tree in the folder pane for this window
        On Error Resume Next

        count = txtFolder.Text.Split("\").GetUpperBound(0)

        Dim tvFolderView As Windows.Forms.TreeView
        tvFolderView = oWindow(nWindowCurrent).tvFolders

        ' Selects the folder node whose key is "Folder:" plus the parent ID, searching from the
        ' tree's first root node.
        oErr.FindNode("Folder:" & txtFolder.Tag, tvFolderView, tvFolderView.Nodes(0))

        clsMarsAudit._LogAudit(Me.txtName.Text, clsMarsAudit.ScheduleType.PACKAGE, clsMarsAudit.AuditAction.CREATE)

        Me.Close()

        Return
    End Sub

    ''' <summary>
    ''' CleanDB runs first. Then the ReportParameter rows are deleted for each listed report ID,
    ''' taken from the item Tags. The empty Catch lets the form close even if one of those deletes
    ''' throws.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        'remove all table entries
        Dim oData As New clsMarsData

        oData.CleanDB()

        Try
            For Each oItem As ListViewItem In Me.lsvReports.Items
                Dim SQL As String
                SQL = "DELETE FROM ReportParameter WHERE ReportID =" & oItem.Tag
                clsMarsData.WriteData(SQL, True, False)
            Next
        Catch


        End Try

        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletes the selected report from ReportAttr only while it is still under PackID 99999, then
    ''' deletes its parameters and removes it from the list. The other items keep their "n:" order
    ''' prefixes.
    ''' </summary>
    Private Sub cmdRemoveReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveReport.Click
        If lsvReports.SelectedItems.Count = 0 Then Exit Sub

        Dim oData As New clsMarsData
        Dim oItem As ListViewItem

        oItem = lsvReports.SelectedItems(0)

        Dim nReport As Int32 = oItem.Tag
        Dim SQL As String


        SQL = "DELETE FROM ReportAttr WHERE PackID = 99999 AND ReportID =" & nReport
        clsMarsData.WriteData(SQL, True, False)

        SQL = "DELETE FROM ReportParameter WHERE ReportID=" & nReport
        clsMarsData.WriteData(SQL, True, False)

        oItem.Remove()

        Return
    End Sub

    ''' <summary>
    ''' The timeout value can be edited only while the check box is ticked.
    ''' </summary>
    Private Sub chkAssumeFail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAssumeFail.CheckedChanged
        Me.cmbAssumeFail.Enabled = Me.chkAssumeFail.Checked
    End Sub

    Private Sub cmbAssumeFail_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAssumeFail.ValueChanged

    End Sub

    ''' <summary>
    ''' The Decimal value is converted to text and parsed. If parsing throws, the value falls back
    ''' to 1, the control's minimum. Cancel is never set, so focus can always leave the control.
    ''' </summary>
    Private Sub cmbAssumeFail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbAssumeFail.Validating
        Try
            Dim n As Int32 = Integer.Parse(cmbAssumeFail.Value)
        Catch ex As Exception
            cmbAssumeFail.Value = 1
        End Try
    End Sub

    Private Sub cmbRetry_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRetry.ValueChanged

    End Sub

    ''' <summary>
    ''' Same check as cmbAssumeFail, but the fallback value is 0.
    ''' </summary>
    Private Sub cmbRetry_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbRetry.Validating
        Try
            Dim n As Int32 = Integer.Parse(cmbRetry.Value)
        Catch
            cmbRetry.Value = 0
        End Try
    End Sub

    ''' <summary>
    ''' EditReport takes the report ID from the item's Tag. It returns Nothing when nothing changes.
    ''' Otherwise it returns two strings, the title and the format, unlike the three strings
    ''' AddReport returns.
    ''' </summary>
    Private Sub cmdEditReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditReport.Click
        If lsvReports.SelectedItems.Count = 0 Then Exit Sub

        Dim GenerateReport As frmPackedReport = New frmPackedReport

        Dim sOutPut() As String = GenerateReport.EditReport(Me.lsvReports.SelectedItems(0).Tag)

        If sOutPut Is Nothing Then Exit Sub

        With Me.lsvReports.SelectedItems(0)
            .Text = sOutPut(0)
            .SubItems(1).Text = sOutPut(1)
        End With

        Me.lsvReports.Refresh()

        Return
    End Sub

    Private Sub lsvReports_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvReports.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' A double-click works the same as the Edit button.
    ''' </summary>
    Private Sub lsvReports_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvReports.DoubleClick
        cmdEditReport_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Editions below 7 cannot use PDF merging, so the box is unticked again. Ticking it opens the
    ''' PDF package options dialog under ID 99999. Unticking it clears nothing that dialog saved.
    ''' </summary>
    Private Sub chkMergePDF_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMergePDF.CheckedChanged
        If gnEdition < 7 Then
            MarsCommon._NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            chkMergePDF.Checked = False
            Exit Sub
        End If

        txtMergePDF.Enabled = chkMergePDF.Checked

        If chkMergePDF.Checked = True Then
            Dim oRpt As New frmRptOptions

            oRpt.PackageOptions("PDF", 99999)
        End If
    End Sub

    ''' <summary>
    ''' Same as the PDF handler, but for Excel. The options are saved with the type "XLS".
    ''' </summary>
    Private Sub chkMergeXL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMergeXL.CheckedChanged
        If gnEdition < 7 Then
            MarsCommon._NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            chkMergeXL.Checked = False
            Exit Sub
        End If

        txtMergeXL.Enabled = chkMergeXL.Checked

        If chkMergeXL.Checked = True Then
            Dim oRpt As New frmRptOptions

            oRpt.PackageOptions("XLS", 99999)
        End If
    End Sub

    ''' <summary>
    ''' Setting an empty string clears the error set by cmdNext.
    ''' </summary>
    Private Sub txtMergePDF_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMergePDF.TextChanged
        Me.ErrProv.SetError(sender, String.Empty)
    End Sub

    Private Sub txtMergeXL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMergeXL.TextChanged
        Me.ErrProv.SetError(sender, String.Empty)
    End Sub

    ''' <summary>
    ''' Unticking clears the format and sets the adjustment to 0, so cmdFinish saves an empty format
    ''' and no adjustment. Ticking loads the default format from the DefDateTimeStamp registry
    ''' value, or leaves it empty if none is set.
    ''' </summary>
    Private Sub chkDTStamp_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDTStamp.CheckedChanged
        Me.cmbDateTime.Enabled = Me.chkDTStamp.Checked
        Me.txtAdjustStamp.Enabled = Me.chkDTStamp.Checked

        If Me.chkDTStamp.Checked = False Then
            Me.cmbDateTime.Text = String.Empty
            Me.txtAdjustStamp.Value = 0
        Else
            Dim oUI As New clsMarsUI

            With cmbDateTime
                .Text = oUI.ReadRegistry("DefDateTimeStamp", "", False, "")
            End With
        End If
    End Sub

    ''' <summary>
    ''' Titles have the form "order:name". Moving "3:Sales" up past "2:Costs" writes "2:Sales" and
    ''' "3:Costs", and the matching PackOrderID values, to ReportAttr. The list is then reloaded
    ''' from the database and the moved item is selected again.
    ''' </summary>
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        If lsvReports.SelectedItems.Count = 0 Then Return

        Dim prevOrderID As Int32
        Dim sTitle As String
        Dim oData As clsMarsData
        Dim oldOrderID As Integer
        Dim selectedItem As ListViewItem = lsvReports.SelectedItems(0)
        Dim selectedTag As Object = selectedItem.Tag
        Dim oRs As ADODB.Recordset


        ' The top item cannot move up.
        If selectedItem.Index = 0 Then Return

        Dim previousItem As ListViewItem = lsvReports.Items(selectedItem.Index - 1)


        ' Only the text before the first colon is the order number. CInt throws if it is not
        ' numeric.
        prevOrderID = CInt(previousItem.Text.Split(":")(0))
        oldOrderID = CInt(selectedItem.Text.Split(":")(0))

        oData = New clsMarsData

        sTitle = prevOrderID & ":" & selectedItem.Text.Substring(selectedItem.Text.IndexOf(":") + 1)

        Dim SQL As String = "UPDATE ReportAttr SET ReportTitle ='" & SQLPrepare(sTitle) & "', " & _
        "PackOrderID = " & prevOrderID & " WHERE ReportID = " & selectedItem.Tag

        clsMarsData.WriteData(SQL, True, False)

        selectedItem.Text = sTitle

        sTitle = oldOrderID & ":" & previousItem.Text.Substring(previousItem.Text.IndexOf(":") + 1)

        SQL = "UPDATE ReportAttr SET ReportTitle ='" & SQLPrepare(sTitle) & "', " & _
        "PackOrderID =" & oldOrderID & " WHERE ReportID =" & previousItem.Tag

        clsMarsData.WriteData(SQL, True, False)

        previousItem.Text = sTitle


        ' The list is rebuilt in PackOrderID order from the joined rows still under 99999. Column
        ' 0 of each row becomes the Tag.
        SQL = "SELECT * FROM ReportAttr INNER JOIN PackagedReportAttr " & _
        "ON ReportAttr.ReportID = PackagedReportAttr.ReportID WHERE ReportAttr.PackID = 99999 ORDER BY PackOrderID"


        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        lsvReports.Items.Clear()

        Do While oRs.EOF = False
            Dim oItem As New ListViewItem

            oItem.Text = oRs("reporttitle").Value
            oItem.Tag = oRs(0).Value

            oItem.SubItems.Add(oRs("outputformat").Value)

            lsvReports.Items.Add(oItem)

            oRs.MoveNext()
        Loop

        oRs.Close()

        ' The moved item is found again by its saved Tag, because Clear discarded the old
        ' ListViewItem objects.
        For Each oitem As ListViewItem In lsvReports.Items
            If oitem.Tag = selectedTag Then
                oitem.Selected = True
                Exit For
            End If
        Next


        Return
    End Sub

    ''' <summary>
    ''' Mirror of cmdUp_Click. Here previousItem is the item below the selection, and the two swap
    ''' order numbers.
    ''' </summary>
    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        If lsvReports.SelectedItems.Count = 0 Then Exit Sub

        Dim newOrderID As Int32
        Dim prevOrderID As Int32
        Dim sTitle As String
        Dim oSubData As clsMarsData
        Dim selectedItem As ListViewItem = lsvReports.SelectedItems(0)
        Dim selectedTag As Object = selectedItem.Tag
        Dim oRs As ADODB.Recordset


        ' The bottom item cannot move down.
        If selectedItem.Index = lsvReports.Items.Count - 1 Then Return

        Dim previousItem As ListViewItem = lsvReports.Items(selectedItem.Index + 1)

        newOrderID = CInt(previousItem.Text.Split(":")(0))
        prevOrderID = CInt(selectedItem.Text.Split(":")(0))

        oSubData = New clsMarsData

        sTitle = newOrderID & ":" & selectedItem.Text.Substring(selectedItem.Text.IndexOf(":") + 1)

        Dim SQL As String = "UPDATE ReportAttr SET ReportTitle ='" & SQLPrepare(sTitle) & "', " & _
        "PackOrderID =" & newOrderID & " WHERE ReportID =" & selectedItem.Tag

        clsMarsData.WriteData(SQL, True, False)

        selectedItem.Text = sTitle
        sTitle = prevOrderID & ":" & previousItem.Text.Substring(previousItem.Text.IndexOf(":") + 1)

        SQL = "UPDATE ReportAttr SET ReportTitle ='" & SQLPrepare(sTitle) & "', " & _
        "PackOrderID = " & prevOrderID & " WHERE ReportID =" & previousItem.Tag

        clsMarsData.WriteData(SQL, True, False)

        previousItem.Text = sTitle


        SQL = "SELECT * FROM ReportAttr INNER JOIN PackagedReportAttr " & _
        "ON ReportAttr.ReportID = PackagedReportAttr.ReportID WHERE ReportAttr.PackID = 99999 ORDER BY PackOrderID"


        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        lsvReports.Items.Clear()

        Do While oRs.EOF = False
            Dim oItem As New ListViewItem

            oItem.Text = oRs("reporttitle").Value
            oItem.Tag = oRs(0).Value

            oItem.SubItems.Add(oRs("outputformat").Value)

            lsvReports.Items.Add(oItem)

            oRs.MoveNext()
        Loop

        oRs.Close()

        For Each oitem As ListViewItem In lsvReports.Items
            If oitem.Tag = selectedTag Then
                oitem.Selected = True
                Exit For
            End If
        Next


        Return
    End Sub

    ''' <summary>
    ''' Editions below 6 are blocked only when the box is ticked. Unticking is always allowed and
    ''' disables the day count.
    ''' </summary>
    Private Sub chkSnapshot_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSnapshot.CheckedChanged
        If gnEdition < 6 And chkSnapshot.Checked = True Then
            MarsCommon._NeedUpgrade(gEdition.ENTERPRISEPRO)
            chkSnapshot.Checked = False
            Return
        End If

        txtSnapshots.Enabled = chkSnapshot.Checked
    End Sub
End Class
