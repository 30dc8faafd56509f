Partial Public Class frmDestinationSelect

    ''' <summary>
    ''' Tries the FTP server, user and password of the destination as the FTP browser connects:
    ''' plain FTP on port 21, or TLS/SSL as the FTP type says.
    ''' </summary>
    Private Sub cmdFTPTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFTPTest.Click
        Dim oFtp As New Xceed.Ftp.FtpClient

        Try
            Select Case cmbFTPType.Text
                Case "FTP - SSL 3.1 (TLS)"
                    oFtp.Connect(txtFTPServer.Text, Xceed.Ftp.AuthenticationMethod.Tls, Xceed.Ftp.VerificationFlags.None, Nothing)
                Case "FTP - SSL 3.0"
                    oFtp.Connect(txtFTPServer.Text, Xceed.Ftp.AuthenticationMethod.Ssl, Xceed.Ftp.VerificationFlags.None, Nothing)
                Case Else
                    oFtp.Connect(txtFTPServer.Text, 21)
            End Select

            oFtp.Login(txtFTPUsername.Text, txtFTPPassword.Text)
            oFtp.Disconnect()

            MessageBox.Show("Connected to the FTP server successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            _ErrorHandle("Could not connect to the specified FTP Server." & vbCrLf & ex.Message, Err.Number, "frmDestinationSelect.cmdFTPTest_Click", _GetLineNumber(ex.StackTrace), "Please check the provided server and credentials", False)
        End Try
    End Sub
End Class
