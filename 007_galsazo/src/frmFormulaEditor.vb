''' <summary>
''' Keeps the named formulas of FormulaAttr (FormulaName, FormulaDef) that clsMarsParser expands.
''' GetName shows them, saves the one edited and returns its name ("" when cancelled).
''' </summary>
Public Class frmFormulaEditor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The combo is editable: choosing a listed name loads its definition, while a newly typed name
    ''' becomes a new formula when OK is pressed.
    ''' </summary>
    Dim WithEvents cmbName As New ComboBox
    Dim txtDef As New TextBox
    ''' <summary>
    ''' Set to False only when OK is pressed with a name, so closing the dialog any other way makes
    ''' GetName return "" without saving.
    ''' </summary>
    Dim UserCancel As Boolean = True

    Public Sub New()
        Dim lblName As New Label
        Dim cmdOK As New Button
        Dim cmdCancel As New Button

        Me.Text = "Formula Editor"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(420, 260)
        lblName.Text = "Formula Name"
        lblName.SetBounds(12, 15, 90, 20)
        cmbName.SetBounds(105, 12, 303, 21)
        txtDef.Multiline = True
        txtDef.ScrollBars = ScrollBars.Vertical
        txtDef.SetBounds(12, 42, 396, 175)
        cmdOK.Text = "&OK"
        cmdOK.SetBounds(252, 227, 75, 23)
        cmdCancel.Text = "&Cancel"
        cmdCancel.DialogResult = DialogResult.Cancel
        cmdCancel.SetBounds(333, 227, 75, 23)
        AddHandler cmdOK.Click, AddressOf cmdOK_Click
        Me.Controls.AddRange(New Control() {lblName, cmbName, txtDef, cmdOK, cmdCancel})
        Me.CancelButton = cmdCancel
    End Sub

    Public Function GetName() As String
        Dim oRs As ADODB.Recordset = OpenFormulas()

        Do While oRs.EOF = False
            cmbName.Items.Add(oRs("FormulaName").Value)
            oRs.MoveNext()
        Loop

        oRs.Close()

        Me.ShowDialog()

        If UserCancel = True Then Return ""

        oRs = OpenFormulas()

        Do While oRs.EOF = False
            ' Names are matched ignoring case, so typing TAX when Tax exists updates Tax's row,
            ' although TAX is what GetName returns.
            If String.Compare(oRs("FormulaName").Value, cmbName.Text, True) = 0 Then Exit Do

            oRs.MoveNext()
        Loop

        ' Reaching EOF means no name matched, so a new row is added with the typed name.
        If oRs.EOF = True Then
            oRs.AddNew()
            oRs("FormulaName").Value = cmbName.Text
        End If

        oRs("FormulaDef").Value = txtDef.Text
        oRs.Update()
        oRs.Close()

        Return cmbName.Text
    End Function

    Private Function OpenFormulas() As ADODB.Recordset
        Dim oRs As New ADODB.Recordset

        oRs.Open("SELECT * FROM FormulaAttr", gCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Return oRs
    End Function

    Private Sub cmbName_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbName.SelectedIndexChanged
        Dim oRs As ADODB.Recordset = OpenFormulas()

        Do While oRs.EOF = False
            ' The loop runs to the end without stopping, so if several rows carry the selected
            ' name, the last one's definition is the one shown.
            If oRs("FormulaName").Value = cmbName.Text Then txtDef.Text = IsNull(oRs("FormulaDef").Value, "")

            oRs.MoveNext()
        Loop

        oRs.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' An empty name keeps the dialog open.
        If cmbName.Text.Length = 0 Then
            cmbName.Focus()
            Return
        End If

        UserCancel = False
        Me.Close()
    End Sub
End Class
