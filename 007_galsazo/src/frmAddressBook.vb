''' <summary>
''' The window keeps two navigation lists, contacts and groups, on the tabs at the left and a
''' details list on the right. Every navigation item carries a Tag of the form "type:id", for
''' example "contact:42", which the handlers split on ":" to get the type (index 0) and the numeric
''' ID (index 1). The delete, edit and double-click actions use oList, which always points at the
''' list of the active tab.
''' </summary>
Public Class frmAddressBook
    Dim oData As New clsMarsData

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Mars Code"

    ''' <summary>
    ''' The navigation list that menu commands and double-clicks act on. Load sets it to
    ''' lsvContacts, matching the designer's SelectedTabIndex of 0, and tbNav_SelectedTabChanged
    ''' switches it. DeleteContact removes the deleted item from this list.
    ''' </summary>
    Dim oList As ListView

    ''' <summary>
    ''' Fills lsvDetails with one row for each ContactDetail row joined to the ContactAttr row with
    ''' this ID. The query filters only on the ID, so contacts and groups are read the same way.
    ''' </summary>
    Private Sub OpenContact(ByVal nID As Integer, ByVal sType As String)
        Dim SQL As String
        Dim oRs, oRs2 As ADODB.Recordset
        Dim oItem As ListViewItem
        Dim sEmail As String = ""
        Dim sName As String
        Dim sPhone, sFax As String

        SQL = "SELECT * FROM ContactDetail c INNER JOIN ContactAttr x ON c.ContactID = x.ContactID WHERE c.ContactID =" & nID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' The pane is cleared before the null check, so a failed query leaves the details empty
        ' instead of showing the previous entry.
        lsvDetails.Items.Clear()

        If oRs Is Nothing Then Exit Sub

        Do While oRs.EOF = False

            oItem = New ListViewItem

            sName = oRs("contactname").Value
            sEmail = oRs("emailaddress").Value
            sPhone = IsNull(oRs("phonenumber").Value, "")
            sFax = IsNull(oRs("faxnumber").Value, "")

            ' An address without "@" is treated as the name of another address book entry, such as
            ' a group member. The row then shows that name, and its email, phone and fax come from
            ' the entry whose ContactName matches. For example, a detail with EmailAddress "Sales"
            ' shows "Sales" with the Sales entry's address. If nothing matches, the name appears
            ' in both the name and email columns.
            If sEmail.IndexOf("@") < 0 Then
                sName = sEmail
                oRs2 = clsMarsData.GetData("SELECT * FROM ContactDetail c INNER JOIN ContactAttr x ON c.ContactID = x.ContactID WHERE x.ContactName ='" & MarsCommon.SQLPrepare(sEmail) & "'", ADODB.CursorTypeEnum.adOpenForwardOnly)

                ' Any error in the lookup is swallowed. Values already assigned before the error
                ' are kept, and the rest keep the outer row's values.
                Try
                    If oRs2.EOF = False Then
                        sEmail = oRs2("emailaddress").Value
                        sPhone = IsNull(oRs2("phonenumber").Value, "")
                        sFax = IsNull(oRs2("faxnumber").Value, "")
                    End If

                    oRs2.Close()
                Catch ex As Exception
                End Try
            End If

            With oItem
                .ImageIndex = 0
                .Text = sName
                ' Detail rows are tagged with the detailid alone, not the "type:id" form used in
                ' the navigation lists.
                .Tag = oRs("detailid").Value
                With .SubItems
                    .Add(sEmail)
                    .Add(sPhone)
                    .Add(sFax)
                End With
            End With

            lsvDetails.Items.Add(oItem)
            oRs.MoveNext()
        Loop

        oRs.Close()

    End Sub

    ''' <summary>
    ''' Rebuilds both navigation lists from ContactAttr: first the 'contact' rows, then the 'group'
    ''' rows, each ordered by name. If the contact query returns Nothing, the method exits before
    ''' the groups list is touched.
    ''' </summary>
    Private Sub DrawContacts()
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oItem As ListViewItem
        Dim oItem2 As ListViewItem

        SQL = "SELECT * FROM ContactAttr WHERE ContactType ='contact' ORDER BY ContactName ASC"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing Then Exit Sub

        lsvContacts.Items.Clear()

        ' Lets the form repaint the cleared list before the loop refills it.
        Application.DoEvents()

        Do While oRs.EOF = False
            oItem = New ListViewItem

            With oItem
                .Text = oRs("contactname").Value
                ' The "type:id" tag, for example "contact:42". Every handler that reads a
                ' selection depends on this format.
                .Tag = oRs("contacttype").Value & ":" & oRs("contactid").Value

                ' The query returns only 'contact' rows, so this list always gets image 1
                ' (businessman2.png). The groups loop below gets image 2.
                If oRs("contacttype").Value = "contact" Then
                    .ImageIndex = 1
                Else
                    .ImageIndex = 2
                End If
            End With

            lsvContacts.Items.Add(oItem)
            oRs.MoveNext()
        Loop

        oRs.Close()

        'get groups
        SQL = "SELECT * FROM ContactAttr WHERE ContactType ='group' ORDER BY ContactName ASC"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing Then Exit Sub

        lsvGroups.Items.Clear()

        Application.DoEvents()

        Do While oRs.EOF = False
            oItem2 = New ListViewItem

            With oItem2
                .Text = oRs("contactname").Value
                .Tag = oRs("contacttype").Value & ":" & oRs("contactid").Value

                If oRs("contacttype").Value = "contact" Then
                    .ImageIndex = 1
                Else
                    .ImageIndex = 2
                End If
            End With

            lsvGroups.Items.Add(oItem2)
            oRs.MoveNext()
        Loop

        oRs.Close()
    End Sub

    ''' <summary>
    ''' Refuses the delete when any schedule or package destination still names the entry. The name
    ''' that is checked comes from the first selected item of the contacts or groups list, chosen by
    ''' sType, while nID drives the DELETE statements.
    ''' </summary>
    Public Sub DeleteContact(ByVal nID As Integer, ByVal sType As String)
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim sERROR As String
        Dim nResult As Boolean = False
        Dim sCode As String

        If sType.ToLower = "contact" Then
            sCode = lsvContacts.SelectedItems(0).Text
        Else
            sCode = lsvGroups.SelectedItems(0).Text
        End If

        ' The pattern '%name>%' matches any SendTo, Cc or Bcc value that contains the name
        ' immediately followed by ">". For "Sales", both "Sales>" and "BigSales>" would match.
        SQL = "SELECT r.ReportTitle, d.ReportID FROM DestinationAttr d INNER JOIN ReportAttr r ON d.ReportID = r.ReportID WHERE d.SendTo LIKE '%" & MarsCommon.SQLPrepare(sCode) & ">%'" & _
        " OR d.Cc LIKE '%" & MarsCommon.SQLPrepare(sCode) & ">%'" & _
        " OR d.Bcc LIKE '%" & MarsCommon.SQLPrepare(sCode) & ">%'"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            If oRs.EOF = False Then
                nResult = True

                ' The heading is added only when rows exist. Each matching report title is then
                ' appended on its own line.
                sERROR = "The following schedules currently reference this contact/group:" & vbCrLf & "----------------------------------------------------------------------" & vbCrLf
            End If

            Do Until oRs.EOF
                sERROR &= oRs(0).Value & vbCrLf
                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        ' The same check is repeated for packages. A match in either query sets nResult and blocks
        ' the delete.
        SQL = "SELECT p.PackageName, d.PackID FROM DestinationAttr d INNER JOIN PackageAttr p ON d.PackID = p.PackID WHERE d.SendTo LIKE '%" & MarsCommon.SQLPrepare(sCode) & ">%'" & _
        " OR d.Cc LIKE '%" & MarsCommon.SQLPrepare(sCode) & ">%'" & _
        " OR d.Bcc LIKE '%" & MarsCommon.SQLPrepare(sCode) & ">%'"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            If oRs.EOF = False Then
                nResult = True
                ' The packages section is appended after any schedules text. When no schedule
                ' matched, sERROR is still Nothing, and VB concatenation treats it as an empty
                ' string.
                sERROR = sERROR & vbCrLf & "The following packages currently reference this contact/group:" & vbCrLf & "----------------------------------------------------------------------" & vbCrLf
            End If

            Do Until oRs.EOF
                sERROR &= oRs(0).Value & vbCrLf
                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        If nResult = True Then
            MessageBox.Show(sERROR & vbCrLf & vbCrLf & "Please remove the references from the above schedules/packages and then try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Exit Sub
        Else
            ' Deletes in this order: the entry's own details, its attribute row, then every
            ' ContactDetail row whose EmailAddress is this name. These last rows are the by-name
            ' member links that OpenContact follows when an address has no "@". LIKE has no
            ' wildcard here, so it matches the exact name unless the name itself contains % or _.
            clsMarsData.WriteData("DELETE FROM ContactDetail WHERE ContactID = " & nID, True, False)
            clsMarsData.WriteData("DELETE FROM ContactAttr WHERE ContactID = " & nID, True, False)
            clsMarsData.WriteData("DELETE FROM ContactDetail WHERE EmailAddress  LIKE '" & MarsCommon.SQLPrepare(sCode) & "'", True, False)


            ' Removes the item from the visible list directly. dtMan_ItemClick redraws both lists
            ' afterwards anyway.
            oList.SelectedItems(0).Remove()
            lsvDetails.Items.Clear()
        End If
    End Sub
    Private Sub frmAddressBook_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MarsGlobal.FormatForWinXP(Me)
        DrawContacts()

        oList = lsvContacts

        clsMarsUI.MainUI.SetAppTheme(clsMarsUI.APPTHEMES.None)
    End Sub

    ''' <summary>
    ''' Dispatches on the lower-cased caption of the clicked bar item, so renaming a menu item's
    ''' text changes which branch runs. After any branch, the tab is set to match oList and both
    ''' lists are redrawn. An exception anywhere is shown in a message box and skips that redraw. An early Exit
    ''' Sub on an empty selection also skips it.
    ''' </summary>
    Private Sub dtMan_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtMan.ItemClick
        Try
            Dim oitem As DevComponents.DotNetBar.BaseItem = sender
            Dim sType As String
            Dim nId As Integer

            Select Case oitem.Text.ToLower
                Case "new contact"
                    Dim oContact As New frmAddContact

                    oContact.AddContact()
                Case "new group"
                    Dim oContact As New frmAddContact

                    oContact.AddGroup()
                Case "delete"
                    If oList.SelectedItems.Count = 0 Then Exit Sub

                    ' In a multi-delete, the type of the first selected item is used for every
                    ' selected item.
                    sType = oList.SelectedItems(0).Tag.split(":")(0)

                    If oList.SelectedItems.Count = 1 Then
                        nId = CInt(oList.SelectedItems(0).Tag.split(":")(1))

                        Dim rdelete As DialogResult = MessageBox.Show("Delete the " & sType & " '" & oList.SelectedItems(0).Text & "'?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                        If rdelete = Windows.Forms.DialogResult.Yes Then
                            DeleteContact(nId, sType)
                        End If
                    Else
                        ' In the multi-delete loop, each DeleteContact call runs its own reference
                        ' check and can show its own warning.
                        Dim rdelete As DialogResult = MessageBox.Show("Delete the selected" & sType & "s from the address book?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                        If rdelete = Windows.Forms.DialogResult.Yes Then
                            Dim ui As New clsMarsUI
                            Dim lsvItem As ListViewItem

                            ui.BusyProgress(50, "Deleting...", False)

                            For Each lsvItem In oList.SelectedItems
                                nId = CInt(lsvItem.Tag.split(":")(1))
                                DeleteContact(nId, sType)
                            Next

                            ui.BusyProgress(80, "Ceaning up...", False)
                            ui.BusyProgress(0, "Ready", True)
                        End If
                    End If
                Case "edit"
                    If oList.SelectedItems.Count = 0 Then Exit Sub

                    ' The ID and type are parsed from the "type:id" tag of the first selected
                    ' item.
                    nId = CInt(oList.SelectedItems(0).Tag.split(":")(1))
                    sType = oList.SelectedItems(0).Tag.split(":")(0)

                    Dim nIndex As Integer = oList.SelectedItems(0).Index

                    Dim oEdit As New frmAddContact

                    oEdit.isEdit = True

                    Select Case sType
                        Case "contact"
                            oEdit.EditContact(nId)
                        Case "group"
                            oEdit.EditGroup(nId)
                    End Select

                    ' Reloads the details pane so it shows the values saved by the edit dialog.
                    OpenContact(nId, sType)
                Case "export"
                    ExportAddressBook()
                Case "import"
                    ImportContacts()
            End Select

            ' Brings the tab strip back in line with whichever list oList points at after the
            ' action.
            If oList.Name.ToLower = "lsvcontacts" Then
                tbNav.SelectedTabIndex = 0
            Else
                tbNav.SelectedTabIndex = 1
            End If

            DrawContacts()
        Catch ex As Exception
            MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Imports contacts from a delimited text file. Each line holds the fields name, email, phone
    ''' and fax, separated by a delimiter the user types. Each accepted line becomes one ContactAttr
    ''' row of type 'contact' plus one ContactDetail row. Both lists are redrawn at the end.
    ''' </summary>
    Private Sub ImportContacts()
        Dim ic As String = InputBox("Please enter the character used as the field delimiter", Application.ProductName)
        Dim rowCount As Integer
        Dim sRow As String
        Dim sContact As String
        Dim sEmail As String
        Dim sPhone As String
        Dim sFax As String
        Dim sSQL As String
        Dim sCols As String
        Dim sVals As String
        Dim nCodeID As Integer
        Dim clsUI As New clsMarsUI
        Dim oData As New clsMarsData

        ' An empty delimiter, including a cancelled InputBox, ends the import before any file is
        ' opened.
        If ic.Length = 0 Then Exit Sub

        ofg.Title = "Please select the file to import"
        If ofg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        If ofg.FileName.Length = 0 Then Exit Sub

        Dim sFile As String = MarsCommon.ReadTextFromFile(ofg.FileName)

        ' Appends a trailing delimiter only at the end of the whole text, which terminates the
        ' final field of the last row.
        If sFile.EndsWith(ic) = False Then sFile = sFile & ic

        rowCount = FindOccurence(sFile, Environment.NewLine) + 1

        For I As Integer = 1 To rowCount
            ' Progress runs from I/rowCount. For 4 rows, row 3 shows 75.
            clsUI.BusyProgress(CInt((I / rowCount) * 100), "Importing...", False)

            sRow = GetDelimitedWord(sFile, I, Environment.NewLine)

            sContact = GetDelimitedWord(sRow, 1, ic).Trim
            sEmail = GetDelimitedWord(sRow, 2, ic).Trim
            sPhone = GetDelimitedWord(sRow, 3, ic).Trim
            sFax = GetDelimitedWord(sRow, 4, ic).Trim

            ' Rows need a non-empty email and a name of at least two characters. "A;a@x" is
            ' skipped silently, and so are blank lines.
            If sEmail.Length > 0 And sContact.Length > 1 Then
                ' For a duplicate name, Cancel skips the row entirely, because Continue For also
                ' leaves the Do loop. Yes deletes the existing entry's detail rows and its ContactAttr
                ' row with that name and goes on to insert. No asks for a new name: an empty answer skips the row, and
                ' any other name is checked again by the Loop While.
                If clsMarsData.IsDuplicate("ContactAttr", "ContactName", sContact, False) = True Then
                    Do
                        Select Case MessageBox.Show("The name '" & sContact & "' already exists in the address book." & Environment.NewLine & _
                        "Press 'Yes' to overwrite it, 'No' to rename it or 'Cancel' to skip this entry'", _
                        Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

                            Case Windows.Forms.DialogResult.Cancel
                                Continue For
                            Case Windows.Forms.DialogResult.Yes
                                'delete it
                                clsMarsData.MakeCommand("DELETE FROM ContactDetail WHERE ContactID IN (SELECT ContactID FROM ContactAttr WHERE ContactName = ?)", sContact).Execute(Nothing)
                                clsMarsData.WriteData("DELETE FROM ContactAttr WHERE ContactName ='" & SQLPrepare(sContact) & "'", True, False)
                                Exit Do
                            Case Windows.Forms.DialogResult.No
                                'rename it
                                sContact = InputBox("Please enter the new name", Application.ProductName)
                                If sContact.Length = 0 Then Continue For
                            Case Else
                                Exit Do
                        End Select
                    Loop While clsMarsData.IsDuplicate("ContactAttr", "ContactName", sContact, False) = True
                End If

                ' The new ID becomes the ContactID of the attribute row and the link key of the
                ' detail row inserted below.
                nCodeID = clsMarsData.CreateDataID("", "")

                sCols = "ContactID, ContactName,ContactType"

                sVals = nCodeID & ",'" & SQLPrepare(sContact) & "','contact'"

                sSQL = "INSERT INTO ContactAttr (" & sCols & ") VALUES(" & sVals & ")"

                ' The detail row is written only when the attribute insert reports success, so a
                ' failed insert leaves no detail row pointing at a missing ContactID.
                If clsMarsData.WriteData(sSQL, True, False) = True Then
                    sCols = "DetailID,ContactID,EmailAddress,PhoneNumber,FaxNumber"
                    sVals = clsMarsData.CreateDataID("", "") & "," & nCodeID & ",'" & SQLPrepare(sEmail) & "','" & SQLPrepare(sPhone) & "','" & SQLPrepare(sFax) & "'"

                    sSQL = "INSERT INTO ContactDetail(" & sCols & ") VALUES (" & sVals & ")"

                    clsMarsData.WriteData(sSQL, True, False)
                End If

            End If
        Next

        clsUI.BusyProgress(0, "Ready", True)

        DrawContacts()
    End Sub

    ''' <summary>
    ''' Builds an XML document and a comma-separated text in the same pass over every joined
    ''' ContactAttr and ContactDetail row, then writes one of them depending on the chosen file
    ''' name.
    ''' </summary>
    Private Sub ExportAddressBook()
        Dim sVals As String
        Dim oUI As New clsMarsUI
        Dim sPath As String
        Dim sSQL As String
        Dim oRs As ADODB.Recordset
        Dim nCount As Integer
        Dim sName As String
        Dim sEmail As String
        Dim sFax As String
        Dim sPhone As String
        Dim nID As Integer
        Dim sText As String = "<?xml version='1.0' encoding='utf-8'?>" & vbCrLf & _
        "<AddressBook>" & vbCrLf


        sfg.OverwritePrompt = True
        sfg.Title = "Save export file as..."
        If sfg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        sPath = sfg.FileName

        ' The method stops when the dialog leaves the file name empty.
        If sPath.Length = 0 Then Exit Sub


        sSQL = "SELECT * FROM  ContactAttr c INNER JOIN ContactDetail x ON c.ContactID = x.ContactID"

        ' A static cursor is used so that RecordCount is available for the progress percentage.
        ' For example, the 3rd of 4 records shows 75.
        oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenStatic)

        If oRs Is Nothing Then Exit Sub

        With oRs
            Do While .EOF = False
                nCount += 1

                oUI.BusyProgress(CInt((nCount / .RecordCount) * 100), "Exporting...", False)

                ' Fields(0) is the first column of SELECT * over the join, which is whichever
                ' column ContactAttr lists first, because c comes first in the FROM clause.
                nID = oRs.Fields(0).Value
                sName = oRs.Fields("contactname").Value
                sEmail = IsNull(oRs.Fields("emailAddress").Value, "")
                sPhone = IsNull(oRs.Fields("phonenumber").Value, "")
                sFax = IsNull(oRs.Fields("faxNumber").Value, "")

                ' Field values are placed between the tags with XML special characters escaped.
                sText &= "<Address ID='" & nID & "'>" & vbCrLf & _
                "<ContactName>" & System.Security.SecurityElement.Escape(sName) & "</ContactName>" & vbCrLf & _
                "<EmailAddress>" & System.Security.SecurityElement.Escape(sEmail) & "</EmailAddress>" & vbCrLf & _
                "<PhoneNumber>" & System.Security.SecurityElement.Escape(sPhone) & "</PhoneNumber>" & vbCrLf & _
                "<FaxNumber>" & System.Security.SecurityElement.Escape(sFax) & "</FaxNumber>" & vbCrLf & _
                "</Address>" & vbCrLf

                ' Each text line is name,email,phone,fax, the same field order ImportContacts
                ' reads. A .txt export can therefore be imported again with "," as the delimiter.
                ' Email is used as read, without the IsNull fallback.
                sVals &= oRs.Fields("contactname").Value & "," & oRs.Fields("emailaddress").Value & "," & IsNull(oRs.Fields("phonenumber").Value, "") & "," & IsNull(oRs.Fields("faxnumber").Value, "") & Environment.NewLine

                .MoveNext()
            Loop

            sText &= "</AddressBook>"

            .Close()

            oUI.BusyProgress(0, "Ready", True)
        End With

        ' The extension test is case-sensitive. "book.txt" gets the comma text, while "book.TXT"
        ' or "book.xml" gets the XML.
        If sPath.EndsWith(".txt") Then
            MarsCommon.SaveTextToFile(sVals, sPath, "", False, True)
        Else
            MarsCommon.SaveTextToFile(sText, sPath, "", False, False)
        End If

        MessageBox.Show("Contacts exported successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Shows the details of the first selected contact. The ID is taken from the "type:id" tag and
    ''' converted from string to Integer.
    ''' </summary>
    Private Sub lsvContacts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvContacts.SelectedIndexChanged
        If lsvContacts.SelectedItems.Count = 0 Then Exit Sub

        Dim nID As Integer = lsvContacts.SelectedItems(0).Tag.Split(":")(1)
        Dim sType As String = lsvContacts.SelectedItems(0).Tag.Split(":")(0)

        OpenContact(nID, sType)
    End Sub

    ''' <summary>
    ''' The same as the contacts handler, but for the groups list. The details pane then shows the
    ''' group's member rows.
    ''' </summary>
    Private Sub lsvGroups_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvGroups.SelectedIndexChanged
        If lsvGroups.SelectedItems.Count = 0 Then Exit Sub

        Dim nID As Integer = lsvGroups.SelectedItems(0).Tag.Split(":")(1)
        Dim sType As String = lsvGroups.SelectedItems(0).Tag.Split(":")(0)

        OpenContact(nID, sType)
    End Sub

    ''' <summary>
    ''' Makes the contacts list active, clears the details, then reloads them through the selection
    ''' handler.
    ''' </summary>
    Private Sub pnContacts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        oList = lsvContacts

        lsvDetails.Items.Clear()

        lsvContacts_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub pnGroups_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        oList = lsvGroups

        lsvDetails.Items.Clear()

        lsvGroups_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Acts on oList's selection instead of lsvContacts. Tab changes keep oList pointing at the
    ''' visible list.
    ''' </summary>
    Private Sub lsvContacts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvContacts.DoubleClick
        If oList.SelectedItems.Count = 0 Then Exit Sub

        Dim nID As Integer = oList.SelectedItems(0).Tag.split(":")(1)
        Dim sType As String = oList.SelectedItems(0).Tag.split(":")(0)
        Dim nIndex As Integer = oList.SelectedItems(0).Index
        Dim oContact As New frmAddContact

        oContact.isEdit = True

        Select Case sType
            Case "contact"
                oContact.EditContact(nID)
            Case "group"
                oContact.EditGroup(nID)
        End Select

        OpenContact(nID, sType)
        ' Both lists are redrawn so that a renamed entry shows its new name.
        DrawContacts()
    End Sub
    Private Sub lsvGroups_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvGroups.DoubleClick
        If oList.SelectedItems.Count = 0 Then Exit Sub

        Dim nID As Integer = oList.SelectedItems(0).Tag.split(":")(1)
        Dim sType As String = oList.SelectedItems(0).Tag.split(":")(0)
        Dim nIndex As Integer = oList.SelectedItems(0).Index
        Dim oContact As New frmAddContact

        oContact.isEdit = True

        Select Case sType
            Case "contact"
                oContact.EditContact(nID)
            Case "group"
                oContact.EditGroup(nID)
        End Select

        OpenContact(nID, sType)
        DrawContacts()
    End Sub

    ''' <summary>
    ''' Detail rows are tagged only with a detailid, so double-clicking one edits the entry selected
    ''' in the navigation list, not the individual detail row.
    ''' </summary>
    Private Sub lsvDetails_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvDetails.DoubleClick
        If oList.SelectedItems.Count = 0 Then Exit Sub

        Dim nID As Integer = oList.SelectedItems(0).Tag.split(":")(1)
        Dim sType As String = oList.SelectedItems(0).Tag.split(":")(0)
        Dim nIndex As Integer = oList.SelectedItems(0).Index
        Dim oContact As New frmAddContact

        oContact.isEdit = True

        Select Case sType
            Case "contact"
                oContact.EditContact(nID)
            Case "group"
                oContact.EditGroup(nID)
        End Select

        OpenContact(nID, sType)
    End Sub

    ''' <summary>
    ''' Clears the selection in the other list, then selects the first item of the new list, which
    ''' raises its SelectedIndexChanged and loads the details pane. An empty list clears the pane
    ''' instead. On Error Resume Next lets the remaining steps run if one fails.
    ''' </summary>
    Private Sub tbNav_SelectedTabChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.TabStripTabChangedEventArgs) Handles tbNav.SelectedTabChanged
        On Error Resume Next

        Select Case e.NewTab.Name.ToLower
            Case "tbcontacts"
                If lsvGroups.SelectedItems.Count > 0 Then lsvGroups.SelectedItems(0).Selected = False


                If lsvContacts.Items.Count > 0 Then lsvContacts.Items(0).Selected = True

                oList = lsvContacts

                If lsvContacts.Items.Count = 0 Then lsvDetails.Items.Clear()

            Case "tbgroups"
                If lsvContacts.SelectedItems.Count > 0 Then lsvContacts.SelectedItems(0).Selected = False

                If lsvGroups.Items.Count > 0 Then lsvGroups.Items(0).Selected = True

                oList = lsvGroups

                If lsvGroups.Items.Count = 0 Then lsvDetails.Items.Clear()

        End Select

    End Sub

#End Region


End Class
