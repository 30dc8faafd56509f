''' <summary>
''' Drives a four-step wizard that defines a database-record condition. Step 1 takes a name, the
''' TRUE/FALSE result and DSN credentials, step 2 the record selection query, step 3 the key column,
''' and step 4 confirms. nStep tracks the visible page: cmdNext validates the current page before
''' bringing the next GroupBox to the front, and cmdBack walks back down. Callers set m_Type, then
''' call AddCondition or EditCondition, which show the form modally and write to EventConditions
''' only when btnOK has cleared userCancel. The connection travels as one "DSN|user|password"
''' string, split on pipes when read and rebuilt with _EncryptDBValue on the password when saved.
''' </summary>
Public Class frmEventDatabaseExists
    Inherits System.Windows.Forms.Form
    Dim conditionType As TYPES
    ''' <summary>
    ''' Current wizard page, 1 to 4; cmdNext and cmdBack both switch on it, so it must match
    ''' whichever Page is in front.
    ''' </summary>
    Dim nStep As Integer = 1
    Dim ep As New ErrorProvider
    Dim conditionValue As Boolean
    ''' <summary>
    ''' Set only by the m_Type setter and stored as ConditionType by AddCondition, so m_Type must be
    ''' assigned before AddCondition is called.
    ''' </summary>
    Dim eventType As String
    ''' <summary>
    ''' Starts True so closing by Cancel or the title bar leaves it set and both AddCondition and
    ''' EditCondition return without saving.
    ''' </summary>
    Dim userCancel As Boolean = True
    ''' <summary>
    ''' Placeholder until AddCondition or EditCondition assigns the owning event; step 1 passes it
    ''' to IsConditionDuplicate.
    ''' </summary>
    Dim eventID As Integer = 99999
    ''' <summary>
    ''' Set by EditCondition so step 1 accepts the edited condition's own name.
    ''' </summary>
    Dim edit As Boolean = False
    Dim originalName As String = ""

    Public Enum TYPES
        DB_EXISTS = 0
        DB_MODIFIED = 1
    End Enum

    Public Property m_Boolean() As Boolean
        Get
            ' Anything but exactly "FALSE", including an empty selection, reads as True, so a new
            ' condition defaults to TRUE.
            If cmbValue.Text = "FALSE" Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            conditionValue = Value
            ' Boolean.ToString gives "True" or "False"; uppercasing matches the "TRUE"/"FALSE"
            ' items of the DropDownList.
            cmbValue.Text = Value.ToString.ToUpper
        End Set
    End Property

    Public Property m_Type() As TYPES
        Get
            Return conditionType
        End Get
        Set(ByVal Value As TYPES)
            conditionType = Value

            ' Besides the title, this switches which detection control Page3 shows: DB_EXISTS
            ' shows the New/Any choice, DB_MODIFIED the insert/delete checkbox.
            Select Case Value
                Case TYPES.DB_EXISTS
                    Me.Text = "Condition - Database Record Exists"
                    chkDetectInserts.Visible = False
                    grpDetect.Visible = True
                    eventType = "database record exists"
                Case TYPES.DB_MODIFIED
                    Me.Text = "Condition - Database Record Modified"
                    chkDetectInserts.Visible = True
                    grpDetect.Visible = False
                    eventType = "database record has changed"
            End Select

            ' For example DB_MODIFIED yields "If database record has changed =".
            Label4.Text = "If " & eventType & " ="
        End Set
    End Property
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

