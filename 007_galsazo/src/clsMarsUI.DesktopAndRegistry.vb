Imports System.Data.SqlClient
Imports System.ServiceProcess.ServiceController
Imports Microsoft.Win32

Partial Public Class clsMarsUI

    ''' <summary>
    ''' Lists the reports inside one package in PackOrderID order. The package ID is read as field 2
    ''' of the node's tag split on ":", which is the number in tags of the form "Package:" &amp; ID
    ''' that CreateDeskTop writes.
    ''' </summary>
    Sub OpenPackage(ByVal oParent As TreeNode, ByVal olist As ListView)
        Dim nPackID As Integer = GetDelimitedWord(oParent.Tag, 2, ":")
        Dim oRs As ADODB.Recordset
        Dim oItem As ListViewItem
        Dim sSQL As String

        ' Clearing first means the view shows only this package's reports, and it stays empty if
        ' GetData returns Nothing.
        olist.Items.Clear()

        sSQL = "SELECT R.ReportID, ReportTitle, Status FROM ReportAttr R INNER JOIN PackagedReportAttr P ON R.ReportID = P.ReportID WHERE R.PackID = " & _
        nPackID & " ORDER BY PackOrderID"

        oRs = clsMarsData.GetData(sSQL)

        If oRs Is Nothing = False Then
            Do While oRs.EOF = False

                oItem = olist.Items.Add(oRs("ReportTitle").Value, 1)
                ' The "Packed Report:" prefix keeps package members apart from standalone items,
                ' which are tagged "Report:" elsewhere in this class.
                oItem.Tag = "Packed Report:" & oRs(0).Value
                ' The item is placed in a group looked up by key, so the ListView must already
                ' contain a group named "Packaged Reports".
                oItem.Group = olist.Groups("Packaged Reports")

                ' Status 1 shows the active image 1, and any other status, including 0, shows
                ' image 3.
                If oRs("status").Value = 1 Then
                    oItem.ImageIndex = 1
                Else
                    oItem.ImageIndex = 3
                End If

                oRs.MoveNext()
            Loop

            oRs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Fills the view with one folder's contents in a fixed order: subfolders first, then single,
    ''' package and automation schedules, then event-based schedules. The middle three queries run
    ''' only when the folder ID is above 0, while subfolders and events are listed for any ID. Users
    ''' who are not administrators see only schedules whose IDs appear for them in UserView.
    ''' </summary>
    Sub CreateDeskTop(ByVal oParent As TreeNode, ByVal oList As ListView)
        Dim oItem As ListViewItem
        Dim StatusID As Integer
        Dim nFolderID As Integer = GetDelimitedWord(oParent.Tag, 2, ":")
        Dim oRs As ADODB.Recordset
        Dim sSQL As String
        Dim oLogin As String

        oList.Items.Clear()

        sSQL = "SELECT FolderID, FolderName FROM Folders WHERE Parent = " & nFolderID

        ' With connection type "DAT" the folders sort on FolderName directly. Otherwise the name
        ' is cast to VARCHAR(255) before ordering, so only its first 255 characters decide the
        ' order.
        If gConType = "DAT" Then sSQL = sSQL & " ORDER BY FolderName" Else sSQL = sSQL & " ORDER BY CAST(FolderName AS VARCHAR(255))"

        oRs = clsMarsData.GetData(sSQL)

        If Not oRs Is Nothing Then

            Do While oRs.EOF = False

                oItem = oList.Items.Add(oRs("FolderName").Value, 0)
                oItem.Tag = "Folder:" & oRs(0).Value
                oItem.Group = oList.Groups("Folders")
                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        ' For a folder ID of 0 or less, only subfolders and event-based schedules end up in the
        ' list.
        If nFolderID > 0 Then
            'get only single schedules
            sSQL = "SELECT ReportAttr.ReportID, ReportAttr.ReportTitle, " & _
                "ScheduleAttr.Status, ReportAttr.Dynamic, ReportAttr.Bursting " & _
                "FROM ReportAttr INNER JOIN ScheduleAttr ON ReportAttr.ReportID = " & _
                "ScheduleAttr.ReportID WHERE Parent=" & _
                nFolderID

            ' The role check ignores case, so "Administrator" also skips the filter. Single quotes
            ' in gUser are doubled to keep the SQL literal intact, so O'Neil becomes O''Neil.
            If gRole.ToLower <> "administrator" Then
                oLogin = " AND ReportAttr.ReportID IN (SELECT ReportID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"
                sSQL = sSQL & oLogin
            End If


            oRs = clsMarsData.GetData(sSQL)

            If Not oRs Is Nothing Then
                Do While oRs.EOF = False

                    oItem = oList.Items.Add(oRs("ReportTitle").Value, 1)
                    oItem.Tag = "Report:" & oRs(0).Value

                    ' A null status counts as 1, so such a schedule is shown as active.
                    StatusID = IsNull(oRs(2).Value, 1)

                    Dim bBursting As Integer
                    Dim bDynamic As Integer

                    ' If the Dynamic or Bursting column is missing or cannot be converted, the Try
                    ' blocks fall back to 0.
                    Try
                        bDynamic = IsNull(oRs("dynamic").Value)
                    Catch : bDynamic = 0
                    End Try

                    Try
                        bBursting = IsNull(oRs("bursting").Value, 0)
                    Catch : bBursting = 0
                    End Try

                    ' Dynamic is checked before bursting. A row with both flags set to 1 goes to
                    ' "Dynamic Schedules" with image 7 (active) or 8.
                    If bDynamic = 1 Then
                        If StatusID = 1 Then
                            oItem.ImageIndex = 7
                        Else
                            oItem.ImageIndex = 8
                        End If

                        oItem.Group = oList.Groups("Dynamic Schedules")

                    ElseIf bBursting = 1 Then
                        If StatusID = 1 Then 'active
                            oItem.ImageIndex = 11
                        Else 'disabled
                            oItem.ImageIndex = 12
                        End If

                        oItem.Group = oList.Groups("Bursting Schedules")

                    Else
                        If StatusID = 1 Then 'active
                            oItem.ImageIndex = 1
                        Else 'disabled
                            oItem.ImageIndex = 3
                        End If

                        oItem.Group = oList.Groups("Single Schedules")
                    End If

                    ' Only a status of exactly 0 greys the text. Any other value that is not 1
                    ' gets the disabled image but keeps the normal colour.
                    If StatusID = 0 Then
                        oItem.ForeColor = Drawing.Color.DimGray
                    End If


                    oRs.MoveNext()

                Loop

                oRs.Close()
            End If

            'get package schedules
            sSQL = "SELECT ScheduleAttr.Status, PackageAttr.PackID, " & _
                "PackageAttr.PackageName " & _
                "FROM ScheduleAttr INNER JOIN PackageAttr ON " & _
                "ScheduleAttr.PackID = PackageAttr.PackID " & _
                "WHERE Parent=" & nFolderID

            If gRole.ToLower <> "administrator" Then
                oLogin = " AND PackageAttr.PackID IN (SELECT PackID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"
                sSQL = sSQL & oLogin
            End If

            oRs = clsMarsData.GetData(sSQL)

            If Not oRs Is Nothing Then
                Do While oRs.EOF = False

                    ' Image 2 given here is always replaced below, once the dynamic check and the
                    ' status are known.
                    oItem = oList.Items.Add(oRs("PackageName").Value, 2)
                    oItem.Tag = "Package:" & oRs(1).Value

                    ' IsScheduleDynamic is called once per package row, so each package costs one
                    ' extra lookup. The result chooses between image pairs 2/4 and 13/14 and
                    ' between the two package groups.
                    If clsMarsData.IsScheduleDynamic(oRs("packid").Value, "Package") = False Then
                        If oRs("status").Value = 1 Then
                            oItem.ImageIndex = 2
                        Else
                            oItem.ImageIndex = 4
                            oItem.ForeColor = Drawing.Color.DimGray
                        End If

                        oItem.Group = oList.Groups("Package Schedules")
                    Else

                        If oRs("status").Value = 1 Then
                            oItem.ImageIndex = 13
                        Else
                            oItem.ImageIndex = 14
                            oItem.ForeColor = Drawing.Color.DimGray
                        End If

                        oItem.Group = oList.Groups("Dynamic Package Schedules")
                    End If

                    oRs.MoveNext()
                Loop

                oRs.Close()
            End If

            ' Automation schedules follow the same pattern: image 5 when active, otherwise image 6
            ' with grey text.
            sSQL = "SELECT ScheduleAttr.Status, AutomationAttr.AutoID, " & _
                "AutomationAttr.AutoName FROM ScheduleAttr " & _
                "INNER JOIN AutomationAttr ON " & _
                "AutomationAttr.AutoID = ScheduleAttr.AutoID " & _
                "WHERE Parent =" & nFolderID

            If gRole.ToLower <> "administrator" Then
                oLogin = " AND AutomationAttr.AutoID IN (SELECT AutoID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"
                sSQL = sSQL & oLogin
            End If

            oRs = clsMarsData.GetData(sSQL)

            If Not oRs Is Nothing Then
                Do While oRs.EOF = False

                    oItem = oList.Items.Add(oRs("autoname").Value, 5)
                    oItem.Tag = "Automation:" & oRs(1).Value
                    oItem.Group = oList.Groups("Automation Schedules")

                    If oRs("status").Value = 1 Then
                        oItem.ImageIndex = 5
                    Else
                        oItem.ImageIndex = 6
                        oItem.ForeColor = Drawing.Color.DimGray
                    End If

                    oRs.MoveNext()
                Loop

                oRs.Close()
            End If

        End If

        'get event-based schedules
        sSQL = "SELECT * FROM EventAttr6 " & _
        "WHERE Parent = " & nFolderID

        ' This filter and query run for every folder, including ID 0, because they sit outside the
        ' nFolderID > 0 block.
        If gRole.ToLower <> "administrator" Then
            oLogin = " AND EventAttr6.EventID IN (SELECT EventID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"
            sSQL = sSQL & oLogin
        End If

        oRs = clsMarsData.GetData(sSQL)

        If Not oRs Is Nothing Then
            Do While oRs.EOF = False
                ' The item is added without an image. Its image is set from status just below: 9
                ' when active, otherwise 10.
                oItem = oList.Items.Add(oRs("eventname").Value)
                ' The query uses SELECT *, so the event ID is read by column name rather than by
                ' position.
                oItem.Tag = "Event:" & oRs("eventid").Value
                oItem.Group = oList.Groups("Event-Based Schedules")

                If oRs("status").Value = 1 Then
                    oItem.ImageIndex = 9
                Else
                    oItem.ImageIndex = 10
                    oItem.ForeColor = Drawing.Color.DimGray
                End If

                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

    End Sub

    ''' <summary>
    ''' A simpler listing of subfolders followed by reports whose Parent is the given folder ID. It
    ''' has no groups, no status images and no UserView filtering, and it always clears the view
    ''' first.
    ''' </summary>
    Sub OpenWindow(ByVal nFolderID As Integer, ByVal oList As ListView)
        Dim sSQL As String
        Dim oRs As ADODB.Recordset
        Dim oItem As ListViewItem

        oList.Items.Clear()

        sSQL = "SELECT FolderID, FolderName FROM Folders WHERE Parent = " & nFolderID

        oRs = clsMarsData.GetData(sSQL)

        If Not oRs Is Nothing Then

            Do While oRs.EOF = False
                oItem = oList.Items.Add(oRs("FolderName").Value, 0)
                oItem.Tag = "Folder:" & oRs(0).Value
                oRs.MoveNext()
            Loop

            oRs.Close()
        End If


        sSQL = "SELECT ReportID, ReportTitle FROM ReportAttr WHERE Parent = " & nFolderID

        oRs = clsMarsData.GetData(sSQL)

        If Not oRs Is Nothing Then

            Do While oRs.EOF = False
                oItem = oList.Items.Add(oRs("ReportTitle").Value, 1)
                oItem.Tag = "Report:" & oRs(0).Value
                oRs.MoveNext()
            Loop

            oRs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Searches the tree depth-first for a node whose Tag equals sSearch, then selects it and
    ''' scrolls to it. Without a start node it begins at the top-level nodes. Exit Sub leaves only
    ''' the current call, so after a match found in a recursive call, the caller's loop goes on
    ''' through the remaining siblings.
    ''' </summary>
    Sub FindNode(ByVal sSearch As String, ByRef oTree As TreeView, _
    Optional ByVal oSearchNode As TreeNode = Nothing)

        Dim oNode As TreeNode

        ' Any exception during the search is discarded, so the method never raises to its caller.
        Try

            If Not oSearchNode Is Nothing Then
                For Each oNode In oSearchNode.Nodes
                    If oNode.Tag = sSearch Then
                        ' Here oSearchNode and oNode.Parent are the same node. EnsureVisible also
                        ' expands any collapsed ancestors higher up and scrolls the node into
                        ' view.
                        oSearchNode.Expand()
                        oNode.Parent.Expand()
                        oTree.SelectedNode = oNode
                        oNode.EnsureVisible()
                        Exit Sub
                    Else
                        If oNode.GetNodeCount(False) > 0 Then
                            FindNode(sSearch, oTree, oNode)
                        End If
                    End If
                Next

            Else
                For Each oNode In oTree.Nodes
                    If oNode.Tag = sSearch Then
                        ' Top-level nodes have no Parent, so the parent is expanded only when one
                        ' exists.
                        If Not oNode.Parent Is Nothing Then
                            oNode.Parent.Expand()
                        End If
                        oTree.SelectedNode = oNode
                        oNode.EnsureVisible()
                        Exit Sub
                    Else
                        If oNode.GetNodeCount(False) > 0 Then
                            FindNode(sSearch, oTree, oNode)
                        End If
                    End If
                Next
            End If

        Catch

        End Try

    End Sub

    Sub ResetError(ByVal oSender As Object, ByVal ErrProv As ErrorProvider)
        ' Setting an empty message removes the error icon that ErrProv shows next to oSender.
        ErrProv.SetError(oSender, "")
    End Sub

