Imports galsazo
Imports Xunit

Partial Public Class GalsazoTests
    ''' <summary>
    ''' OK on a subreport's login dialog replaces that subreport's stored login only, also where its
    ''' name holds an underscore.
    ''' </summary>
    <Fact>
    Public Sub SubReportLoginKeepsTheLoginsOfOtherSubreports()
        StartAsMainDoes()
        Sql("INSERT INTO SubReportLogin (SubLoginID, ReportID, SubName, RptServer, RptDatabase, RptUserID, RptPassword) VALUES (801, 500, 'Sub_1', '', '', '', '')")
        Sql("INSERT INTO SubReportLogin (SubLoginID, ReportID, SubName, RptServer, RptDatabase, RptUserID, RptPassword) VALUES (802, 500, 'SubX1', 'db', 'sales', 'sa', '')")
        WhenShown(Of frmSubReportLogin)(Sub(f) f.cmdOK.PerformClick())

        Call New frmSubReportLogin()._SetSubLogin("Sub_1", 500)

        Assert.Null(Sql("SELECT SubName FROM SubReportLogin WHERE SubLoginID = 801"))
        Assert.Equal("SubX1", CStr(Sql("SELECT SubName FROM SubReportLogin WHERE SubLoginID = 802")))
    End Sub
End Class
