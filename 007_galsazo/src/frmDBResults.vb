Public Class frmDBResults
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmDBResults_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Requeries the recordset, adds one column per field and one row per record, then closes the
    ''' recordset and shows the form modally; any exception goes to _ErrorHandle and the form is not
    ''' shown.
    ''' </summary>
    Public Sub _ShowResults(ByVal oRs As ADODB.Recordset)
        lsvResults.Items.Clear()

        'Setup columns
        Try
            ' Requery runs the query again, so reading starts at the first record even if the
            ' caller has already moved through the recordset.
            oRs.Requery()

            Dim oCol As ColumnHeader
            Dim oField As ADODB.Field

            For Each oField In oRs.Fields
                oCol = New ColumnHeader
                oCol.Text = oField.Name
                lsvResults.Columns.Add(oCol)
                ' Each column gets an equal share of the list width; with 557 pixels and four
                ' fields, each column is about 139 wide.
                oCol.Width = lsvResults.Width / oRs.Fields.Count
            Next

            ' On an empty result the method returns before the form is shown; the recordset is
            ' still closed on the way out.
            If oRs.EOF = True Then
                MessageBox.Show("The query did not return any values", Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

            Dim oItem As ListViewItem

            Do While oRs.EOF = False
                ' The first field's value becomes the item text, with nulls shown as empty; the
                ' other fields follow as subitems in field order.
                oItem = lsvResults.Items.Add(IsNull(oRs.Fields(0).Value, ""))

                Dim oField1 As ADODB.Field

                For iField As Integer = 1 To oRs.Fields.Count - 1
                    ' The first field is skipped by position here because it already supplies the
                    ' item text.
                    oField1 = oRs.Fields(iField)
                    oItem.SubItems.Add(IsNull(oField1.Value, ""))
                Next

                oRs.MoveNext()
            Loop

            ' Only the first three columns are fitted to their content; with fewer columns the
            ' index error is swallowed, and the columns already fitted keep their new width.
            Try
                lsvResults.Columns(0).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lsvResults.Columns(1).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lsvResults.Columns(2).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
            Catch : End Try

            oRs.Close()

            Me.ShowDialog()
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, "frmDBresults._ShowResults", _GetLineNumber(ex.StackTrace), "", False)
        Finally
            If oRs IsNot Nothing AndAlso (oRs.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then
                oRs.Close()
            End If
        End Try

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    Private Sub lsvResults_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvResults.Resize
        Dim oCol As ColumnHeader

        For Each oCol In lsvResults.Columns
            ' Whenever the anchored list resizes with the form, every column is reset to an equal
            ' share of the new width, replacing any widths fitted to content.
            oCol.Width = lsvResults.Width / lsvResults.Columns.Count
        Next
    End Sub

    Private Sub lsvResults_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvResults.SelectedIndexChanged

    End Sub
End Class
