Public Class frmSMTP
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by cmdOK. _AddServer and _EditServer read it
    ''' after ShowDialog returns to decide whether to write to the database.
    ''' </summary>
    Dim UserCancel As Boolean
    Dim oData As New clsMarsData
    ''' <summary>
    ''' Marks txtName when cmdOK finds a duplicate name, and txtName_TextChanged clears the mark.
    ''' </summary>
    Dim ep As New ErrorProvider
    ''' <summary>
    ''' Holds "Add" or "Edit", set before ShowDialog, so that cmdOK_Click checks for duplicate names
    ''' only when adding.
    ''' </summary>
    Dim Mode As String

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True

        Me.Close()
    End Sub

    Public Sub _AddServer()

        Mode = "Add"

        UserCancel = True
        Me.ShowDialog()

        ' ShowDialog blocks until the form closes, so the fields read below hold the user's final
        ' entries.
        If UserCancel = True Then Exit Sub

        Dim SQL As String
        Dim sCols As String

        sCols = "SMTPID,SMTPName,SMTPServer,SMTPUser,SMTPPassword,SMTPSenderName,SMTPSenderAddress,SMTPTimeout,IsBackup"

        ' Values follow the column order in sCols. Text is quoted and passed through SQLPrepare,
        ' and the password is encrypted before that. Timeout and backup stay unquoted numbers, so
        ' a checked backup box becomes 1 and an unchecked one 0.
        SQL = clsMarsData.CreateDataID("", "") & ",'" & _
        MarsCommon.SQLPrepare(Me.txtName.Text) & "','" & _
        MarsCommon.SQLPrepare(Me.txtSMTPServer.Text) & "','" & _
        MarsCommon.SQLPrepare(Me.txtSMTPUserID.Text) & "','" & _
        MarsCommon.SQLPrepare(MarsCommon.Encrypt(Me.txtSMTPPassword.Text, "ENCRYPTION_KEY")) & "','" & _
        MarsCommon.SQLPrepare(Me.txtSMTPSenderName.Text) & "','" & _
        MarsCommon.SQLPrepare(Me.txtSMTPSenderAddress.Text) & "'," & _
        Me.cmbSMTPTimeout.Value & "," & Convert.ToInt32(Me.chkBackup.Checked)

        oData.InsertData("SMTPServers", sCols, SQL, True)


    End Sub

    Public Sub _EditServer(ByVal nServerID As Integer)

        Mode = "Edit"

        Dim oRs As ADODB.Recordset
        Dim SQL As String

        SQL = "SELECT * FROM SMTPServers WHERE SMTPID =" & nServerID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' With no matching row, the fields keep their designer defaults, for example a 30 second
        ' timeout.
        If oRs.EOF = False Then
            Me.cmdOK.Enabled = True
            Me.txtName.Text = oRs("smtpname").Value
            Me.txtSMTPServer.Text = oRs("smtpserver").Value
            Me.txtSMTPUserID.Text = oRs("smtpuser").Value
            ' The stored password is encrypted, so it is decrypted with the same key that Encrypt
            ' uses when saving.
            Me.txtSMTPPassword.Text = MarsCommon.Decrypt(oRs("smtppassword").Value, "ENCRYPTION_KEY")
            Me.txtSMTPSenderName.Text = oRs("smtpsendername").Value
            Me.txtSMTPSenderAddress.Text = oRs("smtpsenderaddress").Value
            ' NumericUpDown throws if the stored timeout lies outside its 1 to 360 range.
            Me.cmbSMTPTimeout.Value = oRs("smtptimeout").Value
            Me.chkBackup.Checked = Convert.ToBoolean(oRs("isbackup").Value)
        End If

        oRs.Close()

        UserCancel = True
        Me.ShowDialog()

        If Me.UserCancel = True Then Exit Sub

        ' Builds the SET list with the same quoting rules as the insert in _AddServer.
        SQL = "SMTPName = '" & _
        MarsCommon.SQLPrepare(Me.txtName.Text) & "',SMTPServer = '" & _
        MarsCommon.SQLPrepare(Me.txtSMTPServer.Text) & "',SMTPUser = '" & _
        MarsCommon.SQLPrepare(Me.txtSMTPUserID.Text) & "',SMTPPassword = '" & _
        MarsCommon.SQLPrepare(MarsCommon.Encrypt(Me.txtSMTPPassword.Text, "ENCRYPTION_KEY")) & "',SMTPSenderName = '" & _
        MarsCommon.SQLPrepare(Me.txtSMTPSenderName.Text) & "',SMTPSenderAddress = '" & _
        MarsCommon.SQLPrepare(Me.txtSMTPSenderAddress.Text) & "',SMTPTimeout = " & _
        Me.cmbSMTPTimeout.Value & ",IsBackup = " & Convert.ToInt32(Me.chkBackup.Checked)

        SQL = "UPDATE SMTPServers SET " & SQL & " WHERE SMTPID = " & nServerID

        clsMarsData.WriteData(SQL, True, False)

    End Sub

    Private Sub frmSMTP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        Dim oMsg As New clsMarsMessaging()

        ' The test uses the current unsaved field values. A failure disables cmdOK, so the form
        ' cannot be accepted with OK until a later test passes.
        If oMsg.TestSMTP(Me.txtSMTPServer.Text, Me.txtSMTPUserID.Text, Me.txtSMTPPassword.Text, _
            Convert.ToInt32(Me.cmbSMTPTimeout.Value), Me.txtSMTPSenderName.Text, Me.txtSMTPSenderAddress.Text) = True Then
            Me.cmdOK.Enabled = True
        Else
            Me.cmdOK.Enabled = False
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        ' When adding, a name that already exists keeps the form open with an error shown on
        ' txtName.
        If Me.Mode = "Add" AndAlso clsMarsData.IsDuplicate("SMTPServers", "SMTPName", Me.txtName.Text, False) = True Then
            ep.SetError(Me.txtName, "An SMTP Server with this name already exists. Please change the name and try again")
            Me.txtName.Focus()
            Exit Sub
        End If
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' Setting an empty string removes the error icon as soon as the name is edited.
        ep.SetError(Me.txtName, String.Empty)
    End Sub
End Class
