''' <summary>
''' A modal dialog that edits one group's name, description and feature permissions. Callers use
''' EditGroup or AddGroup, which fill the form, block on ShowDialog, and then write to GroupAttr and
''' GroupPermissions only when OK closed it. cmdOK_Click only validates and closes, so all
''' database writes happen in the caller after the dialog returns. Each permission is one checkbox
''' on the second tab, stored as a row keyed by the encrypted checkbox Text, with one numeric value
''' for checked and another for unchecked.
''' </summary>
Public Class frmGroupAttr
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set True before ShowDialog and cleared only by cmdOK_Click; EditGroup and AddGroup skip every
    ''' write when it is True.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' "Add" or "Edit"; in "Edit" mode cmdOK_Click applies the duplicate-name check only when the
    ''' name changes.
    ''' </summary>
    Dim sMode As String
    Dim sOldName As String = ""
    Dim nID As Integer

    Public Sub EditGroup(ByVal nID As Integer)
        sMode = "Edit"
        Dim oRs As ADODB.Recordset
        Dim sSQL As String
        Dim oldGroup As String = ""

        ' nID is an Integer, so concatenating it into the SQL cannot inject text.
        sSQL = "SELECT * FROM GroupAttr WHERE GroupID =" & nID
        oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs IsNot Nothing Then
            If oRs.EOF = False Then
                txtGroupName.Text = oRs("groupname").Value
                txtGroupDesc.Text = oRs("groupdesc").Value
            End If

            oRs.Close()
        End If

        ' Loads permissions before ShowDialog so the checkboxes show the stored state when the
        ' dialog opens.
        _GetGroupPermissions(nID)

        ' Captured before the dialog because the textbox holds the edited name afterwards, and the
        ' BRILETECUsers update below needs the old one.
        oldGroup = txtGroupName.Text
        sOldName = oldGroup

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        sSQL = "UPDATE GroupAttr SET GroupName = '" & MarsCommon.SQLPrepare(txtGroupName.Text) & "'," & _
            "GroupDesc = '" & MarsCommon.SQLPrepare(txtGroupDesc.Text) & "' WHERE GroupID =" & nID

        clsMarsData.WriteData(sSQL, True, False)

        _SetGroupPermissions(nID)

        ' Moves users whose UserRole is the old group name to the new name, e.g. "Sales" renamed
        ' to "Sales EU" updates every "Sales" user.
        sSQL = "UPDATE BRILETECUsers SET UserRole ='" & MarsCommon.SQLPrepare(txtGroupName.Text) & "'" & _
        " WHERE UserRole = '" & MarsCommon.SQLPrepare(oldGroup) & "'"

        clsMarsData.WriteData(sSQL, True, False)

    End Sub

    Public Sub AddGroup()
        sMode = "Add"

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        Dim nID As Integer
        Dim sCols As String
        Dim sVals As String
        Dim sSQL As String

        ' The new group's key comes from CreateDataID, not from the database.
        nID = clsMarsData.CreateDataID("", "")

        sCols = "GroupID,GroupName,GroupDesc"

        sVals = nID & ",'" & MarsCommon.SQLPrepare(txtGroupName.Text) & "','" & _
        MarsCommon.SQLPrepare(txtGroupDesc.Text) & "'"


        sSQL = "INSERT INTO GroupAttr (" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(sSQL, True, False)

        _SetGroupPermissions(nID)
    End Sub

    Private Sub frmGroupAttr_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MarsGlobal.FormatForWinXP(Me)
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.UserCancel = True
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtGroupName.Text.Length = 0 Then
            ep.SetError(txtGroupName, "Please provide a unique group name")
            txtGroupName.Focus()
            Exit Sub
        ElseIf txtGroupName.Text.ToLower = "administrator" Or txtGroupName.Text.ToLower = "user" Then
            ep.SetError(txtGroupName, "The provided group name is an internal " & _
            "BRILETEC group name, please pick a different name and try again")
            txtGroupName.Focus()
            Exit Sub
        ElseIf clsMarsData.IsDuplicate("GroupAttr", "GroupName", txtGroupName.Text, False) = True And (sMode = "Add" Or txtGroupName.Text.ToLower <> sOldName.ToLower) Then
            ep.SetError(txtGroupName, "A group with this name already exists")
            txtGroupName.Focus()
            Exit Sub
        End If

        UserCancel = False
        Me.Close()
    End Sub

    Private Sub chkAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        ' TabPages(1) is the Permissions tab; chkAll is also set, but to its own value, so nothing
        ' changes for it.
        For Each ctrl As Control In tbGroups.TabPages(1).Controls
            If TypeOf ctrl Is CheckBox Then
                Dim chk As CheckBox = ctrl
                chk.Checked = chkAll.Checked
            End If
        Next
    End Sub

    Private Sub _GetGroupPermissions(ByVal nGroupID As Integer)
        Dim sSQL As String = "SELECT * FROM GroupPermissions WHERE GroupID =" & nGroupID
        Dim oRs As ADODB.Recordset
        Dim sPerm As String
        Dim nPermValue As Integer
        oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing Then Exit Sub

        Do While oRs.EOF = False
            ' Checkboxes are matched by their visible Text, so changing a checkbox label stops it
            ' matching rows saved under the old text.
            sPerm = MarsCommon._DecryptDBValue(oRs("permdesc").Value)
            nPermValue = oRs("permvalue").Value

            For Each ctrl As Control In tbGroups.TabPages(1).Controls
                If TypeOf ctrl Is CheckBox Then
                    Dim chk As CheckBox = ctrl

                    If chk.Text = sPerm Then
                        ' Only this value marks a permission as granted; any other value clears
                        ' the box. Checkboxes with no row keep their current state.
                        If nPermValue = 1458 Then
                            chk.Checked = True
                        Else
                            chk.Checked = False
                        End If
                    End If
                End If
            Next

            oRs.MoveNext()
        Loop
        oRs.Close()

    End Sub

    Private Sub _SetGroupPermissions(ByVal nGroupID As Integer)
        Dim sCols As String = "PermID,GroupID,PermDesc,PermValue"
        Dim sSQL As String
        Dim sVals As String
        Dim nPermValue As Integer

        ' Permissions are replaced wholesale: all old rows go first, then one row per checkbox.
        ' With twelve feature boxes, twelve rows are written.
        clsMarsData.WriteData("DELETE FROM GroupPermissions WHERE GroupID =" & nGroupID, True, False)

        For Each ctrl As Control In tbGroups.TabPages(1).Controls
            ' chkAll is only a UI shortcut and is never stored.
            If TypeOf ctrl Is CheckBox And ctrl.Name <> "chkAll" Then
                Dim chk As CheckBox = ctrl

                If chk.Checked = True Then
                    nPermValue = 1458
                Else
                    nPermValue = 54532
                End If

                sVals = clsMarsData.CreateDataID("", "") & "," & nGroupID & ",'" & _
                MarsCommon.SQLPrepare(MarsCommon._EncryptDBValue(chk.Text)) & "'," & nPermValue

                sSQL = "INSERT INTO GroupPermissions (" & sCols & ") VALUES (" & sVals & ")"

                ' Stops at the first failed insert, so later checkboxes get no row.
                If clsMarsData.WriteData(sSQL, True, False) = False Then Exit Sub
            End If
        Next

    End Sub

    Private Sub txtGroupName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGroupName.KeyPress
        ' Only letters, digits, backspace and space can be typed into the name.
        If Char.IsLetterOrDigit(e.KeyChar) = False And e.KeyChar <> ChrW(Keys.Back) And e.KeyChar <> ChrW(Keys.Space) Then
            e.Handled = True
            Exit Sub
        End If
    End Sub

End Class
