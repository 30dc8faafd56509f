''' <summary>
''' Logs in to a remote installation: asks for a user of that system (offering the stored one),
''' checks it against the remote system database as the local login does, and keeps the login
''' that worked in the RemoteSysAttr row.
''' </summary>
Public Class frmRemoteLogin
    Inherits System.Windows.Forms.Form

    Dim txtUserID As New TextBox
    Dim txtPassword As New TextBox
    ''' <summary>
    ''' UserCancel starts True and only cmdOK_Click clears it, so closing the dialog any other way,
    ''' by Cancel, Escape or the title bar, makes CheckLogin return False without touching the
    ''' database.
    ''' </summary>
    Dim UserCancel As Boolean = True

    Public Sub New()
        Dim lblUser As New Label
        Dim lblPassword As New Label
        Dim cmdOK As New Button
        Dim cmdCancel As New Button

        Me.Text = "Remote login"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(300, 110)
        lblUser.Text = "User ID"
        lblUser.SetBounds(12, 15, 80, 20)
        txtUserID.SetBounds(95, 12, 190, 21)
        lblPassword.Text = "Password"
        lblPassword.SetBounds(12, 43, 80, 20)
        txtPassword.SetBounds(95, 40, 190, 21)
        txtPassword.PasswordChar = "*"c
        cmdOK.Text = "&OK"
        cmdOK.SetBounds(129, 75, 75, 23)
        cmdCancel.Text = "&Cancel"
        ' Cancel closes the dialog through its DialogResult, while OK closes it through
        ' cmdOK_Click, which first records that the user confirmed.
        cmdCancel.DialogResult = DialogResult.Cancel
        cmdCancel.SetBounds(210, 75, 75, 23)
        AddHandler cmdOK.Click, AddressOf cmdOK_Click
        Me.Controls.AddRange(New Control() {lblUser, txtUserID, lblPassword, txtPassword, cmdOK, cmdCancel})
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
    End Sub

    ''' <summary>
    ''' Prefills the boxes with the given user and password and shows the dialog modally. Once
    ''' confirmed, it scans the user table of the database file at sDatPath. The result is True only
    ''' when a user ID matches ignoring case and that user's decrypted password equals the typed one
    ''' exactly.
    ''' </summary>
    Public Function CheckLogin(ByVal sDatPath As String, ByVal nID As Integer, ByVal sUser As String, ByVal sPassword As String) As Boolean
        txtUserID.Text = sUser
        txtPassword.Text = sPassword

        Me.ShowDialog()

        If UserCancel = True Then Return False

        Dim oCon As New ADODB.Connection
        Dim oRs As New ADODB.Recordset
        Dim bFound As Boolean = False
        Dim bValid As Boolean = False

        Try
            oCon.Open("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sDatPath & ";Persist Security Info=False")
            oRs.Open("SELECT UserID, Password FROM BRILETECUsers", oCon, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' The loop stops at the first matching user ID, so a later duplicate is never checked.
            ' A null ID or password is compared as an empty string.
            Do While oRs.EOF = False And bFound = False
                If String.Compare(IsNull(oRs(0).Value, ""), txtUserID.Text, True) = 0 Then
                    bFound = True
                    bValid = (Decrypt(IsNull(oRs(1).Value, ""), "qwer][po") = txtPassword.Text)
                End If

                oRs.MoveNext()
            Loop

            oRs.Close()
            oCon.Close()
        Catch ex As Exception
            ' A failure to open the file or read the table is reported and counts as a failed
            ' login.
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
            Return False
        End Try

        ' Only a valid login is written back. The RemoteSysAttr row for nID gets the user name and
        ' the password encrypted with _EncryptDBValue. With no row for that ID, nothing is stored.
        If bValid = True Then
            oRs = New ADODB.Recordset
            oRs.Open(clsMarsData.MakeCommand("SELECT * FROM RemoteSysAttr WHERE RemoteID = ?", nID), , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

            If oRs.EOF = False Then
                oRs("UserName").Value = txtUserID.Text
                oRs("UserPassword").Value = _EncryptDBValue(txtPassword.Text)
                oRs.Update()
            End If

            oRs.Close()
        End If

        Return bValid
    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        UserCancel = False
        Me.Close()
    End Sub
End Class
