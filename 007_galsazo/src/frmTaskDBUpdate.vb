Imports Microsoft.Win32
Imports System.ComponentModel
''' <summary>
''' Four-page wizard form whose page in front must always match nStep, because cmdNext and cmdBack
''' both branch on it. AddTask and EditTask show it modally. Once ShowDialog returns without a
''' cancel, they read the list views and text boxes to write a Tasks row.
''' </summary>
Public Class frmTaskDBUpdate
#Region "Declarations"
    ''' <summary>
    ''' Current wizard page, from 1 to 4. It is reset to 1 on load, moved one page at a time by
    ''' cmdNext and cmdBack, and forced to 4 by cmdSkip.
    ''' </summary>
    Dim nStep As Integer
    ''' <summary>
    ''' Connector put in front of every WHERE condition after the first. Its exact spacing matters,
    ''' because the first-item trim in cmdAddWhere and cmdRemoveWhere matches " and " and " or "
    ''' with their spaces.
    ''' </summary>
    Dim sOp As String
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by cmdOK_Click. AddTask and EditTask test it
    ''' after ShowDialog returns and skip saving when it is True.
    ''' </summary>
    Dim UserCancel As Boolean
    Dim eventBased As Boolean = False
    ''' <summary>
    ''' Handed to the constant inserter and to the database field picker opened from the context
    ''' menu.
    ''' </summary>
    Dim eventID As Integer = 99999

    ''' <summary>
    ''' Copied to frmInserter before constants are inserted.
    ''' </summary>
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
#End Region

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Each load returns to page 1 with AND as the connector. It also attaches the shared edit and
    ''' insert menu to the two value boxes and the SQL box.
    ''' </summary>
    Private Sub frmTaskDBUpdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        nStep = 1
        sOp = " AND "
        Page1.BringToFront()
        MarsGlobal.FormatForWinXP(Me)

        cmbUpdateValue.ContextMenu = mnuInserter
        cmbWhereValue.ContextMenu = mnuInserter
        txtFinal.ContextMenu = mnuInserter
    End Sub

    ''' <summary>
    ''' Next is enabled only after the DSN control validates. On success the table list is filled
    ''' using the same DSN, user and password that every later lookup reuses. Skip is enabled only
    ''' here, so the SQL page can't be reached before a connection succeeds.
    ''' </summary>
    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        If UcDSN._Validate = True Then
            cmdNext.Enabled = True

            Dim data As New clsMarsData
            data.GetTables(cmbTables, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

            cmdSkip.Enabled = True
        Else
            cmdNext.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each case checks the page being left and exits before nStep is incremented, so a failed
    ''' check leaves both the step and the visible page unchanged.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Select Case nStep
            Case 1
                ' With SQL already present, stepping through would rebuild it at step 3, so Yes
                ' jumps straight to page 4. cmdSkip sets nStep to 4, and the Exit Sub keeps that
                ' value from being incremented to 5.
                If txtFinal.Text.Length > 0 Then
                    If MessageBox.Show("Going through the steps will overwrite your custom query. " & _
                    Environment.NewLine & "Would you like to edit your query directly now?", Application.ProductName, _
                    MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        cmdSkip_Click(sender, e)
                        Exit Sub
                    End If
                End If

                cmdBack.Enabled = True
                Page2.BringToFront()


            ' Page 2 cannot be left until at least one SET expression exists.
            Case 2
                If lsvUpdate.Items.Count = 0 Then
                    ep.SetError(lsvUpdate, "Please create the columns to update")
                    Exit Sub
                End If

                Page3.BringToFront()
            Case 3
                If lsvWhere.Items.Count = 0 Then
                    ep.SetError(lsvWhere, "Please specify the criteria for the update")
                    Exit Sub
                End If

                Page4.BringToFront()
                cmdNext.Enabled = False
                cmdOK.Enabled = True

                ' The statement is rebuilt from the list views, replacing any text typed on page
                ' 4. SET items are joined with ", ". WHERE items already carry their own leading
                ' connector, so they are appended as they are. Example: table t, SET items "a = 1"
                ' and "b = 2", conditions "c=3" and " OR d=4" give "UPDATE t SET a = 1, b = 2
                ' WHERE c=3 OR d=4".
                Dim oItem As ListViewItem
                txtFinal.Text = "UPDATE " & cmbTables.Text & " SET "

                For Each oItem In lsvUpdate.Items
                    txtFinal.Text &= oItem.Text & ", "
                Next

                ' Drops the ", " that follows the last SET item.
                txtFinal.Text = txtFinal.Text.Substring(0, txtFinal.Text.Length - 2)
                txtFinal.Text &= " WHERE "

                For Each oItem In lsvWhere.Items
                    txtFinal.Text &= oItem.Text
                Next
        End Select
        nStep += 1
    End Sub

    ''' <summary>
    ''' Back moves one page. Leaving page 4 restores Next and disables OK, and reaching page 1
    ''' disables Back.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Select Case nStep
            Case 4
                cmdNext.Enabled = True
                cmdOK.Enabled = False
                Page3.BringToFront()
            Case 3
                Page2.BringToFront()
            Case 2
                Page1.BringToFront()
                cmdBack.Enabled = False
        End Select

        nStep -= 1
    End Sub

    ''' <summary>
    ''' Adds one "column = value" SET expression. The column's type code is read from the ItemData
    ''' of the clsMyList entry whose name is picked or typed, which the column loader supplied.
    ''' </summary>
    Private Sub cmdAddUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddUpdate.Click
        Dim nType As Integer
        If cmbUpdateColumn.FindStringExact(cmbUpdateColumn.Text) < 0 Then
            ep.SetError(cmbUpdateColumn, "Please select a column to update")
            Exit Sub
        Else
            ' Clears the error that cmdNext's step-2 check put on the list.
            ep.SetError(lsvUpdate, "")
        End If

        Dim oItem As clsMyList
        oItem = cmbUpdateColumn.Items(cmbUpdateColumn.FindStringExact(cmbUpdateColumn.Text))
        nType = oItem.ItemData

        ' Text-type columns get the value run through SQLPrepare and wrapped in single quotes.
        ' Every other type is inserted verbatim, so numbers, expressions or inserted constants go
        ' in unquoted.
        Select Case nType
            Case 8, 129, 201, 203, 200, 202, 130 'string, memo, wide string, wide memo
                lsvUpdate.Items.Add(cmbUpdateColumn.Text & " = '" & MarsCommon.SQLPrepare(cmbUpdateValue.Text) & "'")
            Case Else
                lsvUpdate.Items.Add(cmbUpdateColumn.Text & " = " & cmbUpdateValue.Text)

        End Select

    End Sub

    ''' <summary>
    ''' Adds one WHERE condition, prefixed with the current connector unless the list is empty. Word
    ''' operators build table-qualified LIKE, NOT LIKE or NULL/empty tests. Comparison operators
    ''' fall to Case Else and are written as bare column, operator and value with no spaces between
    ''' them.
    ''' </summary>
    Private Sub cmdAddWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddWhere.Click
        Dim sPrefix As String = ""

        If cmbWhere.Text = "" Then
            ep.SetError(cmbWhere, "Please select the column name")
            Exit Sub
        ElseIf cmbOperator.Text = "" Then
            ep.SetError(cmbOperator, "Please select the operator")
            Exit Sub
        End If

        If lsvWhere.Items.Count > 0 Then
            sPrefix = sOp
        End If

        ' The designer fills the operator list in upper case, so the text is lowercased before
        ' matching.
        Select Case cmbOperator.Text.ToLower
            Case "begins with"
                ' For value v, BEGINS WITH gives "Table.Col LIKE 'v%'". ENDS WITH puts the % in
                ' front, and CONTAINS puts it on both sides. The NOT forms below mirror these.
                lsvWhere.Items.Add(sPrefix & cmbTables.Text & "." & cmbWhere.Text & " LIKE '" & MarsCommon.SQLPrepare(cmbWhereValue.Text) & "%'")

            Case "ends with"
                lsvWhere.Items.Add(sPrefix & cmbTables.Text & "." & cmbWhere.Text & " LIKE '%" & MarsCommon.SQLPrepare(cmbWhereValue.Text) & "'")

            Case "contains"
                lsvWhere.Items.Add(sPrefix & cmbTables.Text & "." & cmbWhere.Text & " LIKE '%" & MarsCommon.SQLPrepare(cmbWhereValue.Text) & "%'")

            Case "does not contain"
                lsvWhere.Items.Add(sPrefix & cmbTables.Text & "." & cmbWhere.Text & " NOT LIKE '%" & MarsCommon.SQLPrepare(cmbWhereValue.Text) & "%'")

            Case "does not begin with"
                lsvWhere.Items.Add(sPrefix & cmbTables.Text & "." & cmbWhere.Text & " NOT LIKE '" & MarsCommon.SQLPrepare(cmbWhereValue.Text) & "%'")

            Case "does not end with"
                lsvWhere.Items.Add(sPrefix & cmbTables.Text & "." & cmbWhere.Text & " NOT LIKE '%" & MarsCommon.SQLPrepare(cmbWhereValue.Text) & "'")

            ' "Empty" means NULL or the empty string. The test is wrapped in parentheses so a
            ' following AND or OR applies to the whole test. The value box is not read.
            Case "is empty"
                lsvWhere.Items.Add(sPrefix & "(" & cmbTables.Text & "." & cmbWhere.Text & " IS NULL OR " & cmbTables.Text & "." & cmbWhere.Text & " ='')")

            Case "is not empty"
                cmbWhereValue.Enabled = False
                lsvWhere.Items.Add(sPrefix & "(" & cmbTables.Text & "." & cmbWhere.Text & " IS NOT NULL AND " & cmbTables.Text & "." & cmbWhere.Text & " <> '')")

            ' Quoting follows the same type rule as cmdAddUpdate. Example: column Qty, operator
            ' >=, value 5, with OR selected and one existing item, gives " OR Qty>=5".
            Case Else
                If cmbWhere.FindStringExact(cmbWhere.Text) < 0 Then
                    ep.SetError(cmbWhere, "Please select the column name")
                    Exit Sub
                End If

                Dim oItem As clsMyList = cmbWhere.Items(cmbWhere.FindStringExact(cmbWhere.Text))
                Dim nType As Integer = oItem.ItemData

                Select Case nType
                    Case 8, 129, 201, 203, 200, 202, 130 'string, memo, wide string, wide memo
                        lsvWhere.Items.Add(sPrefix & cmbWhere.Text & cmbOperator.Text & "'" & MarsCommon.SQLPrepare(cmbWhereValue.Text) & "'")
                    Case Else
                        lsvWhere.Items.Add(sPrefix & cmbWhere.Text & cmbOperator.Text & cmbWhereValue.Text)

                End Select
        End Select

        ep.SetError(lsvWhere, "")

        ' Makes sure the first condition carries no leading connector, so the clause never opens
        ' with AND or OR. The offsets 5 and 4 are the lengths of " and " and " or ".
        Dim oFirst As ListViewItem = lsvWhere.Items(0)

        If oFirst.Text.ToLower.StartsWith(" and ") Then
            oFirst.Text = oFirst.Text.Substring(5, oFirst.Text.Length - 5)
        ElseIf oFirst.Text.ToLower.StartsWith(" or ") Then
            oFirst.Text = oFirst.Text.Substring(4, oFirst.Text.Length - 4)
        End If
    End Sub

    ''' <summary>
    ''' The choice applies only to conditions added afterwards. Items already in the list keep the
    ''' connector they were built with.
    ''' </summary>
    Private Sub optAnd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAnd.CheckedChanged
        sOp = " AND "
    End Sub

    Private Sub optOr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optOr.CheckedChanged
        sOp = " OR "
    End Sub

    Private Sub cmbUpdateColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUpdateColumn.SelectedIndexChanged
        ep.SetError(cmbUpdateColumn, "")
    End Sub

    ''' <summary>
    ''' Removes only the first selected item. SET items carry no separators, so the rest need no
    ''' adjustment.
    ''' </summary>
    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        If lsvUpdate.SelectedItems.Count = 0 Then Exit Sub

        Dim oItem As ListViewItem = lsvUpdate.SelectedItems(0)

        lsvUpdate.Items.Remove(oItem)
    End Sub

    Private Sub cmbWhere_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWhere.SelectedIndexChanged
        ep.SetError(cmbWhere, "")
    End Sub

    ''' <summary>
    ''' Disables the value box for the two operators that take no value, and re-enables it for all
    ''' others.
    ''' </summary>
    Private Sub cmbOperator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOperator.SelectedIndexChanged
        ep.SetError(cmbOperator, "")
        If cmbOperator.Text.ToLower = "is empty" Or cmbOperator.Text.ToLower = "is not empty" Then
            cmbWhereValue.Enabled = False
        Else
            cmbWhereValue.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' If the removed item was the first, the new first item still starts with its connector. It is
    ''' stripped here so the WHERE clause stays valid.
    ''' </summary>
    Private Sub cmdRemoveWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveWhere.Click
        If lsvWhere.SelectedItems.Count = 0 Then Exit Sub

        Dim oItem As ListViewItem = lsvWhere.SelectedItems(0)

        lsvWhere.Items.Remove(oItem)

        If lsvWhere.Items.Count = 0 Then Exit Sub

        oItem = lsvWhere.Items(0)

        If oItem.Text.ToLower.StartsWith(" and ") Then
            oItem.Text = oItem.Text.Substring(5, oItem.Text.Length - 5)
        ElseIf oItem.Text.ToLower.StartsWith(" or ") Then
            oItem.Text = oItem.Text.Substring(4, oItem.Text.Length - 4)
        End If
    End Sub

    ''' <summary>
    ''' Choosing a table reloads both column lists from the connection validated on page 1. This
    ''' load supplies the ItemData type codes used when SET and WHERE items are added.
    ''' </summary>
    Private Sub cmbTables_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTables.SelectedIndexChanged
        Dim data As New clsMarsData
        data.GetColumns(cmbUpdateColumn, UcDSN.cmbDSN.Text, cmbTables.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
        data.GetColumns(cmbWhere, UcDSN.cmbDSN.Text, cmbTables.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
    End Sub

    ''' <summary>
    ''' Distinct values are fetched on every drop-down for the column chosen at that moment, so the
    ''' list follows later column changes.
    ''' </summary>
    Private Sub cmbUpdateValue_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUpdateValue.DropDown
        Dim data As New clsMarsData

        data.ReturnDistinctValues(cmbUpdateValue, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, _
        UcDSN.txtPassword.Text, cmbUpdateColumn.Text, cmbTables.Text)

    End Sub

    Private Sub cmbWhereValue_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWhereValue.DropDown
        Dim data As New clsMarsData

        data.ReturnDistinctValues(cmbWhereValue, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, _
        UcDSN.txtPassword.Text, cmbWhere.Text, cmbTables.Text)
    End Sub

    ''' <summary>
    ''' OK only checks the name and the SQL, then clears UserCancel and closes the form. The saving
    ''' is done by AddTask or EditTask after ShowDialog returns.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please enter the name for the task")
            txtName.Focus()
            Exit Sub
        ElseIf txtFinal.Text = "" Then
            ep.SetError(txtFinal, "Please create the SQL script for the database update")
            txtFinal.Focus()
            Exit Sub
        End If

        UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the wizard, then inserts a Tasks row. ProgramParameters holds "DSN|user|password|" and
    ''' ProgramPath the table. SendTo and FileList hold the SET and WHERE items, each followed by
    ''' "|", and Msg holds the final SQL. EditTask reads these fields back in the same layout.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Int32 = 99999, _
    Optional ByVal ShowAfter As Boolean = True)
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Function

        Dim oData As New clsMarsData
        Dim oTask As New clsMarsTask
        Dim ProgramParameters As String
        Dim sWhere, sUpdate As String
        Dim sCols, sVals As String
        Dim oItem As ListViewItem
        Dim SQL As String

        ' The new id is taken before the insert, and the same id is passed to frmTaskRunWhen
        ' afterwards.
        Dim nTaskID As Integer = clsMarsData.CreateDataID("", "")

        ProgramParameters = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"

        ' sUpdate and sWhere start as Nothing, which the & operator treats as an empty string.
        ' Empty items are skipped here, while EditTask writes every item.
        For Each oItem In lsvUpdate.Items
            If oItem.Text <> "" Then sUpdate &= oItem.Text & "|"
        Next

        For Each oItem In lsvWhere.Items
            If oItem.Text <> "" Then sWhere &= oItem.Text & "|"
        Next

        sCols = "TaskID,ScheduleID,TaskType,TaskName," & _
                "ProgramParameters,ProgramPath,SendTo,FileList,Msg,OrderID"

        ' All text values go through SQLPrepare inside single quotes. The task id, schedule id and
        ' the order id from GetOrderID are numeric and left unquoted.
        sVals = nTaskID & "," & _
                ScheduleID & "," & _
                "'DBUpdate','" & _
                MarsCommon.SQLPrepare(txtName.Text) & "','" & _
                MarsCommon.SQLPrepare(ProgramParameters) & "','" & _
                MarsCommon.SQLPrepare(cmbTables.Text) & "','" & _
                MarsCommon.SQLPrepare(sUpdate) & "','" & _
                MarsCommon.SQLPrepare(sWhere) & "','" & _
                MarsCommon.SQLPrepare(txtFinal.Text) & "'," & _
                oTask.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(SQL, True, False)

        ' A half-second pause runs between the insert and the follow-up form.
        MarsGlobal._Delay(0.5)

        ' The form is always created, but SetTaskRunWhen runs only when ShowAfter is True.
        Dim oFrm As New frmTaskRunWhen

        If ShowAfter = True Then
            oFrm.SetTaskRunWhen(nTaskID)
        End If

    End Function

    ''' <summary>
    ''' Loads the row for nTaskID into the controls, shows the wizard, and on OK writes every edited
    ''' field back with an UPDATE. If the row is missing, the form opens empty and the UPDATE
    ''' matches no row.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset

        Dim SQL As String = "SELECT * FROM Tasks WHERE " & _
        "TaskID = " & nTaskID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            Dim ds, us, ob As String

            txtName.Text = oRs("taskname").Value

            ds = oRs("programparameters").Value

            ' The first three "|"-delimited fields of ProgramParameters are the DSN, the user and
            ' the password, in the order AddTask wrote them.
            UcDSN.cmbDSN.Text = MarsCommon.GetDelimitedWord(ds, 1, "|")
            UcDSN.txtUserID.Text = GetDelimitedWord(ds, 2, "|")
            UcDSN.txtPassword.Text = GetDelimitedWord(ds, 3, "|")

            cmbTables.Text = oRs("programpath").Value

            us = oRs("sendto").Value

            Dim s As String

            ' The trailing "|" leaves an empty last piece after the split. The length check drops
            ' it, along with any empty piece in the middle.
            For Each s In us.Split(New Char() {"|"})
                If s.Length > 0 Then
                    lsvUpdate.Items.Add(s)
                End If
            Next

            ob = oRs("filelist").Value

            For Each s In ob.Split(New Char() {"|"})
                If s.Length > 0 Then
                    lsvWhere.Items.Add(s)
                End If
            Next

            ' Because the saved SQL is loaded here, a Next on page 1 offers to jump straight to it
            ' rather than rebuild it.
            txtFinal.Text = oRs("msg").Value
        End If

        ' The recordset is closed before the modal dialog opens.
        If Not oRs Is Nothing Then oRs.Close()

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        Dim ProgramParameters As String
        Dim sUpdate As String = ""
        Dim sWhere As String = ""

        Dim oItem As ListViewItem

        ' Both lists are rebuilt in the same trailing-"|" format that AddTask stores.
        For Each oItem In lsvUpdate.Items
            sUpdate &= oItem.Text & "|"
        Next

        For Each oItem In lsvWhere.Items
            sWhere &= oItem.Text & "|"
        Next

        ProgramParameters = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"

        ' ScheduleID, TaskType and OrderID are not in the SET list, so an edit keeps the task's
        ' schedule and position.
        SQL = "TaskName = '" & MarsCommon.SQLPrepare(txtName.Text) & "'," & _
        "ProgramParameters = '" & MarsCommon.SQLPrepare(ProgramParameters) & "'," & _
        "ProgramPath = '" & MarsCommon.SQLPrepare(cmbTables.Text) & "'," & _
        "SendTo = '" & MarsCommon.SQLPrepare(sUpdate) & "'," & _
        "FileList = '" & MarsCommon.SQLPrepare(sWhere) & "'," & _
        "Msg = '" & MarsCommon.SQLPrepare(txtFinal.Text) & "'"

        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL, True, False)

        Dim oFrm As New frmTaskRunWhen

        If ShowAfter = True Then
            oFrm.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    ''' <summary>
    ''' The designer gives cmdCancel DialogResult Cancel, so this click also closes the modal form.
    ''' The flag is what stops AddTask and EditTask from saving.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub


    Private Sub cmbWhereValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWhereValue.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Jumps to the SQL page from any step. nStep becomes 4, so Back returns to page 3, and Next
    ''' and OK end up in the same states as after cmdNext's step 3.
    ''' </summary>
    Private Sub cmdSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSkip.Click
        cmdBack.Enabled = True
        Page4.BringToFront()
        cmdNext.Enabled = False
        nStep = 4
        cmdOK.Enabled = True
    End Sub

    ''' <summary>
    ''' Undoes the last edit in the active TextBox or ComboBox. Members are called late-bound on
    ''' Object, and On Error Resume Next skips any call that fails.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        On Error Resume Next

        Dim control As Object

        control = Me.ActiveControl

        Select Case True
            Case TypeOf control Is TextBox, TypeOf control Is ComboBox
                control.Undo()
        End Select
    End Sub

    ''' <summary>
    ''' Copies the selection to the clipboard and then blanks it. With nothing selected,
    ''' Clipboard.SetText raises an error that is skipped, and the blanking line then removes
    ''' nothing.
    ''' </summary>
    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        On Error Resume Next

        Dim control As Object

        control = Me.ActiveControl

        Select Case True
            Case TypeOf control Is TextBox, TypeOf control Is ComboBox
                Clipboard.SetText(control.SelectedText)
                If Err.Number = 0 Then control.SelectedText = ""
        End Select
    End Sub


    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        On Error Resume Next

        Dim control As Object

        control = Me.ActiveControl

        Select Case True
            Case TypeOf control Is TextBox, TypeOf control Is ComboBox
                Clipboard.SetText(control.SelectedText)
        End Select
    End Sub

    ''' <summary>
    ''' Replaces the selection, or inserts at the caret, with the clipboard text.
    ''' </summary>
    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        On Error Resume Next

        Dim control As Object

        control = Me.ActiveControl

        Select Case True
            Case TypeOf control Is TextBox, TypeOf control Is ComboBox
                control.SelectedText = Clipboard.GetText
        End Select
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        On Error Resume Next

        Dim control As Object

        control = Me.ActiveControl

        Select Case True
            Case TypeOf control Is TextBox, TypeOf control Is ComboBox
                control.SelectedText = ""
        End Select
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        On Error Resume Next

        Dim control As Object

        control = Me.ActiveControl

        Select Case True
            Case TypeOf control Is TextBox, TypeOf control Is ComboBox
                control.SelectAll()
        End Select
    End Sub

    ''' <summary>
    ''' The event id is passed both to the inserter's constructor and to its property, along with
    ''' the event flag. GetConstants receives this form.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        On Error Resume Next

        Dim oInsert As New frmInserter(m_eventID)
        oInsert.m_EventBased = m_eventBased
        oInsert.m_EventID = m_eventID

        oInsert.GetConstants(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Writes the item returned by _GetDataItem over the active box's selection, looking it up by
    ''' eventID.
    ''' </summary>
    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next

        Dim ofx As New frmDataItems
        Dim control As Object

        control = Me.ActiveControl

        Select Case True
            Case TypeOf control Is TextBox, TypeOf control Is ComboBox
                control.SelectedText = ofx._GetDataItem(eventID)
        End Select
    End Sub

End Class
