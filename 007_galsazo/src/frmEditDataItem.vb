Imports ADODB
Public Class frmEditDataItem
    Dim oData As New clsMarsData
    ''' <summary>
    ''' The Cancel button, AddDataItem and EditDataItems set this; closing through OK clears it
    ''' to False, and the caller reads it after ShowDialog returns to decide whether to save.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' AddDataItem sets this to "Add". EditDataItems leaves it empty, so cmdOK_Click only rejects a
    ''' duplicate name when adding.
    ''' </summary>
    Dim sMode As String
    Public m_eventID As Integer = 99999


    ''' <summary>
    ''' The Query group starts disabled in the designer and is only enabled when UcDSN validates. A
    ''' later failed validation disables it again.
    ''' </summary>
    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        If UcDSN._Validate = True Then
            GroupBox1.Enabled = True
        Else
            GroupBox1.Enabled = False
        End If
    End Sub

    Private Sub chkMulti_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMulti.CheckedChanged
        txtSep.Enabled = chkMulti.Checked
    End Sub

    Private Sub frmEditDataItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' The builder receives the connection as "dsn|user|password|" plus the current query. It
    ''' returns Nothing when abandoned, otherwise element 0 in the same piped form and element 1 the
    ''' query; "Sales|sa|pw|" splits to "Sales", "sa", "pw".
    ''' </summary>
    Private Sub cmdBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuild.Click
        Dim Build As New frmDynamicParameter
        Dim sVals(1) As String

        Build.m_eventID = Me.m_eventID


        With UcDSN
            sVals = Build.ReturnSQLQuery(.cmbDSN.Text & "|" & .txtUserID.Text & "|" & .txtPassword.Text & "|", Me.txtQuery.Text)

            If sVals Is Nothing Then Return

            .cmbDSN.Text = sVals(0).Split("|")(0)
            .txtUserID.Text = sVals(0).Split("|")(1)
            .txtPassword.Text = sVals(0).Split("|")(2)

            ' Setting the query raises txtQuery_TextChanged, which disables OK, so OK must be
            ' re-enabled after this line, not before.
            Me.txtQuery.Text = sVals(1)

            Me.cmdOK.Enabled = True
        End With
    End Sub

    ''' <summary>
    ''' Opens the chosen DSN and runs the query forward-only and read-only. Any failure in either
    ''' step is reported and leaves OK disabled, so a query must pass here or come from Build before
    ''' it can be saved.
    ''' </summary>
    Private Sub cmdParse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParse.Click
        Dim oRs As New ADODB.Recordset
        Dim oCon As New ADODB.Connection

        Try
            oCon.Open(UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
            oRs.Open(txtQuery.Text, oCon, cursortype:=ADODB.CursorTypeEnum.adOpenForwardOnly, LockType:=ADODB.LockTypeEnum.adLockReadOnly)

            Dim res As DialogResult

            res = MessageBox.Show("SQL parsed successfully! View Results?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If res = Windows.Forms.DialogResult.Yes Then
                Dim oResults As New frmDBResults

                oResults._ShowResults(oRs)
            End If

            cmdOK.Enabled = True
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            cmdOK.Enabled = False
        Finally
            If oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
            If oCon.State = ADODB.ObjectStateEnum.adStateOpen Then oCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Any edit invalidates the last successful Parse or Build, so OK stays off until one succeeds
    ''' again.
    ''' </summary>
    Private Sub txtQuery_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuery.TextChanged
        cmdOK.Enabled = False
    End Sub

    ''' <summary>
    ''' The checks run in order and stop at the first failing field, marking it with the error
    ''' provider. Only when all pass does the form close with UserCancel set to False.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Me.txtName.Text.Length = 0 Then
            ep.SetError(Me.txtName, "Please enter the name of the data item")
            Me.txtName.Focus()
            Return
        ElseIf clsMarsData.IsDuplicate("DataItems", "ItemName", Me.txtName.Text, False) = True And sMode = "Add" Then
            ep.SetError(Me.txtName, "A data item with this name already exists in the system")
            Me.txtName.Focus()
            Return
        ElseIf Me.txtQuery.Text.Length = 0 Then
            ep.SetError(Me.txtQuery, "Please provide the SQL query for the data item")
            Me.txtQuery.Focus()
            Return
        ElseIf UcDSN.cmbDSN.Text.Length = 0 Then
            ep.SetError(Me.UcDSN.cmbDSN, "Please select the DSN name")
            Me.UcDSN.cmbDSN.Focus()
            Return
        ElseIf Me.chkMulti.Checked = True And Me.txtSep.Text.Length = 0 Then
            ep.SetError(Me.txtSep, "Please provide the value seperator for multiple records returned")
            Me.txtSep.Focus()
            Return
        End If
        Me.UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' This button is also the form's CancelButton with DialogResult Cancel, so Escape or a click
    ''' closes the modal dialog after this flag is set.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.UserCancel = True
    End Sub

    ''' <summary>
    ''' Returns the new item's name after a successful insert, or Nothing on cancel or a failed
    ''' write.
    ''' </summary>
    Public Function AddDataItem() As String
        Dim sCols As String
        Dim sVals As String
        Dim SQL As String
        Dim sConString As String

        sMode = "Add"

        UserCancel = True

        Me.ShowDialog()

        If UserCancel = True Then Return Nothing

        With UcDSN
            ' The trailing pipe keeps the stored format that EditDataItems splits on.
            sConString = .cmbDSN.Text & "|" & .txtUserID.Text & "|" & .txtPassword.Text & "|"
        End With

        sCols = "ItemID,ItemName,ConString,SQLQuery,AllowMultiple,MultipleSep"

        ' ItemID is inserted unquoted. The checkbox is stored as 1 or 0, and the separator is
        ' saved even when multiple values are off.
        sVals = clsMarsData.CreateDataID("", "") & ",'" & SQLPrepare(Me.txtName.Text) & "', '" & _
        SQLPrepare(sConString) & "','" & _
        SQLPrepare(Me.txtQuery.Text) & "'," & Convert.ToInt32(Me.chkMulti.Checked) & ",'" & _
        SQLPrepare(Me.txtSep.Text) & "'"


        SQL = "INSERT INTO DataItems (" & sCols & ") VALUES (" & sVals & ")"

        If clsMarsData.WriteData(SQL, True, False) = True Then
            Return Me.txtName.Text
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing when the row is missing, the user cancels or the update fails, otherwise the
    ''' saved name.
    ''' </summary>
    Public Function EditDataItems(ByVal nID As Integer) As String
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim sConString As String

        SQL = "SELECT * FROM DataItems WHERE ItemID = " & nID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing Then Return Nothing
        If oRs.EOF = True Then Return Nothing

        Me.txtName.Text = oRs("itemname").Value
        sConString = oRs("constring").Value
        Me.txtQuery.Text = oRs("sqlquery").Value

        ' If allowmultiple cannot be converted, the box is unchecked and the separator line is
        ' skipped, so txtSep keeps its designer default ";".
        Try
            chkMulti.Checked = Convert.ToBoolean(oRs("allowmultiple").Value)
            txtSep.Text = IsNull(oRs("multiplesep").Value, ";")
        Catch
            chkMulti.Checked = False
        End Try

        oRs.Close()

        With UcDSN
            ' The stored string must hold at least two pipes; "dsn|user|pw|" splits into four
            ' parts, of which indexes 0 to 2 are used.
            .cmbDSN.Text = sConString.Split("|")(0)
            .txtUserID.Text = sConString.Split("|")(1)
            .txtPassword.Text = sConString.Split("|")(2)
        End With

        ' Enabled after the query text is loaded, because loading it fires TextChanged and
        ' disables OK.
        Me.cmdOK.Enabled = True

        UserCancel = True

        Me.ShowDialog()

        If UserCancel = True Then Return Nothing

        With UcDSN
            sConString = .cmbDSN.Text & "|" & .txtUserID.Text & "|" & .txtPassword.Text & "|"
        End With

        SQL = "ItemName = '" & SQLPrepare(Me.txtName.Text) & "'," & _
        "ConString = '" & SQLPrepare(sConString) & "'," & _
        "SQLQuery= '" & SQLPrepare(Me.txtQuery.Text) & "'," & _
        "AllowMultiple = " & Convert.ToInt32(Me.chkMulti.Checked) & "," & _
        "MultipleSep = '" & SQLPrepare(Me.txtSep.Text) & "'"

        SQL = "UPDATE DataItems SET " & SQL & " WHERE ItemID = " & nID

        If clsMarsData.WriteData(SQL, True, False) = True Then
            Return Me.txtName.Text
        Else
            Return Nothing
        End If

    End Function
End Class
