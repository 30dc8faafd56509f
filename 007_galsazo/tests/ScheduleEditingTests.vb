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
End Class
