Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports galsazo
Imports Xunit

Partial Public Class GalsazoTests
    <Fact>
    Public Sub DockPropertiesOpensTheScheduleSelectedInTheExplorer()
        StartAsMainDoes()
        ' Main's next step for the editor, before the edition step: the report engine the properties window opens the report with.
        _CreateCrystal()
        AddDiskSchedule(Now.AddDays(1))
        ' The rest of what the schedule wizard writes and the properties window reads.
        Sql("UPDATE ScheduleAttr SET RepeatInterval = '0.25' WHERE ScheduleID = 501")
        AddAdminOfAnInstalledSystem()
        ShowEditor()
        Try
            Dim oWin As frmWindow = oWindow(0)
            oWin.tvFolders.SelectedNode = oWin.tvFolders.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Daily")
            Pump()
            Assert.False(oMain.dock.btnProperties.Enabled)

            oWin.lsvWindow.Items.Cast(Of ListViewItem).First(Function(n) n.Text = "Daily Sales").Selected = True
            Pump()
            Assert.True(oMain.dock.btnProperties.Enabled)
            Assert.True(oMain.dock.btnDesign.Enabled)

            ' The user's click on the dock's Properties button; the window it opens is read and closed.
            Dim shown As String = Nothing
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   Dim f As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal)
                                   If f Is Nothing Then Return
                                   t.Stop()
                                   shown = f.Text
                                   f.Close()
                               End Sub
            t.Start()
            Dim button As Control = oMain.dock.Controls.Find("btnProperties", True).Single()
            GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(button, {New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0)})
            t.Stop()

            Assert.Equal("Single Report Schedule Properties - Daily Sales", shown)
        Finally
            oMain.Close()
            oMain.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub OtherChoresRecacheADueRefreshOnceUntilItsNextRun()
        File.WriteAllText(Path.Combine(dir, "crdlive.config"), "<settings><setting name=""XML Trans""><value>1</value></setting>" &
                          "<setting name=""AutoRefresh""><value>1</value></setting><setting name=""ErrorHandle""><value>log</value></setting></settings>")
        AddDiskSchedule(Now.AddDays(1))
        ' The cache is a copy of its own, so the refresh's removal of the old cache keeps the original.
        Sql("UPDATE ReportAttr SET CachePath = @p0 WHERE ReportID = 500", Path.Combine(outDir, "old.rpt"))
        Sql("INSERT INTO RefresherAttr (RefreshID, Frequency, NextRun, ObjectID, objectname, ObjectType, repeatevery, StartTime) " &
            "VALUES (600, 'Daily', @p0, 500, 'Daily Sales', 'Report', 1, '08:00:00')", Now.AddMinutes(-5).ToString("yyyy-MM-dd HH:mm:ss"))

        RunEngine("!xo")

        Assert.False(TypeOf Sql("SELECT LastRefreshed FROM ReportAttr WHERE ReportID = 500") Is DBNull, ErrorLog())
        Assert.Equal(Now.Date.AddDays(1).AddHours(8), CDate(Sql("SELECT NextRun FROM RefresherAttr WHERE RefreshID = 600")))

        Sql("UPDATE ReportAttr SET LastRefreshed = NULL WHERE ReportID = 500")
        RunEngine("!xo")

        Assert.IsType(Of DBNull)(Sql("SELECT LastRefreshed FROM ReportAttr WHERE ReportID = 500"))
    End Sub

    <Fact>
    Public Sub DateRemovedFromASavedCalendarStaysRemovedAndItsCustomScheduleTakesTheNextDate()
        StartAsMainDoes()
        AddDiskSchedule(Now.AddDays(1))
        Sql("UPDATE ScheduleAttr SET Frequency = 'Custom', CalendarName = 'Holidays' WHERE ScheduleID = 501")
        ' The edition that the licence step would have set for custom calendars.
        gnEdition = gEdition.ENTERPRISEPRO
        Try
            ' The user's part: pick today and the next two weeks, OK, and close the message that it is
            ' saved (captioned with the program's product name); then in Edit, click next week to remove it.
            For Each dates As Date() In {({Today, Today.AddDays(7), Today.AddDays(14)}), ({Today.AddDays(7)})}
                WhenShown(Of frmAddCalendar)(Sub(f)
                                                 For Each d As Date In dates
                                                     f.oCal.SetDate(d)
                                                 Next
                                                 f.cmdOK.PerformClick()
                                             End Sub)
                WhenShown(Of Form)(Sub(f) f.Close(), "briletec")
                Assert.Equal("Holidays", New frmAddCalendar().AddCalendar("Holidays"))
            Next
        Finally
            gnEdition = Nothing
        End Try

        Assert.Equal(Today.AddDays(14), CDate(Sql("SELECT NextRun FROM ScheduleAttr WHERE ScheduleID = 501")).Date)
    End Sub

    <Fact>
    Public Sub CalendarRenamedInItsDialogStaysTheCalendarOfItsSchedule()
        StartAsMainDoes()
        AddDiskSchedule(Now.AddDays(1))
        Sql("UPDATE ScheduleAttr SET Frequency = 'Custom', CalendarName = 'Holidays' WHERE ScheduleID = 501")
        Sql("INSERT INTO CalendarAttr (CalendarID, CalendarDate, CalendarName) VALUES (610, @p0, 'Holidays')", Today.AddDays(7).ToString("yyyy-MM-dd"))
        gnEdition = gEdition.ENTERPRISEPRO
        Try
            ' The user's part: in Edit, the new name, OK, and close the message that it is saved.
            WhenShown(Of frmAddCalendar)(Sub(f)
                                             f.cmbName.Text = "Bank Holidays"
                                             f.cmdOK.PerformClick()
                                         End Sub)
            WhenShown(Of Form)(Sub(f) f.Close(), "briletec")
            Assert.Equal("Bank Holidays", New frmAddCalendar().AddCalendar("Holidays"))
        Finally
            gnEdition = Nothing
        End Try

        Assert.Equal("Bank Holidays", CStr(Sql("SELECT CalendarName FROM ScheduleAttr WHERE ScheduleID = 501")))
        Assert.Equal(Today.AddDays(7), CDate(Sql("SELECT NextRun FROM ScheduleAttr WHERE ScheduleID = 501")).Date)
    End Sub

    <Fact>
    Public Sub PropertiesKeepTheScheduleChangeOfAWizardMadeSchedule()
        StartAsMainDoes()
        _CreateCrystal()
        AddAdminOfAnInstalledSystem()
        ShowEditor()
        Try
            ' The user's part: the folder from the folder picker, the name, the report that the Open
            ' dialog gives, a Disk destination (the row the destination window saves), Next to the
            ' end and Finish.
            WhenShown(Of frmSingleScheduleWizard)(Sub(f)
                                                      ' Load ends by putting the end 100 years ahead (it lets events through before
                                                      ' that); until then the next tick tries again.
                                                      Assert.True(f.UcSet.EndDate.Value > Now.AddYears(99))
                                                      WhenShown(Of frmFolders)(Sub(d)
                                                                                   d.tvFolders.SelectedNode = d.tvFolders.Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Daily")
                                                                                   d.cmdOK.PerformClick()
                                                                               End Sub)
                                                      f.cmdLoc.PerformClick()
                                                      f.txtName.Text = "Wizard Sales"
                                                      f.txtDBLoc.Text = report
                                                      f.cmdNext.Enabled = True
                                                      Sql("INSERT INTO DestinationAttr (DestinationID, ReportID, PackID, SmartID, DestinationType, DestinationName, OutputPath, " &
                                                          "OutputFormat, EnabledStatus, DestOrderID) VALUES (502, 99999, 99999, 99999, 'Disk', 'Out', @p0, 'Acrobat Format (*.pdf)', 1, 0)", outDir & "/")
                                                      f.UcDest.LoadAll()
                                                      For i As Integer = 1 To 6
                                                          f.cmdNext.PerformClick()
                                                      Next
                                                      f.cmdFinish.PerformClick()
                                                  End Sub)
            Call New frmSingleScheduleWizard().ShowDialog(oMain)
            Dim id As Integer = CInt(Sql("SELECT ReportID FROM ReportAttr WHERE ReportTitle = 'Wizard Sales'"))

            ' Properties, as the dock opens them: Weekly, then OK.
            WhenShown(Of frmSingleProp)(Sub(f)
                                            f.ucUpdate.optWeekly.Checked = True
                                            f.cmdOK.PerformClick()
                                        End Sub)
            Call New frmSingleProp().EditSchedule(id)

            Assert.Equal("Weekly", Sql("SELECT Frequency FROM ScheduleAttr WHERE ReportID = @p0", id))
        Finally
            oMain.Close()
            oMain.Dispose()
        End Try
    End Sub
End Class
