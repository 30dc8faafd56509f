Partial Public Class frmSystemMonitor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a tree of reports that are not in a package. Each root is a frequency. Under it is
    ''' one node per report, and each report node holds a "Recurring" next-run node followed by one
    ''' node per history row. Image indices: 2 frequency, 0 report, 5 next run, 3 success, 4
    ''' failure.
    ''' </summary>
    Public Sub SingleTree()
        If IsLoaded = False Then Exit Sub

        Try
            Dim mainNode, childNode, subchildNode, exceptionNode As TreeNode
            Dim oRs, oRs1, oRs2 As ADODB.Recordset
            Dim SQL As String
            Dim order As String

            ' This suffix is added to every history query. Any state other than the descending
            ' button being checked, including neither button checked, gives ascending order.
            If optSingleDesc.Checked = True Then
                order = " ORDER BY entrydate DESC"
            Else
                order = " ORDER BY entrydate ASC"
            End If

            ' ReportID <> 0 limits the frequency list to schedules attached to a report.
            SQL = "SELECT DISTINCT(Frequency) FROM ScheduleAttr WHERE ReportID <> 0"

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' BeginUpdate stops repainting while many nodes are added. Disabling the sort group
            ' blocks its radio buttons until the build finishes at the end of the Try.
            tvSingle.BeginUpdate()
            Me.grpSingleSort.Enabled = False

            tvSingle.Nodes.Clear()

            ' If the frequency query returns no rows, the tree stays cleared, and the expand and
            ' re-enable steps below still run.
            If oRs Is Nothing = False And oRs.EOF = False Then
                Do While oRs.EOF = False
                    mainNode = tvSingle.Nodes.Add(oRs("frequency").Value)
                    mainNode.ImageIndex = 2
                    mainNode.SelectedImageIndex = 2

                    ' The frequency comes back from the node text, with single quotes doubled so
                    ' the SQL literal stays closed. A frequency like A'B is sent as 'A''B'.
                    ' R.PackID = 0 keeps only reports that belong to no package.
                    SQL = "SELECT ReportTitle, R.ReportID, NextRun FROM ReportAttr R INNER JOIN " & _
                    "ScheduleAttr S ON R.ReportID = S.ReportID WHERE R.PackID = 0 AND Frequency = '" & Replace(mainNode.Text, "'", "''") & "'"

                    oRs1 = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    Do While oRs1.EOF = False
                        childNode = mainNode.Nodes.Add(oRs1("reporttitle").Value)
                        childNode.ImageIndex = 0
                        childNode.SelectedImageIndex = 0

                        ' The next-run value is joined to the text as shown, so the node reads
                        ' "Recurring " followed by that value's string form.
                        subchildNode = childNode.Nodes.Add("Recurring " & oRs1("nextrun").Value)
                        subchildNode.ImageIndex = 5
                        subchildNode.SelectedImageIndex = 5

                        ' One history query is run per report. PackID = 0 matches the report
                        ' filter above, and the chosen order suffix decides whether newest or
                        ' oldest entries come first.
                        SQL = "SELECT * FROM ScheduleHistory WHERE PackID = 0 AND " & _
                        "ReportID = " & oRs1("reportid").Value & order

                        oRs2 = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                        Do While oRs2.EOF = False
                            ' A success value of 1 shows "<entrydate> - Success". Any other value
                            ' shows the stored error. For example, success 0 with errmsg "Timeout"
                            ' displays "<entrydate> - Timeout" with the failure image. History
                            ' nodes are siblings of the Recurring node, not its children.
                            If oRs2("success").Value = 1 Then
                                exceptionNode = childNode.Nodes.Add(oRs2("entrydate").Value & " - Success")
                                exceptionNode.ImageIndex = 3
                                exceptionNode.SelectedImageIndex = 3
                            Else
                                exceptionNode = childNode.Nodes.Add(oRs2("entrydate").Value & " - " & oRs2("errmsg").Value)
                                exceptionNode.ImageIndex = 4
                                exceptionNode.SelectedImageIndex = 4
                            End If

                            oRs2.MoveNext()
                        Loop

                        ' Each inner recordset is closed before the outer one advances, so at most
                        ' three are open at once.
                        oRs2.Close()

                        oRs1.MoveNext()
                    Loop

                    oRs1.Close()

                    oRs.MoveNext()
                Loop

                oRs.Close()
            End If

            ' ExpandAll on each root opens every level, so all history entries are visible without
            ' clicking.
            For Each mainNode In tvSingle.Nodes
                mainNode.ExpandAll()
            Next

            Me.grpSingleSort.Enabled = True
        Catch ex As Exception
            ' The error text, method name and a line number parsed from the stack trace are passed
            ' to the shared handler.
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        Finally
            tvSingle.EndUpdate()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the package tree the same way as SingleTree. Frequencies come from schedules with
    ''' PackID &lt;&gt; 0, packages are joined to schedules on PackID, and package nodes use image
    ''' 1.
    ''' </summary>
    Public Sub PackageTree()
        If IsLoaded = False Then Exit Sub

        Try

            Dim mainNode, childNode, subchildNode As TreeNode
            Dim exceptionNode As TreeNode
            Dim oRs, oRs1, oRs2 As ADODB.Recordset
            Dim SQL As String
            Dim order As String

            If optPackageDesc.Checked = True Then
                order = " ORDER BY entrydate DESC"
            Else
                order = " ORDER BY entrydate ASC"
            End If

            SQL = "SELECT DISTINCT(Frequency) FROM ScheduleAttr WHERE PackID <> 0"

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            tvPackage.BeginUpdate()
            Me.grpPackageSort.Enabled = False

            tvPackage.Nodes.Clear()

            If oRs Is Nothing = False And oRs.EOF = False Then
                Do While oRs.EOF = False
                    mainNode = tvPackage.Nodes.Add(oRs("frequency").Value)
                    mainNode.ImageIndex = 2
                    mainNode.SelectedImageIndex = 2

                    ' No extra PackID condition is needed here, because the inner join on PackID
                    ' already limits the rows to package schedules.
                    SQL = "SELECT PackageName, P.PackID, NextRun FROM PackageAttr P INNER JOIN " & _
                    "ScheduleAttr S ON P.PackID = S.PackID WHERE Frequency = '" & Replace(mainNode.Text, "'", "''") & "'"

                    oRs1 = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    Do While oRs1.EOF = False
                        childNode = mainNode.Nodes.Add(oRs1("packagename").Value)
                        childNode.ImageIndex = 1
                        childNode.SelectedImageIndex = 1

                        subchildNode = childNode.Nodes.Add("Recurring " & oRs1("nextrun").Value)
                        subchildNode.ImageIndex = 5
                        subchildNode.SelectedImageIndex = 5

                        ' History rows are matched on PackID alone, so every history row carrying
                        ' that package's ID is listed under it, whatever its ReportID.
                        SQL = "SELECT * FROM ScheduleHistory WHERE PackID = " & _
                        oRs1("packid").Value & order

                        oRs2 = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                        Do While oRs2.EOF = False
                            If oRs2("success").Value = 1 Then
                                exceptionNode = childNode.Nodes.Add(oRs2("entrydate").Value & " - Success")
                                exceptionNode.ImageIndex = 3
                                exceptionNode.SelectedImageIndex = 3
                            Else
                                exceptionNode = childNode.Nodes.Add(oRs2("entrydate").Value & " - " & oRs2("errmsg").Value)
                                exceptionNode.ImageIndex = 4
                                exceptionNode.SelectedImageIndex = 4
                            End If

                            oRs2.MoveNext()
                        Loop

                        oRs2.Close()

                        oRs1.MoveNext()
                    Loop

                    oRs1.Close()

                    oRs.MoveNext()
                Loop

                oRs.Close()
            End If

            For Each mainNode In tvPackage.Nodes
                mainNode.ExpandAll()
            Next

            Me.grpPackageSort.Enabled = True
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        Finally
            tvPackage.EndUpdate()
        End Try
    End Sub


    ''' <summary>
    ''' Redraws the single-report tree through the scheduler rather than SingleTree, passing
    ''' ascending order and the current filter checkbox state.
    ''' </summary>
    Private Sub optSingleAsc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSingleAsc.CheckedChanged
        grpSingleSort.Enabled = False
        oSchedule.DrawScheduleHistory(tvSingle, clsMarsScheduler.enScheduleType.REPORT, _
        0, " ASC ", chkSingleFilter.Checked)
        Me.grpSingleSort.Enabled = True

    End Sub

    ''' <summary>
    ''' Same as the ascending handler, but passes " DESC " to the scheduler's redraw.
    ''' </summary>
    Private Sub optSingleDesc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSingleDesc.CheckedChanged
        grpSingleSort.Enabled = False
        oSchedule.DrawScheduleHistory(Me.tvSingle, clsMarsScheduler.enScheduleType.REPORT, _
        0, " DESC ", chkSingleFilter.Checked)
        Me.grpSingleSort.Enabled = True

    End Sub

    ''' <summary>
    ''' Skips the redraw while the form is hidden. Only the button that has just become checked
    ''' redraws, because moving the selection raises CheckedChanged on both buttons.
    ''' </summary>
    Private Sub optPackageAsc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPackageAsc.CheckedChanged
        If Me.Visible = False Then Exit Sub

        If optPackageAsc.Checked = True Then
            grpSingleSort.Enabled = False
            oSchedule.DrawScheduleHistory(Me.tvPackage, clsMarsScheduler.enScheduleType.PACKAGE, _
            0, " ASC ", chkPackageFilter.Checked)
            Me.grpSingleSort.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Descending counterpart of the package handler above. It is gated the same way on visibility
    ''' and on this button being checked.
    ''' </summary>
    Private Sub optPackageDesc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPackageDesc.CheckedChanged
        If Me.Visible = False Then Exit Sub

        If optPackageDesc.Checked = True Then
            grpSingleSort.Enabled = False
            oSchedule.DrawScheduleHistory(Me.tvPackage, clsMarsScheduler.enScheduleType.PACKAGE, _
            0, " DESC ", chkPackageFilter.Checked)
            Me.grpSingleSort.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Each selected item's Tag holds its QueueNumber. The matching SendWait row is deleted before
    ''' the item is taken out of the list.
    ''' </summary>
    Private Sub cmdRemoveOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveOne.Click
        If Me.lsvEmailQueue.SelectedItems.Count = 0 Then Exit Sub

        For Each lsv As ListViewItem In Me.lsvEmailQueue.SelectedItems
            Dim sCmd As String

            sCmd = "DELETE FROM SendWait WHERE QueueNumber = " & lsv.Tag


            clsMarsData.WriteData(sCmd, True, False)

            Me.lsvEmailQueue.Items.Remove(lsv)
        Next
    End Sub

    ''' <summary>
    ''' Only a Yes answer deletes every queued row from SendWait.
    ''' </summary>
    Private Sub cmdRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveAll.Click
        Dim ans As DialogResult

        ans = MessageBox.Show("Clear all mails from the queue?", Application.ProductName, MessageBoxButtons.YesNo)

        If ans = Windows.Forms.DialogResult.Yes Then
            Dim sCmd As String = "DELETE FROM SendWait"

            clsMarsData.WriteData(sCmd, True, False)
        End If

        lsvEmailQueue.Items.Clear()

    End Sub

    ''' <summary>
    ''' For each selected item, reads its SendWait row by QueueNumber and passes the stored fields
    ''' to the MAPI or SMTP sender chosen by MailType. An item is deleted from the table and removed
    ''' from the list only when its send reports success.
    ''' </summary>
    Private Sub cmdSendNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSendNow.Click
        Dim sTo As String
        Dim sBody As String
        Dim sAttach As String
        Dim sExtras As String
        Dim nAttachType As Integer
        Dim Oattach As clsMarsMessaging = New clsMarsMessaging

        If lsvEmailQueue.SelectedItems.Count = 0 Then Exit Sub

        Dim oRs As ADODB.Recordset
        Dim SQL As String
        Dim sCc As String
        Dim sBcc As String
        Dim sAlert As String
        Dim sFormat As String
        Dim SenderName As String
        Dim add_rptName As String
        Dim rptFormat As String
        Dim sFileList As String
        Dim bSent As Boolean

        For Each lsv As ListViewItem In lsvEmailQueue.SelectedItems
            SQL = "SELECT * FROM SendWait WHERE QueueNumber = " & lsv.Tag

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs Is Nothing = False And oRs.EOF = False Then

                ' IsNull with "" turns null columns into empty strings before they reach the
                ' senders.
                sTo = IsNull(oRs("addresses").Value, "")

                sAlert = IsNull(oRs("subject").Value, "")
                sBody = IsNull(oRs("body").Value, "")
                sFormat = IsNull((oRs("sendtype").Value), "")
                sAttach = IsNull((oRs("attach").Value), "")
                nAttachType = IsNull((oRs("numattach").Value), "")
                sExtras = IsNull(oRs("extras").Value, "")
                sCc = IsNull((oRs("sendcc").Value), "")
                sBcc = IsNull(oRs("sendbcc").Value, "")

                SenderName = IsNull(oRs("sname").Value, "")

                add_rptName = IsNull((oRs("inbody").Value), "")
                rptFormat = IsNull((oRs("sformat").Value), "")

                sFileList = IsNull((oRs("filelist").Value), "")

                ' The stored file list is pipe-delimited. "a.pdf|b.xls" splits into two names, and
                ' an empty list splits into one empty element.
                rptFileNames = sFileList.Split("|"c)

            End If


            ' SMTP and CRDMAIL share the SMTP sender. For any other MailType value, neither sender
            ' is called.
            Select Case MailType
                Case gMailType.MAPI
                    bSent = clsMarsMessaging.SendMAPI(sTo, sAlert, sBody, sFormat, sAttach, nAttachType, sExtras, sCc, sBcc, _
                    Convert.ToBoolean(add_rptName), rptFormat, SenderName, False, "", False, 0)
                Case gMailType.SMTP, gMailType.CRDMAIL
                    bSent = clsMarsMessaging.SendSMTP(sTo, sAlert, sBody, sFormat, sAttach, nAttachType, sExtras, sCc, sBcc, _
                    SenderName, Convert.ToBoolean(add_rptName), rptFormat, False, True, "TEXT", "Default", "", "", "", Nothing)
            End Select

            ' A failed send leaves the row in SendWait and the item in the list, so it can be
            ' selected and retried.
            If bSent Then
                clsMarsData.WriteData("DELETE FROM SendWait WHERE QueueNumber =" & lsv.Tag, True, False)

                lsvEmailQueue.Items.Remove(lsv)
            End If
        Next

    End Sub


    ''' <summary>
    ''' Creates a new event object for each change and redraws only when this button has become
    ''' checked. It passes "ASC" without the surrounding spaces the scheduler calls use.
    ''' </summary>
    Private Sub optAsc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAsc.CheckedChanged
        If IsLoaded = False Then Exit Sub

        Dim oEvents As clsMarsEvent = New clsMarsEvent

        If optAsc.Checked = True Then
            oEvents.DrawEventHistory(Me.tvHistory, 0, "ASC", chkEventFilter.Checked)
        End If


    End Sub

    ''' <summary>
    ''' Descending counterpart of the event handler above. It redraws the same tree with "DESC".
    ''' </summary>
    Private Sub optDesc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDesc.CheckedChanged
        If IsLoaded = False Then Exit Sub

        Dim oEvents As clsMarsEvent = New clsMarsEvent

        If optDesc.Checked = True Then
            oEvents.DrawEventHistory(Me.tvHistory, 0, "DESC", chkEventFilter.Checked)
        End If


    End Sub

    ''' <summary>
    ''' Redraws the automation history through the shared scheduler, only when this button has
    ''' become checked.
    ''' </summary>
    Private Sub optAutoAsc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAutoAsc.CheckedChanged
        If IsLoaded = False Then Exit Sub

        If optAutoAsc.Checked = True Then
            oSchedule.DrawScheduleHistory(Me.tvAutoHistory, clsMarsScheduler.enScheduleType.AUTOMATION, _
            0, " ASC ", chkAutoFilter.Checked)
        End If

    End Sub

    ''' <summary>
    ''' Descending counterpart of the automation handler above. It is gated the same way on IsLoaded
    ''' and on this button being checked.
    ''' </summary>
    Private Sub optAutoDesc_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAutoDesc.CheckedChanged
        If IsLoaded = False Then Exit Sub

        If optAutoDesc.Checked = True Then
            oSchedule.DrawScheduleHistory(Me.tvAutoHistory, clsMarsScheduler.enScheduleType.AUTOMATION, _
            0, " DESC ", chkAutoFilter.Checked)
        End If

    End Sub

    ''' <summary>
    ''' Deletes every EmailLog row without asking, then empties the on-screen log list.
    ''' </summary>
    Private Sub cmdClearLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim sCmd As String = "DELETE FROM EmailLog"

        clsMarsData.WriteData(sCmd, True, False)

        lsvLog.Items.Clear()
    End Sub

End Class