#End Region

    Private Sub btnConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnect.Click
        ' Next stays disabled until UcDSN1 validates, so step 1 cannot be left without a validated
        ' connection; a later failed validation disables it again.
        Dim result As Boolean = UcDSN1._Validate

        If result = True Then
            cmdNext.Enabled = True
        Else
            cmdNext.Enabled = False
        End If

    End Sub

    Private Sub frmEventDatabaseExists_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)

        ' All four pages share one location and size; bringing one to the front is how a page is
        ' shown, and Page1 matches the initial nStep of 1.
        Page1.BringToFront()
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Select Case nStep
            Case 1
                ' When editing, a duplicate result for the condition's own name is ignored.
                If txtName.Text.Length = 0 Then
                    ep.SetError(txtName, "Please provide a name for this condition.")
                    txtName.Focus()
                    Return
                ElseIf clsMarsEvent.IsConditionDuplicate(eventID, txtName.Text) And (edit = False OrElse String.Compare(txtName.Text, originalName, True) <> 0) Then
                    ep.SetError(txtName, "A condition with this name already exists")
                    txtName.Focus()
                    Return
                End If

                Page2.BringToFront()

                cmdBack.Enabled = True
                nStep += 1
            Case 2
                ' The error sits on txtQuery but focus goes to btnBuild, since txtQuery is
                ' read-only and filled only by the builder.
                If txtQuery.Text.Length = 0 Then
                    ep.SetError(txtQuery, "Please provide a record selection query")
                    btnBuild.Focus()
                    Return
                End If

                Page3.BringToFront()
                nStep += 1
            Case 3
                If cmbKeyColumn.Text.Length = 0 Then
                    ep.SetError(cmbKeyColumn, "Please select the key column")
                    cmbKeyColumn.Focus()
                    Return
                End If

                ' On the last page Next is disabled and OK enabled; OK is reachable only from step
                ' 4.
                Page4.BringToFront()
                nStep += 1

                cmdNext.Enabled = False
                btnOK.Enabled = True

        End Select
    End Sub

    Private Sub txtQuery_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuery.TextChanged
        ep.SetError(txtQuery, "")
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' Mirrors cmdNext: leaving step 4 restores Next and disables OK, and reaching step 1
        ' disables Back.
        Select Case nStep
            Case 4
                cmdNext.Enabled = True
                btnOK.Enabled = False
                Page3.BringToFront()
                nStep -= 1
            Case 3
                Page2.BringToFront()
                nStep -= 1
            Case 2
                Page1.BringToFront()
                cmdBack.Enabled = False
                nStep -= 1
        End Select
    End Sub

    Private Sub btnBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBuild.Click
        Dim frm As New frmDynamicParameter
        Dim Conn As ADODB.Connection
        Dim oRs As ADODB.Recordset
        Dim sVals(1) As String
        Dim sCon As String = ""
        Dim obj As Object

        ' The builder is pre-filled as "dsn|user|password|" only when a DSN is chosen; otherwise
        ' it gets an empty string.
        If UcDSN1.cmbDSN.Text.Length > 0 Then
            sCon = UcDSN1.cmbDSN.Text & "|" & UcDSN1.txtUserID.Text & "|" & UcDSN1.txtPassword.Text & "|"
        End If

        frm.m_showStar = True
        frm.Label1.Text = "Please select the table that holds the required data"

        sVals = frm.ReturnSQLQuery(sCon, txtQuery.Text)

        ' A Nothing result leaves the query, connection fields and key column list untouched.
        If sVals Is Nothing Then Exit Sub

        sCon = sVals(0)
        txtQuery.Text = sVals(1)

        ' The returned connection string must hold at least three pipe-separated parts, or these
        ' indexes raise.
        UcDSN1.cmbDSN.Text = sCon.Split("|")(0)
        UcDSN1.txtUserID.Text = sCon.Split("|")(1)
        UcDSN1.txtPassword.Text = sCon.Split("|")(2)

        ' The query is opened only to read its field names into cmbKeyColumn; no rows are used.
        oRs = New ADODB.Recordset
        Conn = New ADODB.Connection
        Conn.Open(UcDSN1.cmbDSN.Text, UcDSN1.txtUserID.Text, UcDSN1.txtPassword.Text, -1)

        oRs.Open(txtQuery.Text, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified, -1)

        cmbKeyColumn.Items.Clear()
        ' Columns are listed alphabetically rather than in query order.
        cmbKeyColumn.Sorted = True

        For Each obj In oRs.Fields
            Dim oField As ADODB.Field = obj
            cmbKeyColumn.Items.Add(oField.Name)
        Next
        ' Selects the first column alphabetically; a query returning no fields makes this
        ' assignment raise ArgumentOutOfRangeException.
        cmbKeyColumn.SelectedIndex = 0
        oRs.Close()
        Conn.Close()
        oRs = Nothing
        Conn = Nothing
    End Sub

    ''' <summary>
    ''' Loads the stored row into the form, shows it modally, then writes an UPDATE; the password is
    ''' decrypted on load and encrypted again on save.
    ''' </summary>
    Public Sub EditCondition(ByVal nConditionID As Integer)
        edit = True
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim sCon As String

        SQL = "SELECT * FROM EventConditions WHERE ConditionID =" _
        & nConditionID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' With no matching row the form opens blank, yet after OK an UPDATE is still issued for
        ' nConditionID.
        If oRs IsNot Nothing Then
            If oRs.EOF = False Then
                sCon = oRs("connectionstring").Value

                txtName.Text = oRs("conditionname").Value
                originalName = txtName.Text

                With UcDSN1
                    .cmbDSN.Text = sCon.Split("|")(0)
                    .txtUserID.Text = sCon.Split("|")(1)
                    ' Only the third pipe-separated part, the password, is stored encrypted.
                    .txtPassword.Text = _DecryptDBValue(sCon.Split("|")(2))
                End With

                txtQuery.Text = oRs("searchcriteria").Value

                chkDetectInserts.Checked = Convert.ToBoolean(oRs("detectinserts").Value)

                ' Sets only the text, so the dropdown list stays empty until cmbKeyColumn_DropDown
                ' fills it from the query.
                cmbKeyColumn.Text = oRs("keycolumn").Value

                m_Boolean = Convert.ToBoolean(oRs("returnvalue").Value)

                eventID = oRs("eventid").Value

                ' A null AnyAll, or any error reading it, selects New; any value other than NEW
                ' selects Any.
                Try
                    If IsNull(oRs("anyall").Value, "NEW") = "NEW" Then
                        optNew.Checked = True
                    Else
                        optAny.Checked = True
                    End If
                Catch ex As Exception
                    optNew.Checked = True
                End Try
            End If

            oRs.Close()
        End If

        Me.ShowDialog()

        If Me.userCancel = True Then Return

        sCon = UcDSN1.cmbDSN.Text & "|" & UcDSN1.txtUserID.Text & "|" & _
        _EncryptDBValue(UcDSN1.txtPassword.Text)

        Dim SecondSQL As String

        ' Booleans are stored as 0 or 1 via Convert.ToInt32, and AnyAll as NEW or ALL;
        ' ConditionType is not rewritten.
        SecondSQL = "ConditionName = '" & SQLPrepare(txtName.Text) & "'," & _
        "ReturnValue = " & Convert.ToInt32(Me.m_Boolean) & "," & _
        "ConnectionString = '" & SQLPrepare(sCon) & "'," & _
        "Keycolumn = '" & SQLPrepare(cmbKeyColumn.Text) & "'," & _
        "DetectInserts = " & Convert.ToInt32(Me.chkDetectInserts.Checked) & "," & _
        "SearchCriteria = '" & SQLPrepare(txtQuery.Text) & "', " & _
        "AnyAll = '" & IIf(optNew.Checked = True, "NEW", "ALL") & "'"

        SQL = "UPDATE EventConditions SET " & SecondSQL & _
        " WHERE ConditionID = " & nConditionID

        clsMarsData.WriteData(SQL, True, False)


    End Sub

    ''' <summary>
    ''' Sets eventID before showing the form so the step-1 duplicate check is scoped to this event,
    ''' then inserts the row and caches the query's current data.
    ''' </summary>
    Public Sub AddCondition(ByVal nEventID As Integer, ByVal nOrderID As Integer)
        Dim sCols As String
        Dim sValues As String

        eventID = nEventID

        Me.ShowDialog()

        If Me.userCancel = True Then Return

        clsMarsUI.MainUI.BusyProgress(50, "Saving condition...", False)

        Dim sCon As String


        sCon = UcDSN1.cmbDSN.Text & "|" & UcDSN1.txtUserID.Text & "|" & _
        _EncryptDBValue(UcDSN1.txtPassword.Text)

        sCols = "ConditionID,EventID,ConditionName,ConditionType,ReturnValue,ConnectionString,SearchCriteria,KeyColumn,DetectInserts,AnyAll,OrderID"

        ' CreateDataID supplies the new ConditionID; eventType holds the text chosen by the m_Type
        ' setter.
        sValues = clsMarsData.CreateDataID("", "") & "," & nEventID & ",'" & SQLPrepare(txtName.Text) & "'," & _
        "'" & eventType & "'," & Convert.ToInt32(Me.m_Boolean) & ",'" & SQLPrepare(sCon) & "'," & _
        "'" & SQLPrepare(txtQuery.Text) & "','" & SQLPrepare(cmbKeyColumn.Text) & "'," & _
        Convert.ToInt32(Me.chkDetectInserts.Checked) & "," & _
        "'" & IIf(optNew.Checked = True, "NEW", "ALL") & "'," & nOrderID

        ' Caching runs only after a successful insert; DB_EXISTS caches only in New-records mode,
        ' while DB_MODIFIED also passes the key column.
        If clsMarsData.DataItem.InsertData("EventConditions", sCols, sValues, True) = True Then
            clsMarsUI.MainUI.BusyProgress(80, "Caching data...", False)

            Dim oEvent As New clsMarsEvent

            If Me.m_Type = TYPES.DB_EXISTS Then
                If optNew.Checked = True Then
                    clsMarsEvent.CacheData(txtName.Text, Me.txtQuery.Text, _
                    UcDSN1.cmbDSN.Text & "|" & UcDSN1.txtUserID.Text & "|" & _
                    _EncryptDBValue(UcDSN1.txtPassword.Text))
                End If
            ElseIf Me.m_Type = TYPES.DB_MODIFIED Then
                clsMarsEvent.CacheData(txtName.Text, txtQuery.Text, _
                UcDSN1.cmbDSN.Text & "|" & UcDSN1.txtUserID.Text & "|" & _
                _EncryptDBValue(UcDSN1.txtPassword.Text), Me.cmbKeyColumn.Text)
            End If
        End If

        ' Reached whether the insert succeeded or not.
        clsMarsUI.MainUI.BusyProgress(100, "", True)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The only place userCancel is cleared, which is what lets the caller save.
        userCancel = False
        Me.Close()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(txtName, "")
    End Sub

    Private Sub cmbKeyColumn_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKeyColumn.DropDown
        Dim Conn As ADODB.Connection
        Dim oRs As ADODB.Recordset

        ' Fills the list on first drop-down when empty, for example after EditCondition; it uses
        ' the password as shown in UcDSN1, which EditCondition has already decrypted.
        If cmbKeyColumn.Items.Count = 0 Then

            oRs = New ADODB.Recordset
            Conn = New ADODB.Connection
            Conn.Open(UcDSN1.cmbDSN.Text, UcDSN1.txtUserID.Text, UcDSN1.txtPassword.Text, -1)

            oRs.Open(txtQuery.Text, Conn, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified, -1)

            Dim sKeyColumn As String = cmbKeyColumn.Text
            cmbKeyColumn.Items.Clear()
            cmbKeyColumn.Sorted = True

            For Each obj As ADODB.Field In oRs.Fields
                cmbKeyColumn.Items.Add(obj.Name)
            Next

            ' The key column EditCondition loaded stays selected; without one the first column is
            ' taken. Same zero-field edge as in btnBuild_Click: an empty field list makes this raise.
            cmbKeyColumn.SelectedIndex = Math.Max(cmbKeyColumn.FindStringExact(sKeyColumn), 0)

            oRs.Close()
            Conn.Close()

            oRs = Nothing
            Conn = Nothing

        End If
    End Sub
End Class
