''' <summary>
''' Runs the address-book dialog in one of four modes. AddContact, AddGroup, EditContact and
''' EditGroup each show one panel, set sType and open the form modally with ShowDialog; after it
''' closes, they write the entered values to ContactAttr and ContactDetail. While the dialog is
''' open, cmdOK_Click checks the input according to sType, clears UserCancel, set before ShowDialog,
''' and closes the form; every caller reads the flag as soon as ShowDialog returns. In group mode,
''' cmdAddFiles_Click and cmdRemoveEmail_Click move entries between the cmbAddress combo and the
''' lsEmails list. The edit methods also replace the old name with the new one in the SendTo, Cc and
''' Bcc columns of every DestinationAttr row.
''' </summary>
Public Class frmAddContact
    ''' <summary>
    ''' Set to True before each ShowDialog and cleared only by cmdOK_Click, so any other close
    ''' returns without saving.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Mode read by cmdOK_Click to choose its checks. The Add methods set it to "contact" or
    ''' "group", and the Edit methods copy it from ContactType; any other value lets OK close the
    ''' form with no checks at all.
    ''' </summary>
    Dim sType As String
    Dim oData As New clsMarsData
    ''' <summary>
    ''' Set by the caller before the dialog opens; when True, cmdOK_Click skips the duplicate-name
    ''' check so an edited entry can keep its own name.
    ''' </summary>
    Public isEdit As Boolean = False

    Private Sub frmAddContact_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    Private Sub cmdAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddEmail.Click
        Dim oRs As ADODB.Recordset
        Dim SQL As String
        Dim oData As New clsMarsData

        If Me.cmbAddress.Text.Length = 0 Then Exit Sub

        ' An entry already in the list, whether a name or an address, is ignored when it matches
        ' exactly.
        If Me.lsEmails.Items.IndexOf(Me.cmbAddress.Text) > -1 Then
            Exit Sub
        End If

        If Me.cmbAddress.Text.IndexOf("@") < 0 Then
            SQL = "SELECT EmailAddress FROM ContactAttr c INNER JOIN ContactDetail x ON c.ContactID = x.ContactID WHERE ContactName = '" & SQLPrepare(Me.cmbAddress.Text) & "'"

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' If the query returns Nothing, nothing is added, but the combo text is still cleared
            ' below.
            If Not oRs Is Nothing Then
                If oRs.EOF = False Then
                    Me.lsEmails.Items.Add(Me.cmbAddress.Text)
                    ' Taking the name out of the combo stops it being picked twice;
                    ' cmdRemoveEmail_Click puts it back.
                    Me.cmbAddress.Items.Remove(Me.cmbAddress.Text)
                Else
                    ' The text stays in the combo so the user can correct it.
                    ep.SetError(Me.cmbAddress, "Could not find entry in the address book")
                    Me.cmbAddress.FindForm()
                    Exit Sub
                End If

                oRs.Close()
            End If
        Else
            Me.lsEmails.Items.Add(Me.cmbAddress.Text)
        End If

        Me.cmbAddress.Text = ""
        Me.cmbAddress.Focus()


    End Sub

    Private Sub cmdRemoveEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveEmail.Click
        Dim sTemp As String

        If Me.lsEmails.SelectedItems.Count = 0 Then Return

        ' SelectedItem is the first selected entry, the same one removed at the end.
        sTemp = Me.lsEmails.SelectedItem


        ' Only entries without "@" go back to the combo, matching how cmdAddFiles_Click removed
        ' them; the IndexOf check keeps the combo free of repeats.
        If sTemp.IndexOf("@") < 0 Then

            If Me.cmbAddress.Items.IndexOf(sTemp) < 0 Then
                Me.cmbAddress.Items.Add(sTemp)
            End If
        End If
        Me.lsEmails.Items.Remove(Me.lsEmails.SelectedItems(0))

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The button's DialogResult closes the dialog; this flag is what tells the calling method
        ' not to save.
        UserCancel = True
    End Sub

    Public Sub EditGroup(ByVal nID As Integer)
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim sOld As String

        Try
            ' LEFT OUTER JOIN keeps the group's ContactAttr row even when it has no ContactDetail
            ' rows; each joined row supplies one member.
            SQL = "SELECT * FROM ContactAttr c LEFT OUTER JOIN ContactDetail x ON c.ContactID = x.ContactID WHERE c.ContactID = " & nID

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs Is Nothing Then Exit Sub

            ' Every row repeats the same name and type, so the repeated assignments are harmless,
            ' and one list item is added per detail row.
            Do While oRs.EOF = False
                Me.txtGroupName.Text = oRs("contactname").Value
                sType = oRs("contacttype").Value

                Me.lsEmails.Items.Add(oRs("emailaddress").Value)
                oRs.MoveNext()
            Loop

            ' The name as loaded, before the user can change it, used later to find references in
            ' DestinationAttr.
            sOld = Me.txtGroupName.Text

            oRs.Close()

            ' Only contacts, not groups, are offered as members.
            oRs = clsMarsData.GetData("SELECT ContactName FROM ContactAttr WHERE ContactType = 'contact'", ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs IsNot Nothing Then
                Do While oRs.EOF = False
                    Me.cmbAddress.Items.Add(oRs(0).Value)
                    oRs.MoveNext()
                Loop

                oRs.Close()
            End If

            Me.pnGroup.BringToFront()
            Me.lblMain.Text = "Edit Group"

        Catch : End Try

        ' Errors while loading are swallowed, and the dialog opens anyway with whatever was filled
        ' in.
        UserCancel = True
        Me.ShowDialog()

        Try

            If Me.UserCancel = True Then Exit Sub

            Dim sVals As String
            Dim sWhere As String

            sWhere = " WHERE ContactID =" & nID

            sVals = "ContactName = '" & SQLPrepare(Me.txtGroupName.Text) & "'"

            SQL = "UPDATE ContactAttr SET " & sVals & sWhere


            ' Member rows are rewritten only if the rename succeeded.
            If clsMarsData.WriteData(SQL, True, False) = True Then
                Dim I, ii As Integer
                Dim sCols

                ' Members are replaced as a whole: all old detail rows are deleted, and the list
                ' is reinserted in display order, each row with a new DetailID from CreateDataID.
                clsMarsData.WriteData("DELETE FROM ContactDetail" & sWhere, True, False)

                ii = Me.lsEmails.Items.Count

                sCols = "DetailID,ContactID,EmailAddress"

                For I = 0 To ii - 1
                    Dim oItems As ListBox.ObjectCollection
                    Dim sTemp As String

                    Try
                        oItems = Me.lsEmails.Items

                        ' If an item cannot be read, an empty address is stored rather than
                        ' stopping the loop.
                        sTemp = oItems(I)
                    Catch ex As Exception
                        sTemp = ""
                    End Try

                    sVals = clsMarsData.CreateDataID("", "") & "," & nID & ",'" & SQLPrepare(sTemp) & "'"


                    SQL = "INSERT INTO ContactDetail (" & sCols & ") " & _
                    "VALUES(" & sVals & ")"

                    clsMarsData.WriteData(SQL, True, False)


                Next

                ' Two ways to rename references. With gConType "DAT", each DestinationAttr row is
                ' read and rewritten in code; otherwise one server-side REPLACE per column updates
                ' all rows. Both look for the whole reference, so renaming "Sales" to "Team" turns
                ' "<[a]Sales>" into "<[a]Team>" but leaves "<[a]East Sales>" and a bare "Sales" alone.
                Dim sOldRef As String = "<[a]" & MarsCommon.SQLPrepare(sOld) & ">"
                Dim sNewRef As String = "<[a]" & MarsCommon.SQLPrepare(Me.txtGroupName.Text) & ">"

                If gConType = "DAT" Then
                    SQL = "SELECT DestinationID,SendTo,Cc,Bcc FROM DestinationAttr"

                    oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    If Not oRs Is Nothing Then
                        Do While oRs.EOF = False
                            Dim nDestID As Integer

                            nDestID = oRs("destinationid").Value

                            ' Every row is rewritten, including rows that contain no reference to
                            ' the old name.
                            SQL = "UPDATE DestinationAttr SET SendTo = '" & SQLPrepare(IsNull(oRs("sendto").Value, "")).Replace(sOldRef, sNewRef) & "'," & _
                            "Cc = '" & SQLPrepare(IsNull(oRs("cc").Value, "")).Replace(sOldRef, sNewRef) & "'," & _
                            "Bcc = '" & SQLPrepare(IsNull(oRs("bcc").Value, "")).Replace(sOldRef, sNewRef) & "'" & _
                            " WHERE DestinationID =" & nDestID

                            clsMarsData.WriteData(SQL, True, False)
                            oRs.MoveNext()
                        Loop

                        oRs.Close()
                    End If
                Else
                    ' The column is cast to VARCHAR(8000) before REPLACE, and with no WHERE clause
                    ' the statement rewrites every row.
                    SQL = "UPDATE DestinationAttr SET SendTo = REPLACE(CAST(SendTo AS VARCHAR(8000)),'" & sOldRef & "','" & sNewRef & "')"

                    clsMarsData.WriteData(SQL, True, False)

                    SQL = "UPDATE DestinationAttr SET Cc = REPLACE(CAST(Cc AS VARCHAR(8000)),'" & sOldRef & "','" & sNewRef & "')"

                    clsMarsData.WriteData(SQL, True, False)

                    SQL = "UPDATE DestinationAttr SET Bcc = REPLACE(CAST(Bcc AS VARCHAR(8000)),'" & sOldRef & "','" & sNewRef & "')"

                    clsMarsData.WriteData(SQL, True, False)
                End If
            End If
            MessageBox.Show("Group details updated successfully. All schedules using this group have been updated.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch : End Try

    End Sub

    Public Sub EditContact(ByVal nID As Integer)
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim sOld As String

        ' With the INNER JOIN, a contact without a ContactDetail row returns no rows and the text
        ' boxes stay empty; only the first row is read.
        SQL = "SELECT * FROM ContactAttr c INNER JOIN ContactDetail x ON c.ContactID = x.ContactID WHERE c.ContactID = " & nID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing Then Exit Sub

        If oRs.EOF = False Then
            Me.txtName.Text = oRs("contactname").Value
            sType = oRs("contacttype").Value

            Me.txtAddress.Text = oRs("emailaddress").Value

            ' Phone and fax go through IsNull with an empty-string fallback, unlike name and
            ' address.
            Me.txtPhone.Text = IsNull(oRs("phonenumber").Value, "")

            Me.txtFax.Text = IsNull(oRs("faxnumber").Value, "")
        End If

        ' Captured before ShowDialog so the renames below can find references under the old name.
        sOld = Me.txtName.Text

        oRs.Close()

        Me.pnContact.BringToFront()
        Me.lblMain.Text = "Edit Contact"

        UserCancel = True
        Me.ShowDialog()

        If Me.UserCancel = True Then Exit Sub

        Dim sVals As String
        Dim sWhere As String

        sWhere = " WHERE ContactID =" & nID

        sVals = "ContactName = '" & SQLPrepare(Me.txtName.Text) & "'"

        SQL = "UPDATE ContactAttr SET " & sVals & sWhere

        ' The two updates are independent: the ContactDetail update runs whatever the ContactAttr
        ' update returned.
        clsMarsData.WriteData(SQL, True, False)

        sVals = "EmailAddress ='" & SQLPrepare(Me.txtAddress.Text) & "'," & _
        "PhoneNumber = '" & SQLPrepare(Me.txtPhone.Text) & "'," & _
        "FaxNumber = '" & SQLPrepare(Me.txtFax.Text) & "'"

        ' sWhere matches on ContactID, so every detail row of this contact gets the same address,
        ' phone and fax.
        SQL = "UPDATE ContactDetail SET " & sVals & sWhere

        clsMarsData.WriteData(SQL, True, False)

        ' Same two paths as in EditGroup; both DAT paths turn Null recipient columns into "" before
        ' replacing.
        Dim sOldRef As String = "<[a]" & MarsCommon.SQLPrepare(sOld) & ">"
        Dim sNewRef As String = "<[a]" & MarsCommon.SQLPrepare(Me.txtName.Text) & ">"

        If gConType = "DAT" Then
            SQL = "SELECT DestinationID,SendTo,Cc,Bcc FROM DestinationAttr"

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If Not oRs Is Nothing Then
                Dim sTo, sCc, sBcc As String

                Do While oRs.EOF = False
                    Dim nDestID As Integer

                    nDestID = oRs("destinationid").Value

                    sTo = ""
                    sCc = ""
                    sBcc = ""

                    sTo = IsNull(oRs("sendto").Value, "")
                    sCc = IsNull(oRs("cc").Value, "")
                    sBcc = IsNull(oRs("bcc").Value, "")

                    SQL = "UPDATE DestinationAttr SET SendTo = '" & SQLPrepare(sTo).Replace(sOldRef, sNewRef) & "'," & _
                    "Cc = '" & SQLPrepare(sCc).Replace(sOldRef, sNewRef) & "'," & _
                    "Bcc = '" & SQLPrepare(sBcc).Replace(sOldRef, sNewRef) & "'" & _
                    " WHERE DestinationID =" & nDestID

                    clsMarsData.WriteData(SQL, True, False)
                    oRs.MoveNext()
                Loop

                oRs.Close()
            End If
        Else
            SQL = "UPDATE DestinationAttr SET SendTo = REPLACE(CAST(SendTo AS VARCHAR(8000)),'" & sOldRef & "','" & sNewRef & "')"

            clsMarsData.WriteData(SQL, True, False)

            SQL = "UPDATE DestinationAttr SET Cc = REPLACE(CAST(Cc AS VARCHAR(8000)),'" & sOldRef & "','" & sNewRef & "')"

            clsMarsData.WriteData(SQL, True, False)

            SQL = "UPDATE DestinationAttr SET Bcc = REPLACE(CAST(Bcc AS VARCHAR(8000)),'" & sOldRef & "','" & sNewRef & "')"

            clsMarsData.WriteData(SQL, True, False)
        End If

        'in case this contact is used as a distribution list group we need to update
        SQL = "UPDATE ContactDetail SET EmailAddress ='" & SQLPrepare(Me.txtName.Text) & "'" & _
        " WHERE EmailAddress LIKE '" & MarsCommon.SQLPrepare(sOld) & "'"

        ' Groups store members by contact name in EmailAddress (see cmdAddFiles_Click and
        ' AddGroup), so a group listing "Bob" shows "Bob2" after Bob is renamed.
        clsMarsData.WriteData(SQL, True, False)

        MessageBox.Show("Contact details updated successfully. All schedules using this contact have been updated.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Shows the dialog in contact mode and returns the contact's name once the ContactAttr insert
    ''' succeeds, or "" when the user cancels or that insert fails.
    ''' </summary>
    Public Function AddContact() As String
        Dim SQL As String
        Dim sVals As String
        Dim bResult As Boolean
        Dim ContactID As Long

        Me.pnContact.BringToFront()
        Me.lblMain.Text = "Add Contact"
        sType = "contact"

        UserCancel = True
        Me.ShowDialog()

        If Me.UserCancel = True Then Return ""

        Dim oData As New clsMarsData

        ' This id goes into both ContactAttr.ContactID and ContactDetail.ContactID; the detail row
        ' gets its own DetailID from a second call.
        ContactID = clsMarsData.CreateDataID("", "")

        SQL = "ContactID,ContactName,ContactType"

        sVals = ContactID & _
        ",'" & SQLPrepare(Me.txtName.Text) & "','" & sType & "'"

        SQL = "INSERT INTO COntactAttr (" & SQL & ") VALUES (" & sVals & ")"

        bResult = clsMarsData.WriteData(SQL, True, False)

        If bResult = True Then

            SQL = "DetailID,ContactID,EmailAddress,PhoneNumber,FaxNumber"

            sVals = clsMarsData.CreateDataID("", "") & "," & ContactID & "," & _
            "'" & SQLPrepare(Me.txtAddress.Text) & "','" & SQLPrepare(Me.txtPhone.Text) & "','" & SQLPrepare(Me.txtFax.Text) & "'"
            SQL = "INSERT INTO ContactDetail (" & SQL & ") VALUES (" & sVals & ")"

            bResult = clsMarsData.WriteData(SQL, True, False)

            ' If the detail insert fails, the header row is deleted so that no contact is left
            ' without details.
            If bResult = False Then
                clsMarsData.WriteData("DELETE FROM ContactAttr WHERE ContactID =" & ContactID, True, False)
            End If

            Return Me.txtName.Text
        Else

            Return ""
        End If
    End Function
    ''' <summary>
    ''' Group version of AddContact: it fills the combo with contact names, shows the group panel,
    ''' then inserts one ContactAttr row and one ContactDetail row per list entry. It returns the
    ''' group name, or "" on cancel or a failed header insert.
    ''' </summary>
    Public Function AddGroup() As String
        Dim SQL As String
        Dim sVals As String
        Dim bResult As Boolean
        Dim ContactID As Long
        Dim oRs As ADODB.Recordset
        Dim oData As New clsMarsData

        Me.pnGroup.BringToFront()
        Me.lblMain.Text = "Add Group"
        sType = "group"

        oRs = clsMarsData.GetData("SELECT ContactName FROM ContactAttr WHERE ContactType = 'contact'", ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            Do While oRs.EOF = False
                Me.cmbAddress.Items.Add(oRs(0).Value)
                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        UserCancel = True
        Me.ShowDialog()

        If Me.UserCancel = True Then Return ""


        ContactID = clsMarsData.CreateDataID("", "")

        SQL = "ContactID,ContactName,ContactType"

        sVals = ContactID & _
        ",'" & SQLPrepare(Me.txtGroupName.Text) & "','" & sType & "'"

        SQL = "INSERT INTO COntactAttr (" & SQL & ") VALUES (" & sVals & ")"

        bResult = clsMarsData.WriteData(SQL, True, False)

        If bResult = True Then
            Dim I, ii As Integer
            Dim sCols As String

            ii = Me.lsEmails.Items.Count

            sCols = "DetailID,ContactID,EmailAddress"

            ' Entries are written in list order; contact names and literal addresses are both
            ' stored in EmailAddress.
            For I = 0 To ii - 1
                Dim oItems As ListBox.ObjectCollection
                Dim sTemp As String

                Try
                    oItems = Me.lsEmails.Items

                    sTemp = oItems(I)
                Catch ex As Exception
                    sTemp = ""
                End Try

                sVals = clsMarsData.CreateDataID("", "") & "," & ContactID & ",'" & SQLPrepare(sTemp) & "'"

                SQL = "INSERT INTO ContactDetail (" & sCols & ") VALUES(" & sVals & ")"

                bResult = clsMarsData.WriteData(SQL, True, False)

                ' The first failed insert deletes the header and any detail rows already written,
                ' and stops the loop.
                If bResult = False Then
                    clsMarsData.WriteData("DELETE FROM ContactAttr WHERE ContactID =" & ContactID, True, False)
                    clsMarsData.WriteData("DELETE FROM ContactDetail WHERE ContactID =" & ContactID, True, False)
                    Exit For
                End If
            Next

            Return Me.txtGroupName.Text
        Else
            Return ""
        End If
    End Function

    ''' <summary>
    ''' Checks run in order and stop at the first failure, which ep marks on the control; the form
    ''' closes only after every check for the current sType passes.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Select Case sType
            Case "contact"
                If Me.txtName.Text.Length = 0 Then
                    Me.ep.SetError(Me.txtName, "Please enter the name of the contact")
                    Me.txtName.Focus()
                    Exit Sub
                ElseIf Me.txtAddress.Text.Length = 0 Then
                    Me.ep.SetError(Me.txtAddress, "Please enter an email address")
                    Me.txtAddress.Focus()
                    Exit Sub
                ElseIf clsMarsData.IsDuplicate("ContactAttr", "ContactName", Me.txtName.Text, False) And isEdit = False Then
                    Me.ep.SetError(Me.txtName, "A contact already exist with this name")
                    Me.txtName.Focus()
                    Return
                ElseIf Me.txtAddress.Text.IndexOf("@") < 0 Then
                    Me.ep.SetError(Me.txtAddress, "Please enter a valid email address e.g. billtester@mycompany.com")
                    Me.txtAddress.Focus()
                    Exit Sub
                End If

            Case "group"
                If Me.txtGroupName.Text.Length = 0 Then
                    Me.ep.SetError(Me.txtGroupName, "Please enter the group name")
                    Me.txtGroupName.Focus()
                    Exit Sub
                ElseIf Me.lsEmails.Items.Count = 0 Then
                    Me.ep.SetError(Me.lsEmails, "Please add an email address")
                    Me.lsEmails.Focus()
                    Exit Sub
                ElseIf clsMarsData.IsDuplicate("ContactAttr", "ContactName", Me.txtGroupName.Text, False) And isEdit = False Then
                    Me.ep.SetError(Me.txtGroupName, "A group already exist with this name")
                    Me.txtGroupName.Focus()
                    Return
                End If
        End Select

        ' Closing this way with UserCancel cleared is what the calling method takes as
        ' confirmation.
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub cmbAddress_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim UI As clsMarsUI = New clsMarsUI

        UI.AutoCompleteLeave(Me.cmbAddress)
    End Sub

    Private Sub cmbAddress_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbAddress.KeyUp
        ' Enter in the combo does the same as the add button.
        If e.KeyCode = Keys.Enter Then
            cmdAddFiles_Click(sender, e)
        End If
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' Clears the ep message as soon as the user edits the field.
        ep.SetError(sender, "")
    End Sub

    Private Sub txtAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddress.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtGroupName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtGroupName.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtAddress_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddress.KeyDown

    End Sub

    Private Sub txtAddress_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAddress.KeyUp

    End Sub

    ''' <summary>
    ''' Char.IsWhiteSpace is true for space and for the Enter characters, so neither spaces nor line
    ''' breaks can be typed into the address, even though the box is multiline.
    ''' </summary>
    Private Sub txtAddress_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAddress.KeyPress
        If Char.IsWhiteSpace(e.KeyChar) = True Then
            e.Handled = True
        End If
    End Sub
End Class
