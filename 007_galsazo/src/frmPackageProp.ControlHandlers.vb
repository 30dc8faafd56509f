' Event handlers for a package properties form. Reports in the package are reordered by swapping
' their order numbers in ReportAttr, and the list is then reloaded. The handlers also store a
' static key-parameter value in DynamicAttr, connect to a data source to fill the table and column
' combos, and draw the package history. They list, prune, view, delete and execute snapshots from
' SnapshotsAttr, run a sample lookup query, and apply edit-menu actions to the active text box.
' The table, column and value combos are enabled only after cmdValidate succeeds, and the
' key-parameter list is fetched once, on the first drop-down.
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Windows.Forms


Partial Public Class frmPackageProp
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer generated code "


#End Region


    ''' <summary>
    ''' Moves the selected report up one place by swapping order with the item above. For example,
    ''' selected "3:Sales" at index 2 and "2:Costs" at index 1 give ordID 2 and newID 3, so they
    ''' become "2:Sales" with PackOrderID 2 and "3:Costs" with PackOrderID 3. Titles keep everything
    ''' after the first colon; with no colon, IndexOf gives -1 and the whole text is kept.
    ''' </summary>
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        If lsvReports.SelectedItems.Count = 0 Then Return

        Dim lsitem As ListViewItem = Me.lsvReports.SelectedItems(0)
        Dim LastItem As ListViewItem
        Dim reportID As Object = lsitem.Tag
        Dim ordID, newID As Integer
        Dim sName As String
        Dim oRs As ADODB.Recordset

        ' The first item cannot move up; this returns before any database write.
        If lsitem.Index = 0 Then Return

        LastItem = lsvReports.Items(lsitem.Index - 1)

        ordID = LastItem.Index + 1
        newID = lsitem.Index + 1

        Dim oData As New clsMarsData

        sName = ordID & ":" & lsitem.Text.Substring(lsitem.Text.IndexOf(":") + 1)

        Dim SQL As String

        SQL = "UPDATE ReportAttr SET ReportTitle ='" & _
            SQLPrepare(sName) & "'," & _
            "PackOrderID = " & ordID & " WHERE ReportID =" & lsitem.Tag

        clsMarsData.WriteData(SQL, True, False)

        lsitem.Text = sName

        sName = newID & ":" & LastItem.Text.Substring(LastItem.Text.IndexOf(":") + 1)

        'write the new name to the database as well
        SQL = "UPDATE ReportAttr SET ReportTitle ='" & _
            SQLPrepare(sName) & "', " & _
            "PackOrderID = " & newID & " WHERE ReportID =" & LastItem.Tag

        clsMarsData.WriteData(SQL, True, False)

        LastItem.Text = sName

        ' _LoadReports rebuilds the list, so the old item references no longer point at the
        ' displayed items; the loop finds the moved report again by its Tag (report ID) and
        ' reselects it.
        _LoadReports()

        For Each lsitem In Me.lsvReports.Items
            If lsitem.Tag = reportID Then
                lsitem.Selected = True
                lsitem.EnsureVisible()
                Exit Sub
            End If
        Next

    End Sub
    ''' <summary>
    ''' Mirror of cmdUp_Click using the item below. For example, selected "1:A" at index 0 and next
    ''' "2:B" at index 1 give ordID 2 and newID 1, so the rows become "2:A" with PackOrderID 2 and
    ''' "1:B" with PackOrderID 1.
    ''' </summary>
    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        If lsvReports.SelectedItems.Count = 0 Then Return

        Dim lsitem As ListViewItem = Me.lsvReports.SelectedItems(0)
        Dim NextItem As ListViewItem
        Dim reportID As Object = lsitem.Tag
        Dim ordID, newID As Integer
        Dim sName As String
        Dim oRs As ADODB.Recordset

        ' The last item cannot move down; this returns before any write.
        If lsitem.Index = Me.lsvReports.Items.Count - 1 Then Return

        NextItem = lsvReports.Items(lsitem.Index + 1)

        ordID = NextItem.Index + 1
        newID = lsitem.Index + 1

        Dim oData As New clsMarsData

        sName = ordID & ":" & lsitem.Text.Substring(lsitem.Text.IndexOf(":") + 1)

        Dim SQL As String

        SQL = "UPDATE ReportAttr SET ReportTitle ='" & _
            SQLPrepare(sName) & "', " & _
            "PackOrderID = " & ordID & " WHERE ReportID =" & lsitem.Tag

        clsMarsData.WriteData(SQL, True, False)

        lsitem.Text = sName

        sName = newID & ":" & NextItem.Text.Substring(NextItem.Text.IndexOf(":") + 1)

        'write the new name to the database as well
        SQL = "UPDATE ReportAttr SET ReportTitle ='" & _
            SQLPrepare(sName) & "', " & _
            "PackOrderID = " & newID & " WHERE ReportID =" & NextItem.Tag

        clsMarsData.WriteData(SQL, True, False)

        NextItem.Text = sName

        _LoadReports()

        For Each lsitem In Me.lsvReports.Items
            If lsitem.Tag = reportID Then
                lsitem.Selected = True
                lsitem.EnsureVisible()
                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' Asks frmKeyParameter for a value of the chosen key parameter and saves it for this package.
    ''' An empty result cancels without touching the database.
    ''' </summary>
    Private Sub optStatic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optStatic.Click
        Dim oFormat As frmKeyParameter
        Dim sFields, sVals, SQL As String
        Dim sCriteria As String = ""

        If cmbKey.Text.Length = 0 Then
            ep.SetError(cmbKey, "Please select the key parameter")
            cmbKey.Focus()
            Return
        End If

        oFormat = New frmKeyParameter

        sCriteria = oFormat._GetParameterValue(Nothing, Me.cmbKey.Text, sCriteria)

        If sCriteria.Length = 0 Then
            Exit Sub
        Else
            ' Deleting before inserting means this path leaves one DynamicAttr row per PackID. The
            ' chosen value goes in KeyColumn, and ConString and Query get a single underscore.
            clsMarsData.WriteData("DELETE FROM DynamicAttr WHERE PackID=" & Me.txtID.Text, True, False)

            sFields = "DynamicID,KeyParameter,KeyColumn,ConString,Query,PackID"
            ' CreateDataID supplies the new DynamicID; text fields pass through SQLPrepare before
            ' being quoted.
            sVals = clsMarsData.CreateDataID("", "") & ",'" & SQLPrepare(Me.cmbKey.Text) & "','" & _
            SQLPrepare(sCriteria) & "','" & "_" & "','" & "_" & "'," & Me.txtID.Text

            SQL = "INSERT INTO DynamicAttr(" & _
            sFields & ") VALUES (" & sVals & ")"

            clsMarsData.WriteData(SQL, True, False)
        End If
    End Sub

    Private Sub optDynamic_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDynamic.CheckedChanged
    End Sub

    ''' <summary>
    ''' Requires a key parameter, then hands the key, "package", 99999 and the package ID to
    ''' frmDynamicParameter.AddParameterDynamicQuery.
    ''' </summary>
    Private Sub optDynamic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDynamic.Click
        Dim objAddress As frmDynamicParameter, SQL As String
        Dim sCol As String

        objAddress = New frmDynamicParameter

        If Me.cmbKey.Text.Length = 0 Then
            ep.SetError(Me.cmbKey, "Please select the key parameter")
            Me.cmbKey.Focus()
            Exit Sub
        End If

        SQL = objAddress.AddParameterDynamicQuery(Me.cmbKey.Text, "package", 99999, CType(Me.txtID.Text, Integer))

        If SQL.Length = 0 Then
            Exit Sub
        Else
            Return
        End If

    End Sub

    ''' <summary>
    ''' Reopens the value dialog for whichever of the static or dynamic options is currently
    ''' checked, without the user toggling the option.
    ''' </summary>
    Private Sub btnView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnView.Click
        If Me.optStatic.Checked = True Then
            Me.optStatic_Click(sender, e)
        ElseIf Me.optDynamic.Checked = True Then
            Me.optDynamic_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' A static destination disables GroupBox6 and passes the same flag to the destination control.
    ''' </summary>
    Private Sub chkStaticDest_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStaticDest.CheckedChanged

        Me.GroupBox6.Enabled = Not Me.chkStaticDest.Checked
        Me.UcDest.StaticDest = Me.chkStaticDest.Checked

    End Sub

    ''' <summary>
    ''' On a successful DSN check, enables the combos and stores the connection in the global gsCon
    ''' as DSN|user|password, the same pipe layout btnTest_Click splits. It then fills the tables
    ''' and the columns for whichever table the combo now shows.
    ''' </summary>
    Private Sub cmdValidate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        If Me.UcDSN._Validate = True Then
            Me.cmbTable.Enabled = True
            Me.cmbColumn.Enabled = True
            Me.cmbValue.Enabled = True

            With Me.UcDSN
                gsCon = .cmbDSN.Text & "|" & .txtUserID.Text & "|" & .txtPassword.Text
            End With

            'populate the table combo
            Me.oData.GetTables(Me.cmbTable, Me.UcDSN.cmbDSN.Text, Me.UcDSN.txtUserID.Text, Me.UcDSN.txtPassword.Text)
            Me.oData.GetColumns(Me.cmbColumn, Me.UcDSN.cmbDSN.Text, Me.cmbTable.Text, Me.UcDSN.txtUserID.Text, Me.UcDSN.txtPassword.Text)
            Me.oData.GetColumns(Me.cmbValue, Me.UcDSN.cmbDSN.Text, Me.cmbTable.Text, Me.UcDSN.txtUserID.Text, Me.UcDSN.txtPassword.Text)
            ' cmbValue gets an extra "<Advanced>" entry among the columns; sorting places it by
            ' its text.
            Me.cmbValue.Items.Add("<Advanced>")
            Me.cmbValue.Sorted = True
        Else
            ' On failure the error is reported and the combos are disabled, so no table or column
            ' can be picked against a connection that failed.
            _ErrorHandle("Could not connect to the selected data source", -2147636225, "ucDSN._Validate(frmDynamicSchedule.cmdValidate_Click)", 1912, "", False)

            Me.cmbTable.Enabled = False
            Me.cmbColumn.Enabled = False
            Me.cmbValue.Enabled = False
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Changing the table refills both column combos from the same DSN and credentials, and adds
    ''' "&lt;Advanced&gt;" again as cmdValidate_Click does.
    ''' </summary>
    Private Sub cmbTable_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTable.SelectedIndexChanged
        'populate the column combos

        Me.oData.GetColumns(Me.cmbColumn, Me.UcDSN.cmbDSN.Text, Me.cmbTable.Text, Me.UcDSN.txtUserID.Text, Me.UcDSN.txtPassword.Text)
        Me.oData.GetColumns(Me.cmbValue, Me.UcDSN.cmbDSN.Text, Me.cmbTable.Text, Me.UcDSN.txtUserID.Text, Me.UcDSN.txtPassword.Text)
        Me.cmbValue.Items.Add("<Advanced>")
        Me.cmbValue.Sorted = True
    End Sub

    ''' <summary>
    ''' Choosing "&lt;Advanced&gt;" (matched case-insensitively) opens the advanced editor with the
    ''' package ID, the connection details, the key column as "table.column", the key parameter and
    ''' "Report".
    ''' </summary>
    Private Sub cmbValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbValue.SelectedIndexChanged
        If Me.cmbValue.Text.ToLower = "<advanced>" Then

            Dim oDynamic As New frmDynamicAdvanced

            oDynamic._AdvancedDynamicEdit(CType(txtID.Text, Integer), _
            UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text, Me.cmbTable.Text & "." & Me.cmbColumn.Text, Me.cmbKey.Text, "Report")
        End If
    End Sub

    ''' <summary>
    ''' Edit reuses the list's double-click handler.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        lsvReports_DoubleClick(sender, e)
    End Sub


    ''' <summary>
    ''' Only the "history" tab does work: each time it is selected, the package history is redrawn
    ''' into tvHistory, ordered ascending if optAsc is checked and descending otherwise.
    ''' </summary>
    Private Sub tabProperties_SelectedTabChanged(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.TabStripTabChangedEventArgs) Handles tabProperties.SelectedTabChanged
        Select Case e.NewTab.Text.ToLower
            Case "history"
                Dim oSchedule As New clsMarsScheduler
                Dim sortOrder As String

                If Me.optAsc.Checked = True Then
                    sortOrder = " ASC "
                Else
                    sortOrder = " DESC"
                End If

                oSchedule.DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.PACKAGE, CInt(Me.txtID.Text), _
                sortOrder, False)
        End Select
    End Sub

    ''' <summary>
    ''' Lists the snapshots for the selected execution, whose ExecID is held in the node's Tag. Each
    ''' row shows its creation date with the file path as a subitem. Rows whose file no longer
    ''' exists are deleted from SnapshotsAttr and dropped from the list, so browsing prunes stale
    ''' records.
    ''' </summary>
    Private Sub tvPacks_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvPacks.AfterSelect
        Dim oRs As ADODB.Recordset = Nothing
        Try
            With e.Node
                ' The Tag is converted to Integer here; a tag that cannot convert throws and lands
                ' in the Catch.
                Dim ID As Integer = .Tag

                Me.lsvSnapshots.Items.Clear()

                Dim SQL As String = "SELECT * FROM SnapshotsAttr WHERE ExecID = " & ID

                oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oRs Is Nothing Then Exit Sub

                Do While oRs.EOF = False
                    ' The item is added before the file check so that .Remove can take it back out
                    ' when the file is missing.
                    With Me.lsvSnapshots.Items.Add(oRs("datecreated").Value)
                        Dim path As String = oRs("snappath").Value

                        If IO.File.Exists(path) Then
                            .SubItems.Add(path)
                        Else
                            clsMarsData.WriteData("DELETE FROM SnapshotsAttr WHERE AttrID =" & _
                            oRs("attrid").Value, True, False)
                            .Remove()
                        End If

                    End With

                    oRs.MoveNext()
                Loop

                oRs.Close()
            End With
        Catch ex As Exception
            ' Closes the recordset if it is still open before reporting the error.
            If oRs IsNot Nothing AndAlso oRs.State <> ADODB.ObjectStateEnum.adStateClosed Then oRs.Close()
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Opens each selected snapshot with the shell's default handler; SubItems(1) is the path added
    ''' in tvPacks_AfterSelect, which lists only files that existed.
    ''' </summary>
    Private Sub cmdView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdView.Click
        If Me.lsvSnapshots.SelectedItems.Count = 0 Then Exit Sub

        For Each ls As ListViewItem In Me.lsvSnapshots.SelectedItems
            Process.Start(ls.SubItems(1).Text)
        Next
    End Sub

    ''' <summary>
    ''' After confirmation, removes every snapshot row for the selected execution, then drops the
    ''' tree node and clears the snapshot list.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If Me.tvPacks.SelectedNode Is Nothing Then Exit Sub

        If MessageBox.Show("Delete the selected package snapshot?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
        DialogResult.Yes Then
            Dim SQL As String

            SQL = "DELETE FROM SnapshotsAttr WHERE ExecID =" & Me.tvPacks.SelectedNode.Tag

            clsMarsData.WriteData(SQL, True, False)

            Me.tvPacks.SelectedNode.Remove()

            Me.lsvSnapshots.Items.Clear()
        End If
    End Sub

    Private Sub chkSnapshots_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSnapshots.CheckedChanged
        ' Editions below ENTERPRISEPRO cannot turn snapshots on. Unchecking the box raises this
        ' event again with Checked False, and that second pass disables the snapshot controls.
        If gnEdition < gEdition.ENTERPRISEPRO And Me.chkSnapshots.Checked = True Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Me.chkSnapshots.Checked = False
            Return
        End If

        Me.txtSnapshots.Enabled = Me.chkSnapshots.Checked
        Me.cmdExecute.Enabled = Me.chkSnapshots.Checked
        Me.cmdDelete.Enabled = Me.chkSnapshots.Checked
        Me.cmdView.Enabled = Me.chkSnapshots.Checked
    End Sub

    ''' <summary>
    ''' Collects every snapshot path for the selected execution and passes them, with the package
    ''' ID, to ExecuteSnapshot. ExecID ends up as packid from the last row read, and with no rows it
    ''' stays 0.
    ''' </summary>
    Private Sub cmdExecute_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExecute.Click
        If Me.tvPacks.SelectedNode Is Nothing Then Exit Sub

        Dim SQL As String
        Dim arr() As String
        Dim I As Integer = 0
        Dim oRs As ADODB.Recordset
        Dim oSnapshot As clsMarsSnapshots
        Dim ExecID As Integer

        SQL = "SELECT * FROM SnapshotsAttr WHERE ExecID =" & Me.tvPacks.SelectedNode.Tag

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing Then Exit Sub

        ' arr starts with one empty slot, and ReDim Preserve grows it one element per row; three
        ' rows give indices 0 to 2.
        ReDim arr(0)

        Do While oRs.EOF = False
            ExecID = oRs("packid").Value
            ReDim Preserve arr(I)
            arr(I) = oRs("snappath").Value
            I += 1

            oRs.MoveNext()
        Loop

        oRs.Close()

        oSnapshot = New clsMarsSnapshots
        oSnapshot.ExecuteSnapshot(ExecID, arr)
    End Sub

    ''' <summary>
    ''' Runs the lookup query with a user-supplied sample key value and shows the result in
    ''' frmDBResults. An empty answer to the prompt cancels. The query comes from the stored
    ''' DynamicLink row when "&lt;Advanced&gt;" is chosen, or otherwise from the table, column and
    ''' value combos. The connection is closed in Finally on both paths.
    ''' </summary>
    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        Dim sValue As String = InputBox("Please provide a sample value for the parameter", Application.ProductName, "")
        If sValue.Length = 0 Then Return

        Dim oConnection As ADODB.Connection
        Dim oRs As ADODB.Recordset
        Dim SQL As String
        Dim ConString As String, LinkSQL As String

        Try
            oConnection = New ADODB.Connection
            Dim sDSN As String, sUID As String, sPWD As String


            If Me.cmbValue.Text = "<Advanced>" Then
                Dim SQL1 As String

                SQL1 = "SELECT * FROM DynamicLink WHERE PackID= " & Me.txtID.Text


                oRs = clsMarsData.GetData(SQL1, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oRs.EOF = False Then
                    LinkSQL = oRs("linksql").Value
                    ConString = oRs("constring").Value
                End If

                ' The stored connection string is split on pipes as DSN, user ID and password, in
                ' that order.
                sDSN = ConString.Split("|")(0)
                sUID = ConString.Split("|")(1)
                sPWD = ConString.Split("|")(2)

                oConnection.Open(sDSN, sUID, sPWD)

                ' ConvertToFieldType shapes the sample value for the key column on this
                ' connection, because the value is then concatenated straight into the SQL text.
                sValue = clsMarsData.ConvertToFieldType(LinkSQL, oConnection, oRs("keycolumn").Value, sValue)

                ' Any "where" in the lowercased query selects AND; for example "SELECT * FROM t
                ' WHERE x=1" becomes "SELECT * FROM t WHERE x=1 AND k = v".
                If LinkSQL.ToLower.IndexOf("where") > -1 Then
                    LinkSQL &= " AND " & oRs("keycolumn").Value & " = " & sValue
                Else
                    LinkSQL &= " WHERE " & oRs("keycolumn").Value & " = " & sValue
                End If

                oRs.Close()
            Else
                sDSN = Me.UcDSN.cmbDSN.Text
                sUID = Me.UcDSN.txtUserID.Text
                sPWD = Me.UcDSN.txtPassword.Text

                oConnection.Open(sDSN, sUID, sPWD)

                ' The value combo's text is used as the select list and the column combo as the
                ' filter column.
                LinkSQL = "SELECT " & Me.cmbValue.Text & " FROM " & _
                Me.cmbTable.Text

                sValue = clsMarsData.ConvertToFieldType(LinkSQL, oConnection, cmbColumn.Text, sValue)

                LinkSQL &= " WHERE " & cmbColumn.Text & " = " & sValue
            End If

            oRs = New ADODB.Recordset
            ' The query is opened as a forward-only, read-only recordset, since the results are
            ' only displayed.
            oRs.Open(LinkSQL, oConnection, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            Dim oShow As New frmDBResults
            oShow._ShowResults(oRs)
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), _
            LinkSQL, False)
        Finally
            If oConnection IsNot Nothing AndAlso oConnection.State <> ADODB.ObjectStateEnum.adStateClosed Then oConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The edit-menu handlers treat the active control as a TextBox. Under On Error Resume Next,
    ''' any other control leaves txt unset, and the call then fails silently, so the menu item does
    ''' nothing.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        On Error Resume Next
        Dim txt As TextBox

        txt = Me.ActiveControl

        txt.Undo()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        On Error Resume Next
        Dim txt As TextBox

        txt = Me.ActiveControl

        txt.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        On Error Resume Next
        Dim txt As TextBox

        txt = Me.ActiveControl

        txt.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        On Error Resume Next
        Dim txt As TextBox

        txt = Me.ActiveControl

        txt.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        On Error Resume Next
        Dim txt As TextBox

        txt = Me.ActiveControl

        txt.SelectedText = ""
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        On Error Resume Next
        Dim txt As TextBox

        txt = Me.ActiveControl

        txt.SelectAll()
    End Sub

    ''' <summary>
    ''' Inserts a constant chosen in frmInserter into the active control; errors are suppressed.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        On Error Resume Next
        Dim oInsert As New frmInserter(99999)

        oInsert.GetConstants(Me, Me.ActiveControl)
    End Sub

    ''' <summary>
    ''' Replaces the active text box's text with a data item chosen in frmDataItems; errors are
    ''' suppressed, so another kind of control is left untouched.
    ''' </summary>
    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next
        Dim oData As New frmDataItems()
        Dim txt As TextBox

        txt = CType(Me.ActiveControl, TextBox)

        txt.Text = oData._GetDataItem(99999)
    End Sub

    ''' <summary>
    ''' Loads the key parameters only on the first drop-down. The wait cursor is restored in Finally
    ''' even if loading throws. The flag is set only after a successful load, so a failed load is
    ''' retried on the next drop-down.
    ''' </summary>
    Private Sub cmbKey_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKey.DropDown
        If Me.m_ParametersRead = False Then
            Dim oldC As Cursor = Cursor.Current

            Try
                Cursor.Current = Cursors.WaitCursor

                Me._GetParameters(Me.cmbKey)

            Finally
                Cursor.Current = oldC
            End Try

            Me.m_ParametersRead = True
        End If

    End Sub
End Class
