''' <summary>
''' Handles clicks from the floating toolbar's buttons, each of which opens another form of the
''' program or hands a file or address to the shell. Most handlers first call
''' clsMarsSecurity._HasGroupAccess with a permission name and return quietly if it is refused, so
''' no form is created. Wizards and options open modally with MarsGlobal.oMain as owner. The
''' calendar and address book open as MDI children of that main form, and the system monitor opens
''' modeless. The properties and design buttons act on the first selected item of a window's list
''' view, whose Tag is read as "type:id".
''' </summary>
Public Class frmDock

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnOptions.Click
        If clsMarsSecurity._HasGroupAccess("Options") = False Then Exit Sub

        Dim oOptions As New frmOptions

        oOptions.ShowDialog(MarsGlobal.oMain)
    End Sub

    Private Sub btnSystemMonitor_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnSystemMonitor.Click
        If clsMarsSecurity._HasGroupAccess("System Monitor") = False Then Exit Sub

        Dim oForm As New frmSystemMonitor

        oForm.Show()
    End Sub

    Private Sub btnProperties_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnProperties.Click
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub

        Dim nID As Integer
        Dim ScheduleType As String
        Dim oWindow As frmWindow
        Dim oView As ListView

        ' The window is picked from the MarsGlobal.oWindow collection using
        ' MarsGlobal.nWindowCurrent as the index.
        oWindow = MarsGlobal.oWindow(MarsGlobal.nWindowCurrent)
        oView = oWindow.lsvWindow

        ' With nothing selected there is no Tag to read, so the handler opens nothing.
        If oView.SelectedItems.Count = 0 Then Exit Sub

        ' The Tag is split on the colon. For "report:42", part 0 "report" chooses the editor and
        ' part 1 "42" becomes nID through implicit conversion. A Tag with no colon makes index 1
        ' throw.
        ScheduleType = Convert.ToString(oView.SelectedItems(0).Tag).Split(":")(0)
        nID = Convert.ToString(oView.SelectedItems(0).Tag).Split(":")(1)

        ' The type is lowered first, so the match ignores case. A type not listed below falls
        ' through and nothing opens.
        Select Case ScheduleType.ToLower
            Case "package"
                Dim oProp As New frmPackageProp
                oProp.EditPackage(nID)
            Case "report"
                Dim oProp As New frmSingleProp
                oProp.EditSchedule(nID)
            Case "automation"
                Dim oProp As New frmAutoProp
                oProp.EditSchedule(nID)
            Case "event"
                Dim oProp As New frmEventProp
                oProp.EditSchedule(nID)
            Case "packed report"
                Dim oProp As New frmPackedReport
                oProp.EditReport(nID)
        End Select
    End Sub

    Private Sub btnDesign_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnDesign.Click
        Dim nID As Integer
        ' The list view here comes from the window indexed by MarsGlobal.nWindowCurrent.
        Dim oView As ListView = MarsGlobal.oWindow(MarsGlobal.nWindowCurrent).lsvWindow

        If oView.SelectedItems.Count = 0 Then Exit Sub

        ' Only the id half of the same "type:id" Tag is used. CInt throws if that part is not
        ' numeric.
        nID = CInt(oView.SelectedItems(0).Tag.Split(":")(1))

        Dim oReports As New clsMarsReport

        oReports.DesignReport(nID)
    End Sub

    Private Sub btnCalendar_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnCalendar.Click
        If clsMarsSecurity._HasGroupAccess("Custom Calendar") = False Then Exit Sub

        Dim oForm As New frmCalendarExplorer

        ' MdiParent is set before Show so the explorer opens inside the main form rather than as
        ' its own top-level window.
        oForm.MdiParent = MarsGlobal.oMain
        oForm.Show()

    End Sub
    Private Sub btnAddressBook_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnAddressBook.Click
        Dim oForm As New frmAddressBook

        oForm.MdiParent = MarsGlobal.oMain
        oForm.Show()
    End Sub

    Private Sub btnSingle_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnSingle.Click
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub

        Dim oWizard As New frmSingleScheduleWizard

        ' ShowDialog with oMain as owner blocks here until the wizard closes and keeps it above
        ' the main form.
        oWizard.ShowDialog(MarsGlobal.oMain)
    End Sub

    Private Sub btnPackage_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnPackage.Click
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub

        Dim oWizard As New frmPackWizard

        oWizard.ShowDialog(MarsGlobal.oMain)
    End Sub

    Private Sub btnDynamic_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnDynamic.Click
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub

        Dim oForm As New frmDynamicSchedule

        oForm.ShowDialog(MarsGlobal.oMain)
    End Sub

    Private Sub btnDynamicPackage_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnDynamicPackage.Click
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub

        Dim oForm As New frmDynamicPackage

        ' This dialog is shown without an owner form.
        oForm.ShowDialog()
    End Sub

    Private Sub btnAutomation_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnAutomation.Click
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub

        Dim oForm As New frmAutoScheduleWizard

        oForm.ShowDialog(MarsGlobal.oMain)
    End Sub

    Private Sub btnEvent_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnEvent.Click
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub

        Dim oForm As New frmEventWizard6

        oForm.ShowDialog(MarsGlobal.oMain)
    End Sub

    Private Sub btnBursting_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnBursting.Click
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub

        Dim oForm As New frmBurstSchedule

        oForm.ShowDialog(MarsGlobal.oMain)
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnHelp.Click
        Try
            ' The help file name is appended straight to sAppPath, so that path must already end
            ' with a separator. The empty Catch ignores any failure to open the file.
            Process.Start(MarsGlobal.sAppPath & "briletec.chm")
        Catch

        End Try
    End Sub

    Private Sub btnForums_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnForums.Click
        ' The shell opens this address in the default browser. Unlike the help button, a failure
        ' here is not caught.
        Process.Start("http://www.selretor.com/userforum.htm")
    End Sub

    Private Sub btnKbase_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnKbase.Click
        Process.Start("http://www.selretor.com/knownissues.htm")
    End Sub

    Private Sub btnHowTo_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnHowTo.Click
        Process.Start("http://www.selretor.com/briletec/demos/briletec_demos.htm")
    End Sub
End Class
