''' <summary>
''' Holds the IDs for one on-demand run; callers set them before calling a run method, since those
''' methods take no arguments and read only these fields.
''' </summary>
Public Class clsMarsThreading
    Public xReportID As Integer = 0
    Public xPackID As Integer = 0
    Public xAutoID As Integer = 0

    Sub New()

    End Sub

    ''' <summary>
    ''' Counts the running briletec.exe processes of this folder that have an empty main window
    ''' title (the windowless engines), then subtracts one; for example, three such processes give
    ''' 2, and none gives -1.
    ''' </summary>
    Public Shared Function GetThreadCount() As Integer
        Dim P As Process
        Dim intCount As Integer = 0


        Dim PS As Process() = AppProcesses.Running(sAppPath, "briletec.exe")

        For Each p In PS
            ' A process whose title cannot be read, such as one that has already exited, throws
            ' here and is left out of the count.
            Try
                If WindowTitles.MainWindowTitle(p) = "" Then
                    intCount += 1
                End If
            Catch : End Try
        Next

        Return intCount - 1
    End Function

    ''' <summary>
    ''' Runs the automation schedule in xAutoID and always ends with the completion message, because
    ''' the result is not checked and no history is written.
    ''' </summary>
    Public Sub AutoScheduleThread()
        Dim oAuto As New clsMarsAutoSchedule

        ' Records the kind and ID of the current run in shared state before execution starts.
        gsID(0) = "Automation"
        gsID(1) = xAutoID

        oAuto.ExecuteAutomationSchedule(xAutoID)

        MessageBox.Show("Schedule execution completed!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

        oAuto = Nothing
    End Sub

    Public Sub BurstingScheduleThread()
        Dim oSchedule As New clsMarsScheduler
        Dim oRpt As New clsMarsReport
        Dim oPrint As New frmSetPrintDate
        Dim ScheduleStatus As Boolean
        Dim nID As Integer

        gsID(0) = "Report"
        gsID(1) = xReportID

        ' Shared start time taken before the run begins, so it covers the whole run.
        ScheduleStart = Now

        ' The print date comes from a new frmSetPrintDate and is passed as the third argument.
        ScheduleStatus = oRpt.RunBurstingSchedule(xReportID, , oPrint.GetPrintDateTime)

        If ScheduleStatus = True Then

            nID = clsMarsScheduler.GetScheduleID(xReportID)

            oSchedule.SetScheduleHistory(True, , xReportID)

            MessageBox.Show("Schedule execution completed!", Application.ProductName, _
                 MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else
            ' The failure entry is built from the shared error globals; for example, a description
            ' "Access denied" with number 53 is stored as "Access denied [53]".
            oSchedule.SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", xReportID)
            ' Unlike the single and dynamic runs, a failed bursting run also passes the error
            ' details to _ErrorHandle.
            _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, gErrorSuggest)
        End If

        ' Resets the main window's busy indicator to "Ready" whether the run succeeded or failed.
        clsMarsUI.MainUI.BusyProgress(0, "Ready", True)

        oRpt = Nothing
        oSchedule = Nothing
    End Sub

    Public Sub DynamicScheduleThread()
        Dim oSchedule As New clsMarsScheduler
        Dim oRpt As New clsMarsReport
        Dim oPrint As New frmSetPrintDate
        Dim ScheduleStatus As Boolean
        Dim nID As Integer

        gsID(0) = "Report"
        gsID(1) = xReportID

        ScheduleStart = Now

        ScheduleStatus = oRpt.RunDynamicSchedule(xReportID, , oPrint.GetPrintDateTime)

        ' Key-value errors are shown before the success check, so they appear even when the run as
        ' a whole succeeded.
        If oRpt.sDynamicError.Length > 0 Then
            Dim oDynMsg As New frmCustomMsg

            oDynMsg.ShowMsg("The following key values returned errors:" & vbCrLf & vbCrLf & _
            oRpt.sDynamicError, "Dynamic Schedule Results")
        End If

        If ScheduleStatus = True Then

            nID = clsMarsScheduler.GetScheduleID(xReportID)

            oSchedule.SetScheduleHistory(True, , xReportID)

            MessageBox.Show("Schedule execution completed!", Application.ProductName, _
                 MessageBoxButtons.OK, MessageBoxIcon.Information)

        Else
            oSchedule.SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", xReportID)
        End If

        clsMarsUI.MainUI.BusyProgress(, "Ready", True)

        oRpt = Nothing
        oSchedule = Nothing
    End Sub

    Public Sub SingleScheduleThread()
        Dim oSchedule As New clsMarsScheduler
        Dim oRpt As New clsMarsReport
        Dim oPrint As New frmSetPrintDate
        Dim ScheduleStatus As Boolean
        Dim nID As Integer

        gsID(0) = "Report"
        gsID(1) = xReportID

        ScheduleStart = Now

        ' Cleared first so that destination failures from an earlier run cannot appear in this
        ' run's results.
        gErrorCollection = ""

        ScheduleStatus = oRpt.RunSingleSchedule(xReportID, False, , , , , , True, , oPrint.GetPrintDateTime)

        If ScheduleStatus = True Then

            nID = clsMarsScheduler.GetScheduleID(xReportID)

            oSchedule.SetScheduleHistory(True, , xReportID)

            ' A successful run may still leave destination failures in gErrorCollection; if so,
            ' they are listed in place of the plain completion message.
            If gErrorCollection = "" Then
                MessageBox.Show("Schedule execution completed!", Application.ProductName, _
                     MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim oMsg As New frmCustomMsg

                oMsg.ShowMsg("Schedule completed with the following destination failures:" & vbCrLf & vbCrLf & _
                gErrorCollection, "Single Schedule Results")
            End If
        Else
            oSchedule.SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", xReportID)
        End If

        clsMarsUI.MainUI.BusyProgress(, "Ready", True)

        oRpt = Nothing
        oSchedule = Nothing
    End Sub

    Public Sub PackageScheduleThread()
        Dim oSchedule As New clsMarsScheduler
        Dim oRpt As New clsMarsReport
        Dim oPrint As New frmSetPrintDate
        Dim ScheduleStatus As Boolean
        Dim nID As Integer

        gsID(0) = "Package"
        gsID(1) = xPackID

        gErrorCollection = ""

        ScheduleStart = Now

        ' Dynamic packages go to RunDynamicPackageSchedule; other packages go to
        ' RunPackageSchedule.
        If clsMarsData.IsScheduleDynamic(xPackID, "Package") = False Then
            ' When xReportID is zero it is left out, and any other value is passed as the fourth
            ' argument of RunPackageSchedule.
            If xReportID = 0 Then
                ScheduleStatus = oRpt.RunPackageSchedule(xPackID, , , , , , , True, oPrint.GetPrintDateTime)
            Else
                ScheduleStatus = oRpt.RunPackageSchedule(xPackID, , , xReportID, , , , True, oPrint.GetPrintDateTime)
            End If
        Else
            ScheduleStatus = oRpt.RunDynamicPackageSchedule(xPackID, , oPrint.GetPrintDateTime)
        End If

        If ScheduleStatus = True Then

            nID = clsMarsScheduler.GetScheduleID(nPackID:=xPackID)

            ' History for packages is keyed by xPackID in the fourth argument, with the report ID
            ' argument left empty.
            oSchedule.SetScheduleHistory(True, , , xPackID)

            If gErrorCollection = "" Then
                MessageBox.Show("Schedule execution completed!", Application.ProductName, _
                     MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Dim oMsg As New frmCustomMsg

                oMsg.ShowMsg("Schedule completed with the following destination failures:" & vbCrLf & vbCrLf & _
                gErrorCollection, "Package Schedule Results")
            End If
        Else
            oSchedule.SetScheduleHistory(False, gErrorDesc & " [" & gErrorNumber & "]", , xPackID)
            _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, gErrorSuggest)
        End If

        clsMarsUI.MainUI.BusyProgress(, "Ready", True)

        oRpt = Nothing
        oSchedule = Nothing
    End Sub

    ''' <summary>
    ''' Shows xReportID through ViewReport with the chosen print date, without setting gsID or
    ''' writing schedule history.
    ''' </summary>
    Public Sub PreviewReport()
        Dim oRpt As New clsMarsReport
        Dim oPrint As New frmSetPrintDate

        oRpt.ViewReport(xReportID, False, , , oPrint.GetPrintDateTime)
    End Sub
End Class
