#Region "Imports"
Imports Microsoft.Win32
Imports System.IO
#End Region

Partial Public Class frmSystemMonitor
    Inherits System.Windows.Forms.Form

    Private Sub tabBRILETEC_SelectedTabChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.TabStripTabChangedEventArgs) Handles tabBRILETEC.SelectedTabChanged
        Dim sLoad As String = e.NewTab.Text.ToLower

        Select Case sLoad
            Case "schedule manager"
                Me.ScheduleMonitor("None")
            Case "email queue"
                Me.EmailQueue()
                Me.tmEmailQueue.Enabled = True

            Case "email log"
                Me.EmailLog("ASC")
                Me.txtKeepLogs.Value = oUI.ReadRegistry("KeepLogs", 14, False, "")
            Case "error log"
                If IO.File.Exists(sAppPath & "crderror.log") = True Then
                    Me.txtErrorLog.Text = ReadTextFromFile(sAppPath & "crderror.log")
                End If
            Case "deferred delivery"
                DeferedList("ASC")
            Case "scheduled backup"
                Me.ViewScheduledBackups()
            Case "scheduled refresh"
                ViewRefreshSchedule()
            Case "audit trail"
                Dim oAudit As New clsMarsAudit
                oAudit._ViewTrail(Me.lsvAudit)
            Case "read receipts"
                cmbFilterRR.SelectedIndex = 0
                ListReceipts()
        End Select
    End Sub

    ''' <summary>
    ''' Fills the backup schedule controls from the first row of the recordset built from backup.xml
    ''' in the application folder. If that file is missing, the controls keep whatever values they
    ''' already had.
    ''' </summary>
    Private Sub ViewScheduledBackups()
        Try
            Dim oRs As ADODB.Recordset = New ADODB.Recordset
            Dim sSpecFolder As String = sAppPath & "backup.xml"

            If IO.File.Exists(sSpecFolder) = True Then
                oRs = clsMarsData.GetXML(sSpecFolder)

                Select Case CStr(oRs.Fields("frequency").Value).ToLower
                    Case "daily"
                        optDaily.Checked = True
                    Case "weekly"
                        optWeekly.Checked = True
                    Case "monthly"
                        optMonthly.Checked = True
                    Case "yearly"
                        optYearly.Checked = True
                End Select

                ' Only the time of day is stored, so today's date is joined with the saved run
                ' time to give the picker a full date and time.
                dtBackup.Value = ConDate(Date.Now.Date) & " " & ConTime(oRs.Fields("runtime").Value)
                txtInterval.Value = oRs.Fields("repeatevery").Value
                txtPath.Text = oRs.Fields("backuppath").Value
                ' If the keepfor field can't be read into the box, 5 is shown instead.
                Try
                    txtKeep.Text = oRs.Fields("keepfor").Value
                Catch ex As Exception
                    txtKeep.Text = 5
                End Try
            End If
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the object tree and lists every row of RefresherAttr. The columns are object type,
    ''' name, frequency, last run, next run and repeat interval. There is no error handler here, so
    ''' a failed query or field read goes back to the tab change handler.
    ''' </summary>
    Private Sub ViewRefreshSchedule()
        Dim oRs As ADODB.Recordset
        Dim oItem As ListViewItem
        Dim oUI As New clsMarsUI

        oUI.BuildTree(tvObjects, True, False)

        Dim SQL As String = "SELECT * FROM RefresherAttr"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Me.lsvSchedules.Items.Clear()

        Do While oRs.EOF = False

            oItem = Me.lsvSchedules.Items.Add(oRs("objecttype").Value)

            With oItem

                .SubItems.Add(oRs("objectname").Value)
                .SubItems.Add(oRs("frequency").Value)
                ' A null last run shows as a blank cell.
                .SubItems.Add(CStr(IsNull(oRs("lastrun").Value, "")))
                ' If nextrun can't be turned into a string, the current date and time is shown in
                ' its place.
                Try
                    .SubItems.Add(CStr(oRs("nextrun").Value))
                Catch
                    .SubItems.Add(ConDateTime(Now))
                End Try
                .SubItems.Add(CStr(oRs("repeatevery").Value))

                ' The refresh id is kept in the item's Tag so the row can be tied back to its
                ' RefresherAttr record.
                .Tag = oRs("refreshid").Value

            End With

            oRs.MoveNext()
        Loop

        oRs.Close()
    End Sub

    ''' <summary>
    ''' Lists read receipts joined to their destinations. An empty filter or "None" lists every
    ''' status. Any other value is matched exactly against RRStatus, with single quotes doubled so
    ''' they stay inside the SQL literal.
    ''' </summary>
    Private Sub ListReceipts(Optional ByVal filter As String = "")
        Try
            Dim nCount As Integer = 0
            Dim sSQL As String
            Dim sTemp As String = ""

            Me.lsvReadReciepts.Items.Clear()

            sSQL = "SELECT * FROM ReadReceiptsLog r INNER JOIN DestinationAttr d ON " & _
            "r.DestinationID = d.DestinationID"

            If filter.Length > 0 And filter <> "None" Then
                sSQL &= " WHERE RRStatus ='" & filter.Replace("'", "''") & "'"
            End If

            Dim oRs As ADODB.Recordset = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs Is Nothing Then Return

            Do While oRs.EOF = False
                sSQL = ""
                Dim oItem As New ListViewItem

                ' Each log row belongs to either a report or a package. A report id above zero
                ' takes priority, and its title is looked up. Otherwise the package name is looked
                ' up, and the row gets image 1 instead of 0.
                Dim ReportID As Integer = IsNull(oRs("reportid").Value, 0)
                Dim PackID As Integer = IsNull(oRs("packid").Value, 0)

                If ReportID > 0 Then
                    nCount = 0
                    sSQL = "SELECT ReportTitle FROM ReportAttr WHERE ReportID =" & ReportID
                ElseIf PackID > 0 Then
                    sSQL = "SELECT PackageName FROM PackageAttr WHERE PackID =" & PackID
                    nCount = 1
                End If

                ' Rows with neither id, or whose title lookup returns no record, are skipped and
                ' never added to the list.
                If sSQL.Length = 0 Then GoTo GetNext

                Dim oTemp As ADODB.Recordset = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oTemp Is Nothing Then GoTo GetNext

                If oTemp.EOF = True Then
                    oTemp.Close()
                    GoTo GetNext
                End If

                sTemp = oTemp(0).Value

                oTemp.Close()
                With oItem
                    .Text = sTemp
                    .ImageIndex = nCount


                    With .SubItems
                        ' The order of these sub-items fixes their indexes: subject 1, recipient
                        ' 2, entry date 3, next check 4, status 5 and last check 6. The status
                        ' menu handlers depend on index 5.
                        .Add(oRs("emailsubject").Value)
                        .Add(oRs("sentto").Value)
                        .Add(CStr(oRs("entrydate").Value))
                        .Add(CStr(oRs("nextcheck").Value))
                        .Add(oRs("rrstatus").Value)
                        .Add(IsNull(oRs("lastcheck").Value, ""))
                    End With

                    ' The log id is kept in the Tag, and the update and delete handlers use it to
                    ' build their WHERE clause.
                    .Tag = oRs("logid").Value
                    Me.lsvReadReciepts.Items.Add(oItem)
                End With
GetNext:
                oRs.MoveNext()
            Loop

            oRs.Close()


        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Sets each selected receipt to Received one row at a time, stopping at the first write that
    ''' reports failure. The list is then reloaded with the current filter text, so rows that no
    ''' longer match the filter drop out.
    ''' </summary>
    Private Sub mnuReceived_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReceived.Click
        If lsvReadReciepts.SelectedItems.Count = 0 Then Return

        For Each item As ListViewItem In lsvReadReciepts.SelectedItems
            Dim LogID As Integer = item.Tag

            If clsMarsData.WriteData("UPDATE ReadReceiptsLog SET RRStatus ='Received' WHERE LogID =" & LogID, True, False) = False Then Exit For

            item.SubItems(5).Text = "Received"
        Next

        ListReceipts(cmbFilterRR.Text)
    End Sub

    ''' <summary>
    ''' Works the same way as the Received handler, but sets the status to Pending.
    ''' </summary>
    Private Sub mnuPending_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPending.Click
        If lsvReadReciepts.SelectedItems.Count = 0 Then Return

        For Each item As ListViewItem In lsvReadReciepts.SelectedItems
            Dim LogID As Integer = item.Tag

            If clsMarsData.WriteData("UPDATE ReadReceiptsLog SET RRStatus ='Pending' WHERE LogID =" & LogID, True, False) = False Then Exit For

            item.SubItems(5).Text = "Pending"
        Next

        ListReceipts(cmbFilterRR.Text)
    End Sub
    ''' <summary>
    ''' Deletes the selected receipts one by one and takes each row out of the list straight away,
    ''' so no reload is needed. The loop stops at the first failed delete.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        If lsvReadReciepts.SelectedItems.Count = 0 Then Return

        For Each item As ListViewItem In lsvReadReciepts.SelectedItems
            Dim LogID As Integer = item.Tag

            If clsMarsData.WriteData("DELETE FROM ReadReceiptsLog WHERE LogID =" & LogID, True, False) = False Then Exit For

            item.Remove()
        Next
    End Sub

    ''' <summary>
    ''' The combo box text is passed as the status filter, so a "None" entry lists all receipts.
    ''' </summary>
    Private Sub cmbFilterRR_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFilterRR.SelectedIndexChanged
        ListReceipts(cmbFilterRR.Text)
    End Sub

    ''' <summary>
    ''' Saves the window size as "width,height" under SysMonSize. Any error while saving is ignored.
    ''' </summary>
    Private Sub frmSystemMonitor_ResizeEnd(ByVal sender As Object, ByVal e As EventArgs) Handles Me.ResizeEnd
        On Error Resume Next
        clsMarsUI.MainUI.SaveRegistry("SysMonSize", Me.Width & "," & Me.Height, False, "")
    End Sub

End Class
