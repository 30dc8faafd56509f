''' <summary>
''' A message that closes by itself after the given number of seconds, for starts that no user
''' may be watching.
''' </summary>
Public Class frmAutoClose
    Inherits System.Windows.Forms.Form

    Dim lblMsg As New Label
    Dim WithEvents tmClose As New Timer
    ''' <summary>
    ''' Seconds still to wait. It is shown in the title and lowered by each tick.
    ''' </summary>
    Dim nLeft As Integer
    Dim sText As String

    Public Sub New()
        Dim cmdOK As New Button

        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(400, 150)
        Me.TopMost = True
        lblMsg.SetBounds(12, 12, 376, 90)
        cmdOK.Text = "&OK"
        cmdOK.DialogResult = DialogResult.OK
        cmdOK.SetBounds(313, 115, 75, 23)
        Me.Controls.Add(lblMsg)
        Me.Controls.Add(cmdOK)
        Me.AcceptButton = cmdOK
        tmClose.Interval = 1000
    End Sub

    Public Sub _ShowMsg(ByVal sMsg As String, ByVal nSeconds As Integer)
        lblMsg.Text = sMsg
        nLeft = nSeconds
        sText = Application.ProductName
        Me.Text = sText & " (" & nLeft & ")"
        tmClose.Start()

        ' ShowDialog blocks until the countdown or the OK button closes the form, so the timer is
        ' stopped only after that.
        Me.ShowDialog()

        tmClose.Stop()
    End Sub

    Private Sub tmClose_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmClose.Tick
        ' With nSeconds of 3 the title reads (3), then (2), (1) and (0), and the form closes on
        ' the third tick. A value of zero or less closes it on the first tick.
        nLeft -= 1
        Me.Text = sText & " (" & nLeft & ")"

        If nLeft <= 0 Then Me.Close()
    End Sub
End Class
