Public Class frmSMTPServers
    Dim oData As New clsMarsData
    ''' <summary>
    ''' When set to True before the form loads, the Set as Default menu item is disabled, so the
    ''' form cannot write default settings to the registry.
    ''' </summary>
    Public IsDialog As Boolean
    Dim oReg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Rebuilds the list from every SMTPServers row. Each item's Tag holds the row's smtpid, which
    ''' is the key that the edit, delete, test, default and backup-check handlers use. The sub-items
    ''' follow the column order: Server, then Sender Name.
    ''' </summary>
    Private Sub LoadAll()
        Dim lsvItem As ListViewItem
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        SQL = "SELECT * FROM SMTPServers"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' The list is cleared only after the query returns, so the old items stay on screen until
        ' the new rows are ready.
        lsvSMTP.Items.Clear()

        Do While oRs.EOF = False
            lsvItem = New ListViewItem

            lsvItem.Text = oRs("smtpname").Value
            lsvItem.Tag = oRs("smtpid").Value
            lsvItem.SubItems.Add(oRs("smtpserver").Value)
            lsvItem.SubItems.Add(oRs("smtpsendername").Value)
            ' A stored 1 shows as ticked and 0 as unticked. The box is set before the item is
            ' added to the list.
            lsvItem.Checked = Convert.ToBoolean(oRs("isbackup").Value)
            lsvSMTP.Items.Add(lsvItem)

            oRs.MoveNext()
        Loop

        oRs.Close()
    End Sub

    Private Sub frmSMTPServers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)

        If Me.IsDialog = True Then
            Me.mnuDefault.Enabled = False
        Else
            Me.mnuDefault.Enabled = True
        End If

        LoadAll()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim sAdd As New frmSMTP

        ' The whole list is reloaded afterwards, so any row the dialog saved appears with its new
        ' ID.
        sAdd._AddServer()

        LoadAll()
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        If lsvSMTP.SelectedItems.Count = 0 Then Exit Sub

        Dim SMTP As New frmSMTP
        Dim SMTPID As Integer

        ' This is the smtpid that LoadAll stored in the Tag.
        SMTPID = Me.lsvSMTP.SelectedItems(0).Tag

        SMTP._EditServer(SMTPID)

        LoadAll()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If lsvSMTP.SelectedItems.Count = 0 Then Exit Sub

        ' Deletes by ID and then removes just that item, without reloading the list.
        clsMarsData.WriteData("DELETE FROM SMTPServers WHERE SMTPID =" & lsvSMTP.SelectedItems(0).Tag, True, False)

        lsvSMTP.SelectedItems(0).Remove()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub mnuTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTest.Click
        If lsvSMTP.SelectedItems.Count = 0 Then Exit Sub

        Dim lsvItem As ListViewItem
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        lsvItem = Me.lsvSMTP.SelectedItems(0)

        ' The row is fetched again because the list holds only the name, server and sender name.
        ' The user, password, timeout and sender address exist only in the table.
        SQL = "SELECT * FROM SMTPServers WHERE SMTPID =" & lsvItem.Tag
        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs.EOF = False Then
            Dim oMsg As New clsMarsMessaging

            ' The password is stored encrypted and is decrypted just before the test is sent.
            oMsg.TestSMTP(oRs("smtpserver").Value, oRs("smtpuser").Value, _
            Decrypt(oRs("smtppassword").Value, "ENCRYPTION_KEY"), oRs("smtptimeout").Value, _
            oRs("smtpsendername").Value, oRs("smtpsenderaddress").Value)
        End If

        oRs.Close()
    End Sub

    Private Sub mnuDefault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefault.Click
        If lsvSMTP.SelectedItems.Count = 0 Then Exit Sub

        Dim lsvItem As ListViewItem
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        lsvItem = Me.lsvSMTP.SelectedItems(0)

        SQL = "SELECT * FROM SMTPServers WHERE SMTPID =" & lsvItem.Tag
        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs.EOF = False Then
            Dim oUI As New clsMarsUI
            Dim oSecurity As New clsMarsSecurity
            Dim sAddress, sServer As String
            Dim sPassword As String
            Dim sUser, sName As String
            Dim nTimeout As Integer

            sUser = oRs("smtpuser").Value
            sPassword = Decrypt(oRs("smtppassword").Value, "ENCRYPTION_KEY")
            sServer = oRs("smtpserver").Value
            sAddress = oRs("smtpsenderaddress").Value
            sName = oRs("smtpsendername").Value
            nTimeout = oRs("smtptimeout").Value

            ' Decrypt may give back Nothing, which would make the Length check below fail, so it
            ' is turned into an empty string first. With no password, the SMTPPassword value is
            ' left as it was.
            If sPassword = Nothing Then sPassword = ""
            oUI.SaveRegistry("SMTPUserID", sUser, False, "")
            If sPassword.Length > 0 Then oUI.SaveRegistry("SMTPPassword", sPassword, True, "")
            oUI.SaveRegistry("SMTPServer", sServer, False, "")
            oUI.SaveRegistry("SMTPSenderAddress", sAddress, False, "")
            oUI.SaveRegistry("SMTPSenderName", sName, False, "")
            oUI.SaveRegistry("SMTPTimeout", nTimeout, False, "")
        End If

        oRs.Close()


    End Sub

    Private Sub mnuEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEdit.Click
        ' Reuses the button handler, so the same no-selection check applies.
        Me.cmdEdit_Click(sender, e)
    End Sub

    Private Sub lsvSMTP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvSMTP.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' ItemCheck is raised before the checkbox changes. e.NewValue holds the state being set, and
    ''' the write puts that state into IsBackup for the row whose ID is in the Tag.
    ''' </summary>
    Private Sub lsvSMTP_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lsvSMTP.ItemCheck
        ' Database writes happen only while the form is visible.
        If Me.Visible = False Then Exit Sub
        Dim oItem As ListViewItem
        Dim SQL As String

        Try
            oItem = Me.lsvSMTP.Items(e.Index)

            If e.NewValue = CheckState.Checked Then
                SQL = "UPDATE SMTPServers SET IsBackup = 1 WHERE SMTPID = " & oItem.Tag
            ElseIf e.NewValue = CheckState.Unchecked Then
                SQL = "UPDATE SMTPServers SET IsBackup = 0 WHERE SMTPID = " & oItem.Tag
            End If

            ' WriteData shows its own error; when the write fails the checkbox keeps its old state.
            If clsMarsData.WriteData(SQL, True, False) = False Then e.NewValue = e.CurrentValue
        Catch : End Try

    End Sub
End Class
