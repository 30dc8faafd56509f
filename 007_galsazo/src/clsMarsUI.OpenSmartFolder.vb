Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Text.RegularExpressions
Imports System.Data.SqlClient


Partial Public Class clsMarsUI
    ''' <summary>
    ''' Loads a smart folder by its ID into the given list or details view. It first sets the
    ''' current window's title from the SmartFolders row, then gets one SQL query per schedule kind
    ''' from SmartQueryBuilder. In Details view, all queries are handed to BuildFolderDetails.
    ''' Otherwise each query's rows become list items, with icon and group chosen by kind and
    ''' status. BusyProgress reports progress throughout and is closed on both the normal path and
    ''' the error path.
    ''' </summary>
    Public Sub OpenSmartFolder(ByVal nID As Int32, ByVal oList As ListView)
        ' Any runtime error in the body jumps to ErrHand, so a failed query or a missing column
        ' aborts the whole load rather than skipping one row.
        On Error GoTo ErrHand
        Dim oRs As ADODB.Recordset
        Dim sql As String
        Dim I As Int32
        Dim sView As String
        Dim reportname As String
        Dim nIndex As Int32
        Dim itm As ListViewItem
        Dim oUI As New clsMarsUI
        Dim nReportID As Int32
        Dim nPackID As Int32
        Dim nAutoID As Int32
        Dim nEventID As Int32
        Dim sMessage As String
        Dim sFolders() As String

        ' The view style comes from the registry and falls back to "LargeIcon" when unset. Only
        ' the exact value "Details" changes the path taken below.
        sView = oUI.ReadRegistry("WindowViewStyle", "LargeIcon", False, "")

        reportname = ""

        ' These column positions start at 0, so a recordset with no matching ID column reads its
        ' ID from the first column.
        nReportID = 0
        nPackID = 0
        nAutoID = 0
        nEventID = 0

        oRs = clsMarsData.GetData("SELECT * FROM SmartFolders WHERE SmartID =" & nID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            If oRs.EOF = False Then
                ' The title is set only when a SmartFolders row exists for nID. An unknown ID
                ' leaves the title unchanged but still runs the queries.
                oWindow(nWindowCurrent).Text = oRs("smartname").Value
            End If

            oRs.Close()
        End If

        BusyProgress(10, "Generating queries for action...", False)

        sFolders = SmartQueryBuilder(nID)

        ' Details view returns here, before the list is cleared, so oList keeps its old items in
        ' that case.
        If sView = "Details" Then
            BuildFolderDetails(0, oWindow(nWindowCurrent), sFolders(0), sFolders(1), sFolders(2), sFolders(3), True, False)
            Exit Sub
        End If

        oList.Items.Clear()

        ' nIndex tracks the position within sFolders, and the Select Case below reads that
        ' position as the schedule kind: 0 reports, 1 packages, 2 automation, 3 events.
        nIndex = 0

        For Each sql In sFolders
            ' An empty query string skips the database call for that kind, but nIndex still
            ' advances at the end of the loop, so later positions keep their kind.
            If sql.Length > 0 = True Then
                BusyProgress(65, "Retrieving query data...", False)

                oRs = clsMarsData.GetData(sql, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If Not oRs Is Nothing Then
                    For I = 0 To oRs.Fields.Count - 1
                        If oRs.Fields(I).Name.ToLower.IndexOf("reportid") > -1 Then
                            nReportID = I
                        ElseIf oRs.Fields(I).Name.ToLower.IndexOf("packid") > -1 Then
                            nPackID = I
                        ElseIf oRs.Fields(I).Name.ToLower.IndexOf("autoid") > -1 Then
                            nAutoID = I
                        ElseIf oRs.Fields(I).Name.ToLower.IndexOf("eventid") > -1 Then
                            nEventID = I
                        End If
                    Next

                    Do While oRs.EOF = False
                        BusyProgress(90, "Adding items to smart folder...", False)
                        Select Case nIndex
                            Case 0
                                'reports
                                itm = New ListViewItem

                                itm.Text = oRs("reporttitle").Value
                                itm.Tag = "Report:" & oRs(nReportID).Value

                                ' Bursting is tested before dynamic, so a report that is both goes
                                ' to the Bursting group. For example, a bursting report with
                                ' status 1 gets image 11, and with any other status gets image 12.
                                If clsMarsData.IsScheduleBursting(oRs(nReportID).Value) = True Then
                                    itm.Group = oList.Groups("Bursting Schedules")

                                    ' Only a status of exactly 1 selects the first icon of each
                                    ' pair. Any other value, such as 0, selects the second.
                                    If oRs("status").Value = 1 Then
                                        itm.ImageIndex = 11
                                    Else
                                        itm.ImageIndex = 12
                                    End If
                                ElseIf clsMarsData.IsScheduleDynamic(oRs(nReportID).Value, "Report") = True Then
                                    itm.Group = oList.Groups("Dynamic Schedules")

                                    If oRs("status").Value = 1 Then
                                        itm.ImageIndex = 7
                                    Else
                                        itm.ImageIndex = 8
                                    End If
                                Else
                                    itm.Group = oList.Groups("Single Schedules")
                                    If oRs("status").Value = 1 Then
                                        itm.ImageIndex = 1
                                    Else
                                        itm.ImageIndex = 3
                                    End If
                                End If

                            Case 1
                                'packages
                                itm = New ListViewItem

                                itm.Text = oRs("packagename").Value
                                itm.Tag = "Package:" & oRs(nPackID).Value

                                ' Packages have no bursting case. A package with status 1 that is
                                ' not dynamic gets image 2 in Package Schedules, while a dynamic
                                ' one gets image 13 in Dynamic Package Schedules.
                                If clsMarsData.IsScheduleDynamic(oRs(nPackID).Value, "Package") = False Then
                                    If oRs("status").Value = 1 Then
                                        itm.ImageIndex = 2
                                    Else
                                        itm.ImageIndex = 4
                                    End If

                                    itm.Group = oList.Groups("Package Schedules")
                                Else
                                    If oRs("status").Value = 1 Then
                                        itm.ImageIndex = 13
                                    Else
                                        itm.ImageIndex = 14
                                    End If

                                    itm.Group = oList.Groups("Dynamic Package Schedules")
                                End If
                            Case 2
                                'automation
                                itm = New ListViewItem

                                itm.Text = oRs("autoname").Value
                                itm.Tag = "Automation:" & oRs(nAutoID).Value
                                If oRs("status").Value = 1 Then
                                    itm.ImageIndex = 5
                                Else
                                    itm.ImageIndex = 6
                                End If
                                itm.Group = oList.Groups("Automation Schedules")
                            Case 3
                                'events
                                itm = New ListViewItem

                                itm.Text = oRs("eventname").Value
                                ' Unlike the other kinds, this tag has no "Kind:" prefix and reads
                                ' the column by the name "eventid" rather than through nEventID.
                                itm.Tag = (oRs("eventid").Value)
                                If oRs("status").Value = 1 Then
                                    itm.ImageIndex = 9
                                Else
                                    itm.ImageIndex = 10
                                End If

                                itm.Group = oList.Groups("Event-Based Schedules")
                        End Select

                        ' itm starts as Nothing, so a row is added only after one of the kind
                        ' branches has built an item.
                        If itm Is Nothing = False Then
                            oList.Items.Add(itm)
                        End If

                        oRs.MoveNext()
                    Loop

                    oRs.Close()
                End If
            End If

            ' This increment runs for every entry in sFolders, including empty ones, which keeps
            ' the position-to-kind mapping aligned.
            nIndex += 1
        Next

        BusyProgress(100, "Closing...", True)

        Exit Sub
ErrHand:
        ' Passing only the final argument closes the progress display before the error is reported
        ' with the method name and the line from Erl.
        BusyProgress(, , True)
        _ErrorHandle("[OpenSmartFolder] " & Err.Description, Err.Number, System.Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(Erl))
    End Sub
End Class
