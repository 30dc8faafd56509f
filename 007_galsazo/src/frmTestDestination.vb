''' <summary>
''' Lists destinations. _SelectDestination tests one destination of a single (nReportID) or
''' package (nPackID) schedule: the schedule runs with that destination alone enabled, and the
''' others get their enabled state back afterwards. _ImportDestination returns the DestinationID
''' the user picks among all destinations, or 0.
''' </summary>
Public Class frmTestDestination
    Inherits System.Windows.Forms.Form

    Dim lsvDestinations As New ListView
    Dim cmdOK As New Button
    ''' <summary>
    ''' Stays True unless cmdOK_Click clears it, so closing the dialog by Cancel, Escape or the
    ''' title bar counts as no pick.
    ''' </summary>
    Dim UserCancel As Boolean = True

    Public Sub New()
        Dim cmdCancel As New Button

        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(420, 260)
        lsvDestinations.View = View.Details
        lsvDestinations.FullRowSelect = True
        lsvDestinations.MultiSelect = False
        lsvDestinations.HideSelection = False
        lsvDestinations.Columns.Add("Destination", 200)
        lsvDestinations.Columns.Add("Type", 100)
        lsvDestinations.Columns.Add("Format", 90)
        lsvDestinations.SetBounds(12, 12, 396, 205)
        cmdCancel.Text = "&Cancel"
        cmdCancel.DialogResult = DialogResult.Cancel
        cmdCancel.SetBounds(333, 227, 75, 23)
        cmdOK.SetBounds(252, 227, 75, 23)
        AddHandler cmdOK.Click, AddressOf cmdOK_Click
        ' A double-click on a row goes through the same selection check as the OK button.
        AddHandler lsvDestinations.DoubleClick, AddressOf cmdOK_Click
        Me.Controls.AddRange(New Control() {lsvDestinations, cmdOK, cmdCancel})
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
    End Sub

    Public Sub _SelectDestination(ByVal nReportID As Integer, ByVal nPackID As Integer)
        Dim sWhere As String
        ' A positive nPackID wins over nReportID; for example nPackID 5 and nReportID 9 give nID 5
        ' with the PackID filter.
        Dim nID As Integer = IIf(nPackID > 0, nPackID, nReportID)

        If nPackID > 0 Then sWhere = " WHERE PackID = ?" Else sWhere = " WHERE ReportID = ?"

        Me.Text = "Test Destination"
        cmdOK.Text = "&Test"

        ' PickDestination returns 0 on cancel, and then no status is changed and nothing runs.
        Dim nDestinationID As Integer = PickDestination(sWhere, nID)

        If nDestinationID = 0 Then Return

        Dim oRs As New ADODB.Recordset
        Dim oStatus As New Hashtable
        Dim bResult As Boolean
        Dim oReport As New clsMarsReport

        oRs.Open(clsMarsData.MakeCommand("SELECT DestinationID, EnabledStatus FROM DestinationAttr" & sWhere, nID), , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        ' Each destination's stored EnabledStatus is kept in oStatus by DestinationID, and only
        ' the picked one is set to 1, so the schedule run sends to that destination alone.
        Do While oRs.EOF = False
            oStatus.Add(oRs(0).Value, oRs(1).Value)
            oRs(1).Value = IIf(oRs(0).Value = nDestinationID, 1, 0)
            oRs.Update()
            oRs.MoveNext()
        Loop

        ' The Finally block rewinds the same recordset and puts every saved status back even when
        ' the run throws.
        Try
            If nPackID > 0 Then
                bResult = oReport.RunPackageSchedule(nPackID, True)
            Else
                bResult = oReport.RunSingleSchedule(nReportID, True)
            End If
        Finally
            oRs.MoveFirst()

            Do While oRs.EOF = False
                oRs(1).Value = oStatus(oRs(0).Value)
                oRs.Update()
                oRs.MoveNext()
            Loop

            oRs.Close()
        End Try

        If bResult = False Then
            ' gErrorDesc and gErrorNumber are read as the run left them.
            MessageBox.Show("The destination test failed: " & gErrorDesc & " [" & gErrorNumber & "]", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Public Function _ImportDestination() As Integer
        Me.Text = "Import Destination"
        cmdOK.Text = "&Import"

        ' An empty filter lists every destination; 0 means the user cancelled or the query
        ' returned Nothing.
        Return PickDestination("")
    End Function

    Private Function PickDestination(ByVal sWhere As String, ByVal ParamArray oValues() As Object) As Integer
        Dim oRs As ADODB.Recordset = clsMarsData.GetDataWith("SELECT DestinationID, DestinationName, DestinationType, OutputFormat FROM DestinationAttr" & sWhere, oValues)

        If oRs Is Nothing Then Return 0

        Do While oRs.EOF = False
            Dim oItem As ListViewItem = lsvDestinations.Items.Add(IsNull(oRs(1).Value, ""))

            oItem.SubItems.Add(IsNull(oRs(2).Value, ""))
            oItem.SubItems.Add(IsNull(oRs(3).Value, ""))
            oItem.Tag = oRs(0).Value
            oRs.MoveNext()
        Loop

        oRs.Close()

        Me.ShowDialog()

        If UserCancel = True Then Return 0

        ' OK closes only with a row selected, so the first selected item exists; its Tag holds the
        ' DestinationID set while loading.
        Return lsvDestinations.SelectedItems(0).Tag
    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' With no row selected the click does nothing and the dialog stays open.
        If lsvDestinations.SelectedItems.Count = 0 Then Return

        UserCancel = False
        Me.Close()
    End Sub
End Class
