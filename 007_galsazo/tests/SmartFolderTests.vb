' Builds smart folder 600, type ALL, with the single criterion Status = 1, and gives it two Disk
' destinations, each with a subfolder of its own. It then calls the smart report's generation
' directly for 600, with no scheduler process involved. It expects the file named after the custom
' name to appear in both subfolders.
Imports System.IO
Imports galsazo
Imports Xunit

''' <summary>
''' A smart folder's scheduled report, as the scheduler's pass generates it.
''' </summary>
Partial Public Class GalsazoTests
    ''' <summary>
    ''' Two disk destinations: each folder gets the smart folder's file.
    ''' </summary>
    <Fact>
    Public Sub SmartFolderReportReachesEachOfItsDiskDestinations()
        StartAsMainDoes()
        AddDiskSchedule(Now.AddDays(1))
        Sql("INSERT INTO SmartFolders (SmartID, Owner, SmartDesc, SmartName, SmartType) VALUES (600, 'BRILETECAdmin', '', 'Enabled', 'ALL')")
        Sql("INSERT INTO SmartFolderAttr (SmartDefID, SmartColumn, SmartCriteria, SmartID) VALUES (601, 'Status', '= 1', 600)")
        For Each d As Integer In {1, 2}
            Directory.CreateDirectory(Path.Combine(outDir, "d" & d))
            ' For d = 1 and 2 this gives DestinationIDs 602 and 603 and DestOrderIDs 1 and 2.
            ' CustomName "Smart" with the xml format is the Smart.xml checked below, and
            ' OutputPath ends in "/".
            Sql("INSERT INTO DestinationAttr (DestinationID, ReportID, PackID, SmartID, DestinationType, DestinationName, OutputPath, OutputFormat, " &
                "EnabledStatus, DestOrderID, Compress, AppendDateTime, UseDUN, encryptzip, CustomName, CustomExt) " &
                "VALUES (@p0, 0, 0, 600, 'Disk', 'Out', @p1, 'xml (*.xml)', 1, @p2, 0, 0, 0, 0, 'Smart', '')", 601 + d, Path.Combine(outDir, "d" & d) & "/", d)
        Next

        ' ErrorLog is the failure message, so a false result shows what the program logged.
        Assert.True(New frmSmartReport()._GenerateReport(600), ErrorLog())

        Assert.True(File.Exists(Path.Combine(outDir, "d1", "Smart.xml")), ErrorLog())
        Assert.True(File.Exists(Path.Combine(outDir, "d2", "Smart.xml")), ErrorLog())
    End Sub
End Class
