' Handles the editing side of a single report schedule's property dialog: choosing the folder and
' report file, checking every tab, and writing the edits back. cmdApply_Click checks the fields in
' a fixed order and stops at the first failure with the matching tab shown. It then rewrites
' ReportAttr and ScheduleAttr and replaces the blank-report, snapshot, dynamic-link and
' custom-section rows, all keyed by the ID in txtID. It leaves the outcome in the OkayToClose
' flag, which cmdOK_Click reads before refreshing the view, logging the audit entry and closing.
' The data-source handlers fill the table and column lists and keep the global gsCon connection
' string in step.
Partial Public Class frmSingleProp
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' GetFolder returns the folder text in element 0 and a value kept in Tag, which cmdApply_Click
    ''' writes unquoted as ReportAttr.Parent; an empty result or Desktop leaves the previous choice
    ''' in place.
    ''' </summary>
    Private Sub cmdLoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        Dim oFolder As New frmFolders
        Dim sFolder(1) As String

        sFolder = oFolder.GetFolder("Please select the folder")

        If sFolder(0) <> "" And sFolder(0) <> "Desktop" Then
            txtFolder.Text = sFolder(0)
            txtFolder.Tag = sFolder(1)
        End If

        oUI.ResetError(sender, ep)


    End Sub


    ''' <summary>
    ''' Starts browsing in the current file's directory, or in the ReportsLoc registry setting with
    ''' the Samples folder as fallback, and stores the chosen path in UNC form.
    ''' </summary>
    Private Sub cmdDbLoc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDbLoc.Click
        Try
            Dim sPath As String
            If Me.txtDBLoc.Text.Length > 0 Then
                Me.ofd.InitialDirectory = GetDirectory(Me.txtDBLoc.Text)
            Else
                Me.ofd.InitialDirectory = oUI.ReadRegistry("ReportsLoc", sAppPath & "Samples\", False, "")
            End If

            ofd.ShowDialog()
            sPath = MarsCommon._CreateUNC(Me.ofd.FileName)

            ' Returning here leaves the Try early, so the error reset at the end of the method
            ' does not run.
            If sPath = "" Then Return

            gPath = GetDirectory(ofd.FileName)

            txtDBLoc.Text = sPath


            ' Refreshing is optional; when RefreshReport fails, the details held in the
            ' gErrorDesc, gErrorNumber, gErrorSource and gErrorLine globals are reported.
            If MessageBox.Show("BRILETEC will now refresh the schedule to reflect your changes." & vbCrLf & _
            "Click 'YES' to continue (recommended) or 'NO' to not refresh", Application.ProductName, _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                Dim oReportDetails As New clsMarsReport

                If oReportDetails.RefreshReport(Me.txtID.Text, txtDBLoc.Text) Then
                    MessageBox.Show("The schedule has been refreshed successfully", Application.ProductName, _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, "", False)
                End If
            End If

            ' The report is opened whatever the answer above. It is kept both in oRpt, which
            ' cmdAdvanced_Click hands to frmReportAdvanced, and in the global greportItem.
            Me.oRpt = oApp.OpenReport(Me.txtDBLoc.Text)

            greportItem = Me.oRpt

        Catch ex As Exception
            Dim sMsg As String = ""

            ' A message containing "tlv" gets the extra newer-version hint; other failures are
            ' reported with no hint.
            If ex.Message.ToLower.IndexOf("tlv") > -1 Then
                sMsg = "You are attempting to open a report created in a newer version of Crystal Reports" & _
                " or the Crystal Report file is corrupt. Try opening the report in Crystal Reports and then saving" & _
                " it to a new file."
            End If

            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, _
            _GetLineNumber(ex.StackTrace), sMsg, False)

        End Try
        oUI.ResetError(sender, ep)
    End Sub


    ''' <summary>
    ''' Unchecking resets the value to 0, and 0 is what cmdApply_Click then saves as AssumeFail.
    ''' </summary>
    Private Sub chkAssumeFail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAssumeFail.CheckedChanged
        If chkAssumeFail.Checked = True Then
            cmbAssumeFail.Enabled = True
        Else
            cmbAssumeFail.Enabled = False
            cmbAssumeFail.Value = 0
        End If
    End Sub


    ''' <summary>
    ''' Each validation failure shows its error, switches to the tab holding the field, sets
    ''' OkayToClose to False and exits before anything is written.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        Try
            Dim Backup As Integer
            Dim sSQL As String
            Dim BlankAlert As String
            Dim nRepeat As Double
            Dim sCriteria As String
            Dim sValueColumn As String
            Dim oRs As ADODB.Recordset
            Dim I As Integer

            If Me.txtName.Text = "" Then
                tabProperties.SelectedTabIndex = 0
                ep.SetError(Me.txtName, "Please enter the name of the schedule")
                OkayToClose = False
                Exit Sub
            ElseIf txtFolder.Text = "" Then
                tabProperties.SelectedTabIndex = 0
                ep.SetError(Me.txtFolder, "Please select the containing folder")
                txtFolder.Focus()
                OkayToClose = False
                Exit Sub
            ElseIf Me.txtDBLoc.Text = "" Then
                tabProperties.SelectedTabIndex = 0
                ep.SetError(Me.txtDBLoc, "Please select the MS Access database")
                Me.txtDBLoc.Focus()
                OkayToClose = False
                Exit Sub
            ElseIf Me.chkAssumeFail.Checked = True And cmbAssumeFail.Text = "" Then
                tabProperties.SelectedTabIndex = 5
                ep.SetError(cmbAssumeFail, "Please select the amount before a schedule is assumed as failed")
                cmbAssumeFail.Focus()
                OkayToClose = False
                Exit Sub
            ElseIf Me.UcBlank.chkBlankReport.Checked = True Then
                If (UcBlank.optAlert.Checked = True Or UcBlank.optAlertandReport.Checked = True) And UcBlank.txtAlertTo.Text = "" Then
                    tabProperties.SelectedTabIndex = 5

                    UcBlank.ep.SetError(UcBlank.txtAlertTo, "Please specify the " & _
                                        "blank report alert recipients")
                    UcBlank.txtAlertTo.Focus()
                    OkayToClose = False
                    Exit Sub
                End If
            End If

                ' The destination checks run after the blank-report branch, whatever it decided:
                ' at least one destination must exist and at least one must be ticked.
                If Me.UcDest.lsvDestination.Items.Count = 0 Then
                    Me.UcDest.ep.SetError(Me.UcDest.lsvDestination, _
                                          "Please add at least one destination")
                    tabProperties.SelectedTabIndex = 4
                    OkayToClose = False
                    Exit Sub
                ElseIf Me.UcDest.lsvDestination.CheckedItems.Count = 0 Then
                    Me.UcDest.ep.SetError(Me.UcDest.lsvDestination, _
                            "Please enable at least one destination")
                    tabProperties.SelectedTabIndex = 4
                    OkayToClose = False
                    Exit Sub
                ElseIf Me.chkAssumeFail.Checked = True And Me.cmbAssumeFail.Value = 0 Then
                    ep.SetError(cmbAssumeFail, "Please provide a value greater than zero")
                    tabProperties.SelectedTabIndex = 5
                    cmbAssumeFail.Focus()
                    OkayToClose = False
                    Exit Sub
                ElseIf Me.ucUpdate.ValidateSchedule(Me.tabProperties) = False Then
                    OkayToClose = False
                    Exit Sub
                End If

            ' Shared by the ReportAttr and ScheduleAttr updates; txtID is concatenated unquoted,
            ' so it must hold a numeric ID.
            Dim sWhere As String = " WHERE PackID = " & 0 & " and ReportID = " & txtID.Text

            ' optAll stores DynamicTasks as 0, and the other option stores 1.
            If optAll.Checked = True Then
                Backup = 0
            Else
                Backup = 1
            End If


            ' Text values have single quotes doubled, so a name such as O'Brien is written as
            ' 'O''Brien'. Numeric values and the folder Tag go in unquoted, check boxes go in as 1
            ' or 0, and the login password passes through _EncryptDBValue before quoting.
            sSQL = "UPDATE ReportAttr SET DatabasePath = '" & txtDBLoc.Text.Replace("'", "''") & "', " & _
            "ReportName = '" & txtName.Text.Replace("'", "''") & "', " & _
            "Parent = " & txtFolder.Tag & ", " & _
            "ReportTitle = '" & Me.txtName.Text.Replace("'", "''") & "', " & _
            "retry = " & Me.cmbRetry.Value & "," & _
            "AssumeFail = " & Me.cmbAssumeFail.Value & "," & _
            "CheckBlank = " & Convert.ToInt32(Me.UcBlank.chkBlankReport.Checked) & "," & _
            "SelectionFormula = '" & txtFormula.Text.Replace("'", "''") & "'," & _
            "RptUserID = '" & SQLPrepare(Me.UcLogin.txtUserID.Text) & "'," & _
            "RptPassword = '" & SQLPrepare(_EncryptDBValue(Me.UcLogin.txtPassword.Text)) & "'," & _
            "RptServer = '" & SQLPrepare(Me.UcLogin.txtServer.Text) & "'," & _
            "RptDatabase = '" & SQLPrepare(Me.UcLogin.txtDatabase.Text) & "'," & _
            "UseLogin = " & Convert.ToInt32(Me.UcLogin.chkLogin.Checked) & "," & _
            "UseSavedData = " & Convert.ToInt32(Me.chkSavedData.Checked) & ", " & _
            "AutoRefresh = " & Convert.ToInt32(Me.chkAutorefresh.Checked) & "," & _
            "StaticDest = " & Convert.ToInt32(Me.chkStaticDest.Checked) & "," & _
            "DynamicTasks = " & Backup & "," & _
            "RptDatabaseType ='" & SQLPrepare(Me.UcLogin.cmbDatabaseType.Text) & "' " & _
            ""

            sSQL = sSQL & sWhere

            clsMarsData.WriteData(sSQL, True, False)

            ' cmbRpt.Text is converted to Double here; text that is not a number throws, which the
            ' outer Catch reports with OkayToClose False after ReportAttr has already been
            ' written.
            If ucUpdate.chkRepeat.Checked = False Then
                nRepeat = 0
            Else
                nRepeat = ucUpdate.cmbRpt.Text
            End If

            With Me.ucUpdate
                ' No end date is stored as the same day a thousand years ahead, and the control
                ' itself is changed to show it.
                If .chkNoEnd.Checked = True Then
                    .EndDate.Value = New Date(Now.Year + 1000, Now.Month, Now.Day)
                End If

                ' NextRun takes its date from the NextRun picker and its time from NextRunTime,
                ' joined by one space; RepeatInterval is saved quoted even though it holds the
                ' number above.
                sSQL = "UPDATE ScheduleAttr SET Frequency = '" & .sFrequency & "', EndDate = '" & ConDateTime(.EndDate.Value) & "', " & _
                    "StartDate = '" & ConDateTime(.StartDate.Value) & "'," & _
                    "NextRun = '" & ConDate(Me.ucUpdate.NextRun.Value) & _
                    " " & ConTime(.NextRunTime.Value) & "', " & _
                    "StartTime = '" & ConTime(.RunAt.Value) & _
                        "', Repeat = " & Convert.ToInt32(.chkRepeat.Checked) & "," & _
                        "RepeatInterval = '" & nRepeat & "'," & _
                        "Status = " & Convert.ToInt32(.chkStatus.Checked) & "," & _
                        "RepeatUntil = '" & ConDateTime(.RepeatUntil.Value) & "', " & _
                        "Description = '" & SQLPrepare(Me.txtDesc.Text) & "'," & _
                        "KeyWord = '" & SQLPrepare(Me.txtKeyWord.Text) & "', " & _
                        "CalendarName = '" & SQLPrepare(Me.ucUpdate.cmbCustom.Text) & "', " & _
                        "UseException = " & Convert.ToInt32(Me.ucUpdate.chkException.Checked) & "," & _
                        "ExceptionCalendar ='" & SQLPrepare(.cmbException.Text) & "' " & _
                        ""

            End With

            sSQL = sSQL & sWhere

            clsMarsData.WriteData(sSQL, True, False)

            'write data to the blank report alerts table
            sSQL = "DELETE FROM BlankReportAlert WHERE ReportID = " & txtID.Text

            ' Deleting and then inserting keeps at most one alert row per report; with blank
            ' checking off, none remains.
            clsMarsData.WriteData(sSQL, True, False)

            If UcBlank.chkBlankReport.Checked = True Then
                If Me.UcBlank.optAlert.Checked = True Then
                    BlankAlert = "Alert"
                ElseIf UcBlank.optAlertandReport.Checked = True Then
                    BlankAlert = "AlertandReport"
                ElseIf UcBlank.optIgnore.Checked = True Then
                    BlankAlert = "Ignore"
                End If

                ' Each insert gets a fresh BlankID from CreateDataID; the message and recipients
                ' are quote-doubled, and the subject goes through SQLPrepare.
                sSQL = "INSERT INTO BlankReportAlert(BlankID,[Type],[To],Msg,ReportID,Subject) VALUES (" & _
                clsMarsData.CreateDataID("", "") & ",'" & _
                BlankAlert & "','" & Me.UcBlank.txtAlertTo.Text.Replace("'", "''") & "','" & _
                Me.UcBlank.txtBlankMsg.Text.Replace("'", "''") & "'," & _
                txtID.Text & ",'" & SQLPrepare(UcBlank.txtSubject.Text) & "')"

                clsMarsData.WriteData(sSQL, True, False)
            End If

            ' When ticked, the snapshot setting row is replaced with the KeepSnap count. When
            ' unticked, the setting is removed, each snapshot file listed in SnapshotsAttr is
            ' deleted from disk, and then its rows are deleted.
            If Me.chkSnapshots.Checked = True Then
                clsMarsData.WriteData("DELETE FROM ReportSnapshots WHERE ReportID =" & txtID.Text, True, False)

                sSQL = "INSERT INTO ReportSnapshots (SnapID,ReportID,KeepSnap) "

                sSQL = sSQL & "VALUES (" & clsMarsData.CreateDataID("", "") & "," & txtID.Text & "," & Me.txtSnapshots.Value & ")"

                clsMarsData.WriteData(sSQL, True, False)
            Else
                clsMarsData.WriteData("DELETE FROM ReportSnapshots WHERE ReportID =" & txtID.Text, True, False)

                oRs = clsMarsData.GetData("SELECT SnapPath FROM SnapshotsAttr WHERE ReportID =" & txtID.Text, ADODB.CursorTypeEnum.adOpenForwardOnly)

                Try
                    Do While oRs.EOF = False
                        Try
                            ' A file that cannot be deleted is skipped so the loop continues; the
                            ' outer Try also swallows a failed read, and the SnapshotsAttr rows
                            ' are deleted either way.
                            IO.File.Delete(oRs.Fields("snappath").Value)
                        Catch : End Try

                        oRs.MoveNext()
                    Loop

                    oRs.Close()

                Catch : End Try

                clsMarsData.WriteData("DELETE FROM SnapshotsAttr WHERE ReportID =" & txtID.Text, True, False)
            End If

            ' The match ignores case, but the stored marker is always exactly "<Advanced>";
            ' otherwise the value column is stored as table.column.
            If cmbValue.Text.ToLower = "<advanced>" Then
                sValueColumn = "<Advanced>"
            Else
                sValueColumn = Me.cmbTable.Text & "." & cmbValue.Text
            End If

            ' KeyParameter is updated on every apply; an UPDATE that matches no DynamicAttr row
            ' changes nothing.
            sSQL = "UPDATE DynamicAttr SET KeyParameter ='" & SQLPrepare(cmbKey.Text) & _
                "' WHERE ReportID =" & txtID.Text

            clsMarsData.WriteData(sSQL, True, False)

            ' Only a plain value column rewrites DynamicLink: with table Customers and value
            ' Email, LinkSQL becomes "SELECT DISTINCT Customers.Email FROM Customers". An advanced
            ' link keeps its stored settings. ConString is the DSN, user and password joined by
            ' pipes, with a trailing pipe.
            If sValueColumn <> "<Advanced>" Then
                sCriteria = "SELECT DISTINCT " & Me.cmbTable.Text & "." & Me.cmbValue.Text & _
                " FROM " & Me.cmbTable.Text

                sSQL = "UPDATE DynamicLink SET KeyColumn ='" & SQLPrepare(Me.cmbTable.Text & "." & Me.cmbColumn.Text) & _
                    "',KeyParameter ='" & SQLPrepare(Me.cmbKey.Text) & _
                    "',LinkSQL ='" & SQLPrepare(sCriteria) & _
                    "',ConString ='" & SQLPrepare(Me.UcDSN.cmbDSN.Text & "|" & Me.UcDSN.txtUserID.Text & _
                    "|" & Me.UcDSN.txtPassword.Text & "|") & _
                    "',ValueColumn ='" & SQLPrepare(sValueColumn) & _
                    "' WHERE ReportID =" & txtID.Text

                clsMarsData.WriteData(sSQL, True, False)
            End If

            With UcDSN
                ' gsCon uses the same three parts without the trailing pipe.
                gsCon = .cmbDSN.Text & "|" & .txtUserID.Text & "|" & .txtPassword.Text
            End With

            ' Sections are rewritten from scratch. Rows exist only while bursting is on, numbered
            ' from 1, with Suppress 1 for unticked items, so three sections with the second
            ' unticked give (1,0), (2,1), (3,0).
            clsMarsData.WriteData("DELETE FROM CustomSections WHERE ReportID =" & txtID.Text, True, False)

            If chkBursting.Checked Then

                For I = 0 To lsvSections.Items.Count - 1
                    Dim suppress As Boolean = Not lsvSections.Items(I).Checked

                    sSQL = "INSERT INTO CustomSections (ReportID,SectionNo,Suppress) VALUES (" & _
                    txtID.Text & "," & (I + 1) & "," & Convert.ToInt32(suppress) & ")"

                    clsMarsData.WriteData(sSQL, True, False)
                Next

            End If

            ' Within this method, reaching here is the only way OkayToClose becomes True; Apply is
            ' re-enabled by the text-change handlers below.
            Me.cmdApply.Enabled = False
            OkayToClose = True
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, "frmSingleProp.cmdApply_Click", _
            _GetLineNumber(ex.StackTrace), "", False)
            OkayToClose = False
        End Try


    End Sub

    ''' <summary>
    ''' Only the name box also clears its error; the folder and path boxes just re-enable Apply.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        cmdApply.Enabled = True
        oUI.ResetError(sender, ep)
    End Sub
    Private Sub txtFolder_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFolder.TextChanged
        cmdApply.Enabled = True
    End Sub
    Private Sub txtDBLoc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDBLoc.TextChanged
        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Apply runs first, and the dialog closes only if it succeeded. The audit type checks
    ''' IsDynamic before IsBursting, so a schedule flagged as both is logged as dynamic.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Call Me.cmdApply_Click(sender, e)

        If OkayToClose = False Then Exit Sub

        Dim oUI As New clsMarsUI

        oUI.RefreshView(oWindow(nWindowCurrent))

        If IsDynamic = True Then
            clsMarsAudit._LogAudit(Me.txtName.Text, clsMarsAudit.ScheduleType.DYNAMIC, clsMarsAudit.AuditAction.EDIT)
        ElseIf IsBursting = True Then
            clsMarsAudit._LogAudit(Me.txtName.Text, clsMarsAudit.ScheduleType.BURST, clsMarsAudit.AuditAction.EDIT)
        Else
            clsMarsAudit._LogAudit(Me.txtName.Text, clsMarsAudit.ScheduleType.SINGLES, clsMarsAudit.AuditAction.EDIT)
        End If

        Me.Close()
    End Sub
    Private Sub cmdAdvanced_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdvanced.Click
        Dim oAdvanced As frmReportAdvanced = New frmReportAdvanced

        oAdvanced.oRpt = Me.oRpt

        Dim sFormula As String

        sFormula = oAdvanced.GetFormula(Me.txtFormula.Text, False, Nothing)

        ' Nothing from GetFormula leaves the current formula unchanged.
        If sFormula Is Nothing Then Exit Sub

        txtFormula.Text = sFormula

    End Sub

    Private Sub optAsc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAsc.CheckedChanged
        ' Nothing is drawn without a report ID; grSort stays disabled while the history tree is
        ' redrawn in ascending order.
        If Me.txtID.Text.Length = 0 Then Exit Sub

        grSort.Enabled = False

        Dim oScheduler As New clsMarsScheduler

        oScheduler.DrawScheduleHistory(tvHistory, clsMarsScheduler.enScheduleType.REPORT, Me.txtID.Text, " ASC ", False)

        grSort.Enabled = True
    End Sub

    Private Sub optDesc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDesc.CheckedChanged
        ' Same as the ascending handler, but drawn in descending order.
        If Me.txtID.Text.Length = 0 Then Exit Sub

        grSort.Enabled = False

        Dim oScheduler As New clsMarsScheduler

        oScheduler.DrawScheduleHistory(tvHistory, clsMarsScheduler.enScheduleType.REPORT, Me.txtID.Text, " DESC ", False)

        grSort.Enabled = True
    End Sub

    ''' <summary>
    ''' On success the three lists are enabled and filled, and "&lt;Advanced&gt;" is added before
    ''' sorting. The column lists come from whichever table is selected after the table list loads.
    ''' On failure the lists are disabled and a fixed error code is reported.
    ''' </summary>
    Private Sub cmdValidate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdValidate.Click

        Dim sReturn As Boolean

        sReturn = UcDSN._Validate

        If sReturn = True Then
            Me.cmbTable.Enabled = True
            Me.cmbColumn.Enabled = True
            Me.cmbValue.Enabled = True

            With UcDSN
                gsCon = .cmbDSN.Text & "|" & .txtUserID.Text & "|" & .txtPassword.Text
            End With

            oData.GetTables(Me.cmbTable, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

            oData.GetColumns(Me.cmbColumn, UcDSN.cmbDSN.Text, Me.cmbTable.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

            Me.oData.GetColumns(cmbValue, UcDSN.cmbDSN.Text, Me.cmbTable.Text, _
            UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

            Me.cmbValue.Items.Add("<Advanced>")
            cmbValue.Sorted = True
        Else
            _ErrorHandle("Could not connect to the selected data source", -2147636225, _
            "ucDSN._Validate(frmDynamicSchedule.cmdValidate_Click)", 1912, "", False)
            cmbTable.Enabled = False
            cmbColumn.Enabled = False
            cmbValue.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' A new table refills both column lists and adds the "&lt;Advanced&gt;" entry back to the
    ''' value list.
    ''' </summary>
    Private Sub cmbTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTable.SelectedIndexChanged
        Me.oData.GetColumns(cmbColumn, UcDSN.cmbDSN.Text, Me.cmbTable.Text, _
        UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

        Me.oData.GetColumns(cmbValue, UcDSN.cmbDSN.Text, Me.cmbTable.Text, _
        UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

        Me.cmbValue.Items.Add("<Advanced>")
        cmbValue.Sorted = True
    End Sub

    Private Sub cmbValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbValue.SelectedIndexChanged
        ' Picking "<Advanced>" opens the advanced editor with the report ID, the data-source login
        ' and the key column as table.column.
        If cmbValue.Text.ToLower = "<advanced>" Then
            Dim oDynamic As New frmDynamicAdvanced

            oDynamic._AdvancedDynamicEdit(Me.txtID.Text, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, _
            UcDSN.txtPassword.Text, Me.cmbTable.Text & "." & Me.cmbColumn.Text, Me.cmbKey.Text, "Report")

        End If
    End Sub
End Class
