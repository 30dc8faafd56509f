Public Class ucReports
    ''' <summary>
    ''' Until m_MasterID is set, LoadReports queries with PackID 99999.
    ''' </summary>
    Private MasterID As Int32 = 99999

    Public Sub New()
        MyBase.New()

        'This call is required by designer
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Rebuilds the list from the ReportAttr rows whose PackID equals m_MasterID, sorted by
    ''' PackOrderID. Each item's Tag holds the row's reportid, which the edit, delete, move and
    ''' refresh handlers read back.
    ''' </summary>
    Public Sub LoadReports()
        Dim EventID As Integer = m_MasterID
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        SQL = "SELECT * FROM ReportAttr WHERE PackID =" & EventID
        SQL &= " ORDER BY PackOrderID"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Dim lsv As ListViewItem

        ' If GetData returns Nothing, the list is left as it was, because it is cleared only once
        ' a recordset exists.
        If oRs Is Nothing = False Then
            lsvReports.Items.Clear()
            Do While oRs.EOF = False
                lsv = lsvReports.Items.Add(oRs("reporttitle").Value)

                lsv.Tag = oRs("reportid").Value
                lsv.ImageIndex = 0
                oRs.MoveNext()
            Loop
            oRs.Close()
        End If

    End Sub
    Public Property m_MasterID() As Integer
        Get
            Return MasterID
        End Get
        Set(ByVal Value As Integer)
            MasterID = Value
        End Set
    End Property

    Private Sub cmdAddReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddReport.Click
        Dim oFile As OpenFileDialog = New OpenFileDialog
        ' This three-element array is replaced by whatever AddReport returns.
        Dim ReportPath() As String = New String(2) {}
        Dim file As String

        With oFile
            .Title = "Please select the Crystal Reports to add to the package"
            .Filter = "Crystal Reports|*.rpt"
            .Multiselect = True

            oFile.InitialDirectory = clsMarsUI.MainUI.ReadRegistry("ReportsLoc", sAppPath & "Samples\", False, "")

            .ShowDialog()

            ' The dialog result is not checked; a cancelled dialog leaves FileNames empty, which
            ' ends the handler here.
            If .FileNames.Length = 0 Then Exit Sub
        End With

        Dim frm As frmPackedReport

        For Each file In oFile.FileNames

            frm = New frmPackedReport

            frm.m_EventReport = True
            frm.m_eventID = m_MasterID

            ' The position passed is one past the current item count. LoadReports runs after each
            ' add, so with 3 items and two files chosen, the files get positions 4 and 5.
            ReportPath = frm.AddReport(Me.lsvReports.Items.Count + 1, file, m_MasterID)

            ' An empty first element stops the loop, but files already added in earlier passes
            ' stay in the package.
            If ReportPath(0) = "" Then Exit Sub

            LoadReports()
        Next


    End Sub

    ''' <summary>
    ''' A double-click on the list also runs this handler.
    ''' </summary>
    Private Sub cmdEditReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditReport.Click, lsvReports.DoubleClick
        If lsvReports.SelectedItems.Count = 0 Then Exit Sub

        Dim frm As frmPackedReport = New frmPackedReport
        Dim ReportID As Integer
        Dim FilePath() As String


        frm.m_EventReport = True
        ReportID = CInt(lsvReports.SelectedItems(0).Tag)

        FilePath = frm.EditReport(ReportID)

        ' A Nothing result leaves the item untouched; otherwise the first element becomes the
        ' item's text.
        If Not FilePath Is Nothing Then
            Dim oItem As ListViewItem = lsvReports.SelectedItems(0)
            oItem.Text = FilePath(0)
            Me.lsvReports.Refresh()
        End If


    End Sub

    Private Sub cmdRemoveReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveReport.Click
        If lsvReports.SelectedItems.Count = 0 Then Exit Sub

        Dim oItem As ListViewItem
        Dim ReportID As Integer
        Dim oData As New clsMarsData

        oItem = lsvReports.SelectedItems(0)

        ReportID = CInt(oItem.Tag)

        Dim oREP As New clsMarsReport

        ' The item is removed from the list without reloading, so the PackOrderID values of the
        ' remaining rows are not changed here.
        clsMarsUI.MainUI.DeleteReport(ReportID, 0)

        oItem.Remove()

        Exit Sub

    End Sub

    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        If Me.lsvReports.SelectedItems.Count = 0 Then Exit Sub

        ' The top item cannot move up.
        If Me.lsvReports.SelectedItems(0).Index = 0 Then Exit Sub

        Dim ReportID As Integer
        Dim OldIndex As Integer
        Dim SwopReportID As Integer
        Dim SwopIndex As Integer
        Dim OldName As String
        Dim SQL As String
        Dim li As ListViewItem

        li = Me.lsvReports.SelectedItems(0)

        If li.Index = 0 Then Exit Sub

        Dim lsv As ListViewItem = Me.lsvReports.Items(li.Index - 1)

        ReportID = CInt(li.Tag)
        OldIndex = li.Index
        SwopReportID = CInt(lsv.Tag)
        SwopIndex = lsv.Index

        OldName = CStr(li.Tag)

        ' The move swaps one-based list positions rather than stored PackOrderID values. For example,
        ' if the selected item is at index 2 and the one above is at 1, the selected report gets 2 and
        ' its neighbour gets 3.
        SQL = "UPDATE ReportAttr SET PackOrderID =" & (SwopIndex + 1) & _
        " WHERE ReportID =" & ReportID

        clsMarsData.WriteData(SQL, True, False)

        SQL = "UPDATE ReportAttr SET PackOrderID =" & (OldIndex + 1) & _
            " WHERE ReportID =" & SwopReportID

        clsMarsData.WriteData(SQL, True, False)

        ' Reloading loses the selection, so the moved report is found again by its Tag. OldName is
        ' its ReportID as a string, so the match compares the Tag with that string.
        LoadReports()

        For Each li In Me.lsvReports.Items
            If li.Tag = OldName Then
                li.Selected = True
                Exit For
            End If
        Next

    End Sub

    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        If Me.lsvReports.SelectedItems.Count = 0 Then Exit Sub

        ' The bottom item cannot move down.
        If Me.lsvReports.SelectedItems(0).Index = (Me.lsvReports.Items.Count - 1) Then Exit Sub

        Dim ReportID As Integer
        Dim OldIndex As Integer
        Dim SwopReportID As Integer
        Dim SwopIndex As Integer
        Dim OldName As String
        Dim SQL As String
        Dim li As ListViewItem

        li = Me.lsvReports.SelectedItems(0)

        Dim lsv As ListViewItem = Me.lsvReports.Items(li.Index + 1)

        ReportID = CInt(li.Tag)
        OldIndex = li.Index
        SwopReportID = CInt(lsv.Tag)
        SwopIndex = lsv.Index

        OldName = CStr(li.Tag)

        ' This is the mirror of cmdUp. The selected report takes the one-based position of the item
        ' below it, and that item takes the old position.
        SQL = "UPDATE ReportAttr SET PackOrderID =" & (SwopIndex + 1) & _
        " WHERE ReportID =" & ReportID

        clsMarsData.WriteData(SQL, True, False)

        SQL = "UPDATE ReportAttr SET PackOrderID =" & (OldIndex + 1) & _
            " WHERE ReportID =" & SwopReportID

        clsMarsData.WriteData(SQL, True, False)

        LoadReports()

        For Each li In Me.lsvReports.Items
            If li.Tag = OldName Then
                li.Selected = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' MultiSelect is off, so this loop sees at most one report.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        If Me.lsvReports.SelectedItems.Count = 0 Then Return

        Dim reports As ArrayList = New ArrayList
        Dim li As ListViewItem
        Dim reportID As Integer

        For Each li In Me.lsvReports.SelectedItems
            reportID = li.Tag
            ' Each RefreshReport result is collected, so one failure does not stop the others from
            ' being refreshed.
            reports.Add(clsMarsReport.oReport.RefreshReport(reportID, ""))
        Next

        ' The success message appears only when no collected result equals False; if any refresh
        ' fails, nothing is shown.
        If reports.IndexOf(False) = -1 Then
            MessageBox.Show("Report(s) refreshed successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
End Class
