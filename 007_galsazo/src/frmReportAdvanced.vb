Imports Parse.Parser
Imports galsazo.My.Crystal11

Public Class frmReportAdvanced
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set before ShowDialog and cleared only by the OK button, so Cancel, Escape and any other
    ''' close count as a cancel; GetFormula reads it after the dialog closes to choose between
    ''' Nothing and the edited text.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Must be assigned by the caller before Parse is clicked, because cmdParse_Click writes the
    ''' parsed formula straight into this report.
    ''' </summary>
    Public oRpt As CRAXDRT.Report

    Private Sub frmReportAdvanced_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Loads the formula into the editor, then blocks on ShowDialog until OK or Cancel closes the
    ''' form. It returns the text as it stands at that moment.
    ''' </summary>
    Public Function GetFormula(ByVal sFormula As String, Optional ByVal IsDynamic As Boolean = False, _
    Optional ByVal sTables() As String = Nothing) As String
        txtSel.Text = sFormula

        If IsDynamic = True Then
            mnuDatabase.Enabled = True
        End If

        UserCancel = True
        ShowDialog()

        If UserCancel = True Then
            Return Nothing
        Else
            Return txtSel.Text
        End If


    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub mnuMars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMars.Click
        ' The inserter opens with its type already set to the constants list. It receives this
        ' form, so the chosen constant can go back into the editor.
        Dim oitem As New frmInserter(0)

        oitem.cmbType.Text = "@@BRILETEC Constants"
        oitem.GetConstants(Me, Nothing)
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        txtSel.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        txtSel.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        txtSel.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' Assigning an empty string removes only the selected text and leaves the clipboard alone,
        ' unlike Cut.
        txtSel.SelectedText = String.Empty
    End Sub

    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        txtSel.Undo()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        txtSel.SelectAll()
    End Sub

    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        Dim oData As New frmDataItems
        Dim sData As String

        sData = oData._GetDataItem(0)

        ' An empty result means no field was chosen, so the formula is left as it is; otherwise
        ' the field replaces the selection or goes in at the caret.
        If sData.Length > 0 Then
            txtSel.SelectedText = sData
        End If
    End Sub

    Private Sub cmdInsert_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdInsert.MouseUp
        ' The point is relative to the button, so the insert menu opens where the mouse was
        ' released over it.
        mnuSubInsert.Show(cmdInsert, New System.Drawing.Point(e.X, e.Y))
    End Sub

    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        mnuMars_Click(sender, e)
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        mnuDatabase_Click(sender, e)
    End Sub


    Private Sub cmdParse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParse.Click
        Dim oParse As New clsMarsParser

        Try
            ' The syntax is set before the formula so the report reads the parsed string as
            ' Crystal syntax. Any exception from parsing or from the report leaves OK disabled, so
            ' the dialog can't be confirmed with a formula that failed.
            oRpt.FormulaSyntax = CRAXDRT.CRFormulaSyntax.crCrystalSyntaxFormula
            oRpt.RecordSelectionFormula = oParse.ParseString(txtSel.Text, False, False)

            cmdOK.Enabled = True
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            cmdOK.Enabled = False
        End Try
    End Sub
End Class
