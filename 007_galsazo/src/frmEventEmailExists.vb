''' <summary>
''' The "unread email is present" condition of an event-based schedule: the POP3 mailbox
''' (PopServer, PopUser, PopPassword stored through _EncryptDBValue, PopRemove), how often it is
''' polled (PollingInterval, minutes), and the rules a message must meet (SearchCriteria, e.g.
''' "Subject_CONTAINS_invoice|From_=_sales@example.com", matched on ANY or ALL of them, AnyAll).
''' These are the columns clsMarsEvent reads for the condition.
''' </summary>
Public Class frmEventEmailExists
    Inherits System.Windows.Forms.Form

    Dim ep As New ErrorProvider
    ''' <summary>
    ''' Stays True unless btnOK_Click passes every check, so closing with Cancel, Escape or the
    ''' window's close box leaves it True and neither EditCondition nor AddCondition saves anything.
    ''' </summary>
    Dim userCancel As Boolean = True
    ''' <summary>
    ''' EditCondition reads this from the row and AddCondition from its argument; btnOK_Click passes
    ''' it to the duplicate-name check.
    ''' </summary>
    Dim eventID As Integer
    Dim edit As Boolean = False
    ''' <summary>
    ''' Holds the name as loaded for editing, so the duplicate check can let an edited condition
    ''' keep its own name.
    ''' </summary>
    Dim originalName As String = ""
    ''' <summary>
    ''' Running top edge for the next row; AddField moves it down 28 pixels per row, and the buttons
    ''' and client height are placed from its final value.
    ''' </summary>
    Dim nTop As Integer = 12

    Dim txtName As New TextBox
    Dim txtServer As New TextBox
    Dim txtUser As New TextBox
    Dim txtPassword As New TextBox
    Dim chkRemove As New CheckBox
    Dim txtInterval As New NumericUpDown
    Dim cmbField As New ComboBox
    Dim cmbOperator As New ComboBox
    Dim txtValue As New TextBox
    Dim WithEvents cmdAdd As New Button
    Dim WithEvents lstCriteria As New ListBox
    Dim cmbAnyAll As New ComboBox
    Dim cmbValue As New ComboBox

    Public Sub New()
        Dim cmdOK As New Button
        Dim cmdCancel As New Button

        Me.Text = "Condition - Unread email is present"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        txtPassword.PasswordChar = "*"c
        chkRemove.Text = "Remove the messages found from the server"
        txtInterval.Minimum = 1
        txtInterval.Maximum = 1440
        txtInterval.Value = 5
        cmbField.DropDownStyle = ComboBoxStyle.DropDownList
        cmbField.Items.AddRange(New String() {"From", "To", "Cc", "Bcc", "Subject", "Message"})
        cmbField.SelectedIndex = 4
        cmbOperator.DropDownStyle = ComboBoxStyle.DropDownList
        cmbOperator.Items.AddRange(New String() {"=", "<>", "CONTAINS", "DOES NOT CONTAIN", "BEGINS WITH", "ENDS WITH"})
        cmbOperator.SelectedIndex = 2
        cmdAdd.Text = "Add rule"
        cmbAnyAll.DropDownStyle = ComboBoxStyle.DropDownList
        cmbAnyAll.Items.AddRange(New String() {"ANY", "ALL"})
        cmbAnyAll.SelectedIndex = 0
        cmbValue.DropDownStyle = ComboBoxStyle.DropDownList
        cmbValue.Items.AddRange(New String() {"TRUE", "FALSE"})
        cmbValue.SelectedIndex = 0

        AddField("Condition Name", txtName)
        AddField("POP3 Server", txtServer)
        AddField("User Name", txtUser)
        AddField("Password", txtPassword)
        AddField("", chkRemove)
        AddField("Poll every (min)", txtInterval)
        AddField("Field", cmbField)
        AddField("Operator", cmbOperator)
        AddField("Value", txtValue)
        AddField("", cmdAdd)
        AddField("Rules (double-click removes)", lstCriteria)
        lstCriteria.Height = 80
        ' The list is 80 pixels high but its row reserved only 28, so 60 more are added: 28 + 60 =
        ' 88 leaves 8 pixels below the list before the next row.
        nTop += 60
        AddField("Match", cmbAnyAll)
        AddField("If unread email is present =", cmbValue)

        cmdOK.Text = "&OK"
        cmdCancel.Text = "&Cancel"
        cmdCancel.DialogResult = DialogResult.Cancel
        cmdOK.SetBounds(245, nTop + 8, 75, 23)
        cmdCancel.SetBounds(330, nTop + 8, 75, 23)
        AddHandler cmdOK.Click, AddressOf btnOK_Click
        Me.Controls.Add(cmdOK)
        Me.Controls.Add(cmdCancel)
        Me.CancelButton = cmdCancel
        Me.ClientSize = New Size(420, nTop + 42)
    End Sub

    Public Property m_Boolean() As Boolean
        Get
            ' Any text other than FALSE reads as True.
            Return cmbValue.Text <> "FALSE"
        End Get
        Set(ByVal value As Boolean)
            ' Boolean.ToString gives True or False, and upper-casing it matches the TRUE and FALSE
            ' items of the drop-down list.
            cmbValue.Text = value.ToString.ToUpper
        End Set
    End Property

    Private Sub AddField(ByVal sCaption As String, ByVal oControl As Control)
        Dim lbl As New Label

        lbl.Text = sCaption
        lbl.SetBounds(12, nTop + 3, 110, 28)
        oControl.SetBounds(125, nTop, 280, 21)
        Me.Controls.Add(lbl)
        Me.Controls.Add(oControl)
        nTop += 28
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAdd.Click
        ' An empty value adds no rule, and identical rules are not checked for, so the same rule
        ' can be added twice.
        If txtValue.Text.Length = 0 Then Return

        ' Builds Field_Operator_Value, e.g. Subject, CONTAINS and invoice give
        ' Subject_CONTAINS_invoice; SaveFields joins these with | and EditCondition splits them
        ' back.
        lstCriteria.Items.Add(cmbField.Text & "_" & cmbOperator.Text & "_" & txtValue.Text)
        txtValue.Text = ""
    End Sub

    Private Sub lstCriteria_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles lstCriteria.DoubleClick
        If lstCriteria.SelectedIndex > -1 Then lstCriteria.Items.RemoveAt(lstCriteria.SelectedIndex)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        ep.Clear()

        If txtName.Text.Length = 0 Then
            ep.SetError(txtName, "Please enter a name for this condition")
            txtName.Focus()
            Exit Sub
        ElseIf txtServer.Text.Length = 0 Then
            ep.SetError(txtServer, "Please enter the POP3 server")
            txtServer.Focus()
            Exit Sub
        ElseIf clsMarsEvent.IsConditionDuplicate(eventID, txtName.Text) = True And (edit = False OrElse String.Compare(txtName.Text, originalName, True) <> 0) Then
            ep.SetError(txtName, "A condition with this name already exists")
            txtName.Focus()
            Exit Sub
        End If

        userCancel = False
        Me.Close()
    End Sub

    Public Sub EditCondition(ByVal nConditionID As Integer)
        Dim oRs As ADODB.Recordset = OpenCondition(nConditionID)

        edit = True

        ' When no row has this ID, the form opens with its defaults and nothing is saved after the
        ' dialog closes.
        If oRs.EOF = False Then
            eventID = oRs("eventid").Value
            txtName.Text = IsNull(oRs("conditionname").Value, "")
            originalName = txtName.Text
            txtServer.Text = IsNull(oRs("popserver").Value, "")
            txtUser.Text = IsNull(oRs("popuser").Value, "")
            txtPassword.Text = _DecryptDBValue(IsNull(oRs("poppassword").Value, ""))
            chkRemove.Checked = Convert.ToBoolean(IsNull(oRs("popremove").Value, 0))
            ' A stored interval below 1 shows as 1, the control's Minimum.
            txtInterval.Value = Math.Max(1, CInt(IsNull(oRs("pollinginterval").Value, 5)))
            cmbAnyAll.Text = IsNull(oRs("anyall").Value, "ANY")
            ' A null ReturnValue counts as 1 and so shows as TRUE.
            m_Boolean = Convert.ToBoolean(IsNull(oRs("returnvalue").Value, 1))

            ' SaveFields ends every rule with |, so a|b| splits into a, b and an empty last piece,
            ' which the length test drops.
            For Each sRule As String In CStr(IsNull(oRs("searchcriteria").Value, "")).Split("|")
                If sRule.Length > 0 Then lstCriteria.Items.Add(sRule)
            Next
        End If

        ' The recordset stays open while the dialog runs, so SaveFields can write to the same row
        ' afterwards.
        Me.ShowDialog()

        If userCancel = False And oRs.EOF = False Then SaveFields(oRs)

        oRs.Close()
    End Sub

    Public Sub AddCondition(ByVal nEventID As Integer, ByVal nOrderID As Integer)
        eventID = nEventID

        Me.ShowDialog()

        If userCancel = True Then Exit Sub

        ' Uses the ConditionID query with 0 to get an updatable recordset, and AddNew then appends
        ' the new row to it.
        Dim oRs As ADODB.Recordset = OpenCondition(0)

        oRs.AddNew()
        oRs("ConditionID").Value = clsMarsData.CreateDataID("", "")
        oRs("EventID").Value = nEventID
        oRs("ConditionType").Value = "unread email is present"
        oRs("OrderID").Value = nOrderID
        ' For example, an interval of 5 minutes at 10:00 stores 09:55.
        oRs("LastPolled").Value = Date.Now.AddMinutes(-CInt(txtInterval.Value)) 'due for its first poll
        SaveFields(oRs)
        oRs.Close()
    End Sub

    Private Function OpenCondition(ByVal nConditionID As Integer) As ADODB.Recordset
        Dim oRs As New ADODB.Recordset

        oRs.Open(clsMarsData.MakeCommand("SELECT * FROM EventConditions WHERE ConditionID = ?", nConditionID), , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        Return oRs
    End Function

    Private Sub SaveFields(ByVal oRs As ADODB.Recordset)
        Dim sCriteria As String = ""

        ' Every rule, the last included, gets a trailing |, and an empty list stores an empty
        ' string.
        For Each sRule As String In lstCriteria.Items
            sCriteria &= sRule & "|"
        Next

        oRs("ConditionName").Value = txtName.Text
        oRs("PopServer").Value = txtServer.Text
        oRs("PopUser").Value = txtUser.Text
        oRs("PopPassword").Value = _EncryptDBValue(txtPassword.Text)
        ' The check box here and the TRUE/FALSE choice below are stored as 0 or 1, which
        ' EditCondition turns back into Booleans with Convert.ToBoolean.
        oRs("PopRemove").Value = Convert.ToInt32(chkRemove.Checked)
        oRs("PollingInterval").Value = CInt(txtInterval.Value)
        oRs("SearchCriteria").Value = sCriteria
        oRs("AnyAll").Value = cmbAnyAll.Text
        oRs("ReturnValue").Value = Convert.ToInt32(m_Boolean)
        oRs.Update()
    End Sub
End Class
