' A three-page wizard dialog that builds an ALTER TABLE statement to add or drop one column and
' saves it as a row in the Tasks table. Page 1 validates a DSN and loads its tables, page 2
' collects the operation and column details, and page 3 shows the generated SQL, which the user
' may edit. nStep records the current page and is kept in step by Next, Back and Skip. AddTask and
' EditTask show the form modally and write to Tasks only when cmdOK_Click has cleared UserCancel.
' DSN credentials and column details are stored as pipe-delimited strings that EditTask splits
' back into the controls.
Imports System.Data.OleDb
Public Class frmTaskTableModify
    Inherits frmTaskMaster
    ''' <summary>
    ''' Current wizard page, from 1 to 3. Next raises it after a page passes validation, Back lowers
    ''' it, and Skip sets it straight to 3.
    ''' </summary>
    Dim nStep As Integer = 1
    ''' <summary>
    ''' Only cmdOK_Click sets this to False, so closing the dialog any other way leaves it True and
    ''' nothing is saved.
    ''' </summary>
    Dim UserCancel As Boolean

    Private Sub cmbModifyType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbModifyType.SelectedIndexChanged
        If cmbModifyType.Text = "ADD COLUMN" Then
            cmbColumnType.Enabled = True
        Else
            cmbColumnType.Enabled = False
            ' Clearing the operation disables the size box as well, because a size only applies
            ' when a TEXT column is being added.
            txtColumnSize.Enabled = False
        End If
    End Sub

    Private Sub cmbColumnName_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbColumnName.DropDown
        ' Only DROP COLUMN fills the list with the table's existing columns. For ADD COLUMN the
        ' list is emptied, so the user types a new name.
        If cmbModifyType.Text = "DROP COLUMN" Then
            Dim oData As New clsMarsData

            oData.GetColumns(cmbColumnName, UcDSN.cmbDSN.Text, cmbTables.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
        Else
            cmbColumnName.Items.Clear()
        End If

    End Sub

    Private Sub cmbColumnType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumnType.SelectedIndexChanged
        ' Only TEXT becomes VARCHAR(size) in cmdNext_Click, so every other type leaves the size
        ' box unused.
        If cmbColumnType.Text = "TEXT" Then
            txtColumnSize.Enabled = True
        Else
            txtColumnSize.Enabled = False
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Select Case nStep
            Case 1
                ' A non-empty query here, such as one loaded by EditTask, would be overwritten at
                ' step 2, so the user is offered the direct editor instead.
                If txtFinal.Text.Length > 0 Then
                    If MessageBox.Show("Going through the steps will overwrite your custom query. " & vbCrLf & _
                        "Would you like to edit your query directly now?", Application.ProductName, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        ' cmdSkip_Click sets nStep to 3, and the Return skips the increment below
                        ' so it stays 3.
                        cmdSkip_Click(sender, e)
                        Return
                    End If

                End If

                cmdBack.Enabled = True
                Page2.BringToFront()

            Case 2
                Select Case cmbModifyType.Text
                    Case "ADD COLUMN"
                        ' A failed check returns before nStep is incremented, so the wizard stays
                        ' on page 2.
                        If cmbColumnName.Text = "" Then
                            ep.SetError(cmbColumnName, "Please enter the column name")
                            cmbColumnName.Focus()
                            Return
                        ElseIf cmbColumnType.Text = "" Then
                            ep.SetError(cmbColumnType, "Please select the column type")
                            cmbColumnType.Focus()
                            Return
                        ElseIf txtColumnSize.Text = "0" And cmbColumnType.Text = "TEXT" Then
                            ep.SetError(txtColumnSize, "Please select the column size")
                            txtColumnSize.Focus()
                            Return
                        End If

                    Case "DROP COLUMN"
                        If cmbColumnName.Text = "" Then
                            ep.SetError(cmbColumnName, "Please enter the column name")
                            cmbColumnName.Focus()
                            Return
                        End If

                End Select

                Page3.BringToFront()
                cmdNext.Enabled = False
                cmdOK.Enabled = True

                Dim sModType As String

                ' Maps display types to SQL types. For example, table Customers, column Name,
                ' TEXT, size 50 gives "ALTER TABLE CUSTOMERS ADD COLUMN NAME VARCHAR(50)" after
                ' the uppercasing below.
                If cmbModifyType.Text = "ADD COLUMN" Then
                    Select Case cmbColumnType.Text
                        Case "TEXT"
                            sModType = "VARCHAR"
                        Case "NUMBER"
                            sModType = "INTEGER"
                        Case "DECIMAL"
                            sModType = "FLOAT"
                        Case "MEMO"
                            sModType = "TEXT"
                        Case "DATETIME"
                            sModType = "DATETIME"
                    End Select

                    If sModType = "VARCHAR" Then
                        txtFinal.Text = "ALTER TABLE " & cmbTables.Text & _
                        " ADD COLUMN " & cmbColumnName.Text & " " & _
                        sModType & "(" & txtColumnSize.Text & ")"
                    Else
                        txtFinal.Text = "ALTER TABLE " & cmbTables.Text & _
                      " ADD COLUMN " & cmbColumnName.Text & " " & sModType
                    End If


                Else
                    txtFinal.Text = "ALTER TABLE " & cmbTables.Text & _
                    " DROP COLUMN " & cmbColumnName.Text

                End If

                ' The whole statement is upper-cased, including the table and column names.
                txtFinal.Text = txtFinal.Text.ToUpper

        End Select

        ' Runs after both step 1 and step 2, so a completed step 2 leaves nStep at 3 to match
        ' Page3.
        nStep += 1
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' The cases are keyed on the page being left. Leaving step 3 restores Next and disables
        ' OK, and leaving step 2 returns to the first page, where Back is not allowed.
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

    Public Sub AddTask(ByVal ScheduleID As Integer, Optional ByVal ShowAfter As Boolean = True)
        ' Set before showing the form so that any close other than OK counts as a cancel.
        UserCancel = True
        Me.ShowDialog()
        If UserCancel = True Then Return

        Dim nTaskID As Integer
        Dim oData As New clsMarsData
        Dim sCols, sVals As String
        Dim sSQL As String
        Dim oTask As frmTaskRunWhen
        Dim oSchedule As New clsMarsTask

        nTaskID = clsMarsData.CreateDataID("", "")

        Dim Dsn, TaskType, ConstrDettaglio As String

        ' Stored as dsn|user|password| so that EditTask can read positions 1 to 3 back with
        ' GetDelimitedWord.
        Dsn = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"
        ' The generic Tasks columns are reused: ProgramParameters holds the DSN string,
        ' ProgramPath the table, WindowStyle the operation, SendTo the column detail and Msg the
        ' final SQL.
        sCols = "TaskID,ScheduleID,TaskType,TaskName,ProgramParameters,ProgramPath,WindowStyle,SendTo,Msg,OrderID"
        ' Packed as name|type|size|, the same order EditTask unpacks into the three column
        ' controls.
        ConstrDettaglio = cmbColumnName.Text & "|" & cmbColumnType.Text & "|" & txtColumnSize.Text & "|"

        If cmbModifyType.Text = "ADD COLUMN" Then
            TaskType = "DBModifyTable_Add"
        Else
            TaskType = "DBModifyTable_Drop"
        End If
       

        ' The values follow the order of sCols. Text values are passed through SQLPrepare and
        ' wrapped in quotes, while the IDs and the order ID are inserted as bare numbers.
        sVals = nTaskID & "," & ScheduleID & ",'" & TaskType & "','" & SQLPrepare(txtName.Text) & _
        "','" & SQLPrepare(Dsn) & "','" & SQLPrepare(cmbTables.Text) & _
        "','" & SQLPrepare(cmbModifyType.Text) & "','" & SQLPrepare(ConstrDettaglio) & _
        "','" & SQLPrepare(txtFinal.Text) & "'," & oSchedule.GetOrderID(ScheduleID)

        sSQL = "INSERT INTO Tasks(" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(sSQL, True, False)

        _Delay(0.5)

        oTask = New frmTaskRunWhen

        ' The follow-up run-when form is opened only when ShowAfter is True.
        If ShowAfter = True Then oTask.SetTaskRunWhen(nTaskID)

    End Sub

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim Dsn, Msg, ConstrDettaglio As String
        Dim SQL As String

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' The fields are filled and the dialog shown only if the task row exists. Otherwise the
        ' method just closes any recordset and returns without showing the form.
        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            Me.txtName.Text = oRs("taskname").Value
            Dsn = oRs("programparameters").Value
            UcDSN.cmbDSN.Text = GetDelimitedWord(Dsn, 1, "|")
            UcDSN.txtUserID.Text = GetDelimitedWord(Dsn, 2, "|")
            UcDSN.txtPassword.Text = GetDelimitedWord(Dsn, 3, "|")
            cmbTables.Text = oRs("programpath").Value
            Msg = oRs("sendto").Value
            cmbColumnName.Text = GetDelimitedWord(Msg, 1, "|")
            cmbColumnType.Text = GetDelimitedWord(Msg, 2, "|")
            txtColumnSize.Text = GetDelimitedWord(Msg, 3, "|")
            cmbModifyType.Text = oRs("windowstyle").Value
            ' Loading the saved query means that pressing Next on page 1 raises the overwrite
            ' prompt.
            txtFinal.Text = oRs("msg").Value

            ' The recordset is closed before the modal dialog is shown, so no reader stays open
            ' while the user works.
            oRs.Close()

            UserCancel = True
            Me.ShowDialog()
            If UserCancel = True Then Return

            ' Rebuilt in the same pipe layout as AddTask, so that a later edit can parse it again.
            ConstrDettaglio = cmbColumnName.Text & "|" & cmbColumnType.Text & "|" & txtColumnSize.Text & "|"
            Dsn = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"

            ' Updates the same fields that AddTask inserts, except TaskType and OrderID, which are
            ' left as they are.
            SQL = "TaskName = '" & SQLPrepare(Me.txtName.Text) & "'," & _
            "ProgramParameters = '" & SQLPrepare(Dsn) & "'," & _
            "ProgramPath = '" & SQLPrepare(cmbTables.Text) & "'," & _
            "WindowStyle = '" & SQLPrepare(cmbModifyType.Text) & "'," & _
            "SendTo = '" & SQLPrepare(ConstrDettaglio) & "'," & _
            "Msg = '" & SQLPrepare(txtFinal.Text) & "'"

            SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

            clsMarsData.WriteData(SQL, True, False)

            Dim oTask As New frmTaskRunWhen

            If ShowAfter = True Then oTask.SetTaskRunWhen(nTaskID)
        ElseIf Not oRs Is Nothing Then
            oRs.Close()
        End If
    End Sub

    Private Sub frmTaskTableModify_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Page1.BringToFront()
        FormatForWinXP(Me)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Leaving this True makes AddTask and EditTask return without writing anything.
        Me.UserCancel = True
    End Sub

    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        ' Next and Skip are enabled only after the DSN validates, and the table list is loaded
        ' from that DSN at the same time.
        If UcDSN._Validate = True Then
            cmdNext.Enabled = True

            Dim oData As New clsMarsData

            oData.GetTables(cmbTables, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

            cmdSkip.Enabled = True
        Else
            cmdNext.Enabled = False
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' OK needs a task name and a non-empty query. The query may have been typed directly after
        ' Skip rather than generated.
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please enter the name for the task")
            Exit Sub
        ElseIf txtFinal.Text = "" Then
            ep.SetError(txtFinal, "Please select the table to modify")
            Exit Sub
        End If

        UserCancel = False
        Me.Close()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' Clears the error marker as soon as the user edits the field.
        ep.SetError(txtName, "")
    End Sub

    Private Sub txtFinal_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFinal.TextChanged
        ep.SetError(txtFinal, "")
    End Sub

    Private Sub cmdSkip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSkip.Click
        cmdBack.Enabled = True
        Page3.BringToFront()
        cmdNext.Enabled = False
        ' Setting nStep to 3 means Back returns to page 2. Skip can be used from page 1, in which
        ' case cmdOK_Click still requires txtFinal to be non-empty.
        nStep = 3
        cmdOK.Enabled = True

    End Sub
End Class
