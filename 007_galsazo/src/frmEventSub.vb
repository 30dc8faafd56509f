Public Class frmEventSub
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by the OK button, so SetSubstitution saves
    ''' the list only after OK.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Marks whichever combo box is empty when Add is pressed. The two SelectedIndexChanged
    ''' handlers clear the mark.
    ''' </summary>
    Dim ep As ErrorProvider = New ErrorProvider


    Private Sub frmEventSub_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Fills the parameter list from the report file, loads the pairs saved for this report and
    ''' event, and shows the dialog modally. Unless the user cancels, it then replaces the saved
    ''' rows with the list as it stands.
    ''' </summary>
    Public Sub SetSubstitution(ByVal nReportID As Integer, ByVal nEventID As Integer)
        Try
            Dim oRs As ADODB.Recordset
            Dim oReportDoc As CRAXDRT.Report
            Dim SQL As String
            Dim SQLPars As String
            Dim reportPath As String
            Dim reportTitle As String
            Dim oParField As CRAXDRT.ParameterFieldDefinition
            Dim lstSubs As ListViewItem

            ' Column 0 is ReportTitle and column 1 is CachePath, which is why the path is read
            ' from index 1 below.
            oRs = clsMarsData.GetData("SELECT ReportTitle,CachePath FROM ReportAttr WHERE ReportID =" & nReportID, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs Is Nothing Then Exit Sub

            If oRs.EOF = True Then
                oRs.Close()
                Exit Sub
            Else
                reportPath = oRs(1).Value
                reportTitle = oRs(0).Value
                oRs.Close()
            End If

            oReportDoc = oApp.OpenReport(reportPath)

            ' Gives any code that reads greportItem this opened report.
            greportItem = oReportDoc

            ' A report with no parameters gets a message and returns before the dialog is shown,
            ' so its saved pairs are left as they are.
            If oReportDoc.ParameterFields.Count > 0 Then
                For Each oParField In oReportDoc.ParameterFields
                    cmbParName.Items.Add(oParField.ParameterFieldName)
                Next
            Else
                MessageBox.Show("This report does not contain any parameters", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            oRs = clsMarsData.GetData("SELECT * FROM EventSubAttr WHERE ReportID = " & nReportID & _
            " AND EventID =" & nEventID, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' Preloading the saved pairs means pressing OK with no edits writes the same pairs
            ' back.
            If Not oRs Is Nothing Then
                Do While oRs.EOF = False
                    lstSubs = New ListViewItem

                    lstSubs.Text = oRs("parname").Value
                    lstSubs.SubItems.Add(oRs("parvalue").Value)

                    Me.lsvSubs.Items.Add(lstSubs)

                    oRs.MoveNext()
                Loop
                oRs.Close()
            End If

            ' ShowDialog blocks until one of the buttons calls Close, so everything below runs
            ' only after the user is done.
            UserCancel = True
            Me.ShowDialog()
            If UserCancel = True Then Exit Sub

            ' Saving deletes every row for this report and event and then inserts one row per list
            ' item. Removed list items therefore disappear from the table, because it is replaced
            ' rather than merged.
            SQL = "DELETE FROM EventSubAttr WHERE ReportID = " & nReportID & _
            " AND EventID =" & nEventID

            clsMarsData.WriteData(SQL, True, False)

            Dim sCols As String = "EventSubID, ReportID, EventID, ParName, ParValue"

            For Each items As ListViewItem In Me.lsvSubs.Items
                ' Each row gets a new ID from CreateDataID. The values follow the order of sCols,
                ' and the two texts go through SQLPrepare before they are quoted.
                SQLPars = clsMarsData.CreateDataID("", "") & "," & _
                nReportID & "," & _
                nEventID & ",'" & _
                SQLPrepare(items.Text) & "','" & _
                SQLPrepare(items.SubItems(1).Text) & "'"

                SQL = "INSERT INTO EventSubAttr (" & sCols & ") VALUES (" & SQLPars & ")"

                ' A failed insert stops the loop. The rows already deleted stay deleted, and the
                ' remaining items are not written.
                If clsMarsData.WriteData(SQL, True, False) = False Then Exit Sub

            Next

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub cmdAddSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddSchedule.Click
        ' The parameter box can be typed into, but the value box is a drop-down list, so its text
        ' is always one of the six email fields or empty.
        If cmbParName.Text.Length = 0 Then
            ep.SetError(cmbParName, "Please select the parameter")
            cmbParName.Focus()
            Exit Sub
        ElseIf cmbParValue.Text.Length = 0 Then
            ep.SetError(cmbParValue, "Please select the substitute value")
            cmbParValue.Focus()
            Exit Sub
        End If

        ' Each parameter keeps at most one pair. An identical pair makes Add do nothing, and a
        ' pair with a different value for the same parameter is removed before the new one is
        ' added.
        For Each its As ListViewItem In Me.lsvSubs.Items
            If its.Text = Me.cmbParName.Text Then
                If its.SubItems(1).Text = cmbParValue.Text Then
                    Exit Sub
                Else
                    its.Remove()
                End If

            End If
        Next

        Dim lsv As ListViewItem = New ListViewItem

        lsv.Text = cmbParName.Text
        lsv.SubItems.Add(cmbParValue.Text)

        Me.lsvSubs.Items.Add(lsv)
    End Sub

    Private Sub cmbParName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbParName.SelectedIndexChanged
        Me.ep.SetError(sender, "")
    End Sub

    Private Sub cmbParValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbParValue.SelectedIndexChanged
        Me.ep.SetError(sender, "")
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        For Each item As ListViewItem In Me.lsvSubs.SelectedItems
            item.Remove()

        Next
    End Sub
End Class