#Region "Registry functions"
    ''' <summary>
    ''' Writes the values of one HKEY_LOCAL_MACHINE subkey as registry-export text. The text is a
    ''' header line, the key path in brackets, then one quoted name=value line per value. Integer
    ''' values get a "dword:" prefix, Array and Byte values are left out, and all other values are
    ''' written as quoted strings. The key is opened with write access. Any failure returns False,
    ''' including a missing key, where OpenSubKey returns Nothing and GetValueNames then throws.
    ''' </summary>
    Function ExportRegistry(ByVal sKeyToRead As String, ByVal sFilePath As String) As Boolean
        Dim sKeyReg As String
        Dim nKey As RegistryKey
        Dim oValue As Object
        Dim sKeyHead As String

        Try

            nKey = Registry.LocalMachine.OpenSubKey(sKeyToRead, True)
            Dim sKeys() As String = nKey.GetValueNames
            Dim sName As String

            For Each sName In sKeys

                oValue = nKey.GetValue(sName)

                If TypeOf oValue Is Integer Then
                    sKeyReg = sKeyReg & """" & sName & """" & "=dword:" & CType(oValue, Integer).ToString("x8") & vbCrLf

                    Continue For
                ElseIf TypeOf oValue Is Array Or TypeOf oValue Is Byte Then
                    ' Values of this kind add no line to the text; this branch only lets the UI
                    ' process pending messages.
                    Application.DoEvents()
                Else

                    sKeyReg = sKeyReg & """" & sName & """" & "=" & _
                    """" & nKey.GetValue(sName, "") & """" & vbCrLf

                End If

            Next

            ' The header is built after the loop and put in front, so the value lines always
            ' follow the bracketed key line.
            sKeyHead = "Windows Registry Editor Version 5.00" & vbCrLf & _
            vbCrLf & "[HKEY_LOCAL_MACHINE\" & sKeyToRead & "]" & vbCrLf

            sKeyReg = sKeyHead & sKeyReg

            SaveTextToFile(sKeyReg, sFilePath)

            Return True
        Catch

            Return False
        Finally
            If Not nKey Is Nothing Then nKey.Close()
        End Try

    End Function

    ''' <summary>
    ''' Returns False when nTarget is a descendant of nMoved at any depth, otherwise True. It checks
    ''' direct children, then each child's children, and recurses from every grandchild. Example
    ''' with folders 1 → 2 → 3: IsNotChild(1, 3) sees child 2, which is not 3, then finds grandchild
    ''' 3 and returns False.
    ''' </summary>
    Function IsNotChild(ByVal nMoved As Integer, ByVal nTarget As Integer) As Boolean
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oRs2 As ADODB.Recordset


        Try
            'our original logic only worked on one level of nesting
            'we need to extend that
            '###########################################################
            'begin by getting all child folders of the moved folder
            'starting with top level
            SQL = "SELECT FolderID FROM Folders WHERE Parent " & _
            " =" & nMoved

            oRs = clsMarsData.GetData(SQL)

            ' A folder with no children cannot contain the target, so the answer is True at once.
            If oRs.EOF = True Then Return True

            Do While oRs.EOF = False
                'we now have a child of the parent folder
                'check if this child is the same as the target folder
                If oRs(0).Value = nTarget Then
                    oRs.Close()

                    Return False
                Else
                    'get the child's children and follow this same logic
                    'until there are no more children.
                    oRs2 = clsMarsData.GetData("SELECT FolderID FROM Folders WHERE Parent = " & oRs(0).Value)

                    Do While oRs2.EOF = False
                        If oRs2(0).Value = nTarget Then
                            oRs2.Close()
                            oRs.Close()
                            Return False
                        Else
                            ' Recursing from each grandchild covers every deeper level of nesting.
                            If IsNotChild(oRs2(0).Value, nTarget) = False Then
                                oRs2.Close()
                                oRs.Close()
                                Return False
                            End If
                        End If

                        oRs2.MoveNext()
                    Loop

                    oRs2.Close()

                End If

                oRs.MoveNext()
            Loop

            oRs.Close()

            Return True
        Catch
            ' Any error, such as GetData returning Nothing, gives True, which reports the target
            ' as not being a descendant.
            Return True
        End Try
    End Function

    ''' <summary>
    ''' Returns the stored value, or the incoming Value as the default when the key or value is
    ''' missing or an error occurs. If gPCName is empty it reads the local registry; otherwise it
    ''' reads through RemoteRegistry.clsRegistry on machine gPCName. Value is ByRef, so the caller's
    ''' variable is overwritten too. On the local path that variable can end up Nothing while the
    ''' function still returns the default.
    ''' </summary>
    Function ReadRegistry(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String, ByVal ValueName As String, ByRef Value As Object) As Object
        Dim nKey As Microsoft.Win32.RegistryKey
        Dim oKey As RemoteRegistry.clsRegistry = New RemoteRegistry.clsRegistry
        Dim nDefault As Object = Value

        If gPCName.Length = 0 Then
            Try
                nKey = ParentKey.OpenSubKey(SubKey, False)

                If nKey Is Nothing Then Return nDefault

                Value = nKey.GetValue(ValueName)

                nKey.Close()

                If Value Is Nothing Then
                    Return nDefault
                Else
                    Return Value
                End If

            Catch ex As Exception
                Return nDefault
            End Try
        Else
            Try

                ' The hive is chosen by comparing the lower-cased text of ParentKey.ToString
                ' before any "[" with the hive name. Only local machine and current user are
                ' handled; for any other hive, Value keeps its incoming value.
                If ParentKey.ToString.ToLower.Split("[")(0).Trim = "hkey_local_machine" Then
                    Value = oKey.GetValue(RemoteRegistry.HKEYs.HKEY_LOCAL_MACHINE, sKey, ValueName, gPCName)
                ElseIf ParentKey.ToString.ToLower.Split("[")(0).Trim = "hkey_current_user" Then
                    Value = oKey.GetValue(RemoteRegistry.HKEYs.HKEY_CURRENT_USER, sKey, ValueName, gPCName)
                End If
            Catch
                Value = nDefault
            End Try

            ' On the remote path a missing or failed read is replaced by the default, so the
            ' caller's variable and the result always agree.
            If Value Is Nothing Then Value = nDefault

            Return Value

        End If
    End Function

    Function DeleteRegistry(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String, ByVal ValueName As String) As Boolean
        Dim nKey As Microsoft.Win32.RegistryKey

        ' An empty gPCName selects the local registry, the same switch that ReadRegistry and
        ' SaveRegistry use.
        If gPCName.Length = 0 Then
            Try
                nKey = ParentKey.OpenSubKey(SubKey, True)

                ' Exit Function without a return value gives False when the subkey does not exist.
                If nKey Is Nothing Then Exit Function

                ' Passing False makes DeleteValue succeed quietly when the value name is not
                ' present.
                nKey.DeleteValue(ValueName, False)

                nKey.Close()

                Return True

            Catch ex As Exception
                Return False
            End Try
        Else
            Try
                Dim oKey As RemoteRegistry.clsRegistry = New RemoteRegistry.clsRegistry

                ' The hive is picked the same way as in ReadRegistry, and exceptions on the remote
                ' path are discarded.
                If ParentKey.ToString.ToLower.Split("[")(0).Trim = "hkey_local_machine" Then
                    oKey.DeleteValueReg(RemoteRegistry.HKEYs.HKEY_LOCAL_MACHINE, sKey, ValueName, gPCName)
                ElseIf ParentKey.ToString.ToLower.Split("[")(0).Trim = "hkey_current_user" Then
                    oKey.DeleteValueReg(RemoteRegistry.HKEYs.HKEY_CURRENT_USER, sKey, ValueName, gPCName)
                End If
                Return True
            Catch
            End Try
        End If
    End Function

    ''' <summary>
    ''' Writes one value locally or on gPCName. A Nothing value is stored as an empty string.
    ''' Locally the subkey is created if it is missing, and SetValue picks the registry type from
    ''' the .NET type: an Integer becomes a DWORD and a String becomes a string value.
    ''' </summary>
    Function SaveRegistry(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String, ByVal ValueName As String, ByVal Value As Object) As Boolean
        Dim nKey As Microsoft.Win32.RegistryKey

        If Value Is Nothing Then Value = ""

        Dim nDefault As Object = Value

        If gPCName.Length = 0 Then
            Try
                nKey = ParentKey.OpenSubKey(SubKey, True)

                If nKey Is Nothing Then
                    ' ParentKey itself is never written to; CreateSubKey returns a writable handle
                    ' to the new or existing subkey.
                    nKey = ParentKey
                    nKey = nKey.CreateSubKey(SubKey)
                End If

                nKey.SetValue(ValueName, Value)

                nKey.Close()

                Return True

            Catch ex As Exception
                Return False
            End Try
        Else
            Try
                Dim oKey As RemoteRegistry.clsRegistry = New RemoteRegistry.clsRegistry

                ' Remote writes use the same hive detection as ReadRegistry.
                If ParentKey.ToString.ToLower.Split("[")(0).Trim = "hkey_local_machine" Then
                    oKey.SetValue(RemoteRegistry.HKEYs.HKEY_LOCAL_MACHINE, sKey, ValueName, Value, gPCName)
                ElseIf ParentKey.ToString.ToLower.Split("[")(0).Trim = "hkey_current_user" Then
                    oKey.SetValue(RemoteRegistry.HKEYs.HKEY_CURRENT_USER, sKey, ValueName, Value, gPCName)
                End If
                Return True
            Catch
                Return False
            End Try
        End If
    End Function
#End Region

    ''' <summary>
    ''' Returns the whole text of the file, or "" if opening or reading fails, for example when the
    ''' file is missing or access is denied. StreamReader detects the encoding from a byte-order
    ''' mark and falls back to UTF-8.
    ''' </summary>
    Function ReadTextFile(ByVal sPath As String) As String
        On Error GoTo eRead

        Dim oRead As IO.StreamReader
        Dim sTemp As String

        oRead = New IO.StreamReader(sPath)

        sTemp = oRead.ReadToEnd

        oRead.Close()

        Return sTemp
