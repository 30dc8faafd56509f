Imports CRAXDRT = galsazo.My.Crystal11.CRAXDRT

''' <summary>
''' Seven-step wizard form; only one Step panel is visible at a time, nStep tracks which, and Finish
''' writes ReportAttr, ScheduleAttr and related rows, re-keying rows the child dialogs saved under
''' ID 99999 to the new report and schedule IDs.
''' </summary>
Public Class frmSingleScheduleWizard
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Current wizard page, from 1 to 7; cmdNext_Click and cmdBack_Click change it only after a
    ''' page switch succeeds.
    ''' </summary>
    Dim nStep As Int32
    Dim sFrequency As String
    Dim oErr As New clsMarsUI
    Dim oMsg As New clsMarsMessaging
    ''' <summary>
    ''' The open report, shared with UcDest, the parameter and subreport dialogs and both preview
    ''' buttons, so format changes made by one preview persist into the next.
    ''' </summary>
    Dim oRpt As CRAXDRT.Report
    ''' <summary>
    ''' Original Suppress flag of each report section, indexed from 0 (section 1 is element 0),
    ''' captured when the report is opened so a non-bursting preview can undo suppression left by an
    ''' earlier bursting preview.
    ''' </summary>
    Dim ReportRestore() As Boolean
    Dim oUI As New clsMarsUI
    ''' <summary>
    ''' Page titles shown in lblStep; the number in each matches the nStep value of that page.
    ''' </summary>
    Const S1 As String = "Step 1: Report Setup"
    Const S2 As String = "Step 2: Schedule Setup"
    Const S3 As String = "Step 3: Destination Setup"
    Const S4 As String = "Step 4: Report Parameters"
    Const S5 As String = "Step 5: Report Options"
    Const S6 As String = "Step 6: Exception Handling"
    Const S7 As String = "Step 7: Custom Tasks"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub cmdDbLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDbLoc.Click
        ' Any failure while opening or reading the report lands in the outer Catch, so Next stays
        ' disabled until a report loads completely.
        Try
            ' Starts the dialog in the stored reports folder, or in the Samples folder under the
            ' application path when no value is stored.
            ofd.InitialDirectory = oUI.ReadRegistry("ReportsLoc",
            MarsGlobal.sAppPath & "Samples\", False, "")
            ofd.ShowDialog()

            Dim FilePath As String = ofd.FileName

            ' The UNC form of the chosen path is preferred so the saved DatabasePath stays valid
            ' when the schedule runs from another machine's view of the share.
            Dim sRptPath As String = MarsCommon._CreateUNC(FilePath) '<---Stores file path as text value through CreateUNC function.

            ' An empty result stops here before any report state is touched, leaving an earlier
            ' selection in place.
            If sRptPath = "" Then Return

            MarsGlobal.gPath = MarsCommon.GetDirectory(ofd.FileName) '<----Stores file directory only as text value.

            txtDBLoc.Text = sRptPath

            ' If the UNC path cannot be opened, the local path is used instead and shown in
            ' txtDBLoc, since txtDBLoc is what Finish saves.
            Try
                oRpt = MarsGlobal.oApp.OpenReport(sRptPath) '<----Stores report object.

            Catch ex As Exception
                oRpt = MarsGlobal.oApp.OpenReport(FilePath)
                sRptPath = FilePath
                txtDBLoc.Text = sRptPath
            End Try

            ' Exposes the open report through a global so other parts of the program can reach the
            ' same object.
            MarsGlobal.greportItem = oRpt

            ' Defaults the schedule name and description from the report's own title and comments;
            ' selecting the name lets the user overwrite it by typing.
            txtName.Text = oRpt.ReportTitle '<----Adds report title to name field in wizard by default.
            txtDesc.Text = oRpt.ReportComments
            txtName.Focus()
            txtName.SelectAll()

            lsvParameters.Items.Clear() '<----Clears parameter list by default.

            ' The hidden txtFormula holds the working selection formula; Advanced edits it,
            ' previews parse it, and Finish saves it as SelectionFormula.
            txtFormula.Text = oRpt.RecordSelectionFormula
            '<---Stores report selection formula in hidden textbox, will be used
            'to run report preview.

            If oRpt.ParameterFields.Count > 0 Then
                ' List order equals ParameterFields order; the parameter dialogs rely on this by
                ' pairing list index i with ParameterFields(i + 1).
                For Each repPar As CRAXDRT.ParameterFieldDefinition In oRpt.ParameterFields
                    Dim item As ListViewItem = lsvParameters.Items.Add(repPar.ParameterFieldName)
                    ' The Tag keeps the discrete/range kind, later passed to frmParameters as the
                    ' parameter type.
                    item.Tag = repPar.DiscreteOrRangeKind
                Next
            End If

            Dim SEC As CRAXDRT.Sections = oRpt.Sections

            lsvSections.Items.Clear()

            ' Sized to the section count, so a report with 5 sections gives elements 0 to 4
            ' holding the Suppress flags of sections 1 to 5; CRAXDRT sections are 1-based.
            ReDim ReportRestore(SEC.Count - 1)

            For a As Integer = 1 To SEC.Count
                ' Sections are listed only as Section1, Section2 and so on, and their row order is
                ' the SectionNo written to CustomSections at Finish.
                lsvSections.Items.Add("Section" & a)
                ReportRestore(a - 1) = SEC.Item(a).Suppress
            Next

            ' Next is enabled only after a report has loaded, so page 1 cannot be passed without
            ' one.
            cmdNext.Enabled = True

            UcDest.oRpt = oRpt
        Catch ex As Exception
            Dim sFix As String = ""

            ' A message containing "invalid tlv" gets a repair hint added to the error shown to
            ' the user.
            If ex.Message.ToLower.IndexOf("invalid tlv") > -1 Then
                sFix = "The report file is corrupt. Please attempt to repair it in Crystal Reports by saving it to a different file name."
            End If

            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), sFix, False)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' CleanDB runs on cancel as it does on load, so work the dialogs saved during this wizard
        ' is handled before the form closes.
        Dim oData As New clsMarsData

        oData.CleanDB()

        Me.Close()
    End Sub

    Private Sub lsvParameters_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvParameters.DoubleClick
        ' k walks ParameterFields from 1 while lvwitem.Index runs from 0, so item i is matched
        ' with field i + 1.
        Dim k As Integer = 1

        ' A double-click on an empty list does nothing, which also keeps SelectedItems(0) below
        ' from being read with nothing selected.
        If lsvParameters.Items.Count = 0 Then Return

        Dim oParams As New frmParameters

        oParams.oRpt = Me.oRpt
        ' All four arrays are sized to the list, one slot per parameter, because frmParameters is
        ' handed values by position.
        oParams.sParName = New String(lsvParameters.Items.Count - 1) {}
        oParams.sParValue = New String(lsvParameters.Items.Count - 1) {}
        oParams.sParType = New String(lsvParameters.Items.Count - 1) {}
        oParams.sParValue2 = New String(lsvParameters.Items.Count - 1) {}

        For Each lvwitem As ListViewItem In lsvParameters.Items
            oParams.sParName(lvwitem.Index) = lvwitem.Text
            Try
                ' Reading SubItems(1) on an item with no value column throws; the Catch turns that
                ' into an empty value.
                If lvwitem.SubItems(1) IsNot Nothing Then
                    If Me.oRpt.ParameterFields(k).DiscreteOrRangeKind = 0 Then
                        oParams.sParValue(lvwitem.Index) = lvwitem.SubItems(1).Text
                    ElseIf Me.oRpt.ParameterFields(k).DiscreteOrRangeKind = 1 Then
                        ' A range value is stored in the list as "lower|upper": for "1|10" the
                        ' lower value is "1" and, next line, the upper value is "10".
                        oParams.sParValue(lvwitem.Index) = lvwitem.SubItems(1).Text.Split("|")(0) '<----Range, so lower value.
                        oParams.sParValue2(lvwitem.Index) = lvwitem.SubItems(1).Text.Split("|")(1) '<---Range, so upper value.
                    End If
                End If

            Catch
                oParams.sParValue(lvwitem.Index) = String.Empty
            End Try

            oParams.sParType(lvwitem.Index) = lvwitem.Tag

            k += 1
        Next

        ' 99999 is the report ID the dialog saves under; the selected parameter's name tells the
        ' dialog which one to open first.
        Dim sValues() As String = oParams.SetParameters(99999, lsvParameters.SelectedItems(0).Text)

        ' Nothing means the dialog was cancelled and the list is left unchanged; otherwise
        ' sValues(m) is written into the value column of row m.
        If sValues Is Nothing = False Then
            For m As Integer = 0 To lsvParameters.Items.Count - 1
                Dim lvwItem As ListViewItem = lsvParameters.Items(m)
                Try
                    ' Adds the value column when it does not exist yet, or replaces it; the Catch
                    ' covers the index error raised when it is missing.
                    If lvwItem.SubItems(1) Is Nothing Then
                        lvwItem.SubItems.Add(sValues(m))
                    Else
                        lvwItem.SubItems(1).Text = sValues(m)
                    End If
                Catch
                    lvwItem.SubItems.Add(sValues(m))
                End Try
            Next
        End If
    End Sub

    Private Sub cmdTestRpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestRpt.Click
        Try
            Dim parser As New clsMarsParser

            ' The formula is parsed before being applied to the shared report, so the preview runs
            ' with the parsed text and the report keeps it afterwards.
            oRpt.RecordSelectionFormula = parser.ParseString(txtFormula.Text, False, False)


            Dim oViewer As New frmPreview

            oViewer.PreviewReport(oRpt, True)

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    Private Sub frmSingleScheduleWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oData As New clsMarsData
        Dim ct As Integer = 0

        ' CleanDB runs before anything else so that leftovers of an earlier unfinished wizard do
        ' not join this schedule at Finish.
        oData.CleanDB()

        ' When the schedule-count check fails the form closes right away and no page is set up.
        If _CheckScheduleCount() = False Then
            Me.Close()
            Return
        End If

        FormatForWinXP(Me)

        nStep = 1
        lblStep.Text = S1

        ' A default end date 100 years ahead keeps the schedule from expiring in practice.
        UcSet.EndDate.Value = Now.AddYears(100)

        ' When a folder is already selected elsewhere, both its path and its ID are preset, since
        ' Finish saves txtFolder.Tag as the Parent.
        If gParentID > 0 And gParent.Length > 0 Then
            Me.txtFolder.Text = gParent
            Me.txtFolder.Tag = gParentID
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim oData As New clsMarsData

        ' Every case either exits early on a validation error, leaving nStep unchanged, or swaps
        ' the visible panel and falls through to the increment at the end.
        Select Case nStep
            Case 1
                ' Checks run in order name, folder, report location; only the first missing field
                ' gets an error icon and focus.
                If txtName.Text = "" Then
                    ErrProv.SetError(txtName, "Please provide a name for this schedule")
                    txtName.Focus()
                    Exit Sub
                ElseIf txtFolder.Text = "" Then
                    ErrProv.SetError(cmdLoc, "Please select the destination folder")
                    cmdLoc.Focus()
                    Exit Sub
                ElseIf txtDBLoc.Text = "" Then
                    ErrProv.SetError(cmdDbLoc, "Please select the access database for the report")
                    cmdDbLoc.Focus()
                    Exit Sub
                End If

                ' Names must be unique in ReportAttr.ReportTitle; a clash keeps the user on page
                ' 1.
                If clsMarsData.IsDuplicate("ReportAttr", "ReportTitle", txtName.Text, True) = True Then
                    ErrProv.SetError(txtName, "A single report schedule already exist with this name")
                    txtName.Focus()
                    Exit Sub
                End If

                Step1.Visible = False
                Step2.Visible = True
                lblStep.Text = S2
                ' Back becomes available from page 2 on; it is never disabled again during this
                ' form's life.
                cmdBack.Enabled = True
            Case 2
                ' UcSet.ValidateSchedule reports its own errors; a False result keeps the wizard
                ' on page 2.
                If UcSet.ValidateSchedule = False Then Exit Sub
                Step2.Visible = False
                Step3.Visible = True
                lblStep.Text = S3
            Case 3
                ' At least one destination row is required; the destinations themselves are saved
                ' by UcDest and re-keyed at Finish.
                If UcDest.lsvDestination.Items.Count = 0 Then
                    ErrProv.SetError(UcDest.lsvDestination, "Please set up a destination")
                    Exit Sub
                Else
                    Step3.Visible = False
                    Step4.Visible = True
                    lblStep.Text = S4
                End If
            Case 4
                ' Any parameter with an empty or missing value column triggers the question; Yes
                ' opens the parameter dialog and stays on page 4, No moves on to the next
                ' parameter.
                For Each lvwitem As ListViewItem In lsvParameters.Items
                    Dim ans As DialogResult
                    Try
                        ' On a row that has no value column this line throws, and the Catch below
                        ' asks the same question.
                        If lvwitem.SubItems(1).Text.Length = 0 Then
                            ans = MessageBox.Show("One or more parameters has been left blank. Edit the parameters?", _
                            Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                            If ans = DialogResult.Yes Then
                                Button1_Click(sender, e)
                                Exit Sub
                            End If
                        End If

                    Catch
                        ans = MessageBox.Show("One or more parameters has been left blank. Edit the parameters?", _
                           Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                        If ans = DialogResult.Yes Then
                            Button1_Click(sender, e)
                            Exit Sub
                        End If
                    End Try
                Next

                Step4.Visible = False
                Step5.Visible = True
                lblStep.Text = S5
            Case 5
                With UcLogin
                    ' Credentials are required only when the login box is checked; the password is
                    ' checked before the user ID.
                    If .chkLogin.Checked = True Then
                        If .txtPassword.Text.Length = 0 Then
                            .ep.SetError(.txtPassword, "Please enter the  password")
                            .txtPassword.Focus()
                            Exit Sub
                        ElseIf .txtUserID.Text.Length = 0 Then
                            .ep.SetError(.txtUserID, "Please provide a userid")
                            .txtUserID.Focus()
                            Exit Sub
                        End If
                    End If
                End With


                Step5.Visible = False
                Step6.Visible = True
                ' BringToFront makes sure this panel draws above the others placed at the same
                ' location.
                Step6.BringToFront()
                lblStep.Text = S6
            Case 6
                ' An alert recipient is needed only when blank-report checking is on and the
                ' chosen action sends an alert.
                If UcBlank.chkBlankReport.Checked = True Then
                    If (UcBlank.optAlert.Checked = True Or UcBlank.optAlertandReport.Checked = True) _
                    And UcBlank.txtAlertTo.Text.Length = 0 Then
                        UcBlank.ep.SetError(UcBlank.txtAlertTo, "Please specify the alert recipient")
                        UcBlank.txtAlertTo.Focus()
                        Exit Sub
                    End If
                End If

                Step6.Visible = False
                Step7.Visible = True
                lblStep.Text = S7

                ' On the last page Finish replaces Next in the same spot and becomes the Enter-key
                ' button.
                cmdNext.Visible = False
                cmdFinish.Visible = True

                Me.AcceptButton = cmdFinish
            ' Past page 6 there is no further page, so nStep is not increased.
            Case Else
                Exit Sub
        End Select

        nStep += 1

    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        oErr.ResetError(sender, ErrProv)
        ' Keeps UcDest's copy of the report title in step with the schedule name as the user
        ' types.
        UcDest.sReportTitle = txtName.Text
    End Sub

    Private Sub cmdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        Dim oFo As New frmFolders
        Dim sPath(1) As String

        ' GetFolder returns the folder path in element 0 and its ID in element 1; the ID goes into
        ' the Tag and is saved as Parent.
        sPath = oFo.GetFolder("Please select the folder")

        ' An empty choice or the Desktop root is ignored, keeping the previous folder.
        If sPath(0) <> "" And sPath(0) <> "Desktop" Then
            txtFolder.Text = sPath(0)
            txtFolder.Tag = sPath(1)
        End If

    End Sub

    Private Sub txtFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFolder.TextChanged
        oErr.ResetError(sender, ErrProv)
    End Sub

    Private Sub chkAssumeFail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAssumeFail.CheckedChanged
        ' The timeout box is editable only while its checkbox is ticked; its value is saved as
        ' AssumeFail either way.
        If chkAssumeFail.Checked = True Then
            cmbAssumeFail.Enabled = True
        Else
            cmbAssumeFail.Enabled = False
        End If
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' Mirrors cmdNext_Click: each case shows the previous panel, and leaving page 7 restores
        ' Next as the visible and default button.
        Select Case nStep
            Case 7
                Step7.Visible = False
                Step6.Visible = True
                Step6.BringToFront()
                lblStep.Text = S6

                cmdNext.Visible = True
                cmdFinish.Visible = False
                Me.AcceptButton = cmdNext
            Case 6
                Step6.Visible = False
                Step5.Visible = True
                lblStep.Text = S5
                Step5.BringToFront()
            Case 5
                Step5.Visible = False
                Step4.Visible = True
                Step4.BringToFront()
                lblStep.Text = S4
            Case 4
                Step4.Visible = False
                Step3.Visible = True
                lblStep.Text = S3
                Step3.BringToFront()
            Case 3
                Step3.Visible = False
                Step2.Visible = True
                Step2.BringToFront()
                lblStep.Text = S2
            Case 2
                Step2.Visible = False
                Step1.Visible = True
                Step1.BringToFront()
                lblStep.Text = S1
            ' On page 1 there is nothing before it, so nStep is not decreased.
            Case Else
                Exit Sub
        End Select

        nStep -= 1
    End Sub


    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        ' Errors before the later On Error Resume Next jump to ErrorHandler, which only re-enables
        ' Finish so the user can try again.
        On Error GoTo ErrorHandler

        Dim SQL As String
        Dim iReportID As Integer
        Dim iScheduleID As Integer
        Dim sFields As String
        Dim sVals As String = ""
        Dim Success As Boolean
        ' This local clsMarsReport hides the form's CRAXDRT report field for the whole method, so
        ' oRpt here refers to the helper.
        Dim oRpt As New clsMarsReport
        Dim oTree As TreeView


        'add the item to our reports table and schedules table

        cmdFinish.Enabled = False

        oErr.BusyProgress(10, "Validating user data...", False)

        'check for infinite end schedule
        Dim val As New clsMarsData

        ' With no end date, the end is pushed 1000 years ahead instead of being left empty.
        If UcSet.chkNoEnd.Checked = True Then UcSet.EndDate.Value = Now.AddYears(1000)


        oErr.BusyProgress(30, "Saving report data...", False)

        '1)Create new ReportID
        iReportID = clsMarsData.CreateDataID("", "")

        '2)save the report data
        sFields = "ReportID,PackID,DatabasePath,ReportName," & _
        "Parent,ReportTitle,Retry,AssumeFail," & _
        "CheckBlank,SelectionFormula,Owner," & _
        "RptUserID,RptPassword,RptServer,RptDatabase," & _
        "UseLogin,UseSavedData,CachePath,LastRefreshed," & _
        "AutoRefresh,Bursting,Dynamic,RptDatabaseType"

        ' Values follow sFields in order; PackID, Bursting and Dynamic are written as 0, the
        ' password is encrypted before quoting, and CachePath comes from CacheReport on the report
        ' path.
        sVals = iReportID & ",0,'" & SQLPrepare(txtDBLoc.Text) & "'," & _
        "'" & SQLPrepare(txtName.Text) & "'," & txtFolder.Tag & ",'" & SQLPrepare(txtName.Text) & "'," & _
        cmbRetry.Value & "," & cmbAssumeFail.Value & "," & Convert.ToInt32(UcBlank.chkBlankReport.Checked) & ",'" & SQLPrepare(txtFormula.Text) & "','" & SQLPrepare(gUser) & "','" & SQLPrepare(UcLogin.txtUserID.Text) & _
        "','" & SQLPrepare(_EncryptDBValue(UcLogin.txtPassword.Text)) & "','" & SQLPrepare(UcLogin.txtServer.Text) & "','" & SQLPrepare(UcLogin.txtDatabase.Text) & "'," & Convert.ToInt32(UcLogin.chkLogin.Checked) & "," & _
        Convert.ToInt32(chkSavedData.Checked) & ",'" & SQLPrepare(oRpt.CacheReport(txtDBLoc.Text)) & "', '" & ConDateTime(Date.Now) & "'," & Convert.ToInt32(chkAutorefresh.Checked) & "," & "0,0,'" & SQLPrepare(UcLogin.cmbDatabaseType.Text) & "' "

        SQL = "INSERT INTO ReportAttr(" & sFields & ") VALUES (" & sVals & ")"

        ' The schedule and all follow-up rows are written only when this insert succeeds.
        Success = clsMarsData.WriteData(SQL, True, False)

        If Success = True Then

            '3)create the schedule id
            iScheduleID = clsMarsData.CreateDataID("", "")

            '4)save the schedule
            oErr.BusyProgress(50, "Saving schedule data...", False)

            With UcSet
                ' NextRun joins the start date with the RunAt time: a start of 5 March and RunAt
                ' 08:30 give the first run at 08:30 on 5 March.
                SQL = "INSERT INTO ScheduleAttr(ScheduleID,Frequency,StartDate,EndDate,NextRun,StartTime,Repeat,RepeatInterval,RepeatUntil,Status,ReportID,Description,KeyWord,CalendarName,UseException,ExceptionCalendar) VALUES(" & _
                iScheduleID & ",'" & .sFrequency & "','" & ConDateTime(.StartDate.Value) & "','" & ConDateTime(.EndDate.Value) & "','" & ConDate(.StartDate.Value.Date) & " " & ConTime(.RunAt.Value) & "','" & _
                .RunAt.Value.ToShortTimeString & "'," & Convert.ToInt32(.chkRepeat.Checked) & ",'" & .cmbRpt.Value & "','" & .RepeatUntil.Value.ToShortTimeString & "'," & Convert.ToInt32(.chkStatus.Checked) & "," & _
                iReportID & ",'" & SQLPrepare(txtDesc.Text) & "','" & SQLPrepare(txtKeyWord.Text) & "','" & SQLPrepare(.cmbCustom.Text) & "'," & Convert.ToInt32(.chkException.Checked) & ",'" & SQLPrepare(.cmbException.Text) & "')"

            End With

            Success = clsMarsData.WriteData(SQL, True, False)

            ' If the schedule insert fails, the report row just written is deleted so no report is
            ' left without a schedule.
            If Success = False Then
                clsMarsData.WriteData("DELETE FROM ReportAttr WHERE ReportID = " & iReportID & " AND PackID = 0", True, False)

                cmdFinish.Enabled = True
                oErr.BusyProgress(0, "Ready", True)
                Return
            End If

            ' Schedule options saved during the wizard under ScheduleID 99999 are moved to the new
            ' schedule.
            clsMarsData.WriteData("UPDATE ScheduleOptions SET ScheduleID = " & iScheduleID & " WHERE ScheduleID = 99999", True, False)

            '5) update destination
            oErr.BusyProgress(75, "Saving destination data...", False)

            ' Destinations saved by UcDest under ReportID 99999 are attached to the new report;
            ' failure deletes both the schedule and the report rows.
            SQL = "UPDATE DestinationAttr SET ReportID =" & iReportID & ",PackID = 0, SmartID = 0 WHERE ReportID = 99999"

            Success = clsMarsData.WriteData(SQL, True, False)

            If Success = False Then
                clsMarsData.WriteData("DELETE FROM ScheduleAttr WHERE ReportID = " & iReportID & " AND PackID = 0", True, False)
                clsMarsData.WriteData("DELETE FROM ReportAttr WHERE ReportID = " & iReportID & " AND PackID = 0", True, False)

                cmdFinish.Enabled = True
                oErr.BusyProgress(0, "Ready", True)
                Return

            End If

            '6) update parameter
            oErr.BusyProgress(90, "Saving report parameters...", False)

            ' The same 99999 re-keying follows for parameters, tasks, subreport parameters and
            ' logins, and table logins; the results of these writes are not checked.
            SQL = "UPDATE ReportParameter SET ReportID =" & iReportID & " WHERE ReportID = 99999"

            clsMarsData.WriteData(SQL, True, False)

            'update task
            SQL = "UPDATE Tasks SET ScheduleID = " & iScheduleID & " WHERE ScheduleID = 99999"

            clsMarsData.WriteData(SQL, True, False)

            'update subreports

            SQL = "UPDATE SubReportParameters SET ReportID =" & iReportID & " WHERE ReportID = 99999"

            clsMarsData.WriteData(SQL, True, False)


            SQL = "UPDATE SubReportLogin SET ReportID = " & iReportID & " WHERE ReportID = 99999"

            clsMarsData.WriteData(SQL, True, False)

            SQL = "UPDATE ReportTable SET ReportID = " & iReportID & " WHERE ReportID = 99999"

            clsMarsData.WriteData(SQL, True, False)

            SQL = "UPDATE SubReportTable SET ReportID = " & iReportID & " WHERE ReportID = 99999"

            clsMarsData.WriteData(SQL, True, False)

            'update blank report
            If UcBlank.chkBlankReport.Checked = True Then
                ' The action type is taken from whichever option button is checked; with none
                ' checked an empty type is saved.
                Dim sActionType As String = ""

                If UcBlank.optAlert.Checked Then
                    sActionType = "Alert"
                ElseIf UcBlank.optAlertandReport.Checked Then
                    sActionType = "AlertandReport"
                ElseIf UcBlank.optIgnore.Checked Then
                    sActionType = "Ignore"
                End If

                oErr.BusyProgress(95, "Cleaning up...", False)

                SQL = "INSERT INTO BlankReportAlert(BlankID," & _
                "[Type],[To],Msg,ReportID,[Subject]) VALUES (" & _
                clsMarsData.CreateDataID("", "") & ",'" & sActionType & "','" & _
                UcBlank.txtAlertTo.Text.Replace("'", "''") & "','" & _
                UcBlank.txtBlankMsg.Text.Replace("'", "''") & "'," & _
                iReportID & ",'" & SQLPrepare(UcBlank.txtSubject.Text) & "')"

                clsMarsData.WriteData(SQL, True, False)
            End If

            'update snapshots
            If chkSnapshots.Checked = True Then
                sFields = "SnapID,ReportID,KeepSnap"

                ' One snapshot row keeps the number of days from txtSnapshots, limited by the
                ' designer to 1 to 365.
                sVals = clsMarsData.CreateDataID("", "") _
                & "," & iReportID & "," & txtSnapshots.Value

                SQL = "INSERT INTO ReportSnapshots (" & sFields & ") VALUES (" & sVals & ")"

                clsMarsData.WriteData(SQL, True, False)
            End If

        Else
            cmdFinish.Enabled = True
            oErr.BusyProgress(0, "Ready", True)
            Return
        End If

        ' Report options left under 99999 are set to ReportID 0 rather than to the new report ID.
        clsMarsData.WriteData("UPDATE ReportOptions SET ReportID =0 WHERE ReportID =99999", True, False)

        ' Any role other than administrator gets a view assignment so the creator can see the new
        ' schedule.
        If gRole.ToLower <> "administrator" Then
            Dim oUser As New clsMarsUsers

            oUser.AssignView(iReportID, gUser, clsMarsUsers.enViewType.ViewSingle)
        End If

        'update the custom section setting
        If chkBursting.Checked Then
            Dim bHide As Boolean

            ' One row per listed section: SectionNo is the 1-based position and Suppress is 1 for
            ' unchecked rows; with three sections and only the second checked, the rows are (1,1),
            ' (2,0), (3,1).
            For ctr As Integer = 0 To lsvSections.Items.Count - 1
                bHide = Not (lsvSections.Items(ctr).Checked)

                SQL = "INSERT INTO CustomSections (ReportID,SectionNo,Suppress) VALUES (" & _
                iReportID & "," & ctr + 1 & "," & Convert.ToInt32(bHide) & ")"

                clsMarsData.WriteData(SQL, True, False)
            Next
        End If

        _Delay(2)

        ' From here on errors are ignored, so a failed view refresh or tree lookup cannot stop the
        ' form from closing.
        On Error Resume Next
        oErr.RefreshView(oWindow(nWindowCurrent))

        Me.Close()

        oErr.BusyProgress(0, "Ready", True)

        'refresh the scheduling view

        On Error Resume Next

        Dim nNoOfNodes As Integer

        ' Its value is not read again in this method.
        nNoOfNodes = txtFolder.Text.Split("\").GetUpperBound(0)

        oTree = oWindow(nWindowCurrent).tvFolders
        ' Looks up the tree node of the folder the schedule was created in, by the folder ID held
        ' in txtFolder.Tag.
        oErr.FindNode("Folder:" & txtFolder.Tag, oTree, oTree.Nodes(0))

        'LogAudit
        clsMarsAudit._LogAudit(txtName.Text, clsMarsAudit.ScheduleType.SINGLES, clsMarsAudit.AuditAction.CREATE)

        Return

' Reached only through an error before the switch to On Error Resume Next.
ErrorHandler:
        cmdFinish.Enabled = True

    End Sub

    Private Sub cmdAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvanced.Click
        Dim oFo As New frmReportAdvanced

        oFo.oRpt = Me.oRpt

        ' A Nothing result means the formula editor was cancelled and the current formula is kept.
        Dim sTemp As String = oFo.GetFormula(txtFormula.Text, False, Nothing)

        If sTemp IsNot Nothing Then
            txtFormula.Text = sTemp
        End If
    End Sub

    ''' <summary>
    ''' Handles the Parameters button and is also called from page 4 validation when the user
    ''' chooses to edit blank parameters.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles cmdParameters.Click
        Dim k As Integer = 1

        If lsvParameters.Items.Count = 0 Then
            MessageBox.Show("This report does not have any parameters", _
            Application.ProductName, MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim oParams As New frmParameters

        oParams.oRpt = Me.oRpt
        oParams.sParName = New String(lsvParameters.Items.Count - 1) {}
        oParams.sParValue = New String(lsvParameters.Items.Count - 1) {}
        oParams.sParType = New String(lsvParameters.Items.Count - 1) {}
        oParams.sParValue2 = New String(lsvParameters.Items.Count - 1) {}

        For Each lvwitem As ListViewItem In lsvParameters.Items
            oParams.sParName(lvwitem.Index) = lvwitem.Text
            Try
                If lvwitem.SubItems(1) IsNot Nothing Then
                    If Me.oRpt.ParameterFields(k).DiscreteOrRangeKind = 0 Then
                        oParams.sParValue(lvwitem.Index) = lvwitem.SubItems(1).Text
                    ElseIf Me.oRpt.ParameterFields(k).DiscreteOrRangeKind = 1 Then
                        oParams.sParValue(lvwitem.Index) = lvwitem.SubItems(1).Text.Split("|")(0) '<----Range, so lower value.
                        oParams.sParValue2(lvwitem.Index) = lvwitem.SubItems(1).Text.Split("|")(1) '<---Range, so upper value.
                    End If
                End If

            Catch
                oParams.sParValue(lvwitem.Index) = String.Empty
            End Try

            oParams.sParType(lvwitem.Index) = lvwitem.Tag

            k += 1
        Next

        ' Unlike the double-click handler, no parameter name is passed, so the dialog is opened
        ' without a preselected parameter.
        Dim sValues() As String = oParams.SetParameters(99999, "")

        If sValues Is Nothing = False Then
            For m As Integer = 0 To lsvParameters.Items.Count - 1
                Dim lvwItem As ListViewItem = lsvParameters.Items(m)
                Try
                    If lvwItem.SubItems(1) Is Nothing Then
                        lvwItem.SubItems.Add(sValues(m))
                    Else
                        lvwItem.SubItems(1).Text = sValues(m)
                    End If
                Catch
                    lvwItem.SubItems.Add(sValues(m))
                End Try
            Next
        End If
    End Sub

    Private Sub chkSnapshots_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSnapshots.CheckedChanged
        ' Snapshots need the ENTERPRISEPROPLUS edition; on lower editions the box is unticked
        ' again, which raises this event once more with Checked False and only disables the day
        ' count.
        If chkSnapshots.Checked = True AndAlso gnEdition < MarsGlobal.gEdition.ENTERPRISEPROPLUS Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            chkSnapshots.Checked = False
            Exit Sub
        End If

        txtSnapshots.Enabled = chkSnapshots.Checked
    End Sub

    Private Sub cmdSubreports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubreports.Click
        Dim oSub As New clsSubReports

        ' Subreport settings are saved under 99999 through frmSubReports and picked up at Finish.
        If oSub.HasSubReports(oRpt) = True Then
            Dim oForm As New frmSubReports
            oForm.oRpt = Me.oRpt
            oForm._SetUpSubReports(txtDBLoc.Text, 99999)
        Else
            MessageBox.Show("This report does not have any subreports", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

        End If

    End Sub

    Private Sub cmdLoginTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoginTest.Click
        Try
            Dim i As Integer

            Dim oParse As New clsMarsParser
            oRpt.RecordSelectionFormula = oParse.ParseString(txtFormula.Text, False, False)

            Dim oViewer As New frmPreview

            If UcLogin.chkLogin.Checked = True Then
                ' With login on, the user ID and password are set on every table before the
                ' per-table logins are applied below.
                For did As Integer = 1 To oRpt.Database.Tables.Count
                    With oRpt.Database.Tables(did).ConnectionProperties
                        .Item("User ID").Value = UcLogin.txtUserID.Text
                        .Item("Password").Value = UcLogin.txtPassword.Text
                    End With
                Next
            End If

            Dim oReport As New clsMarsReport
            ' Table and subreport logins saved under 99999 are applied to the shared report so the
            ' preview uses them.
            oReport.SetTableLogin(oRpt, 99999)

            Dim oSubs As New clsSubReports
            oSubs.SetSubReportLogin(oRpt, 99999)


            'this will set all other sections to not display

            If chkBursting.Checked Then
                ' With bursting on, only checked sections print; section i + 1 pairs with list row
                ' i.
                For i = 0 To lsvSections.Items.Count - 1
                    oRpt.Sections.Item(i + 1).Suppress = Not (lsvSections.Items(i).Checked)
                Next
            Else
                ' With bursting off, each section's original Suppress flag from ReportRestore is
                ' restored, undoing an earlier bursting preview on the same report object.
                For i = 0 To lsvSections.Items.Count - 1
                    oRpt.Sections.Item(i + 1).Suppress = ReportRestore(i)
                Next
            End If

            oViewer.PreviewReport(oRpt, True)

        Catch ex As Exception
            Dim sFix As String = ""

            ' A "class not registered" error gets a hint about resaving the report in the current
            ' Crystal Reports version.
            If ex.Message.ToLower.IndexOf("class not registered") > -1 Then
                sFix = "This can be caused by the fact that your reports were created in an earlier version of Crystal Reports. " & _
                "Open the report from within your new version of Crystal Reports and save them."
            End If

            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), sFix, False)
        End Try
    End Sub

    Private Sub chkBurst_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lsvParameters_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvParameters.SelectedIndexChanged

    End Sub

    Private Sub chkBursting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBursting.CheckedChanged
        ' The section list is usable only while bursting is on; when disabled it takes the
        ' checkbox's background.
        lsvSections.Enabled = chkBursting.Checked

        If lsvSections.Enabled = True Then
            lsvSections.BackColor = Color.White
        Else
            lsvSections.BackColor = chkBursting.BackColor
        End If
    End Sub

    Private Sub cmbGroupColumns_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ErrProv.SetError(sender, "")
    End Sub


    Private Sub cmdAdvancedLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvancedLogin.Click
        ' Per-table logins need the ENTERPRISEPRO edition; lower editions only see the upgrade
        ' prompt.
        If gnEdition < gEdition.ENTERPRISEPRO Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Exit Sub
        End If

        Try
            ' Nothing can be set for a report with no tables, so the dialog is not opened.
            If oRpt.Database.Tables.Count = 0 Then
                MessageBox.Show("The selected report does not have any visible tables", _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Exit Sub
            End If
            Dim oTable As New frmReportTables

            ' Table logins are saved under 99999 and moved to the new report by Finish's
            ' ReportTable update.
            oTable.SetTableLogins(oRpt, 99999)

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub
End Class
