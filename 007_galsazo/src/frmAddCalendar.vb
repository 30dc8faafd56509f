Public Class frmAddCalendar
    ''' <summary>
    ''' Starts True so that any close other than a valid OK, including the title-bar close button,
    ''' makes AddCalendar return an empty string without saving. Only cmdOK_Click sets it False.
    ''' </summary>
    Dim UserCancel As Boolean = True
    Dim oData As New clsMarsData
    ''' <summary>
    ''' Ignores DateChanged events until Load has finished setting the initial selection, so that
    ''' setup does not toggle a date into the calendar.
    ''' </summary>
    Dim formLoaded As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Each click on a day toggles it. A bolded date is removed from the calendar and the list, and
    ''' any other date is bolded and added, so oCal's bolded dates and lsvDates stay in step.
    ''' </summary>
    Private Sub oCal_DateChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DateRangeEventArgs) Handles oCal.DateChanged


        If formLoaded = False Then Return

        Dim bExisting As Boolean = False
        Dim I As Integer

        If oCal.BoldedDates.GetLength(0) > 0 Then
            For Each date1 As Date In oCal.BoldedDates
                ' e.Start is compared with each bolded date as a full Date value. Only an exact
                ' match counts as an existing date.
                If e.Start = date1 Then
                    oCal.RemoveBoldedDate(date1)
                    oCal.UpdateBoldedDates()
                    bExisting = True

                    ' Items are matched by their ConDate text, the same form the add branch
                    ' writes. Every duplicate entry for the date is removed, not just the first.
                    For Each dt As ListViewItem In lsvDates.Items
                        If dt.Text = ConDate(date1) Then
                            dt.Remove()
                        End If
                    Next

                    ' At most one bolded date is toggled per change. Without this, later
                    ' iterations would set bExisting back to False and the date would be re-added.
                    Exit For
                Else
                    ' After the loop, bExisting is True only when a match was found, because the
                    ' match branch always exits the loop.
                    bExisting = False
                End If
            Next
        End If

        If bExisting = False Then
            ' d keeps only the year, month and day of e.Start, so the list text holds no time of
            ' day. The bolded date itself is e.Start.
            Dim d As Date = New Date(e.Start.Year, e.Start.Month, e.Start.Day)

            oCal.AddBoldedDate(e.Start)
            oCal.UpdateBoldedDates()

            lsvDates.Items.Add(ConDate(d))
        End If
    End Sub

    ''' <summary>
    ''' Shared, so it can run without an open form, and both AddCalendar and the Update Schedules
    ''' button call it. Schedules still naming oldName, the calendar's name before a rename, are moved
    ''' to calendarName first. It only reschedules rows whose CalendarName is this calendar. Rows that
    ''' use it only as ExceptionCalendar get no new run date here.
    ''' </summary>
    Public Shared Sub UpdateSchedules(ByVal calendarName As String, Optional ByVal oldName As String = "")
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim nextRunDate As Date
        Dim dtDate As Date, dtTime As String

        If oldName.Length = 0 Then oldName = calendarName

        SQL = "UPDATE ScheduleAttr SET CalendarName ='" & SQLPrepare(calendarName) & "' WHERE CalendarName ='" & SQLPrepare(oldName) & "'"

        clsMarsData.WriteData(SQL, True)

        SQL = "UPDATE ScheduleAttr SET ExceptionCalendar ='" & SQLPrepare(calendarName) & "' WHERE ExceptionCalendar ='" & SQLPrepare(oldName) & "'"

        clsMarsData.WriteData(SQL, True)

        'correct next run date for schedules that use this calendar
        Dim iID As Integer

        ' Each matching schedule keeps its original time of day. Only the date part of NextRun is
        ' recalculated from the calendar.
        SQL = "SELECT * FROM ScheduleAttr WHERE CalendarName ='" & SQLPrepare(calendarName) & "'"

        oRs = clsMarsData.GetData(SQL)

        If oRs IsNot Nothing Then
            Do While oRs.EOF = False
                iID = oRs("scheduleid").Value
                nextRunDate = oRs("nextrun").Value
                dtDate = nextRunDate.Date
                dtTime = ConTime(nextRunDate)

                ' The time texts from ConTime are compared as strings. For example, NextRun at
                ' 14:30 checked at 09:00 gives "14:30" > "09:00", so the search date passed in is
                ' yesterday rather than today.
                If dtTime > ConTime(Date.Now) Then
                    nextRunDate = clsMarsScheduler.globalItem.GetCustomNextRunDate(calendarName, Date.Now.Date.AddDays(-1))
                Else
                    nextRunDate = clsMarsScheduler.globalItem.GetCustomNextRunDate(calendarName, Date.Now.Date)
                End If

                ' The new date is joined to the old time text, e.g. the chosen date plus " 14:30",
                ' before ConDateTime formats it. EndDate is rewritten from GetCustomEndDate for
                ' every matching schedule.
                SQL = "UPDATE ScheduleAttr SET NextRun ='" & ConDateTime(nextRunDate & " " & dtTime) & _
                "',EndDate ='" & ConDate(clsMarsScheduler.globalItem.GetCustomEndDate(calendarName)) & "' " & _
                "WHERE ScheduleID =" & iID

                clsMarsData.WriteData(SQL, True)

                oRs.MoveNext()
            Loop

            oRs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Call order: load the named calendar into the controls, show the form modally, and persist
    ''' only if OK was pressed. Returns the name in the text box, which may differ from calendarName
    ''' if the user renamed it, or an empty string on cancel.
    ''' </summary>
    Public Function AddCalendar(ByVal calendarName As String) As String

        cmbName.Text = calendarName
        cmdOK.Enabled = True
        cmdUpdate.Enabled = True

        Me._ViewCalendar()

        ' Blocks until the form closes. The code below reads the controls' state after the dialog
        ' is gone.
        Me.ShowDialog()

        If UserCancel = True Then Return String.Empty

        Dim oRs As ADODB.Recordset
        Dim iRows As Integer = 0
        Dim sCols As String
        Dim sVals As String
        Dim sDate As String
        Dim SQL As String
        Dim bResponse As Boolean
        Dim I As Integer = 1
        Dim oUI As New clsMarsUI

        ' Saving replaces the whole calendar. All rows for the name passed in are deleted, then
        ' every listed date is inserted again. A rename therefore moves the dates to the new name.
        clsMarsData.WriteData("DELETE FROM CalendarAttr WHERE CalendarName = '" & SQLPrepare(calendarName) & "'", True)

        sCols = "CalendarID,CalendarName,CalendarDate"

        For Each sItem As ListViewItem In lsvDates.Items
            ' Each row gets a fresh CreateDataID. The date is stored as the list item's text
            ' exactly as displayed.
            sVals = clsMarsData.CreateDataID & ",'" & _
            SQLPrepare(cmbName.Text) & "','" & sItem.Text & "'"

            SQL = "INSERT INTO CalendarAttr(" & sCols & ") VALUES (" & sVals & ")"

            bResponse = clsMarsData.WriteData(SQL, True)

            ' Stops at the first failed insert. Rows already written stay in the table, and the
            ' success message is skipped.
            If bResponse = False Then Exit For

            ' Progress is the share of rows written so far. For example, the 3rd of 4 dates gives
            ' (3 / 4) * 100 = 75.
            oUI.BusyProgress((I / lsvDates.Items.Count) * 100, "Saving calendar...")

            I += 1
        Next

        'correct next run date for schedules that use this calendar
        UpdateSchedules(cmbName.Text, calendarName)

        ' bResponse holds only the result of the last insert attempted. Schedules have already
        ' been updated either way.
        If bResponse = True Then
            MessageBox.Show("Calendar saved successfully. All schedules using this calendar have also been updated.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        oUI.BusyProgress(0, "Ready", True)

        Return cmbName.Text
    End Function

    Private Sub frmAddCalendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Editions below GOLD get the upgrade prompt and the form closes before any controls are
        ' set up.
        If gnEdition < gEdition.GOLD Then
            _NeedUpgrade(gEdition.GOLD)
            Me.Close()
            Return
        End If

        lsvDates.Width = oCal.Width
        lsvDates.Columns(0).Width = lsvDates.Width - 5

        ' The selection is set before formLoaded becomes True, so the DateChanged it may raise is
        ' ignored by oCal_DateChanged.
        Dim oRange As Windows.Forms.SelectionRange = New Windows.Forms.SelectionRange(Now.AddDays(-7), Now.AddDays(-7))

        oCal.SelectionRange = oRange

        formLoaded = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' A name and at least one date are required. The ErrorProvider marks the offending control
        ' and the dialog stays open.
        If cmbName.Text.Length = 0 Then
            ep.SetError(cmbName, "Please enter the name for the calendar")
            cmbName.Focus()
            Return
        ElseIf lsvDates.Items.Count = 0 Then
            ep.SetError(lsvDates, "Please add dates to your calendar")
            oCal.Focus()
            Return
        Else
            UserCancel = False
            ' Closing here returns control to AddCalendar after ShowDialog, with UserCancel now
            ' False so it saves.
            Me.Close()

        End If
    End Sub

    ''' <summary>
    ''' The designer gives this button DialogResult.Cancel, which closes the modal form. This
    ''' handler only keeps the flag True.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    ''' <summary>
    ''' Removes the calendar's dates from CalendarAttr only. Schedules still naming the calendar are
    ''' not changed. Clearing the name then runs cmbName_TextChanged, which empties the list and the
    ''' bolded dates.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim ans As DialogResult = MessageBox.Show("Delete the '" & cmbName.Text & "' calendar?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If ans = Windows.Forms.DialogResult.Yes Then
            clsMarsData.WriteData("DELETE FROM CalendarAttr WHERE CalendarName = '" & SQLPrepare(cmbName.Text) & "'", True)
            cmbName.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' An empty name disables every action that needs a calendar and clears the displayed dates.
    ''' Any non-empty text re-enables them but does not load dates; only _ViewCalendar does that.
    ''' </summary>
    Private Sub cmbName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbName.TextChanged
        If cmbName.Text.Length = 0 Then
            cmdDelete.Enabled = False
            cmdExport.Enabled = False
            cmdOK.Enabled = False
            cmdShare.Enabled = False
            cmdUpdate.Enabled = False
            oCal.RemoveAllBoldedDates()
            oCal.UpdateBoldedDates()
            lsvDates.Items.Clear()
        Else
            cmdDelete.Enabled = True
            cmdExport.Enabled = True
            cmdOK.Enabled = True
            cmdShare.Enabled = True
            cmdUpdate.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds both controls from the database for the name in the text box. Both are cleared
    ''' first, so a name with no rows leaves an empty calendar.
    ''' </summary>
    Private Sub _ViewCalendar()
        Dim oRs As ADODB.Recordset
        Dim sDate As Date
        Dim sCalendar As String

        sCalendar = "SELECT DISTINCT CalendarDate FROM CalendarAttr " & _
        "WHERE CalendarName = '" & SQLPrepare(cmbName.Text) & "'"

        oRs = clsMarsData.GetData(sCalendar)

        lsvDates.Items.Clear()

        oCal.RemoveAllBoldedDates()
        oCal.UpdateBoldedDates()

        If oRs Is Nothing = False Then

            Do While oRs.EOF = False
                ' The list shows the stored CalendarDate value as is. The same value is converted
                ' to a Date to bold it on the calendar.
                lsvDates.Items.Add(oRs(0).Value)

                sDate = oRs(0).Value

                oCal.AddBoldedDate(sDate)

                oRs.MoveNext()
            Loop

            oRs.Close()

        End If

        oCal.UpdateBoldedDates()
    End Sub

    Private Sub cmbImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbImport.Click
        Dim Success As Boolean
        Dim filePath As String
        Dim rowCount As Integer
        Dim Reactivated As Boolean

        Dim TotalRows As Integer
        Dim calendarName As String

        Dim oRs As ADODB.Recordset
        Dim oMain As New ADODB.Recordset
        Dim iCount As Integer = 0
        Dim oUI As New clsMarsUI
        Dim exist As Boolean = False

        Try

            With ofd
                .Title = "Select the calendar file to import..."
                If .ShowDialog() <> Windows.Forms.DialogResult.OK Then Return

                If .FileName.Length = 0 Then Return

                filePath = .FileName

            End With

            Dim xmlPath As String

            ' The chosen .cal file is copied to an .xml path so GetXML can read it. The copy is
            ' deleted once the import completes.
            xmlPath = IO.Path.ChangeExtension(filePath, ".xml")

            IO.File.Copy(filePath, xmlPath, True)

            oUI.BusyProgress(20, "Reading calendar file")

            oRs = clsMarsData.GetXML(xmlPath)

            If oRs Is Nothing Then
                oUI.BusyProgress(0, "Ready", True)
                Return
            End If

            If oRs.EOF = False Then

                ' Rows are counted first because the recordset gives no total up front. The count
                ' is needed for the progress percentage, and the cursor is then rewound.
                Do While oRs.EOF = False
                    rowCount = rowCount + 1

                    oRs.MoveNext()
                Loop

                oRs.MoveFirst()

                ' The calendar name is taken from xmlPath via GetDelimitedWord and FindOccurence,
                ' then stripped of ".xml".
                calendarName = GetDelimitedWord(xmlPath, FindOccurence(xmlPath, "\") + 1, "\")
                calendarName = Replace(calendarName, ".xml", "")

                oUI.BusyProgress(50, "Validating file contents...")

                Dim SQL As String

                'check if the calendar exists
                SQL = "SELECT * FROM CalendarAttr WHERE CalendarName = '" & SQLPrepare(calendarName) & "'"

                ' A static cursor is requested so RecordCount returns a real count. ADO
                ' forward-only cursors report -1.
                oMain = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenStatic)

                If oMain Is Nothing = False Then

                    If oMain.RecordCount > 0 Then

                        Dim ans As DialogResult = _
                            MessageBox.Show("A Calendar with this name already exists in the system, " & _
                            "add this calendar to the existing one?", Application.ProductName, _
                            MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                        If ans = Windows.Forms.DialogResult.No Then

                            ' InputBox returns an empty string when cancelled, which ends the
                            ' import at the length check below.
                            calendarName = InputBox("Please provide a new name for the imported calendar", Application.ProductName)

                        Else

                            calendarName = calendarName
                            ' Merging appends the file's dates to the existing rows without
                            ' removing duplicates, and the view is reloaded afterwards.
                            Reactivated = True

                        End If

                    End If

                    oMain.Close()

                End If

                If calendarName.Length = 0 Then
                    oRs.Close()
                    IO.File.Delete(xmlPath)
                    oUI.BusyProgress(0, "Ready", True)
                    Return
                End If

                oUI.BusyProgress(75, "Importing calendar data...")

                Do While oRs.EOF = False
                    SQL = "INSERT INTO CalendarAttr(CalendarID, CalendarName, CalendarDate) " & _
                         "Values(" & clsMarsData.CreateDataID & "," & _
                         "'" & SQLPrepare(calendarName) & "'," & _
                         "'" & SQLPrepare("" & oRs("calendardate").Value) & "')"

                    Success = clsMarsData.WriteData(SQL, True)

                    If Success = False Then Exit Do

                    oRs.MoveNext()

                    iCount += 1

                    ' iCount starts at 0 and is incremented after each insert. With 4 rows, the
                    ' first insert reports (1 / 4) * 100 = 25.
                    oUI.BusyProgress((iCount / rowCount) * 100, "Importing calendar data...")
                Loop

                oRs.Close()
            End If

            If Reactivated = True Then
                cmbName.Text = calendarName
                Me._ViewCalendar()
            Else


                cmbName.Text = calendarName
                Me._ViewCalendar()
            End If

            oUI.BusyProgress(95, "Cleaning up...")

            IO.File.Delete(xmlPath)

            oUI.BusyProgress(0, "Ready", True)

            If Success = True OrElse rowCount = 0 Then
                MessageBox.Show("Calendar imported successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
            oUI.BusyProgress(0, "Ready", True)
        End Try
    End Sub

    ''' <summary>
    ''' Export writes the calendar's rows as XML to a temporary .xml path, copies that file to the
    ''' .cal name chosen, then deletes the XML.
    ''' </summary>
    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Dim oRs As ADODB.Recordset
        Dim oUI As New clsMarsUI
        Dim SQL As String
        Dim savePath As String

        With sfd
            .OverwritePrompt = True
            .Title = "Save calendar as..."
            If .ShowDialog() <> Windows.Forms.DialogResult.OK Then Return

            If .FileName.Length = 0 Then Return

            Try
            savePath = .FileName.ToLower

            ' The saved name is lower-cased, and ".cal" is appended when the last four characters
            ' differ.
            If savePath.Substring(savePath.Length - 4, 4) <> ".cal" Then
                savePath &= ".cal"
            End If

            oUI.BusyProgress(25, "Opening calendar...")

            savePath = IO.Path.ChangeExtension(savePath, ".xml")

            SQL = "SELECT * FROM CalendarAttr WHERE CalendarName = '" & SQLPrepare(cmbName.Text) & "'"

            oRs = clsMarsData.GetData(SQL)

            If oRs Is Nothing = False Then
                oUI.BusyProgress(60, "Configurating calendar for export...")

                ' No rows means the calendar was never saved under this name, so the export stops
                ' with a message.
                If oRs.EOF = False Then
                    clsMarsData.CreateXML(oRs, savePath)

                Else
                    MessageBox.Show("Please save the calendar before attempting to export it", _
                    Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    oRs.Close()

                    oUI.BusyProgress(0, "Ready", True)

                    Return
                End If
            End If

            oUI.BusyProgress(95, "Finalizing export...")

            IO.File.Copy(savePath, savePath.Replace(".xml", ".cal"), True)

            IO.File.Delete(savePath)

            oUI.BusyProgress(0, "Ready", True)

            MessageBox.Show("Calendar Exported Successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
                oUI.BusyProgress(0, "Ready", True)
            End Try

        End With
    End Sub

    ''' <summary>
    ''' Moving the calendar selection to the clicked date raises DateChanged once the form is
    ''' loaded. Because every listed date is bolded, oCal_DateChanged then removes that date from
    ''' both controls, as the list's tooltip describes.
    ''' </summary>
    Private Sub lsvDates_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvDates.SelectedIndexChanged
        If lsvDates.SelectedItems.Count = 0 Then Return

        Dim aDate As Date = lsvDates.SelectedItems(0).Text

        oCal.SetSelectionRange(aDate, aDate)

        oCal.Update()
    End Sub

    ''' <summary>
    ''' Writes the calendar to an .xml file in the Output folder, copies it to a .cal file and mails
    ''' that file with the transport chosen by MailType. Both temporary files are then removed.
    ''' </summary>
    Private Sub cmdShare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdShare.Click
        Dim oRs As ADODB.Recordset
        Dim oMsg As clsMarsMessaging
        Dim oUI As New clsMarsUI
        Dim SQL As String
        Dim savePath As String
        Dim zipPath As String
        Dim fileName As String

        Try
            oRs = New ADODB.Recordset

            With cmbName
                fileName = .Text

                If fileName.EndsWith(".cal") = False Then
                    fileName = .Text & ".cal"
                End If
            End With

            savePath = sAppPath & "Output\"

            savePath &= fileName

            oUI.BusyProgress(25, "Opening calendar...")

            savePath = Replace(savePath, ".cal", ".xml")

            SQL = "SELECT * FROM CalendarAttr WHERE CalendarName = '" & SQLPrepare(cmbName.Text) & "'"

            oRs = clsMarsData.GetData(SQL)

            oUI.BusyProgress(60, "Configurating calendar for sharing...")

            ' When the calendar has no rows, no XML is written. The copy below then fails and the
            ' catch shows the save-first message.
            If oRs Is Nothing = False Then
                If oRs.EOF = False Then
                    clsMarsData.CreateXML(oRs, savePath)

                End If
            End If

            oUI.BusyProgress(75, "Finalizing export...")

            zipPath = savePath.Replace(".xml", ".cal")

            IO.File.Copy(savePath, zipPath, True)

            oUI.BusyProgress(85, "Sending calendar...")

            oMsg = New clsMarsMessaging

            ' Only SMTP, CRDMAIL, MAPI and GROUPWISE send anything. For any other MailType, no
            ' mail is sent and a warning is shown instead of the success message.
            If MailType = gMailType.SMTP Or MailType = gMailType.CRDMAIL Then
                clsMarsMessaging.SendSMTP( _
                "support@reportvendor.example", _
                CustID, _
                "Sharing: " & cmbName.Text, _
                "Single", zipPath)
            ElseIf MailType = gMailType.MAPI Then
                clsMarsMessaging.SendMAPI( _
                            "support@reportvendor.example", _
                            CustID, _
                            "Sharing: " & cmbName.Text, _
                            "Single", zipPath)
            ElseIf MailType = gMailType.GROUPWISE Then
                clsMarsMessaging.SendGROUPWISE( _
                    "support@reportvendor.example", "", "", _
                    CustID, _
                        "Sharing: " & cmbName.Text, zipPath, "Single")
            Else
                MessageBox.Show("No supported mail type is configured, so the calendar was not sent.", _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            ' Errors while deleting the temporary files are swallowed so they cannot turn a sent
            ' calendar into a reported failure.
            Try

                IO.File.Delete(savePath)
                IO.File.Delete(zipPath)
            Catch : End Try

            MessageBox.Show("Calendar shared successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "Please save the calendar before attempting to share it.")
        Finally
            ' The busy indicator is reset whether sharing succeeded or failed.
            oUI.BusyProgress(100, "", True)
            Try
                IO.File.Delete(savePath)
                IO.File.Delete(zipPath)
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes run dates for this calendar's schedules from what is already saved. Unsaved
    ''' changes in the dialog are not used.
    ''' </summary>
    Private Sub cmdUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUpdate.Click
        Try
            UpdateSchedules(cmbName.Text)

            MessageBox.Show("All schedules updated successfully!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception

            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _
            _GetLineNumber(ex.StackTrace))

        End Try
    End Sub

    ''' <summary>
    ''' Clears the name and both date views to start a new calendar. Nothing is written to the
    ''' database until OK.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        cmbName.Text = String.Empty
        lsvDates.Items.Clear()
        oCal.RemoveAllBoldedDates()
        oCal.UpdateBoldedDates()
    End Sub
End Class
