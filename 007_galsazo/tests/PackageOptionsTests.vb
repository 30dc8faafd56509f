Imports galsazo
Imports Xunit

''' <summary>
''' A package's merge options, as the package editor opens and saves them, and the editor's save.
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

    ''' <summary>
    ''' The package editor's OK, when the system database refuses the package's write, keeps the
    ''' window open with what was typed.
    ''' </summary>
    <Fact>
    Public Sub PackageEditorStaysOpenWhenItsSaveFails()
        StartAsMainDoes()
        ' The package editor here without the main window, which an earlier test may have closed.
        oMain = Nothing
        ' As in the editor, the refused write shows the error window, which the user closes.
        gVisible = True
        WhenShown(Of frmError)(Sub(f) f.Close())
        AddDiskSchedule(Now.AddDays(1))
        Sql("INSERT INTO PackageAttr (PackID, PackageName, Parent, Owner, Retry, AssumeFail, CheckBlank, FailOnOne) VALUES (520, 'Regions', 1, 'BRILETECAdmin', 0, 0, 0, 0)")
        Sql("UPDATE ScheduleAttr SET ReportID = 0, PackID = 520, RepeatInterval = '0'")
        Sql("UPDATE DestinationAttr SET ReportID = 0, PackID = 520")
        ' The system database refuses the package's write.
        Sql("CREATE TRIGGER Refused BEFORE UPDATE ON PackageAttr BEGIN SELECT RAISE(ABORT, 'refused'); END")
        Dim closed As Boolean
        ' The user's part: a new name, OK, and Cancel when OK leaves the window open.
        WhenShown(Of frmPackageProp)(Sub(f)
                                         f.txtName.Text = "Regions East"
                                         f.cmdOK.PerformClick()
                                         closed = Not f.Visible
                                         If f.Visible Then f.cmdCancel.PerformClick()
                                     End Sub)

        Call New frmPackageProp().EditPackage(520)
        gVisible = False

        Assert.False(closed, ErrorLog())
    End Sub
End Class
