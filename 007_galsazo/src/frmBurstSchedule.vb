Imports galsazo.My.Crystal11

''' <summary>
''' Wizard form whose progress lives in nStep, with exactly one StepN panel visible at a time. Next
''' validates the current panel before moving on, and Back moves without validating. The dialogs
''' opened from the steps (parameters, subreports, table logins, destinations, tasks) all receive
''' the working ID 99999. cmdFinish then inserts ReportAttr and ScheduleAttr rows with fresh IDs and
''' moves every row filed under 99999 to those IDs.
''' </summary>
Public Class frmBurstSchedule
    ''' <summary>
    ''' Current step, 1 to 7. Only cmdNext raises it, and only after that step's checks pass;
    ''' cmdBack lowers it. Both handlers Select Case on it, so panel visibility and this value must
    ''' always change together.
    ''' </summary>
    Dim nStep As Integer
    Dim sFrequency As String
    ''' <summary>
    ''' oErr is used for busy progress, view refresh and tree-node lookup; oUI is used only to read
    ''' the registry default for the report folder.
    ''' </summary>
    Dim oErr As New clsMarsUI
    Dim oMsg As New clsMarsMessaging
    ''' <summary>
    ''' The report opened in cmdDbLoc_Click. Every later step shares this one object: parameter
    ''' dialogs, previews, section suppression and UcDest. It stays Nothing until a report opens,
    ''' which is why cmdNext starts disabled.
    ''' </summary>
    Dim oRpt As CRAXDRT.Report
    ''' <summary>
    ''' The original Suppress flag of each report section. Index 0 holds section 1. Captured when
    ''' the report opens, so a preview with bursting off can put the sections back as they were in
    ''' the file.
    ''' </summary>
    Dim ReportRestore() As Boolean
    Dim oUI As New clsMarsUI
    ''' <summary>
    ''' Step titles shown in lblStep; cmdNext and cmdBack pick the one matching the panel they
    ''' reveal.
    ''' </summary>
    Const S1 As String = "Step 1: Report Setup"
    Const S2 As String = "Step 2: Schedule Setup"
    Const S3 As String = "Step 3: Report Parameters"
    Const S4 As String = "Step 4: Destination Bursting Setup"
    Const S5 As String = "Step 5: Report Options"
    Const S6 As String = "Step 6: Exception Handling"
    Const S7 As String = "Step 7: Custom Tasks"

    ''' <summary>
    ''' Lets the user choose the folder the schedule is created in. The caption goes into
    ''' txtFolder.Text and the folder ID into txtFolder.Tag.
    ''' </summary>
    Private Sub cmdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoc.Click

        Dim folderItem As New frmFolders
        Dim info(1) As String

        info = folderItem.GetFolder("Please select the folder")
        ' GetFolder returns the caption in element 0 and the ID in element 1. A blank pick or the
        ' Desktop root is ignored, so the previous choice stays.
        If info(0) = "" Or info(0) = "Desktop" Then Exit Sub

        Me.txtFolder.Text = info(0)
        ' cmdFinish writes this ID unquoted into ReportAttr.Parent and builds the "Folder:"
        ' tree-node key from it, so it must stay numeric.
        Me.txtFolder.Tag = info(1)

    End Sub

    ''' <summary>
    ''' Opens the chosen report and fills Step 1 and Step 3 from it: title, comments, selection
    ''' formula, parameter list and section list. It also hands the report to the destination
    ''' control.
    ''' </summary>
    Private Sub cmdDbLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDbLoc.Click
        Dim sConn As String
        Dim sPath As String

        Try
            Me.ofd.InitialDirectory = oUI.ReadRegistry("ReportsLoc", MarsGlobal.sAppPath & "Samples\", False, "")
            Me.ofd.ShowDialog()

            sPath = Me.ofd.FileName

            ' If _CreateUNC returns an empty string, the handler stops before any report is opened
            ' or any field is changed.
            sConn = _CreateUNC(sPath)

            If sConn = "" Then Exit Sub

            gPath = GetDirectory(ofd.FileName)

            Me.txtDBLoc.Text = sConn

            ' The UNC path is tried first. If OpenReport throws on it, the local path is opened
            ' instead and shown in txtDBLoc. DatabasePath saved at Finish is therefore whichever
            ' path actually opened.
            Try
                oRpt = MarsGlobal.oApp.OpenReport(sConn)
            Catch ex As Exception
                oRpt = MarsGlobal.oApp.OpenReport(sPath)
                sConn = sPath
                txtDBLoc.Text = sConn
            End Try

            greportItem = oRpt

            Me.txtName.Text = oRpt.ReportTitle
            Me.txtDesc.Text = oRpt.ReportComments
            Me.txtName.Focus()
            Me.txtName.SelectAll()

            ' Cleared first, so picking a second report does not leave the first report's
            ' parameters behind.
            Me.lsvParameters.Items.Clear()
            Me.txtFormula.Text = oRpt.RecordSelectionFormula

            Dim oParValue As CRAXDRT.ParameterFieldDefinition
            Dim itmx As ListViewItem

            If oRpt.ParameterFields.Count > 0 Then

                ' Items are added in ParameterFields order. The parameter handlers depend on this:
                ' list item N-1 is paired with ParameterFields(N). Tag keeps the discrete/range
                ' kind, which later goes to frmParameters as sParType.
                For Each oParValue In oRpt.ParameterFields
                    itmx = Me.lsvParameters.Items.Add(oParValue.ParameterFieldName)
                    itmx.Tag = oParValue.DiscreteOrRangeKind
                Next

            End If

            Dim oSec As CRAXDRT.Sections
            Dim Ctr As Integer

            oSec = oRpt.Sections

            Me.lsvSections.Items.Clear()

            ' CRAXDRT sections are indexed from 1 here, while the array starts at 0, hence Ctr -
            ' 1. For example, a report with 5 sections gives list items Section1 to Section5 and
            ' ReportRestore(0) to ReportRestore(4).
            ReDim ReportRestore(oSec.Count - 1)

            For Ctr = 1 To oSec.Count
                lsvSections.Items.Add("Section" & Ctr)
                ReportRestore(Ctr - 1) = oSec.Item(Ctr).Suppress
            Next

            ' UcDest keeps this report so that GetGroupValues, called when leaving step 3, can
            ' read it.
            Me.UcDest.oRpt = oRpt

            ' Next is enabled only after everything above succeeds. Any exception goes to
            ' _ErrorHandle and leaves Next as it was.
            cmdNext.Enabled = True

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    ''' <summary>
    ''' The three TextChanged handlers clear the ErrorProvider mark that cmdNext set on the field,
    ''' once the user edits it.
    ''' </summary>
    Private Sub txtFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFolder.TextChanged
        Me.ep.SetError(sender, "")
    End Sub

    Private Sub txtDBLoc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDBLoc.TextChanged
        Me.ep.SetError(sender, "")
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Me.ep.SetError(sender, "")
    End Sub

    ''' <summary>
    ''' Opens the parameter editor focused on the double-clicked parameter. It seeds the editor with
    ''' the current values and copies the returned values back into the list.
    ''' </summary>
    Private Sub lsvParameters_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvParameters.DoubleClick
        Dim Value() As String
        ' Starts at 1 because ParameterFields is 1-based while ListView indices start at 0, so
        ' item Index 0 pairs with field 1.
        Dim ctr As Integer = 1

        If Me.lsvParameters.Items.Count = 0 Then Exit Sub

        Dim oParam As New frmParameters

        oParam.oRpt = Me.oRpt

        ReDim oParam.sParName(lsvParameters.Items.Count - 1)
        ReDim oParam.sParValue(lsvParameters.Items.Count - 1)
        ReDim oParam.sParType(lsvParameters.Items.Count - 1)

        ReDim oParam.sParValue2(lsvParameters.Items.Count - 1)

        For Each itmx As ListViewItem In Me.lsvParameters.Items
            oParam.sParName(itmx.Index) = itmx.Text

            ' A range value is stored in the list as "low|high". For example, "1|10" gives
            ' sParValue "1" and sParValue2 "10". An item that has no value column makes
            ' SubItems(1) throw, and so does range text without "|". In both cases the Catch
            ' leaves an empty value.
            Try
                If itmx.SubItems(1) IsNot Nothing Then
                    If oRpt.ParameterFields(ctr).DiscreteOrRangeKind = CRAXDRT.CRDiscreteOrRangeKind.crDiscreteValue Then
                        oParam.sParValue(itmx.Index) = itmx.SubItems(1).Text
                    ElseIf oRpt.ParameterFields(ctr).DiscreteOrRangeKind = CRAXDRT.CRDiscreteOrRangeKind.crRangeValue Then
                        oParam.sParValue(itmx.Index) = itmx.SubItems(1).Text.Split("|")(0)
                        oParam.sParValue2(itmx.Index) = itmx.SubItems(1).Text.Split("|")(1)
                    End If
                End If
            Catch
                oParam.sParValue(itmx.Index) = String.Empty
            End Try

            oParam.sParType(itmx.Index) = itmx.Tag
            ctr += 1
        Next

        ' Returns one value string per list item, in list order, or Nothing if the user cancels.
        ' 99999 is the same working ID that cmdFinish moves in ReportParameter.
        Value = oParam.SetParameters(99999, Me.lsvParameters.SelectedItems(0).Text)

        If Value Is Nothing Then Exit Sub

        ' Writes the returned values back by position. Items that never had a value column throw
        ' on SubItems(1), and the Catch adds the column instead.
        For ctr = 0 To Me.lsvParameters.Items.Count - 1
            Dim oItem As ListViewItem = lsvParameters.Items.Item(ctr)
            Try
                If oItem.SubItems(1) Is Nothing Then
                    oItem.SubItems.Add(Value(ctr))
                Else
                    oItem.SubItems(1).Text = Value(ctr)
                End If
            Catch
                oItem.SubItems.Add(Value(ctr))
            End Try
        Next


    End Sub

    ''' <summary>
    ''' Previews the report with the current selection formula. The text goes through ParseString
    ''' and only the parsed result is set on the report. txtFormula keeps the unparsed text, which
    ''' is what Finish saves.
    ''' </summary>
    Private Sub cmdTestRpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestRpt.Click
        Try
            Dim oParse As New clsMarsParser

            oRpt.RecordSelectionFormula = oParse.ParseString(txtFormula.Text, False, False)

            Dim oPrev As New frmPreview

            oPrev.PreviewReport(oRpt, True)
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    ''' <summary>
    ''' txtFormula is hidden, so this dialog is the only way to edit the formula. A Nothing result
    ''' means cancel and leaves the formula unchanged.
    ''' </summary>
    Private Sub cmdAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvanced.Click
        Dim oCr As New frmReportAdvanced
        Dim sTemp As String

        oCr.oRpt = Me.oRpt

        sTemp = oCr.GetFormula(Me.txtFormula.Text, False, Nothing)

        If sTemp IsNot Nothing Then Me.txtFormula.Text = sTemp

    End Sub

    ''' <summary>
    ''' Same value round trip as the double-click handler, but the editor opens with no parameter
    ''' preselected. Step 3's Next also calls it when blank parameters are found.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParameters.Click
        Dim Value() As String
        Dim ctr As Integer = 1

        If Me.lsvParameters.Items.Count = 0 Then
            MessageBox.Show("This report does not have any parameters", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim oParam As New frmParameters
        oParam.oRpt = oRpt

        ReDim oParam.sParName(lsvParameters.Items.Count - 1)
        ReDim oParam.sParValue(lsvParameters.Items.Count - 1)
        ReDim oParam.sParType(lsvParameters.Items.Count - 1)

        ReDim oParam.sParValue2(lsvParameters.Items.Count - 1)

        For Each itmx As ListViewItem In Me.lsvParameters.Items
            oParam.sParName(itmx.Index) = itmx.Text

            Try
                If itmx.SubItems(1) IsNot Nothing Then
                    If Me.oRpt.ParameterFields(ctr).DiscreteOrRangeKind = CRAXDRT.CRDiscreteOrRangeKind.crDiscreteValue Then
                        oParam.sParValue(itmx.Index) = itmx.SubItems(1).Text
                    ElseIf Me.oRpt.ParameterFields(ctr).DiscreteOrRangeKind = CRAXDRT.CRDiscreteOrRangeKind.crRangeValue Then

                        oParam.sParValue(itmx.Index) = itmx.SubItems(1).Text.Split("|")(0)
                        oParam.sParValue2(itmx.Index) = itmx.SubItems(1).Text.Split("|")(1)

                    End If
                End If
            Catch
                oParam.sParValue(itmx.Index) = String.Empty
            End Try

            oParam.sParType(itmx.Index) = itmx.Tag
            ctr += 1
        Next

        ' An empty name means no parameter is preselected in the editor.
        Value = oParam.SetParameters(99999, "")

        If Value Is Nothing Then Exit Sub

        Dim intCount As Integer

        For intCount = 0 To lsvParameters.Items.Count - 1
            Dim oItem As ListViewItem = Me.lsvParameters.Items.Item(intCount)
            Try
                If oItem.SubItems(1) Is Nothing Then
                    oItem.SubItems.Add(Value(intCount))
                Else
                    oItem.SubItems(1).Text = Value(intCount)
                End If
            Catch
                oItem.SubItems.Add(Value(intCount))
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Subreport setup receives the report path and the working ID 99999. Finish later moves
    ''' SubReportParameters, SubReportLogin and SubReportTable rows from that ID.
    ''' </summary>
    Private Sub cmdSubreports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubreports.Click
        Dim oSub As New clsSubReports

        If oSub.HasSubReports(oRpt) = True Then
            Dim oSubs As New frmSubReports
            oSubs.oRpt = oRpt
            oSubs._SetUpSubReports(txtDBLoc.Text, 99999)
        Else
            MessageBox.Show("This report does not have any subreports", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Below ENTERPRISEPROPLUS the box is unticked again. That re-enters this handler with Checked
    ''' False, which disables txtSnapshots, and the outer call then exits.
    ''' </summary>
    Private Sub chkSnapshots_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSnapshots.CheckedChanged
        If chkSnapshots.Checked = True Then
            If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                chkSnapshots.Checked = False
                Exit Sub
            End If
        End If

        txtSnapshots.Enabled = chkSnapshots.Checked
    End Sub

    ''' <summary>
    ''' The section list can only be edited while bursting is on; its back color follows to show the
    ''' state.
    ''' </summary>
    Private Sub chkBursting_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBursting.CheckedChanged
        Me.lsvSections.Enabled = Me.chkBursting.Checked

        If lsvSections.Enabled = True Then
            lsvSections.BackColor = Color.White
        Else
            lsvSections.BackColor = Me.chkBursting.BackColor
        End If
    End Sub

    ''' <summary>
    ''' Previews the report the way the schedule will run it. It applies the parsed formula, the
    ''' blanket login, saved table and subreport logins, and the section suppression.
    ''' </summary>
    Private Sub cmdLoginTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoginTest.Click
        Try
            Dim x As Integer
            Dim oParse As New clsMarsParser

            oRpt.RecordSelectionFormula = oParse.ParseString(txtFormula.Text, False, False)

            Dim oPrev As New frmPreview

            If UcLogin.chkLogin.Checked = True Then
                x = 1

                ' Database tables are 1-based. The same user ID and password go to every table's
                ' connection properties.
                While x <= oRpt.Database.Tables.Count
                    With oRpt.Database.Tables.Item(x).ConnectionProperties
                        .Item("User ID").Value = UcLogin.txtUserID.Text
                        .Item("Password").Value = UcLogin.txtPassword.Text
                    End With
                    x += 1
                End While
            End If

            Dim clsMars As New clsMarsReport
            Dim oSubs As New clsSubReports

            ' Applies the table and subreport logins kept under 99999, the same ID that
            ' cmdAdvancedLogin passes. They are applied after the blanket credentials above.
            clsMars.SetTableLogin(oRpt, 99999)
            oSubs.SetSubReportLogin(oRpt, 99999)

            Dim I As Integer

            ' With bursting on, unticked sections are suppressed; with it off, the flags captured
            ' at load are restored. This changes the shared oRpt, so later previews from step 3
            ' show the same suppression.
            If chkBursting.Checked = True Then

                For I = 0 To lsvSections.Items.Count - 1
                    oRpt.Sections.Item(I + 1).Suppress = Not Me.lsvSections.Items(I).Checked
                Next

            Else
                For I = 0 To lsvSections.Items.Count - 1
                    oRpt.Sections.Item(I + 1).Suppress = ReportRestore(I)
                Next
            End If

            oPrev.PreviewReport(oRpt, True)
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Only controls whether cmbAssumeFail can be edited. cmdFinish writes cmbAssumeFail.Value
    ''' whether or not the box is ticked.
    ''' </summary>
    Private Sub chkAssumeFail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAssumeFail.CheckedChanged
        If Me.chkAssumeFail.Checked = True Then
            Me.cmbAssumeFail.Enabled = True
        Else
            Me.cmbAssumeFail.Enabled = False
        End If
    End Sub


    ''' <summary>
    ''' Order matters here: the edition check and the schedule-count check both close the form
    ''' before any setup runs.
    ''' </summary>
    Private Sub frmBurstSchedule_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            Me.Close()
            Return
        End If

        Dim nBackDays As Integer = 0

        If _CheckScheduleCount() = False Then
            Me.Close()
            Return
        End If

        FormatForWinXP(Me)

        nStep = 1

        Me.lblStep.Text = S1

        ' The default end date is 100 years ahead; Finish replaces it with 1000 years ahead when
        ' "no end" is ticked.
        Me.UcSet.EndDate.Value = Now.AddYears(100)
        Me.UcDest.IsBursting = True

        ' A default target folder is used when a parent folder is known, with both its caption and
        ' its ID.
        If gParentID > 0 And gParent.Length > 0 Then
            Me.txtFolder.Text = gParent
            Me.txtFolder.Tag = gParentID
        End If

        Dim oData As New clsMarsData

        ' The same CleanDB call that Cancel makes runs here, before any step can write rows under
        ' 99999.
        oData.CleanDB()

    End Sub

    ''' <summary>
    ''' Moves back one panel without validating. Leaving step 7 also restores Next as the visible
    ''' and Enter-key button. At step 1, Case Else exits before the decrement, so nStep never drops
    ''' below 1.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Select Case nStep

            Case 7 'step 7
                Me.Step7.Visible = False
                Me.Step6.Visible = True
                Me.Step6.BringToFront()
                Me.lblStep.Text = S6
                Me.cmdNext.Visible = True
                Me.cmdFinish.Visible = False
                Me.AcceptButton = Me.cmdNext
            Case 6 'step 6
                Me.Step6.Visible = False
                Me.Step5.Visible = True
                Me.lblStep.Text = S5
                Me.Step5.BringToFront()
            Case 5 'step 5
                Me.Step5.Visible = False
                Me.Step4.Visible = True
                Me.Step4.BringToFront()
                Me.lblStep.Text = S4
            Case 4 'step 4
                Me.Step4.Visible = False
                Me.Step3.Visible = True
                Me.lblStep.Text = S3
                Me.Step3.BringToFront()
            Case 3 'step 3
                Me.Step3.Visible = False
                Me.Step2.Visible = True
                Me.Step2.BringToFront()
                Me.lblStep.Text = S2
            Case 2 'step 2
                Me.Step2.Visible = False
                Me.Step1.Visible = True
                Me.Step1.BringToFront()
                Me.lblStep.Text = S1
            Case Else
                Exit Sub
        End Select

        nStep -= 1

    End Sub

    ''' <summary>
    ''' Saves the wizard. It writes the ReportAttr row first and then the ScheduleAttr row under new
    ''' IDs. Next it moves every related row saved under 99999 to those IDs, and finally adds
    ''' optional alert, snapshot and section rows.
    ''' </summary>
    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        ' Any runtime error before the later On Error Resume Next jumps to Ex, which only
        ' re-enables Finish. Rows already written stay in place.
        On Error GoTo Ex
        Dim sWhere As String = ""
        Dim SQL As String
        Dim ScheduleID As Integer
        Dim iRows As Integer
        Dim clsMars As New clsMarsReport
        Dim ReportID As Integer
        Dim Success As Boolean

        oErr.BusyProgress(10, "Validating user data...", False)

        Dim oData As New clsMarsData

        ' "No end" is stored as an end date 1000 years from now.
        If Me.UcSet.chkNoEnd.Checked = True Then
            Me.UcSet.EndDate.Value = Now.AddYears(1000)
        End If

        Me.cmdFinish.Enabled = False

        oErr.BusyProgress(30, "Saving report data...", False)

        ' The new ReportID that all report-keyed rows are moved to.
        ReportID = clsMarsData.CreateDataID("", "")

        ' Column order must match the order of the Values string below exactly, 22 entries in all.
        Dim Columns As String = "ReportID,PackID,DatabasePath,ReportName,Parent,ReportTitle,Retry,AssumeFail,CheckBlank,SelectionFormula,Owner,RptUserID,RptPassword,RptServer,RptDatabase,UseLogin,UseSavedData,CachePath,LastRefreshed,AutoRefresh,Bursting,RptDatabaseType"

        Dim Values As String

        ' Text goes through SQLPrepare inside single quotes. Check boxes become 0 or 1 through
        ' Convert.ToInt32. The folder ID is unquoted. The password is stored via _EncryptDBValue.
        ' CachePath comes from CacheReport, PackID is fixed at 0 and Bursting at 1.
        Values = ReportID & ",0," & _
        "'" & SQLPrepare(Me.txtDBLoc.Text) & "'," & _
        "'" & SQLPrepare(txtName.Text) & "'," & _
        Me.txtFolder.Tag & "," & "'" & SQLPrepare(txtName.Text) & "'," & _
        Me.cmbRetry.Value & "," & _
        Me.cmbAssumeFail.Value & "," & _
        Convert.ToInt32(UcBlank.chkBlankReport.Checked) & "," & _
        "'" & SQLPrepare(txtFormula.Text) & "'," & _
        "'" & SQLPrepare(gUser) & "'," & _
        "'" & SQLPrepare(UcLogin.txtUserID.Text) & "'," & _
        "'" & SQLPrepare(_EncryptDBValue(UcLogin.txtPassword.Text)) & "'," & _
        "'" & SQLPrepare(UcLogin.txtServer.Text) & "'," & _
        "'" & SQLPrepare(UcLogin.txtDatabase.Text) & "'," & _
        Convert.ToInt32(UcLogin.chkLogin.Checked) & "," & _
         Convert.ToInt32(Me.chkSavedData.Checked) & "," & _
         "'" & SQLPrepare(clsMars.CacheReport(txtDBLoc.Text)) & "'" & ", '" & ConDateTime(Date.Now) & "'," & _
         Convert.ToInt32(Me.chkAutorefresh.Checked) & "," & _
         "1," & _
        "'" & SQLPrepare(UcLogin.cmbDatabaseType.Text) & "'"

        SQL = "INSERT INTO ReportAttr(" & Columns & ") VALUES (" & Values & ")"

        ' Everything up to the matching Else runs only when the ReportAttr row was written; on a
        ' failure the save stops there.
        If clsMarsData.WriteData(SQL, True, False) = True Then

            ScheduleID = clsMarsData.CreateDataID("", "")

            oErr.BusyProgress(50, "Saving schedule data...", False)

            'create the new schedule
            With UcSet
                ' NextRun joins the start day with the RunAt time. For example, start day D with
                ' RunAt 08:30 gives "D 08:30", formatted through ConDate and ConTime.
                SQL = "INSERT INTO ScheduleAttr(" & _
                        "ScheduleID,Frequency,StartDate,EndDate,NextRun,StartTime," & _
                        "Repeat,RepeatInterval,RepeatUntil,Status,ReportID,Description,KeyWord,CalendarName,UseException,ExceptionCalendar" & _
                        ") " & _
                        "VALUES(" & ScheduleID & ",'" & _
                        .sFrequency & "','" & _
                        ConDateTime(.StartDate.Value) & "','" & _
                        ConDateTime(.EndDate.Value) & "','" & _
                        ConDate(.StartDate.Value.Date) & " " & ConTime(.RunAt.Value) & "','" & _
                        .RunAt.Value.ToShortTimeString & "'," & _
                        Convert.ToInt32(.chkRepeat.Checked) & ",'" & _
                        .cmbRpt.Value & "','" & _
                        .RepeatUntil.Value.ToShortTimeString & "'," & _
                        Convert.ToInt32(.chkStatus.Checked) & "," & _
                        ReportID & ",'" & _
                        SQLPrepare(txtDesc.Text) & "','" & _
                        SQLPrepare(txtKeyWord.Text) & "','" & _
                        SQLPrepare(.cmbCustom.Text) & "'," & _
                        Convert.ToInt32(.chkException.Checked) & ",'" & _
                        SQLPrepare(.cmbException.Text) & "')"
            End With

            Success = clsMarsData.WriteData(SQL, True, False)

            ' If the schedule row failed, the report row is deleted by ReportID and PackID 0 and
            ' the save stops.
            If Success = False Then
                clsMarsData.WriteData("DELETE FROM ReportAttr WHERE ReportID = " & ReportID & " AND PackID = 0", True, False)
                Me.cmdFinish.Enabled = True
                oErr.BusyProgress(0, "Ready", True)
                Exit Sub
            End If

            ' Moves ScheduleOptions rows saved under 99999 to the new ScheduleID.
            clsMarsData.WriteData("UPDATE ScheduleOptions SET ScheduleID = " & ScheduleID & " WHERE ScheduleID = 99999", True, False)

            oErr.BusyProgress(75, "Saving destination data...", False)

            SQL = "UPDATE DestinationAttr SET ReportID =" & ReportID & "," & _
            "PackID = 0, SmartID = 0 " & _
            "WHERE ReportID = 99999"

            ' If the destinations cannot be moved, the schedule row and then the report row are
            ' deleted, newest first.
            If clsMarsData.WriteData(SQL, True, False) = False Then
                clsMarsData.WriteData("DELETE FROM ScheduleAttr WHERE ReportID = " & ReportID & " AND PackID = 0", True, False)
                clsMarsData.WriteData("DELETE FROM ReportAttr WHERE ReportID = " & ReportID & " AND PackID = 0", True, False)
                Me.cmdFinish.Enabled = True
                oErr.BusyProgress(0, "Ready", True)
                Exit Sub
            Else

                oErr.BusyProgress(90, "Saving report parameters...", False)

                ' These re-keying updates are not checked; a failure in any of them does not stop
                ' the save.
                SQL = "UPDATE ReportParameter SET ReportID =" & ReportID & " WHERE ReportID = 99999"

                clsMarsData.WriteData(SQL, True, False)

                SQL = "UPDATE Tasks SET ScheduleID = " & ScheduleID & " WHERE ScheduleID = 99999"
                clsMarsData.WriteData(SQL, True, False)

                SQL = "UPDATE SubReportParameters SET ReportID =" & ReportID & " WHERE ReportID = 99999"
                clsMarsData.WriteData(SQL, True, False)

                SQL = "UPDATE SubReportLogin SET ReportID = " & ReportID & " WHERE ReportID = 99999"
                clsMarsData.WriteData(SQL, True, False)

                SQL = "UPDATE BurstAttr SET ReportID = " & ReportID & " WHERE ReportID = 99999"
                clsMarsData.WriteData(SQL, True, False)

                SQL = "UPDATE ReportTable SET ReportID = " & ReportID & " WHERE ReportID = 99999"
                clsMarsData.WriteData(SQL, True, False)

                SQL = "UPDATE SubReportTable SET ReportID = " & ReportID & " WHERE ReportID = 99999"
                clsMarsData.WriteData(SQL, True, False)

                ' The alert type comes from the option buttons and stays "" if none is chosen. The
                ' alert text fields have their quotes doubled directly, while the subject goes
                ' through SQLPrepare.
                If UcBlank.chkBlankReport.Checked = True Then

                    Dim sTemp As String = ""

                    If UcBlank.optAlert.Checked = True Then
                        sTemp = "Alert"
                    ElseIf UcBlank.optAlertandReport.Checked = True Then
                        sTemp = "AlertandReport"
                    ElseIf UcBlank.optIgnore.Checked = True Then
                        sTemp = "Ignore"
                    End If

                    oErr.BusyProgress(95, "Cleaning up...", False)

                    SQL = "INSERT INTO BlankReportAlert(" & _
                    "BlankID,[Type],[To],Msg,ReportID,[Subject]) " & _
                    "VALUES (" & clsMarsData.CreateDataID("", "") & ",'" & _
                    sTemp & "','" & _
                    Me.UcBlank.txtAlertTo.Text.Replace("'", "''") & "','" & _
                     Me.UcBlank.txtBlankMsg.Text.Replace("'", "''") & "'," & _
                    ReportID & ",'" & _
                    SQLPrepare(Me.UcBlank.txtSubject.Text) & "')"

                    clsMarsData.WriteData(SQL, True, False)

                End If
            End If

            'if snapshots has been turned on then we add that info
            If chkSnapshots.Checked = True Then
                ' KeepSnap is the txtSnapshots value, limited to 1 to 365 by the control.
                Columns = "SnapID,ReportID,KeepSnap"

                Values = clsMarsData.CreateDataID("", "") & "," & _
                ReportID & "," & _
                txtSnapshots.Value

                SQL = "INSERT INTO ReportSnapshots (" & Columns & ") VALUES (" & Values & ")"

                clsMarsData.WriteData(SQL, True, False)

            End If

        Else
            Me.cmdFinish.Enabled = True
            oErr.BusyProgress(0, "Ready", True)
            Exit Sub
        End If

        clsMarsData.WriteData("UPDATE ReportOptions SET ReportID =0 WHERE ReportID =99999", True, False)

        ' Roles other than administrator get the new ReportID assigned to gUser through
        ' AssignView.
        If gRole.ToLower <> "administrator" Then
            Dim oUsers As New clsMarsUsers

            oUsers.AssignView(ReportID, gUser, clsMarsUsers.enViewType.ViewSingle)
        End If

        ' Writes one row per section; SectionNo is 1-based and Suppress is 1 for an unticked
        ' section. For example, with three sections and only Section2 ticked, the rows are (1,1),
        ' (2,0) and (3,1), which matches the preview logic.
        If Me.chkBursting.Checked = True Then
            Dim s As Boolean
            For x As Integer = 0 To Me.lsvSections.Items.Count - 1
                s = Not (Me.lsvSections.Items.Item(x).Checked)
                SQL = "INSERT INTO CustomSections (ReportID,SectionNo,Suppress) VALUES (" & _
                ReportID & "," & (x + 1) & "," & _
                Convert.ToInt32(s) & ")"

                clsMarsData.WriteData(SQL, True, False)
            Next
        End If

        ' From here on errors are ignored, so Ex can no longer be reached. The view refresh,
        ' closing the form, the folder lookup and the audit entry each run even if an earlier one
        ' fails.
        On Error Resume Next

        oErr.RefreshView(MarsGlobal.oWindow(MarsGlobal.nWindowCurrent))
        Me.Close()

        oErr.BusyProgress(0, "Ready", True)

        On Error Resume Next

        Dim oTree As TreeView

        iRows = txtFolder.Text.Split("\").GetUpperBound(0)

        oTree = MarsGlobal.oWindow(nWindowCurrent).tvFolders

        ' Looks for the target folder's node in the current window's folder tree, starting at its
        ' root node.
        oErr.FindNode("Folder:" & Me.txtFolder.Tag, oTree, oTree.Nodes(0))

        clsMarsAudit._LogAudit(Me.txtName.Text, clsMarsAudit.ScheduleType.BURST, clsMarsAudit.AuditAction.CREATE)

        Exit Sub
Ex:
        Me.cmdFinish.Enabled = True
    End Sub

    ''' <summary>
    ''' Validates the visible step and moves forward. nStep is incremented only when a case runs to
    ''' its end; every failed check exits early.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim oData As New clsMarsData

        Select Case nStep

            Case 1 'step 1

                If Me.txtName.Text = "" Then
                    Me.ep.SetError(Me.txtName, "Please provide a name for this schedule")
                    Me.txtName.Focus()
                    Exit Sub
                End If

                If Me.txtFolder.Text = "" Then
                    Me.ep.SetError(Me.cmdLoc, "Please select the destination folder")
                    Me.cmdLoc.Focus()
                    Exit Sub
                End If

                If Me.txtDBLoc.Text = "" Then
                    ep.SetError(Me.cmdDbLoc, "Please select the access database for the report")
                    Me.cmdDbLoc.Focus()
                    Exit Sub
                End If

                ' The new name is checked against ReportAttr.ReportTitle, the column the name is
                ' saved to.
                If clsMarsData.IsDuplicate("ReportAttr", "ReportTitle", txtName.Text, True) = True Then
                    ep.SetError(Me.txtName, "A single report schedule already exist with this name")
                    txtName.Focus()
                    Exit Sub
                End If

                Me.Step1.Visible = False
                Me.Step2.Visible = True
                Me.lblStep.Text = S2
                Me.cmdBack.Enabled = True

            Case 2 'step 2

                If Me.UcSet.ValidateSchedule = False Then Exit Sub

                Me.Step2.Visible = False
                Me.Step3.Visible = True

                Me.lblStep.Text = S3
            Case 3
                Dim MsgRes As DialogResult
                Dim Msg2Res As DialogResult

                ' Every blank parameter raises a prompt. Yes opens the editor and stays on step 3;
                ' No moves on to the next item, so three blank parameters can prompt three times.
                ' An item with no value column throws and is handled as blank.
                For Each itmx As ListViewItem In Me.lsvParameters.Items

                    Try
                        If itmx.SubItems(1).Text.Length = 0 Then
                            MsgRes = MessageBox.Show("One or more parameters has been left blank. Edit the parameters?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                            If MsgRes = Windows.Forms.DialogResult.Yes Then
                                Button1_Click(sender, e)
                                Exit Sub
                            End If
                        End If
                    Catch

                        Msg2Res = MessageBox.Show("One or more parameters has been left blank. Edit the parameters?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                        If Msg2Res = Windows.Forms.DialogResult.Yes Then
                            Button1_Click(sender, e)
                            Exit Sub
                        End If
                    End Try
                Next


                Me.Step3.Visible = False
                Me.Step4.Visible = True
                ' Called before step 4 is shown, so the destination control reads group values
                ' from the report picked in step 1.
                Me.UcDest.GetGroupValues()
                Me.lblStep.Text = S4
            Case 4
                ' At least one burst destination is required.
                If Me.UcDest.lsvBursting.Items.Count = 0 Then
                    Me.ep.SetError(UcDest.lsvBursting, "Please set up a destination")

                    Exit Sub
                End If

                Me.Step4.Visible = False
                Me.Step5.Visible = True
                Me.lblStep.Text = S5
            Case 5

                With UcLogin
                    If .chkLogin.Checked = True Then


                        ' The password is checked before the user ID, so with both empty only the
                        ' password is flagged.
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

                    Me.Step5.Visible = False
                    Me.Step6.Visible = True
                    Me.Step6.BringToFront()
                    Me.lblStep.Text = S6
                End With

            Case 6
                If UcBlank.chkBlankReport.Checked = True Then
                    ' A recipient is required only for the two alert types; Ignore needs none.
                    If (UcBlank.optAlert.Checked = True Or UcBlank.optAlertandReport.Checked = True) And UcBlank.txtAlertTo.Text.Length = 0 Then
                        UcBlank.ep.SetError(UcBlank.txtAlertTo, "Please specify the alert recipient")
                        UcBlank.txtAlertTo.Focus()
                        Exit Sub
                    End If
                End If
                Me.Step6.Visible = False
                Me.Step7.Visible = True
                Me.lblStep.Text = S7
                Me.cmdNext.Visible = False
                Me.cmdFinish.Visible = True
                ' At step 7, Finish replaces Next and becomes the Enter-key button.
                Me.AcceptButton = Me.cmdFinish
            Case Else
                Exit Sub
        End Select

        nStep += 1
    End Sub

    ''' <summary>
    ''' The form has no control box, so this or Finish is the only way to close it. CleanDB runs
    ''' before closing.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Dim oData As New clsMarsData

        oData.CleanDB()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Opens per-table login editing for the report under the working ID 99999. Finish moves
    ''' ReportTable rows from that ID.
    ''' </summary>
    Private Sub cmdAdvancedLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvancedLogin.Click
        If gnEdition < gEdition.ENTERPRISEPRO Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Exit Sub
        End If
        Try
            If Me.oRpt.Database.Tables.Count = 0 Then
                MessageBox.Show("The selected report does not have any visible tables", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim oTab As New frmReportTables

            oTab.SetTableLogins(Me.oRpt, 99999)

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub
End Class
