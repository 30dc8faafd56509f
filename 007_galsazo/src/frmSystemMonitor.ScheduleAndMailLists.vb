#Region "Imports"
Imports System.Management
Imports System.ServiceProcess
Imports System.Threading
Imports DevComponents.DotNetBar

#End Region

Partial Public Class frmSystemMonitor
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region
    ''' <summary>
    ''' Makes the form an MDI child of oMain, restores stored options and the window size, and
    ''' starts the timer. Each registry read sits in its own Try, so a missing or unconvertible
    ''' value falls back to unchecked or disabled without stopping the rest of the setup.
    ''' </summary>
    Private Sub frmSystemMonitor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MdiParent = oMain
        Application.DoEvents()

        FormatForWinXP(Me)

        cmbFilter.Text = "None"

        Dim IsEnabled As Boolean

        Dim n As Integer

        Try
            ' The option is stored as a number: 0 gives unchecked and any nonzero value gives
            ' checked, through Convert.ToBoolean.
            n = CInt(oUI.ReadRegistry("AutoBackUp", 0, False, ""))

            chkBackups.Checked = Convert.ToBoolean(n)
        Catch
            chkBackups.Checked = False
        End Try


        ' The backup group and its save button follow the checkbox, so they start disabled when
        ' backups are off.
        GroupBox3.Enabled = chkBackups.Checked
        cmdSaveBackup.Enabled = chkBackups.Checked

        Try
            For Each sGroup As GroupBox In Me.Controls
                ' Every group tagged "resize" gets the same bounds, 630 by 502 at left 152 and top
                ' 48, so those groups stack in one content area.
                If sGroup.Tag = "resize" Then
                    sGroup.Width = 630
                    sGroup.Height = 502
                    sGroup.Top = 48
                    sGroup.Left = 152
                    sGroup.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
                End If
            Next
        Catch ex As Exception : End Try

        ' The monitor timer is turned on only after the list and options above have been set up.
        tmScheduleMon.Enabled = True

        Try
            ' The registry value is converted implicitly to Boolean; any failure leaves auto
            ' refresh unchecked.
            chkAutoRefresh.Checked = oUI.ReadRegistry("AutoRefresh", 0, False, "")
        Catch ex As Exception
            chkAutoRefresh.Checked = False
        End Try

        ' The panel is usable only while auto refresh is on.
        Panel1.Enabled = chkAutoRefresh.Checked

        Try
            IsEnabled = Convert.ToInt32(oUI.ReadRegistry("AuditTrail", 0, False, ""))
        Catch ex As Exception
            IsEnabled = False
        End Try

        If IsEnabled = False Then
            ' The tab at index 7 is hidden when AuditTrail reads as 0 or cannot be read.
            tabBRILETEC.Tabs.Item(7).Visible = False
        End If

        Try
            chkOneEmailPerSchedule.Checked = oUI.ReadRegistry("OneEmailPerFailure", 0, False, "")
        Catch ex As Exception
            chkOneEmailPerSchedule.Checked = False
        End Try


        ' Stored as "width,height"; with no stored value the default "879,419" gives a width of
        ' 879 and a height of 419.
        Dim Size() As String = CStr(clsMarsUI.MainUI.ReadRegistry("SysMonSize", "879,419", False, "")).Split(",")

        Me.Width = CInt(Size(0))
        Me.Height = CInt(Size(1))


        ' From here on, the three refresh methods actually run.
        IsLoaded = True

        ScheduleMonitor()
    End Sub


    ''' <summary>
    ''' Rebuilds the task list in stages: running items from TaskManager (standalone reports, then
    ''' packages), then, unless only processing items are wanted, due reports, packages and
    ''' automations from ScheduleAttr, then the saved selection and the scheduler label.
    ''' </summary>
    Public Sub ScheduleMonitor(Optional ByVal sFilter As String = "None")
        Dim lsvItem As ListViewItem
        Dim tsp As Integer
        Dim bOnlyProcessing As Boolean = False

        If Me.IsLoaded = False Then Exit Sub

        tsp = 0
        bOnlyProcessing = False

        Dim oRs As ADODB.Recordset
        Dim dateFunc As String = "d"


        ' The filter sets the DATEDIFF interval and limit. "Due Today - Next 30 Minutes" gives
        ' interval n and 30, which keeps schedules whose NextRun is at most 30 minutes away or
        ' already past. "None" gives d and 0, meaning due today or earlier. An unknown filter text
        ' keeps d and 0.
        Select Case sFilter
            Case "None"
                dateFunc = "d"
                tsp = 0
            Case "Being Processed"
                bOnlyProcessing = True
            Case "DueToday -All"
                dateFunc = "d"
                tsp = 0
            Case "Due Today - Next 5 Minutes"
                dateFunc = "n"
                tsp = 5
            Case "Due Today - Next 30 Minutes"
                dateFunc = "n"
                tsp = 30
            Case "Due Today - Next 60 Minutes"
                dateFunc = "n"
                tsp = 60
        End Select

        ' On a DAT connection the interval is passed in quotes, so d becomes 'd'.
        If gConType = "DAT" Then
            dateFunc = "'" & dateFunc & "'"
        End If

        Try
            Me.lsvTaskManager.Items.Clear()

            ' This local array hides the oData field for the rest of the method; oData here holds
            ' query text, not the data helper.
            Dim oData(0) As String

            ' PackID = 0 restricts this part to reports that stand alone; reports inside a package
            ' show up through the package row instead.
            oData(0) = "SELECT * FROM TaskManager, ReportAttr WHERE " & _
            "(ReportAttr.ReportID = TaskManager.ReportID) AND " & _
            "ReportAttr.PackID = 0"

            oRs = clsMarsData.GetData(oData(0), ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs Is Nothing = False Then
                Do While oRs.EOF = False
                    lsvItem = Me.lsvTaskManager.Items.Add(oRs("reporttitle").Value)
                    ' The second column of the joined row is used as the report ID, both in the
                    ' tag "Report:<id>" and in the icon checks.
                    lsvItem.Tag = "Report:" & oRs(1).Value

                    ' Icon order matters: bursting (4) wins over dynamic (5), and any other report
                    ' gets 1.
                    If clsMarsData.IsScheduleBursting(oRs(1).Value) = True Then
                        lsvItem.ImageIndex = 4
                    ElseIf clsMarsData.IsScheduleDynamic(oRs(1).Value, "Report") = True Then
                        lsvItem.ImageIndex = 5
                    Else
                        lsvItem.ImageIndex = 1
                    End If

                    With lsvItem.SubItems
                        .Add(Convert.ToString(oRs("entrydate").Value))
                        ' IsNull turns a null machine name or status into an empty string for
                        ' report rows and for the package rows below.
                        .Add(IsNull(oRs("pcname").Value, ""))
                        .Add(IsNull(oRs("status").Value, ""))
                    End With

                    oRs.MoveNext()


                Loop

                oRs.Close()
            End If

            oData(0) = "SELECT * FROM TaskManager, PackageAttr WHERE (PackageAttr.PackID = TaskManager.PackID)"

            oRs = clsMarsData.GetData(oData(0), ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs Is Nothing = False Then
                Do While oRs.EOF = False
                    lsvItem = New ListViewItem

                    lsvItem.Text = oRs("packagename").Value
                    ' For package rows the third column is taken as the package ID.
                    lsvItem.Tag = "Package:" & oRs(2).Value

                    ' Packages get icon 0, or 3 when they are dynamic.
                    If clsMarsData.IsScheduleDynamic(oRs(2).Value, "Package") = False Then
                        lsvItem.ImageIndex = 0
                    Else
                        lsvItem.ImageIndex = 3
                    End If

                    With lsvItem.SubItems
                        .Add(Convert.ToString(oRs("entrydate").Value))
                        .Add(IsNull(oRs("pcname").Value, ""))
                        .Add(IsNull(oRs("status").Value, ""))
                    End With

                    Me.lsvTaskManager.Items.Add(lsvItem)

                    oRs.MoveNext()


                Loop

                oRs.Close()
            End If

            ' The "Being Processed" filter ends here, so the due items, the saved selection and
            ' the scheduler label are not refreshed for it.
            If bOnlyProcessing = True Then Exit Sub

            Dim x As Integer

            ' ReDim without Preserve clears the array and gives three query slots: reports,
            ' packages and automations, in that order.
            ReDim oData(2)

            '************************************************************
            'SCHEDULES
            '************************************************************

            oData(0) = "SELECT ReportTitle,ReportAttr.ReportID, NextRun FROM ReportAttr, ScheduleAttr WHERE " & _
            "(ReportAttr.ReportID = ScheduleAttr.ReportID) AND DATEDIFF(" & dateFunc & ", [CurrentDate], NextRun) <= " & tsp & _
            " AND Status =1 AND ReportAttr.ReportID NOT IN (SELECT ReportID FROM TaskManager) AND " & _
            "NextRun <= EndDate AND Frequency <> 'NONE'"


            'PACKAGES
            oData(1) = "SELECT PackageName, PackageAttr.PackID, NextRun FROM PackageAttr, ScheduleAttr WHERE " & _
            "(PackageAttr.PackID = ScheduleAttr.PackID) AND DATEDIFF(" & dateFunc & ", [CurrentDate], NextRun) <= " & tsp & _
            " AND Status =1 AND PackageAttr.PackID NOT IN (SELECT PackID FROM TaskManager) AND " & _
            "NextRun <= EndDate AND Frequency <> 'NONE'"

            'AUTOMATION
            oData(2) = "SELECT AutoName, AutomationAttr.AutoID, NextRun FROM AutomationAttr, ScheduleAttr WHERE " & _
            "(AutomationAttr.AutoID = ScheduleAttr.AutoID) AND DATEDIFF(" & dateFunc & ", [CurrentDate], NextRun) <= " & tsp & _
            " AND Status =1 AND NextRun <= EndDate AND Frequency <> 'NONE'"


            ' The [CurrentDate] placeholder becomes Now() for DAT connections and GetDate()
            ' otherwise. For example, a DAT connection with the 5-minute filter runs DATEDIFF('n',
            ' Now(), NextRun) <= 5.
            For x = 0 To 2
                If gConType = "DAT" Then
                    oData(x) = oData(x).Replace("[CurrentDate]", "Now()")
                Else
                    oData(x) = oData(x).Replace("[CurrentDate]", "GetDate()")
                End If

                oRs = clsMarsData.GetData(oData(x), ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oRs Is Nothing = False Then
                    Do While oRs.EOF = False
                        ' Every query returns the name first and the ID second, so x alone decides
                        ' the tag prefix and the icon.
                        lsvItem = Me.lsvTaskManager.Items.Add(oRs(0).Value)

                        If x = 0 Then
                            lsvItem.Tag = "Report:" & oRs(1).Value

                            If clsMarsData.IsScheduleBursting(oRs(1).Value) = True Then
                                lsvItem.ImageIndex = 4
                            ElseIf clsMarsData.IsScheduleDynamic(oRs(1).Value, "Report") = True Then
                                lsvItem.ImageIndex = 5
                            Else
                                lsvItem.ImageIndex = 1
                            End If
                        ElseIf x = 1 Then
                            lsvItem.Tag = "Package:" & oRs(1).Value

                            If clsMarsData.IsScheduleDynamic(oRs(1).Value, "Package") = False Then
                                lsvItem.ImageIndex = 0
                            Else
                                lsvItem.ImageIndex = 3
                            End If
                        ElseIf x = 2 Then
                            ' Automations always get icon 2, with no bursting or dynamic check.
                            lsvItem.Tag = "Automation:" & oRs(1).Value
                            lsvItem.ImageIndex = 2
                        End If

                        With lsvItem.SubItems
                            .Add(Convert.ToString(oRs("NextRun").Value))
                            ' Due items have no TaskManager row yet, so this machine's name and
                            ' "Waiting..." are shown in place of a run record.
                            .Add(System.Environment.MachineName)
                            .Add("Waiting...")
                        End With

                        oRs.MoveNext()

                    Loop

                    oRs.Close()
                End If

            Next

            Try
                ' Reselection goes by display text, so two items with the same name resolve to the
                ' first one in list order.
                If Me.oPersist.Length > 0 Then
                    For Each it As ListViewItem In Me.lsvTaskManager.Items
                        If it.Text = Me.oPersist Then
                            it.Selected = True
                            Exit For
                        End If
                    Next
                End If
            Catch ex As Exception : End Try

            ' The BRILETECService registry value selects which info file fills the label. "NONE" is the
            ' default and gives the setup hint. Any other value leaves sInfo empty, so only the
            ' heading is shown.
            Dim SchedulerService As String = oUI.ReadRegistry("BRILETECService", "NONE", False, "")
            Dim sInfo As String = ""

            Select Case SchedulerService.ToLower
                Case "windowsnt"
                    sInfo = ReadTextFromFile(sAppPath & "ntservice.info")
                Case "windowsapp"
                    sInfo = ReadTextFromFile(sAppPath & "bgservice.info")
                Case "none"
                    sInfo = "No scheduler is configured. You can configure the scheduler from Options -> Scheduler"
            End Select

            Me.lblScheduler.Text = "SCHEDULER INFO" & _
            vbCrLf & vbCrLf & _
            sInfo
        Catch ex As Exception
            ' One specific error number ends the method quietly; every other error goes to
            ' _ErrorHandle with the method name and the line taken from the stack trace.
            If Err.Number = -2147217885 Then Exit Sub

            _ErrorHandle(ex.Message, Err.Number, "frmSystemMonitor.ScheduleMonitor", _GetLineNumber(ex.StackTrace), "", False)
        End Try

    End Sub

    ''' <summary>
    ''' Reloads the pending email queue from SendWait, one row per waiting message, showing the
    ''' recipients, CC, subject and the last send attempt with its result.
    ''' </summary>
    Public Sub EmailQueue()
        If Me.IsLoaded = False Then Exit Sub

        Dim lsvItem As ListViewItem
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        Try
            SQL = "SELECT * FROM SendWait"

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' The list is cleared only after the query has returned, so a query that throws leaves
            ' the previous rows in place.
            Me.lsvEmailQueue.Items.Clear()

            If oRs Is Nothing = False Then

                Do While oRs.EOF = False
                    lsvItem = Me.lsvEmailQueue.Items.Add(oRs("sname").Value)

                    With lsvItem
                        ' The tag keeps the queue number, which ties each list item to its
                        ' SendWait row.
                        .Tag = oRs("queuenumber").Value
                        With .SubItems
                            .Add(IsNull(oRs("addresses").Value, ""))
                            .Add(IsNull(oRs("sendcc").Value, ""))
                            .Add(IsNull(oRs("subject").Value, ""))
                            .Add(Convert.ToString(oRs("lastattempt").Value))
                            .Add(IsNull(oRs("lastresult").Value, ""))
                        End With
                    End With

                    oRs.MoveNext()
                Loop

                oRs.Close()
            End If

            oData.DisposeRecordset(oRs)
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)

        End Try


    End Sub

    ''' <summary>
    ''' Reloads the sent-email log sorted by DateSent, oldest first by default.
    ''' </summary>
    Public Sub EmailLog(Optional ByVal OrderBy As String = "ASC")
        If Me.IsLoaded = False Then Exit Sub
        Dim lsvItem As ListViewItem
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        Try
            ' BeginUpdate stops the list from redrawing while the rows are cleared and added;
            ' EndUpdate below draws them all at once.
            Me.lsvLog.BeginUpdate()
            Me.lsvLog.Items.Clear()

            ' Any value other than a case-insensitive "DESC" becomes "ASC", so only those two
            ' words are ever joined into the SQL.
            If String.Compare(OrderBy, "DESC", True) <> 0 Then OrderBy = "ASC"

            SQL = "SELECT * FROM EmailLog ORDER BY DateSent " & OrderBy

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs Is Nothing = False Then

                Do While oRs.EOF = False

                    lsvItem = Me.lsvLog.Items.Add(oRs("schedulename").Value)

                    With lsvItem
                        ' The tag keeps the log ID, which ties each list item to its EmailLog row.
                        .Tag = oRs("logid").Value
                        With .SubItems
                            .Add(oRs("sendto").Value)
                            .Add(oRs("subject").Value)
                            .Add(Convert.ToString(oRs("datesent").Value))
                        End With
                    End With

                    oRs.MoveNext()
                Loop
            End If

            oData.DisposeRecordset(oRs)
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        Finally
            Me.lsvLog.EndUpdate()
        End Try

    End Sub
End Class
