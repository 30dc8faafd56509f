Imports galsazo.My.Crystal11

Public Class frmReportTables
    Dim oData As New clsMarsData
    ''' <summary>
    ''' Stays at 99999 when the caller omits the report ID, and is then used as the ReportID in the
    ''' queries.
    ''' </summary>
    Dim nReportID As Integer = 99999
    ''' <summary>
    ''' The Crystal report whose Database.Tables collection supplies every table name shown.
    ''' </summary>
    Dim oRpt As CRAXDRT.Report
    Dim sxName As String
    ''' <summary>
    ''' Decides whether the list, the Select button and the Clear button use SubReportTable with
    ''' sxName, or ReportTable.
    ''' </summary>
    Dim IsSubReport As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmReportTables_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' nReportID and oRpt must be set before _LoadAll, because the load reads both. ShowDialog then
    ''' blocks until the user closes the dialog with Done.
    ''' </summary>
    Public Sub SetTableLogins(ByVal xRpt As CRAXDRT.Report, Optional ByVal xReportID As Integer = 99999)

        nReportID = xReportID

        oRpt = xRpt

        _LoadAll()

        Me.ShowDialog()

    End Sub

    ''' <summary>
    ''' Setting IsSubReport here makes later edits and clears reload through the named overload,
    ''' which keeps the subreport name in use.
    ''' </summary>
    Public Sub SetTableLogins1(ByVal sxSubReportName As String, ByVal xRpt As CRAXDRT.Report, Optional ByVal xReportID As Integer = 99999)

        nReportID = xReportID

        oRpt = xRpt

        sxName = sxSubReportName
        IsSubReport = True

        _LoadAll(sxSubReportName)

        Me.ShowDialog()

    End Sub
    ''' <summary>
    ''' Fills the list in two passes. First it adds the saved logins for this report and subreport
    ''' name, then each report table not yet listed, marked "Default". For example, with tables
    ''' Orders and Customers and one saved row for "orders", Orders shows its saved server and
    ''' Customers shows Default.
    ''' </summary>
    Private Sub _LoadAll(ByVal sName As String)
        lsvTables.Items.Clear()

        Dim I As Integer
        Dim found As Boolean
        Dim oItem As ListViewItem
        Dim SQL As String

        Dim oRs As ADODB.Recordset

        ' The subreport name goes through SQLPrepare before it is placed inside the quotes.
        SQL = "SELECT * FROM SubReportTable WHERE ReportID = " & nReportID & " AND SubReportName ='" & SQLPrepare(sName) & "'"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Me.Text = "Table Login Information - " & sName

        ' If no recordset comes back, the saved-login pass is skipped and every table appears as
        ' Default.
        If oRs IsNot Nothing Then
            Do While oRs.EOF = False
                oItem = New ListViewItem
                With oItem
                    .Text = oRs("tablename").Value
                    ' The Tag holds the saved row's key, which Clear deletes by and which
                    ' SaveLoginInfo receives.
                    .Tag = oRs("rpttableid").Value
                    With .SubItems
                        .Add(oRs("rptserver").Value)
                        .Add(oRs("rptdatabase").Value)
                        .Add(oRs("rptuserid").Value)
                    End With
                    .ImageIndex = 0
                End With
                lsvTables.Items.Add(oItem)

                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        found = False

        ' The Crystal tables collection is indexed from 1 to Count.
        For I = 1 To oRpt.Database.Tables.Count
            found = False

            For Each oItem In lsvTables.Items
                ' The match ignores case, so a saved "orders" covers the report table "Orders".
                If oItem.Text.ToLower = _
                oRpt.Database.Tables(I).Name.ToLower Then
                    found = True
                    Exit For
                End If
            Next

            If found = False Then


                'display the location of the table
                Dim oDBTable As CRAXDRT.DatabaseTable = oRpt.Database.Tables.Item(I)
                Console.WriteLine(oDBTable.Location)

                oItem = lsvTables.Items.Add(oDBTable.Name)

                oItem.SubItems.Add("Default")
                oItem.SubItems.Add("Default")
                oItem.SubItems.Add("Default")
                oItem.ImageIndex = 0
                ' A Tag of 0 marks a table with no saved row when it is passed to SaveLoginInfo.
                oItem.Tag = 0

            End If
        Next
    End Sub

    ''' <summary>
    ''' Works like the subreport overload, but the query filters only by ReportID and the title is
    ''' left unchanged.
    ''' </summary>
    Private Sub _LoadAll()
        lsvTables.Items.Clear()

        Dim I As Integer
        Dim found As Boolean
        Dim oItem As ListViewItem
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        'get the tables from the db
        SQL = "SELECT * FROM ReportTable WHERE ReportID = " & _
        nReportID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs IsNot Nothing Then
            Do While oRs.EOF = False
                oItem = New ListViewItem
                With oItem
                    .Text = oRs("tablename").Value
                    .Tag = oRs("rpttableid").Value
                    With .SubItems
                        .Add(oRs("rptserver").Value)
                        .Add(oRs("rptdatabase").Value)
                        .Add(oRs("rptuserid").Value)
                    End With
                    .ImageIndex = 0
                End With
                lsvTables.Items.Add(oItem)

                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        found = False

        For I = 1 To oRpt.Database.Tables.Count
            found = False

            For Each oItem In lsvTables.Items
                If oItem.Text.ToLower = _
                oRpt.Database.Tables(I).Name.ToLower Then
                    found = True
                    Exit For
                End If
            Next

            If found = False Then


                'display the location of the table
                Dim oDBTable As CRAXDRT.DatabaseTable = oRpt.Database.Tables.Item(I)
                Console.WriteLine(oDBTable.Location)

                oItem = lsvTables.Items.Add(oDBTable.Name)

                oItem.SubItems.Add("Default")
                oItem.SubItems.Add("Default")
                oItem.SubItems.Add("Default")
                oItem.ImageIndex = 0
                oItem.Tag = 0


            End If

        Next

    End Sub

    ''' <summary>
    ''' Opens the login editor for the first selected table. The subreport overload also passes
    ''' sxName. The list is reloaded only when the editor returns True.
    ''' </summary>
    Private Sub lsvTables_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvTables.DoubleClick
        If lsvTables.SelectedItems.Count = 0 Then Return

        Dim oSet As New frmSetTableLogin

        If IsSubReport = False Then
            If oSet.SaveLoginInfo(nReportID, lsvTables.SelectedItems(0).Text, lsvTables.SelectedItems(0).Tag) = True Then
                _LoadAll()
            End If
        Else
            If oSet.SaveLoginInfo(sxName, nReportID, lsvTables.SelectedItems(0).Text, lsvTables.SelectedItems(0).Tag) = True Then
                _LoadAll(sxName)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Select behaves exactly like a double-click on the list.
    ''' </summary>
    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        lsvTables_DoubleClick(sender, e)
    End Sub

    ''' <summary>
    ''' Deleting the saved row by its Tag returns the table to Default, because the reload's second
    ''' pass adds it back with Default values.
    ''' </summary>
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        If lsvTables.SelectedItems.Count = 0 Then Exit Sub

        Dim SQL As String
        Dim table As String

        If IsSubReport = True Then
            table = "SubReportTable"
        Else
            table = "ReportTable"
        End If

        'if we are here then the user wants to delete that login info

        SQL = "DELETE FROM " & table & " WHERE RptTableID = " & _
        lsvTables.SelectedItems(0).Tag

        ' The list is refreshed only when the delete reports success.
        If clsMarsData.WriteData(SQL, True, False) = True Then
            If IsSubReport = False Then
                _LoadAll()
            Else
                _LoadAll(sxName)
            End If
        End If
    End Sub
End Class
