Imports ADODB
Imports System.Data.SqlClient
''' <summary>
''' A modal dialog that builds a lookup query joining a chosen value table to a fixed key table,
''' tests it against the source database, and writes the result to the DynamicLink table. Callers
''' enter through _AdvancedDynamicLinking to insert a new row or through _AdvancedDynamicEdit to
''' update an existing one.
''' </summary>
Public Class frmDynamicAdvanced
    ''' <summary>
    ''' Supplies GetTables, GetColumns and ReturnDistinctValues, which fill the combo boxes from the
    ''' source database.
    ''' </summary>
    Dim oData As New clsMarsData
    ''' <summary>
    ''' The connection fields are set by both entry methods before ShowDialog, and every database
    ''' call in the event handlers reads them.
    ''' </summary>
    Dim oDSN As String
    Dim oUser As String
    Dim oPassword As String
    ''' <summary>
    ''' The key table that the value table joins to; cmbTable_SelectedIndexChanged puts it first in
    ''' cmbSelTable.
    ''' </summary>
    Dim oTable1 As String
    ''' <summary>
    ''' The connector put in front of every WHERE condition after the first one, so that
    ''' concatenating the list items gives a valid clause.
    ''' </summary>
    Dim sOp As String = " AND "
    ''' <summary>
    ''' In "simple" mode, Parse rebuilds txtQuery from the combo boxes; in "advanced" mode it runs
    ''' the typed SQL as it stands.
    ''' </summary>
    Dim sMode As String = "simple"
    Dim sKeyColumn As String
    Dim sKeyParameter As String
    ''' <summary>
    ''' Set by the Cancel button; both entry methods also return early unless OK closed the dialog.
    ''' </summary>
    Dim UserCancel As Boolean

    Private Sub frmDynamicAdvanced_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Loads the DynamicLink row for nID into the dialog, shows it, and on OK updates that row. It
    ''' returns the final SQL, or an empty string if there is no recordset or the user cancels.
    ''' </summary>
    Public Function _AdvancedDynamicEdit(ByVal nID As Integer, ByVal sDSN As String, _
    ByVal sUser As String, ByVal sPassword As String, _
    ByVal sKey As String, ByVal sParameter As String, _
    Optional ByVal sType As String = "Report") As String
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim nStart As Integer
        Dim nEnd As Integer
        Dim SQLQuery As String
        Dim sUpdate As String
        Dim sWhere As String
        Dim oItem As ListViewItem
        Dim s() As String

        oDSN = sDSN
        oUser = sUser
        oPassword = sPassword
        sKeyColumn = sKey
        sKeyParameter = sParameter

        ' Any sType other than "Report" selects the row by PackID.
        If sType = "Report" Then
            SQL = "SELECT * FROM DynamicLink WHERE ReportID = " & nID
        Else
            SQL = "SELECT * FROM DynamicLink WHERE PackID = " & nID
        End If

        oRs = clsMarsData.GetData(SQL)

        ' A failed read returns before the dialog is shown, so nothing is saved.
        If oRs Is Nothing Then Return String.Empty

        ' With no matching row the dialog opens blank, and the UPDATE issued later matches no row.
        If oRs.EOF = False Then
            Try
                ' ValueColumn is stored as "Table.Column". "Orders.Name" gives table "Orders"; a
                ' value without a dot throws on index 1 below, so the whole value goes into the
                ' column box.
                cmbTable.Text = oRs("valuecolumn").Value.Split(".")(0)
            Catch
                cmbTable.Text = oRs("valuecolumn").Value
            End Try

            Try
                cmbColumn.Text = oRs("valuecolumn").Value.Split(".")(1)
            Catch
                cmbColumn.Text = oRs("valuecolumn").Value
            End Try

            Me.lblTable1.Text = IsNull(oRs("table1").Value, "")
            Me.lblTable2.Text = IsNull(oRs("table2").Value, "")
            cmbColumn1.Text = IsNull(oRs("joincolumn1").Value, "")
            cmbColumn2.Text = IsNull(oRs("joincolumn2").Value, "")
            If cmbColumn1.Text.StartsWith(lblTable1.Text & ".") Then cmbColumn1.Text = cmbColumn1.Text.Substring(lblTable1.Text.Length + 1)
            If cmbColumn2.Text.StartsWith(lblTable2.Text & ".") Then cmbColumn2.Text = cmbColumn2.Text.Substring(lblTable2.Text.Length + 1)
            oTable1 = Me.lblTable1.Text

            Me.txtQuery.Text = IsNull(oRs("linksql").Value, "")

            ' This path loads no table list, so the WHERE table chooser is filled from the two
            ' stored table names.
            Me.cmbSelTable.Items.Add(lblTable1.Text)
            Me.cmbSelTable.Items.Add(lblTable2.Text)

            ' WhereList is stored as pipe-terminated items, e.g. "A=1| AND B=2|"; the empty string
            ' after the last pipe is skipped.
            s = Convert.ToString(IsNull(oRs("wherelist").Value, "")).Split("|"c)

            If Not s Is Nothing Then
                For Each item As String In s
                    If item.Length > 0 Then
                        lsvWhere.Items.Add(item)
                    End If
                Next
            End If
        End If

        ' Edit mode opens in advanced mode, so Parse tests the stored SQL without rebuilding it.
        grpAdvanced.BringToFront()
        grpAdvanced.Visible = True
        Me.cmdAdvanced.Text = "&Simple"
        sMode = "advanced"

        ' Blocks until OK closes the form or Cancel dismisses it; the designer sets Cancel's
        ' DialogResult to Cancel.
        If Me.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return String.Empty

        If UserCancel = True Then Return String.Empty

        sWhere = String.Empty

        ' Rebuilds the same pipe-terminated format that is read back on load.
        For Each oItem In Me.lsvWhere.Items
            sWhere &= oItem.Text & "|"
        Next

        ' Takes the select list to recover the value column. For "SELECT DISTINCT Orders.Name FROM
        ' Orders ...", nStart is 7+8=15 and the trimmed text before "FROM" is "Orders.Name". The
        ' query must contain "from", or Substring throws.
        If Me.txtQuery.Text.ToLower.IndexOf("distinct") > -1 Then
            nStart = Me.txtQuery.Text.ToLower.IndexOf("distinct") + "distinct".Length
        Else
            nStart = Me.txtQuery.Text.ToLower.IndexOf("select") + "select".Length
        End If

        nEnd = FromKeywordIndex(Me.txtQuery.Text)

        SQLQuery = Me.txtQuery.Text.Substring(nStart, nEnd - nStart).Trim

        ' Only a qualified select list overrides the table and column boxes; an unqualified one
        ' leaves the loaded values in place.
        If SQLQuery.IndexOf(".") > -1 Then
            cmbTable.Text = SQLQuery.Split("."c)(0)
            cmbColumn.Text = SQLQuery.Split("."c)(1)
        End If

        ' ConString keeps DSN, user and password as one pipe-joined string, in the same order that
        ' the methods of this form pass them to GetTables and Open.
        sUpdate = "LinkSQL = '" & SQLPrepare(Me.txtQuery.Text) & "'," & _
        "ConString ='" & SQLPrepare(oDSN & "|" & oUser & "|" & oPassword) & "'," & _
        "KeyColumn = '" & SQLPrepare(sKeyColumn) & "'," & _
        "KeyParameter = '" & SQLPrepare(sKeyParameter) & "'," & _
        "ValueColumn = '" & SQLPrepare(Me.cmbTable.Text & "." & cmbColumn.Text) & "'," & _
        "Table1 = '" & SQLPrepare(lblTable1.Text) & "'," & _
        "Table2 = '" & SQLPrepare(lblTable2.Text) & "'," & _
        "JoinColumn1 = '" & SQLPrepare(cmbColumn1.Text) & "'," & _
        "JoinColumn2 = '" & SQLPrepare(cmbColumn2.Text) & "'," & _
        "WhereList = '" & SQLPrepare(sWhere) & "'"

        If sType = "Report" Then
            SQL = "UPDATE DynamicLink SET " & sUpdate & " WHERE ReportID = " & nID
        Else
            SQL = "UPDATE DynamicLink SET " & sUpdate & " WHERE PackID = " & nID
        End If

        clsMarsData.WriteData(SQL, True, False)

        Return Me.txtQuery.Text
    End Function

    ''' <summary>
    ''' Creates a new definition for key table sTable1. It fills the value-table list and the
    ''' key-table join columns, shows the dialog, and on OK inserts a new DynamicLink row, returning
    ''' the SQL, or an empty string on cancel.
    ''' </summary>
    Public Function _AdvancedDynamicLinking(ByVal sDSN As String, ByVal sUser As String, ByVal sPassword As String, ByVal sTable1 As String, ByVal sKey As String, ByVal sParameter As String) As String

        oDSN = sDSN
        oUser = sUser
        oPassword = sPassword
        oTable1 = sTable1
        sKeyColumn = sKey
        sKeyParameter = sParameter

        ' The key table is fixed for this dialog, so it is shown as a label and not offered as a
        ' choice.
        Me.lblTable1.Text = oTable1
        oData.GetTables(Me.cmbTable, sDSN, sUser, sPassword)
        ' Join column 1 always comes from the key table; join column 2 is filled once a value
        ' table is picked.
        oData.GetColumns(Me.cmbColumn1, sDSN, sTable1, sUser, sPassword)
        If Me.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return String.Empty

        If UserCancel = True Then Return String.Empty


        Dim SQL As String
        Dim sVals As String
        Dim sCols As String
        Dim sWhere As String

        Dim oItem As ListViewItem

        For Each oItem In Me.lsvWhere.Items
            sWhere &= oItem.Text & "|"
        Next

        ' The column order here must match the value order built in sVals below.
        sCols = "LinkID,ReportID,LinkSQL,ConString," & _
        "KeyColumn,KeyParameter, " & _
        "ValueColumn,Table1,Table2,JoinColumn1,JoinColumn2,WhereList,PackID"

        ' The value from CreateDataID becomes LinkID, and 99999 is written to both ReportID and
        ' PackID.
        sVals = clsMarsData.CreateDataID("", "") & "," & _
        99999 & ",'" & _
        SQLPrepare(Me.txtQuery.Text) & "','" & _
        SQLPrepare(oDSN & "|" & oUser & "|" & oPassword) & "','" & _
        SQLPrepare(sKeyColumn) & "','" & _
        SQLPrepare(sKeyParameter) & "','" & _
        SQLPrepare(Me.cmbTable.Text & "." & cmbColumn.Text) & "','" & _
        SQLPrepare(Me.lblTable1.Text) & "','" & _
        SQLPrepare(Me.lblTable2.Text) & "','"

        ' Unlike the edit path, this path stores the join columns qualified with their table
        ' names, e.g. "Customers.ID".
        sVals &= SQLPrepare(Me.lblTable1.Text & "." & Me.cmbColumn1.Text) & "','" & _
        SQLPrepare(Me.lblTable2.Text & "." & Me.cmbColumn2.Text) & "','" & _
        SQLPrepare(sWhere) & "',99999"

        SQL = "INSERT INTO DynamicLink (" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(SQL, True, False)

        Return Me.txtQuery.Text
    End Function

    ''' <summary>
    ''' Choosing a value table reloads both the value-column and join-column-2 lists, makes it the
    ''' second join table, and resets the WHERE table chooser to the key table and this table.
    ''' </summary>
    Private Sub cmbTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTable.SelectedIndexChanged
        oData.GetColumns(Me.cmbColumn, oDSN, Me.cmbTable.Text, oUser, oPassword)
        oData.GetColumns(cmbColumn2, oDSN, cmbTable.Text, oUser, oPassword)

        Me.lblTable2.Text = cmbTable.Text

        ' gTables(1) receives the chosen value table.
        gTables(1) = Me.cmbTable.Text

        cmbSelTable.Items.Clear()
        cmbSelTable.Items.Add(oTable1)
        cmbSelTable.Items.Add(cmbTable.Text)

    End Sub

    Private Sub cmbSelTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSelTable.SelectedIndexChanged
        'check which table has been selected
        'and return its columns
        oData.GetColumns(cmbWhere, oDSN, Me.cmbSelTable.Text, oUser, oPassword)

    End Sub


    Private Sub cmbWhere_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWhere.SelectedIndexChanged
        'user has selected the column that we must return values for
        oData.ReturnDistinctValues(cmbValue, oDSN, oUser, oPassword, cmbWhere.Text, cmbSelTable.Text)

    End Sub

    ''' <summary>
    ''' Adds one condition to lsvWhere from the chosen table, column, operator and value, checking
    ''' the column and operator first through the ErrorProvider.
    ''' </summary>
    Private Sub cmdAddWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddWhere.Click
        'validate entry
        Dim s As String = ""
        Dim nDataType As Integer
        Dim oListItem As ListViewItem
        Dim oItem As clsMyList

        If Me.cmbWhere.Text = "" Then
            ep.SetError(Me.cmbWhere, "Please select the column name")
            Return
        ElseIf Me.cmbOperator.Text = "" Then
            ep.SetError(Me.cmbOperator, "Please select the operator")
            Return
        End If

        ' The first condition gets no connector; later ones start with sOp, e.g. " AND
        ' Orders.Qty>5".
        If lsvWhere.Items.Count > 0 Then
            s = sOp
        End If


        Select Case cmbOperator.Text.ToLower
            Case "begins with"
                ' The pattern operators become LIKE or NOT LIKE. "begins with" plus "Sm" gives
                ' "Orders.Name LIKE 'Sm%'".
                lsvWhere.Items.Add(s & cmbSelTable.Text & "." & cmbWhere.Text & " LIKE '" & SQLPrepare(cmbValue.Text) & "%'")
                Exit Select
            Case "ends with"
                lsvWhere.Items.Add(s & cmbSelTable.Text & "." & cmbWhere.Text & " LIKE '%" & SQLPrepare(cmbValue.Text) & "'")
                Exit Select
            Case "contains"
                lsvWhere.Items.Add(s & cmbSelTable.Text & "." & cmbWhere.Text & " LIKE '%" & SQLPrepare(cmbValue.Text) & "%'")
                Exit Select
            Case "does not contain"
                lsvWhere.Items.Add(s & cmbSelTable.Text & "." & cmbWhere.Text & " NOT LIKE '%" & SQLPrepare(cmbValue.Text) & "%'")
                Exit Select
            Case "does not begin with"
                lsvWhere.Items.Add(s & cmbSelTable.Text & "." & cmbWhere.Text & " NOT LIKE '" & SQLPrepare(cmbValue.Text) & "%'")
                Exit Select
            Case "does not end with"
                lsvWhere.Items.Add(s & cmbSelTable.Text & "." & cmbWhere.Text & " NOT LIKE '%" & SQLPrepare(cmbValue.Text) & "'")
                Exit Select
            Case "is empty"
                ' The empty tests treat both NULL and the empty string as empty, so no value is
                ' used.
                lsvWhere.Items.Add(s & "(" & cmbSelTable.Text & "." & cmbWhere.Text & " IS NULL OR " & _
                cmbSelTable.Text & "." & cmbWhere.Text & " ='')")
            Case "is not empty"
                Me.cmbValue.Enabled = False
                lsvWhere.Items.Add(s & "(" & cmbSelTable.Text & "." & cmbWhere.Text & " IS NOT NULL AND " & _
                cmbSelTable.Text & "." & cmbWhere.Text & " <> '')")
            Case Else

                ' Reads the column's type code from the list item of that name, so a column must be
                ' one of the list's, picked or typed.
                Dim nIndex As Integer = cmbWhere.FindStringExact(cmbWhere.Text)

                If nIndex < 0 Then
                    ep.SetError(Me.cmbWhere, "Please select the column name")
                    Return
                End If

                oItem = cmbWhere.Items(nIndex)

                nDataType = oItem.ItemData

                If nDataType = 8 Or nDataType = 129 Or nDataType = 201 _
                Or nDataType = 203 Or nDataType = 200 Or nDataType = 202 Or _
                nDataType = 130 Then 'need quotes for strings
                    ' The operator is joined without spaces, e.g. "Orders.Name='Smith'" or, for
                    ' other types, "Orders.Qty>=5".
                    lsvWhere.Items.Add(s & cmbSelTable.Text & "." & cmbWhere.Text & cmbOperator.Text & "'" & SQLPrepare(cmbValue.Text) & "'")
                Else
                    lsvWhere.Items.Add(s & cmbSelTable.Text & "." & cmbWhere.Text & cmbOperator.Text & cmbValue.Text)
                End If
        End Select

        ep.SetError(lsvWhere, "")

        ' Strips a leading " AND " or " OR " from the first item, so the concatenated list never
        ' starts with a connector.
        oListItem = lsvWhere.Items(0)

        If oListItem.Text.ToLower.StartsWith(" and ") Then
            oListItem.Text = oListItem.Text.Substring(5, oListItem.Text.Length - 5)
        ElseIf oListItem.Text.ToLower.StartsWith(" or ") Then
            oListItem.Text = oListItem.Text.Substring(4, oListItem.Text.Length - 4)
        End If

    End Sub


    ''' <summary>
    ''' Removes the selected condition. If the new first item then starts with a connector, that
    ''' connector is stripped: removing "A=1" from "A=1", " AND B=2" leaves "B=2".
    ''' </summary>
    Private Sub cmdRemoveWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveWhere.Click
        Dim oItem As ListViewItem

        If Me.lsvWhere.SelectedItems.Count = 0 Then Return

        oItem = lsvWhere.SelectedItems(0)

        lsvWhere.Items.Remove(oItem)

        If Me.lsvWhere.Items.Count = 0 Then Return

        oItem = lsvWhere.Items(0)

        If oItem.Text.ToLower.StartsWith(" and ") Then
            oItem.Text = oItem.Text.Substring(5, oItem.Text.Length - 5)
        ElseIf oItem.Text.ToLower.StartsWith(" or ") Then
            oItem.Text = oItem.Text.Substring(4, oItem.Text.Length - 4)
        End If

    End Sub

    ''' <summary>
    ''' Tests the query by opening it. Success enables OK and failure disables it, so OK is only
    ''' reachable while the last test passed.
    ''' </summary>
    Private Sub cmdParse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParse.Click
        Dim oRS As ADODB.Recordset
        Dim oCon As ADODB.Connection
        Dim res As DialogResult
        Dim oItem As ListViewItem
        Dim nStart As Integer
        Dim nEnd As Integer
        Dim SQLQuery As String

        ' In simple mode the SQL is rebuilt each time. Its WHERE items are concatenated directly
        ' because every item after the first carries its own connector.
        If sMode = "simple" Then
            Me.txtQuery.Text = "SELECT DISTINCT " & cmbTable.Text & _
                "." & cmbColumn.Text & _
                " FROM " & cmbTable.Text & _
                " INNER JOIN " & lblTable1.Text & _
                " ON " & lblTable1.Text & "." & cmbColumn1.Text & _
                " = " & lblTable2.Text & _
                "." & cmbColumn2.Text

            'add the where clause
            If Me.lsvWhere.Items.Count > 0 Then
                Me.txtQuery.Text &= " WHERE "

                For Each oItem In Me.lsvWhere.Items
                    Me.txtQuery.Text &= oItem.Text
                Next
            End If
        End If

        oRS = New ADODB.Recordset
        oCon = New ADODB.Connection

        Try
            oCon.Open(oDSN, oUser, oPassword)
            ' A forward-only, read-only recordset is enough to prove that the database accepts the
            ' SQL and to show the rows.
            oRS.Open(Me.txtQuery.Text, oCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            res = MessageBox.Show("SQL parsed successfully! View Results?", Application.ProductName, _
            MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If res = DialogResult.Yes Then
                Dim oData As New frmDBResults

                oData._ShowResults(oRS)

            End If

            ' Same select-list extraction as on save, so hand-edited SQL updates the table and
            ' column that will be stored.
            If Me.txtQuery.Text.ToLower.IndexOf("distinct") > -1 Then
                nStart = Me.txtQuery.Text.ToLower.IndexOf("distinct") + "distinct".Length
            Else
                nStart = Me.txtQuery.Text.ToLower.IndexOf("select") + "select".Length
            End If

            nEnd = FromKeywordIndex(Me.txtQuery.Text)

            SQLQuery = Me.txtQuery.Text.Substring(nStart, nEnd - nStart).Trim

            If SQLQuery.IndexOf(".") > -1 Then
                cmbTable.Text = SQLQuery.Split("."c)(0)
                cmbColumn.Text = SQLQuery.Split("."c)(1)
            End If

            cmdOK.Enabled = True

        Catch ex As Exception
            ' Any failure, whether connecting, running the SQL or extracting the select list,
            ' lands here and keeps OK disabled.
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            cmdOK.Enabled = False
        Finally
            If (oRS.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then oRS.Close()
            If (oCon.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then oCon.Close()
        End Try
    End Sub


    ''' <summary>
    ''' The button caption holds the mode. The two group boxes share one location, so BringToFront
    ''' decides which one shows.
    ''' </summary>
    Private Sub cmdAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvanced.Click
        Dim oItem As ListViewItem

        If Me.cmdAdvanced.Text.ToLower = "&advanced" Then
            grpAdvanced.BringToFront()
            Me.cmdAdvanced.Text = "&Simple"
            ' Entering advanced mode seeds the editor from the simple choices and overwrites
            ' earlier text.
            Me.txtQuery.Text = "SELECT DISTINCT " & cmbTable.Text & _
                "." & cmbColumn.Text & _
                " FROM " & cmbTable.Text & _
                " INNER JOIN " & lblTable1.Text & _
                " ON " & lblTable1.Text & "." & cmbColumn1.Text & _
                " = " & lblTable2.Text & _
                "." & cmbColumn2.Text

            'add the where clause
            If Me.lsvWhere.Items.Count > 0 Then
                Me.txtQuery.Text &= " WHERE "

                For Each oItem In Me.lsvWhere.Items
                    Me.txtQuery.Text &= oItem.Text
                Next
            End If

            sMode = "advanced"
        Else
            ' Going back to simple mode means the next Parse regenerates the SQL and discards hand
            ' edits, hence the confirmation.
            If MessageBox.Show("Contiuning will lose any customization you might have made to the SQL Query. Continue?", _
            Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No _
            Then Return

            grpSimple.BringToFront()
            Me.cmdAdvanced.Text = "&Advanced"
            sMode = "simple"
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmbColumn1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumn1.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' The empty tests take no value, so the value box is cleared and disabled for them.
    ''' </summary>
    Private Sub cmbOperator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOperator.SelectedIndexChanged
        Select Case Me.cmbOperator.Text.ToLower
            Case "is empty", "is not empty"
                Me.cmbValue.Text = ""
                Me.cmbValue.Enabled = False
            Case Else
                Me.cmbValue.Enabled = True
        End Select
    End Sub
End Class
