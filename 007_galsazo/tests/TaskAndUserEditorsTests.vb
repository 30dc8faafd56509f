Imports System.Windows.Forms
Imports galsazo
Imports Xunit

''' <summary>
''' A new user added in the user manager.
''' </summary>
Partial Public Class GalsazoTests
    ' The administrator adds a user and applies it with the role that Add User puts in the box.
    <Fact>
    Public Sub NewUserKeepsTheRoleThatAddUserOffers()
        StartAsMainDoes()
        gUser = "BRILETECAdmin"
        Dim f As New frmUserManager
        Try
            f.Show()
            Pump()
            f.cmdAddUser.PerformClick()
            f.txtFirstName.Text = "Jane"
            f.txtLastName.Text = "Doe"
            f.txtUserID.Text = "jdoe"
            f.txtPassword.Text = "secret"
            f.cmdApply.PerformClick()
        Finally
            f.Close()
            gUser = Nothing
        End Try

        Assert.Equal("User", CStr(Sql("SELECT UserRole FROM BRILETECUsers WHERE UserID = 'jdoe'")))
    End Sub
End Class
