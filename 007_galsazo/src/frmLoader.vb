''' <summary>
''' The splash window that the editor's start shows while it sets itself up; SetMsg shows the
''' step under way.
''' </summary>
Public Class frmLoader
    Inherits System.Windows.Forms.Form

    Dim lblMsg As New Label

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.None
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(400, 80)
        Me.BackColor = Color.White
        Me.Text = Application.ProductName
        lblMsg.Dock = DockStyle.Fill
        lblMsg.TextAlign = ContentAlignment.MiddleCenter
        Me.Controls.Add(lblMsg)
    End Sub

    Public Sub SetMsg(ByVal sMsg As String)
        lblMsg.Text = sMsg

        If Me.Visible = False Then Me.Show()

        Me.Refresh()
    End Sub
End Class
