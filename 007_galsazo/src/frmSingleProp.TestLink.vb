' Runs a test query for a dynamic schedule's link, using a sample key value typed by the user, and
' shows the returned rows in frmDBResults. With "<Advanced>" selected, the SQL and the "|"
' separated connection string come from the DynamicLink row. Otherwise the query is built from the
' form's table, column and value combos, and UcDSN supplies the login. The sample value goes
' through ConvertToFieldType before being appended. Selecting the history or snapshots tab loads
' that tab's data.
Partial Public Class frmSingleProp
    Inherits System.Windows.Forms.Form

#Region " Function "
    Private Sub cmdTestLink_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTestLink.Click
        Dim sValue As String
        Dim SQLString As String
        Dim oRs As ADODB.Recordset
        Dim nReturn As String = Microsoft.VisualBasic.InputBox("Please provide a sample value for the parameter", _
        Application.ProductName)


        ' A cancelled InputBox also returns an empty string, so both end here before any
        ' connection is opened.
        If nReturn.Length = 0 Then Return




        Dim oCon As ADODB.Connection = New ADODB.Connection

        Try

            If cmbValue.Text = "<Advanced>" Then
                Dim SQL As String = "SELECT * FROM DynamicLink WHERE ReportID= " & Me.txtID.Text
                oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oRs.EOF = False Then
                    SQLString = oRs("linksql").Value
                    sValue = oRs("constring").Value
                End If

                Dim DSN As String
                Dim UserID As String
                Dim Password As String

                ' constring holds DSN, user ID and password separated by "|", e.g. "Sales|sa|pw".
                DSN = sValue.Split("|")(0)
                UserID = sValue.Split("|")(1)
                Password = sValue.Split("|")(2)

                oCon.Open(DSN, UserID, Password)

                nReturn = clsMarsData.ConvertToFieldType(SQLString, oCon, oRs("keycolumn").Value, nReturn)

                ' Any "where" in the stored SQL, in any letter case, makes the key filter an AND
                ' clause. For example, "... WHERE Paid=1" becomes "... WHERE Paid=1 AND
                ' Orders.CustID = 5".
                If SQLString.ToLower.IndexOf("where") > -1 Then
                    SQLString &= " AND " & oRs("keycolumn").Value & " = " & nReturn
                Else
                    SQLString &= " WHERE " & oRs("keycolumn").Value & " = " & nReturn
                End If

                oRs.Close()
            Else
                Dim DSN As String
                Dim UserID As String
                Dim Password As String

                DSN = Me.UcDSN.cmbDSN.Text
                UserID = Me.UcDSN.txtUserID.Text
                Password = Me.UcDSN.txtPassword.Text

                oCon.Open(DSN, UserID, Password)

                ' For example, value Email, table Orders, key CustID and sample 5 give "SELECT
                ' Email FROM Orders WHERE CustID = 5".
                SQLString = "SELECT " & Me.cmbValue.Text & " FROM " & Me.cmbTable.Text

                nReturn = clsMarsData.ConvertToFieldType(SQLString, oCon, Me.cmbColumn.Text, nReturn)

                SQLString &= " WHERE " & Me.cmbColumn.Text & " = " & nReturn
            End If

            oRs = New ADODB.Recordset

            oRs.Open(SQLString, oCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)


            Dim oRes As frmDBResults = New frmDBResults()

            oRes._ShowResults(oRs)
        Catch ex As Exception
            ' The SQL text is passed to the handler so the failing query is reported with the
            ' error.
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), SQLString, False)
        Finally
            ' Open may have failed, so the connection is closed only when it is open.
            If oCon.State = ADODB.ObjectStateEnum.adStateOpen Then oCon.Close()
        End Try
    End Sub


#End Region

    Private Sub tabProperties_SelectedTabChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.TabStripTabChangedEventArgs) Handles tabProperties.SelectedTabChanged
        Dim tabName As String = e.NewTab.Text

        Select Case tabName.ToLower
            Case "history"
                Dim oHis As New clsMarsScheduler
                Dim sortOrder As String

                If optAsc.Checked = True Then
                    sortOrder = " ASC "
                Else
                    sortOrder = " DESC"
                End If

                oHis.DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.REPORT, CInt(txtID.Text), sortOrder, False)
            Case "snapshots"
                ShowSnapshots()
        End Select
    End Sub
End Class
