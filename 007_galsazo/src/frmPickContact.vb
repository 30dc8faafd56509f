''' <summary>
''' Shows the contact list as a modal dialog and returns what the user put into the To, Cc and Bcc
''' boxes. PickContact fills the list through LoadContacts, chooses which box double-clicks go to,
''' and disables Cc and Bcc for Fax and SMS. It then blocks in ShowDialog and returns the three box
''' texts, or Nothing unless OK closed it. Each recipient is added as a "&lt;[tag]name&gt;;"
''' token, where the tag depends on sMode. sMode must be set before PickContact is called, because
''' loading and every add button read it. oField is the shared target box: PickContact sets it
''' first, and the GotFocus handlers move it later.
''' </summary>
Public Class frmPickContact
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by cmdOK_Click.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Compared case-sensitively with "Email", "Fax" and "SMS". With any other value, the list
    ''' shows fax numbers and the To button and double-click add nothing.
    ''' </summary>
    Public sMode As String = "Email"
    ''' <summary>
    ''' Box that double-clicks append to. If sField matches none of to/cc/bcc, it stays unset until
    ''' one of the three boxes gets focus.
    ''' </summary>
    Dim oField As TextBox

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmPickContact_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        formatforwinxp(Me)
    End Sub

    Public Function PickContact(ByVal sField As String) As String()
        LoadContacts()
        ' Lowercasing lets callers pass "To", "CC" and so on.
        Select Case sField.ToLower
            Case "to"
                oField = Me.txtTo
            Case "cc"
                oField = Me.txtCc
            Case "bcc"
                oField = Me.txtBcc
        End Select

        If Me.sMode = "Fax" Or Me.sMode = "SMS" Then
            txtCc.Enabled = False
            txtBcc.Enabled = False
            cmdBcc.Enabled = False
            cmdCc.Enabled = False
        End If

        ' Blocks until OK calls Close or Cancel, whose DialogResult is Cancel, ends the dialog.
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Return Nothing

        ' Index 0 is To, 1 is Cc and 2 is Bcc.
        Dim recipients(2) As String

        recipients(0) = txtTo.Text
        recipients(1) = txtCc.Text
        recipients(2) = txtBcc.Text

        Return recipients
    End Function

    Private Sub LoadContacts()
        Dim ContactData As New clsMarsData
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        ' Clearing first lets the menu handlers call this again after an add without duplicating
        ' rows.
        lsvContacts.Items.Clear()

        'load the groups first
        SQL = "SELECT * FROM ContactAttr WHERE ContactType = 'group'"

        ' If GetData returns Nothing, the groups are skipped and the contacts query still runs.
        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            Do While oRs.EOF = False
                Dim lsvitem As New ListViewItem

                lsvitem.Text = oRs("contactname").Value

                ' Groups use image 2 and have no address column. Contacts use image 1. The list
                ' sorts ascending, so groups and contacts mix by name.
                lsvitem.ImageIndex = 2

                lsvContacts.Items.Add(lsvitem)

                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        'load the contacts now
        SQL = "SELECT * FROM ContactAttr c INNER JOIN ContactDetail d ON c.ContactID = d.ContactID WHERE c.ContactType = 'contact'"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            Do While oRs.EOF = False
                Dim lsvItem As New ListViewItem

                lsvItem.Text = oRs("contactname").Value

                ' Fax and SMS both show the faxnumber column.
                If Me.sMode = "Email" Then
                    lsvItem.SubItems.Add(oRs("emailaddress").Value)
                Else
                    lsvItem.SubItems.Add(oRs("faxnumber").Value)
                End If

                lsvItem.ImageIndex = 1

                lsvContacts.Items.Add(lsvItem)

                oRs.MoveNext()
            Loop

            oRs.Close()

        End If
    End Sub

    ''' <summary>
    ''' Selects the first item whose name starts with the typed text, ignoring case. For example,
    ''' "jo" selects "John Smith" when it is the first match in sorted order.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        Dim s As String
        Dim ln As Integer

        s = Me.txtName.Text

        ln = s.Length

        Try
            If Me.lsvContacts.Items.Count = 0 Then Return

            'reset the selection of all nodes
            For Each node As ListViewItem In Me.lsvContacts.Items
                ' Every selection is cleared first, so at most one item is selected afterwards.
                node.Selected = False
            Next

            ' An empty box leaves nothing selected.
            If s.Length = 0 Then Return

            'select that entry
            For Each node As ListViewItem In Me.lsvContacts.Items
                ' The length test keeps Substring from running past the end of shorter names.
                If node.Text.Length >= ln AndAlso node.Text.Substring(0, ln).ToLower = s.ToLower Then
                    node.Selected = True
                    node.EnsureVisible()
                    Exit For
                End If
            Next
        Catch : End Try
    End Sub

    Private Sub lsvContacts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvContacts.DoubleClick
        If Me.lsvContacts.SelectedItems.Count = 0 Then Exit Sub

        Dim oItem As ListViewItem

        oItem = lsvContacts.SelectedItems(0)

        ' If the box has text that does not end in ";", a ";" is added first. So "x" becomes
        ' "x;<[a]Bob>;".
        If oField.Text.EndsWith(";") = False And _
        oField.Text.Length > 0 Then
            oField.Text &= ";"
        End If

        If Me.sMode = "Email" Then
            oField.Text &= "<[a]" & oItem.Text & ">;"
        ElseIf Me.sMode = "Fax" Then
            oField.Text &= "<[z]" & oItem.Text & ">;"
        ElseIf Me.sMode = "SMS" Then
            oField.Text &= "<[y]" & oItem.Text & ">;"
        End If
    End Sub

    Private Sub cmdTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTo.Click
        If lsvContacts.SelectedItems.Count = 0 Then Exit Sub

        Dim oItem As ListViewItem

        ' Every selected item is appended, not only the first.
        For Each oItem In lsvContacts.SelectedItems


            If Me.txtTo.Text.EndsWith(";") = False And _
        Me.txtTo.Text.Length > 0 Then
                Me.txtTo.Text &= ";"
            End If

            If Me.sMode = "Email" Then
                Me.txtTo.Text &= "<[a]" & oItem.Text & ">;"
            ElseIf Me.sMode = "Fax" Then
                Me.txtTo.Text &= "<[z]" & oItem.Text & ">;"
            ElseIf Me.sMode = "SMS" Then
                Me.txtTo.Text &= "<[y]" & oItem.Text & ">;"
            End If
        Next
    End Sub

    Private Sub cmdCc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCc.Click
        If lsvContacts.SelectedItems.Count = 0 Then Exit Sub

        Dim oItem As ListViewItem

        For Each oItem In Me.lsvContacts.SelectedItems
            If Me.txtCc.Text.EndsWith(";") = False And _
            Me.txtCc.Text.Length > 0 Then
                Me.txtCc.Text &= ";"
            End If

            ' Always tagged [a], because Cc is enabled only in Email mode.
            Me.txtCc.Text &= "<[a]" & oItem.Text & ">;"
        Next
    End Sub

    Private Sub cmdBcc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBcc.Click
        If lsvContacts.SelectedItems.Count = 0 Then Exit Sub

        Dim oItem As ListViewItem

        For Each oItem In Me.lsvContacts.SelectedItems
            If Me.txtBcc.Text.EndsWith(";") = False And _
            Me.txtBcc.Text.Length > 0 Then
                Me.txtBcc.Text &= ";"
            End If

            ' Always tagged [a]. Bcc is disabled in Fax and SMS mode, as Cc is.
            Me.txtBcc.Text &= "<[a]" & oItem.Text & ">;"
        Next
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Clearing UserCancel lets PickContact return the box texts.
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub mnuContact_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuContact.Click
        Dim s As String
        Dim add As New frmAddContact

        s = add.AddContact

        ' An empty result means nothing was added, so the list is not reloaded.
        If s.Length = 0 Then Exit Sub

        Me.LoadContacts()

        'select the added entry
        For Each node As ListViewItem In Me.lsvContacts.Items
            ' Only the node text is lowercased, so a match needs s to be in lower case.
            If node.Text.ToLower = s Then
                node.Selected = True
                node.EnsureVisible()
                Exit For
            End If
        Next
    End Sub

    Private Sub mnuGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuGroup.Click
        Dim s As String
        Dim add As New frmAddContact

        s = add.AddGroup

        If s.Length = 0 Then Exit Sub

        Me.LoadContacts()

        'select the added entry
        For Each node As ListViewItem In Me.lsvContacts.Items
            ' Same selection rule as for contacts: s must be in lower case to match.
            If node.Text.ToLower = s Then
                node.Selected = True
                node.EnsureVisible()
                Exit For
            End If
        Next
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click


    End Sub

    Private Sub cmdNew_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdNew.MouseUp
        ' Opens the New menu where the mouse was released, relative to the button.
        mnuNew.Show(cmdNew, New Point(e.X, e.Y))
    End Sub

    Private Sub lsvContacts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvContacts.SelectedIndexChanged

    End Sub

    Private Sub txtTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTo.TextChanged

    End Sub

    Private Sub txtTo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTo.GotFocus
        ' Focusing a box makes later double-clicks append to it, overriding the box chosen in
        ' PickContact.
        oField = txtTo
    End Sub

    Private Sub txtCc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc.TextChanged

    End Sub

    Private Sub txtCc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCc.GotFocus
        oField = txtCc
    End Sub

    Private Sub txtBcc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBcc.TextChanged

    End Sub

    Private Sub txtBcc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBcc.GotFocus
        oField = txtBcc
    End Sub
End Class
