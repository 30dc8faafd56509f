''' <summary>
''' A combo box that completes what is typed from its own items: after each key that adds text,
''' the first item starting with the text fills the box and the completed part is selected.
''' </summary>
Namespace Global.AutoCompleteCombo

    Public Class CompletionCombo
        Inherits System.Windows.Forms.ComboBox

        Protected Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)
            MyBase.OnKeyUp(e)

            Select Case e.KeyCode
                Case System.Windows.Forms.Keys.Back, System.Windows.Forms.Keys.Delete, System.Windows.Forms.Keys.Left, _
                System.Windows.Forms.Keys.Right, System.Windows.Forms.Keys.Up, System.Windows.Forms.Keys.Down, _
                System.Windows.Forms.Keys.Home, System.Windows.Forms.Keys.End, System.Windows.Forms.Keys.ShiftKey, _
                System.Windows.Forms.Keys.ControlKey, System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.Tab
                    Return
            End Select

            Dim sTyped As String = Me.Text
            Dim nIndex As Integer = Me.FindString(sTyped)

            If sTyped.Length = 0 Or nIndex < 0 Then Return

            Me.Text = Me.GetItemText(Me.Items(nIndex))
            Me.SelectionStart = sTyped.Length
            Me.SelectionLength = Me.Text.Length - sTyped.Length
        End Sub
    End Class
End Namespace
