''' <summary>
''' The points to confirm before the scheduler is installed as a Windows service. ShowCheckList
''' returns True only when the user ticks them all and clicks OK.
''' </summary>
Public Class frmNTCheckList
    Inherits System.Windows.Forms.Form

    Dim lstCheck As New CheckedListBox
    Dim WithEvents cmdOK As New Button

    Public Sub New()
        Dim cmdCancel As New Button

        Me.Text = "Windows service check list"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(440, 170)
        lstCheck.CheckOnClick = True
        lstCheck.SetBounds(12, 12, 416, 110)
        lstCheck.Items.AddRange(New String() { _
            "The account given is a member of the Administrators group on this PC", _
            "The account has the right to log on as a service", _
            "The account's password is correct and does not expire", _
            "The account can reach the reports, the output folders and the printers"})
        cmdOK.Text = "&OK"
        ' OK stays disabled until every item is ticked, and its DialogResult of OK makes a click
        ' close the form.
        cmdOK.Enabled = False
        cmdOK.DialogResult = DialogResult.OK
        cmdOK.SetBounds(272, 135, 75, 23)
        cmdCancel.Text = "&Cancel"
        cmdCancel.DialogResult = DialogResult.Cancel
        cmdCancel.SetBounds(353, 135, 75, 23)
        Me.Controls.Add(lstCheck)
        Me.Controls.Add(cmdOK)
        Me.Controls.Add(cmdCancel)
        Me.CancelButton = cmdCancel
        AddHandler lstCheck.ItemCheck, AddressOf lstCheck_ItemCheck
    End Sub

    Public Function ShowCheckList() As Boolean
        ' Cancel, Escape or closing the window returns False.
        Return Me.ShowDialog() = DialogResult.OK
    End Function

    Private Sub lstCheck_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs)
        ' ItemCheck fires before the change is applied, so CheckedItems still holds the old count
        ' and is adjusted by NewValue; with 3 of 4 ticked, ticking the last gives 3 + 1 = 4 and
        ' enables OK, and unticking one then gives 3 and disables it.
        Dim nChecked As Integer = lstCheck.CheckedItems.Count

        If e.NewValue = CheckState.Checked Then nChecked += 1 Else nChecked -= 1

        cmdOK.Enabled = (nChecked = lstCheck.Items.Count)
    End Sub
End Class
