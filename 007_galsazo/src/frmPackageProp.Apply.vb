' Edits one package through its properties dialog: it lists the package's reports, validates every
' tab, and writes the settings back to the database. _LoadReports fills lsvReports from ReportAttr
' joined to PackagedReportAttr for the id in txtID, and is re-run after each edit, addition and
' apply so the list matches what is stored. cmdApply_Click checks the fields in a fixed order and
' stops at the first problem, or else runs a series of UPDATE, DELETE and INSERT statements and
' folds each write result into bSaved. cmdOK_Click reuses Apply and closes only when Apply leaves
' OkayToClose True. The other handlers re-enable Apply after changes, clear error markers, gate
' merge options by edition and redraw the schedule history tree.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Math
Imports System.Net.Mail
Imports galsazo.clsCrypt

Partial Public Class frmPackageProp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows come back ordered by PackOrderID, so the list order is the package order. Each item's
    ''' Tag holds its ReportID, which the double-click, remove and apply handlers rely on.
    ''' </summary>
    Private Function _LoadReports()
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim li As ListViewItem
        Dim nPackID As Integer

        ' Implicit string-to-integer conversion; this method has no error handler, so a
        ' non-numeric id throws here.
        nPackID = txtID.Text

        SQL = "SELECT r.ReportTitle, r.ReportID, p.OutputFormat, p.Status FROM ReportAttr r INNER JOIN PackagedReportAttr p ON r.ReportID = p.ReportID WHERE r.PackID =" & nPackID

        SQL &= " ORDER BY PackOrderID"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' If the query returns Nothing, the existing items stay as they are, because the list is
        ' cleared only after a recordset arrives.
        If Not oRs Is Nothing Then

            lsvReports.Items.Clear()

            Do While oRs.EOF = False
                li = lsvReports.Items.Add(oRs("reporttitle").Value)
                li.Tag = oRs("reportid").Value
                li.SubItems.Add(oRs("outputformat").Value)

                ' Only a status of "1" checks the item; every other value leaves it unchecked and
                ' greyed. Apply writes these same 1/0 values back.
                If IsNull(oRs("status").Value, "0") = "1" Then
                    li.Checked = True
                Else
                    li.Checked = False
                    li.ForeColor = Color.Gray
                End If

                oRs.MoveNext()
            Loop
            oRs.Close()
        End If
    End Function

    ''' <summary>
    ''' Opens the selected report in frmPackedReport for editing, keyed by the ReportID in the
    ''' item's Tag. With On Error Resume Next, a failing statement is skipped rather than raised.
    ''' </summary>
    Private Sub lsvReports_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvReports.DoubleClick
        On Error Resume Next
        Dim sCrap As String = ""
        Dim oRpt As frmPackedReport

        If lsvReports.SelectedItems.Count = 0 Then Return

        oRpt = New frmPackedReport

        Dim li As ListViewItem
        Dim Title As String
        Dim nID As Integer

        li = lsvReports.SelectedItems(0)

        Dim vals As String()

        ' A returned array carries the new title at index 0 and the output format at index 1;
        ' Nothing means no change and the list is left alone.
        vals = oRpt.EditReport(li.Tag)

        If vals Is Nothing Then
            Return
        Else
            With lsvReports.SelectedItems(0)
                .Text = vals(0)
                .SubItems(1).Text = vals(1)
            End With
        End If

        ' The full reload replaces the in-place edit with stored data and also resets every
        ' checkbox to its stored status, so unsaved check changes are lost.
        _LoadReports()
    End Sub

    ''' <summary>
    ''' Each check below fails in the same way: it marks the control, switches to the tab index that
    ''' holds it, sets OkayToClose False and returns before any database write. A save therefore
    ''' happens only after every check has passed.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        ' Under Resume Next a throwing statement is skipped; if a WriteData call throws, its
        ' assignment never runs and bSaved keeps its previous value.
        On Error Resume Next

        Dim retry As Integer
        Dim assume As String
        Dim d As Double = 0
        Dim ErrMsg As String = ""
        Dim bSaved As Boolean = True

        If txtName.Text = "" Then
            ep.SetError(txtName, "Please enter a name for the package")
            txtName.Focus()
            tabProperties.SelectedTabIndex = 0
            OkayToClose = False
            Return
        End If

        If txtFolder.Text = "" Then
            ep.SetError(txtFolder, "Please select the parent folder")
            txtFolder.Focus()

            tabProperties.SelectedTabIndex = 0
            OkayToClose = False
            Return
        End If

        ' This covers empty text only; a zero value with the box checked is caught further down by
        ' its own check.
        If chkAssumeFail.Checked = True And cmbAssumeFail.Text = "" Then
            tabProperties.SelectedTabIndex = 4
            ep.SetError(cmbAssumeFail, "Please select the amount before a schedule is assumed as failed")
            cmbAssumeFail.Focus()
            OkayToClose = False
            Return
        End If

        If UcBlank.chkBlankReport.Checked = True Then
            ' VB's And/Or do not short-circuit, so every operand is evaluated; the parentheses
            ' make the empty-recipient rule apply to either alert option.
            If (UcBlank.optAlert.Checked = True Or UcBlank.optAlertandReport.Checked = True) And UcBlank.txtAlertTo.Text = "" Then
                tabProperties.SelectedTabIndex = 4
                ep.SetError(UcBlank.txtAlertTo, "Please specify the blank report alert recipients")
                UcBlank.txtAlertTo.Focus()
                OkayToClose = False
                Return
            End If
        End If

            ' The destination list must have at least one item and, in the next check, at least
            ' one checked item; both errors go through the destination control's own error
            ' provider.
            If UcDest.lsvDestination.Items.Count = 0 Then
                UcDest.ep.SetError(UcDest.lsvDestination, "Please add at least one destination")
                tabProperties.SelectedTabIndex = 3
                OkayToClose = False
                Return
            End If

            If UcDest.lsvDestination.CheckedItems.Count = 0 Then
                UcDest.ep.SetError(UcDest.lsvDestination, "Please enable at least one destination")
                tabProperties.SelectedTabIndex = 3
                OkayToClose = False
                Return
            End If

            If chkMergePDF.Checked = True And txtMergePDF.Text.Length = 0 Then
                ep.SetError(txtMergePDF, "Please enter the name of the resulting PDF file")
                tabProperties.SelectedTabIndex = 2
                txtMergePDF.Focus()
                OkayToClose = False
                Return
            End If

            If chkMergeXL.Checked = True And txtMergeXL.Text.Length = 0 Then
                ep.SetError(txtMergeXL, "Please enter the name of the resulting Excel file")
                tabProperties.SelectedTabIndex = 2
                txtMergeXL.Focus()
                OkayToClose = False
                Return
            End If

            If chkAssumeFail.Checked = True And cmbAssumeFail.Value = 0 Then
                ep.SetError(cmbAssumeFail, "Please provide a value greater than zero")
                tabProperties.SelectedTabIndex = 4
                cmbAssumeFail.Focus()
                OkayToClose = False
                Return
            End If

            ' Schedule rules are delegated to ucUpdate, which is given the tab control; a False
            ' result blocks the save like the checks above.
            If ucUpdate.ValidateSchedule(tabProperties) = False Then
                OkayToClose = False
                Return
            End If

        Dim SQL As String
        ' One WHERE clause is shared by the PackageAttr and ScheduleAttr updates.
        Dim sPackCond As String = " WHERE PackID = " & txtID.Text
        Dim DynamicTask As Integer

        ' DynamicTasks is stored as 0 when optAll is checked and as 1 otherwise.
        If optAll.Checked = True Then
            DynamicTask = 0
        Else
            DynamicTask = 1
        End If

        ' Val turns the retry text into its leading number, so "3" gives 3 and non-numeric text
        ' gives 0. Check boxes become 1/0 through Convert.ToInt32, and Parent takes the folder id
        ' that cmdLoc_Click puts in txtFolder.Tag.
        SQL = "UPDATE PackageAttr SET PackageName = '" & txtName.Text.Replace("'", "''") & "'," & _
        "Parent = " & txtFolder.Tag & "," & _
        "Retry = " & Val(cmbRetry.Text) & "," & _
        "AssumeFail = " & cmbAssumeFail.Value & "," & _
        "CheckBlank = " & Convert.ToInt32(UcBlank.chkBlankReport.Checked) & "," & _
        "FailOnOne = " & Convert.ToInt32(chkFailPackage.Checked) & "," & _
        "MergePDF = " & Convert.ToInt32(chkMergePDF.Checked) & "," & _
        "MergeXL = " & Convert.ToInt32(chkMergeXL.Checked) & "," & _
        "MergePDFName = '" & SQLPrepare(txtMergePDF.Text) & "'," & _
        "MergeXLName = '" & SQLPrepare(txtMergeXL.Text) & "'," & _
        "DateTimeStamp =" & Convert.ToInt32(chkDTStamp.Checked) & "," & _
            "StampFormat ='" & SQLPrepare(cmbDateTime.Text) & "'," & _
        "StaticDest =" & Convert.ToInt32(chkStaticDest.Checked) & ", " & _
            "AdjustPackageStamp =" & txtAdjustStamp.Value & ", " & _
            "DynamicTasks = " & DynamicTask

        SQL &= sPackCond

        ' Because And evaluates both sides, each later WriteData still runs after an earlier
        ' failure, and bSaved stays False once any write reports failure.
        bSaved = clsMarsData.WriteData(SQL, True, False) And bSaved

        With ucUpdate
            ' RepeatInterval stays 0 unless repeat is enabled, and it is written as a quoted
            ' value.
            If .chkRepeat.Checked = True Then d = CDbl(.cmbRpt.Text)

            ' With no end date, EndDate is set to the current year plus 1000, keeping today's
            ' month and day.
            If .chkNoEnd.Checked = True Then
                Dim dte As Date

                dte = New Date(Now.Year + 1000, Now.Month, Now.Day)

                ' The far date is written into the picker before the SQL is built, so the UPDATE
                ' below reads it from the control.
                .EndDate.Value = dte
            End If

            ' NextRun joins the date from one picker with the time from another into a single
            ' quoted value.
            SQL = "UPDATE ScheduleAttr SET Frequency = '" & .sFrequency & "', " & _
            "EndDate = '" & ConDateTime(.EndDate.Value) & "', " & _
            "NextRun = '" & ConDate(.NextRun.Value) & " " & ConTime(.NextRunTime.Value) & "', " & _
            "StartTime = '" & ConTime(.RunAt.Value) & "', " & _
            "StartDate = '" & ConDateTime(.StartDate.Value) & "'," & _
            "Repeat = " & Convert.ToInt32(.chkRepeat.Checked) & "," & _
            "RepeatInterval = '" & d & "'," & _
            "Status = " & Convert.ToInt32(.chkStatus.Checked) & "," & _
            "RepeatUntil = '" & ConDateTime(.RepeatUntil.Value) & "'," & _
                "Description = '" & SQLPrepare(txtDesc.Text) & "'," & _
                "KeyWord = '" & SQLPrepare(txtKeyWord.Text) & "', " & _
                "CalendarName ='" & SQLPrepare(.cmbCustom.Text) & "', " & _
                "UseException = " & Convert.ToInt32(.chkException.Checked) & "," & _
                "ExceptionCalendar ='" & SQLPrepare(.cmbException.Text) & "' "

            SQL &= sPackCond

            bSaved = clsMarsData.WriteData(SQL, True, False) And bSaved
        End With

        '~~~~~~~
        'saving the Blank report alert
        '~~~~~~~
        bSaved = clsMarsData.WriteData("DELETE FROM BlankReportAlert WHERE PackID = " & txtID.Text, True, False) And bSaved

        ' The alert row was deleted just above, so after a save the package has one alert row from
        ' this dialog when blank checking is on and none when it is off.
        If UcBlank.chkBlankReport.Checked = True Then
            Dim sAlertType As String

            ' If no option is selected, sAlertType stays Nothing, which concatenates as an empty
            ' string in the INSERT.
            If UcBlank.optAlert.Checked = True Then
                sAlertType = "Alert"
            ElseIf UcBlank.optAlertandReport.Checked = True Then
                sAlertType = "AlertandReport"
            ElseIf UcBlank.optIgnore.Checked = True Then
                sAlertType = "Ignore"
            End If

            ' Each save inserts a new BlankID from CreateDataID rather than reusing the deleted
            ' row's id.
            SQL = "INSERT INTO BlankReportAlert(BlankID,[Type],[To],Msg,PackID,Subject) " & _
                "VALUES (" & _
                clsMarsData.CreateDataID("", "") & "," & _
                "'" & sAlertType & "'," & _
                "'" & UcBlank.txtAlertTo.Text.Replace("'", "''") & "'," & _
                "'" & UcBlank.txtBlankMsg.Text.Replace("'", "''") & "'," & _
                txtID.Text & "," & _
                "'" & SQLPrepare(UcBlank.txtSubject.Text) & "'" & ")"

            bSaved = clsMarsData.WriteData(SQL, True, False) And bSaved
        End If

        '~~~~~~~~~~~~~
        ' Saving the dynamic schedule stuff
        '~~~~~~~~~~~~~

        Dim Value As String

        ' The "<advanced>" match ignores case; any other choice is stored as "table.column".
        If cmbValue.Text.ToLower = "<advanced>" Then
            Value = "<Advanced>"
        Else
            Value = cmbTable.Text & "." & cmbValue.Text
        End If

        ' The key parameter is updated in both modes; DynamicLink is touched only in the
        ' non-advanced case.
        SQL = "UPDATE DynamicAttr SET KeyParameter ='" & SQLPrepare(cmbKey.Text) & "' WHERE PackID =" & txtID.Text

        bSaved = clsMarsData.WriteData(SQL, True, False) And bSaved

        ' For example, table Customers and value Email give LinkSQL "SELECT DISTINCT
        ' Customers.Email FROM Customers". ConString is stored as DSN|user|password| with a
        ' trailing pipe.
        If Value <> "<Advanced>" Then
            Dim sVal As String = "SELECT DISTINCT " & cmbTable.Text & "." & cmbValue.Text & " FROM " & cmbTable.Text

            SQL = "UPDATE DynamicLink SET KeyColumn ='" & SQLPrepare(cmbTable.Text & "." & cmbColumn.Text) & "'," & _
                        "KeyParameter ='" & SQLPrepare(cmbKey.Text) & "'," & _
                        "LinkSQL ='" & SQLPrepare(sVal) & "'," & _
                        "ConString ='" & SQLPrepare(UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|") & "'," & _
                        "ValueColumn ='" & SQLPrepare(Value) & "' WHERE PackID =" & txtID.Text

            bSaved = clsMarsData.WriteData(SQL, True, False) And bSaved
        End If

        With UcDSN
            ' The shared gsCon is set without the trailing pipe, and it is set whether or not the
            ' writes above succeeded.
            gsCon = .cmbDSN.Text & "|" & .txtUserID.Text & "|" & .txtPassword.Text
        End With

        'save the individual reports and what not

        For Each l As ListViewItem In lsvReports.Items
            ' Each item's check state is stored as Status 1/0 against the ReportID in its Tag;
            ' these are the values _LoadReports reads back.
            SQL = "UPDATE PackagedReportAttr SET Status =" & Convert.ToInt32(l.Checked) & " WHERE ReportID = " & l.Tag
            bSaved = clsMarsData.WriteData(SQL, True, False) And bSaved
        Next

        ' When on, snapshot settings are replaced by a single row holding the keep count. When
        ' off, the setting is deleted, each stored snapshot file is deleted from disk, and then
        ' the SnapshotsAttr rows are deleted.
        If chkSnapshots.Checked = True Then
            'DELETE ANY Existing snapshots for this schedule
            bSaved = clsMarsData.WriteData("DELETE FROM ReportSnapshots WHERE PackID =" & txtID.Text, True, False) And bSaved

            SQL = "INSERT INTO ReportSnapshots (SnapID,PackID,KeepSnap) "

            SQL &= "VALUES (" & clsMarsData.CreateDataID("", "") & "," & _
            txtID.Text & "," & _
            txtSnapshots.Value & ")"

            bSaved = clsMarsData.WriteData(SQL, True, False) And bSaved
        Else
            bSaved = clsMarsData.WriteData("DELETE FROM ReportSnapshots WHERE PackID =" & txtID.Text, True, False) And bSaved

            Dim oData As ADODB.Recordset

            oData = clsMarsData.GetData("SELECT SnapPath FROM SnapshotsAttr WHERE PackID =" & txtID.Text, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If Not oData Is Nothing Then
                Do While oData.EOF = False
                    ' Under Resume Next, a file that cannot be deleted is skipped and the loop
                    ' moves on to the next path.
                    File.Delete(oData("snappath").Value)
                    oData.MoveNext()
                Loop

                oData.Close()
            End If

            bSaved = clsMarsData.WriteData("DELETE FROM SnapshotsAttr WHERE PackID =" & txtID.Text, True, False) And bSaved

        End If

        ' Apply stays enabled only when some write failed, so the user can retry; a full success
        ' disables it until the next change.
        cmdApply.Enabled = Not bSaved

        ' The reload shows the statuses just written.
        _LoadReports()
        OkayToClose = bSaved
    End Sub

    ''' <summary>
    ''' Runs the Apply handler first. Every path through it sets OkayToClose, either False on a
    ''' failed check or bSaved at the end.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        On Error Resume Next
        Dim I As Integer = 1

        cmdApply_Click(sender, e)

        If OkayToClose = False Then Exit Sub

        Me.Close()

        Dim oRefresh As clsMarsUI = New clsMarsUI

        ' After the close, the current main window's view is refreshed and the edit is logged to
        ' the audit under the package name.
        oRefresh.RefreshView(oWindow(nWindowCurrent))

        clsMarsAudit._LogAudit(txtName.Text, clsMarsAudit.ScheduleType.PACKAGE, clsMarsAudit.AuditAction.EDIT)
    End Sub

    ''' <summary>
    ''' Editing the name clears its error marker and re-enables Apply.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        On Error Resume Next
        oUI.ResetError(sender, ep)

        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' GetFolder returns the folder name at index 0 and its id at index 1. The id goes into
    ''' txtFolder.Tag, which Apply writes as Parent. An empty result or "Desktop" keeps the current
    ''' folder.
    ''' </summary>
    Private Sub cmdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        On Error Resume Next
        Dim oFold As New frmFolders
        Dim foldArray(1) As String

        foldArray = oFold.GetFolder("Please select the folder")

        If Not foldArray(0) = "" And Not foldArray(0) = "Desktop" Then
            txtFolder.Text = foldArray(0)
            txtFolder.Tag = foldArray(1)
        End If

        oUI.ResetError(sender, ep)
    End Sub

    ''' <summary>
    ''' Lets the user add several .rpt files at once, starting in the folder stored in the registry
    ''' or, by default, the Samples folder under the application path.
    ''' </summary>
    Private Sub cmdAddReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddReport.Click
        On Error Resume Next
        Dim I As Integer
        Dim ofile As String
        Dim Sql As String
        Dim oRs As ADODB.Recordset
        Dim dblNextPackID As Integer
        Dim strNextPackID As String
        Dim oRpt As frmPackedReport
        Dim packArray() As String
        Dim reporttitle As String
        Dim outputformat As String

        oUI.ResetError(lsvReports, ep)

        cmdApply.Enabled = True

        With ofd
            .Title = "Please select the Crystal Reports to add to the package"
            .Filter = "Crystal Reports|*.rpt"
            .Multiselect = True
            .InitialDirectory = oUI.ReadRegistry("ReportsLoc", sAppPath & "\Samples", False, "")
            .ShowDialog()
        End With

        ' A cancelled dialog leaves FileNames empty, so nothing is added.
        If ofd.FileNames.Length = 0 Then Exit Sub

        For Each ofile In ofd.FileNames
            ' The next order number is the highest PackOrderID plus one; for example, with orders
            ' 1, 2 and 3 the new report gets 4. The query is run again for each file.
            Sql = "SELECT MAX(PackOrderID) FROM ReportAttr WHERE PackID =" & txtID.Text

            oRs = clsMarsData.GetData(Sql, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs Is Nothing Then
                dblNextPackID = 1
            Else
                If oRs.EOF = False Then
                    strNextPackID = oRs(0).Value
                    dblNextPackID = CInt(strNextPackID)
                    dblNextPackID += 1
                Else
                    dblNextPackID = 1
                End If
            End If

            oRs.Close()

            oRpt = New frmPackedReport

            packArray = oRpt.AddReport(dblNextPackID, ofile, txtID.Text)

            ' An empty title at index 0 means the report was not added. Otherwise index 1 is the
            ' ReportID used as the Tag and index 2 is the output format.
            If packArray(0).Length > 0 Then
                With lsvReports.Items.Add(packArray(0))
                    .Tag = packArray(1)

                    .SubItems.Add(packArray(2))

                End With
            End If
        Next

        ' Reloading replaces the items added above with the rows as stored.
        _LoadReports()
    End Sub

    Private Sub txtFolder_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFolder.TextChanged
        oUI.ResetError(sender, ep)

        cmdApply.Enabled = True

    End Sub

    ''' <summary>
    ''' Unchecking resets both the minimum and the value to 0, so 0 is saved as AssumeFail, and the
    ''' zero-value check in Apply applies only while the box is checked.
    ''' </summary>
    Private Sub chkAssumeFail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAssumeFail.CheckedChanged
        cmbAssumeFail.Enabled = chkAssumeFail.Checked

        If chkAssumeFail.Checked = False Then
            cmbAssumeFail.Minimum = 0
            cmbAssumeFail.Value = 0
        End If

        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Acts only on the first selected item. It deletes the report through oUI using its ReportID
    ''' and the package id, then removes the item from the list.
    ''' </summary>
    Private Sub cmdRemoveReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveReport.Click
        If lsvReports.SelectedItems.Count = 0 Then Return

        Dim i As DialogResult = MessageBox.Show("Delete the selected report from the package?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If i = DialogResult.Yes Then
            oUI.DeleteReport(lsvReports.SelectedItems(0).Tag, txtID.Text)

            lsvReports.Items.Remove(lsvReports.SelectedItems(0))
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when a radio button is checked and when it is unchecked. grpSort
    ''' is disabled while the history tree is redrawn so the order cannot be changed mid-draw. An
    ''' empty id skips the redraw.
    ''' </summary>
    Private Sub optAsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAsc.CheckedChanged
        If txtID.Text.Length = 0 Then Exit Sub

        grpSort.Enabled = False

        Dim oSchedule As New clsMarsScheduler

        oSchedule.DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.PACKAGE, txtID.Text, " ASC ", False)

        grpSort.Enabled = True
    End Sub

    ''' <summary>
    ''' Same as the ascending handler, with descending order.
    ''' </summary>
    Private Sub optDesc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDesc.CheckedChanged
        If txtID.Text.Length = 0 Then Exit Sub

        grpSort.Enabled = False

        Dim oSchedule As New clsMarsScheduler

        oSchedule.DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.PACKAGE, txtID.Text, " DESC ", False)

        grpSort.Enabled = True
    End Sub

    ''' <summary>
    ''' Below the ENTERPRISEPROPLUS edition the box is forced off, and the upgrade prompt is shown
    ''' only once the form has loaded, so load-time setup does not prompt. Setting Checked to False
    ''' raises this handler again with the box unchecked.
    ''' </summary>
    Private Sub chkMergePDF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMergePDF.CheckedChanged

        txtMergePDF.Enabled = chkMergePDF.Checked

        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
            If IsLoaded = True Then
                _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            End If

            chkMergePDF.Checked = False

            Exit Sub
        Else

            ' The PDF merge options dialog opens only when a user checks the box after the form
            ' has loaded.
            If chkMergePDF.Checked = True And IsLoaded = True Then
                Dim oOPT As New frmRptOptions
                oOPT.PackageOptions("PDF", txtID.Text)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Follows the same edition gate as PDF, but here the name box is enabled only after the gate
    ''' is passed.
    ''' </summary>
    Private Sub chkMergeXL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMergeXL.CheckedChanged

        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
            If IsLoaded = True Then
                _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            End If

            chkMergeXL.Checked = False
            Exit Sub
        Else
            txtMergeXL.Enabled = chkMergeXL.Checked

            If chkMergeXL.Checked = True And IsLoaded = True Then
                Dim oOPT As New frmRptOptions
                oOPT.PackageOptions("XLS", txtID.Text)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Typing a merge file name clears that box's error marker.
    ''' </summary>
    Private Sub txtMergePDF_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMergePDF.TextChanged
        ep.SetError(sender, String.Empty)
    End Sub

    Private Sub txtMergeXL_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMergeXL.TextChanged
        ep.SetError(sender, String.Empty)
    End Sub

    ''' <summary>
    ''' Unchecking blanks the format and zeroes the adjustment, so Apply stores empty and 0.
    ''' Checking loads the default format from the registry through a local clsMarsUI that shadows
    ''' oUI.
    ''' </summary>
    Private Sub chkDTStamp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDTStamp.CheckedChanged
        cmbDateTime.Enabled = chkDTStamp.Checked
        txtAdjustStamp.Enabled = chkDTStamp.Checked

        If chkDTStamp.Checked = False Then
            cmbDateTime.Text = String.Empty
            txtAdjustStamp.Value = 0
        Else
            Dim oUI As New clsMarsUI

            cmbDateTime.Text = oUI.ReadRegistry("DefDateTimeStamp", "", False, "")
        End If
    End Sub

    ''' <summary>
    ''' Deletes every ScheduleHistory row for this package after confirmation, waits through
    ''' _Delay(1), then redraws the tree through the refresh handler.
    ''' </summary>
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Dim I As DialogResult = MessageBox.Show("Delete all history for this schedule?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If I = DialogResult.Yes Then
            Dim oData As New clsMarsData

            clsMarsData.WriteData("DELETE FROM ScheduleHistory WHERE PackID =" & txtID.Text, False, False)

            _Delay(1)

            cmdRefresh_Click(sender, e)

        End If
    End Sub

    ''' <summary>
    ''' Redraws the history using whichever sort option is currently selected, with ascending as the
    ''' fallback when descending is not checked.
    ''' </summary>
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click

        If txtID.Text.Length = 0 Then Exit Sub

        grpSort.Enabled = False

        Dim oSchedule As New clsMarsScheduler

        If optDesc.Checked = True Then
            oSchedule.DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.PACKAGE, txtID.Text, " DESC ", False)
        Else
            oSchedule.DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.PACKAGE, txtID.Text, " ASC ", False)
        End If

        grpSort.Enabled = True
    End Sub
End Class
