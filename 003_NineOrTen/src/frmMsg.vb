''' <summary>
''' The wait notice clsMain._StartServices shows while it installs and starts the scheduler, and
''' closes when that is done: the status window with a fixed text.
''' </summary>
Public Class frmMsg
    Inherits frmStatus

    Public Sub New()
        MyBase.New()
        Me.Label1.Text = "Setting up the BRILETEC scheduler. Please wait..."
    End Sub
End Class
