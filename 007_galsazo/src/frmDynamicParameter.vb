Imports ADODB
Public Class frmDynamicParameter
    ''' <summary>
    ''' Shared helper that fills the table, column and distinct-value combo boxes from the chosen
    ''' data source; every lookup passes the DSN, user ID and password currently typed into UcDSN.
    ''' </summary>
    Dim oData As New clsMarsData
    ''' <summary>
    ''' Joiner put in front of each new filter row after the first; optAnd sets it to " AND " and
    ''' optOr to " OR ".
    ''' </summary>
    Dim sOp As String
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by cmdOK_Click; ReturnSQLQuery and
    ''' AddParameterDynamicQuery read it after ShowDialog returns to decide whether to give back results.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Starts as "simple" and changes when the user switches panels. cmdParse compares it only with
    ''' "simple", so any other value, whatever its case, counts as advanced and leaves txtQuery as
    ''' typed.
    ''' </summary>
    Dim sMode As String = "simple"
    ''' <summary>
    ''' Set by AddParameterDynamicQuery so that OK refuses to close until both a table and a key
    ''' column are chosen.
    ''' </summary>
    Dim ForDynamic As Boolean = False
    ''' <summary>
    ''' When True, the key column list holds only "*", the column box stays disabled after
    ''' connecting, and the built query uses SELECT without DISTINCT.
    ''' </summary>
    Private showStar As Boolean = False
    ''' <summary>
    ''' Event ID handed on to the constants inserter opened from the query box's context menu.
    ''' </summary>
    Public m_eventID As Integer = 0

    ''' <summary>
    ''' Set this before the dialog is shown. cmdConnect_Click and cmbTable_SelectedIndexChanged read
    ''' the flag when they run, so changing it later leaves lists that were already filled as they
    ''' are.
    ''' </summary>
    Public Property m_showStar() As Boolean
        Get
            Return Me.showStar
        End Get
        Set(ByVal value As Boolean)
            Me.showStar = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click

        ' A failed validation disables parsing and both pickers again, so a data source that
        ' worked earlier can't go on feeding the rest of the form.
        If UcDSN.Validate = True Then
            oData.GetTables(Me.cmbTable, _
            Me.UcDSN.cmbDSN.Text, Me.UcDSN.txtUserID.Text, Me.UcDSN.txtPassword.Text)

            Me.cmdParse.Enabled = True
            Me.cmbTable.Enabled = True

            If m_showStar = False Then
                Me.cmbColumn.Enabled = True
            End If

        Else
            cmdParse.Enabled = False
            cmbTable.Enabled = False
            cmbColumn.Enabled = False
            _ErrorHandle("Failed to connect to selected datasource", -2147636225, "ucDSN.Validate(frmDynamicParameter.cmdConnect_Click)", 372, "", False)

        End If


    End Sub

    Private Sub cmbTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTable.SelectedIndexChanged

        ' Both lists are cleared first because GetColumns fills the box it is given, and a new
        ' table must not keep the old table's columns.
        Me.cmbColumn.Items.Clear()
        Me.cmbWhere.Items.Clear()

        If showStar = False Then
            oData.GetColumns(cmbColumn, UcDSN.cmbDSN.Text, Me.cmbTable.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
        Else
            cmbColumn.Items.Add("*")
            cmbColumn.SelectedIndex = 0
        End If

        ' The filter column list always gets the table's real columns, even in star mode, so
        ' conditions can still be built.
        oData.GetColumns(cmbWhere, UcDSN.cmbDSN.Text, Me.cmbTable.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

        ep.SetError(Me.cmbTable, "")

    End Sub

    Private Sub cmbOperator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOperator.SelectedIndexChanged
        ep.SetError(Me.cmbOperator, "")

        ' The empty and not-empty tests take no comparison value, so the value box is disabled for
        ' them.
        If Me.cmbOperator.Text.ToLower = "is empty" Or Me.cmbOperator.Text.ToLower = "is not empty" Then
            cmbValue.Enabled = False
        Else
            cmbValue.Enabled = True
        End If
    End Sub

    Private Sub cmdAddWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddWhere.Click
        Dim oItem As ListViewItem
        Dim nColType As Integer
        Dim oList As clsMyList
        Dim sCon As String = ""

        If Me.cmbWhere.Text = "" Then
            Me.ep.SetError(Me.cmbWhere, "Please select the column name")
            Exit Sub
        ElseIf Me.cmbOperator.Text = "" Then
            Me.ep.SetError(Me.cmbOperator, "Please select the operator")
            Exit Sub
        End If

        ' Only rows after the first get the AND/OR prefix.
        If Me.lsvWhere.Items.Count > 0 Then
            sCon = Me.sOp
        End If

        ' The operator text is lower-cased so it can be matched against the upper-case entries in
        ' the operator list. Pattern operators produce LIKE clauses qualified with the table name.
        ' The comparison operators fall through to Case Else.
        Select Case cmbOperator.Text.ToLower
            Case "begins with"
                Me.lsvWhere.Items.Add(sCon & Me.cmbTable.Text & "." & Me.cmbWhere.Text & " LIKE '" & SQLPrepare(Me.cmbValue.Text) & "%'")
            Case "ends with"
                Me.lsvWhere.Items.Add(sCon & Me.cmbTable.Text & "." & Me.cmbWhere.Text & " LIKE '%" & SQLPrepare(Me.cmbValue.Text) & "'")
            Case "contains"
                Me.lsvWhere.Items.Add(sCon & Me.cmbTable.Text & "." & Me.cmbWhere.Text & " LIKE '%" & SQLPrepare(Me.cmbValue.Text) & "%'")
            Case "does not contain"
                Me.lsvWhere.Items.Add(sCon & Me.cmbTable.Text & "." & Me.cmbWhere.Text & " NOT LIKE '%" & SQLPrepare(Me.cmbValue.Text) & "%'")
            Case "does not begin with"
                Me.lsvWhere.Items.Add(sCon & Me.cmbTable.Text & "." & Me.cmbWhere.Text & " NOT LIKE '" & SQLPrepare(Me.cmbValue.Text) & "%'")
            Case "does not end with"
                Me.lsvWhere.Items.Add(sCon & Me.cmbTable.Text & "." & Me.cmbWhere.Text & " NOT LIKE '%" & SQLPrepare(Me.cmbValue.Text) & "'")
            Case "is empty"
                Me.lsvWhere.Items.Add(sCon & "(" & Me.cmbTable.Text & "." & Me.cmbWhere.Text & " IS NULL OR " & Me.cmbTable.Text & "." & Me.cmbWhere.Text & " ='')")
            Case "is not empty"
                Me.cmbValue.Enabled = False
                Me.lsvWhere.Items.Add(sCon & "(" & Me.cmbTable.Text & "." & Me.cmbWhere.Text & " IS NOT NULL AND " & Me.cmbTable.Text & "." & Me.cmbWhere.Text & " <> '')")

            Case Else
                ' Needs a column of the list, picked or typed, because that entry's ItemData holds
                ' the type code that decides quoting.
                Dim nIndex As Integer = Me.cmbWhere.FindStringExact(Me.cmbWhere.Text)

                If nIndex < 0 Then
                    Me.ep.SetError(Me.cmbWhere, "Please select the column name")
                    Exit Sub
                End If

                oList = Me.cmbWhere.Items(nIndex)
                nColType = oList.ItemData

                ' For these type codes the value is wrapped in single quotes, and for any other
                ' code it is appended bare. For example, Name, = and Bob give "Name='Bob'", while
                ' Qty, >= and 5 give "Qty>=5". No table prefix and no spaces are added here.
                If nColType = 8 Or nColType = 129 Or _
                nColType = 201 Or nColType = 203 Or _
                nColType = 200 Or nColType = 202 Or _
                nColType = 130 Then

                    Me.lsvWhere.Items.Add(sCon & Me.cmbWhere.Text & Me.cmbOperator.Text & "'" & SQLPrepare(Me.cmbValue.Text) & "'")
                Else
                    Me.lsvWhere.Items.Add(sCon & Me.cmbWhere.Text & Me.cmbOperator.Text & Me.cmbValue.Text)
                End If

        End Select

        ep.SetError(Me.lsvWhere, "")

        ' The first row must never start with a joiner. For example, " AND T.b = 3" as the first
        ' row loses five characters and becomes "T.b = 3", and a leading " OR " loses four.
        oItem = Me.lsvWhere.Items(0)

        If oItem.Text.ToLower.StartsWith(" and ") Then

            oItem.Text = oItem.Text.Substring(5, oItem.Text.Length - 5)
        ElseIf oItem.Text.ToLower.StartsWith(" or ") Then

            oItem.Text = oItem.Text.Substring(4, oItem.Text.Length - 4)
        End If


    End Sub

    Private Sub optAnd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAnd.CheckedChanged
        Me.sOp = " AND "
    End Sub

    Private Sub optOr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optOr.CheckedChanged
        Me.sOp = " OR "
    End Sub

    Private Sub cmdRemoveWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveWhere.Click
        Dim oItem As ListViewItem

        ' Only the first selected row is removed, even when several rows are selected.
        If Me.lsvWhere.SelectedItems.Count = 0 Then Exit Sub

        oItem = Me.lsvWhere.SelectedItems(0)

        Me.lsvWhere.Items.Remove(oItem)

        ' After a removal the row that moves into first place may still carry its joiner, so the
        ' same stripping as in cmdAddWhere is done again.
        If Me.lsvWhere.Items.Count = 0 Then
            Exit Sub
        Else
            oItem = Me.lsvWhere.Items(0)

            If oItem.Text.ToLower.StartsWith(" and ") Then

                oItem.Text = oItem.Text.Substring(5, oItem.Text.Length - 5)
            ElseIf oItem.Text.ToLower.StartsWith(" or ") Then

                oItem.Text = oItem.Text.Substring(4, oItem.Text.Length - 4)
            End If
        End If
    End Sub

    Private Sub frmDynamicParameter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
        ' The cut, copy, paste and insert-constants menu is attached only to the SQL text box.
        txtQuery.ContextMenu = mnuInserter

    End Sub

    ''' <summary>
    ''' Shows the dialog modally. Returns Nothing on Cancel, otherwise a two-element array of the
    ''' connection string "dsn|user|password|" and the query text. A non-empty sCon must hold at
    ''' least three pipe-separated parts, or the Split indexing throws.
    ''' </summary>
    Public Function ReturnSQLQuery(Optional ByVal sCon As String = "", _
    Optional ByVal sQuery As String = "") As String()

        If sCon.Length > 0 Then
            Me.UcDSN.cmbDSN.Text = sCon.Split("|")(0)
            Me.UcDSN.txtUserID.Text = sCon.Split("|")(1)
            Me.UcDSN.txtPassword.Text = sCon.Split("|")(2)
        End If

        ' An existing query opens the dialog on the advanced panel so that the saved SQL is shown
        ' rather than rebuilt.
        If sQuery.Length > 0 Then
            Me.txtQuery.Text = sQuery
            Me.grpAdvanced.BringToFront()
            Me.cmdAdvanced.Text = "Simple"
            Me.sMode = "Advanced"

        End If

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then
            Return Nothing
        End If

        ' The saved form always ends with a trailing pipe, so splitting it gives four parts, the
        ' last one empty. Indexes 0 to 2 are what the loaders read.
        sCon = Me.UcDSN.cmbDSN.Text & _
        "|" & Me.UcDSN.txtUserID.Text & _
        "|" & Me.UcDSN.txtPassword.Text & "|"

        Dim values(1) As String

        values(0) = sCon
        values(1) = Me.txtQuery.Text

        Return values
    End Function

    ''' <summary>
    ''' Loads any saved lookup for sKey under the given report (scheduleType "report") or package
    ''' ID, shows the dialog, then replaces the stored rows and returns "[table.column]". Cancel
    ''' returns String.Empty and writes nothing. Both IDs default to 99999 when not given.
    ''' </summary>
    Public Function AddParameterDynamicQuery(ByVal sKey As String, ByVal scheduleType As String, _
    Optional ByVal nReportID As Integer = 99999, Optional ByVal nPackID As Integer = 99999) As String

        ForDynamic = True

        Dim oRs As ADODB.Recordset
        Dim strCon, sCols, sVals, sSQL As String

        If scheduleType.ToLower = "report" Then
            sSQL = "SELECT * FROM DynamicAttr WHERE ReportID =" & nReportID
        Else
            sSQL = "SELECT * FROM DynamicAttr WHERE PackID =" & nPackID
        End If

        ' SQLPrepare is applied to the key before it is embedded inside quotes.
        sSQL &= " AND KeyParameter = '" & SQLPrepare(sKey) & "'"

        oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            ' With no saved row the dialog opens blank. Any error while reading the row is
            ' swallowed, so a bad stored connection string just leaves the fields partly filled.
            If oRs.EOF = False Then
                strCon = oRs("constring").Value

                Me.UcDSN.cmbDSN.Text = strCon.Split("|")(0)
                Me.UcDSN.txtUserID.Text = strCon.Split("|")(1)
                Me.UcDSN.txtPassword.Text = strCon.Split("|")(2)

                Me.txtQuery.Text = oRs("query").Value

                Me.grpAdvanced.BringToFront()
                Me.cmdAdvanced.Text = "Simple"
                Me.sMode = "advanced"

            End If

        Catch : End Try

        If oRs IsNot Nothing Then oRs.Close()

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then
            Return String.Empty
        End If

        strCon = Me.UcDSN.cmbDSN.Text & "|" & Me.UcDSN.txtUserID.Text & "|" & Me.UcDSN.txtPassword.Text & "|"

        ' The DELETE removes every DynamicAttr row for the report or package, not only rows for
        ' sKey. The unused ID is then set to 0 so that the new row belongs to one owner only.
        If scheduleType.ToLower = "report" Then
            clsMarsData.WriteData("DELETE FROM DynamicAttr WHERE ReportID =" & nReportID, True, False)
            nPackID = 0
        Else
            clsMarsData.WriteData("DELETE FROM DynamicAttr WHERE PackID=" & nPackID, True, False)
            nReportID = 0
        End If

        sCols = "DynamicID,KeyParameter,KeyColumn,ConString,Query,ReportID,PackID"

        ' Values are put in the column order listed in sCols. KeyColumn is stored as table.column,
        ' and every text value passes through SQLPrepare.
        sVals = clsMarsData.CreateDataID("", "") & ",'" & SQLPrepare(sKey) & "','" & SQLPrepare(cmbTable.Text & "." & cmbColumn.Text) & "','" & SQLPrepare(strCon) & "','" & SQLPrepare(txtQuery.Text) & "'," & nReportID & "," & nPackID

        sSQL = "INSERT INTO DynamicAttr(" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(sSQL, True, False)

        ' The brackets wrap the same table.column text that was stored as KeyColumn.
        Return "[" & cmbTable.Text & "." & Me.cmbColumn.Text & "]"

    End Function



    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.UserCancel = True
        Me.Close()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Only the dynamic-parameter path requires a table and a key column; ReturnSQLQuery
        ' accepts whatever query was parsed.
        If Me.ForDynamic = True Then
            If Me.cmbTable.Text.Length = 0 Then
                Me.ep.SetError(Me.cmbTable, "Please select the table that holds the key column")
                Me.cmbTable.Focus()
                Exit Sub
            ElseIf Me.cmbColumn.Text.Length = 0 Then
                Me.ep.SetError(Me.cmbColumn, "Please select the key column")
                Me.cmbColumn.Focus()
                Exit Sub
            End If
        End If

        ' OK starts disabled and is enabled only by a successful parse, so closing here means the
        ' current query ran at least once.
        UserCancel = False
        Me.Close()

    End Sub

    Private Sub cmdParse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParse.Click
        Dim oRs As ADODB.Recordset
        Dim oCon As ADODB.Connection
        Dim SQL As String
        Dim oItem As ListViewItem
        Dim oRes As DialogResult
        Dim oResults As frmDBResults
        Dim StartWhere As Integer
        Dim sColumnString As String
        Dim startColumn As Integer
        Dim ColumnPosition As Integer


        ' In simple mode, or when the query box is empty, the SQL is rebuilt from the pickers and
        ' filter rows, and earlier edits to txtQuery are replaced.
        If Me.sMode = "simple" Or Me.txtQuery.Text.Length = 0 Then

            If Me.cmbColumn.Text = "*" Then
                SQL = "SELECT "
            Else
                SQL = "SELECT DISTINCT "
            End If

            Me.txtQuery.Text = SQL & Me.cmbTable.Text & "." & Me.cmbColumn.Text & " FROM " & Me.cmbTable.Text

            If Me.lsvWhere.Items.Count > 0 Then
                Me.txtQuery.Text &= " WHERE "

                For Each oItem In lsvWhere.Items
                    Me.txtQuery.Text &= oItem.Text
                Next
            End If

        End If


        oRs = New ADODB.Recordset
        oCon = New ADODB.Connection

        ' The text after the first "where" is wrapped in parentheses. For example, "SELECT
        ' DISTINCT T.c FROM T WHERE a=1 OR b=2" gets "(" at the index of "where" plus 6, just
        ' after "WHERE ", and ")" at the end, giving "... WHERE (a=1 OR b=2)". The search is
        ' case-insensitive and does not check what kind of token it matches.
        If Me.txtQuery.Text.ToLower.IndexOf("where") > -1 Then

            StartWhere = Me.txtQuery.Text.ToLower.IndexOf("where") + Len("where") + 1
            Me.txtQuery.Text = Me.txtQuery.Text.Insert(StartWhere, "(")

            Me.txtQuery.Text &= ")"

        End If

        Try
            ' The query runs on a separate connection opened with the current UcDSN values, not
            ' through oData.
            oCon.Open(Me.UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, Me.UcDSN.txtPassword.Text)

            oRs.Open(Me.txtQuery.Text, oCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            oRes = MessageBox.Show("SQL parsed successfully! View Results?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If oRes = DialogResult.Yes Then
                oResults = New frmDBResults
                oResults._ShowResults(oRs)
            End If

            Me.cmdOK.Enabled = True

            Try
                ' When the query was typed by hand with no table or column picked, the table and
                ' column are taken from the text between DISTINCT (or SELECT) and FROM. For
                ' example, "SELECT DISTINCT Cust.Name FROM Cust" gives "Cust.Name", which splits
                ' into table Cust and column Name. A query without FROM, or a column list without
                ' a dot, leaves both boxes empty.
                If Me.cmbColumn.Text.Length = 0 And Me.cmbTable.Text.Length = 0 Then
                    If Me.txtQuery.Text.ToLower.IndexOf("distinct") > -1 Then
                        startColumn = Me.txtQuery.Text.ToLower.IndexOf("distinct") + Len("distinct")
                    Else
                        startColumn = Me.txtQuery.Text.ToLower.IndexOf("select") + Len("select")
                    End If

                    ColumnPosition = FromKeywordIndex(Me.txtQuery.Text)

                    sColumnString = Me.txtQuery.Text.Substring(startColumn, ColumnPosition - startColumn).Trim

                    If sColumnString.IndexOf(".") > -1 Then
                        Me.cmbTable.Text = sColumnString.Split(".")(0)
                        Me.cmbColumn.Text = sColumnString.Split(".")(1)
                    End If

                End If
            Catch : End Try
        Catch ex As Exception
            ' Any connection or query failure disables OK again, so a query that was broken after
            ' a successful parse can't be confirmed.
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            Me.cmdOK.Enabled = False
        Finally
            If oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
            If oCon.State = ADODB.ObjectStateEnum.adStateOpen Then oCon.Close()
        End Try


    End Sub

    Private Sub cmdAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvanced.Click
        Dim oItem As ListViewItem

        ' Switching to advanced always rebuilds the query text from the pickers, using DISTINCT
        ' even in star mode. Switching back to simple keeps txtQuery, but the next parse rebuilds
        ' it.
        If Me.cmdAdvanced.Text.ToLower = "&advanced" Then
            Me.grpAdvanced.BringToFront()
            Me.cmdAdvanced.Text = "&Simple"

            Me.txtQuery.Text = "SELECT DISTINCT " & Me.cmbTable.Text & "." & Me.cmbColumn.Text & " FROM " & Me.cmbTable.Text

            If Me.lsvWhere.Items.Count > 0 Then
                Me.txtQuery.Text &= " WHERE "

                For Each oItem In lsvWhere.Items
                    Me.txtQuery.Text &= oItem.Text
                Next
            End If

            Me.sMode = "advanced"
        Else
            Me.grpSimple.BringToFront()
            Me.cmdAdvanced.Text = "&Advanced"
            Me.sMode = "simple"
        End If
    End Sub


    Private Sub cmbWhere_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWhere.SelectedIndexChanged
        ' Picking a filter column refills the value box with that column's distinct values from
        ' the chosen table.
        oData.ReturnDistinctValues(Me.cmbValue, Me.UcDSN.cmbDSN.Text, Me.UcDSN.txtUserID.Text, Me.UcDSN.txtPassword.Text, Me.cmbWhere.Text, Me.cmbTable.Text)
    End Sub

    Private Sub cmbColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumn.SelectedIndexChanged
        ep.SetError(Me.cmbColumn, "")
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        ' Errors are ignored, for example Clipboard.SetText throwing when the combo box has no
        ' selected text.
        On Error Resume Next
        Dim oControl As Control = Me.ActiveControl

        If TypeOf oControl Is TextBox Then
            Dim oText As TextBox = oControl

            oText.Cut()
        ElseIf TypeOf oControl Is ComboBox Then
            Dim oCombo As ComboBox = oControl

            ' ComboBox has no Cut method, so the selected text is copied to the clipboard and
            ' cleared only when the copy raised no error.
            Clipboard.SetText(oCombo.SelectedText)
            If Err.Number = 0 Then oCombo.SelectedText = ""
        End If
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        On Error Resume Next
        Dim oControl As Control = Me.ActiveControl

        If TypeOf oControl Is TextBox Then
            Dim oText As TextBox = oControl

            oText.Copy()
        ElseIf TypeOf oControl Is ComboBox Then
            Dim oCombo As ComboBox = oControl

            Clipboard.SetText(oCombo.SelectedText)
        End If
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        On Error Resume Next
        Dim oControl As Control = Me.ActiveControl

        If TypeOf oControl Is TextBox Then
            Dim oText As TextBox = oControl

            oText.Paste()
        ElseIf TypeOf oControl Is ComboBox Then
            Dim oCombo As ComboBox = oControl

            oCombo.SelectedText = Clipboard.GetText
        End If
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        On Error Resume Next
        Dim oControl As Control = Me.ActiveControl

        If TypeOf oControl Is TextBox Then
            Dim oText As TextBox = oControl

            oText.SelectedText = ""
        ElseIf TypeOf oControl Is ComboBox Then
            Dim oCombo As ComboBox = oControl

            oCombo.SelectedText = ""
        End If
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        On Error Resume Next
        Dim oControl As Control = Me.ActiveControl

        If TypeOf oControl Is TextBox Then
            Dim oText As TextBox = oControl

            oText.SelectAll()
        ElseIf TypeOf oControl Is ComboBox Then
            Dim oCombo As ComboBox = oControl

            oCombo.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Opens the constants inserter for the current event ID. The ID is passed both to the
    ''' constructor and to the property.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim oInsert As New frmInserter(Me.m_eventID)
        oInsert.m_EventID = Me.m_eventID
        oInsert.GetConstants(Me, Nothing)
    End Sub


    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        ' Only text boxes support undo; for other active controls this does nothing.
        On Error Resume Next
        Dim oControl As Control = Me.ActiveControl

        If TypeOf oControl Is TextBox Then
            Dim oText As TextBox = oControl
            oText.Undo()
        End If

    End Sub


End Class
