''' <summary>
''' Asks for the static value of a dynamic schedule's key parameter. The value passed in is
''' offered first; when a report is given, the parameter's default values are listed too.
''' Returns the value entered, or "" when the user cancels.
''' </summary>
Public Class frmKeyParameter
    Inherits System.Windows.Forms.Form

    Dim lblKey As New Label
    Dim cmbValue As New ComboBox
    Dim UserCancel As Boolean = True

    Public Sub New()
        Dim cmdOK As New Button
        Dim cmdCancel As New Button

        Me.Text = "Key Parameter"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(320, 100)
        lblKey.SetBounds(12, 12, 296, 20)
        cmbValue.SetBounds(12, 35, 296, 21)
        cmdOK.Text = "&OK"
        cmdOK.SetBounds(152, 67, 75, 23)
        cmdCancel.Text = "&Cancel"
        cmdCancel.DialogResult = DialogResult.Cancel
        cmdCancel.SetBounds(233, 67, 75, 23)
        AddHandler cmdOK.Click, AddressOf cmdOK_Click
        Me.Controls.AddRange(New Control() {lblKey, cmbValue, cmdOK, cmdCancel})
        ' Enter runs cmdOK_Click, which refuses an empty value and keeps the dialog open.
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
    End Sub

    ''' <summary>
    ''' oRpt is late bound, and only ParameterFields, ParameterFieldName, NumberOfDefaultValues and
    ''' GetNthDefaultValue are used on it.
    ''' </summary>
    Public Function _GetParameterValue(ByVal oRpt As Object, ByVal sKey As String, ByVal sValue As String) As String
        lblKey.Text = "Value for the key parameter '" & sKey & "'"
        ' This is set before the list is filled, so the passed value stays in the box and is
        ' returned if OK is pressed without a change.
        cmbValue.Text = sValue

        If oRpt IsNot Nothing Then
            ' Any failure while reading the report ends the listing quietly; defaults added so far
            ' remain, and the dialog still opens.
            Try
                For Each oParam As Object In oRpt.ParameterFields
                    If oParam.ParameterFieldName = sKey Then
                        ' Default values are fetched by position from 1 up to
                        ' NumberOfDefaultValues.
                        For I As Integer = 1 To oParam.NumberOfDefaultValues
                            cmbValue.Items.Add(oParam.GetNthDefaultValue(I))
                        Next
                    End If
                Next
            Catch : End Try
        End If

        Me.ShowDialog()

        If UserCancel = True Then Return ""

        Return cmbValue.Text
    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        If cmbValue.Text.Length = 0 Then
            cmbValue.Focus()
            Return
        End If

        UserCancel = False
        Me.Close()
    End Sub
End Class
