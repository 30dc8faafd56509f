Partial Public Class frmTaskTableCreate
    ''' <summary>
    ''' Runs a three-page wizard whose pages (Page1 data source, Page2 columns, Page3 final
    ''' statement) sit at the same spot, so the one brought to the front is the visible page. nStep
    ''' tracks which page is showing: Next adds one, Back subtracts one, and Skip jumps straight to
    ''' 3. AddTask and EditTask set UserCancel and show the form modally, blocking until it closes.
    ''' Unless OK cleared the flag, they then write the data source, table name, pipe-joined column
    ''' list and statement to a row in Tasks.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Current page, from 1 to 3. It must match the page brought to front, because Next and Back
    ''' choose their action from this value alone.
    ''' </summary>
    Dim nStep As Integer = 1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmTaskTableCreate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Page1.BringToFront()

        FormatForWinXP(Me)
    End Sub

    Private Sub cmbColumnType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumnType.SelectedIndexChanged
        ' Only TEXT takes a size, so it starts at 50 and every other type is forced to 0. The
        ' designer leaves the NumericUpDown at its default range of 0 to 100.
        If cmbColumnType.Text = "TEXT" Then
            txtColumnSize.Enabled = True
            txtColumnSize.Text = 50
        Else
            txtColumnSize.Enabled = False
            txtColumnSize.Text = 0
        End If

        ep.SetError(cmbColumnType, "")
    End Sub

    Private Sub cmdAddWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddWhere.Click
        ' The checks run in this order and stop at the first failure, so only one error icon shows
        ' at a time.
        If cmbColumnType.Text = "TEXT" And txtColumnSize.Text = "0" Then
            ep.SetError(txtColumnSize, "Please set the correct column size")
            txtColumnSize.Focus()
            Exit Sub
        ElseIf txtColumnName.Text = "" Then
            ep.SetError(txtColumnName, "Please enter the column name")
            txtColumnName.Focus()
            Exit Sub
        ElseIf cmbColumnType.Text = "" Then
            ep.SetError(cmbColumnType, "Please select the column")
            cmbColumnType.Focus()
            Exit Sub
        End If

        Dim newName As String

        ' A space counts only after the first character: "order date" becomes "[ORDER DATE]",
        ' while " id" becomes " ID" without brackets.
        If txtColumnName.Text.IndexOf(" ") > 0 Then
            newName = "[" & txtColumnName.Text.ToUpper & "]"
        Else
            newName = txtColumnName.Text.ToUpper
        End If

        ' Compares the formatted name, ignoring case, against the name part of each list entry,
        ' which is followed by a space and the type suffix.
        For Each item As ListViewItem In lsvColumns.Items
            If item.Text.ToLower.StartsWith(newName.ToLower & " ") Then
                ep.SetError(txtColumnName, "The column name already exists in the table definition")
                txtColumnName.Focus()
                Exit Sub
            End If
        Next

        ' Each entry is a ready column definition. For example, "price" with DECIMAL adds "PRICE
        ' FLOAT", and MEMO maps to TEXT. Text typed into the combo that matches no Case adds
        ' nothing.
        Select Case cmbColumnType.Text
            Case "TEXT"
                lsvColumns.Items.Add(newName & " VARCHAR(" & txtColumnSize.Text & ")")
            Case "NUMBER"
                lsvColumns.Items.Add(newName & " INTEGER")
            Case "DECIMAL"
                lsvColumns.Items.Add(newName & " FLOAT")
            Case "DATETIME"
                lsvColumns.Items.Add(newName & " DATETIME")
            Case "MEMO"
                lsvColumns.Items.Add(newName & " TEXT")
        End Select
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Only the task name and statement are checked. UserCancel is cleared here, so the caller
        ' goes on to save.
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please enter the task name")
            txtName.Focus()
            Exit Sub
        ElseIf txtFinal.Text = "" Then
            ep.SetError(txtFinal, "Please build the query")
            txtFinal.Focus()
            Exit Sub
        End If

        UserCancel = False
        Me.Close()
    End Sub

    Private Sub cmdRemoveWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveWhere.Click
        ' Removes only the first selected entry.
        If lsvColumns.SelectedItems.Count = 0 Then Return

        Dim oItem As ListViewItem = lsvColumns.SelectedItems(0)

        oItem.Remove()
    End Sub

    ''' <summary>
    ''' Shows the wizard, then inserts a new Tasks row. ProgramParameters holds
    ''' "dsn|user|password|", ProgramPath holds the table name, SendTo holds the columns such as "ID
    ''' INTEGER|NAME VARCHAR(50)|", and Msg holds the statement.
    ''' </summary>
    Public Sub AddTask(ByVal ScheduleID As Integer, Optional ByVal ShowAfter As Boolean = True)

        UserCancel = True
        ShowDialog()

        If UserCancel = True Then Return

        Dim nTaskID As Integer
        Dim oData As New clsMarsData
        Dim oRunWhen As frmTaskRunWhen
        Dim oTasks As New clsMarsTask

        nTaskID = clsMarsData.CreateDataID("tasks", "taskid")

        Dim sCols2, srcDSN, sCols3, sVals, sCols As String
        Dim oItem As ListViewItem

        ' EditTask reads the three parts back by position 1 to 3 with GetDelimitedWord, so the
        ' order must stay the same.
        srcDSN = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"

        For Each oItem In lsvColumns.Items
            If oItem.Text <> "" Then
                sCols &= oItem.Text & "|"
            End If
        Next

        sCols2 = "TaskID,ScheduleID,TaskType,TaskName,ProgramParameters,ProgramPath,SendTo,Msg,OrderID"

        ' String values pass through SQLPrepare before they are quoted. The order must match
        ' sCols2 field for field.
        sVals = nTaskID & "," & ScheduleID & "," & _
        "'" & "DBCreateTable" & "','" & _
            SQLPrepare(txtName.Text) & "','" & _
            SQLPrepare(srcDSN) & "','" & _
            SQLPrepare(txtTable.Text) & "','" & _
            SQLPrepare(sCols) & "','" & _
            SQLPrepare(txtFinal.Text) & "'," & _
            oTasks.GetOrderID(ScheduleID)

        sCols3 = "INSERT INTO Tasks(" & sCols2 & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(sCols3, True, False)

        _Delay(0.5)

        oRunWhen = New frmTaskRunWhen

        ' The run-when form is created in every case, but it is only used when ShowAfter is True.
        If ShowAfter = True Then
            oRunWhen.SetTaskRunWhen(nTaskID)
        End If

    End Sub

    ''' <summary>
    ''' Loads an existing row into the controls, shows the wizard, then writes the same fields back
    ''' with UPDATE. TaskType, ScheduleID and OrderID are left unchanged. If no row matches, the
    ''' dialog is never shown.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim sParams, sCols As String
        Dim sSQL As String = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Dim oRunWhen As frmTaskRunWhen
        Dim sParam As String
        Dim lsv As ListViewItem
        Dim item As ListViewItem
        Dim i As Integer
        Dim params() As String
        Dim values() As String

        If oRs Is Nothing = False Then
            If oRs.EOF = False Then
                txtName.Text = oRs("taskname").Value
                sParams = oRs("programparameters").Value

                UcDSN.cmbDSN.Text = GetDelimitedWord(sParams, 1, "|")
                UcDSN.txtUserID.Text = GetDelimitedWord(sParams, 2, "|")
                UcDSN.txtPassword.Text = GetDelimitedWord(sParams, 3, "|")

                txtTable.Text = oRs("programpath").Value
                sCols = oRs("sendto").Value

                ' The trailing pipe leaves an empty last element, and the length check skips it.
                params = sCols.Split("|"c)

                For i = 0 To params.Length - 1
                    sParam = params(i)
                    If sParam.Length > 0 Then
                        lsv = lsvColumns.Items.Add(sParam)
                    End If
                Next

                txtFinal.Text = oRs("msg").Value

                oRs.Close()

                ' The form opens on Page1 with Next disabled until Connect succeeds, even though
                ' txtFinal is already filled.
                UserCancel = True
                ShowDialog()

                If UserCancel = True Then Return

                sCols = ""

                sParams = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"

                For Each item In lsvColumns.Items
                    If item.Text <> "" Then
                        sCols &= item.Text & "|"
                    End If
                Next

                sSQL = "TaskName = '" & SQLPrepare(txtName.Text) & "'," & _
                "ProgramParameters = '" & SQLPrepare(sParams) & "'," & _
                "ProgramPath = '" & SQLPrepare(txtTable.Text) & "'," & _
                "SendTo = '" & SQLPrepare(sCols) & "'," & _
                "Msg = '" & SQLPrepare(txtFinal.Text) & "'"

                sSQL = "UPDATE Tasks SET " & sSQL & " WHERE TaskID = " & nTaskID

                clsMarsData.WriteData(sSQL, True, False)

                oRunWhen = New frmTaskRunWhen

                If ShowAfter = True Then
                    oRunWhen.SetTaskRunWhen(nTaskID)
                End If

            Else
                oRs.Close()
            End If
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim item As ListViewItem

        ' Only steps 1 and 2 act, because Next is disabled on page 3.
        Select Case nStep
            Case 1

                ' If the statement already has text, the user can jump to it instead. Return skips
                ' the increment below, so the nStep = 3 set by Skip stays.
                If txtFinal.Text.Length > 0 Then
                    If MessageBox.Show("Going through the steps will overwrite your custom query. " & Environment.NewLine & _
                    "Would you like to edit your query directly now?", Application.ProductName, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        cmdSkip_Click(sender, e)
                        Return
                    End If
                End If

                cmdBack.Enabled = True
                Page2.BringToFront()

            Case 2

                ' The Substring below drops the trailing comma, and that relies on this check that
                ' at least one column exists.
                If lsvColumns.Items.Count = 0 Then
                    ep.SetError(lsvColumns, "Please add the table definitions")
                    Exit Sub
                End If

                Page3.BringToFront()
                cmdNext.Enabled = False
                cmdOK.Enabled = True

                ' Rebuilds the statement from scratch each time, replacing any edits. For example,
                ' table "sales" with "ID INTEGER" and "NAME VARCHAR(50)" gives "CREATE TABLE SALES
                ' (ID INTEGER,NAME VARCHAR(50))", and the table name is uppercased too.
                txtFinal.Text = "CREATE TABLE " & txtTable.Text & " ("

                For Each item In lsvColumns.Items
                    txtFinal.Text &= item.Text & ","
                Next

                txtFinal.Text = txtFinal.Text.Substring(0, txtFinal.Text.Length - 1)

                txtFinal.Text &= ")"

                txtFinal.Text = txtFinal.Text.ToUpper
        End Select

        nStep += 1
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' Going from page 3 to page 2 undoes what Next set on page 3. Going from page 2 to page 1
        ' disables Back, since there is no step 0.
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
        ' The designer's DialogResult on this button closes the dialog. This line only records the
        ' choice for AddTask and EditTask.
        UserCancel = True
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(txtName, "")
    End Sub

    Private Sub txtColumnName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtColumnName.TextChanged
        ep.SetError(txtColumnName, "")
    End Sub

    Private Sub txtColumnSize_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtColumnSize.ValueChanged
        ep.SetError(txtColumnSize, "")
    End Sub

    Private Sub txtFinal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFinal.TextChanged
        ep.SetError(txtFinal, "")
    End Sub

    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        ' A failed check disables Next but leaves Skip in whatever state it had.
        If UcDSN._Validate() = True Then
            cmdNext.Enabled = True
            cmdSkip.Enabled = True
        Else
            cmdNext.Enabled = False
        End If
    End Sub

    Private Sub cmdSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSkip.Click
        ' Shows whatever statement text already exists. Setting nStep to 3 makes Back return to
        ' the column page.
        cmdBack.Enabled = True
        Page3.BringToFront()
        cmdNext.Enabled = False
        nStep = 3
        cmdOK.Enabled = True
    End Sub
End Class
