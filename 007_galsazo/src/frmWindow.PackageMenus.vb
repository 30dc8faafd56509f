#Region "Imports"
Imports DevComponents.DotNetBar
Imports System.Data
Imports System.Data.OleDb
Imports System.Threading
#End Region

Partial Public Class frmWindow
    Inherits System.Windows.Forms.Form

#Region "Global declarations"

#End Region

    ''' <summary>
    ''' Pastes a copied package, so gClipboard(0) must be "Package" and gClipboard(1) must hold the
    ''' source package ID; any other clipboard content returns without doing anything.
    ''' </summary>
    Private Sub mnuPackagePaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPackagePaste.Click
        If gClipboard(0) <> "Package" Then Return

        Dim PackID As Integer
        Dim FolderID As Integer
        Dim oRpt As New clsMarsReport
        Dim sType As String

        ' The first colon-separated part of the selected node's tag is its type; if the node is
        ' not a folder, the user is asked to pick a target folder instead.
        sType = Me.tvFolders.SelectedNode.Tag.SPlit(":")(0)

        If sType.ToLower <> "folder" Then
            Dim oFolder As New frmFolders
            Dim arrPath() As String

            arrPath = oFolder.GetFolder("Please select the folder")

            ' Element 1 of the path array returned by the folder picker is used as the target
            ' folder ID.
            FolderID = arrPath(1)
        Else
            FolderID = GetDelimitedWord(Me.tvFolders.SelectedNode.Tag, 2, ":")
        End If

        ' CopyPackage returns the new package's ID; only a positive ID opens the property editor
        ' and refreshes the view.
        PackID = oRpt.CopyPackage(CInt(gClipboard(1)), FolderID)

        If PackID > 0 Then
            Dim ofrm As New frmPackageProp
            ' The properties form is switched to tab index 2 before it edits the new copy.
            ofrm.tabProperties.SelectedTabIndex = 2
            ofrm.EditPackage(PackID)

            oUI.RefreshView(Me)
        End If
    End Sub


    ''' <summary>
    ''' Turns the selected single schedule into a one-report package by pointing its rows in
    ''' ReportAttr, ScheduleAttr, PackagedReportAttr and DestinationAttr at a new PackID; if any
    ''' write fails, control jumps to CleanUp, which reverses these steps.
    ''' </summary>
    Private Sub mnuToPackage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToPackage.Click
        If lsvWindow.SelectedItems.Count = 0 Then Return

        Dim oData As New clsMarsData
        ' The package ID is allocated up front so that every statement below, and CleanUp, use the
        ' same value.
        Dim PackID As Long = clsMarsData.CreateDataID("", "")
        Dim sPackage As String
        Dim nReportid As Integer
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oUI As New clsMarsUI
        Dim sCols As String
        Dim sValues As String
        Dim sWhere As String

        ' The part of the tag after the first colon is the report ID, e.g. a tag "X:42" gives 42;
        ' the item's display text becomes the proposed package name.
        nReportid = Me.lsvWindow.SelectedItems(0).Tag.Split(":")(1)
        sPackage = Me.lsvWindow.SelectedItems(0).Text
        Dim sOldTitle As String = Me.lsvWindow.SelectedItems(0).Text
        sWhere = " WHERE ReportID =" & nReportid

        ' Every email destination of the report is checked, and a single row with Embed = 1 blocks
        ' the conversion; the recordset is closed before the early return.
        SQL = "SELECT d.Embed FROM DestinationAttr d INNER JOIN ReportAttr r ON d.ReportID = r.ReportID WHERE r.ReportID = " & nReportid & _
        " AND DestinationType = 'Email'"

        oRs = clsMarsData.GetData(SQL)

        If oRs Is Nothing = False Then
            Do While oRs.EOF = False
                If oRs(0).Value = 1 Then
                    'Embeds won't work with packages
                    MessageBox.Show _
                        ("You cannot convert this schedule to a package as the report is embeded in an email. Please remove this property and then try again", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    oRs.Close()
                    Return
                End If
                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        Retry:
        ' Keeps asking until the name is unique or the user enters an empty name, which cancels
        ' before anything is written.
        If clsMarsData.IsDuplicate("PackageAttr", "PackageName", sPackage, True) = True Then
            sPackage = InputBox("A package with the provided name already exists. Please provide a name for the package.", Application.ProductName)

            If sPackage.Length = 0 Then
                Return
            Else
                GoTo Retry
            End If
        End If

        oUI.BusyProgress(10, "Creating Package...")

        '//create package attributes
        sCols = "PackID,PackageName,Parent,Retry,AssumeFail,CheckBlank,Owner,FailOnOne"

        ' Parent, Retry, AssumeFail and CheckBlank appear unquoted, so the INSERT...SELECT copies
        ' them from the report's own ReportAttr row; the owner is the current user with quotes
        ' doubled, and FailOnOne is 0.
        sValues = PackID & ",'" & SQLPrepare(sPackage) & "',Parent,Retry,AssumeFail,CheckBlank,'" & Replace(gUser, "'", "''") & "',0"

        SQL = "INSERT INTO PackageAttr (" & sCols & ") " & _
        "SELECT " & sValues & " FROM ReportAttr " & sWhere

        'only go on if inserted correctly
        If clsMarsData.WriteData(SQL) = False Then GoTo CleanUp

        'update report title in the report itself
        oUI.BusyProgress(30, "Updating report attributes")

        ' The title is stored as "1:<package name>" with PackOrderID 1, which makes this report
        ' the first entry of the package; splitting later keeps only the part after the first
        ' colon.
        SQL = "UPDATE ReportAttr SET ReportTitle = '1:" & _
        SQLPrepare(sPackage) & "', PackOrderID =1, PackID =" & PackID & _
        sWhere

        If clsMarsData.WriteData(SQL) = False Then
            GoTo CleanUp
        End If

        oUI.BusyProgress(50, "Updating schedule attributes")

        ' Setting ReportID to 0 together with the new PackID moves the schedule from the report to
        ' the package.
        SQL = "UPDATE ScheduleAttr SET ReportID =0, PackID = " & PackID & _
        sWhere

        If clsMarsData.WriteData(SQL) = False Then
            GoTo CleanUp
        End If

        oUI.BusyProgress(70, "Creating package attributes")

        ' Copies the report's output settings from a DestinationAttr row into a PackagedReportAttr
        ' row with Status 1; TOP 1 keeps it to a single row even when the report has several
        ' destinations.
        sCols = "AttrID,PackID,ReportID,OutputFormat,CustomExt,AppendDateTime,DateTimeFormat,CustomName,Status"

        sValues = clsMarsData.CreateDataID("", "") & "," & PackID & "," & nReportid & _
        ",OutputFormat,CustomExt,AppendDateTime,DateTimeFormat,CustomName,1"

        SQL = "INSERT INTO PackagedReportAttr (" & sCols & ") " & _
        "SELECT TOP 1 " & sValues & " FROM DestinationAttr " & sWhere

        If clsMarsData.WriteData(SQL) = False Then
            GoTo CleanUp
        End If

        ' This step must come after the PackagedReportAttr insert, because that insert reads
        ' OutputFormat and the other settings from these destination rows before they are changed
        ' to 'Package' and moved to the package.
        oUI.BusyProgress(80, "Updating destination attributes")

        '//update destination attributes
        SQL = "UPDATE DestinationAttr SET OutputFormat = 'Package', ReportID =0, " & _
        "PackID =" & PackID & sWhere

        If clsMarsData.WriteData(SQL) = False Then
            GoTo CleanUp
        End If

        oUI.BusyProgress(95, "Cleaning up")

        'refresh view
        oUI.RefreshView(Me)

        oUI.BusyProgress(, , True)

        Return

' Reached only when a write fails; every undo statement runs whatever step failed, and those
' filtered on PackID match nothing for steps that never ran.
CleanUp:
        '//delete package attributes
        clsMarsData.WriteData("DELETE FROM PackageAttr WHERE PackID =" & PackID)
        'clean up the report attributes
        clsMarsData.WriteData("UPDATE ReportAttr SET PackID =0 WHERE ReportID =" & nReportid)
        clsMarsData.MakeCommand("UPDATE ReportAttr SET ReportTitle = ? WHERE ReportID = ?", sOldTitle, nReportid).Execute(Nothing)
        'clean up the schedule attributes
        clsMarsData.WriteData("UPDATE ScheduleAttr SET PackID =0, ReportID =" & nReportid & " WHERE PackID = " & PackID)
        'clean up the packaged report attributes
        clsMarsData.WriteData("DELETE FROM PackagedReportAttr WHERE PackID = " & PackID)
        'clean up the destination attributes
        clsMarsData.WriteData("UPDATE DestinationAttr SET PackID =0, ReportID = " & nReportid & " WHERE PackID = " & PackID)
        ' The busy indicator is closed on the failure path as well.
        oUI.BusyProgress(, , True)
    End Sub

    ''' <summary>
    ''' Splits the selected package into single schedules: each ReportAttr row with this PackID is
    ''' renamed, moved to the selected folder, and given copies of the package's destinations,
    ''' schedule, schedule options and custom tasks; the package is deleted only after the loop
    ''' ends.
    ''' </summary>
    Private Sub mnuSplitPackage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSplitPackage.Click
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim oRs1 As ADODB.Recordset
        Dim nPackID As Integer
        Dim SQL As String
        Dim sCols As String
        Dim sValues As String
        Dim sWhere As String
        Dim n As Integer = 1
        Dim nReportID As Integer
        Dim oUI As New clsMarsUI
        Dim nParentID As Integer
        Dim sReportTitle As String
        Dim sFormat As String, sExt As String, sFormatting As String, sCustomName As String
        Dim nDate As Integer, nDestID As Integer, sField As ADODB.Field

        If Me.lsvWindow.SelectedItems.Count = 0 Then Return

        nPackID = Me.lsvWindow.SelectedItems(0).Tag.Split(":")(1)

        sWhere = " WHERE PackID = " & nPackID

        SQL = "SELECT * FROM ReportAttr " & sWhere

        ' A static cursor is requested so that RecordCount can be used in the progress text.
        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenStatic)

        Try
            oUI.BusyProgress(10, "Retrieving packaged reports...")

            If oRs.EOF = True Then
                MessageBox.Show("You cannot split a package that does not contain any reports", _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                oRs.Close()
                Return
            End If

            Do While oRs.EOF = False
                nReportID = oRs("reportid").Value
                sReportTitle = oRs("reporttitle").Value
                ' The package title carries an order prefix, so the part after the first colon
                ' becomes the schedule name, e.g. "2:Sales" gives "Sales".
                sReportTitle = sReportTitle.Substring(sReportTitle.IndexOf(":") + 1)

                ' The new parent folder is read from the selected tree node's tag for every
                ' report.
                nParentID = tvFolders.SelectedNode.Tag.Split(":")(1)

                Do While clsMarsData.IsDuplicate("ReportAttr", "ReportTitle", sReportTitle, True) = True
                    ' The current name with "1" appended is offered as the default; an empty
                    ' answer leaves the whole method, and reports already converted earlier in
                    ' this run stay as single schedules.
                    sReportTitle = InputBox("Please provide a new name for the single schedule", Application.ProductName, sReportTitle & "1")

                    If sReportTitle.Length = 0 Then
                        oRs.Close()
                        oUI.BusyProgress(, , True)
                        Return
                    End If
                Loop

                oUI.BusyProgress(30, "Converting report " & n & " of " & oRs.RecordCount & " to single schedule")

                SQL = "UPDATE ReportAttr SET PackID = 0, ReportTitle = '" & SQLPrepare(sReportTitle) & "',Parent = " & nParentID & " WHERE" & _
                " ReportID = " & nReportID

                clsMarsData.WriteData(SQL)

                oUI.BusyProgress(50, "Updating report attributes")

                ' The report's PackagedReportAttr row supplies the output format, extension,
                ' date-time format, custom name and append flag; if the row is missing, the values
                ' kept from the previous report are used.
                oRs1 = clsMarsData.GetData("SELECT * FROM PackagedReportAttr WHERE ReportID = " & nReportID)

                If oRs1.EOF = False Then
                    sFormat = oRs1("outputformat").Value
                    sExt = oRs1("customext").Value
                    sFormatting = oRs1("datetimeformat").Value
                    sCustomName = oRs1("customname").Value
                    nDate = oRs1("appenddatetime").Value
                End If

                oRs1.Close()

                oUI.BusyProgress(70, "Copying package destinations")

                oRs1 = clsMarsData.GetData("SELECT * FROM DestinationAttr" & sWhere)

                Do While oRs1.EOF = False
                    nDestID = clsMarsData.CreateDataID("", "")

                    Dim sCols1, sValues1 As String

                    sCols1 = ""

                    ' Builds the column list from the destination row's own fields and brackets
                    ' Collate, Type, To and Subject, since those names are SQL reserved words.
                    For Each sField In oRs1.Fields
                        Select Case sField.Name.ToLower
                            Case "collate"
                                sCols1 &= "[Collate]" & ","
                            Case "type"
                                sCols1 &= "[Type]" & ","
                            Case "to"
                                sCols1 &= "[To]" & ","
                            Case "subject"
                                sCols1 &= "[Subject]" & ","
                            Case Else
                                sCols1 &= sField.Name & ","
                        End Select
                    Next

                    sCols1 = sCols1.Substring(0, sCols1.Length - 1)

                    sCols1 = sCols1.ToLower

                    ' The value list starts as a copy of the lowercased column list, and column
                    ' names are then replaced by literals, e.g. "destinationid,packid,[to]" with
                    ' nDestID 900 becomes "900,0,[to]"; the [to] column is still copied from the
                    ' source row.
                    sValues1 = sCols1

                    sValues1 = sValues1.Replace("outputformat", "'" & Replace(sFormat, "'", "''") & "'")
                    sValues1 = sValues1.Replace("customext", "'" & Replace(sExt, "'", "''") & "'")
                    sValues1 = sValues1.Replace("datetimeformat", "'" & Replace(sFormatting, "'", "''") & "'")
                    sValues1 = sValues1.Replace("customname", "'" & Replace(sCustomName, "'", "''") & "'")
                    sValues1 = sValues1.Replace("appenddatetime", nDate)
                    sValues1 = sValues1.Replace("packid", 0)
                    sValues1 = sValues1.Replace("destinationid", nDestID)
                    sValues1 = sValues1.Replace("reportid", nReportID)

                    SQL = "INSERT INTO DestinationAttr (" & sCols1 & ") " & _
                    "SELECT " & sValues1 & " FROM DestinationAttr WHERE DestinationID =" & oRs1(0).Value

                    clsMarsData.WriteData(SQL)

                    oRs1.MoveNext()
                Loop

                oRs1.Close()

                oUI.BusyProgress(80, "Copying schedule attributes")

                '//update schedule attribute
                sCols = "ScheduleID,Frequency,StartDate,EndDate,NextRun,StartTime,Repeat,RepeatInterval,RepeatUntil,Status,ReportID,PackID" & _
                ",AutoID,Description,Keyword,CalendarName,SmartID,UseException,ExceptionCalendar"

                Dim NewScheduleID As Integer

                NewScheduleID = clsMarsData.CreateDataID("", "")

                sValues = NewScheduleID & ",Frequency,StartDate,EndDate,NextRun,StartTime,Repeat,RepeatInterval,RepeatUntil,Status," & _
                nReportID & ",0,AutoID,Description,Keyword,CalendarName,SmartID,UseException,ExceptionCalendar"

                SQL = "INSERT INTO ScheduleAttr (" & sCols & ") " & _
                "SELECT " & sValues & " FROM ScheduleAttr " & sWhere

                clsMarsData.WriteData(SQL)

                sCols = "OptionID,WeekNo,DayNo,MonthsIn,nCount,ScheduleID,ScheduleTYpe,UseOptions"

                sValues = clsMarsData.CreateDataID("", "") & ",WeekNo,DayNo,MonthsIn,nCount," & NewScheduleID & _
                ",ScheduleTYpe,UseOptions"

                ' Options and tasks are found through a subquery on the package's ScheduleAttr
                ' row, which expects exactly one schedule row for this PackID.
                SQL = "INSERT INTO ScheduleOptions (" & sCols & ") " & _
                "SELECT " & sValues & " FROM ScheduleOptions WHERE ScheduleID =" & _
                "(SELECT ScheduleID FROM ScheduleAttr" & sWhere & ")"

                clsMarsData.WriteData(SQL)

                oUI.BusyProgress(90, "Copying custom tasks")

                '//update the custom tasks
                oRs1 = clsMarsData.GetData("SELECT TaskID FROM Tasks WHERE ScheduleID =" & _
                "(SELECT ScheduleID FROM ScheduleAttr" & sWhere & ")")

                Do While oRs1.EOF = False

                    ' Each custom task is copied to the new schedule with a new TaskID and keeps
                    ' its OrderID and settings.
                    sCols = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath,ProgramParameters,WindowStyle,PrinterName,FileList,PauseInt,ReplaceFiles," & _
                    "Msg,SendTo,CC,Bcc,Subject,OrderID,FTPServer,FTPPort,FTPUser,FTPPassword,FTPDirectory,RunWhen,AfterType"

                    sValues = clsMarsData.CreateDataID("", "") & "," & NewScheduleID & ",TaskType,TaskName,ProgramPath,ProgramParameters,WindowStyle,PrinterName,FileList,PauseInt,ReplaceFiles," & _
                    "Msg,SendTo,CC,Bcc,Subject,OrderID,FTPServer,FTPPort,FTPUser,FTPPassword,FTPDirectory,RunWhen,AfterType"

                    SQL = "INSERT INTO Tasks (" & sCols & ") " & _
                        "SELECT " & sValues & " FROM Tasks WHERE " & _
                        "TaskID =" & oRs1(0).Value

                    clsMarsData.WriteData(SQL)

                    oRs1.MoveNext()
                Loop

                oRs1.Close()

                oRs.MoveNext()

                n += 1
            Loop

            oRs.Close()

            oUI.BusyProgress(95, "Deleting package")

            ' Runs only after every report has been converted, so the package's own rows are still
            ' there for the copies above.
            oUI.DeletePackage(nPackID)

            oUI.BusyProgress(100, "Cleaning up")

            oUI.RefreshView(Me)

            oUI.BusyProgress(, , True)

        Catch ex As Exception
            ' Any error in the loop is reported with the method name and the line from the stack
            ' trace; rows already written are not rolled back.
            If oRs IsNot Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
            If oRs1 IsNot Nothing AndAlso oRs1.State = ADODB.ObjectStateEnum.adStateOpen Then oRs1.Close()
            oUI.BusyProgress(, , True)
            _ErrorHandle(ex.Message, Err.Number, "frmWindow.mnuSplitPackage_Click", _GetLineNumber(ex.StackTrace))
        End Try
    End Sub

    ''' <summary>
    ''' An empty search box or a missing snapshot clears and restores the selection of the active
    ''' tab's tree, so that selection is applied again; otherwise the list is refilled from
    ''' gItemList and then trimmed.
    ''' </summary>
    Private Sub oTextBoxItem_InputTextChanged(ByVal sender As Object) Handles oTextBoxItem.InputTextChanged
        Dim ofind As New clsMarsUI
        Dim nodResult As TreeNode

        If Me.oTextBoxItem.ControlText.Length = 0 Or gItemList Is Nothing Then
            Select Case Me.tbNav.SelectedTabIndex
                Case 0
                    nodResult = Me.tvFolders.SelectedNode
                    Me.tvFolders.SelectedNode = Nothing
                    Me.tvFolders.SelectedNode = nodResult
                Case 1
                    nodResult = Me.tvSmartFolders.SelectedNode
                    Me.tvSmartFolders.SelectedNode = Nothing
                    Me.tvSmartFolders.SelectedNode = nodResult
                Case 2
                    nodResult = Me.tvSystemFolders.SelectedNode
                    Me.tvSystemFolders.SelectedNode = Nothing
                    Me.tvSystemFolders.SelectedNode = nodResult
            End Select
            Return
        Else
            Me.lsvWindow.Items.Clear()

            For Each oItem As ListViewItem In Me.gItemList
                Me.lsvWindow.Items.Add(oItem)
            Next

            For Each ltem As ListViewItem In Me.lsvWindow.Items
                ' Matching is a case-insensitive substring test, e.g. "sal" keeps "Monthly Sales"
                ' and removes "Invoices".
                If ltem.Text.ToLower.IndexOf(Me.oTextBoxItem.ControlText.ToLower) = -1 Then
                    ltem.Remove()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Refreshes the selected single schedule by the ID after the colon in its tag; on failure, the
    ''' global error fields are passed to _ErrorHandle together with a hint to reselect the source
    ''' reports.
    ''' </summary>
    Private Sub mnuSingleRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSingleRefresh.Click
        If Me.lsvWindow.SelectedItems.Count = 0 Then Return

        Dim sch As Integer = Me.lsvWindow.SelectedItems(0).Tag.Split(":")(1)

        Dim oRpt As New clsMarsReport

        If oRpt.RefreshReport(sch) = True Then
            MessageBox.Show("Report refreshed successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, "Please reselect the source reports and then try refreshing the schedule again.")
        End If
    End Sub

    ''' <summary>
    ''' Refreshes every report in the selected package through RefreshPackage and closes the busy
    ''' indicator on success; on failure, the global error fields are reported.
    ''' </summary>
    Private Sub mnuPackageRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPackageRefresh.Click
        If Me.lsvWindow.SelectedItems.Count = 0 Then Return

        Dim oData As New clsMarsData
        Dim nPackID As Integer
        Dim oResult As Boolean
        Dim nReportid As Integer = 1
        Dim oRpt As New clsMarsReport


        nPackID = Me.lsvWindow.SelectedItems(0).Tag.Split(":")(1)

        oResult = oRpt.RefreshPackage(nPackID)

        If oResult = True Then
            MessageBox.Show("All reports in the package have been refreshed successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            oUI.BusyProgress(, , True)
        Else
            _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine)
        End If
    End Sub

    ''' <summary>
    ''' A report inside a package is refreshed the same way as a single schedule, using the ID taken
    ''' from its tag.
    ''' </summary>
    Private Sub mnuPackedRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPackedRefresh.Click
        mnuSingleRefresh_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Folder actions share one pattern: the selected item's tag gives the folder ID, clsFolders
    ''' does the work, and the same completion message appears whatever happened.
    ''' </summary>
    Private Sub mnuRefreshAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRefreshAll.Click
        If Me.lsvWindow.SelectedItems.Count = 0 Then Return

        Dim FolderID As Integer
        Dim oFolders As New clsFolders
        Dim oData As New clsMarsData

        FolderID = Me.lsvWindow.SelectedItems(0).Tag.Split(":")(1)

        oFolders.RefreshFolder(FolderID)

        MessageBox.Show("The requested task has completed", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Disables the schedules of the selected folder through clsFolders.DisableFolder.
    ''' </summary>
    Private Sub mnuDisableAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDisableAll.Click

        If Me.lsvWindow.SelectedItems.Count = 0 Then Return

        Dim FolderID As Integer
        Dim oFolders As New clsFolders
        Dim oData As New clsMarsData

        FolderID = Me.lsvWindow.SelectedItems(0).Tag.Split(":")(1)

        oFolders.DisableFolder(FolderID)

        MessageBox.Show("The requested task has completed", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Runs the selected folder's contents through clsFolders.ExecuteFolder, then shows the
    ''' completion message.
    ''' </summary>
    Private Sub mnuExecuteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExecuteAll.Click
        If Me.lsvWindow.SelectedItems.Count = 0 Then Return

        Dim FolderID As Integer
        Dim oFolders As New clsFolders
        Dim oData As New clsMarsData

        FolderID = Me.lsvWindow.SelectedItems(0).Tag.Split(":")(1)

        oFolders.ExecuteFolder(FolderID)

        MessageBox.Show("The requested task has completed", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub


    ''' <summary>
    ''' Enables the selected folder through clsFolders.EnableFolder.
    ''' </summary>
    Private Sub mnuEnableAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEnableAll.Click
        If Me.lsvWindow.SelectedItems.Count = 0 Then Return

        Dim FolderID As Integer
        Dim oFolders As New clsFolders
        Dim oData As New clsMarsData

        FolderID = Me.lsvWindow.SelectedItems(0).Tag.Split(":")(1)

        oFolders.EnableFolder(FolderID)

        MessageBox.Show("The requested task has completed", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Opens destination testing for the schedule whose ID follows the colon in the selected item's
    ''' tag, passing 0 as the second argument.
    ''' </summary>
    Private Sub mnuTestSchedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTestSchedule.Click
        If Me.lsvWindow.SelectedItems.Count = 0 Then Return

        With New frmTestDestination
            ._SelectDestination(Me.lsvWindow.SelectedItems(0).Tag.split(":")(1), 0)
        End With
    End Sub


End Class
