Imports System.Data.OleDb

''' <summary>
''' A three-page wizard that builds a DELETE statement against an ODBC data source and saves it as a
''' 'DBDelete' row in the Tasks table. Page1 validates the DSN and loads the table list. Page2
''' collects criteria clauses into lsvWhere, and Page3 joins them into an editable query in
''' txtFinal. The pages share one location, so nStep and BringToFront decide which page shows.
''' AddTask and EditTask show the form modally and, unless UserCancel was set, write the DSN string,
''' table, pipe-joined criteria and final query to the same four columns that EditTask reads back.
''' </summary>
Public Class frmTaskDBDelete
    Inherits galsazo.frmTaskMaster

    ''' <summary>
    ''' Connector put in front of every criterion except the first. The And/Or radio buttons switch
    ''' it, and cmdAddWhere reads it through Me.sOp because its own local sOp hides this
    ''' field.
    ''' </summary>
    Dim sOp As String = " AND "
    ''' <summary>
    ''' The wizard page now shown, from 1 to 3. cmdNext and cmdBack branch on it and then step it by
    ''' one, and cmdSkip jumps it straight to 3.
    ''' </summary>
    Dim nStep As Integer = 1
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by cmdOK_Click. AddTask and EditTask check it
    ''' after ShowDialog returns and save nothing when it is True.
    ''' </summary>
    Dim UserCancel As Boolean
    Dim eventBased As Boolean = False
    ''' <summary>
    ''' Passed unchanged to the constants inserter and the data-item picker, together with
    ''' eventBased.
    ''' </summary>
    Dim eventID As Integer = 99999

    Public Property m_eventBased() As Boolean
        Get
            Return eventBased
        End Get
        Set(ByVal value As Boolean)
            eventBased = value
        End Set
    End Property

    Public Property m_eventID() As Integer
        Get
            Return eventID
        End Get
        Set(ByVal value As Integer)
            eventID = value
        End Set
    End Property

    Private Sub frmTaskDBDelete_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The pages are stacked in the same spot inside GroupBox1, so bringing Page1 forward is
        ' what makes the wizard open on its first step.
        FormatForWinXP(Me)

        Page1.BringToFront()

        ' The value box and the final query share one context menu. Its handlers act on
        ' ActiveControl, so a single menu serves both controls.
        cmbWhereValue.ContextMenu = Me.mnuInserter
        txtFinal.ContextMenu = Me.mnuInserter
    End Sub

    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        ' Next and Skip are enabled only after the DSN validates, and the table list is filled
        ' with the same DSN, user ID and password that are later saved with the task.
        If UcDSN._Validate = True Then
            cmdNext.Enabled = True

            Dim clsData As New clsMarsData

            clsData.GetTables(cmbTables, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

            cmdSkip.Enabled = True
        Else
            cmdNext.Enabled = False
        End If
    End Sub

    Private Sub cmbWhereValue_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbWhereValue.DropDown
        Dim clsData As New clsMarsData

        ' Refills the value list each time it drops down, with the distinct values of the column
        ' and table chosen at that moment.
        clsData.ReturnDistinctValues(cmbWhereValue, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text, cmbColumns.Text, cmbTables.Text)
    End Sub

    Private Sub cmbOperator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOperator.SelectedIndexChanged
        ' The empty and not-empty clauses never use a value, so the value box is disabled for
        ' those operators.
        If cmbOperator.Text.ToLower = "is empty" Or cmbOperator.Text.ToLower = "is not empty" Then
            cmbWhereValue.Enabled = False
        Else
            cmbWhereValue.Enabled = True
        End If
    End Sub

    Private Sub cmdAddWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddWhere.Click
        Dim sOp As String
        Dim oItem As clsMyList
        Dim nDataType As Integer

        sOp = ""

        ' A failed check sets the error icon on the field and adds nothing to the list.
        If cmbColumns.Text = "" Then
            ep.SetError(cmbColumns, "Please select the column name")
            Return
        End If

        If cmbOperator.Text = "" Then
            ep.SetError(cmbOperator, "Please select the operator")
            Return
        End If

        ' The first criterion gets no connector. Every later one starts with the current " AND "
        ' or " OR ".
        If lsvWhere.Items.Count > 0 Then
            sOp = Me.sOp
        End If

        Select Case cmbOperator.Text.ToLower
            ' Each text operator becomes a LIKE pattern on Table.Column. For example, table
            ' Orders, column Name, "begins with" and A give Orders.Name LIKE 'A%'.
            Case "begins with" 'starts with
                lsvWhere.Items.Add(sOp & cmbTables.Text & "." & cmbColumns.Text & " LIKE '" & SQLPrepare(cmbWhereValue.Text) & "%'")
            Case "ends with" 'ends with
                lsvWhere.Items.Add(sOp & cmbTables.Text & "." & cmbColumns.Text & " LIKE '%" & SQLPrepare(cmbWhereValue.Text) & "'")
            Case "contains" 'contains
                lsvWhere.Items.Add(sOp & cmbTables.Text & "." & cmbColumns.Text & " LIKE '%" & SQLPrepare(cmbWhereValue.Text) & "%'")
            Case "does not contain" 'does not contain
                lsvWhere.Items.Add(sOp & cmbTables.Text & "." & cmbColumns.Text & " NOT LIKE '%" & SQLPrepare(cmbWhereValue.Text) & "%'")
            Case "does not begin with" 'does not begin with
                lsvWhere.Items.Add(sOp & cmbTables.Text & "." & cmbColumns.Text & " NOT LIKE '" & SQLPrepare(cmbWhereValue.Text) & "%'")
            Case "does not end with" 'does not end with
                lsvWhere.Items.Add(sOp & cmbTables.Text & "." & cmbColumns.Text & " NOT LIKE '%" & SQLPrepare(cmbWhereValue.Text) & "'")
            Case "is empty" 'is empty
                ' Treats both NULL and the empty string as empty. The clause is wrapped in
                ' parentheses so that its inner OR stays grouped when it is joined to other
                ' criteria.
                lsvWhere.Items.Add(sOp & "(" & cmbTables.Text & "." & cmbColumns.Text & " IS NULL OR " & cmbTables.Text & "." & cmbColumns.Text & " ='')")
            Case "is not empty" 'is not empty
                cmbWhereValue.Enabled = False
                lsvWhere.Items.Add(sOp & "(" & cmbTables.Text & "." & cmbColumns.Text & " IS NOT NULL AND " & cmbTables.Text & "." & cmbColumns.Text & " <> '')")
            Case Else
                ' The column items carry their ADO data type in ItemData. This branch is for the
                ' comparison operators, and it writes the column without the table prefix and
                ' without spaces.
                Dim nIndex As Integer = cmbColumns.FindStringExact(cmbColumns.Text)

                If nIndex < 0 Then
                    ep.SetError(cmbColumns, "Please select the column name")
                    Return
                End If

                oItem = CType(cmbColumns.Items.Item(nIndex), clsMyList)

                nDataType = oItem.ItemData

                Select Case nDataType
                    ' Text types get the value in quotes, for example Name='Smith'. Any other type
                    ' is written bare, for example Qty>5.
                    Case ADODB.DataTypeEnum.adBSTR, ADODB.DataTypeEnum.adChar, ADODB.DataTypeEnum.adLongVarChar, ADODB.DataTypeEnum.adLongVarWChar, ADODB.DataTypeEnum.adVarChar, ADODB.DataTypeEnum.adVarWChar, ADODB.DataTypeEnum.adWChar
                        lsvWhere.Items.Add(sOp & cmbColumns.Text & cmbOperator.Text & "'" & SQLPrepare(cmbWhereValue.Text) & "'")

                    Case Else
                        lsvWhere.Items.Add(sOp & cmbColumns.Text & cmbOperator.Text & cmbWhereValue.Text)

                End Select
        End Select

        ep.SetError(lsvWhere, "")

        ' Removes any connector left at the head of the first item, so the joined WHERE clause
        ' never begins with AND or OR. For example, " AND Qty>5" becomes "Qty>5", because
        ' Substring(5) drops the five characters of " AND ".
        Dim oL As ListViewItem = lsvWhere.Items(0)

        If oL.Text.ToLower.StartsWith(" and ") Then
            oL.Text = oL.Text.Substring(5, oL.Text.Length - 5)
        ElseIf oL.Text.ToLower.StartsWith(" or ") Then
            oL.Text = oL.Text.Substring(4, oL.Text.Length - 4)
        End If
    End Sub

    Private Sub optAnd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAnd.CheckedChanged
        sOp = " AND "
    End Sub

    Private Sub optOr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optOr.CheckedChanged
        sOp = " OR "
    End Sub

    Private Sub cmdRemoveWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveWhere.Click
        ' Does nothing when no criterion is selected. Only the first selected item is removed.
        If lsvWhere.SelectedItems.Count = 0 Then Return
        Dim oItem As ListViewItem

        oItem = lsvWhere.SelectedItems(0)

        oItem.Remove()

        ' If the first criterion was removed, the item that is now first may still start with its
        ' connector. The same stripping as in cmdAddWhere clears it.
        If lsvWhere.Items.Count = 0 Then Return

        Dim oL As ListViewItem = lsvWhere.Items(0)

        If oL.Text.ToLower.StartsWith(" and ") Then
            oL.Text = oL.Text.Substring(5, oL.Text.Length - 5)
        ElseIf oL.Text.ToLower.StartsWith(" or ") Then
            oL.Text = oL.Text.Substring(4, oL.Text.Length - 4)
        End If

    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Select Case nStep
            Case 1
                ' A query already in txtFinal, typed after Skip or loaded by EditTask, would be
                ' replaced when step 2 rebuilds it. Answering Yes jumps to Page3 through cmdSkip,
                ' which sets nStep itself, so the Return also skips the increment.
                If txtFinal.Text.Length > 0 Then
                    Dim resp As DialogResult = MessageBox.Show("Going through the steps will overwrite your custom query. " + _
                    Environment.NewLine + "Would you like to edit your query directly now?", Application.ProductName, MessageBoxButtons.YesNo)

                    If resp = Windows.Forms.DialogResult.Yes Then
                        cmdSkip_Click(sender, e)
                        Return
                    End If
                End If
                cmdBack.Enabled = True
                Page2.BringToFront()
            Case 2
                ' An empty criteria list keeps the wizard on Page2 and leaves nStep unchanged,
                ' because Return skips the increment.
                If lsvWhere.Items.Count = 0 Then
                    ep.SetError(lsvWhere, "Please add the criteria for record deletion table")
                    Return
                Else
                    Page3.BringToFront()
                    cmdNext.Enabled = False
                    cmdOK.Enabled = True

                    Dim sLine As String
                    Dim lsv As ListViewItem

                    ' The items are joined with single spaces, and the trailing space is cut off.
                    ' For example, table Orders with items "Name='A'" and " OR Qty>5" gives DELETE
                    ' FROM Orders WHERE Name='A'  OR Qty>5.
                    For Each lsv In lsvWhere.Items
                        sLine &= lsv.Text & " "
                    Next

                    sLine = Microsoft.VisualBasic.Left(sLine, sLine.Length - 1)

                    txtFinal.Text = "DELETE FROM " & cmbTables.Text & " WHERE " & sLine

                End If
        End Select

        ' Reached only when the page actually changed. Both early returns above bypass it.
        nStep += 1
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' Undoes what cmdNext did at each step. Coming back from Page3 turns Next on and OK off
        ' again, and reaching Page1 turns Back off.
        Select Case nStep
            Case 3
                cmdNext.Enabled = True
                cmdOK.Enabled = False
                Page2.BringToFront()
            Case 2
                Page1.BringToFront()
                cmdBack.Enabled = False
        End Select

        nStep -= 1
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    Public Sub AddTask(ByVal ScheduleID As Integer, Optional ByVal ShowAfter As Boolean = True)
        ' Blocks until the form closes. cmdOK clears UserCancel and closes it only after a name and
        ' a query exist.
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Return

        Dim nTaskID As Integer
        Dim clsData As New clsMarsData
        Dim oRun As frmTaskRunWhen
        Dim oTask As New clsMarsTask

        nTaskID = clsMarsData.CreateDataID("", "")

        Dim sCols As String
        Dim sVals As String
        Dim ssql As String

        ' DSN, user ID and password are stored pipe-delimited with a trailing pipe, for example
        ' MyDSN|sa|pw|. EditTask splits them back as words 1 to 3.
        Dim sp As String = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"
        Dim spar As String
        Dim lsv As ListViewItem

        ' The criteria are saved pipe-joined in SendTo, so EditTask can rebuild the list. The
        ' final query goes in Msg and the table in ProgramPath.
        For Each lsv In lsvWhere.Items
            If lsv.Text <> "" Then spar &= lsv.Text & "|"
        Next

        sCols = "TaskID,ScheduleID,TaskType,TaskName,ProgramParameters,ProgramPath,SendTo,Msg,OrderID"

        ' Text values pass through SQLPrepare before they are placed between quotes. The numeric
        ' IDs and the order ID from GetOrderID are added without quotes.
        sVals = nTaskID & "," & _
        ScheduleID & ",'DBDelete','" & _
        SQLPrepare(txtName.Text) & "','" & _
        SQLPrepare(sp) & "','" & _
        SQLPrepare(cmbTables.Text) & "','" & _
        SQLPrepare(spar) & "','" & _
        SQLPrepare(txtFinal.Text) & "'," & _
        oTask.GetOrderID(ScheduleID)

        ssql = "INSERT INTO Tasks(" & sCols & ") " & _
        "VALUES (" & sVals & ")"

        clsMarsData.WriteData(ssql, True, False)

        _Delay(0.5)

        oRun = New frmTaskRunWhen

        ' The new task ID goes to SetTaskRunWhen only when ShowAfter is True.
        If ShowAfter = True Then
            oRun.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Checks the name before the query, and only one error is shown per click. A successful
        ' check clears UserCancel and closes the form, and that lets the caller save.
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please provide a name for this task")
            Return
        ElseIf txtFinal.Text = "" Then
            ep.SetError(txtFinal, "Please build the query for the deletion")
            Return
        End If

        UserCancel = False
        Me.Close()
    End Sub

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim SQL As String
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim sProps As String
        Dim sTo As String

        ' Loads the row and fills the controls before the form is shown. Because nStep is still 1,
        ' the user starts on Page1 and must Connect again before Next is enabled.
        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing = False Then
            If oRs.EOF = False Then
                txtName.Text = oRs("taskname").Value
                sProps = oRs("programparameters").Value
                ' Reverses the ProgramParameters layout that AddTask writes: word 1 is the DSN,
                ' word 2 the user ID and word 3 the password.
                UcDSN.cmbDSN.Text = GetDelimitedWord(sProps, 1, "|")
                UcDSN.txtUserID.Text = GetDelimitedWord(sProps, 2, "|")
                UcDSN.txtPassword.Text = GetDelimitedWord(sProps, 3, "|")
                cmbTables.Text = oRs("programpath").Value
                sTo = oRs("sendto").Value

                ' The trailing pipe leaves an empty last piece, and the length check keeps it out
                ' of the list.
                For Each s As String In sTo.Split("|")
                    Dim lsvAdded As ListViewItem

                    If s.Length > 0 Then
                        lsvAdded = lsvWhere.Items.Add(s)
                    End If
                Next

                ' The stored final query is restored as it was saved. Going through the steps
                ' again warns before it is overwritten.
                txtFinal.Text = oRs("msg").Value

                oRs.Close()

                UserCancel = True
                Me.ShowDialog()

                If UserCancel = True Then Return

                Dim sVals As String
                Dim lsv As ListViewItem

                sTo = ""

                ' Rebuilds the same pipe formats that AddTask uses, so a task saved by either
                ' method reads back the same way.
                sProps = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"

                For Each lsv In lsvWhere.Items
                    If lsv.Text <> "" Then sTo &= lsv.Text & "|"
                Next

                sVals = "TaskName = '" & SQLPrepare(txtName.Text) & "'," & _
                "ProgramParameters = '" & SQLPrepare(sProps) & "'," & _
                "ProgramPath = '" & SQLPrepare(cmbTables.Text) & "'," & _
                "SendTo = '" & SQLPrepare(sTo) & "'," & _
                "Msg = '" & SQLPrepare(txtFinal.Text) & "'"

                ' Updates the five user-editable columns only. TaskID, ScheduleID, TaskType and
                ' OrderID keep their values.
                SQL = "UPDATE Tasks SET " & sVals & _
                " WHERE TaskID = " & nTaskID

                clsMarsData.WriteData(SQL, True, False)

                Dim oRun As New frmTaskRunWhen

                If ShowAfter = True Then
                    oRun.SetTaskRunWhen(nTaskID)
                End If
            End If
        End If


    End Sub

    Private Sub cmbColumns_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbColumns.DropDown
        Dim clsData As New clsMarsData

        ' Reloads the columns of the chosen table on every drop-down, so the list follows a change
        ' of table.
        clsData.GetColumns(cmbColumns, UcDSN.cmbDSN.Text, cmbTables.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
    End Sub

    ''' <summary>
    ''' Skips straight to the editable query on Page3. Setting nStep to 3 lets Back return to Page2.
    ''' </summary>
    Private Sub cmdSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSkip.Click
        cmdBack.Enabled = True
        Page3.BringToFront()
        cmdNext.Enabled = False
        nStep = 3
        cmdOK.Enabled = True
    End Sub

    Private Sub mnuUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        On Error Resume Next
        Dim oTemp As Object

        oTemp = Me.ActiveControl

        If TypeOf (oTemp) Is TextBox Or TypeOf (oTemp) Is ComboBox Then
            oTemp.Undo()
        End If
    End Sub

    Private Sub mnuCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        On Error Resume Next
        Dim oTemp As Object

        oTemp = Me.ActiveControl

        If TypeOf (oTemp) Is TextBox Or TypeOf (oTemp) Is ComboBox Then
            Clipboard.SetText(oTemp.SelectedText)
            If Err.Number = 0 Then oTemp.SelectedText = ""
        End If
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        On Error Resume Next
        Dim oTemp As Object

        oTemp = Me.ActiveControl

        If TypeOf (oTemp) Is TextBox Or TypeOf (oTemp) Is ComboBox Then
            Clipboard.SetText(oTemp.SelectedText)
        End If
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        On Error Resume Next
        Dim oTemp As Object

        oTemp = Me.ActiveControl

        If TypeOf (oTemp) Is TextBox Or TypeOf (oTemp) Is ComboBox Then
            oTemp.SelectedText = Clipboard.GetText()
        End If
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        On Error Resume Next
        Dim oTemp As Object

        oTemp = Me.ActiveControl

        If TypeOf (oTemp) Is TextBox Or TypeOf (oTemp) Is ComboBox Then
            oTemp.SelectedText = ""
        End If
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click

        ' The control is late-bound as Object, and On Error Resume Next makes a failed call do
        ' nothing instead of raising an error.
        On Error Resume Next
        Dim oTemp As Object

        oTemp = Me.ActiveControl

        If TypeOf (oTemp) Is TextBox Or TypeOf (oTemp) Is ComboBox Then
            oTemp.SelectAll()
        End If
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        On Error Resume Next
        ' The event ID goes both to the constructor and to the m_EventID property, and the form
        ' itself is passed to GetConstants.
        Dim oIns As New frmInserter(Me.m_eventID)

        oIns.m_EventBased = Me.m_eventBased
        oIns.m_EventID = Me.m_eventID
        oIns.GetConstants(Me, Nothing)

    End Sub

    Private Sub mnuDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next
        Dim oUI As New frmDataItems
        Dim oItem As Object

        oItem = Me.ActiveControl

        If TypeOf (oItem) Is TextBox Or TypeOf (oItem) Is ComboBox Then
            ' The value returned by _GetDataItem replaces the current selection in the focused
            ' text or combo box. With no selection, it is inserted at the caret.
            oItem.SelectedText = oUI._GetDataItem(m_eventID)
        End If
    End Sub
End Class
