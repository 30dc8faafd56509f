Partial Public Class frmUserManager

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Text of the node last selected in tvUsers; tvUsers_AfterSelect writes it and
    ''' cmdAbandon_Click reads it to find that user again after resetting the selection.
    ''' </summary>
    Dim sPrev As String = String.Empty

    ''' <summary>
    ''' Rebuilds lsvGroups from every GroupAttr row, with the name as item text, the description as
    ''' sub-item and groupid in Tag; cmdDelete_Click and cmdEdit_Click read that Tag back as the
    ''' group key.
    ''' </summary>
    Private Sub _LoadGroups()
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        SQL = "SELECT * FROM GroupAttr"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' The list is cleared before the Nothing check, so a failed query leaves an empty list
        ' rather than the previous rows.
        lsvGroups.Items.Clear()

        If oRs Is Nothing = False Then
            Do While oRs.EOF = False
                Dim oItem As ListViewItem = New ListViewItem

                oItem.Text = oRs("groupname").Value

                oItem.SubItems.Add(oRs("groupdesc").Value)

                oItem.Tag = oRs("groupid").Value
                oItem.ImageIndex = 0

                lsvGroups.Items.Add(oItem)

                oRs.MoveNext()
            Loop

            oRs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Fills both user trees and the group list, then defaults the domain box to the current user's
    ''' domain.
    ''' </summary>
    Private Sub frmUserManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        MarsGlobal.FormatForWinXP(Me)

        Dim oUser As New clsMarsUsers

        oUser.ListUsers(tvUsers)
        oUser.ListNTUsers(tvNTUsers)
        Me._LoadGroups()

        Me.cmbNTDomain.Text = Environment.UserDomainName

        Dim oUI As New clsMarsUI

        ' UnifiedLogin defaults to 0; if it reads 1, setting Checked changes the box from its
        ' default of False and so runs chkNTAuth_CheckedChanged during load, which toggles the
        ' panels, writes the value back and may seed DomainAttr.
        chkNTAuth.Checked = CBool(oUI.ReadRegistry("UnifiedLogin", 0, False, ""))

    End Sub

    ''' <summary>
    ''' Node tags have the form "kind:value", for example "UserID:jsmith", which splits to
    ''' {"UserID","jsmith"} and lowercases to "userid"; only such nodes load details, while other
    ''' nodes just record sPrev and disable Apply.
    ''' </summary>
    Private Sub tvUsers_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvUsers.AfterSelect
        If tvUsers.SelectedNode Is Nothing Then Return

        Dim oData As New clsMarsData
        Dim Node As TreeNode = tvUsers.SelectedNode
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim sTag As String
        Dim sPara As String()

        '//read the users properties here, the starting node is to be ignored
        sPrev = Node.Text

        sTag = Node.Tag

        sPara = sTag.Split(":")

        sTag = sPara(0).ToLower

        Select Case sTag
            Case "userid"
                ' The lookup uses the node text, so a user node's text must equal its UserID
                ' column.
                SQL = "SELECT * FROM BRILETECUsers WHERE UserID ='" & SQLPrepare(Node.Text) & "'"

                oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oRs Is Nothing = False Then
                    If oRs.EOF = False Then
                        Me.txtFirstName.Text = oRs("firstname").Value
                        Me.txtLastName.Text = oRs("lastname").Value
                        Me.txtUserID.Text = oRs("userid").Value
                        ' A null password column becomes an empty string before decryption.
                        Me.txtPassword.Text = Decrypt(IsNull(oRs("password").Value, ""), "qwer][po")
                        ' IndexOf gives -1 when the stored role is not yet in cmbRole's items,
                        ' which leaves no role selected; the items are the designer's
                        ' Administrator and User until cmbRole_DropDown adds the GroupAttr names.
                        Me.cmbRole.SelectedIndex = Me.cmbRole.Items.IndexOf(oRs("userrole").Value)

                        ' Convert.ToString turns a null date into an empty string, so the label
                        ' can show the modifier alone.
                        Me.lblLastMod.Text = oRs("lastmodby").Value & " " & _
                        Convert.ToString(oRs("lastmoddate").Value)

                        ' A null or non-boolean autologin value fails the conversion and is shown
                        ' as unchecked.
                        Try
                            Me.chkAutoLogin.Checked = Convert.ToBoolean(oRs("autologin").Value)
                        Catch
                            Me.chkAutoLogin.Checked = False
                        End Try

                    End If

                    oRs.Close()
                End If

                ' When the selected user is the signed-in gUser (case-insensitive), the text boxes
                ' go read-only and Remove and the role list are disabled, so this screen cannot
                ' delete that account or change its role.
                If Node.Text.ToLower = gUser.ToLower Then
                    Dim oText As TextBox

                    For Each oCtrl As Control In Me.GroupBox2.Controls
                        If TypeOf oCtrl Is TextBox Then
                            oText = oCtrl

                            oText.[ReadOnly] = True

                            cmdRemove.Enabled = False
                            cmbRole.Enabled = False

                            If cmbRole.Text <> "Administrator" Then
                                cmdPermit.Enabled = False
                            End If
                        End If
                    Next

                    ' The loop above made every text box read-only; the password alone is reopened
                    ' so the signed-in user can still change it.
                    Me.txtPassword.[ReadOnly] = False
                Else
                    Dim oText As TextBox

                    For Each oCtrl As Control In Me.GroupBox2.Controls
                        If TypeOf oCtrl Is TextBox Then
                            oText = oCtrl

                            oText.[ReadOnly] = False

                            cmdRemove.Enabled = True
                            cmbRole.Enabled = True

                            ' Other users get the schedules button back unless their role is
                            ' Administrator, matching cmbRole_SelectedIndexChanged.
                            If cmbRole.Text <> "Administrator" Then
                                cmdPermit.Enabled = True
                            End If
                        End If
                    Next
                End If
        End Select

        ' Filling the text boxes above fires their TextChanged handlers, which enable Apply;
        ' resetting it last means loading a user is not treated as an unsaved edit.
        cmdApply.Enabled = False

    End Sub

    Private Sub cmdAddUser_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddUser.Click
        Dim oData As New clsMarsData
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        ' The count leaves out the one reserved id that cmdApply_Click also refuses.
        SQL = "SELECT COUNT(*) FROM BRILETECUsers WHERE UserID <> 'BRILETECAdmin'"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' Below ENTERPRISEPROPLUS, adding is blocked once one such user exists. If the query
        ' returned Nothing, indexing it throws, the empty Catch swallows the error and the add
        ' goes ahead.
        Try
            If oRs(0).Value >= 1 AndAlso gnEdition < gEdition.ENTERPRISEPROPLUS Then
                _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                Return
            End If
        Catch
        Finally
            If oRs Is Nothing = False Then oRs.Close()
        End Try

        Dim oText As TextBox

        ' Clears every text box in GroupBox2 for a new entry and makes them all editable, undoing
        ' the read-only state set for the signed-in user.
        For Each oCtrl As Control In Me.GroupBox2.Controls
            If TypeOf oCtrl Is TextBox Then
                oText = oCtrl
                oText.Text = String.Empty
                oText.ReadOnly = False

                Me.cmbRole.Enabled = True
                Me.cmbRole.Text = "User"
            End If
        Next
        ' The cleared boxes have fired TextChanged and enabled Apply, so the blank form is ready
        ' to save; Add and Remove stay off until Apply or Abandon enables them again.
        Me.chkAutoLogin.Checked = False

        Me.cmdAddUser.Enabled = False
        Me.cmdRemove.Enabled = False
        If Me.cmbRole.Text <> "Adminisrator" Then
            Me.cmdPermit.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Each field edit marks the form as changed and clears any validation error left on that field
    ''' by cmdApply_Click.
    ''' </summary>
    Private Sub txtFirstName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFirstName.TextChanged
        cmdApply.Enabled = True
        ep.SetError(sender, String.Empty)
    End Sub

    Private Sub txtLastName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLastName.TextChanged
        cmdApply.Enabled = True
        ep.SetError(sender, String.Empty)
    End Sub

    Private Sub txtUserID_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserID.TextChanged
        cmdApply.Enabled = True
        ep.SetError(sender, String.Empty)
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        cmdApply.Enabled = True
        ep.SetError(sender, String.Empty)
    End Sub

    ''' <summary>
    ''' Choosing Administrator turns off the schedules button; cmdPermit_Click also ignores users
    ''' listed under an administrators parent.
    ''' </summary>
    Private Sub cmbRole_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRole.SelectedIndexChanged
        cmdApply.Enabled = True
        ep.SetError(sender, String.Empty)

        If cmbRole.Text = "Administrator" Then
            cmdPermit.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Checks run in order and stop at the first failure, which puts an error icon on the field and
    ''' focuses it; the reserved id is refused in any letter case.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        Dim oUser As New clsMarsUsers
        Dim oUI As New clsMarsUI

        If txtFirstName.Text.Length = 0 Then
            ep.SetError(txtFirstName, "Please enter the user's first name")
            txtFirstName.Focus()
            Exit Sub
        ElseIf txtLastName.Text.Length = 0 Then
            ep.SetError(txtLastName, "Please enter the user's last name")
            txtLastName.Focus()
            Exit Sub
        ElseIf txtUserID.Text.Length = 0 Then
            ep.SetError(txtUserID, "Please enter the user id")
            txtUserID.Focus()
            Exit Sub
        ElseIf cmbRole.Text.Length = 0 Then
            ep.SetError(cmbRole, "Please assign the user to a role")
            cmbRole.Focus()
            Exit Sub
        ElseIf txtUserID.Text.ToLower = "crdadmin" Then
            ep.SetError(txtUserID, "You cannot use the specified user id as it is already in use by BRILETEC")
            txtUserID.Focus()
            Exit Sub
        End If

        ' Apply always goes through AddUser, whether the boxes hold a new user or edits to a
        ' selected one; on success the tree is rebuilt and FindNode searches for the "UserID:" tag
        ' format that tvUsers_AfterSelect parses.
        If oUser.AddUser(txtUserID.Text, txtPassword.Text, txtFirstName.Text, txtLastName.Text, cmbRole.Text, chkAutoLogin.Checked) = True Then
            oUser.ListUsers(tvUsers)
            oUI.FindNode("UserID:" & txtUserID.Text, tvUsers, Me.tvUsers.Nodes(0))
            cmdApply.Enabled = False
        Else
            MessageBox.Show("Failed to add the user. Please check that the user does not already exist in the system", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        ' These buttons are enabled again whether or not the save worked, undoing what
        ' cmdAddUser_Click disabled.
        If Me.cmbRole.Text <> "Administrator" Then
            Me.cmdPermit.Enabled = True
        End If
        Me.cmdAddUser.Enabled = True
        Me.cmdRemove.Enabled = (Me.txtUserID.Text.ToLower <> gUser.ToLower)
    End Sub

    Private Sub cmdAbandon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAbandon.Click
        cmdApply.Enabled = False

        Dim oUI As New clsMarsUI

        ' Copied first because selecting the root on the next line runs tvUsers_AfterSelect, which
        ' overwrites sPrev with the root's text.
        Dim sNode As String = sPrev

        ' Moving to the root first makes the later return to the same user a real selection
        ' change, so AfterSelect can run again and load the stored values over the unsaved edits.
        tvUsers.SelectedNode = tvUsers.Nodes(0)

        oUI.FindNode("UserID:" & sNode, tvUsers, Me.tvUsers.Nodes(0))

        If Me.cmbRole.Text <> "Administrator" Then
            Me.cmdPermit.Enabled = True
        End If
        Me.cmdAddUser.Enabled = True
        Me.cmdRemove.Enabled = (Me.txtUserID.Text.ToLower <> gUser.ToLower)
    End Sub

    ''' <summary>
    ''' An enabled Apply button stands for unsaved changes, so closing asks for confirmation only
    ''' then.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Dim ret As DialogResult

        If Me.cmdApply.Enabled = True Then
            ret = MessageBox.Show("Abandon the current changes?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If ret = DialogResult.Yes Then
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        ' Nodes tagged "Role" or "Parent" are not users and are ignored.
        If Me.tvUsers.SelectedNode Is Nothing OrElse Me.tvUsers.SelectedNode.Tag = "Role" OrElse Me.tvUsers.SelectedNode.Tag = "Parent" Then Exit Sub

        Dim ret As DialogResult = MessageBox.Show("Delete the user '" & Me.tvUsers.SelectedNode.Text & "'?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If ret = DialogResult.Yes Then
            Dim oUser As New clsMarsUsers

            ' The user is deleted by node text, and the tree is rebuilt after a _Delay(1) pause.
            oUser.DeleteUser(tvUsers.SelectedNode.Text)

            _Delay(1)

            oUser.ListUsers(tvUsers)

            ' Clearing the boxes fires their change handlers, which enable Apply, so Apply is
            ' disabled again afterwards.
            For Each oCtrl As Control In Me.GroupBox2.Controls
                If TypeOf oCtrl Is TextBox Or TypeOf oCtrl Is ComboBox Then
                    oCtrl.Text = String.Empty
                End If
            Next

            Me.cmdApply.Enabled = False


        End If
    End Sub

    ''' <summary>
    ''' Only nodes with a parent whose text is not "administrators" are passed to frmUserSchedules,
    ''' which receives the node text as the user name.
    ''' </summary>
    Private Sub cmdPermit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPermit.Click
        If Me.tvUsers.SelectedNode Is Nothing Then Exit Sub
        Dim oNode As TreeNode = Me.tvUsers.SelectedNode

        If oNode.Parent Is Nothing Then Exit Sub

        If oNode.Parent.Text.ToLower = "administrators" Then Exit Sub

        Dim oPermit As New frmUserSchedules

        oPermit.AssignSchedules(oNode.Text)

    End Sub

    Private Sub txtUserID_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserID.KeyPress
        ' Lets through only letters, digits and backspace; this handler never sees pasted
        ' text.
        If Char.IsLetterOrDigit(e.KeyChar) = False And e.KeyChar <> ControlChars.Back Then e.Handled = True
    End Sub

    Private Sub chkAutoLogin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAutoLogin.CheckedChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub cmbNTGroup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNTGroup.SelectedIndexChanged
        On Error Resume Next

        If Me.cmbNTGroup.Text.Length = 0 Or Me.cmbNTDomain.Text.Length = 0 Then Exit Sub

        Dim oGroup As Object
        Dim oMember As Object
        Dim sName As String

        oGroup = GetObject("WinNT://" & Me.cmbNTDomain.Text & "/" & Me.cmbNTGroup.Text)

        cmbNTUser.Items.Clear()

        For Each oMember In oGroup.Members

            On Error Resume Next

            sName = oMember.Parent

            sName = Microsoft.VisualBasic.Right(sName, Len(sName) - InStrRev(sName, "/"))

            If oMember.Class = "User" Then
                cmbNTUser.Items.Add(oMember.Name)
            End If
        Next

        Me.ep.SetError(sender, "")
    End Sub

    ''' <summary>
    ''' The domain's groups are enumerated only while the list is empty, so they are loaded once and
    ''' a later change of domain does not reload them.
    ''' </summary>
    Private Sub cmbNTGroup_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNTGroup.DropDown
        On Error Resume Next

        If Me.cmbNTGroup.Items.Count > 0 Or Me.cmbNTDomain.Text.Length = 0 Then Exit Sub

        ' Because of On Error Resume Next, a failed lookup still reaches AppStatus(False) below.
        AppStatus(True)

        Dim oDomain As Object
        Dim oGroup As Object

        oDomain = GetObject("WinNT://" & Me.cmbNTDomain.Text)

        For Each oGroup In oDomain
            If oGroup.Class = "Group" Then
                Me.cmbNTGroup.Items.Add(oGroup.Name)
            End If
        Next

        AppStatus(False)
    End Sub

    Private Sub chkNTAuth_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkNTAuth.CheckedChanged
        ' If the edition is below ENTERPRISEPROPLUS, unchecking the box inside this handler raises
        ' it again with Checked False. That nested run disables the Windows panel, enables the
        ' app's own user panel and saves 0, and then this outer call exits.
        If chkNTAuth.Checked = True And gnEdition < gEdition.ENTERPRISEPROPLUS Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            chkNTAuth.Checked = False
            Exit Sub
        End If

        ' Windows sign-in and the app's own user list are edited one at a time; each panel and its
        ' buttons are enabled only while the other is disabled.
        Me.GroupBox6.Enabled = Me.chkNTAuth.Checked
        Me.cmdNTApply.Enabled = Me.chkNTAuth.Checked
        Me.cmdNTAbandon.Enabled = Me.chkNTAuth.Checked
        Me.GroupBox1.Enabled = Not Me.chkNTAuth.Checked
        Me.cmdApply.Enabled = Not Me.chkNTAuth.Checked
        Me.cmdAbandon.Enabled = Not Me.chkNTAuth.Checked

        Dim oUI As New clsMarsUI
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim nCount As Integer

        ' Convert.ToInt32 stores True as 1 and False as 0, which Load reads back with CBool.
        oUI.SaveRegistry("UnifiedLogin", Convert.ToInt32(Me.chkNTAuth.Checked), False, "")

        SQL = "SELECT COUNT(*) FROM DomainAttr"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing = False Then
            nCount = oRs(0).Value

            oRs.Close()
        End If

        ' On the first enable with an empty DomainAttr, the current Windows account is inserted as
        ' Administrator; nCount stays 0 when the count query returns Nothing, so that case inserts
        ' as well.
        If Me.chkNTAuth.Checked = True And nCount = 0 Then
            Dim ID As Long
            Dim nUser As String
            Dim oUser As clsMarsUsers
            Dim Values As String
            Dim oField As String

            oField = "DomainID,DomainName,UserRole"

            ID = clsMarsData.CreateDataID("", "")

            ' For example, domain CORP and user jdoe give "CORP\jdoe", the same form that
            ' tvNTUsers_AfterSelect compares when it disables Remove for the running account.
            nUser = Environment.UserDomainName & "\" & Environment.UserName

            Values = ID & ",'" & SQLPrepare(nUser) & "','" & "Administrator" & "'"

            SQL = "INSERT INTO DomainAttr (" & oField & _
            ") VALUES (" & Values & ")"

            If clsMarsData.WriteData(SQL, True, False) = True Then
                oUser = New clsMarsUsers
                oUser.ListNTUsers(Me.tvNTUsers)

            End If

        End If
    End Sub

    ''' <summary>
    ''' Clears the user, group and role boxes but keeps the domain, then enables Apply so the new
    ''' entry can be saved.
    ''' </summary>
    Private Sub cmdNTAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNTAdd.Click

        Me.cmbNTUser.Text = ""
        Me.cmbNTGroup.Text = ""
        Me.cmbNTRole.Text = ""

        Me.cmdNTApply.Enabled = True
    End Sub

    Private Sub cmdNTApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNTApply.Click
        Dim SQL As String
        Dim Values As String
        Dim oField As String
        Dim isDuplicate As Boolean
        Dim nUser As String


        nUser = Me.cmbNTDomain.Text & "\" & Me.cmbNTUser.Text

        If Me.cmbNTDomain.Text.Length = 0 Then

            Me.ep.SetError(Me.cmbNTDomain, "Please provide the user domain")
            Me.cmbNTDomain.Focus()
            Exit Sub
        ElseIf Me.cmbNTUser.Text.Length = 0 Then

            Me.ep.SetError(Me.cmbNTUser, "Please provide the Windows User name")
            Me.cmbNTUser.Focus()
            Exit Sub
        ElseIf Me.cmbNTRole.Text.Length = 0 Then

            Me.ep.SetError(Me.cmbNTRole, "Please select the security role")
            Me.cmbNTRole.Focus()
            Exit Sub
        End If

        If clsMarsData.IsDuplicate("DomainAttr", "DomainName", nUser, False) = True Then
            isDuplicate = True
        End If

        If isDuplicate = False Then
            oField = "DomainID,DomainName,UserRole,LastModDate,LastModBy"

            ' The id is written unquoted as a number, and the date and gUser fill the audit
            ' columns that the seeding insert in chkNTAuth_CheckedChanged leaves out.
            Values = clsMarsData.CreateDataID("", "") & ",'" & SQLPrepare(nUser) & "','" & SQLPrepare(Me.cmbNTRole.Text) & "','" & _
            ConDateTime(Date.Now) & "','" & SQLPrepare(gUser) & "'"


            SQL = "INSERT INTO DomainAttr (" & oField & _
            ") VALUES (" & Values & ")"
        Else
            SQL = "UPDATE DomainAttr SET UserRole ='" & SQLPrepare(Me.cmbNTRole.Text) & "'," & _
            "LastModDate='" & ConDateTime(Date.Now) & "'," & _
            "LastModBy ='" & SQLPrepare(gUser) & "' WHERE DomainName ='" & SQLPrepare(nUser) & "'"
        End If

        If clsMarsData.WriteData(SQL, True, False) = True Then
            Dim oUser As New clsMarsUsers

            oUser.ListNTUsers(Me.tvNTUsers)

            Me.cmdNTApply.Enabled = False
        End If
    End Sub

    Private Sub cmbNTDomain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNTDomain.SelectedIndexChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub cmbNTUser_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNTUser.SelectedIndexChanged
        ep.SetError(sender, "")
    End Sub

    ''' <summary>
    ''' Only a role change marks the Windows entry as changed; domain and user changes just clear
    ''' their error icons.
    ''' </summary>
    Private Sub cmbNTRole_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNTRole.SelectedIndexChanged
        ep.SetError(sender, "")
        cmdNTApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Works like cmdRemove_Click but for DomainAttr; combo boxes have no change handlers that
    ''' enable Apply, and Apply is disabled afterwards in any case.
    ''' </summary>
    Private Sub cmdNTRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNTRemove.Click
        If Me.tvNTUsers.SelectedNode Is Nothing OrElse Me.tvNTUsers.SelectedNode.Tag = "Role" OrElse Me.tvNTUsers.SelectedNode.Tag = "Parent" Then Exit Sub

        Dim ret As DialogResult = MessageBox.Show("Remove the user '" & Me.tvNTUsers.SelectedNode.Text & "'?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If ret = DialogResult.Yes Then
            Dim oUser As New clsMarsUsers

            oUser.DeleteNTUser(tvNTUsers.SelectedNode.Text)

            _Delay(1)

            oUser.ListNTUsers(tvNTUsers)

            For Each oCtrl As Control In Me.GroupBox5.Controls
                If TypeOf oCtrl Is TextBox Or TypeOf oCtrl Is ComboBox Then
                    oCtrl.Text = String.Empty
                End If
            Next

            Me.cmdNTApply.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Mirrors cmdClose_Click, using the Windows tab's Apply button as the unsaved-changes flag.
    ''' </summary>
    Private Sub cmdNTClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNTClose.Click
        Dim ret As DialogResult

        If Me.cmdNTApply.Enabled = True Then
            ret = MessageBox.Show("Abandon the current changes?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

            If ret = DialogResult.Yes Then
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The only suggested domain is the current user's domain, added once; other domains must be
    ''' typed in.
    ''' </summary>
    Private Sub cmbNTDomain_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNTDomain.DropDown
        If Me.cmbNTDomain.Items.Count = 0 Then Me.cmbNTDomain.Items.Add(Environment.UserDomainName)
    End Sub

    Private Sub tvNTUsers_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvNTUsers.AfterSelect
        If Me.tvNTUsers.SelectedNode Is Nothing Then Exit Sub

        Dim oNode As TreeNode = Me.tvNTUsers.SelectedNode

        ' The running Windows account cannot be removed, so at least the seeded sign-in row stays
        ' in place.
        If oNode.Text.ToLower = (Environment.UserDomainName & "\" & Environment.UserName).ToLower Then
            cmdNTRemove.Enabled = False
        Else
            cmdNTRemove.Enabled = True
        End If

        Dim SQL As String
        Dim oRs As ADODB.Recordset

        SQL = "SELECT * FROM DomainAttr WHERE DomainName ='" & SQLPrepare(tvNTUsers.SelectedNode.Text) & "'"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing = False Then
            If oRs.EOF = False Then
                cmbNTDomain.Text = Convert.ToString(oRs("domainname").Value).Split("\")(0)
                cmbNTUser.Text = Convert.ToString(oRs("domainname").Value).Split("\")(1)
                cmbNTRole.Text = oRs("userrole").Value
                lblNTModified.Text = oRs("lastmodby").Value & " " & _
                IsNull(oRs("lastmoddate").Value, "")
            End If

            oRs.Close()
        End If

        ' Assigning the role text can raise cmbNTRole_SelectedIndexChanged and enable Apply, so it
        ' is reset last.
        cmdNTApply.Enabled = False
    End Sub

    ''' <summary>
    ''' Creating groups requires ENTERPRISEPROPLUS; editing and deleting them do not.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            Return
        End If

        Dim oGroup As New frmGroupAttr()

        oGroup.AddGroup()

        Me._LoadGroups()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim oRs As ADODB.Recordset

        If MessageBox.Show("Delete the selected group(s)? This cannot be undone.", Application.ProductName, MessageBoxButtons.YesNo, _
        MessageBoxIcon.Question) = DialogResult.Yes Then
            ' Groups are linked to users by name in BRILETECUsers.UserRole, so a group with any such
            ' user is refused. Otherwise its GroupAttr and GroupPermissions rows are deleted by
            ' the id held in Tag.
            For Each oItem As ListViewItem In Me.lsvGroups.SelectedItems

                oRs = clsMarsData.GetData("SELECT * FROM BRILETECUsers WHERE UserRole ='" & SQLPrepare(oItem.Text) & "'", ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oRs Is Nothing = False Then
                    If oRs.EOF = False Then
                        MessageBox.Show("Cannot delete the '" & oItem.Text & "' group as it has members. Remove all members from the group and try again", _
                        Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        clsMarsData.WriteData("DELETE FROM GroupAttr WHERE GroupID =" & oItem.Tag, True, False)
                        clsMarsData.WriteData("DELETE FROM GroupPermissions WHERE GroupID =" & oItem.Tag, True, False)
                        oItem.Remove()
                    End If

                    oRs.Close()
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' After the edit dialog closes, both the group list and the user tree are reloaded so they
    ''' show the stored state.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        Dim oEdit As New frmGroupAttr()

        If Me.lsvGroups.SelectedItems.Count = 0 Then Return

        Dim oItem As ListViewItem = Me.lsvGroups.SelectedItems(0)

        oEdit.EditGroup(CInt(oItem.Tag))

        Me._LoadGroups()

        Dim ouser As New clsMarsUsers

        ouser.ListUsers(tvUsers)
    End Sub

    ''' <summary>
    ''' Serves both role combos and rebuilds the list on every open: the GroupAttr names plus
    ''' Administrator and User. Both combos are Sorted, so the final order is alphabetical.
    ''' </summary>
    Private Sub cmbRole_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRole.DropDown, cmbNTRole.DropDown
        Dim cmb As ComboBox = CType(sender, ComboBox)
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oItems() As String

        cmb.Items.Clear()

        SQL = "SELECT GroupName FROM GroupAttr"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing = False Then
            Do While oRs.EOF = False
                cmb.Items.Add(oRs(0).Value)

                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        oItems = New String() {"Administrator", "User"}

        cmb.Items.AddRange(oItems)
    End Sub

    ''' <summary>
    ''' Only marks the Windows entry as unchanged; the fields keep what was typed until another node
    ''' is selected.
    ''' </summary>
    Private Sub cmdNTAbandon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNTAbandon.Click
        Me.cmdNTApply.Enabled = False
    End Sub

    ''' <summary>
    ''' Same rules as cmdPermit_Click, applied to the Windows user tree.
    ''' </summary>
    Private Sub cmdNTUserSchedules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNTUserSchedules.Click
        If Me.tvNTUsers.SelectedNode Is Nothing Then Exit Sub
        Dim oNode As TreeNode = Me.tvNTUsers.SelectedNode

        If oNode.Parent Is Nothing Then Exit Sub

        If oNode.Parent.Text.ToLower = "administrators" Then Exit Sub

        Dim oPermit As New frmUserSchedules

        oPermit.AssignSchedules(oNode.Text)

    End Sub

    Private Sub lsvGroups_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvGroups.DoubleClick
        Me.cmdEdit_Click(sender, e)
    End Sub
End Class
