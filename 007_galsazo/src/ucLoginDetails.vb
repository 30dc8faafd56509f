Option Strict Off
Option Explicit On

Imports Microsoft.Win32

Partial Public Class ucLoginDetails
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Shared error marker for the login fields; each field's TextChanged handler clears its mark,
    ''' and unchecking the login box clears all four.
    ''' </summary>
    Public ep As New ErrorProvider
    ''' <summary>
    ''' Optional button that any edit enables; while it is Nothing, edits only clear error marks.
    ''' </summary>
    Public cmdApply As Button
    Private oReg As RegistryKey = Registry.LocalMachine

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub chkLogin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkLogin.CheckedChanged

        ' The group is only enabled while the box is checked, so the fields can only be edited
        ' while a login is required.
        GroupBox2.Enabled = chkLogin.Checked

        If chkLogin.Checked Then
            'do we use default login credentials??
            Dim oUI As New clsMarsUI
            Dim bUseDefault As Boolean

            Try
                ' Any failure to read or convert the stored flag counts as not using defaults.
                bUseDefault = CBool(oUI.ReadRegistry("DefUse", 0))
            Catch
                bUseDefault = False
            End Try

            If bUseDefault = True Then
                Dim oSecurity As New clsMarsSecurity
                With oSecurity
                    ' Each stored default fills only an empty field, so values already entered are
                    ' kept; each fill also raises that field's change handler, which enables the
                    ' apply button.
                    If txtUserID.Text.Length = 0 Then txtUserID.Text = oUI.ReadRegistry("DefUsername", "")
                    Try
                        ' A failed password read is ignored, leaving the password blank while the
                        ' other defaults still load.
                        If txtPassword.Text.Length = 0 Then txtPassword.Text = oUI.ReadRegistry("DefPassword", "", True)
                    Catch : End Try

                    If txtServer.Text.Length = 0 Then txtServer.Text = oUI.ReadRegistry("DefServer", "")
                    If txtDatabase.Text.Length = 0 Then txtDatabase.Text = oUI.ReadRegistry("DefDatabase", "")
                    ' Because the list only accepts its own items, a stored type such as "ODBC
                    ' (RDO)" selects that item and runs the type-change handler, which relabels
                    ' and refills the server box.
                    If cmbDatabaseType.Text.Length = 0 Then cmbDatabaseType.Text = oUI.ReadRegistry("DefDatabaseType", "")
                End With
            End If
        End If

        ' Unchecking clears the marks but keeps the values typed into the fields.
        If chkLogin.Checked = False Then
            Me.ep.SetError(Me.txtUserID, String.Empty)
            Me.ep.SetError(Me.txtPassword, String.Empty)
            Me.ep.SetError(Me.txtServer, String.Empty)
            Me.ep.SetError(Me.txtDatabase, String.Empty)
        End If

    End Sub

    Private Sub txtUserID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserID.TextChanged
        ep.SetError(sender, String.Empty)

        If Not cmdApply Is Nothing Then
            cmdApply.Enabled = True
        End If
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        ep.SetError(sender, String.Empty)
        If Not cmdApply Is Nothing Then cmdApply.Enabled = True
    End Sub

    Private Sub txtServer_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtServer.TextChanged
        ep.SetError(sender, String.Empty)
        If Not cmdApply Is Nothing Then cmdApply.Enabled = True
    End Sub

    Private Sub txtDatabase_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDatabase.TextChanged
        ep.SetError(sender, String.Empty)
        If Not cmdApply Is Nothing Then cmdApply.Enabled = True
    End Sub

    Private Sub cmbDatabaseType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDatabaseType.SelectedIndexChanged

        Select Case cmbDatabaseType.Text
            Case "OLE DB (ADO)"
                Me.Label4.Text = "Server Name"
                txtServer.Items.Clear()
                txtServer.DropDownStyle = ComboBoxStyle.Simple
            Case "ODBC (RDO)"
                Me.Label4.Text = "DSN Name"
                ' The server box now lists DSNs and becomes an editable drop-down.
                clsMarsData.DataItem.GetDsns(txtServer)

                ' With an edition number below 8 and a source name present, the upgrade prompt is
                ' shown and the name is cleared.
                If gnEdition < 8 And txtServer.Text.Length > 0 Then
                    _NeedUpgrade(gEdition.CORPORATE)
                    txtServer.Items.Clear()
                    txtServer.Text = ""
                End If
                txtServer.DropDownStyle = ComboBoxStyle.DropDown
        End Select

    End Sub

    ''' <summary>
    ''' Runs on text change, not selection, so typing or picking a DSN is checked as well; clearing
    ''' the text raises this again, but the empty text stops any repeat.
    ''' </summary>
    Private Sub txtServer_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtServer.TextChanged
        If cmbDatabaseType.Text = "ODBC (RDO)" And gnEdition < 8 And txtServer.Text.Length > 0 Then
            _NeedUpgrade(gEdition.CORPORATE)
            txtServer.Items.Clear()
            txtServer.Text = ""
        End If
    End Sub
End Class
