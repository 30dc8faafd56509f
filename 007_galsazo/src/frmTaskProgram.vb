''' <summary>
''' Task editor for a task that runs a program (ProgramPath, ProgramParameters, WindowStyle).
''' </summary>
Public Class frmTaskProgram
    Inherits frmTaskFields

    ''' <summary>
    ''' Added with AddField rather than AddColumn, so the base FillFields and WriteFields skip it
    ''' and the overrides below carry the WindowStyle column.
    ''' </summary>
    Dim cmbStyle As New ComboBox

    Public Sub New()
        MyBase.New("Run Program", "Program")
        AddColumn("Program", New TextBox, "ProgramPath")
        AddColumn("Parameters", New TextBox, "ProgramParameters")
        AddField("Window Style", cmbStyle)
        cmbStyle.DropDownStyle = ComboBoxStyle.DropDownList
        cmbStyle.Items.AddRange(New String() {"Normal", "Maximized", "Minimized", "Hidden"})
        cmbStyle.SelectedIndex = 0
    End Sub

    Protected Overrides Sub FillFields(ByVal oRs As ADODB.Recordset)
        MyBase.FillFields(oRs)
        ' A stored lower-case value such as "hidden" becomes "Hidden" and so matches a list item;
        ' a null column shows "Normal".
        cmbStyle.Text = StrConv(IsNull(oRs("windowstyle").Value, "Normal"), VbStrConv.ProperCase)
    End Sub

    Protected Overrides Sub WriteFields(ByVal oRs As ADODB.Recordset)
        MyBase.WriteFields(oRs)
        oRs("WindowStyle").Value = cmbStyle.Text.ToLower
    End Sub
End Class
