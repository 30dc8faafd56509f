Imports System.Security.Principal

''' <summary>
''' Gates the setup: Continue closes the dialog only when both boxes are ticked and the admin check
''' passes, while Cancel ends the process.
''' </summary>
Public Class frmMsg

    ''' <summary>
    ''' Adds a class-style bit to the window class only when the OS version is 5.1 or later.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim result As System.Windows.Forms.CreateParams = MyBase.CreateParams
            ' For example, version 5.0 matches Case 5 but fails Minor > 0, so the style is left
            ' unchanged, while 5.1 and 6.x both get the bit.
            Select Case System.Environment.OSVersion.Version.Major()
                Case 5
                    Select Case System.Environment.OSVersion.Version.Minor()
                        Case Is > 0 : result.ClassStyle = result.ClassStyle Or &H20000
                    End Select
                Case Is > 5
                    result.ClassStyle = result.ClassStyle Or &H20000
            End Select
            Return result
        End Get
    End Property

    Private Sub frmMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim msg As String = "Installation and configuration of BRILETEC, the service and its schedules must NOT be done using Windows XP REMOTE DESKTOP SERVICE, or TERMINAL SERVICES.  These products interfere with the security credentials required by BRILETEC and will cause unusual and spurious results. If you must use remote control software, we recommend VNC or pCAnywhere." & vbCrLf & vbCrLf & "Please ensure you are logged on as a LOCAL ADMINISTRATOR before completing the installation."
        txtMsg.Text = msg
        ' Collapses the selection so that the read-only message, which holds the first tab stop,
        ' is not shown highlighted.
        txtMsg.SelectionStart = 0
        txtMsg.SelectionLength = 0
    End Sub

    ''' <summary>
    ''' End stops the whole application at once, so cancelling ends the setup rather than just
    ''' closing this dialog.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        End
    End Sub

    ''' <summary>
    ''' Handles both check boxes, so Continue, which starts disabled, is enabled only while both
    ''' boxes are ticked.
    ''' </summary>
    Private Sub check1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles check1.CheckedChanged, check2.CheckedChanged
        If check1.Checked And check2.Checked Then
            cmdProceed.Enabled = True
        Else
            cmdProceed.Enabled = False
        End If
    End Sub

    Private Sub cmdProceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProceed.Click
        'Verify that the user is logged in as a member of the LOCAL ADMINISTRATOR group
        Try
            Dim is_admin As Boolean
            Dim usr_acc As System.Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent
            Dim win_principal As System.Security.Principal.WindowsPrincipal = New System.Security.Principal.WindowsPrincipal(usr_acc)
            ' Tests the current Windows identity for the built-in Administrators role; if the test
            ' fails, the dialog stays open.
            is_admin = win_principal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)
            If is_admin = False Then
                MessageBox.Show("You are not logged in as a member of the LOCAL ADMINISTRATOR group. Please login as a member of the LOCAL ADMINISTRATOR group before proceeding", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If
        Catch
        End Try

        ' Reached when the check passes, and also when it throws, because the empty Catch swallows
        ' the exception.
        Me.Close()
    End Sub
End Class
