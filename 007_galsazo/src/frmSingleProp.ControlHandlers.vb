Imports Microsoft.Win32
Imports System.Data.OleDb
Imports galsazo.My.Crystal11.CRAXDRT
Imports System.IO

Partial Public Class frmSingleProp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Seeds the parameter list from the report when it is empty, then copies every row into the
    ''' parallel arrays of frmParameters and calls SetParameters. If that call returns values, each
    ''' one is written back into the row's second column.
    ''' </summary>
    Private Sub cmdParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParameters.Click
        Dim X As Integer = 1
        Dim oView As frmParameters
        Dim sTemp() As String
        Dim oCurItem, lsvItem As ListViewItem

        ' Rows seeded here get only a name, with no Tag and no second column. Reading SubItems(1)
        ' on such a row throws, and the Catch below handles it, leaving the value empty.
        If lsvParameters.Items.Count = 0 Then
            If oRpt.ParameterFields.Count = 0 Then
                MessageBox.Show("This report does not contain any parameters", Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' ParameterFields is 1-based, so the loop runs from 1 to Count, while ListView rows
            ' are 0-based.
            For X = 1 To oRpt.ParameterFields.Count
                oCurItem = New ListViewItem

                oCurItem.Text = oRpt.ParameterFields.Item(X).ParameterFieldName

                Me.lsvParameters.Items.Add(oCurItem)
            Next

        End If

        oView = New frmParameters

        ' X walks the report parameters in step with the list rows, pairing row 0 with field 1,
        ' row 1 with field 2, and so on, so row order must match ParameterFields order.
        X = 1


        oView.oRpt = Me.oRpt

        ' All four arrays are sized to the row count and indexed by lsvItem.Index, so position i
        ' in each array describes the same row.
        ReDim oView.sParName(0 To Me.lsvParameters.Items.Count - 1)
        ReDim oView.sParValue(0 To Me.lsvParameters.Items.Count - 1)
        ReDim oView.sParType(0 To Me.lsvParameters.Items.Count - 1)
        ReDim oView.sParValue2(0 To Me.lsvParameters.Items.Count - 1)

        oView.isDynamic = Me.IsDynamic

        For Each lsvItem In Me.lsvParameters.Items
            oView.sParName(lsvItem.Index) = lsvItem.Text

            Try
                If lsvItem.SubItems(1) Is Nothing = False Then
                    ' A range value is kept as "low|high" in one cell; for example "1|10" gives
                    ' sParValue "1" and sParValue2 "10". A discrete value is copied whole, and any
                    ' other kind leaves both slots empty.
                    If oRpt.ParameterFields.Item(X).DiscreteOrRangeKind = CRDiscreteOrRangeKind.crDiscreteParameter Then
                        oView.sParValue(lsvItem.Index) = lsvItem.SubItems(1).Text
                    ElseIf oRpt.ParameterFields.Item(X).DiscreteOrRangeKind = CRDiscreteOrRangeKind.crRangeParameter Then
                        oView.sParValue(lsvItem.Index) = lsvItem.SubItems(1).Text.Split("|")(0)
                        oView.sParValue2(lsvItem.Index) = lsvItem.SubItems(1).Text.Split("|")(1)
                    End If

                End If
            Catch
                ' This is reached when a row has no second column or when range text has no "|".
                ' In the second case the lower value already assigned is reset to empty here.
                oView.sParValue(lsvItem.Index) = String.Empty
            End Try

            oView.sParType(lsvItem.Index) = lsvItem.Tag

            X += 1
        Next

        ' A Nothing result leaves the list untouched. Otherwise sTemp holds one string per row, in
        ' row order.
        sTemp = oView.SetParameters(Me.txtID.Text)

        If sTemp Is Nothing Then Exit Sub

        ' Row X takes sTemp(X). A row without a second column gets one added, and the Catch
        ' handles the out-of-range access on SubItems(1).
        For X = 0 To Me.lsvParameters.Items.Count - 1
            oCurItem = Me.lsvParameters.Items.Item(X)

            Try
                If oCurItem.SubItems(1) Is Nothing = True Then
                    oCurItem.SubItems.Add(sTemp(X))
                Else
                    oCurItem.SubItems(1).Text = sTemp(X)
                End If

            Catch
                oCurItem.SubItems.Add(sTemp(X))
            End Try


        Next
    End Sub

    ''' <summary>
    ''' The Decimal Value is turned into text and parsed as Int32. A value such as 2.5 fails the
    ''' parse and is reset to 0, while whole numbers are kept.
    ''' </summary>
    Private Sub cmbRetry_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbRetry.Validating
        Dim sVal As String

        Try
            sVal = Int32.Parse(Me.cmbRetry.Value)

        Catch ex As Exception
            Me.cmbRetry.Value = 0
        End Try

    End Sub

    Private Sub cmbAssumeFail_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAssumeFail.ValueChanged

    End Sub


    ''' <summary>
    ''' Uses the same parse-or-reset rule as cmbRetry: any value that is not a whole number becomes
    ''' 0.
    ''' </summary>
    Private Sub cmbAssumeFail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbAssumeFail.Validating
        Dim sVal As String

        Try
            sVal = Int32.Parse(Me.cmbAssumeFail.Value)

        Catch ex As Exception
            Me.cmbAssumeFail.Value = 0
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Static key mode. Gets a value for the key parameter from frmKeyParameter and stores it in
    ''' ReportParameter and in the list. It then replaces this report's DynamicAttr row with one
    ''' holding the key name, the value as KeyColumn, and "_" for ConString and Query.
    ''' </summary>
    Private Sub optStatic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optStatic.Click
        Dim sVal As String = ""
        Dim sCols As String
        Dim sVals As String
        Dim SQL As String

        Dim oParameters As frmKeyParameter
        Dim oItem As ListViewItem

        ' With no key chosen, the ErrorProvider marks the combo and nothing is written.
        If Me.cmbKey.Text.Length = 0 Then
            Me.ep.SetError(Me.cmbKey, "Please select the key parameter")
            Me.cmbKey.Focus()
            Exit Sub
        End If

        oParameters = New frmKeyParameter

        ' The key row's current value is offered as the default. It stays "" when that row has no
        ' second column.
        For Each oItem In Me.lsvParameters.Items

            If oItem.Text = Me.cmbKey.Text Then
                Try
                    sVal = oItem.SubItems(1).Text
                Catch
                End Try
                Exit For
            End If
        Next

        sVal = oParameters._GetParameterValue(Me.oRpt, Me.cmbKey.Text, sVal)

        ' An empty result writes nothing, so the stored value and the DynamicAttr row stay as they
        ' were.
        If sVal.Length = 0 Then Exit Sub

        For Each oItem In Me.lsvParameters.Items

            If oItem.Text = Me.cmbKey.Text Then
                ' ParName is matched with LIKE against the escaped key name. CInt throws if txtID
                ' does not hold a number.
                SQL = "UPDATE ReportParameter SET ParValue = '" & _
                SQLPrepare(sVal) & "' WHERE ReportID = " & _
                CInt(Me.txtID.Text) & " AND ParName LIKE  '" & SQLPrepare(Me.cmbKey.Text) & "'"

                clsMarsData.WriteData(SQL)
                Try
                    oItem.SubItems(1).Text = sVal
                Catch
                    oItem.SubItems.Add(sVal)
                End Try


                Exit For
            End If
        Next

        ' Deleting before inserting keeps exactly one DynamicAttr row per report from this
        ' handler.
        clsMarsData.WriteData("DELETE FROM DynamicAttr WHERE ReportID=" & CInt(Me.txtID.Text))

        sCols = "DynamicID,KeyParameter,KeyColumn,ConString,Query,ReportID"
        ' CreateDataID supplies the new DynamicID for the dynamicattr table.
        sVals = clsMarsData.CreateDataID("dynamicattr", "dynamicid") & _
        ",'" & SQLPrepare(Me.cmbKey.Text) & "','" & SQLPrepare(sVal) & "','_','_'," & CInt(Me.txtID.Text)

        SQL = "INSERT INTO DynamicAttr(" & sCols & ") VALUES (" & sVals & ")"


        clsMarsData.WriteData(SQL)

    End Sub

    ''' <summary>
    ''' Dynamic key mode. Asks frmDynamicParameter for a value for the key parameter, passing
    ''' "report", the report ID and 99999, then stores the result in the list and in
    ''' ReportParameter. This handler never touches DynamicAttr.
    ''' </summary>
    Private Sub optDynamic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDynamic.Click
        Dim oParameters As New frmDynamicParameter
        Dim sVal As String
        Dim oItem As ListViewItem
        Dim SQL As String

        If Me.cmbKey.Text.Length = 0 Then
            Me.ep.SetError(Me.cmbKey, "Please select the key parameter")
            Me.cmbKey.Focus()
            Exit Sub
        End If

        sVal = oParameters.AddParameterDynamicQuery(Me.cmbKey.Text, "report", CInt(Me.txtID.Text), 99999)

        If sVal.Length = 0 Then Exit Sub

        For Each oItem In Me.lsvParameters.Items

            If oItem.Text = Me.cmbKey.Text Then
                ' A key row without a second column gets one added, as rows seeded by
                ' cmdParameters_Click have none.
                Try
                    oItem.SubItems(1).Text = sVal
                Catch
                    oItem.SubItems.Add(sVal)
                End Try

                SQL = "UPDATE ReportParameter SET ParValue = '" & _
                        SQLPrepare(sVal) & "' WHERE ReportID = " & _
                        CInt(Me.txtID.Text) & " AND ParName LIKE  '" & SQLPrepare(Me.cmbKey.Text) & "'"

                clsMarsData.WriteData(SQL)

                ' Only the first row whose name matches the key is updated.
                Return
            End If
        Next
    End Sub

    ''' <summary>
    ''' Works like cmdParameters_Click but never seeds the list from the report. It also passes the
    ''' first selected row's name to SetParameters, so a row must be selected.
    ''' </summary>
    Private Sub lsvParameters_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvParameters.DoubleClick
        If lsvParameters.Items.Count = 0 Then Exit Sub

        Dim X As Integer = 1
        Dim oView As New frmParameters
        Dim sTemp() As String
        Dim oCurItem, lsvItem As ListViewItem

        X = 1

        oView.oRpt = Me.oRpt

        ReDim oView.sParName(0 To Me.lsvParameters.Items.Count - 1)
        ReDim oView.sParValue(0 To Me.lsvParameters.Items.Count - 1)
        ReDim oView.sParType(0 To Me.lsvParameters.Items.Count - 1)
        ReDim oView.sParValue2(0 To Me.lsvParameters.Items.Count - 1)

        oView.isDynamic = Me.IsDynamic


        For Each lsvItem In Me.lsvParameters.Items
            oView.sParName(lsvItem.Index) = lsvItem.Text

            Try
                If lsvItem.SubItems(1) Is Nothing = False Then
                    If oRpt.ParameterFields.Item(X).DiscreteOrRangeKind = CRDiscreteOrRangeKind.crDiscreteParameter Then
                        oView.sParValue(lsvItem.Index) = lsvItem.SubItems(1).Text
                    ElseIf oRpt.ParameterFields.Item(X).DiscreteOrRangeKind = CRDiscreteOrRangeKind.crRangeParameter Then
                        oView.sParValue(lsvItem.Index) = lsvItem.SubItems(1).Text.Split("|")(0)
                        oView.sParValue2(lsvItem.Index) = lsvItem.SubItems(1).Text.Split("|")(1)
                    End If

                End If
            Catch
                oView.sParValue(lsvItem.Index) = String.Empty
            End Try

            oView.sParType(lsvItem.Index) = lsvItem.Tag

            X += 1
        Next

        sTemp = oView.SetParameters(Me.txtID.Text, Me.lsvParameters.SelectedItems(0).Text)

        If sTemp Is Nothing Then Exit Sub

        For X = 0 To Me.lsvParameters.Items.Count - 1
            oCurItem = Me.lsvParameters.Items.Item(X)

            Try
                If oCurItem.SubItems(1) Is Nothing = True Then
                    oCurItem.SubItems.Add(sTemp(X))
                Else
                    oCurItem.SubItems(1).Text = sTemp(X)
                End If

            Catch
                oCurItem.SubItems.Add(sTemp(X))
            End Try


        Next
    End Sub

    ''' <summary>
    ''' For each selected snapshot, deletes its SnapshotsAttr row using the AttrID in Tag. Only when
    ''' that delete reports success are the file at the path in the second column and the list row
    ''' removed. An error is reported for that item and the loop moves on.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim lsvSnap As ListViewItem
        Dim AttrID As Integer

        For Each lsvSnap In Me.lsvSnapshots.SelectedItems
            Try
                AttrID = lsvSnap.Tag

                If clsMarsData.WriteData("DELETE FROM SnapshotsAttr WHERE AttrID =" & AttrID) = True Then
                    File.Delete(lsvSnap.SubItems(1).Text)
                    lsvSnap.Remove()
                End If
            Catch ex As Exception
                _ErrorHandle(ex.Message, Err.Number, "frmSingleProp.cmdDelete_Click", _GetLineNumber(ex.StackTrace))
            End Try

        Next
    End Sub

    ''' <summary>
    ''' Starts each selected snapshot path as a process, so the shell opens the file with its
    ''' associated program. A failure is reported per item.
    ''' </summary>
    Private Sub cmdView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdView.Click
        Dim lsvSnap As ListViewItem
        Dim oProc As Process

        For Each lsvSnap In Me.lsvSnapshots.SelectedItems
            Try
                oProc = New Process
                oProc.StartInfo.FileName = lsvSnap.SubItems(1).Text
                oProc.Start()
            Catch ex As Exception
                _ErrorHandle(ex.Message, Err.Number, "frmSingleProp.cmdView_Click", _GetLineNumber(ex.StackTrace))
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Loads the snapshot list at most once: it returns as soon as the list has items, and it loads
    ''' nothing unless chkSnapshots is checked. Tag holds attrid for cmdDelete_Click, and the second
    ''' column holds snappath for viewing and executing.
    ''' </summary>
    Private Sub ShowSnapshots()
        If Me.lsvSnapshots.Items.Count > 0 Then Return

        If Me.chkSnapshots.Checked = True Then
            Dim SQL As String = "SELECT * FROM SnapshotsAttr WHERE ReportID = " & CInt(Me.txtID.Text)
            Dim oRs As ADODB.Recordset
            Dim oItem As ListViewItem

            oRs = clsMarsData.GetData(SQL)

            Try
                Do While oRs.EOF = False

                    oItem = New ListViewItem
                    oItem.Text = oRs("datecreated").Value
                    oItem.SubItems.Add(oRs("snappath").Value)
                    oItem.Tag = oRs("attrid").Value
                    oItem.ImageIndex = 0

                    Me.lsvSnapshots.Items.Add(oItem)
                    oRs.MoveNext()
                Loop

                ' The recordset is closed here when the loop ends normally; on an exception the
                ' handler closes it.
                oRs.Close()
            Catch ex As Exception
                If oRs IsNot Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
                _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
            End Try
        End If
    End Sub

    Private Sub chkSnapshots_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSnapshots.CheckedChanged
        ' Below edition 7, checking is refused. Setting Checked to False raises this event again,
        ' and that second pass skips the guard and disables txtSnapshots.
        If Me.chkSnapshots.Checked = True AndAlso gnEdition < 7 Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            Me.chkSnapshots.Checked = False
            Return
        End If

        Me.txtSnapshots.Enabled = Me.chkSnapshots.Checked

    End Sub

    ''' <summary>
    ''' Runs ExecuteSnapshot for each selected snapshot path under this report's ID.
    ''' </summary>
    Private Sub cmdExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExecute.Click
        Dim lsvSnap As ListViewItem
        Dim oSnaps As New clsMarsSnapshots

        For Each lsvSnap In Me.lsvSnapshots.SelectedItems
            Call oSnaps.ExecuteSnapshot(CInt(Me.txtID.Text), lsvSnap.SubItems(1).Text)
        Next
    End Sub

    ''' <summary>
    ''' Serves both test buttons. It applies the current settings first so the preview uses them,
    ''' then passes the login's user and password only when chkLogin is checked.
    ''' </summary>
    Private Sub cmdTestRpt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestRpt.Click, cmdTest.Click
        Call Me.cmdApply_Click(sender, e)

        Dim oRep As New clsMarsReport
        If Me.UcLogin.chkLogin.Checked = False Then
            oRep.ViewReport(CInt(Me.txtID.Text), True)
        Else
            oRep.ViewReport(CInt(Me.txtID.Text), True, Me.UcLogin.txtUserID.Text, Me.UcLogin.txtPassword.Text)
        End If
    End Sub

    Private Sub cmdSubreports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubreports.Click
        Dim oSub As New clsSubReports

        ' The subreport editor is set up only when clsSubReports finds subreports; otherwise the
        ' user is told there are none.
        If oSub.HasSubReports(oRpt) = True Then
            Dim oUI As New frmSubReports
            oUI.oRpt = oRpt
            oUI._SetUpSubReports(Me.txtDBLoc.Text, CInt(Me.txtID.Text))
        Else
            MessageBox.Show("This report does not have any subreports", Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' On Yes, clears the list and every ReportParameter row for this report, then rebuilds the
    ''' rows from the report. Each row gets Tag set to DiscreteOrRangeKind and an empty second
    ''' column.
    ''' </summary>
    Private Sub cmdRequery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRequery.Click
        Dim oItem As ListViewItem
        Dim I As Integer

        If MessageBox.Show("Requery the report for parameters? This is will delete your stored parameter values and custom record selection formula", Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then

            Me.lsvParameters.Items.Clear()
            If Me.IsDynamic = True Then Me.cmbKey.Items.Clear()
            clsMarsData.WriteData("DELETE FROM ReportParameter WHERE ReportID =" & CInt(Me.txtID.Text))

            For I = 1 To oRpt.ParameterFields.Count
                oItem = Me.lsvParameters.Items.Add(oRpt.ParameterFields.Item(I).ParameterFieldName)

                oItem.Tag = oRpt.ParameterFields.Item(I).DiscreteOrRangeKind

                oItem.SubItems.Add("")

                ' Only discrete parameters can become the key, and only when IsDynamic is set.
                If oRpt.ParameterFields.Item(I).DiscreteOrRangeKind = CRDiscreteOrRangeKind.crDiscreteParameter And Me.IsDynamic = True Then
                    Me.cmbKey.Items.Add(oRpt.ParameterFields.Item(I).ParameterFieldName)
                End If
            Next

            ' Resets the formula box to the report's own record selection formula, which discards
            ' any custom one.
            Me.txtFormula.Text = oRpt.RecordSelectionFormula

            If Me.IsDynamic = True Then
                ' In dynamic mode the old key settings are removed along with the parameter
                ' values.
                clsMarsData.WriteData("DELETE FROM DynamicAttr WHERE ReportID =" & CInt(Me.txtID.Text))
            End If


        End If
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        If MessageBox.Show("Delete all history for this schedule?", Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Dim oData As New clsMarsData

            ' Deletes every ScheduleHistory row for this report, waits one unit through _Delay,
            ' then redraws the history through cmdRefresh_Click.
            clsMarsData.WriteData("DELETE FROM ScheduleHistory WHERE ReportID =" & CInt(Me.txtID.Text), False)

            _Delay(1)

            Me.cmdRefresh_Click(sender, e)

        End If
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        If Me.txtID.Text.Length = 0 Then Exit Sub

        ' grSort is disabled while the tree is drawn, so the sort order cannot change midway, and
        ' is enabled again afterwards.
        Me.grSort.Enabled = False

        Dim oSche As New clsMarsScheduler

        ' optDesc picks " DESC "; any other choice draws the history in ascending order.
        If Me.optDesc.Checked = True Then
            oSche.DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.REPORT, CInt(Me.txtID.Text), " DESC ", False)
        Else
            oSche.DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.REPORT, CInt(Me.txtID.Text), " ASC ", False)
        End If

        Me.grSort.Enabled = True
    End Sub

    ''' <summary>
    ''' Ties the section list's enabled state and colour to the checkbox, then builds the list once.
    ''' A report with 5 sections, for example, gives rows Section1 to Section5 and ReportRestore(0
    ''' To 4), each entry holding that section's Suppress flag as read before any change.
    ''' </summary>
    Private Sub chkBursting_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBursting.CheckedChanged
        Me.lsvSections.Enabled = Me.chkBursting.Checked
        If Me.lsvSections.Enabled = True Then
            Me.lsvSections.BackColor = Color.White
        Else
            Me.lsvSections.BackColor = Me.chkBursting.BackColor
        End If

        If Me.lsvSections.Items.Count > 0 Then Return

        Dim oSecs As Sections = Me.oRpt.Sections
        Dim X As Integer

        Me.lsvSections.Items.Clear()

        ' With no sections this becomes ReDim (0 To -1), an empty array, and the loop below does
        ' not run.
        ReDim Me.ReportRestore(0 To oSecs.Count - 1)

        For X = 1 To oSecs.Count
            Me.lsvSections.Items.Add("Section" & X)
            Me.ReportRestore(X - 1) = oSecs.Item(X).Suppress
        Next

    End Sub

    Private Sub chkStaticDest_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStaticDest.CheckedChanged
        ' Checking static destination disables GroupBox6 and passes the same flag to UcDest.
        Me.GroupBox6.Enabled = Not Me.chkStaticDest.Checked

        Me.UcDest.StaticDest = Me.chkStaticDest.Checked
    End Sub

    Private Sub btnView_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnView.Click
        ' Reruns the handler for whichever key mode is checked. If neither option is checked,
        ' nothing happens.
        If Me.optStatic.Checked = True Then
            Me.optStatic_Click(sender, e)
        ElseIf Me.optDynamic.Checked = True Then
            Me.optDynamic_Click(sender, e)
        End If
    End Sub

    Private Sub cmdAdvancedLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvancedLogin.Click
        ' Below edition 6, per-table logins are refused.
        If gnEdition < 6 Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Return
        End If

        Try
            ' Table logins are opened only when the report has tables. Errors, including a failure
            ' to read the tables, are reported through _ErrorHandle.
            If oRpt.Database.Tables.Count = 0 Then
                MessageBox.Show("The selected report does not have any visible tables", Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim oTabs As New frmReportTables
            oTabs.SetTableLogins(oRpt, CInt(Me.txtID.Text))
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
        End Try
    End Sub

    Private Sub cmbColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumn.SelectedIndexChanged

    End Sub
End Class
