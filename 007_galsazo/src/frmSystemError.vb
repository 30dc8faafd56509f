''' <summary>
''' Shows an error that stopped the editor's start or its close-down, with its number and the line
''' label (Erl) it happened at, and writes it to the error log.
''' </summary>
Public Class frmSystemError
    Inherits System.Windows.Forms.Form

    Dim txtError As New TextBox

    Public Sub New()
        Dim cmdOK As New Button

        Me.Text = Application.ProductName & " - System Error"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(460, 220)
        txtError.Multiline = True
        txtError.ReadOnly = True
        txtError.ScrollBars = ScrollBars.Vertical
        txtError.SetBounds(12, 12, 436, 160)
        cmdOK.Text = "&OK"
        cmdOK.DialogResult = DialogResult.OK
        cmdOK.SetBounds(373, 184, 75, 23)
        Me.Controls.Add(txtError)
        Me.Controls.Add(cmdOK)
        Me.AcceptButton = cmdOK
    End Sub

    Public Sub showError(ByVal ex As Exception, ByVal nError As Integer, ByVal nLine As Integer)
        _ErrorHandle(ex.Message, nError, "Main", nLine, "", False)

        txtError.Text = "Error " & nError & " at line " & nLine & ":" & vbCrLf & ex.Message

        Me.ShowDialog()
    End Sub
End Class
