''' <summary>
''' Keeps a set of named calendars, stored as CalendarAttr rows with one row per calendar date, and
''' shows them in three linked views: the name list, bold days on the MonthCalendar, and a date
''' list. Toolbar clicks arrive in dbman_ItemClick, which routes them to add or edit through
''' frmAddCalendar, delete, import, export or share. Renaming happens in place through the list's
''' label edit. After a change the code calls ListCalendars, which clears every view, and then
''' FindCalendar, whose selection raises SelectedIndexChanged and so runs ViewCalendar to refill the
''' dates. Import, export and share move a calendar as an XML recordset file that is copied to or
''' from a .cal name.
''' </summary>
Public Class frmCalendarExplorer
#Region "Declarations..."

    ''' <summary>
    ''' Rebuilds the name list from scratch. DISTINCT is needed because each date is its own row, so
    ''' a calendar with 12 dates would otherwise appear 12 times.
    ''' </summary>
    Private Sub ListCalendars()
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oItem As ListViewItem

        SQL = "SELECT DISTINCT CalendarName FROM CalendarAttr"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        lsvList.Items.Clear()
        ' The date views are cleared before the early exit below, so a failed query leaves an
        ' empty screen rather than the dates of a calendar that is no longer listed.
        Calendar.RemoveAllBoldedDates()
        Calendar.UpdateBoldedDates()
        lsvDates.Items.Clear()

        ' When GetData returns Nothing, the list simply stays empty and no error is raised.
        If oRs Is Nothing Then Exit Sub

        Do While oRs.EOF = False
            oItem = New ListViewItem(CStr(oRs(0).Value))

            ' Index 0 is the one image registered in ImageList1.
            oItem.ImageIndex = 0

            lsvList.Items.Add(oItem)

            oRs.MoveNext()
        Loop

        oRs.Close()
        oRs = Nothing
    End Sub

