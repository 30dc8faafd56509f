Partial Public Class frmTaskDBInsert

    ''' <summary>
    ''' Number of the wizard page being shown, from 1 to 3: page 1 is the data source, page 2 the
    ''' table and column values, page 3 the final query. cmdNext and cmdBack step it by one, and
    ''' cmdSkip jumps it straight to 3, so it must change together with whichever page is brought to
    ''' the front.
    ''' </summary>
    Dim nStep As Integer = 1
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by cmdOK_Click. AddTask and EditTask check it
    ''' after ShowDialog returns and write nothing to the Tasks table when it is True.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Passed on to frmInserter when the user picks Insert &gt; Constants from the context menu.
    ''' </summary>
    Dim eventBased As Boolean = False
    ''' <summary>
    ''' Passed to frmInserter and to frmDataItems._GetDataItem when the context menu inserts a
    ''' constant or a database field.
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

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        ' The DSN control decides whether the connection details work. Only then are Next and Skip
        ' enabled and the table list filled, so page 2 can't be reached without a working
        ' connection.
        If UcDSN._Validate = True Then
            cmdNext.Enabled = True
            Dim oRs As New clsMarsData

            oRs.GetTables(cmbTables, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

            cmdSkip.Enabled = True
        Else
            cmdNext.Enabled = False
        End If
    End Sub

    Private Sub cmbColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumn.SelectedIndexChanged
        ' Clears the "select the column first" error that cmdAddWhere may have set.
        ep.SetError(Me.cmbColumn, "")
    End Sub

    Private Sub cmbColumn_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumn.DropDown
        ' The columns are queried again each time the list opens, using the table currently
        ' chosen. After a table change the list therefore shows that table's columns.
        Dim oRs As New clsMarsData

        oRs.GetColumns(cmbColumn, UcDSN.cmbDSN.Text, cmbTables.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

    End Sub

    Private Sub cmdAddWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddWhere.Click
        ' A blank column is refused here, and the error is cleared again once a column is picked
        ' from the list.
        If cmbColumn.Text = "" Then
            ep.SetError(Me.cmbColumn, "Please select the column first")
            Me.cmbColumn.Focus()
            Exit Sub
        End If

        Dim oItem As ListViewItem
        Dim oSub As ListViewItem.ListViewSubItem

        ' The column's type code comes from ItemData on the selected clsMyList item. The code
        ' decides whether the value is quoted.
        Dim clsColumn As clsMyList = cmbColumn.Items(cmbColumn.SelectedIndex)

        Dim nType As Integer = clsColumn.ItemData

        '8 =text  
        If nType = 8 Or nType = 129 Or nType = 201 Or nType = 203 Or nType = 200 Or nType = 202 Or nType = 130 Then
            oItem = New ListViewItem

            oItem.Text = cmbColumn.Text

            oSub = New ListViewItem.ListViewSubItem
            oSub.Text = "'" & SQLPrepare(cmbValue.Text) & "'"

            oItem.SubItems.Add(oSub)

            lsvInsert.Items.Add(oItem)
        Else
            oItem = New ListViewItem

            oItem.Text = cmbColumn.Text

            oSub = New ListViewItem.ListViewSubItem

            oSub.Text = cmbValue.Text

            oItem.SubItems.Add(oSub)

            lsvInsert.Items.Add(oItem)
        End If

        ep.SetError(Me.lsvInsert, "")
    End Sub

    Private Sub cmdRemoveWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveWhere.Click
        ' With nothing selected there is nothing to remove. Only the first selected row is removed
        ' per click.
        If lsvInsert.SelectedItems.Count = 0 Then Exit Sub

        Dim oItem As ListViewItem

        oItem = lsvInsert.SelectedItems(0)

        oItem.Remove()

    End Sub

    Private Sub cmbValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbValue.SelectedIndexChanged

    End Sub

    Private Sub cmbValue_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbValue.DropDown
        ' Fills the value list with the distinct values found in the chosen column of the chosen
        ' table, using the page 1 connection.
        Dim oRs As New clsMarsData

        oRs.ReturnDistinctValues(cmbValue, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text, cmbColumn.Text, cmbTables.Text)

    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Select Case nStep
            Case 1
                ' A non-empty txtFinal means a query already exists, for example one written after
                ' Skip or loaded by EditTask. Continuing through the steps rebuilds it on page 2,
                ' so the user may jump to the editor instead. cmdSkip sets nStep to 3 and the Exit
                ' Sub keeps the increment below from running.
                If txtFinal.Text.Length > 0 Then
                    If MessageBox.Show("Going through the steps will overwrite your custom query. " & Environment.NewLine & _
                    "Would you like to edit your query directly now?", Application.ProductName, _
                    MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        cmdSkip_Click(sender, e)
                        Exit Sub
                    End If

                End If

                cmdBack.Enabled = True
                Page2.BringToFront()

            Case 2
                ' Leaving early also skips the nStep increment, so the wizard stays on page 2.
                If lsvInsert.Items.Count = 0 Then
                    ep.SetError(Me.lsvInsert, "Please add the records to insert into the table")
                    Exit Sub
                End If

                Page3.BringToFront()
                cmdNext.Enabled = False
                cmdOK.Enabled = True

                Dim sColumn As String
                Dim sValue As String = ""

                ' Builds two comma-separated lists in list order and then drops the trailing
                ' comma. Example: rows (ID, 5) and (Name, 'Bob') give "ID,Name," and "5,'Bob',",
                ' which become INSERT INTO T (ID,Name) VALUES (5,'Bob'). The check above
                ' guarantees at least one row, so the Substring calls always have a character to
                ' remove.
                For Each oItem As ListViewItem In lsvInsert.Items
                    sColumn &= oItem.Text & ","
                    sValue &= oItem.SubItems(1).Text & ","
                Next

                sColumn = sColumn.Substring(0, sColumn.Length - 1)
                sValue = sValue.Substring(0, sValue.Length - 1)

                ' Any earlier text in txtFinal, including manual edits, is replaced here.
                txtFinal.Text = "INSERT INTO " & cmbTables.Text & " (" & sColumn & _
                ") VALUES (" & sValue & ")"

        End Select

        ' Runs after any Case that did not exit early: page 1 moves to 2, and page 2 moves to 3.
        nStep += 1
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Select Case nStep
            ' Going back from page 3 re-enables Next and disables OK, so OK is only usable while
            ' the final query is shown. The page 2 rows are kept, so pressing Next again rebuilds
            ' the query from them.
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

    Private Sub frmTaskDBInsert_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Page1.BringToFront()

        FormatForWinXP(Me)

        ' The same context menu serves the value box and the final query box. Its Insert items act
        ' on whichever of these has focus.
        cmbValue.ContextMenu = mnuInserter
        txtFinal.ContextMenu = mnuInserter
    End Sub

    Public Sub AddTask(ByVal ScheduleID As Int32, Optional ByVal ShowAfter As Boolean = True)
        ' Blocks until cmdOK or cmdCancel closes the dialog. Everything below reads the controls
        ' as they were left.
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        Dim oData As New clsMarsData
        Dim SQL As String

        Dim oRunWhen As frmTaskRunWhen

        Dim oTask As New clsMarsTask
        ' The new ID is taken before the row is written so the same ID can be handed to
        ' frmTaskRunWhen afterwards.
        Dim nTaskID As Integer = clsMarsData.CreateDataID("Tasks", "TaskID")
        Dim sCols As String
        Dim sVals As String
        Dim sParam As String
        Dim sValues As String

        ' Connection details are stored as "dsn|user|password|". EditTask reads them back as
        ' pipe-delimited words 1 to 3.
        sParam = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & _
        UcDSN.txtPassword.Text & "|"

        ' Column/value pairs are stored as "column;value|column;value|" in the SendTo field.
        ' EditTask splits them back into list rows, and rows with an empty column name are left
        ' out.
        For Each oitem As ListViewItem In Me.lsvInsert.Items
            If oitem.Text <> "" Then
                sValues += oitem.Text & ";" & oitem.SubItems(1).Text & "|"
            End If
        Next

        ' The generic Tasks columns are reused here: ProgramPath holds the table name, SendTo the
        ' column/value pairs and Msg the final INSERT text.
        sCols = "TaskID,ScheduleID,TaskType,TaskName,ProgramParameters,ProgramPath,SendTo,Msg,OrderID"


        sVals = nTaskID & "," & ScheduleID & ",'DBInsert','" & _
        SQLPrepare(Me.txtName.Text) & "','" & _
        SQLPrepare(sParam) & "','" & _
        SQLPrepare(Me.cmbTables.Text) & "','" & _
        SQLPrepare(sValues) & "','" & _
        SQLPrepare(txtFinal.Text) & "'," & _
        oTask.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks(" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(SQL, True, False)

        _Delay(0.5)

        oRunWhen = New frmTaskRunWhen

        ' The task is written whether or not ShowAfter is set. The flag only controls whether the
        ' run-when settings are opened for the new task.
        If ShowAfter = True Then oRunWhen.SetTaskRunWhen(nTaskID)
    End Sub

    Public Sub EditTask(ByVal nTaskID As Int32, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim sParam As String
        Dim sSendTo As String

        Dim sSQL As String = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        ' When the lookup returns nothing or no matching row, the method returns without showing
        ' the dialog.
        oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing Then Exit Sub
        If oRs.EOF = True Then oRs.Close() : Exit Sub

        Me.txtName.Text = oRs.Fields("taskname").Value

        sParam = oRs.Fields("programparameters").Value

        ' Unpacks the "dsn|user|password|" string written by AddTask.
        Me.UcDSN.cmbDSN.Text = GetDelimitedWord(sParam, 1, "|")
        Me.UcDSN.txtUserID.Text = GetDelimitedWord(sParam, 2, "|")
        Me.UcDSN.txtPassword.Text = GetDelimitedWord(sParam, 3, "|")
        Me.cmbTables.Text = oRs.Fields("programpath").Value

        sSendTo = oRs.Fields("sendto").Value

        ' The trailing "|" leaves an empty last piece, which the length check skips. Each
        ' remaining piece splits on ";" into the column (index 0) and the value (index 1).
        For Each sItem As String In sSendTo.Split("|")
            If sItem.Length > 0 Then
                Dim oItem As ListViewItem = Me.lsvInsert.Items.Add(sItem.Split(";")(0))
                oItem.SubItems.Add(sItem.Split(";")(1))
            End If
        Next

        Me.txtFinal.Text = oRs.Fields("msg").Value

        oRs.Close()

        ' The form is filled before it is shown, so the user starts on page 1 with the saved
        ' connection, rows and query in place.
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        sSendTo = ""

        sParam = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & _
        UcDSN.txtPassword.Text & "|"

        For Each oItem As ListViewItem In Me.lsvInsert.Items
            If oItem.Text <> "" Then
                sSendTo += oItem.Text & ";" & oItem.SubItems(1).Text & "|"
            End If
        Next

        ' Only these five columns are rewritten. ScheduleID, TaskType and OrderID keep the values
        ' AddTask gave them.
        sSQL = "TaskName = '" & SQLPrepare(Me.txtName.Text) & "'," & _
                    "ProgramParameters = '" & SQLPrepare(sParam) & "'," & _
                    "ProgramPath = '" & SQLPrepare(Me.cmbTables.Text) & "'," & _
                    "SendTo = '" & SQLPrepare(sSendTo) & "'," & _
                    "Msg = '" & SQLPrepare(Me.txtFinal.Text) & "'"

        sSQL = "UPDATE Tasks SET " & sSQL & " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(sSQL, True, False)

        Dim oRunWhen As New frmTaskRunWhen

        If ShowAfter = True Then oRunWhen.SetTaskRunWhen(nTaskID)

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Both checks must pass before the dialog closes. Clearing UserCancel lets the calling
        ' AddTask or EditTask go on to save.
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please enter a name for this task")
            Me.txtName.Focus()
            Exit Sub
        ElseIf txtFinal.Text = "" Then
            ep.SetError(txtFinal, "You must build the insert query before completing")
            Me.txtFinal.Focus()
            Exit Sub
        End If

        UserCancel = False
        Me.Close()
    End Sub

    Private Sub cmdSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSkip.Click
        ' The query editor can be reached straight from page 1. nStep is set to 3 so that Back
        ' lands on page 2 and Next stays disabled.
        Me.cmdBack.Enabled = True
        Page3.BringToFront()
        cmdNext.Enabled = False
        nStep = 3
        cmdOK.Enabled = True
    End Sub

    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        On Error Resume Next

        Dim oControl As Object = Me.ActiveControl

        If TypeOf oControl Is TextBox Or TypeOf oControl Is ComboBox Then
            oControl.Undo()

        End If
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        On Error Resume Next

        Dim oControl As Object = Me.ActiveControl

        If TypeOf oControl Is TextBox Or TypeOf oControl Is ComboBox Then
            Clipboard.SetText(oControl.SelectedText)
            If Err.Number = 0 Then oControl.SelectedText = ""

        End If
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        On Error Resume Next

        Dim oControl As Object = Me.ActiveControl

        If TypeOf oControl Is TextBox Or TypeOf oControl Is ComboBox Then
            Clipboard.SetText(oControl.SelectedText)

        End If
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        On Error Resume Next

        Dim oControl As Object = Me.ActiveControl

        If TypeOf oControl Is TextBox Or TypeOf oControl Is ComboBox Then
            oControl.SelectedText = Clipboard.GetText()

        End If
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        On Error Resume Next

        Dim oControl As Object = Me.ActiveControl

        If TypeOf oControl Is TextBox Or TypeOf oControl Is ComboBox Then
            oControl.SelectedText = ""

        End If

    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        On Error Resume Next

        Dim oControl As Object = Me.ActiveControl

        If TypeOf oControl Is TextBox Or TypeOf oControl Is ComboBox Then
            oControl.SelectAll()

        End If
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        On Error Resume Next

        Dim oInsert As New frmInserter(m_eventID)

        oInsert.m_EventBased = m_eventBased

        oInsert.GetConstants(Me, Nothing)

    End Sub

    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next

        Dim oData As New frmDataItems
        Dim oField As Object

        oField = Me.ActiveControl

        If TypeOf oField Is TextBox Or TypeOf oField Is ComboBox Then
            ' Assigning SelectedText replaces the current selection in the focused box, or inserts
            ' at the caret when nothing is selected.
            oField.SelectedText = oData._GetDataItem(m_eventID)

        End If
    End Sub
End Class
