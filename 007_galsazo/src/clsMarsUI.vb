Partial Public Class clsMarsUI

    ''' <summary>
    ''' Shared by every instance and replaced each time InitImages runs; the position of each Add
    ''' call below is the ImageIndex value that BuildTree, AddChildren and AddSystemFolders assign
    ''' to nodes.
    ''' </summary>
    Public Shared imgList As ImageList
    ''' <summary>
    ''' A single instance created once, when the class is first used, so callers can reach these
    ''' methods without making their own instance.
    ''' </summary>
    Public Shared MainUI As New clsMarsUI

    ''' <summary>
    ''' Builds a new image list and attaches it to the tree; because indices come from the order of
    ''' the Add calls, inserting or reordering an image shifts the icon of every node.
    ''' AddSystemFolders sets index 11 but never calls this method, so its tree shows that icon only
    ''' if an image list was attached to it elsewhere.
    ''' </summary>
    Private Sub InitImages(ByRef oTree As TreeView)
        imgList = New ImageList()

        ' 16x16 images at 32-bit depth keep the alpha channel of the resource icons.
        imgList.ImageSize = New Size(16, 16)
        imgList.ColorDepth = ColorDepth.Depth32Bit
        imgList.TransparentColor = System.Drawing.Color.Transparent

        With imgList.Images
            .Add(My.Resources.home) '(0)desktop
            .Add(My.Resources.folder_closed) '(1)closed icon
            .Add(My.Resources.folder) '(2)open icon
            .Add(My.Resources.box_closed) '(3)closed schedule icon
            .Add(My.Resources.box) '(4)open schedule icon
            .Add(My.Resources.folder_cubes)  '(5)smart folder
            .Add(My.Resources.document_chart)  '(6)report icon
            .Add(My.Resources.document_gear)  '(7)automation icon
            .Add(My.Resources.folder_closed1)  '(8)Dynamic schedule closed icon
            .Add(My.Resources.box_closed_bw)  '(9)closed single/package schedule icon (not enabled)
            .Add(My.Resources.box_bw)  '(10)open single/package schedule icon (not enabled)
            .Add(My.Resources.document_pulse)  '(11)Dynamic single schedule icon
            .Add(My.Resources.document_attachment)  '(12)Bursting schedule icon
            .Add(My.Resources.document_atoms)  '(13)Event-based schedule icon
            .Add(My.Resources.box_new)  '(14)Dynamic package icon
            .Add(My.Resources.box_new_bw)  '(15)Dynamic package icon (not enabled)
        End With

        ' A null tree is allowed; in that case only the shared image list is rebuilt.
        If oTree Is Nothing = False Then
            oTree.ImageList = imgList
        End If


    End Sub

    ''' <summary>
    ''' Clears the tree and adds one Desktop root, then every top-level folder beneath it, filling
    ''' each folder through AddChildren. AllDetail is passed down unchanged and decides whether
    ''' reports, automations and events are listed as well as folders and packages. Any runtime
    ''' error jumps to errHandle and the method returns quietly, keeping whatever nodes were already
    ''' added.
    ''' </summary>
    Public Sub BuildTree(ByVal oTree As TreeView, Optional ByVal AllDetail As Boolean = False, Optional ByVal ShowSmart As Boolean = True)
        'Leave the same as in 4.0, for the moment
        On Error GoTo errHandle

        Dim sValue As String
        Dim sSql As String


        InitImages(oTree)

        oTree.Nodes.Clear()
        ' Keeps the selected node highlighted when the tree loses focus, and draws no connecting
        ' lines.
        oTree.HideSelection = False
        oTree.ShowLines = False
        oTree.ShowRootLines = False

        ' Top-level folders have Parent 0, the same id the Desktop tag carries, so the Desktop
        ' root acts as folder 0.
        sSql = "SELECT FolderName, FolderID FROM Folders WHERE Parent = " & _
        0

        ' Other connection types sort on the name cast to VARCHAR(55), so their ordering looks
        ' only at the first 55 characters of each name.
        If gConType = "DAT" Then
            sSql &= " ORDER BY FolderName"
        Else
            sSql &= " ORDER BY CAST(FolderName AS VARCHAR(55))"
        End If

        Dim oRec As ADODB.Recordset
        Dim oNode As TreeNode

        Dim oItem As New TreeNode

        ' Every tag uses the form "Kind:ID"; AddChildren reads the part after the colon as the
        ' folder id whose contents it loads.
        oItem.Text = "Desktop"
        oItem.Tag = "Desktop:0"
        oItem.ImageIndex = 0

        oTree.Nodes.Add(oItem)

        oRec = clsMarsData.GetData(sSql, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRec Is Nothing = False Then
            Do While oRec.EOF = False
                sValue = oRec("FolderID").Value

                ' Nodes.Add with text returns the node it created, so the tag and icons can be set
                ' on it afterwards.
                oNode = oItem.Nodes.Add(oRec("FolderName").Value)

                oNode.Tag = "Folder:" & sValue
                ' Image 1 is the closed folder and image 2 the open folder, shown while the node
                ' is selected.
                oNode.ImageIndex = 1
                oNode.SelectedImageIndex = 2


                ' The recursion is depth-first, so a folder's whole subtree is loaded before its
                ' next sibling is read.
                AddChildren(oNode, AllDetail)

                oRec.MoveNext()
            Loop

            oRec.Close()


        End If

        ' Only the root is expanded, which shows the top-level folders while their subfolders stay
        ' collapsed.
        oTree.Nodes(0).Expand()

        oRec = Nothing

        Exit Sub
errHandle:


    End Sub

    ''' <summary>
    ''' Adds one top-level node per smart folder, first clearing the tree when ClearAll is True, and
    ''' limits users who are not administrators to the SmartIDs linked to them in UserView. It then
    ''' creates the four built-in rows in SystemFolders if that table is empty; it adds no nodes for
    ''' them, which is left to AddSystemFolders.
    ''' </summary>
    Public Sub AddSmartFolders(ByVal oTree As TreeView, ByVal ClearAll As Boolean)
        'leave as is
        Dim oRec As ADODB.Recordset = New ADODB.Recordset
        Dim sSql As String
        Dim oItem As TreeNode
        Dim sVals, sCols As String
        Dim sUserView As String

        ' With ClearAll False the smart folders are appended after any nodes already in the tree.
        If ClearAll = True Then
            oTree.Nodes.Clear()
        End If

        sSql = "SELECT * FROM SmartFolders"

        ' The role is compared in lower case, so any capitalisation of "administrator" skips the
        ' UserView filter.
        If gRole.ToLower <> "administrator" Then
            sUserView = " WHERE SmartID IN (SELECT SmartID FROM UserView " & _
            "WHERE UserID = '" & SQLPrepare(gUser) & "')"

            sSql &= sUserView
        End If

        sSql &= " ORDER BY SmartName"

        oRec = clsMarsData.GetData(sSql, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRec IsNot Nothing AndAlso oRec.EOF = False Then
            Do While oRec.EOF = False
                oItem = New TreeNode

                ' Smart folder nodes use image 5 for both the normal and the selected state.
                oItem.Text = oRec("smartname").Value
                oItem.Tag = "SmartFolder:" & oRec("smartid").Value
                oItem.SelectedImageIndex = 5
                oItem.ImageIndex = 5

                oTree.Nodes.Add(oItem)

                oRec.MoveNext()
            Loop

        End If
        If oRec IsNot Nothing Then oRec.Close()

        ' The built-in folders are seeded only when this query returns no rows, so they are
        ' written once per database and keep the fixed ids 1 to 4.
        oRec = clsMarsData.GetData("SELECT * FROM SystemFolders", ADODB.CursorTypeEnum.adOpenForwardOnly)

        'add system folders
        If oRec.EOF = True Then
            sCols = "FolderID,FolderName,FolderSQL"

            ' ViewSystemFolder never reads FolderSQL; it picks its query from the folder name, so
            ' these names must stay equal, ignoring case, to the names it matches.
            sVals = "1,'Packages Due','SELECT * FROM PackageAttr INNER JOIN ScheduleAttr ON PackageAttr.PackID = ScheduleAttr.PackID WHERE ScheduleAttr.NextRun <= Now() AND Status =1'"

            clsMarsData.WriteData("INSERT INTO SystemFolders (" & _
            sCols & ") VALUES (" & _
            sVals & ")", False, False)

            sVals = "2,'Single Schedules Due','SELECT * FROM ReportAttr INNER JOIN ScheduleAttr ON ReportAttr.ReportID = ScheduleAttr.ReportID WHERE ScheduleAttr.NextRun <= Now() AND Status =1'"

            clsMarsData.WriteData("INSERT INTO SystemFolders (" & _
            sCols & ") VALUES (" & _
            sVals & ")", False, False)


            ' Today's failures are found by joining year, month and day of entrydate with '-' and
            ' comparing that text with the same text built from Now(), so the time of day is
            ' ignored.
            sSql = "SELECT * FROM (PackageAttr INNER JOIN ScheduleHistory ON PackageAttr.PackID = ScheduleHistory.PackID) INNER JOIN " & _
                "ScheduleAttr ON PackageAttr.PackID = ScheduleAttr.PackID WHERE Success =0 AND " & _
                "(Year(entrydate) & '-' & month(entrydate) & '-' & day(entrydate)) = Year(Now()) & '-' & month(now()) & '-' & day(now())"

            ' This query contains quotes of its own, around the '-' separators, so it is passed
            ' through SQLPrepare before being placed in a quoted value; the first two queries
            ' contain no quotes and are inserted as they are.
            sVals = "3,'Todays Failed Packages','" & SQLPrepare(sSql) & "'"

            clsMarsData.WriteData("INSERT INTO SystemFolders (" & _
            sCols & ") VALUES (" & _
            sVals & ")", False, False)

            sSql = "SELECT * FROM (ReportAttr INNER JOIN ScheduleHistory ON ReportAttr.ReportID = ScheduleHistory.ReportID) INNER JOIN " & _
                                "ScheduleAttr ON ReportAttr.ReportID = ScheduleAttr.ReportID WHERE Success =0 AND " & _
                                "(Year(entrydate) & '-' & month(entrydate) & '-' & day(entrydate)) = Year(Now()) & '-' & month(now()) & '-' & day(now())"

            sVals = "4,'Todays Failed Single Schedules','" & SQLPrepare(sSql) & "'"

            clsMarsData.WriteData("INSERT INTO SystemFolders (" & _
            sCols & ") VALUES (" & _
            sVals & ")", False, False)

        End If

        oRec.Close()
    End Sub

    ''' <summary>
    ''' Replaces the tree's contents with one node per SystemFolders row, in the order the database
    ''' returns them and with no role filter. The id after the colon in the tag is the FolderID
    ''' column that ViewSystemFolder looks up.
    ''' </summary>
    Public Sub AddSystemFolders(ByVal oTree As TreeView)
        Dim oRec As ADODB.Recordset
        Dim oNode As TreeNode

        oTree.Nodes.Clear()

        oRec = clsMarsData.GetData("SELECT * FROM SystemFolders", ADODB.CursorTypeEnum.adOpenForwardOnly)

        Do While oRec.EOF = False
            oNode = New TreeNode

            With oNode
                .Text = oRec("foldername").Value
                .Tag = "SystemFolder:" & oRec("folderid").Value
                ' Image 11 is used for both the normal and the selected state.
                .SelectedImageIndex = 11
                .ImageIndex = 11
            End With

            oTree.Nodes.Add(oNode)

            oRec.MoveNext()
        Loop

        oRec.Close()
    End Sub

    ''' <summary>
    ''' Fills a folder node in a fixed order: subfolders, each filled by a recursive call, then
    ''' packages, then, only when AllDetail is True, reports, automations and event tasks.
    ''' Exceptions are passed to _ErrorHandle and the node keeps the children added before the
    ''' failure.
    ''' </summary>
    Public Sub AddChildren(ByVal oParent As TreeNode, Optional ByVal AllDetail As Boolean = False)
        Try
            Dim nParent As Integer
            Dim sValue As String
            Dim oNode As TreeNode
            Dim oRec As ADODB.Recordset
            Dim sUserView As String
            Dim sSql As String

            ' Takes the second ':'-separated word of the tag, for example "Folder:12" gives 12 and
            ' "Desktop:0" gives 0, which selects the top-level rows.
            nParent = GetDelimitedWord(oParent.Tag, 2, ":")

            sSql = "SELECT FolderName, FolderID FROM Folders WHERE Parent = " & _
            nParent

            ' Unlike BuildTree, connection types other than "DAT" get no ORDER BY here, so their
            ' subfolders come in whatever order the server returns.
            If gConType = "DAT" Then
                sSql &= " ORDER BY FolderName"
            End If

            oRec = clsMarsData.GetData(sSql, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRec IsNot Nothing Then
                Do While oRec.EOF = False

                    sValue = oRec("FolderID").Value

                    oNode = oParent.Nodes.Add(oRec("FolderName").Value)

                    oNode.Tag = "Folder:" & sValue
                    oNode.ImageIndex = 1
                    oNode.SelectedImageIndex = 2

                    AddChildren(oNode, AllDetail)

                    oRec.MoveNext()
                Loop

                oRec.Close()
            End If

            ' The inner join with ScheduleAttr means a package that has no ScheduleAttr row is not
            ' shown. Only packages are restricted through UserView; the report, automation and
            ' event queries below have no user condition.
            sSql = "SELECT PackageAttr.PackID, PackageName, Status, Dynamic FROM " & _
            "PackageAttr INNER JOIN ScheduleAttr ON PackageAttr.PackID = ScheduleAttr.PackID WHERE " & _
            "Parent = " & nParent

            If gRole.ToLower <> "administrator" Then
                sUserView = " AND PackageAttr.PackID IN (SELECT PackID FROM UserView " & _
                "WHERE UserID = '" & SQLPrepare(gUser) & "')"

                sSql &= sUserView
            End If

            'get packages which are children of this node
            oRec = clsMarsData.GetData(sSql, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRec IsNot Nothing Then
                Do While oRec.EOF = False

                    sValue = oRec("PackID").Value

                    oNode = oParent.Nodes.Add(oRec("PackageName").Value)

                    oNode.Tag = "Package:" & sValue

                    ' A null Dynamic value counts as "0", not dynamic. Status 1 gives the enabled
                    ' box icons 3 and 4, and any other status gives the greyed 9 and 10. Dynamic
                    ' packages use 14 or 15 for both states.
                    If IsNull(oRec("dynamic").Value, "0") = "0" Then

                        If oRec("status").Value = 1 Then
                            oNode.ImageIndex = 3
                            oNode.SelectedImageIndex = 4
                        Else
                            oNode.ImageIndex = 9
                            oNode.SelectedImageIndex = 10
                        End If
                    Else
                        If oRec("status").Value = 1 Then
                            oNode.ImageIndex = 14
                            oNode.SelectedImageIndex = 14
                        Else
                            oNode.ImageIndex = 15
                            oNode.SelectedImageIndex = 15
                        End If
                    End If

                    oRec.MoveNext()


                Loop

                oRec.Close()
            End If

            ' Reports, automations and event tasks are read only on request, which saves three
            ' queries per folder when the tree shows just folders and packages.
            If AllDetail = True Then

                sSql = "SELECT ReportID, ReportTitle,Dynamic,Bursting FROM ReportAttr WHERE " & _
                "Parent = " & nParent


                'get reports that are direct children of this node

                oRec = clsMarsData.GetData(sSql, ADODB.CursorTypeEnum.adOpenForwardOnly)


                If oRec IsNot Nothing Then

                    Do While oRec.EOF = False

                        sValue = oRec("ReportID").Value

                        oNode = oParent.Nodes.Add(oRec("ReportTitle").Value)

                        oNode.Tag = "Report:" & sValue

                        ' Dynamic is tested before Bursting, so a report flagged as both shows the
                        ' dynamic icon 11; null flags become "" and fall through to the plain
                        ' report icon 6.
                        If IsNull(oRec("dynamic").Value, "") = "1" Then
                            oNode.ImageIndex = 11
                            oNode.SelectedImageIndex = 11
                        ElseIf IsNull(oRec("bursting").Value, "") = "1" Then
                            oNode.ImageIndex = 12
                            oNode.SelectedImageIndex = 12
                        Else
                            oNode.ImageIndex = 6
                            oNode.SelectedImageIndex = 6
                        End If

                        oRec.MoveNext()


                    Loop

                    oRec.Close()
                End If

                sSql = "SELECT AutoID, AutoName FROM AutomationAttr WHERE " & _
                "Parent = " & nParent

                oRec = clsMarsData.GetData(sSql, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oRec IsNot Nothing Then

                    Do While oRec.EOF = False

                        sValue = oRec("AutoID").Value

                        oNode = oParent.Nodes.Add(oRec("autoname").Value)

                        oNode.Tag = "Automation:" & sValue
                        oNode.ImageIndex = 7
                        oNode.SelectedImageIndex = 7

                        oRec.MoveNext()

                    Loop

                    oRec.Close()
                End If

                ' Event tasks come from EventAttr6 and always use image 13.
                sSql = "SELECT EventID,EventName FROM EventAttr6 WHERE Parent =" & nParent

                oRec = clsMarsData.GetData(sSql, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oRec IsNot Nothing Then
                    Do While oRec.EOF = False
                        sValue = oRec("eventid").Value

                        oNode = oParent.Nodes.Add(oRec("eventname").Value)

                        oNode.Tag = "Event:" & sValue

                        oNode.ImageIndex = 13
                        oNode.SelectedImageIndex = 13

                        oRec.MoveNext()
                    Loop

                    oRec.Close()
                End If


            End If

            oRec = Nothing

        Catch ex As Exception
            ' The method name and the line number taken from the stack trace are passed along with
            ' the message for reporting.
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Looks up one built-in folder by id, puts its name in the current window's caption, and
    ''' builds a query chosen by that name instead of the stored FolderSQL. The query is adapted to
    ''' the connection type, then either handed to BuildFolderDetails in Details view or used to
    ''' fill oList with one item per schedule.
    ''' </summary>
    Public Sub ViewSystemFolder(ByVal nID As Integer, ByVal oList As ListView)
        Dim sWhere As String
        On Error GoTo errHandle
        Dim lsv As ListViewItem
        Dim sHeader As String
        Dim I As Integer
        Dim o_Switch As New clsMarsUI
        Dim rs As ADODB.Recordset
        Dim sType As String
        ' The view style is read from the registry, with "LargeIcon" used when no value is stored.
        Dim sView As String = o_Switch.ReadRegistry("WindowViewStyle", "LargeIcon", False, "")
        ' Each index stays 0 unless a column whose name contains the matching id text is found
        ' below.
        Dim intPackeIDIndex, intReportIDIndex, intAutomationIDIndex, intEventIDIndex As Integer

        sHeader = ""

        intReportIDIndex = 0
        intPackeIDIndex = 0
        intAutomationIDIndex = 0
        intEventIDIndex = 0

        rs = clsMarsData.GetData("SELECT * FROM SystemFolders WHERE FolderID = " & nID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If rs IsNot Nothing = True Then

            If rs.EOF = False Then
                oWindow(nWindowCurrent).Text = rs("foldername").Value

                ' The name is compared in lower case, so renaming a SystemFolders row changes
                ' which query runs.
                Select Case rs("foldername").Value.ToLower
                    Case "packages due"
                        sWhere = "SELECT * FROM PackageAttr INNER JOIN ScheduleAttr ON " & _
                                "PackageAttr.PackID = ScheduleAttr.PackID WHERE " & _
                                "Status = 1 AND DATEDIFF([d], [CurrentDate], NextRun) <=0"
                    Case "single schedules due"
                        sWhere = "SELECT * FROM ReportAttr INNER JOIN ScheduleAttr ON " & _
                                "ReportAttr.ReportID = ScheduleAttr.ReportID WHERE " & _
                                "Status = 1 AND DATEDIFF([d], [CurrentDate],NextRun) <= 0"
                    Case "todays failed packages"
                        sWhere = "SELECT * FROM (PackageAttr INNER JOIN " & _
                                "ScheduleHistory ON PackageAttr.PackID = ScheduleHistory.PackID) " & _
                                "INNER JOIN ScheduleAttr ON PackageAttr.PackID = ScheduleAttr.PackID WHERE " & _
                                "Success =0 AND DATEDIFF([d], [CurrentDate],EntryDate) = 0"
                    Case "todays failed single schedules"
                        sWhere = "SELECT * FROM (ReportAttr INNER JOIN " & _
                                "ScheduleHistory ON ReportAttr.ReportID = ScheduleHistory.ReportID) " & _
                                "INNER JOIN ScheduleAttr ON ReportAttr.ReportID = ScheduleAttr.ReportID WHERE " & _
                                "Success =0 AND DATEDIFF([d], [CurrentDate],EntryDate) = 0"

                End Select

                ' Replaces the placeholders to suit the database. On "DAT", "DATEDIFF([d],
                ' [CurrentDate], NextRun) <=0" becomes "DATEDIFF('d', Now(), NextRun) <=0", with
                ' the interval as a string; otherwise it becomes GetDate() with the bare d
                ' datepart. A result of zero or less means NextRun falls on today or earlier,
                ' which counts as due.
                If gConType = "DAT" Then
                    sWhere = sWhere.Replace("[CurrentDate]", "Now()").Replace("[d]", "'d'")
                Else
                    sWhere = sWhere.Replace("[CurrentDate]", "GetDate()").Replace("[d]", "d")
                End If

            End If

            rs.Close()
        End If

        'determine the type of data to look for
        If oWindow(nWindowCurrent).Text.ToLower.IndexOf("package") > -1 Then
            sType = "package"
        Else
            sType = "single"
        End If

        BusyProgress(10, "Generating queries for action...", False)

        'are we looking at the details or not?
        If sView = "Details" Then

            If sType = "single" Then

                BuildFolderDetails(0, oWindow(nWindowCurrent), sWhere, "", "", "", True, True)

            Else
                BuildFolderDetails(0, oWindow(nWindowCurrent), "", sWhere, "", "", True, True)
            End If

            Exit Sub

        Else

            oList.Items.Clear()

            rs = clsMarsData.GetData(sWhere, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If rs Is Nothing = False Then
                ' SELECT * over joined tables can return several columns whose names contain
                ' "packid" or "reportid". The test matches any part of the name and later matches
                ' overwrite earlier ones, so the last matching column's index is the one used.
                For I = 0 To rs.Fields.Count - 1
                    If rs.Fields(I).Name.ToLower.IndexOf("reportid") > -1 Then
                        intReportIDIndex = I
                    ElseIf rs.Fields(I).Name.ToLower.IndexOf("packid") > -1 Then
                        intPackeIDIndex = I
                    ElseIf rs.Fields(I).Name.ToLower.IndexOf("autoid") > -1 Then
                        intAutomationIDIndex = I
                    ElseIf rs.Fields(I).Name.ToLower.IndexOf("eventid") > -1 Then
                        intEventIDIndex = I
                    End If
                Next

                Do While rs.EOF = False
                    ' Progress is set to 90 for each row; the fixed value does not grow with the
                    ' row count.
                    BusyProgress(90, "Adding items to smart folder...", False)

                    If sType = "single" Then
                        lsv = New ListViewItem
                        ' Bursting is checked before dynamic, so a report that is both goes in the
                        ' bursting group. These ImageIndex values refer to oList's own image list,
                        ' not to imgList, and each group name must already exist in oList.Groups.
                        lsv.Text = rs("reporttitle").Value
                        lsv.Tag = "Report:" & rs(intReportIDIndex).Value
                        If clsMarsData.IsScheduleBursting(rs(intReportIDIndex).Value) = True Then
                            lsv.Group = oList.Groups("Bursting Schedules")
                            If rs("status").Value = 1 Then
                                lsv.ImageIndex = 11
                            Else
                                lsv.ImageIndex = 12
                            End If
                        ElseIf clsMarsData.IsScheduleDynamic(rs(intReportIDIndex).Value, "Report") = True Then
                            lsv.Group = oList.Groups("Dynamic Schedules")
                            If rs("status").Value = 1 Then
                                lsv.ImageIndex = 7
                            Else
                                lsv.ImageIndex = 8
                            End If
                        Else
                            lsv.Group = oList.Groups("Single Schedules")
                            If rs("status").Value = 1 Then
                                lsv.ImageIndex = 1
                            Else
                                lsv.ImageIndex = 3
                            End If
                        End If
                    Else
                        lsv = New ListViewItem
                        lsv.Text = rs("packagename").Value
                        lsv.Tag = "Package:" & rs(intPackeIDIndex).Value
                        ' Packages go in the dynamic package group only when IsScheduleDynamic
                        ' reports them as dynamic; Status 1 picks the first icon of each pair.
                        If clsMarsData.IsScheduleDynamic(rs(intPackeIDIndex).Value, "Package") = False Then
                            If rs("status").Value = 1 Then
                                lsv.ImageIndex = 2
                            Else
                                lsv.ImageIndex = 4
                            End If
                            lsv.Group = oList.Groups("Package Schedules")

                        Else
                            If rs("status").Value = 1 Then
                                lsv.ImageIndex = 13
                            Else
                                lsv.ImageIndex = 14
                            End If
                            lsv.Group = oList.Groups("Dynamic Package Schedules")
                        End If

                    End If
                    If lsv Is Nothing = False Then
                        oList.Items.Add(lsv)
                    End If
                    rs.MoveNext()
                Loop
                rs.Close()
            End If

        End If

        BusyProgress(100, "Closing...", True)

' Any runtime error after On Error GoTo lands here, and the progress display is closed.
errHandle:


        BusyProgress(100, "Closing...", True)
    End Sub

End Class