#End Region


    Private Sub frmCalendarExplorer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListCalendars()

        ' Sizes each single column 5 pixels narrower than its list. The SizeChanged handlers
        ' repeat this after a resize.
        lsvList.Columns(0).Width = lsvList.Width - 5
        lsvDates.Columns(0).Width = lsvDates.Width - 5
        ' Selecting the first item raises SelectedIndexChanged, which loads that calendar's dates
        ' on open.
        If lsvList.Items.Count > 0 Then _
            lsvList.Items(0).Selected = True

        clsMarsUI.MainUI.SetAppTheme(clsMarsUI.APPTHEMES.None)
    End Sub

    Private Sub dbman_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dbman.ItemClick
        ' The sender is the DotNetBar item that was clicked. Its lower-cased Name selects the
        ' action, so a renamed toolbar item stops matching any Case.
        Dim oItem As DevComponents.DotNetBar.BaseItem = sender
        Dim oAdd As New frmAddCalendar
        Dim calendarName As String

        Select Case oItem.Name.ToLower
            Case "btnnew"
                ' An empty name opens frmAddCalendar for a new calendar. The name it returns is
                ' reselected after the reload so that its dates show at once.
                calendarName = oAdd.AddCalendar("")
                Me.ListCalendars()
                Me.FindCalendar(calendarName)
            Case "btnedit"
                If lsvList.SelectedItems.Count = 0 Then Return

                ' Edit passes the current name, and the returned name is the one reselected, so a
                ' calendar renamed in that dialog stays selected.
                calendarName = oAdd.AddCalendar(Me.lsvList.SelectedItems(0).Text)
                Me.ListCalendars()
                Me.FindCalendar(calendarName)
            Case "btnshare"
                If Me.lsvList.SelectedItems.Count = 0 Then Return
                Me.ShareCalendar(lsvList.SelectedItems(0).Text)
            Case "btndelete"
                If Me.lsvList.SelectedItems.Count = 0 Then Return
                DeleteCalendar(lsvList.SelectedItems(0).Text)
            Case "btnimport"
                ImportCalendar()
            Case "btnexport"
                If Me.lsvList.SelectedItems.Count = 0 Then Return
                ExportCalendar(lsvList.SelectedItems(0).Text)
        End Select
    End Sub

    ''' <summary>
    ''' Matches without regard to case and selects only the first match. If nothing matches, nothing
    ''' is selected and the date views stay as ListCalendars left them: empty.
    ''' </summary>
    Private Sub FindCalendar(ByVal calendarName As String)
        For Each item As ListViewItem In lsvList.Items
            If item.Text.ToLower = calendarName.ToLower Then
                item.Selected = True
                Return
            End If
        Next
    End Sub

    Private Sub lsvList_AfterLabelEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.LabelEditEventArgs) Handles lsvList.AfterLabelEdit
        Dim SQL As String

        ' Label is Nothing when the user leaves the edit without changing the text, so there is
        ' nothing to write.
        If e.Label Is Nothing Then Return

        ' An empty name is refused, and cancelling the edit puts the old text back.
        If e.Label.Length = 0 Then
            e.CancelEdit = True
            Return
        End If

        ' During AfterLabelEdit the item still holds its old text, which is why the selected
        ' item's Text works as the WHERE value. Every date row of the calendar is renamed, so
        ' renaming "Holidays" to "Bank Holidays" rewrites all of its rows and the schedules using it.
        SQL = "UPDATE CalendarAttr SET CalendarName = '" & _
        SQLPrepare(e.Label) & "' WHERE CalendarName ='" & SQLPrepare(Me.lsvList.SelectedItems(0).Text) & "'"

        clsMarsData.WriteData(SQL, True, False)

        frmAddCalendar.UpdateSchedules(e.Label, Me.lsvList.SelectedItems(0).Text)
    End Sub

    Private Sub lsvList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvList.SelectedIndexChanged
        ' A selection change also fires while the old item is being deselected, with nothing
        ' selected; that pass is ignored.
        If lsvList.SelectedItems.Count = 0 Then Return

        Dim calendarName As String

        calendarName = lsvList.SelectedItems(0).Text

        ViewCalendar(calendarName)
    End Sub

    ''' <summary>
    ''' Fills both date views for one calendar name. Each returned date is added as a list item and
    ''' as a bold date.
    ''' </summary>
    Private Sub ViewCalendar(ByVal calendarName As String)
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim calendarDate As Date

        SQL = "SELECT DISTINCT CalendarDate FROM CalendarAttr " & _
        "WHERE CalendarName = '" & SQLPrepare(calendarName) & "'"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        lsvDates.Items.Clear()
        Calendar.RemoveAllBoldedDates()
        ' Applying the cleared bold set first means a calendar with no rows, or a failed query,
        ' shows no bold days from the previous selection.
        Calendar.UpdateBoldedDates()

        If oRs IsNot Nothing Then
            Do While oRs.EOF = False
                lsvDates.Items.Add(oRs(0).Value)
                calendarDate = oRs(0).Value
                Calendar.AddBoldedDate(calendarDate)
                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        ' Bold dates added with AddBoldedDate only appear on the control after UpdateBoldedDates.
        Calendar.UpdateBoldedDates()
    End Sub

    Private Sub ShareCalendar(ByVal calendarName As String)
        Dim factory As New clsMarsUI
        Dim oRs As New ADODB.Recordset
        Dim SQL As String
        Dim calName As String
        Dim sPath As String
        Dim sent As Boolean = True

        Try

            calName = calendarName

            ' The name is built into a path: "Holidays" becomes Output\Holidays.cal under
            ' sAppPath, and the Replace below turns it into Output\Holidays.xml, which is where
            ' the rows are written.
            If calName.EndsWith(".cal") = False Then calName &= ".cal"

            sPath = sAppPath & "Output\"

            sPath &= calName

            factory.BusyProgress(25, "Opening calendar...", False)

            sPath = Replace(sPath, ".cal", ".xml")

            SQL = "SELECT * FROM CalendarAttr WHERE CalendarName = '" & SQLPrepare(calendarName) & "'"

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            factory.BusyProgress(60, "Configurating calendar for sharing...", False)

            If oRs IsNot Nothing Then


                ' A calendar with no rows writes no XML, so the File.Copy below fails unless that
                ' file already exists, and the catch then shows the hint to save first.
                If Not oRs.EOF Then
                    clsMarsData.CreateXML(oRs, sPath)
                End If
            End If

            factory.BusyProgress(75, "Finalizing export...", False)

            Dim cabPath As String

            cabPath = sPath.Replace(".xml", ".cal")

            ' The .cal copy is the file that gets attached. Copy overwrites a .cal that an earlier
            ' share left at that path.
            IO.File.Copy(sPath, cabPath, True)

            factory.BusyProgress(85, "Sending calendar...", False)

            With New clsMarsMessaging
                ' The configured MailType picks the send routine, and each is given the .cal path
                ' as the attachment. A MailType other than these three sends nothing, and a
                ' warning is shown instead of the success message.
                If MailType = gMailType.SMTP Or MailType = gMailType.CRDMAIL Then
                    clsMarsMessaging.SendSMTP("support@vendor.example", _
                    CustID, "Sharing: " & calendarName, "Single", _
                    cabPath, 0, "", "", "", "", False, "", True, True, "TEXT", "Default", "", "", "", Nothing)
                ElseIf MailType = gMailType.GROUPWISE Then
                    clsMarsMessaging.SendGROUPWISE("support@vendor.example", _
                    "", "", CustID, "Sharing: " & calendarName, _
                    cabPath, "Single", "", False, False, "", True, 0, "", "")
                ElseIf MailType = gMailType.MAPI Then
                    clsMarsMessaging.SendMAPI("support@vendor.example", _
                    CustID, "Sharing: " & calendarName, "Single", _
                    cabPath, 0, "", "", "", False, "", "", True, "", False, 0)
                Else
                    sent = False
                End If
            End With

            ' Errors while deleting the temporary files are swallowed, so a failed cleanup does
            ' not report a share that was already sent as an error.
            Try
                IO.File.Delete(sPath)
                IO.File.Delete(cabPath)
            Catch : End Try

            If sent = False Then
                MessageBox.Show("No supported mail type is configured, so the calendar was not sent.", _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            MessageBox.Show("Calendar shared successfully", _
            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), _
            "Please save the calendar before attempting to share it.", False)
            Exit Sub
        Finally
            ' Closes the busy indicator on every path, including the Exit Sub in the catch.
            factory.BusyProgress(100, "", True)
        End Try
    End Sub

    Private Sub DeleteCalendar(ByVal calendarName As String)
        Dim sqlString As String
        Dim deletedCalendar As ADODB.Recordset
        Dim report_id, package_id, automation_id, smart_id As Integer
        Dim sPrefix As String
        Dim dr As DialogResult

        ' Nothing is queried or deleted unless the user answers Yes.
        dr = MessageBox.Show("Delete the '" & calendarName & "' calendar?", _
        Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If dr = Windows.Forms.DialogResult.Yes Then

            ' A calendar is in use when a schedule names it either as its calendar or as its
            ' exception calendar.
            sqlString = "SELECT ReportID,PackID,AutoID,SmartID FROM ScheduleAttr " & _
            "WHERE CalendarName ='" & SQLPrepare(calendarName) & "' OR ExceptionCalendar ='" & _
            SQLPrepare(calendarName) & "'"

            deletedCalendar = clsMarsData.GetData(sqlString, ADODB.CursorTypeEnum.adOpenForwardOnly)
            report_id = 0
            package_id = 0
            automation_id = 0
            smart_id = 0
            sPrefix = ""

            Dim sListOfSchedules As String = ""

            If deletedCalendar IsNot Nothing Then
                Do While deletedCalendar.EOF = False
                    ' The four ids are read through IsNull with 0 as the fallback, and the first
                    ' one above 0, in the order report, package, automation, smart, picks the
                    ' lookup table and label.
                    report_id = IsNull(deletedCalendar("reportid").Value, 0)
                    package_id = IsNull(deletedCalendar("packid").Value, 0)
                    automation_id = IsNull(deletedCalendar("autoid").Value, 0)
                    smart_id = IsNull(deletedCalendar("smartid").Value, 0)

                    If report_id > 0 Then
                        sqlString = "SELECT ReportTitle, Dynamic,Bursting FROM ReportAttr " & _
                        "WHERE ReportID =" & report_id
                        sPrefix = "Single Schedule: "
                    ElseIf package_id > 0 Then
                        sqlString = "SELECT PackageName FROM PackageAttr " & _
                             "WHERE PackID =" & package_id
                        sPrefix = "Package Schedule: "
                    ElseIf automation_id > 0 Then
                        sqlString = "SELECT AutoName FROM AutomationAttr " & _
                              "WHERE AutoID =" & automation_id
                        sPrefix = "Automation Schedule: "
                    ElseIf smart_id > 0 Then
                        sqlString = "SELECT SmartName FROM SmartFolders " & _
                        "WHERE SmartID =" & smart_id
                        sPrefix = "Smart Folder: "
                    End If

                    Dim oRs As ADODB.Recordset = clsMarsData.GetData(sqlString, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    If oRs IsNot Nothing Then
                        If oRs.EOF = False Then
                            ' Only single schedules are refined by their flags, and Dynamic is
                            ' checked before Bursting. A ReportAttr row with Dynamic = "1" is
                            ' listed as "Dynamic Schedule: " followed by its title.
                            Select Case sPrefix
                                Case "Single Schedule: "
                                    If IsNull(oRs("dynamic").Value, "0") = "1" Then
                                        sPrefix = "Dynamic Schedule: "
                                    ElseIf IsNull(oRs("bursting").Value, "0") = "1" Then
                                        sPrefix = "Bursting Schedule: "
                                    Else
                                        sPrefix = "Single Schedule: "
                                    End If
                            End Select

                            ' Column 0 is the title or name column in each of the four lookups.
                            sListOfSchedules &= sPrefix & oRs(0).Value & vbCrLf
                        End If

                        oRs.Close()
                    End If

                    deletedCalendar.MoveNext()
                Loop

                deletedCalendar.Close()

                ' sPrefix is set only by a row with a positive id and is never reset inside the
                ' loop. So one such row blocks the delete, even when its title lookup found
                ' nothing to list.
                If sPrefix.Length > 0 Then
                    MessageBox.Show("You cannot delete the selected custom calendar as it is in use by the following schedules:" & vbCrLf & _
                    sListOfSchedules, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
            End If

            ' Removes every date row of the calendar.
            sqlString = "DELETE FROM CalendarAttr WHERE CalendarName = '" & SQLPrepare(calendarName) & "'"

            clsMarsData.WriteData(sqlString, True, False)

            Me.Calendar.RemoveAllBoldedDates()
            Me.Calendar.UpdateBoldedDates()
            Me.lsvDates.Items.Clear()

            ' The list item is removed directly instead of reloading the list. The date views were
            ' cleared just above, since nothing else is selected afterwards.
            Me.lsvList.SelectedItems(0).Remove()
        End If
    End Sub

    Private Sub ImportCalendar()
        Dim oRs As New ADODB.Recordset
        Dim xmlRs As ADODB.Recordset
        Dim SQL As String
        Dim SourceFile, DestFile As String
        Dim x As Integer = 0
        Dim calName As String = ""
        Dim importFailed As Boolean = False
        Dim integrateCalendar As Boolean = False
        Dim totalCount As Integer

        Dim oUI As New clsMarsUI

        Dim oFolder As New OpenFileDialog

        Try
            With oFolder
                .Title = "Select the calendar file to import..."
                .Filter = "Calendar File|*.cal"

                If .ShowDialog = Windows.Forms.DialogResult.OK Then
                    SourceFile = .FileName

                    ' The chosen .cal is copied, overwriting, to a .xml of the same name beside
                    ' it, and that copy is what GetXML reads.
                    DestFile = IO.Path.ChangeExtension(SourceFile, ".xml")

                    IO.File.Copy(SourceFile, DestFile, True)

                    oUI.BusyProgress(20, "Reading calendar file", False)

                    xmlRs = clsMarsData.GetXML(DestFile)

                    If xmlRs Is Nothing Then
                        oUI.BusyProgress(0, "Ready", True)
                        Return
                    End If

                    If Not xmlRs.EOF Then
                        ' Counts the rows to get the progress denominator, then MoveFirst rewinds
                        ' the recordset for the insert loop.
                        Do While xmlRs.EOF = False
                            totalCount += 1
                            xmlRs.MoveNext()
                        Loop

                        xmlRs.MoveFirst()

                        ' The calendar name comes from the file name: C:\cals\Holidays.cal is
                        ' copied to Holidays.xml, which gives "Holidays".
                        calName = MarsCommon.ExtractFileName(DestFile)

                        calName = Replace(calName, ".xml", "")

                        oUI.BusyProgress(50, "Validating file contents...", False)

                        SQL = "SELECT * FROM CalendarAttr WHERE CalendarName = '" & SQLPrepare(calName) & "'"

                        ' A static cursor is used here because RecordCount is read next, and ADO
                        ' returns -1 for it on a forward-only cursor.
                        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenStatic)

                        If oRs IsNot Nothing Then
                            If oRs.RecordCount > 0 Then
                                Dim answer As DialogResult = MessageBox.Show("A Calendar with this name already exists in the system, add this calendar to the existing one?", _
                                Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                                ' Yes keeps the name and adds the imported dates to the existing
                                ' calendar. No asks for a new name, and cancelling that prompt
                                ' returns an empty string.
                                If answer = Windows.Forms.DialogResult.No Then
                                    calName = InputBox("Please provide a new name for the imported calendar", Application.ProductName)
                                Else
                                    calName = calName
                                    integrateCalendar = True
                                End If
                            End If

                            oRs.Close()
                        End If

                        ' An empty name ends the import before any row is written.
                        If calName.Length = 0 Then
                            xmlRs.Close()
                            IO.File.Delete(DestFile)
                            oUI.BusyProgress(0, "Ready", True)
                            Return
                        End If

                        oUI.BusyProgress(75, "Importing calendar data...", False)

                        Do While xmlRs.EOF = False
                            ' Each date gets a new id from CreateDataID, and every row carries the
                            ' chosen name, so the imported dates form one calendar.
                            SQL = "INSERT INTO CalendarAttr(CalendarID, CalendarName, CalendarDate) " & _
                           "Values(" & clsMarsData.CreateDataID("", "") & "," & _
                           "'" & SQLPrepare(calName) & "'," & _
                           "'" & SQLPrepare(CStr(IsNull(xmlRs("calendardate").Value, ""))) & "')"

                            Dim success As Boolean = clsMarsData.WriteData(SQL, True, False)

                            ' The first failed insert ends the loop, and the rows already written
                            ' stay in place.
                            If success = False Then
                                importFailed = True
                                Exit Do
                            End If

                            xmlRs.MoveNext()
                            x = x + 1

                            ' x starts at 0 and rises after each insert, so with 4 rows the bar
                            ' reads 25 after the first insert.
                            oUI.BusyProgress((x / totalCount) * 100, "Importing calendar data...", False)
                        Loop

                        xmlRs.Close()
                    End If

                    ListCalendars()

                    Me.FindCalendar(calName)

                    oUI.BusyProgress(95, "Cleaning up...", False)

                    ' Only the temporary .xml copy is removed; the user's .cal file is left
                    ' untouched.
                    IO.File.Delete(DestFile)

                    oUI.BusyProgress(0, "Ready", True)
                    If importFailed Then
                        MessageBox.Show("The calendar could not be fully imported.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        MessageBox.Show("Calendar imported successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                End If
            End With
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            oUI.BusyProgress(0, "Ready", True)
        End Try
    End Sub

    Private Sub ExportCalendar(ByVal calendarName As String)
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim factory As New clsMarsUI
        Dim folderName As String

        Dim oFolder As New SaveFileDialog
        With oFolder
            .OverwritePrompt = True
            .Title = "Save calendar as..."
            .Filter = "Calendar File|*.cal"

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Try
                ' The path is lower-cased and .cal is appended if missing, so D:\Out\Holidays.CAL
                ' becomes d:\out\holidays.cal. The extension change below then turns it into
                ' d:\out\holidays.xml, which is where the rows are written.
                folderName = .FileName.ToLower

                If folderName.EndsWith(".cal") = False Then folderName &= ".cal"

                factory.BusyProgress(25, "Opening calendar...", False)

                folderName = IO.Path.ChangeExtension(folderName, ".xml")

                SQL = "SELECT * FROM CalendarAttr " & _
                       "WHERE CalendarName = '" & SQLPrepare(calendarName) & "'"

                oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oRs IsNot Nothing Then
                    factory.BusyProgress(60, "Configurating calendar for export...", False)

                    ' A calendar with no rows is not exported. The user is warned and the busy
                    ' indicator is closed before leaving.
                    If oRs.EOF = False Then
                        clsMarsData.CreateXML(oRs, folderName)
                    Else
                        MessageBox.Show("Please save the calendar before attempting to export it", Application.ProductName, _
                        MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        oRs.Close()
                        factory.BusyProgress(0, "Ready", True)
                        Exit Sub
                    End If
                End If

                factory.BusyProgress(95, "Finalizing export...", False)

                ' The XML is copied, overwriting, to the .cal name the user chose, and the
                ' temporary .xml is deleted afterwards.
                IO.File.Copy(folderName, folderName.Replace(".xml", ".cal"), True)

                IO.File.Delete(folderName)

                factory.BusyProgress(0, "Ready", True)


                MessageBox.Show("Calendar Exported Successfully", Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch ex As Exception
                    _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
                    factory.BusyProgress(0, "Ready", True)
                End Try
            End If
        End With
    End Sub

    Private Sub lsvDates_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        On Error Resume Next
        ' Keeps the Dates column 5 pixels narrower than its list, as in Load. Any error from the
        ' resize is ignored.
        Me.lsvDates.Columns(0).Width = lsvDates.Width - 5
    End Sub

    Private Sub lsvList_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvList.SizeChanged
        On Error Resume Next
        ' Refits the Calendars column whenever the list's width changes, for example when
        ' ExpandableSplitter1 collapses or expands it. Errors are ignored.
        Me.lsvList.Columns(0).Width = lsvList.Width - 5
    End Sub
End Class
