Partial Class AlertCustom

    ''' <summary>
    ''' Hands the address to the shell, which opens it in the default browser.
    ''' </summary>
    Private Sub linkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("http://www.devcomponents.com")
    End Sub

End Class
