''' <summary>
''' Asks for the first administrator when the system has none besides the built-in account, and
''' saves it through clsMarsUsers.AddUser with the Administrator role.
''' </summary>
Public Class frmSetupAdmin
    Inherits System.Windows.Forms.Form

    Dim txtUserID As New TextBox
    Dim txtFirstName As New TextBox
    Dim txtLastName As New TextBox
    Dim txtPassword As New TextBox
    Dim txtConfirm As New TextBox
    ''' <summary>
    ''' Cleared at the start of each OK click, so only the message for the current first failure
    ''' shows.
    ''' </summary>
    Dim ep As New ErrorProvider

    Public Sub New()
        Dim cmdOK As New Button
        Dim cmdCancel As New Button
        ' Vertical offset of the next row; each of the five rows adds 28, so the buttons sit at
        ' 160 and the client height is 194.
        Dim nTop As Integer = 12

        Me.Text = "Set up the administrator"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        txtPassword.PasswordChar = "*"c
        txtConfirm.PasswordChar = "*"c

        ' Each pair holds the label text and its text box, laid out as one row.
        For Each oField As Object() In New Object()() {New Object() {"User ID", txtUserID}, _
            New Object() {"First Name", txtFirstName}, New Object() {"Last Name", txtLastName}, _
            New Object() {"Password", txtPassword}, New Object() {"Confirm Password", txtConfirm}}
            Dim lbl As New Label

            lbl.Text = oField(0)
            lbl.SetBounds(12, nTop + 3, 110, 20)
            CType(oField(1), Control).SetBounds(125, nTop, 200, 21)
            Me.Controls.Add(lbl)
            Me.Controls.Add(oField(1))
            nTop += 28
        Next

        cmdOK.Text = "&OK"
        cmdCancel.Text = "&Cancel"
        ' Cancel closes the dialog through its DialogResult; OK has none, so the form stays open
        ' until cmdOK_Click closes it.
        cmdCancel.DialogResult = DialogResult.Cancel
        cmdOK.SetBounds(170, nTop + 8, 75, 23)
        cmdCancel.SetBounds(250, nTop + 8, 75, 23)
        AddHandler cmdOK.Click, AddressOf cmdOK_Click
        Me.Controls.Add(cmdOK)
        Me.Controls.Add(cmdCancel)
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
        Me.ClientSize = New Size(340, nTop + 42)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        ep.Clear()

        ' The checks run in order and stop at the first failure; first and last names are
        ' optional.
        If txtUserID.Text.Length = 0 Then
            ep.SetError(txtUserID, "Please enter the user ID")
            Return
        ElseIf txtPassword.Text.Length = 0 Then
            ep.SetError(txtPassword, "Please enter the password")
            Return
        ElseIf txtPassword.Text <> txtConfirm.Text Then
            ep.SetError(txtConfirm, "The passwords do not match")
            Return
        End If

        Dim oUser As New clsMarsUsers

        ' The form closes only when AddUser reports success; otherwise it stays open with the
        ' fields intact.
        If oUser.AddUser(txtUserID.Text, txtPassword.Text, txtFirstName.Text, txtLastName.Text, "Administrator", False) = True Then
            Me.Close()
        End If
    End Sub
End Class