eRead:
        Return ""
    End Function

    ''' <summary>
    ''' Deletes an event-based schedule. It removes the cached data folder named after the event,
    ''' deletes the rows in EventAttr6, EventSchedule, ReportAttr (matched by PackID) and
    ''' EventConditions, and then records a delete audit entry. Errors while looking up the name or
    ''' deleting the folder are ignored, so the row deletes always run.
    ''' </summary>
    Sub DeleteEvent(ByVal nEventID As Integer)
        Dim sSQL As String
        Dim oRs As ADODB.Recordset

        Dim EventName As String
        Dim sWhere As String = " WHERE EventID =" & nEventID

        'get the event name and delete the users saved data
        Try
            oRs = clsMarsData.GetData("SELECT EventName FROM EventAttr6 " & sWhere)

            If oRs.EOF = False Then
                EventName = oRs(0).Value

                ' Removes the characters \ / ? | * : so the name matches the folder under
                ' m_CachedDataPath. For example, "Daily: A/B" becomes "Daily AB".
                EventName = EventName.Replace("\", "").Replace("/", "").Replace("?", "").Replace("|", "").Replace("*", "").Replace(":", "")

                Dim sPath As String = clsMarsEvent.m_CachedDataPath & EventName

                ' Passing True deletes the folder together with all its files and subfolders.
                System.IO.Directory.Delete(sPath, True)
            End If
        Catch : End Try

        sSQL = "DELETE FROM EventAttr6 " & sWhere
        clsMarsData.WriteData(sSQL)

        sSQL = "DELETE FROM EventSchedule " & sWhere
        clsMarsData.WriteData(sSQL)

        ' The event ID is matched against ReportAttr.PackID, so the reports stored under this
        ' event go with it.
        sSQL = "DELETE FROM ReportAttr WHERE PackID = " & nEventID 'delete the packaged reports to avoid future ghost reports

        clsMarsData.WriteData(sSQL)

        sSQL = "DELETE FROM EventConditions WHERE EventID =" & nEventID
        clsMarsData.WriteData(sSQL)

        ' If the name lookup found no row or failed before the assignment, EventName is still
        ' Nothing when the audit entry is written.
        clsMarsAudit._LogAudit(EventName, clsMarsAudit.ScheduleType.EVENTS, clsMarsAudit.AuditAction.DELETE)
    End Sub

End Class
