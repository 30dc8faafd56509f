Public Class ucExistingReports
    ''' <summary>
    ''' Used as the EventID filter in LoadSelectedReports, so m_eventID must be set before that call
    ''' or the query runs with 99999.
    ''' </summary>
    Private eventID As Integer = 99999
    Friend imgList As ImageList

    Property m_eventID() As Integer
        Get
            Return eventID
        End Get
        Set(ByVal value As Integer)
            eventID = value
        End Set
    End Property

    ''' <summary>
    ''' Each call builds a new ImageList, and the order of the Adds fixes the indices used
    ''' elsewhere: LoadSelectedReports relies on index 6 for a report, 3 for a package and 7 for an
    ''' automation, so reordering these lines changes those icons.
    ''' </summary>
    Private Sub InitImages()
        '///init images for trees and listview
        If Me.imgList IsNot Nothing Then Me.imgList.Dispose()
        Me.imgList = New ImageList
        Me.imgList.ImageSize = New Size(16, 16)
        Me.imgList.ColorDepth = ColorDepth.Depth32Bit
        Me.imgList.TransparentColor = Color.Transparent

        With Me.imgList.Images
            .Add(My.Resources.home)             'ffolder
            .Add(My.Resources.folder_closed)    'ffolderclosed
            .Add(My.Resources.folder)           'destinationfolder
            .Add(My.Resources.box_closed)       'pdestinationfolder...package off - nothing
            .Add(My.Resources.box)              'pdestinationfolder... package on
            .Add(My.Resources.folder_cubes)     ' patternfolder
            .Add(My.Resources.document_chart)   ' report
            .Add(My.Resources.document_gear)    ' automation
            .Add(My.Resources.folder_closed1)   ' backupfolder
            .Add(My.Resources.box_closed_bw)    ' ppackagefolder...package OFF
            .Add(My.Resources.box_bw)           '  ppackagefolder..packagebuilder on
            .Add(My.Resources.document_pulse)   ' event based reprt
            .Add(My.Resources.document_attachment)  'bursting report
            .Add(My.Resources.document_atoms)   ' framed report
            .Add(My.Resources.box_new)          'New Package
            .Add(My.Resources.box_new_bw)       ' New Package - Black and white
        End With

    End Sub
    ''' <summary>
    ''' Only changes the list; nothing is written to the database here, unlike removal.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click

        If tvSchedules.SelectedNode Is Nothing Then Return

        Dim item As ListViewItem
        Dim node As TreeNode
        Dim sType As String

        Me.InitImages()

        Me.lsvSchedules.LargeImageList = imgList
        Me.lsvSchedules.SmallImageList = imgList

        node = Me.tvSchedules.SelectedNode

        ' Tags are expected in the form "type:id", and only the part before the first colon,
        ' lowercased, decides whether the node can be added.
        sType = node.Tag

        sType = sType.Split(":")(0).ToLower

        If sType = "folder" Or sType = "desktop" Or sType = "smartfolder" Then Return

        For Each item In Me.lsvSchedules.Items
            ' The same text and tag already in the list means the pick is ignored, so each
            ' schedule appears once.
            If (item.Text = node.Text) And (item.Tag = node.Tag) Then
                Return
            End If
        Next

        item = New ListViewItem

        item.Text = node.Text
        item.Tag = node.Tag
        ' The index comes from the tree's imgFolders but is drawn from imgList, so the icon only
        ' matches if both lists put the same image at that position.
        item.ImageIndex = node.ImageIndex

        Me.lsvSchedules.Items.Add(item)

    End Sub

    ''' <summary>
    ''' Deletes this event's stored EventSubAttr rows at once, using the id after the colon in the
    ''' tag (for example 12 from "package:12") as ReportID, whatever the item type.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If Me.lsvSchedules.SelectedItems.Count = 0 Then Return

        Dim item As ListViewItem

        For Each item In Me.lsvSchedules.SelectedItems
            clsMarsData.WriteData("DELETE FROM EventSubAttr WHERE ReportID=" & item.Tag.split(":")(1) & " AND EventID = " & eventID, False, False)
            item.Remove()
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the list from the database: each EventSchedule row for the current event is
    ''' resolved to a name in the table for its type. If no matching row is found, that schedule is
    ''' not listed.
    ''' </summary>
    Public Sub LoadSelectedReports()
        Dim oRs As ADODB.Recordset
        Dim oRec As ADODB.Recordset
        Dim sName, sType, sItemID As String
        Dim sCols As String
        Dim nType As Integer = 6
        Dim item As ListViewItem

        InitImages()

        Me.lsvSchedules.LargeImageList = imgList
        Me.lsvSchedules.SmallImageList = imgList

        sCols = "SELECT * FROM EventSchedule WHERE EventID =" & eventID

        oRs = clsMarsData.GetData(sCols, ADODB.CursorTypeEnum.adOpenForwardOnly)

        lsvSchedules.Items.Clear()

        Do While oRs.EOF = False

            Select Case oRs("scheduletype").Value.ToLower
                Case "report"
                    sName = "ReportTitle"
                    sType = "ReportAttr"
                    sItemID = "ReportID"
                    nType = 6
                Case "package"
                    sName = "PackageName"
                    sType = "PackageAttr"
                    sItemID = "PackID"
                    nType = 3
                Case "automation"
                    sName = "AutoName"
                    sType = "AutomationAttr"
                    sItemID = "AutoID"
                    nType = 7
            End Select

            ' For a "package" row with scheduleid 12 this gives "SELECT PackageName,PackID FROM
            ' PackageAttr WHERE PackID=12", and the name is read from column 0.
            sCols = "SELECT " & sName & "," & sItemID & " FROM " & _
            sType & " WHERE " & sItemID & "=" & oRs("scheduleid").Value

            oRec = clsMarsData.GetData(sCols, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRec.EOF = False Then
                item = New ListViewItem

                item.Text = oRec(0).Value
                item.ImageIndex = nType
                ' Builds the same "type:id" tag form as tree nodes, which btnRemove splits on the
                ' colon.
                item.Tag = oRs("scheduletype").Value & ":" & oRs("scheduleid").Value

                lsvSchedules.Items.Add(item)
            End If

            oRec.Close()

            oRs.MoveNext()
        Loop

        oRs.Close()

    End Sub

    ''' <summary>
    ''' Assigns the images on load so icons show even before any add or load call.
    ''' </summary>
    Private Sub ucExistingReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitImages()

        Me.lsvSchedules.LargeImageList = imgList
        Me.lsvSchedules.SmallImageList = imgList
    End Sub


End Class
