''' <summary>
''' Walks a folder tree stored in the Folders table, where each row's Parent holds its containing
''' folder, and applies one operation to every schedule under it: run, enable, disable or refresh.
''' Each public method first recurses into all child folders and only then handles the folder's own
''' items, so a subtree is finished bottom-up before its parent. A folder's items are found by kind
''' through the Parent column of ReportAttr, PackageAttr, AutomationAttr and EventAttr6. Every
''' recursive call drives the shared busy indicator to its own final "Ready" step, so the bar
''' restarts for each folder visited.
''' </summary>
Public Class clsFolders
    ''' <summary>
    ''' Shared by all methods and by every recursive call, so progress steps from nested folders and
    ''' from the parent land on the same indicator.
    ''' </summary>
    Dim oUI As New clsMarsUI

    ''' <summary>
    ''' Runs every schedule in nFolderID and its descendants. Success or failure is written to
    ''' schedule history for report and package schedules only; automation and event schedules run
    ''' without a history entry here. Example: if folder 5 contains folder 7, ExecuteFolder(7) runs
    ''' and reaches "Ready" before any schedule of folder 5 starts.
    ''' </summary>
    Public Sub ExecuteFolder(ByVal nFolderID As Integer)
        Dim oData As New clsMarsData
        Dim oRe As New clsMarsReport
        Dim blnok As Boolean = False
        Dim oRs As ADODB.Recordset
        Dim oSched As New clsMarsScheduler
        ' Built once and reused for the package, automation and event queries, which filter only
        ' on Parent. The report queries build their own filter so they can add the Dynamic flag.
        Dim oWhere As String = " WHERE Parent =" & nFolderID

        ' Child folders are processed while this forward-only recordset stays open. Each recursive
        ' call opens and closes its own recordsets.
        oRs = clsMarsData.GetData("SELECT FolderID FROM Folders WHERE Parent =" & nFolderID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs.EOF = False Then

            Do While oRs.EOF = False
                ExecuteFolder(oRs(0).Value)
                oRs.MoveNext()
            Loop

        End If

        oRs.Close()


        oUI.BusyProgress(20, "Executing single schedule...", False)

        ' Reports with Dynamic = 0 go through RunSingleSchedule here, and those with Dynamic = 1
        ' go through RunDynamicSchedule below. A report with any other Dynamic value is run by
        ' neither pass.
        oRs = clsMarsData.GetData("SELECT ReportID FROM ReportAttr WHERE Dynamic = 0 AND Parent =" & nFolderID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Do While oRs.EOF = False
            blnok = oRe.RunSingleSchedule(oRs(0).Value, False, False, "", "", "", "", True, False, "")

            If blnok = False Then
                ' On failure the history text is taken from the global gErrorDesc, whatever the
                ' run call last left there. Reports pass their ID in the third argument, while
                ' packages below pass theirs in the fourth.
                oSched.SetScheduleHistory(False, gErrorDesc, oRs(0).Value, 0, 0, 0)
            ElseIf blnok = True Then
                oSched.SetScheduleHistory(True, "", oRs(0).Value, 0, 0, 0)
            End If

            oRs.MoveNext()
        Loop

        oRs.Close()

        oUI.BusyProgress(40, "Executing dynamic schedules...", False)

        oRs = clsMarsData.GetData("SELECT ReportID FROM ReportAttr WHERE Dynamic = 1 AND Parent =" & nFolderID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Do While oRs.EOF = False
            blnok = oRe.RunDynamicSchedule(oRs(0).Value, False, "")

            If blnok = False Then
                oSched.SetScheduleHistory(False, gErrorDesc, oRs(0).Value, 0, 0, 0)
            ElseIf blnok = True Then
                oSched.SetScheduleHistory(True, "", oRs(0).Value, 0, 0, 0)
            End If

            oRs.MoveNext()
        Loop

        oRs.Close()

        oUI.BusyProgress(60, "Executing package schedules...", False)
        oRs = clsMarsData.GetData("SELECT PackID, Dynamic FROM PackageAttr" & oWhere, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Do While oRs.EOF = False
            ' IsNull maps a null to "" and the value is then compared as text. A null, or any
            ' value other than "1", takes the ordinary package route.
            If IsNull(oRs(1).Value, "") = "1" Then
                blnok = oRe.RunDynamicPackageSchedule(oRs(0).Value, False, "")
            Else
                blnok = oRe.RunPackageSchedule(oRs(0).Value, False, "", 0, False, Nothing, False, True, "")
            End If

            If blnok = False Then
                oSched.SetScheduleHistory(False, gErrorDesc, 0, oRs(0).Value, 0, 0)
            ElseIf blnok = True Then
                oSched.SetScheduleHistory(True, "", 0, oRs(0).Value, 0, 0)
            End If

            oRs.MoveNext()
        Loop

        oRs.Close()

        oUI.BusyProgress(80, "Executing automation schedules...", False)
        oRs = clsMarsData.GetData("SELECT AutoID FROM AutomationAttr" & oWhere, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Dim oAuto As New clsMarsAutoSchedule

        Do While oRs.EOF = False
            ' No result is checked or recorded for automation schedules.
            oAuto.ExecuteAutomationSchedule(oRs(0).Value)

            oRs.MoveNext()
        Loop

        oRs.Close()

        oUI.BusyProgress(90, "Executing event-based schedules...", False)

        oRs = clsMarsData.GetData("SELECT EventID FROM EventAttr6" & oWhere, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Dim oBurst As New clsMarsEvent

        Do While oRs.EOF = False
            ' Called on the class itself, with the EventAttr6 ID as the only input.
            clsMarsEvent.RunEvents6(oRs(0).Value)

            oRs.MoveNext()
        Loop

        oRs.Close()

        oUI.BusyProgress(100, "Ready", True)
    End Sub

    ''' <summary>
    ''' Sets Status = 1 on the schedules of this folder and all its descendants. Reports are matched
    ''' whatever their Dynamic flag.
    ''' </summary>
    Public Sub EnableFolder(ByVal nFolderID As Integer)
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim SQL As String

        oRs = clsMarsData.GetData("SELECT FolderID FROM Folders WHERE Parent =" & nFolderID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs.EOF = False Then

            Do While oRs.EOF = False
                EnableFolder(oRs(0).Value)
                oRs.MoveNext()
            Loop

        End If

        oRs.Close()

        oUI.BusyProgress(20, "Processing single schedules...", False)

        ' ScheduleAttr rows are tied to their owner by ReportID, PackID or AutoID, so each kind
        ' needs its own subquery on Parent. Event schedules carry Status themselves and are
        ' updated directly by Parent.
        SQL = "UPDATE ScheduleAttr SET Status = 1 " & _
        "WHERE ReportID IN (SELECT ReportID FROM ReportAttr WHERE Parent = " & nFolderID & ")"

        clsMarsData.WriteData(SQL, True, False)

        oUI.BusyProgress(40, "Processing package schedules...", False)

        SQL = "UPDATE ScheduleAttr SET Status = 1 " & _
        "WHERE PackID IN (SELECT PackID FROM PackageAttr WHERE Parent = " & nFolderID & ")"

        clsMarsData.WriteData(SQL, True, False)

        oUI.BusyProgress(60, "Processing automation schedules...", False)

        SQL = "UPDATE ScheduleAttr SET Status = 1 " & _
        "WHERE AutoID IN (SELECT AutoID FROM AutomationAttr WHERE Parent = " & nFolderID & ")"

        clsMarsData.WriteData(SQL, True, False)

        oUI.BusyProgress(80, "Processing event-based schedules...", False)

        SQL = "UPDATE EventAttr6 SET Status = 1 " & _
        "WHERE Parent =" & nFolderID

        clsMarsData.WriteData(SQL, True, False)

        oUI.BusyProgress(100, "Ready", True)

    End Sub

    ''' <summary>
    ''' Same as EnableFolder except it writes Status = 0. The four updates run in the same order,
    ''' after the children are done.
    ''' </summary>
    Public Sub DisableFolder(ByVal nFolderID As Integer)
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim SQL As String

        oRs = clsMarsData.GetData("SELECT FolderID FROM Folders WHERE Parent =" & nFolderID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs.EOF = False Then

            Do While oRs.EOF = False
                DisableFolder(oRs(0).Value)
                oRs.MoveNext()
            Loop

        End If

        oRs.Close()

        oUI.BusyProgress(20, "Processing single schedules...", False)

        SQL = "UPDATE ScheduleAttr SET Status = 0 " & _
        "WHERE ReportID IN (SELECT ReportID FROM ReportAttr WHERE Parent = " & nFolderID & ")"

        clsMarsData.WriteData(SQL, True, False)

        oUI.BusyProgress(40, "Processing package schedules...", False)

        SQL = "UPDATE ScheduleAttr SET Status = 0 " & _
        "WHERE PackID IN (SELECT PackID FROM PackageAttr WHERE Parent = " & nFolderID & ")"

        clsMarsData.WriteData(SQL, True, False)

        oUI.BusyProgress(60, "Processing automation schedules...", False)

        SQL = "UPDATE ScheduleAttr SET Status = 0 " & _
        "WHERE AutoID IN (SELECT AutoID FROM AutomationAttr WHERE Parent = " & nFolderID & ")"

        clsMarsData.WriteData(SQL, True, False)

        oUI.BusyProgress(80, "Processing event-based schedules...", False)

        SQL = "UPDATE EventAttr6 SET Status = 0 " & _
        "WHERE Parent =" & nFolderID

        clsMarsData.WriteData(SQL, True, False)

        oUI.BusyProgress(100, "Ready", True)
    End Sub

    ''' <summary>
    ''' Calls RefreshReport for each report directly in this folder and for each report belonging to
    ''' one of its packages, after doing the same for every child folder.
    ''' </summary>
    Public Sub RefreshFolder(ByVal nFolderID As Integer)
        Dim oData As New clsMarsData
        Dim oRe As New clsMarsReport
        Dim oRs As ADODB.Recordset
        Dim sID As String

        oRs = clsMarsData.GetData("SELECT FolderID FROM Folders WHERE Parent =" & nFolderID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs.EOF = False Then

            Do While oRs.EOF = False
                RefreshFolder(oRs(0).Value)
                oRs.MoveNext()
            Loop

        End If

        oRs.Close()

        oRs = clsMarsData.GetData("SELECT ReportID FROM ReportAttr WHERE Parent =" & nFolderID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        oUI.BusyProgress(40, "Refreshing single schedules...", False)

        ' An error in this stage is reported and ends the call for this folder, so its packages
        ' are skipped and its final "Ready" step is not shown. A parent call catches nothing from
        ' it and continues with its own items.
        Try
            Do While oRs.EOF = False
                oRe.RefreshReport(oRs(0).Value, "")
                oRs.MoveNext()
            Loop

            oRs.Close()
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            If oRs IsNot Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
            Exit Sub
        End Try

        oRs = clsMarsData.GetData("SELECT PackID FROM PackageAttr WHERE Parent =" & nFolderID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        oUI.BusyProgress(80, "Refreshing packages...", False)

        Try
            Do While oRs.EOF = False
                Dim oTemp As ADODB.Recordset

                ' Reports in a package are found by their PackID rather than by Parent.
                oTemp = clsMarsData.GetData("SELECT ReportID FROM ReportAttr WHERE PackID =" & _
                    oRs(0).Value, ADODB.CursorTypeEnum.adOpenForwardOnly)

                Do While oTemp.EOF = False
                    oRe.RefreshReport(oTemp(0).Value, "")
                    oTemp.MoveNext()
                Loop

                oTemp.Close()

                oRs.MoveNext()
            Loop

            oRs.Close()
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            If oRs IsNot Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
            Exit Sub
        End Try

        ' The progress value here is 0, while the other methods finish at 100. The final True
        ' argument matches their closing call.
        oUI.BusyProgress(0, "Ready", True)
    End Sub
End Class
