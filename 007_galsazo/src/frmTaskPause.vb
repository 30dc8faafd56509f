''' <summary>
''' Task editor for a task that waits PauseInt seconds.
''' </summary>
Public Class frmTaskPause
    Inherits frmTaskFields

    Public Sub New()
        MyBase.New("Wait/Pause", "Pause")
        CType(AddColumn("Pause (seconds)", New NumericUpDown, "PauseInt"), NumericUpDown).Maximum = 86400
    End Sub
End Class
