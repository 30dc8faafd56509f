''' <summary>
''' The installer step that frmMain's Continue starts on its own thread: the remote-desktop and
''' administrator warning (frmMsg), the maintenance licence check (frmCheckMaint), then the
''' product's installer package beside Setup.exe through msiexec. The wizard ends with it.
''' </summary>
Public Class clsMain

    Public Sub InitInstaller()
        Try
            Dim oMsg As New frmMsg
            oMsg.ShowDialog()
            Dim oCheck As New frmCheckMaint
            oCheck.Check()
            Dim sPackages As String() = IO.Directory.GetFiles(Application.StartupPath, "*.msi")
            If sPackages.Length = 0 Then Throw New IO.FileNotFoundException("The installer package (.msi) was not found in " & Application.StartupPath)
            Process.Start("msiexec", "/i """ & sPackages(0) & """").WaitForExit()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "BRILETEC Installer", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Application.Exit()
    End Sub
End Class
