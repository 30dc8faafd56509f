Imports System.Windows.Forms
Imports galsazo
Imports Xunit

''' <summary>
''' The schedule pages' checks before a save, and the order of an event's reports.
''' </summary>
Partial Public Class GalsazoTests
    <Fact>
    Public Sub HourlyRepeatWithACustomFrequencyStillNeedsItsCalendar()
        ' The edition that the licence step would have set for custom calendars.
        gnEdition = gEdition.ENTERPRISEPRO
        Try
            ' Repeating from 09:00 until 17:00, on a custom calendar not yet chosen.
            Dim wizard As New ucScheduleSet
            wizard.RunAt.Value = Today.AddHours(9)
            wizard.RepeatUntil.Value = Today.AddHours(17)
            wizard.chkRepeat.Checked = True
            wizard.optCustom.Checked = True
            Dim props As New ucScheduleUpdate
            props.RunAt.Value = Today.AddHours(9)
            props.RepeatUntil.Value = Today.AddHours(17)
            props.chkRepeat.Checked = True
            props.optCustom.Checked = True

            Assert.False(wizard.ValidateSchedule())
            Assert.False(props.ValidateSchedule(New DevComponents.DotNetBar.TabControl))
        Finally
            gnEdition = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub MovingAnEventsReportKeepsTheOneBasedOrder()
        StartAsMainDoes()
        For Each r In {New With {.ID = 801, .Title = "First"}, New With {.ID = 802, .Title = "Second"}, New With {.ID = 803, .Title = "Third"}}
            Sql("INSERT INTO ReportAttr (ReportID, ReportTitle, Parent, PackID, PackOrderID) VALUES (@p0, @p1, 0, 800, @p2)", r.ID, r.Title, r.ID - 800)
        Next
        Dim page As New ucReports With {.m_MasterID = 800}
        Using host As New Form
            host.Controls.Add(page)
            host.Show()
            page.LoadReports()

            ' The third up, then the first down, as the buttons beside the list do.
            page.lsvReports.Items(2).Selected = True
            page.cmdUp.PerformClick()
            page.lsvReports.Items(0).Selected = True
            page.cmdDown.PerformClick()

            Assert.Equal({"Third", "First", "Second"}, page.lsvReports.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
        End Using
        Assert.Equal(1L, Sql("SELECT PackOrderID FROM ReportAttr WHERE ReportID = 803"))
        Assert.Equal(3L, Sql("SELECT PackOrderID FROM ReportAttr WHERE ReportID = 802"))
    End Sub

    ''' <summary>
    ''' A schedule's parameters: one set as Null, then another chosen, which shows and keeps its own
    ''' value, and only the first is saved as Null.
    ''' </summary>
    <Fact>
    Public Sub ParameterSetAsNullStaysWithThatParameter()
        IO.File.WriteAllText(report, "Title=Sales" & vbLf & "Parameter=Region;String" & vbLf & "Parameter=Year;Number" & vbLf)
        StartAsMainDoes()
        _CreateCrystal()
        Dim yearShownNull As Boolean = True
        ' The user's part: Region, Set as Null, then Year, then OK.
        WhenShown(Of frmParameters)(Sub(f)
                                        f.lsvParameters.Items(0).Selected = True
                                        f.chkNull.Checked = True
                                        f.lsvParameters.Items(0).Selected = False
                                        f.lsvParameters.Items(1).Selected = True
                                        yearShownNull = f.chkNull.Checked
                                        f.cmdOK.PerformClick()
                                    End Sub)

        Using f As New frmParameters With {.oRpt = oApp.OpenReport(report), .sParName = {"Region", "Year"}, .sParValue = {"North", "2024"},
                                           .sParType = {"0", "0"}, .sParValue2 = {"", ""}}
            f.SetParameters(500)
        End Using

        Assert.False(yearShownNull)
        Assert.Equal("Region:1,Year=2024:0", CStr(Sql("SELECT group_concat(ParName || CASE WHEN ParNull = 1 THEN '' ELSE '=' || ParValue END || ':' || ParNull) " &
                                                      "FROM (SELECT * FROM ReportParameter WHERE ReportID = 500 ORDER BY ParID)")))
    End Sub
End Class
