''' <summary>
''' Asks for the registration details while frmCheckMaint finds the installed licence out of date.
''' OK hands them back; Cancel ends the setup, as frmMsg's Cancel does.
''' </summary>
Public Class frmLicense

    ''' <summary>
    ''' Shows the form modally and returns the typed details under First, Last, Company and License.
    ''' </summary>
    Public Function enterLicense() As Hashtable
        If Me.ShowDialog() <> DialogResult.OK Then End
        Dim reg As New Hashtable
        reg("First") = txtFirst.Text.Trim
        reg("Last") = txtLast.Text.Trim
        reg("Company") = txtCompany.Text.Trim
        reg("License") = txtLicense.Text.Trim
        Return reg
    End Function
End Class
