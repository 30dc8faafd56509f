Imports galsazo
Imports Xunit

''' <summary>
''' A package's merge options, as the package editor opens and saves them.
''' </summary>
Partial Public Class GalsazoTests
    <Fact>
    Public Sub PackageExcelOptionsKeepTheirProtectionWhenSavedAgain()
        StartAsMainDoes()
        Sql("INSERT INTO PackageOptions (OptionID, PackID, PDFSecurity, ProtectExcel, ExcelPassword) VALUES (800, 801, 0, 1, @p0)", _EncryptDBValue("book"))
        ' The edition that the licence step would have set for protected workbooks.
        gnEdition = gEdition.ENTERPRISEPROPLUS
        Try
            WhenShown(Of frmRptOptions)(Sub(f) f.cmdOK.PerformClick())
            Call New frmRptOptions().PackageOptions("XLS", 801)
        Finally
            gnEdition = Nothing
        End Try

        Assert.Equal(1L, CLng(Sql("SELECT ProtectExcel FROM PackageOptions WHERE PackID = 801")))
        Assert.Equal("book", _DecryptDBValue(CStr(Sql("SELECT ExcelPassword FROM PackageOptions WHERE PackID = 801"))))
    End Sub
End Class
