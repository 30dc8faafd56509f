''' <summary>
''' Lets the user set up a blank-report alert: the option group appears only while the checkbox is
''' ticked, and recipients, subject and message are gathered in the boxes inside it. Recipients come
''' from a context menu on the To button. That menu offers the MAPI address book, enabled only when
''' the global mail type is MAPI, or a contact picker whose result is appended to the
''' semicolon-separated list. The subject and message share one edit-and-insert menu whose commands
''' act on oField, which follows whichever of the two boxes last took focus. The Insert button's
''' menu forwards to the same handlers.
''' </summary>
Public Class ucBlankAlert
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Any edit to txtAlertTo clears the error shown against it.
    ''' </summary>
    Public ep As New System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' This initializer runs before InitializeComponent, while txtBlankMsg is still Nothing, so the
    ''' constructor assigns the field again.
    ''' </summary>
    Private oField As Windows.Forms.TextBox = txtBlankMsg

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' Points the edit and insert commands at the message box once it exists, so they work
        ' before either box has taken focus.
        oField = Me.txtBlankMsg
    End Sub

    Private Sub ucBlankAlert_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If MarsGlobal.MailType <> MarsGlobal.gMailType.MAPI Then
            mnuMAPI.Enabled = False
        Else
            mnuMAPI.Enabled = True
        End If
    End Sub

    Private Sub cmdAlertTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAlertTo.Click

    End Sub

    Private Sub cmdAlertTo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdAlertTo.MouseUp
        ' This only ever disables the item; the enabled state set at load otherwise stands.
        If MarsGlobal.MailType <> MarsGlobal.gMailType.MAPI Then
            mnuMAPI.Enabled = False
        End If

        ' MouseUp coordinates are relative to the button, so the menu opens where the pointer was
        ' released.
        mnuContacts.Show(Me.cmdAlertTo, New Point(e.X, e.Y))
    End Sub


    Private Sub mnuMARS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMARS.Click
        Dim oContacts As New frmPickContact
        Dim sAddress(2) As String

        ' Cc and Bcc are disabled because only the first returned address is used.
        oContacts.cmdBcc.Enabled = False
        oContacts.cmdCc.Enabled = False
        oContacts.txtBcc.Enabled = False
        oContacts.txtCc.Enabled = False

        sAddress = oContacts.PickContact("to")
        ' A Nothing result means nothing was picked, and the box is left untouched.
        If sAddress Is Nothing Then Exit Sub

        ' Adds a separator only between entries: "a@x" becomes "a@x;" before "b@y" is appended,
        ' while an empty box gets no leading ";".
        If Not txtAlertTo.Text.EndsWith(";") And txtAlertTo.Text.Length > 0 Then
            txtAlertTo.Text &= ";"
        End If

        Try
            txtAlertTo.Text &= sAddress(0)
        Catch : End Try
    End Sub

    Private Sub mnuMAPI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMAPI.Click
        Dim oMsg As New clsMarsMessaging

        oMsg.OutlookAddresses(Me.txtAlertTo)
    End Sub

    Private Sub chkBlankReport_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBlankReport.CheckedChanged
        ' Ticking defaults to a plain alert. Unticking clears all three options plus the
        ' recipients and message, but the subject text is kept.
        If chkBlankReport.Checked = True Then
            Me.grpBlank.Visible = True
            Me.optAlert.Checked = True
        Else
            Me.grpBlank.Visible = False
            Me.optAlert.Checked = False
            Me.optAlertandReport.Checked = False
            Me.optIgnore.Checked = False
            Me.txtAlertTo.Text = String.Empty
            Me.txtBlankMsg.Text = String.Empty
        End If
    End Sub

    Private Sub txtAlertTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAlertTo.TextChanged
        ep.SetError(sender, "")

    End Sub

    Private Sub mnuUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        oField.Undo()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        oField.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        oField.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        oField.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' With nothing selected this changes nothing.
        oField.SelectedText = String.Empty
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        oField.SelectAll()
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        ' Always checks the message box, even when the subject last had focus.
        With Speller
            .Modal = True
            .ModalOwner = Me
            .TextBoxBaseToCheck = Me.txtBlankMsg
            .Check()
        End With
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        '//show the constants inserter
        On Error Resume Next
        Dim oInsert As frmInserter = New frmInserter(0)

        Dim oParent As Form

        oParent = Me.ParentForm
        ' Hands the inserter both the host form and this control; with On Error Resume Next any
        ' failure here is silently ignored.
        oInsert.GetConstants(oParent, Me)
    End Sub

    Private Sub mnuDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next
        Dim oData As New frmDataItems

        ' Replaces the current selection in whichever box last had focus; errors are ignored.
        Me.oField.SelectedText = oData._GetDataItem(0)
    End Sub

    Private Sub mnuDefMsg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDefMsg.Click
        Try
            ' Reads defmsg.briletec from the application folder; if the read fails, the text is left
            ' unchanged.
            Me.oField.SelectedText = ReadTextFromFile(sAppPath & "defmsg.briletec")
        Catch : End Try
    End Sub

    Private Sub cmdInsert_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdInsert.MouseUp
        mnuSubInsert.Show(Me.cmdInsert, New System.Drawing.Point(e.X, e.Y))
    End Sub

    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        ' The Insert-button menu items reuse the context-menu handlers, so both menus behave
        ' identically.
        Call MenuItem2_Click(sender, e)
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        Call mnuDatabase_Click(sender, e)
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Call mnuDefMsg_Click(sender, e)
    End Sub

    Private Sub txtBlankMsg_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBlankMsg.GotFocus
        ' Keeps oField on the box the user is editing so shared menu commands act on it.
        oField = Me.txtBlankMsg
    End Sub

    Private Sub txtSubject_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubject.GotFocus
        oField = Me.txtSubject
    End Sub

    Private Sub chkBlankReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBlankReport.Click
        ' Click fires after the box has toggled and is not raised when Checked is set from code,
        ' so the warning appears only when the user ticks it.
        If chkBlankReport.Checked = True Then
            MessageBox.Show("The process for checking reports may occassionally result in errors during the export process for some reports and databases. If you run into any unusual errors during execution, please disable this option.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
End Class
