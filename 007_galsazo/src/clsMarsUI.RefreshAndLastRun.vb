Imports System.IO

Partial Public Class clsMarsUI

    ''' <summary>
    ''' Returns False without deleting anything when the user lacks the "Folder Management" group
    ''' right or the folder has direct subfolders. Otherwise it removes each package, report,
    ''' automation and event whose Parent is this folder, one at a time through its own delete
    ''' routine. It then removes the folder's refresher rules and the Folders row, and writes an
    ''' audit entry under the folder name it read earlier.
    ''' </summary>
    Public Function DeleteFolder(ByVal nFolderID As Integer) As Boolean
        If clsMarsSecurity._HasGroupAccess("Folder Management") = False Then
            Return False
        End If

        Dim oRs As ADODB.Recordset
        Dim SQL As String

        'first check if this folder has subfolders and
        'if they are empty, otherwise stop
        Dim sFolderName As String = ""

        ' Only direct children are checked, and any child stops the delete, so nested folders have
        ' to be removed from the bottom up.
        oRs = clsMarsData.GetData("SELECT FolderID FROM Folders WHERE Parent = " & nFolderID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' Returning Nothing from a Boolean function yields False, so a failed query is reported
        ' like a refused delete.
        If oRs Is Nothing Then Return Nothing

        If oRs.EOF = False Then
            MessageBox.Show("You cannot delete this folder as it has subfolders. Please delete the subfolders and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            oRs.Close()
            Return False
        Else
            oRs.Close()
        End If

        'get the folder name for the audit log
        oRs = clsMarsData.GetData("SELECT FolderName FROM Folders WHERE FolderID =" & nFolderID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' The name is read before anything is deleted because the Folders row is gone by the time
        ' the audit entry is written. If the row is missing, the audit logs an empty name.
        If Not oRs Is Nothing Then
            If oRs.EOF = False Then sFolderName = oRs(0).Value
            oRs.Close()
        End If

        'delete packages in this folder
        oRs = clsMarsData.GetData("SELECT PackID FROM PackageAttr WHERE Parent = " & nFolderID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' Each package goes through DeletePackage rather than a bulk DELETE, so whatever that
        ' routine does for a single package also happens here.
        Do While oRs.EOF = False
            Me.DeletePackage(oRs("packid").Value)

            oRs.MoveNext()
        Loop

        oRs.Close()

        'delete reports in this folder
        oRs = clsMarsData.GetData("SELECT ReportID FROM ReportAttr WHERE Parent = " & nFolderID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Do While oRs.EOF = False
            Me.DeleteReport(oRs("reportid").Value, 0)

            oRs.MoveNext()
        Loop

        oRs.Close()

        'Delete automation in this folder
        oRs = clsMarsData.GetData("SELECT AutoID FROM AutomationAttr WHERE Parent =" & nFolderID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            Do While oRs.EOF = False
                Me.DeleteAutoSchedule(oRs("autoid").Value)

                oRs.MoveNext()
            Loop
        End If

        oRs.Close()

        'delete events in this folder
        oRs = clsMarsData.GetData("SELECT EventID FROM EventAttr6 WHERE Parent =" & nFolderID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            Do While oRs.EOF = False
                clsMarsEvent.DeleteEvent(oRs("eventid").Value)

                oRs.MoveNext()
            Loop
        End If

        oRs.Close()
        'delete refresher rules for this folder
        clsMarsData.WriteData("DELETE FROM RefresherAttr WHERE ObjectType = 'Folder' AND ObjectID = " & nFolderID, True, False)

        'delete the folder
        SQL = "DELETE FROM Folders WHERE FolderID = " & nFolderID
        ' The folder row is deleted only after its contents and refresher rules have been
        ' processed.
        clsMarsData.WriteData(SQL, True, False)

        clsMarsAudit._LogAudit(sFolderName, clsMarsAudit.ScheduleType.FOLDER, clsMarsAudit.AuditAction.DELETE)

        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the folder tree and the smart-folder tree while keeping the user's view. Before the
    ''' rebuild it records the Tags of expanded first-level folders, the text of the selected list
    ''' item and the Tag of the selected node. Afterwards it reselects the node through FindNode,
    ''' copies the list items into gItemList, reselects the item and re-expands the recorded
    ''' folders.
    ''' </summary>
    Public Sub RefreshView(ByVal oForm As frmWindow)
        'save information about the tree
        Dim i As Integer = 0
        Dim sExpanded() As String
        Dim sSelected As String
        Dim nodInfo As TreeNode

        ' Only folders directly under the root are recorded, so deeper expansions are not
        ' restored. Tags serve as keys because BuildTree replaces the node objects.
        For Each nodInfo In oForm.tvFolders.Nodes.Item(0).Nodes
            If nodInfo.IsExpanded = True Then
                ' The array grows by one slot per expanded node. If no node is expanded it stays
                ' Nothing, the For Each over it throws, and the Try at the end swallows the error.
                ReDim Preserve sExpanded(i)

                sExpanded(i) = nodInfo.Tag
                i += 1
            End If
        Next

        Dim itm As ListViewItem
        If oForm.lsvWindow.SelectedItems.Count > 0 Then
            ' The selection is remembered by its text, so when several items share that text, the
            ' first match in list order gets reselected.
            sSelected = oForm.lsvWindow.SelectedItems(0).Text
        End If

        Dim nodName As String

        If oForm.tvFolders.SelectedNode Is Nothing Then
            nodName = "Desktop:0"
        Else
            ' Any Tag containing "Desktop" is reduced to the root key "Desktop:0".
            If oForm.tvFolders.SelectedNode.Tag.IndexOf("Desktop") > -1 Then
                nodName = "Desktop:0"
            Else
                nodName = oForm.tvFolders.SelectedNode.Tag
            End If
        End If

        oForm.tvFolders.BeginUpdate()
        Me.BuildTree(oForm.tvFolders, False, False)
        oForm.tvFolders.EndUpdate()

        'refresh smart folders
        oForm.tvSmartFolders.BeginUpdate()
        Me.AddSmartFolders(oForm.tvSmartFolders, True)
        oForm.tvSmartFolders.EndUpdate()

        If nodName = "Desktop" Then
            oForm.tvFolders.SelectedNode = oForm.tvFolders.Nodes(0)
        Else
            Me.FindNode(nodName, oForm.tvFolders, oForm.tvFolders.Nodes(0))
        End If

        Try
            ' The snapshot is taken after the tree is rebuilt and the node reselected, so it holds
            ' whatever the list shows at that point. For an empty list the upper bound is -1,
            ' which gives a zero-length array.
            ReDim oForm.gItemList(oForm.lsvWindow.Items.Count - 1)

            For i = 0 To oForm.lsvWindow.Items.Count - 1
                oForm.gItemList(i) = oForm.lsvWindow.Items(i)
            Next
        Catch : End Try

        'restore selected schedule
        Try
            For Each itm In oForm.lsvWindow.Items
                If itm.Text = sSelected Then
                    itm.Selected = True
                    Exit For
                End If
            Next
        Catch
        End Try

        'restore expanded nodes
        Try
            For Each sKey As String In sExpanded
                For Each ndeX As TreeNode In oForm.tvFolders.Nodes(0).Nodes
                    If ndeX.Tag = sKey Then
                        ndeX.Expand()
                    End If
                Next
            Next
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Uses the first positive id, checked in the order report, package, automation. If all three
    ''' are zero, wc stays Nothing, the concatenation adds no WHERE clause, and the whole history is
    ''' searched.
    ''' </summary>
    Public Function GetLastRun(Optional ByVal nReportID As Integer = 0, _
    Optional ByVal nPackID As Integer = 0, _
    Optional ByVal nAutoID As Integer = 0) As String

        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim sValue As String
        Dim wc As String

        If nReportID > 0 Then
            wc = " WHERE ReportID = " & nReportID
        ElseIf nPackID > 0 Then
            wc = " WHERE PackID = " & nPackID
        ElseIf nAutoID > 0 Then
            wc = " WHERE AutoID = " & nAutoID
        End If

        SQL = "SELECT MAX(EntryDate) FROM ScheduleHistory" & wc

        Try
            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs.EOF = False Then
                ' MAX always returns one row. When nothing matches, its value is null, the
                ' conversion to String fails and the Catch returns an empty string.
                sValue = oRs(0).Value
            Else
                sValue = ""
            End If

            oRs.Close()

            If sValue.Length > 0 Then
                ' Duration is measured on the row with the highest HistoryID. For example,
                ' StartDate 10:00:00 and EntryDate 10:02:05 append " (Duration: 125 secs)" to the
                ' date text.
                SQL = "SELECT StartDate, EntryDate FROM ScheduleHistory WHERE HistoryID = (SELECT MAX (HistoryID) FROM ScheduleHistory" & wc & ")"

                oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                Dim o As DateTime = oRs(0).Value
                Dim d As DateTime = oRs(1).Value

                sValue &= " (Duration: " & DateDiff(DateInterval.Second, o, d) & " secs)"

                oRs.Close()
            End If

            Return sValue
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Does the same job as GetLastRun but for one event in EventHistory, using LastFired as the
    ''' run time.
    ''' </summary>
    Public Function GetEventLastRun(ByVal nEventID As Integer) As String
        Dim SQL As String = "SELECT MAX(LastFired) FROM EventHistory WHERE EventID =" & nEventID
        Dim oRs As ADODB.Recordset
        Dim sValue As String

        Try
            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs.EOF = False Then
                sValue = oRs(0).Value
            Else
                sValue = ""
            End If

            oRs.Close()

            If sValue.Length > 0 Then
                SQL = "SELECT StartDate, LastFired FROM EventHistory WHERE HistoryID = (SELECT MAX (HistoryID) FROM EventHistory WHERE EventID =" & nEventID & ")"
                Dim nDuration As Integer = 0

                oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                ' Date.Now is the fallback passed to IsNull for a missing start or fire time.
                Dim o As DateTime = IsNull(oRs(0).Value, Date.Now)
                Dim d As DateTime = IsNull(oRs(1).Value, Date.Now)

                nDuration = DateDiff(DateInterval.Second, o, d)

                ' Negative gaps are shown as zero. For example, a start at 09:00:10 and a fire at
                ' 09:00:05 give -5, which is displayed as "0 secs".
                sValue &= " (Duration: " & IIf(nDuration < 0, 0, nDuration) & " secs)"

                oRs.Close()
            End If

            Return sValue
        Catch
            Return ""
        End Try
    End Function

    Public Function GetEventLastResult(ByVal nEventID As Integer) As String
        ' Rows are ordered by LastFired descending, and only the first row returned is read.
        Dim SQL As String = "SELECT Status,ErrMsg FROM EventHistory WHERE EventID =" & nEventID & " ORDER BY LastFired DESC"
        Dim oRs As ADODB.Recordset
        Dim sValue As String

        Try
            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs.EOF = False Then
                ' A Status of 1 reads as "Success". Any other value becomes "Failed: " followed by
                ' the row's ErrMsg. No history gives an empty string.
                If oRs(0).Value = 1 Then
                    sValue = "Success"
                Else
                    sValue = "Failed: " & oRs("errmsg").Value
                End If
            Else
                sValue = ""
            End If

            oRs.Close()

            Return sValue
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function GetLastResult(Optional ByVal nReportID As Integer = 0, _
    Optional ByVal nPackID As Integer = 0, _
    Optional ByVal nAutoID As Integer = 0) As String

        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim sValue As String

        ' As in GetLastRun, the first positive id decides which column filters the history.
        ' Descending EntryDate order puts the newest entry first, and only that row is read.
        If nReportID > 0 Then
            SQL = "SELECT Success,ErrMsg FROM ScheduleHistory WHERE ReportID = " & nReportID & " ORDER BY EntryDate DESC"
        ElseIf nPackID > 0 Then
            SQL = "SELECT Success,ErrMsg FROM ScheduleHistory WHERE PackID = " & nPackID & " ORDER BY EntryDate DESC"
        ElseIf nAutoID > 0 Then
            SQL = "SELECT Success,ErrMsg FROM ScheduleHistory WHERE AutoID = " & nAutoID & " ORDER BY EntryDate DESC"
        End If

        Try
            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs.EOF = False Then
                ' A Success value of 1 means success. Anything else is reported with its ErrMsg.
                If oRs(0).Value = 1 Then
                    sValue = "Success"
                Else
                    sValue = "Failed: " & oRs("errmsg").Value
                End If
            Else
                sValue = ""
            End If

            oRs.Close()

            Return sValue
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Joins the values of the given column across all destination rows with commas. The report
    ''' branch applies only when no package id is given. For a package, OutputFormat is read from
    ''' PackagedReportAttr, keyed by nReportID rather than nPackID.
    ''' </summary>
    Public Function GetDestinationValues(ByVal sColumn As String, Optional ByVal nReportID As Integer = 0, Optional ByVal nPackID As Integer = 0) As String
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim sValue As String = ""

        'get the destinationvalues from DestinationAttr
        If nReportID > 0 And nPackID = 0 Then
            SQL = "SELECT " & sColumn & " FROM DestinationAttr WHERE ReportID =" & nReportID
        ElseIf nPackID > 0 Then
            If sColumn.ToLower = "outputformat" Then
                SQL = "SELECT OutputFormat FROM PackagedReportAttr WHERE ReportID =" & nReportID
            Else
                SQL = "SELECT " & sColumn & " FROM DestinationAttr WHERE PackID =" & nPackID
            End If
        End If

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' Every value gets a trailing comma. For example, rows "PDF" and "XLS" build "PDF,XLS,",
        ' which is trimmed below to "PDF,XLS".
        Do While oRs.EOF = False
            sValue &= oRs(0).Value & ","

            oRs.MoveNext()
        Loop

        oRs.Close()

        Try
            ' With no rows the string is empty, so Substring(0, -1) throws and the Catch returns
            ' "".
            sValue = sValue.Substring(0, sValue.Length - 1)
        Catch
            sValue = ""
        End Try

        Return sValue
    End Function

    ''' <summary>
    ''' Reads the saved column settings from columns.dat under sAppPath as a binary-serialized
    ''' Hashtable. A missing file, a read error or data that cannot be deserialized all return
    ''' Nothing.
    ''' </summary>
    Private Function LoadFolderSettings() As Hashtable
        Try
            Dim oStream As New FileStream(sAppPath & "columns.dat", IO.FileMode.Open, FileAccess.Read)
            Dim oFolders As Hashtable = New Hashtable
            Dim oFmt As Runtime.Serialization.Formatters.Binary.BinaryFormatter

            oFmt = New Runtime.Serialization.Formatters.Binary.BinaryFormatter

            Try
                oFolders = oFmt.Deserialize(oStream)
            Finally
                ' The stream is closed in Finally, so the file is released even when
                ' deserialization throws.
                oStream.Close()
            End Try

            Return oFolders
        Catch
            Return Nothing
        End Try
    End Function

End Class
