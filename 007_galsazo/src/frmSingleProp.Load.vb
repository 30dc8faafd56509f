Partial Public Class frmSingleProp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles the form's Load event, which fires once, before the form is first displayed.
    ''' </summary>
    Private Sub frmSingleProp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MarsGlobal.FormatForWinXP(Me)
    End Sub
End Class
