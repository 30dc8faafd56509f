Imports DevComponents.DotNetBar
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Partial Public Class clsMarsUI
    ''' <summary>
    ''' Fills a folder window's list view with the rows under one parent folder, in this order:
    ''' subfolders, package schedules, single-report schedules, automation schedules and event
    ''' schedules. First it rebuilds the headers. Name always comes first and Owner always comes
    ''' last, with the current user's UserColumns in between, sized from the saved widths. The
    ''' data-column names behind those headers are kept in an array, and each row walks that array
    ''' so its cells line up with the headers. Each schedule kind then runs its own query, built
    ''' from the parent id and filtered through UserView for non-administrators, or taken whole from
    ''' the matching optional SQL argument. It adds rows with an icon, a group looked up by name,
    ''' the cells and the owner. SmartFolder or SysFolder suppresses the subfolder rows, and
    ''' SysFolder also makes every kind use the caller's SQL; oForm.IsLoaded is False for the whole
    ''' fill.
    ''' </summary>
    Sub BuildFolderDetails(ByVal nParent As Integer, ByVal oForm As frmWindow, _
    Optional ByVal SingleSQL As String = "", _
    Optional ByVal PackageSQL As String = "", _
    Optional ByVal AutoSQL As String = "", _
    Optional ByVal EventSQL As String = "", _
    Optional ByVal SmartFolder As Boolean = False, _
    Optional ByVal SysFolder As Boolean = False)
        Dim SQL As String
        Dim Where As String = " WHERE Parent = " & nParent
        Dim Columns() As String, Count As Integer
        Dim oItem1 As ListViewItem
        Dim ShowColumn As Boolean, Owner As String
        Dim filter As String
        ' Saved widths are keyed by header caption rather than by data column, so two user columns
        ' with the same caption share one stored width.
        Dim folderColMRU As Hashtable = Me.LoadFolderSettings
        Dim oRs As ADODB.Recordset
        Dim lsv As ListView

        Count = 0

        ' Swapping a missing settings table for an empty one lets every ContainsKey check below
        ' run without a null test; every column then falls back to its default width of 100.
        If folderColMRU Is Nothing Then
            folderColMRU = New Hashtable
        End If

        ' IsLoaded is cleared before the items and columns are touched and is set again only on
        ' the last line, so anything reading it sees False while the list is being replaced.
        oForm.IsLoaded = False

        lsv = oForm.lsvWindow

        'clear the columns
        SQL = "SELECT * FROM UserColumns WHERE Owner ='" & Replace(gUser, "'", "''") & "' ORDER BY ColumnID"

        ' Quotes in the user name are doubled inside the literal. Rows come back in ColumnID
        ' order, and that order becomes the left-to-right order of the middle columns.
        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' With no saved columns the view has only Name and Owner. ShowColumn stays False, so every
        ' per-row column loop is skipped and each row gets just its Owner cell, which matches the
        ' second header.
        If oRs.EOF = True Then
            With lsv
                .View = View.Details
                .Items.Clear()
                ' Items are cleared together with the columns so that no old row keeps cells for a
                ' header set that no longer exists.
                .Columns.Clear()

                With .Columns
                    .Add("Name", 100, HorizontalAlignment.Left)
                    .Add("Owner", 100, HorizontalAlignment.Left)
                End With

                ' Name and Owner look up their widths under their literal captions, which is the
                ' same key scheme the middle columns use.
                If folderColMRU.ContainsKey("Name") Then
                    .Columns(0).Width = folderColMRU("Name")
                End If

                If folderColMRU.ContainsKey("Owner") Then
                    .Columns(1).Width = folderColMRU("Owner")
                End If
            End With

            oRs.Close()

            ShowColumn = False

        Else
            ShowColumn = True
            ' Columns starts with one empty slot, and this branch only runs when at least one row
            ' exists, so the slot is always overwritten. After three user rows the array holds
            ' indexes 0 to 2.
            ReDim Columns(0)
            With lsv
                .View = View.Details
                .Items.Clear()
                .Columns.Clear()

                .Columns.Add("Name", 100, HorizontalAlignment.Left)

                If folderColMRU.ContainsKey("Name") Then
                    .Columns(0).Width = folderColMRU("Name")
                End If

                Do While oRs.EOF = False
                    Dim oCol As ColumnHeader

                    oCol = New ColumnHeader

                    ReDim Preserve Columns(Count)
                    ' datacolumn names the recordset field that feeds this column in every
                    ' schedule row, while caption is only the header text and the width key.
                    Columns(Count) = oRs("datacolumn").Value

                    oCol.Text = oRs("caption").Value

                    oCol.TextAlign = HorizontalAlignment.Left

                    If folderColMRU.ContainsKey(oCol.Text) Then
                        oCol.Width = folderColMRU(oCol.Text)
                    Else
                        oCol.Width = 100
                    End If

                    .Columns.Add(oCol)


                    Count += 1
                    oRs.MoveNext()
                Loop

                ' Owner is added after the user columns, so it is always the last header, and
                ' every row adds its Owner cell last to match it.
                .Columns.Add("Owner", 100, HorizontalAlignment.Left)

                If folderColMRU.ContainsKey("Owner") Then
                    .Columns(.Columns.Count - 1).Width = folderColMRU("Owner")
                End If

                oRs.Close()
            End With
        End If

        ' Only ordinary folders list subfolders; smart and system folders show schedules only.
        If SmartFolder = False And SysFolder = False Then
            SQL = "SELECT foldername, folderid FROM folders " & Where

            If gConType = "DAT" Then
                ' Non-DAT connections sort on the name cast to VARCHAR(50), so only its first 50
                ' characters decide the order; the same pattern is used for every kind below.
                SQL &= " ORDER BY FolderName"
            Else
                SQL &= " ORDER BY CAST(FolderName AS VARCHAR(50))"
            End If

            oRs = clsMarsData.GetData(SQL)

            If oRs IsNot Nothing Then
                Do While oRs.EOF = False
                    With lsv
                        oItem1 = .Items.Add(oRs("foldername").Value)
                        ' The tag carries kind and id together, for example "Folder:12" for
                        ' folderid 12. Schedules use "Package:", "Report:", "Automation:" and
                        ' "Event:" the same way.
                        oItem1.Tag = "Folder:" & oRs("folderid").Value
                        oItem1.ImageIndex = 0
                        oItem1.Group = .Groups("Folders")
                    End With

                    oRs.MoveNext()
                Loop

                oRs.Close()
            End If
        End If


        '//package schedules
        If PackageSQL.Length = 0 And SysFolder = False Then
            SQL = "SELECT * FROM PackageAttr INNER JOIN " & _
            "ScheduleAttr ON PackageAttr.PackID = ScheduleAttr.PackID " & _
            "WHERE PackageAttr.Parent =" & nParent

            ' The role compare ignores case. Everyone but administrators sees only the package ids
            ' that UserView lists for their user name.
            If gRole.ToLower <> "administrator" Then
                filter = " AND PackageAttr.PackID IN (SELECT PackID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

                SQL &= filter
            End If
        Else
            SQL = PackageSQL
        End If

        If gConType = "DAT" Then
            SQL &= " ORDER BY PackageName"
        Else
            SQL &= " ORDER BY CAST(PackageName AS VARCHAR(50))"
        End If

        oRs = clsMarsData.GetData(SQL)

        ' An exception anywhere in this loop stops adding package rows. Rows already added stay in
        ' the list and the method moves on to single schedules.
        Try
            Do While oRs.EOF = False
                Dim Repeat As Boolean

                With lsv
                    oItem1 = .Items.Add(oRs("packagename").Value)

                    ' The first field of the SELECT * row serves as the package id, both in the
                    ' tag and in every lookup call below.
                    oItem1.Tag = "Package:" & oRs(0).Value

                    Try
                        ' A repeat value that Convert.ToBoolean rejects, such as DBNull, counts as
                        ' not repeating, so the repeat columns then show "-".
                        Repeat = Convert.ToBoolean(oRs("repeat").Value)
                    Catch ex As Exception
                        Repeat = False
                    End Try

                    Owner = IsNull(oRs("owner").Value, "sys")

                    ' Dynamic packages get icons 13 and 14 and their own group; the others get 2
                    ' and 4. In both cases status 1 picks the enabled icon.
                    If clsMarsData.IsScheduleDynamic(oRs(0).Value, "Package") = False Then
                        If oRs("status").Value = 1 Then
                            oItem1.ImageIndex = 2
                        Else
                            oItem1.ImageIndex = 4
                        End If

                        oItem1.Group = .Groups("Package Schedules")
                    Else
                        If oRs("status").Value = 1 Then
                            oItem1.ImageIndex = 13
                        Else
                            oItem1.ImageIndex = 14
                        End If

                        oItem1.Group = .Groups("Dynamic Package Schedules")
                    End If

                    ' One cell is added per entry in Columns, in array order, so cell n (after the
                    ' name) lands under header n. An empty data-column name adds no cell.
                    If ShowColumn = True Then
                        For Each s As String In Columns
                            If s.Length > 0 Then
                                Select Case s.ToLower
                                    Case "nextrun"
                                        Try
                                            ' A next run later than the end date shows "Ended"
                                            ' whatever the status. For example, next run 5 March
                                            ' and end 1 March gives "Ended". If either date fails
                                            ' to convert, or a field is missing, the cell is left
                                            ' empty, which keeps the cell count in step with the
                                            ' headers.
                                            If ConDate(oRs(s).Value) > ConDate(oRs("enddate").Value) Then
                                                oItem1.SubItems.Add("Ended")
                                            Else
                                                If oRs("status").Value = 1 Then
                                                    oItem1.SubItems.Add(CStr(IsNull(oRs(s).Value, "")))
                                                Else
                                                    oItem1.SubItems.Add("Disabled")
                                                End If
                                            End If
                                        Catch
                                            oItem1.SubItems.Add("")
                                        End Try
                                    Case "startdate", "enddate"
                                        ' For packages the start and end dates are trimmed to the
                                        ' date part through .Date.
                                        oItem1.SubItems.Add(CStr(oRs(s).Value.Date))
                                    Case "databasepath", "outputformat", "lastrefreshed"
                                        ' These three columns always show "Various" for a package
                                        ' and never read a field.
                                        oItem1.SubItems.Add("Various")
                                    Case "destinationtype"
                                        ' GetDestinationValues, GetLastRun and GetLastResult take
                                        ' report, package and automation ids by position. Packages
                                        ' pass their id in the second slot, reports in the first
                                        ' and automations in the third.
                                        oItem1.SubItems.Add(GetDestinationValues("destinationtype", 0, IsNull(oRs(0).Value, "")))
                                    Case "entrydate"
                                        oItem1.SubItems.Add(GetLastRun(0, oRs(0).Value, 0))
                                    Case "success"
                                        oItem1.SubItems.Add(GetLastResult(0, oRs(0).Value, 0))
                                    ' Both repeat columns show a value only when Repeat is True
                                    ' and "-" otherwise. Reassigning the loop variable s changes
                                    ' only this pass, not the Columns array.
                                    Case "repeatinterval", "repeatuntil"
                                        If s.ToLower = "repeatuntil" Then
                                            s = ConTime(IsNull(oRs(s).Value, Now))
                                        Else
                                            s = IsNull(oRs(s).Value, 0)
                                        End If

                                        If Repeat = True Then
                                            oItem1.SubItems.Add(s)
                                        Else
                                            oItem1.SubItems.Add("-")
                                        End If
                                    Case Else
                                        oItem1.SubItems.Add(IsNull(oRs(s).Value, ""))
                                End Select
                            End If
                        Next
                    End If

                    ' Owner is added after the user cells, so it sits under the last header.
                    oItem1.SubItems.Add(Owner)

                    ' SubItems includes the item's own text as entry 0, so a status of 0 greys the
                    ' name as well as every cell.
                    If IsNull(oRs("status").Value, "") = 0 Then
                        For Each subi As ListViewItem.ListViewSubItem In oItem1.SubItems
                            subi.ForeColor = Color.DimGray
                        Next
                    End If

                End With

                oRs.MoveNext()
            Loop

            oRs.Close()
        Catch

        End Try

        ' Single-report schedules follow the same rule as packages. The caller's SQL, or
        ' SysFolder, replaces the built query, and non-administrators are limited to the ReportIDs
        ' that UserView gives them.
        If SingleSQL.Length = 0 And SysFolder = False Then
            SQL = "SELECT * FROM ReportAttr INNER JOIN " & _
            "ScheduleAttr ON ReportAttr.ReportID = ScheduleAttr.ReportID " & _
            "WHERE ReportAttr.Parent =" & nParent

            If gRole.ToLower <> "administrator" Then
                filter = " AND ReportAttr.ReportID IN (SELECT ReportID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

                SQL &= filter
            End If
        Else
            SQL = SingleSQL
        End If

        If gConType = "DAT" Then
            SQL &= " ORDER BY ReportTitle"
        Else
            SQL &= " ORDER BY CAST(ReportTitle AS VARCHAR(50))"
        End If

        oRs = clsMarsData.GetData(SQL)

        Console.WriteLine(SQL)
        Try
            Do While oRs.EOF = False
                Dim nBurst As Integer
                Dim Repeat As Boolean, Dynamic As Integer

                With lsv
                    oItem1 = .Items.Add(oRs("reporttitle").Value)

                    ' As with packages, the first field of the joined row is used as the report id
                    ' in the tag and in the lookups.
                    oItem1.Tag = "Report:" & oRs(0).Value

                    Owner = IsNull(oRs("owner").Value, "sys")

                    ' The bursting, repeat and dynamic fields may be absent from a caller's query.
                    ' ADODB throws on a missing field name, so each read falls back to 0 or False
                    ' instead of ending the loop.
                    Try
                        nBurst = IsNull(oRs("bursting").Value, 0)
                    Catch ex As Exception
                        nBurst = 0
                    End Try

                    Try
                        Repeat = Convert.ToBoolean(oRs("repeat").Value)
                    Catch ex As Exception
                        Repeat = 0
                    End Try

                    Try
                        Dynamic = IsNull(oRs("dynamic").Value, "")
                    Catch ex As Exception
                        Dynamic = 0
                    End Try

                    ' Dynamic takes precedence over bursting. An enabled row with dynamic 1 and
                    ' bursting 1 gets icon 7 in Dynamic Schedules. Disabled rows use the paired
                    ' icons 8, 12 and 3 in the same groups.
                    If oRs("status").Value = 1 Then
                        If Dynamic = 1 Then
                            oItem1.ImageIndex = 7
                            oItem1.Group = .Groups("Dynamic Schedules")
                        ElseIf nBurst = 1 Then
                            oItem1.ImageIndex = 11
                            oItem1.Group = .Groups("Bursting Schedules")
                        Else
                            oItem1.ImageIndex = 1
                            oItem1.Group = .Groups("Single Schedules")
                        End If
                    Else
                        If Dynamic = 1 Then
                            oItem1.ImageIndex = 8
                            oItem1.Group = .Groups("Dynamic Schedules")
                        ElseIf nBurst = 1 Then
                            oItem1.ImageIndex = 12
                            oItem1.Group = .Groups("Bursting Schedules")
                        Else
                            oItem1.ImageIndex = 3
                            oItem1.Group = .Groups("Single Schedules")
                        End If
                    End If

                    If ShowColumn = True Then
                        For Each s As String In Columns
                            If s.Length > 0 Then
                                Select Case s.ToLower
                                    Case "nextrun"
                                        Try
                                            If ConDate(oRs(s).Value) > ConDate(oRs("enddate").Value) Then
                                                oItem1.SubItems.Add("Ended")
                                            Else
                                                If IsNull(oRs("status").Value, "") = 1 Then
                                                    oItem1.SubItems.Add(CStr(IsNull(oRs(s).Value, "")))
                                                Else
                                                    oItem1.SubItems.Add("Disabled")
                                                End If
                                            End If
                                        Catch
                                            oItem1.SubItems.Add("")
                                        End Try
                                    ' Unlike packages, reports show these dates and the refresh
                                    ' time as stored, without trimming to the date part.
                                    Case "startdate", "enddate", "lastrefreshed"
                                        oItem1.SubItems.Add(CStr(IsNull(oRs(s).Value, "")))
                                    Case "outputformat", "destinationtype"
                                        ' Here the column name itself is passed through, so one
                                        ' helper serves both outputformat and destinationtype,
                                        ' with the report id in the first slot.
                                        oItem1.SubItems.Add(GetDestinationValues(s, IsNull(oRs(0).Value, ""), 0))
                                    Case "entrydate"
                                        oItem1.SubItems.Add(GetLastRun(oRs(0).Value, 0, 0))
                                    Case "success"
                                        oItem1.SubItems.Add(GetLastResult(oRs(0).Value, 0, 0))
                                    Case "repeatinterval", "repeatuntil"
                                        If s.ToLower = "repeatuntil" Then
                                            s = ConTime(IsNull(oRs(s).Value, Now))
                                        Else
                                            s = IsNull(oRs(s).Value, 0)
                                        End If

                                        If Repeat = True Then
                                            oItem1.SubItems.Add(s)
                                        Else
                                            oItem1.SubItems.Add("-")
                                        End If
                                    Case Else
                                        oItem1.SubItems.Add(IsNull(oRs(s).Value, ""))
                                End Select
                            End If
                        Next
                    End If

                    oItem1.SubItems.Add(Owner)

                    ' Greying uses the same SubItems pass as packages, so a disabled report's name
                    ' and cells all turn dim grey.
                    If oRs("status").Value = 0 Then
                        For Each subi As ListViewItem.ListViewSubItem In oItem1.SubItems
                            subi.ForeColor = Color.DimGray
                        Next
                    End If
                End With
                oRs.MoveNext()
            Loop

            oRs.Close()
        Catch

        End Try

        ' Automation schedules follow the same rule. The caller's SQL, or SysFolder, replaces the
        ' built query, and non-administrators are limited to the AutoIDs listed for them in
        ' UserView.
        If AutoSQL.Length = 0 And SysFolder = False Then
            SQL = "SELECT * FROM AutomationAttr INNER JOIN ScheduleAttr " & _
            "ON AutomationAttr.AutoID = ScheduleAttr.AutoID " & _
            "WHERE AutomationAttr.Parent = " & nParent

            If gRole.ToLower <> "administrator" Then
                filter = " AND AutomationAttr.AutoID IN (SELECT AutoID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

                SQL &= filter
            End If
        Else
            SQL = AutoSQL
        End If

        If gConType = "DAT" Then
            SQL &= " ORDER BY AutoName"
        Else
            SQL &= " ORDER BY CAST(AutoName AS VARCHAR(50))"
        End If

        oRs = clsMarsData.GetData(SQL)

        Try
            Do While oRs.EOF = False
                Dim Repeat As Boolean

                With lsv
                    oItem1 = .Items.Add(oRs("autoname").Value)

                    oItem1.Tag = "Automation:" & oRs(0).Value

                    ' Every automation row goes into one group, whatever its status; status only
                    ' chooses between icons 5 and 6.
                    oItem1.Group = .Groups("Automation Schedules")

                    Owner = IsNull(oRs("owner").Value, "sys")

                    If oRs("status").Value = 1 Then
                        oItem1.ImageIndex = 5
                    Else
                        oItem1.ImageIndex = 6
                    End If

                    Try
                        Repeat = Convert.ToBoolean(oRs("repeat").Value)
                    Catch ex As Exception
                        Repeat = False
                    End Try

                    If ShowColumn = True Then
                        For Each s As String In Columns
                            If s.Length > 0 Then
                                Select Case s.ToLower
                                    Case "nextrun"
                                        Try
                                            If ConDate(oRs(s).Value) > ConDate(oRs("enddate").Value) Then
                                                oItem1.SubItems.Add("Ended")
                                            Else
                                                If oRs("status").Value = 1 Then
                                                    oItem1.SubItems.Add(CStr(oRs(s).Value))
                                                Else
                                                    oItem1.SubItems.Add("Disabled")
                                                End If
                                            End If
                                        Catch
                                            oItem1.SubItems.Add("")
                                        End Try
                                    Case "startdate", "enddate"
                                        oItem1.SubItems.Add(CStr(oRs(s).Value.date))
                                    Case "repeatinterval", "repeatuntil"
                                        If s.ToLower = "repeatuntil" Then
                                            s = ConTime(IsNull(oRs(s).Value, Now))
                                        Else
                                            s = IsNull(oRs(s).Value, 0)
                                        End If

                                        If Repeat = True Then
                                            oItem1.SubItems.Add(s)
                                        Else
                                            oItem1.SubItems.Add("-")
                                        End If
                                    ' Report-only columns have nothing to show for an automation,
                                    ' so they read "N/A" rather than a field.
                                    Case "outputformat", "destinationtype", "databasepath", "lastrefreshed"
                                        oItem1.SubItems.Add("N/A")
                                    Case "entrydate"
                                        ' The automation id goes in the third slot of the last-run
                                        ' and last-result lookups.
                                        oItem1.SubItems.Add(GetLastRun(0, 0, oRs(0).Value))
                                    Case "success"
                                        oItem1.SubItems.Add(GetLastResult(0, 0, oRs(0).Value))
                                    Case Else
                                        oItem1.SubItems.Add(oRs(s).Value)
                                End Select
                            End If
                        Next
                    End If

                    oItem1.SubItems.Add(Owner)

                    If oRs("status").Value = 0 Then
                        For Each subi As ListViewItem.ListViewSubItem In oItem1.SubItems
                            subi.ForeColor = Color.DimGray
                        Next
                    End If
                End With
                oRs.MoveNext()
            Loop

            oRs.Close()
        Catch ex As Exception
            ' Unlike the other kinds, an automation error is written to the console. Rows added
            ' before the error stay in the list.
            Console.WriteLine(ex.Message)
        End Try

        ' Event schedules are read from EventAttr6 alone, with no ScheduleAttr join, so most
        ' schedule columns get fixed text instead of field values.
        If EventSQL.Length = 0 And SysFolder = False Then
            SQL = "SELECT * FROM EventAttr6 WHERE Parent = " & nParent

            If gRole.ToLower <> "administrator" Then
                filter = " AND EventAttr6.EventID IN (SELECT EventID FROM UserView WHERE UserID = '" & Replace(gUser, "'", "''") & "')"

                SQL &= filter
            End If
        Else
            SQL = EventSQL
        End If

        If gConType = "DAT" Then
            SQL &= " ORDER BY EventName"
        Else
            SQL &= " ORDER BY CAST(EventName AS VARCHAR(50))"
        End If

        oRs = clsMarsData.GetData(SQL)

        Try
            Do While oRs.EOF = False

                With lsv
                    oItem1 = .Items.Add(oRs("eventname").Value)

                    ' Events take their id from the eventid field by name, not from the first
                    ' field.
                    oItem1.Tag = "Event:" & oRs("eventid").Value

                    oItem1.Group = .Groups("Event-Based Schedules")

                    Owner = IsNull(oRs("owner").Value, "sys")

                    If oRs("status").Value = 1 Then
                        oItem1.ImageIndex = 9
                    Else
                        oItem1.ImageIndex = 10
                    End If

                    If ShowColumn = True Then
                        For Each s As String In Columns
                            If s.Length > 0 Then
                                Select Case s.ToLower
                                    Case "nextrun"
                                        ' An enabled event has no timed next run, so the column
                                        ' reads "On-Event".
                                        If oRs("status").Value = 1 Then
                                            oItem1.SubItems.Add("On-Event")
                                        Else
                                            oItem1.SubItems.Add("Disabled")
                                        End If
                                    Case "description"
                                        oItem1.SubItems.Add(IsNull(oRs(s).Value, ""))
                                    Case "entrydate"
                                        oItem1.SubItems.Add(GetEventLastRun(oRs("eventid").Value))
                                    Case "success"
                                        oItem1.SubItems.Add(GetEventLastResult(oRs("eventid").Value))
                                    ' Any other chosen column shows "Event-Based", which still
                                    ' adds exactly one cell per header.
                                    Case Else
                                        oItem1.SubItems.Add("Event-Based")
                                End Select
                            End If
                        Next
                    End If

                    oItem1.SubItems.Add(Owner)

                    If oRs("status").Value = 0 Then
                        For Each subi As ListViewItem.ListViewSubItem In oItem1.SubItems
                            subi.ForeColor = Color.DimGray
                        Next
                    End If
                End With

                oRs.MoveNext()
            Loop

            oRs.Close()
        Catch

        End Try

        ' Progress is reported as 0 with "Ready" only after all five kinds have been listed, and
        ' before IsLoaded is set.
        BusyProgress(0, "Ready", True)

        oForm.IsLoaded = True

    End Sub

End Class
