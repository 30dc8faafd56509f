''' <summary>
''' The small progress window frmDataStorage._CreateDatabase shows while it builds the database;
''' Label1 carries the step being run.
''' </summary>
Public Class frmStatus
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label

    Public Sub New()
        MyBase.New()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Controls.Add(Me.Label1)
        Me.ClientSize = New System.Drawing.Size(320, 60)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "BRILETEC Installer"
    End Sub
End Class
