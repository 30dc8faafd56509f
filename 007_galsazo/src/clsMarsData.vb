' Reads from and writes to the application's database through ADO, plus housekeeping, schema
' browsing and ID generation. Shared queries run on the global connection gCon, which
' OpenMainDataConnection opens and CloseMainDataConnection clears; GetData reads from it and
' WriteData, called throughout, performs the writes. Much of the SQL is assembled as text and then
' changed for the back end in gConType: "DAT" gets Now() and quoted interval units, and any other
' type gets GetDate() and bare units. The schema helpers that fill a ComboBox open their own ADODB
' connection from a DSN or connection string, independent of gCon. CreateDataID hands out keys
' from a CodeGen counter, and CopyRow uses those keys to duplicate rows.
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.IO

Partial Public Class clsMarsData
    Dim sPath As String
    Dim oRs As ADODB.Recordset
    ''' <summary>
    ''' One shared instance, so the instance methods here can be reached without creating a new
    ''' object.
    ''' </summary>
    Public Shared DataItem As New clsMarsData

    ''' <summary>
    ''' Deletes ThreadManager rows whose EntryDate is 6 or more hours old. Its errors are not shown,
    ''' because WriteData gets False for showing errors.
    ''' </summary>
    Private Shared Sub CleanThreadManager()
        ' [h] and [date] are placeholders replaced below. DAT gets DATEDIFF('h',EntryDate,Now());
        ' any other back end gets DATEDIFF(hh,EntryDate,GetDate()).
        Dim SQL As String = "DELETE FROM ThreadManager WHERE DATEDIFF([h],EntryDate,[date]) >= 6"

        If gConType = "DAT" Then
            SQL = SQL.Replace("[h]", "'h'").Replace("[date]", "Now()")
        Else
            SQL = SQL.Replace("[h]", "hh").Replace("[date]", "GetDate()")
        End If

        clsMarsData.WriteData(SQL, False, False)
    End Sub
    ''' <summary>
    ''' Registers a system ODBC data source by writing its settings under HKLM ODBC.INI. It points
    ''' at the samples .mdb under sAppPath and uses the Access driver DLL from the Windows system
    ''' folder. On Error Resume Next means a failed registry write, for example for lack of rights
    ''' to HKLM, is skipped and the remaining writes are still tried.
    ''' </summary>
    Public Shared Sub CreateSampeDSN()

        'create the ODBC source

        On Error Resume Next

        Dim sSysPath As String

        sSysPath = System.Environment.GetFolderPath(System.Environment.SpecialFolder.System)

        ' The slash is needed so that appending the DLL name forms a valid path, for example
        ' "C:\Windows\system32" becomes "C:\Windows\system32\odbcjt32.dll".
        If sSysPath.EndsWith("\") = False Then sSysPath &= "\"

        clsMarsUI.MainUI.SaveRegistry(Registry.LocalMachine, _
        "SOFTWARE\ODBC\ODBC.INI\BRILETEC Samples", "DBQ", sAppPath & "Samples\sampledb.mdb")

        clsMarsUI.MainUI.SaveRegistry(Registry.LocalMachine, _
        "SOFTWARE\ODBC\ODBC.INI\BRILETEC Samples", "Driver", sSysPath & "odbcjt32.dll")

        clsMarsUI.MainUI.SaveRegistry(Registry.LocalMachine, _
        "SOFTWARE\ODBC\ODBC.INI\BRILETEC Samples", "DriverId", 25)

        clsMarsUI.MainUI.SaveRegistry(Registry.LocalMachine, _
        "SOFTWARE\ODBC\ODBC.INI\BRILETEC Samples", "FIL", "MS Access;")

        clsMarsUI.MainUI.SaveRegistry(Registry.LocalMachine, _
        "SOFTWARE\ODBC\ODBC.INI\BRILETEC Samples", "SafeTransactions", 0)

        clsMarsUI.MainUI.SaveRegistry(Registry.LocalMachine, _
                                      "SOFTWARE\ODBC\ODBC.INI\BRILETEC Samples\Engines\Jet", "MaxBufferSize", 2048)

        clsMarsUI.MainUI.SaveRegistry(Registry.LocalMachine, _
        "SOFTWARE\ODBC\ODBC.INI\BRILETEC Samples\Engines\Jet", "PageTimeout", 5)

        clsMarsUI.MainUI.SaveRegistry(Registry.LocalMachine, _
        "SOFTWARE\ODBC\ODBC.INI\BRILETEC Samples\Engines\Jet", "Threads", 3)

        clsMarsUI.MainUI.SaveRegistry(Registry.LocalMachine, _
        "SOFTWARE\ODBC\ODBC.INI\BRILETEC Samples\Engines\Jet", "UserCommitSync", "Yes")

        ' The source is listed under ODBC Data Sources last, after all of its own values are
        ' written. GetDsns reads this same key to list the sources.
        clsMarsUI.MainUI.SaveRegistry(Registry.LocalMachine, _
        "SOFTWARE\ODBC\ODBC.INI\ODBC Data Sources", "BRILETEC Samples", "Microsoft Access Driver (*.mdb)")


    End Sub

    ''' <summary>
    ''' Checks gCon by opening a one-row query on ReportAttr. On success it returns Nothing. On any
    ''' failure it reports the error and ends the process with End, so the caller never continues on
    ''' a dead connection.
    ''' </summary>
    Private Shared Function TestConnection()
        Try
            Dim oRs As New ADODB.Recordset

            oRs.Open("SELECT TOP 1 * FROM ReportAttr", gCon, ADODB.CursorTypeEnum.adOpenKeyset)

            oRs.Close()
            Return Nothing
        Catch ex As Exception
            _ErrorHandle("BRILETEC has lost connection to your database. BRILETEC will now exit.", -21478000000, _
            "clsMarsData._TestConnection", 29, "Please check your database server and your network then restart your PC and retry.", False)
            End
        End Try

    End Function

    ''' <summary>
    ''' Opens a read-only recordset over gCon. For back ends other than DAT, the connection is
    ''' probed first when RunEditor is set, and that probe can end the process. The cursor type is
    ''' also forced to keyset, so oLock only takes effect for DAT. Any error is swallowed and
    ''' Nothing is returned, which is why callers test the result with Is Nothing.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function GetData(ByVal sQuery As String, _
    Optional ByVal oLock As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenForwardOnly) As ADODB.Recordset
        Dim oRs As New ADODB.Recordset

        Try

            If gConType <> "DAT" And RunEditor = True Then
                TestConnection()
            End If

            If gConType <> "DAT" Then
                oLock = ADODB.CursorTypeEnum.adOpenKeyset
            End If
            oRs.Open(sQuery, gCon, oLock, ADODB.LockTypeEnum.adLockReadOnly)

            Return oRs

        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Turns sValue into a SQL literal that matches the type of sColumn. It re-queries the
    ''' statement's source as "SELECT * " plus the text from the index FromKeywordIndex returns to
    ''' the end. For example, "SELECT a.Name FROM Cust a" becomes "SELECT * FROM Cust a", and the
    ''' field's ADO type is read from that query.
    ''' </summary>
    Public Shared Function ConvertToFieldType(ByVal SQL As String, ByVal iCon As ADODB.Connection, ByVal sColumn As String, ByVal sValue As Object)
        Try
            Dim nPos, nLen As Integer
            nPos = FromKeywordIndex(SQL)
            nLen = SQL.Length - nPos

            SQL = SQL.Substring(nPos, nLen)

            SQL = "SELECT * " & SQL

            Dim oRs As New ADODB.Recordset
            Dim oField As ADODB.Field
            Dim oType As ADODB.DataTypeEnum

            oRs.Open(SQL, iCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            Try
                ' A qualified name such as "a.Name" becomes "Name". For an unqualified name the
                ' split has no second element, so the exception is caught and the name is kept as
                ' given.
                sColumn = sColumn.Split(".")(1)
            Catch : End Try

            oField = oRs(sColumn)

            oType = oField.Type

            oRs.Close()


            ' Numeric types return the value bare, with null becoming 0. Date types return
            ' ConDateTime output in quotes, with null becoming the current time. Any other type
            ' returns the value escaped by SQLPrepare and quoted, with null becoming ''. For
            ' example, 5 on an integer column gives 5, and a text value gives 'text'.
            Select Case oType
                Case ADODB.DataTypeEnum.adBigInt, ADODB.DataTypeEnum.adDecimal, _
                ADODB.DataTypeEnum.adDouble, ADODB.DataTypeEnum.adInteger, _
                ADODB.DataTypeEnum.adNumeric, ADODB.DataTypeEnum.adSingle, _
                ADODB.DataTypeEnum.adSmallInt, ADODB.DataTypeEnum.adTinyInt, _
                ADODB.DataTypeEnum.adVarNumeric

                    Return IsNull(sValue, 0)
                Case ADODB.DataTypeEnum.adDate, ADODB.DataTypeEnum.adDBDate, _
                ADODB.DataTypeEnum.adDBTime, ADODB.DataTypeEnum.adDBTimeStamp
                    Return "'" & ConDateTime(CDate(IsNull(sValue, Now))) & "'"
                Case Else
                    sValue = SQLPrepare(IsNull(sValue, ""))
                    Return "'" & sValue & "'"
            End Select

        Catch ex As Exception

            ' Fallback when the type lookup fails. Values that Integer.Parse accepts are returned
            ' unquoted, so "42" gives 42. Anything else is quoted, so "4.5" gives '4.5', because
            ' Integer.Parse rejects decimals.
            Try
                Integer.Parse(sValue)
                Return sValue
            Catch
                sValue = SQLPrepare(sValue)

                Return "'" & sValue & "'"
            End Try
        End Try
    End Function

    ''' <summary>
    ''' True only when the report's Bursting value equals "1". A missing row, a null value or a
    ''' failed query (GetData returns Nothing) all give False.
    ''' </summary>
    Public Shared Function IsScheduleBursting(ByVal nID As Integer) As Boolean

        Dim oRs As ADODB.Recordset
        Dim bResult As Boolean

        oRs = clsMarsData.GetData("SELECT Bursting FROM ReportAttr WHERE ReportID =" & nID)

        If oRs Is Nothing Then Return False

        If oRs.EOF = True Then
            oRs.Close()
            Return False
        Else
            If IsNull(oRs(0).Value, "") = "1" Then
                bResult = True
            Else
                bResult = False
            End If
        End If

        oRs.Close()

        Return bResult

    End Function

    ''' <summary>
    ''' The table and key are chosen from sType without regard to case: "report" uses
    ''' ReportAttr.ReportID and "package" uses PackageAttr.PackID. As with bursting, only a Dynamic
    ''' value of "1" gives True. The recordset is closed on every path that opened it.
    ''' </summary>
    Public Shared Function IsScheduleDynamic(ByVal nID As Integer, ByVal sType As String) As Boolean
        Dim oRs As ADODB.Recordset

        Dim sKey As String
        Dim sTable As String

        If sType.ToLower = "report" Then
            sTable = "ReportAttr"
            sKey = "ReportID"
        ElseIf sType.ToLower = "package" Then
            sTable = "PackageAttr"
            sKey = "PackID"
        End If

        oRs = clsMarsData.GetData("SELECT Dynamic FROM " & sTable & " WHERE " & sKey & " =" & nID)

        If oRs Is Nothing Then Return False

        If oRs.EOF = True Then
            oRs.Close()
            Return False
        Else
            If IsNull(oRs(0).Value, "") = "1" Then
                oRs.Close()
                Return True
            Else
                oRs.Close()
                Return False
            End If
        End If

    End Function

    Public Function DisposeRecordset(ByVal oRs As ADODB.Recordset)
        On Error Resume Next

        oRs = Nothing

    End Function

    ''' <summary>
    ''' Builds the INSERT from two comma-separated lists and puts them in verbatim. Every entry in
    ''' sVals must therefore already be a SQL literal, quoted and escaped, in the same order as
    ''' sCols. The statement is echoed to the console, and WriteData's success flag is returned.
    ''' </summary>
    Public Function InsertData(ByVal sTable As String, ByVal sCols As String, _
    ByVal sVals As String, Optional ByVal ShowError As Boolean = True) As Boolean

        Dim SQL As String

        SQL = "INSERT INTO " & sTable & " (" & sCols & ") VALUES (" & sVals & ")"

        Console.WriteLine(SQL)
        Return clsMarsData.WriteData(SQL, ShowError, False)

    End Function

    ''' <summary>
    ''' Makes sure a usable store exists. The connection type (default "DAT") and the connection
    ''' string are read from the registry. For DAT, a missing live data file is made by copying the
    ''' template file beside the executable. For LOCAL, a failed test open runs a helper executable
    ''' with the argument "cdb" and waits for it to exit.
    ''' </summary>
    Public Sub CreateDB()
        Dim oUI As clsMarsUI = New clsMarsUI

        Dim conType As String
        Dim conString As String

        conType = oUI.ReadRegistry("ConType", "DAT", False, "")
        conString = oUI.ReadRegistry("ConString", "", False, "")

        If conType = "DAT" Then
            ' Both file paths are derived by replacing the executable's file name in the
            ' lower-cased executable path, so the data files are expected in the executable's
            ' folder.
            If System.IO.File.Exists(Application.ExecutablePath.ToLower.Replace("briletec.exe", "crdlive.dat")) = False Then
                System.IO.File.Copy(Application.ExecutablePath.ToLower.Replace("briletec.exe", "briletec.dat"), _
                Application.ExecutablePath.ToLower.Replace("briletec.exe", "crdlive.dat"))

                ' NeedsDBUpdate compares this file's text with the executable version. Deleting it
                ' makes the next check report that an update is needed.
                System.IO.File.Delete(Application.StartupPath & "\crdbuild.dll")
            End If
        ElseIf conType = "LOCAL" Then
            Dim oCon As New ADODB.Connection

            Try
                oCon.Open(conString)
                oCon.Close()
            Catch ex As Exception
                Dim oProc As New Process

                With oProc

                    .StartInfo.FileName = Application.StartupPath & "\nineorten.exe"
                    .StartInfo.Arguments = "cdb"
                    .Start()
                    .WaitForExit()

                End With

            End Try
        End If

    End Sub



    ''' <summary>
    ''' Purges history older than the number of days held under each registry key, 14 if the key is
    ''' unset. The groups are single schedules (PackID = 0 and AutoID = 0), package schedules
    ''' (PackID &gt; 0), automatic schedules (AutoID &gt; 0), the email log (by DateSent) and event
    ''' history (by LastFired). On Error Resume Next lets later purges run if one fails.
    ''' </summary>
    Public Sub ClearHistory()
        On Error Resume Next

        Dim nKeep As Integer
        Dim SQL As String
        Dim oUI As clsMarsUI = New clsMarsUI
        Dim sUnit As String

        nKeep = oUI.ReadRegistry("KeepSingle", 14, False, "")

        ' Jet's DATEDIFF takes the interval as a quoted string, while the other dialect takes the
        ' bare keyword d.
        If gConType = "DAT" Then
            sUnit = "'d'"
        Else
            sUnit = "d"
        End If

        '//clear single schedule history
        SQL = "DELETE FROM ScheduleHistory WHERE PackID = 0 AND AutoID = 0 AND DATEDIFF(" & sUnit & ", EntryDate, [CurrentDate]) > " & nKeep

        If gConType = "DAT" Then
            SQL = SQL.Replace("[CurrentDate]", "Now()")
        Else
            SQL = SQL.Replace("[CurrentDate]", "GetDate()")
        End If

        clsMarsData.WriteData(SQL, False, False)

        '//clear package schedule history
        nKeep = oUI.ReadRegistry("KeepPackage", 14, False, "")

        SQL = "DELETE FROM ScheduleHistory WHERE PackID > 0 AND DATEDIFF(" & sUnit & ", EntryDate, [CurrentDate]) > " & nKeep

        If gConType = "DAT" Then
            SQL = SQL.Replace("[CurrentDate]", "Now()")
        Else
            SQL = SQL.Replace("[CurrentDate]", "GetDate()")
        End If

        clsMarsData.WriteData(SQL, False, False)

        '//clear auto schedule history
        nKeep = oUI.ReadRegistry("KeepAuto", 14, False, "")

        SQL = "DELETE FROM ScheduleHistory WHERE AutoID > 0 AND DATEDIFF(" & sUnit & ", EntryDate, [CurrentDate]) > " & nKeep

        If gConType = "DAT" Then
            SQL = SQL.Replace("[CurrentDate]", "Now()")
        Else
            SQL = SQL.Replace("[CurrentDate]", "GetDate()")
        End If

        clsMarsData.WriteData(SQL, False, False)

        '//clear email log
        nKeep = oUI.ReadRegistry("KeepLogs", 14, False, "")

        SQL = "DELETE FROM EmailLog WHERE DATEDIFF(" & sUnit & ", DateSent, [CurrentDate]) > " & nKeep

        If gConType = "DAT" Then
            SQL = SQL.Replace("[CurrentDate]", "Now()")
        Else
            SQL = SQL.Replace("[CurrentDate]", "GetDate()")
        End If

        clsMarsData.WriteData(SQL, False, False)

        '//clear event history
        nKeep = oUI.ReadRegistry("KeepEvent", 14, False, "")

        SQL = "DELETE FROM EventHistory WHERE DATEDIFF(" & sUnit & ", LastFired, [CurrentDate]) > " & nKeep

        If gConType = "DAT" Then
            SQL = SQL.Replace("[CurrentDate]", "Now()")
        Else
            SQL = SQL.Replace("[CurrentDate]", "GetDate()")
        End If

        clsMarsData.WriteData(SQL, False, False)
    End Sub


    ''' <summary>
    ''' Deletes every row keyed by 99999 across the schedule, destination, package and event tables.
    ''' It also sets null PackID and Dynamic values in ReportAttr to 0 and removes read-receipt rows
    ''' whose destination no longer exists. Then it trims ThreadManager and deletes two installer
    ''' files from TEMP. On Error Resume Next keeps the sequence going past any failed statement.
    ''' </summary>
    Public Sub CleanDB()
        On Error Resume Next

        With Me

            .WriteData("DELETE FROM ReportAttr WHERE PackID = 99999", False, False)
            ' The PGPAttr deletes find their rows through DestinationAttr, so they must run before
            ' the DestinationAttr rows with ReportID or PackID 99999 are deleted below, or those
            ' PGPAttr rows would no longer be found.
            .WriteData("DELETE FROM PGPAttr WHERE DestinationID IN (SELECT DestinationID FROM DestinationAttr WHERE ReportID = 99999)", False, False)
            .WriteData("DELETE FROM PGPAttr WHERE DestinationID IN (SELECT DestinationID FROM DestinationAttr WHERE PackID = 99999)", False, False)
            .WriteData("DELETE FROM ReportParameter WHERE ReportID = 99999", False, False)
            .WriteData("DELETE FROM Tasks WHERE ScheduleID = 99999", False, False)
            .WriteData("DELETE FROM DestinationAttr WHERE ReportID = 99999", False, False)
            .WriteData("DELETE FROM DestinationAttr WHERE PackID = 99999", False, False)
            .WriteData("DELETE FROM PrinterAttr WHERE DestinationID = 99999", False, False)
            .WriteData("DELETE FROM ScheduleOptions WHERE ScheduleID = 99999", False, False)
            .WriteData("DELETE FROM DynamicAttr WHERE ReportID = 99999 AND PackID = 99999", False, False)
            .WriteData("DELETE FROM DynamicLink WHERE ReportID = 99999 AND PackID = 99999", False, False)
            .WriteData("UPDATE ReportAttr SET PackID = 0 WHERE PackID IS NULL", False, False)
            .WriteData("UPDATE ReportAttr SET Dynamic = 0 WHERE Dynamic IS NULL", False, False)
            .WriteData("DELETE FROM PackagedReportAttr WHERE PackID = 99999", False, False)
            .WriteData("DELETE FROM ReportOptions WHERE DestinationID = 99999 AND ReportID = 99999", False, False)
            .WriteData("DELETE FROM SubReportParameters WHERE ReportID = 99999", False, False)
            .WriteData("DELETE FROM SubReportParameters WHERE ReportID = 99999", False, False)
            .WriteData("DELETE FROM PackageOptions WHERE PackID = 99999", False, False)
            .WriteData("DELETE FROM BurstingAttr WHERE DestinationID = 99999", False, False)
            .WriteData("DELETE FROM BurstAttr WHERE ReportID = 99999", False, False)
            .WriteData("DELETE FROM ReportTable WHERE ReportID = 99999", False, False)
            .WriteData("DELETE FROM SubReportTable WHERE ReportID = 99999", False, False)
            ' Only this statement passes True, so it is the only one whose failure is shown.
            .WriteData("DELETE FROM EventSubAttr WHERE EventID = 99999", True, False)
            .WriteData("DELETE FROM ReadReceiptsAttr WHERE DestinationID = 99999", False, False)
            .WriteData("DELETE FROM EventConditions WHERE EventID = 99999", False, False)
            ' These orphan deletes run after the DestinationAttr deletes above, so receipts tied
            ' to destinations removed just now are included.
            .WriteData("DELETE FROM ReadReceiptsLog WHERE DestinationID NOT IN (SELECT DestinationID FROM DestinationAttr)", False, False)
            .WriteData("DELETE FROM ReadReceiptsAttr WHERE DestinationID NOT IN (SELECT DestinationID FROM DestinationAttr)", False, False)
            .WriteData("DELETE FROM StampAttr WHERE ForeignID = 99999", False, False)
            .WriteData("DELETE FROM ForwardMailAttr WHERE ConditionID = 99999", False, False)


            CleanThreadManager()

            'clean temp folder

            Dim oSpecDir As String = Environment.GetEnvironmentVariable("TEMP")

            ' File.Delete does not raise for a missing file. Other failures, such as an unset
            ' TEMP, are skipped by On Error Resume Next.
            File.Delete(oSpecDir & "\dotnetfx.exe")
            File.Delete(oSpecDir & "\installer.exe")

        End With

    End Sub

    ''' <summary>
    ''' Fills the combo with "&lt;New&gt;" followed by each system ODBC data source name, which is
    ''' the value name list that CreateSampeDSN adds to. If the key can't be opened, OpenSubKey
    ''' returns Nothing and the loop throws. The exception is caught, leaving only "&lt;New&gt;".
    ''' </summary>
    Public Sub GetDsns(ByVal oCombo As ComboBox)
        Try
            Dim oReg As RegistryKey
            Dim sVal As String

            oReg = Registry.LocalMachine.OpenSubKey("Software\ODBC\ODBC.INI\ODBC Data Sources")

            oCombo.Items.Clear()
            oCombo.Items.Add("<New>")

            For Each sVal In oReg.GetValueNames
                oCombo.Items.Add(sVal)
            Next
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Lists the procedure names of the data source through an ADOX Catalog. The connection is
    ''' closed in Finally whether or not listing succeeded.
    ''' </summary>
    Public Sub GetStoredProcedures(ByVal oCombo As ComboBox, ByVal sDSN As String, Optional ByVal sUserID As String = "", Optional ByVal sPassword As String = "")

        Dim oCon As ADODB.Connection = New ADODB.Connection
        Try
            Dim oProc As ADOX.Catalog = New ADOX.Catalog
            Dim sResult As String

            With oCombo
                .Items.Clear()
            End With

            oCon.Open(sDSN, sUserID, sPassword)

            oProc.ActiveConnection = oCon

            For I As Integer = 0 To oProc.Procedures.Count - 1
                sResult = oProc.Procedures.Item(I).Name

                ' Names of the form "GetOrders;1" are cut to "GetOrders". The test is > 0, so a
                ' semicolon at position 0 leaves the name unchanged.
                If sResult.IndexOf(";") > 0 Then
                    sResult = sResult.Split(";")(0)
                End If

                oCombo.Items.Add(sResult)
            Next

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        Finally
            If oCon.State <> ADODB.ObjectStateEnum.adStateClosed Then oCon.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Lists the tables of a connection string into the combo, adding views when IncludeViews is
    ''' True. When the connection string mentions "excel", entries of type SYSTEM TABLE are listed
    ''' too. Names containing a space or "$" are bracketed so they can go straight into SQL, for
    ''' example "Sheet1$" becomes "[Sheet1$]".
    ''' </summary>
    Public Sub GetTables(ByVal oCombo As ComboBox, _
    ByVal sCon As String, Optional ByVal IncludeViews As Boolean = True)
        Try
            Dim oTable As New ADOX.Table
            Dim oCol As New ADOX.Column
            Dim oCata As New ADOX.Catalog
            Dim oCon As New ADODB.Connection
            Dim sResult As String
            Dim bisExcel As Boolean = False
            Dim sConString As String

            With oCombo
                .Items.Clear()
            End With

            With oCon
                .Open(sCon)

                ' If the provider can't return its connection string, it is treated as empty, so
                ' the Excel rules are not applied.
                Try
                    sConString = .ConnectionString
                Catch
                    sConString = String.Empty
                End Try
            End With

            If sConString.ToLower.IndexOf("excel") > -1 Then bisExcel = True

            oCata.ActiveConnection = oCon

            For Each oTable In oCata.Tables

                If bisExcel = True Then
                    If IncludeViews = True Then
                        If oTable.Type = "TABLE" _
                        Or oTable.Type = "SYSTEM TABLE" Or _
                        oTable.Type = "VIEW" Then

                            ' InStr returns a 1-based position or 0. The "$" test has no > 0, but
                            ' any nonzero position converts to True.
                            If InStr(1, oTable.Name, " ") > 0 Or InStr(1, oTable.Name, "$") Then
                                sResult = "[" & oTable.Name & "]"
                            Else
                                sResult = oTable.Name
                            End If

                            oCombo.Items.Add(sResult)
                        End If
                    Else
                        If oTable.Type = "TABLE" _
                        Or oTable.Type = "SYSTEM TABLE" Then

                            If InStr(1, oTable.Name, " ") > 0 Or InStr(1, oTable.Name, "$") Then
                                sResult = "[" & oTable.Name & "]"
                            Else
                                sResult = oTable.Name
                            End If

                            oCombo.Items.Add(sResult)
                        End If
                    End If
                Else
                    If IncludeViews = True Then
                        If oTable.Type = "TABLE" Or oTable.Type = "VIEW" Then

                            If InStr(1, oTable.Name, " ") > 0 Or InStr(1, oTable.Name, "$") Then
                                sResult = "[" & oTable.Name & "]"
                            Else
                                sResult = oTable.Name
                            End If

                            oCombo.Items.Add(sResult)
                        End If
                    Else
                        If oTable.Type = "TABLE" Then

                            If InStr(1, oTable.Name, " ") > 0 Or InStr(1, oTable.Name, "$") Then
                                sResult = "[" & oTable.Name & "]"
                            Else
                                sResult = oTable.Name
                            End If

                            oCombo.Items.Add(sResult)
                        End If
                    End If
                End If
            Next

            oTable = Nothing
            oCol = Nothing
            oCata = Nothing
            oCon.Close()
            oCon = Nothing

        Catch ex As Exception

            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)

        End Try
    End Sub

    ''' <summary>
    ''' Overload that opens by DSN, user and password and always includes views. The Excel rule for
    ''' SYSTEM TABLE entries is the same as above. Finally closes the connection if it is still open
    ''' after an error.
    ''' </summary>
    Public Sub GetTables(ByVal oCombo As ComboBox, _
    ByVal sDSN As String, _
    ByVal sUserID As String, _
    ByVal sPassword As String)
        Dim oCon As New ADODB.Connection
        Try
            Dim oTable As New ADOX.Table
            Dim oCol As New ADOX.Column
            Dim oCata As New ADOX.Catalog
            Dim sResult As String
            Dim bisExcel As Boolean = False
            Dim sConString As String

            With oCombo
                .Items.Clear()
            End With

            With oCon
                .Open(sDSN, sUserID, sPassword)

                Try
                    sConString = .ConnectionString
                Catch
                    sConString = String.Empty
                End Try
            End With

            If sConString.ToLower.IndexOf("excel") > -1 Then bisExcel = True

            oCata.ActiveConnection = oCon

            For Each oTable In oCata.Tables

                If bisExcel = True Then
                    If oTable.Type = "TABLE" _
                    Or oTable.Type = "SYSTEM TABLE" Or _
                    oTable.Type = "VIEW" Then

                        If InStr(1, oTable.Name, " ") > 0 Or InStr(1, oTable.Name, "$") Then
                            sResult = "[" & oTable.Name & "]"
                        Else
                            sResult = oTable.Name
                        End If

                        oCombo.Items.Add(sResult)
                    End If
                Else
                    If oTable.Type = "TABLE" Or oTable.Type = "VIEW" Then

                        If InStr(1, oTable.Name, " ") > 0 Or InStr(1, oTable.Name, "$") Then
                            sResult = "[" & oTable.Name & "]"
                        Else
                            sResult = oTable.Name
                        End If

                        oCombo.Items.Add(sResult)
                    End If
                End If
            Next

            oTable = Nothing
            oCol = Nothing
            oCata = Nothing
            oCon.Close()
            oCon = Nothing

        Catch ex As Exception

            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)

        Finally
            If oCon IsNot Nothing AndAlso oCon.State <> ADODB.ObjectStateEnum.adStateClosed Then oCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns a "TableDef" DataTable with one row per column of sTable: Name (unbracketed), Type
    ''' (the ADOX type number) and Length (DefinedSize). sTable must match the name in bracketed
    ''' form where the table name has a space or "$", which is the form GetTables produces. The
    ''' result is an empty table when nothing matches, and Nothing on error.
    ''' </summary>
    Public Function GetColumns(ByVal sCon As String, ByVal sTable As String) As DataTable
        Try
            Dim oTable As New ADOX.Table
            Dim oCol As New ADOX.Column
            Dim oCata As New ADOX.Catalog
            Dim oCon As New ADODB.Connection
            Dim sResult As String
            Dim bAdded As Boolean
            Dim oDt As New DataTable("TableDef")
            Dim sName As String
            Dim sTemp(0 To 2) As String

            With oDt
                .Columns.Add("Name", Type.GetType("System.String"))
                .Columns.Add("Type", Type.GetType("System.Int32"))
                .Columns.Add("Length", Type.GetType("System.Int32"))
            End With

            With oCon
                .Open(sCon)
            End With

            oCata.ActiveConnection = oCon

            For Each oTable In oCata.Tables
                bAdded = False

                If InStr(1, oTable.Name, " ") > 0 Or InStr(1, oTable.Name, "$") > 0 Then
                    sName = "[" & oTable.Name & "]"
                Else
                    sName = oTable.Name
                End If

                If sName = sTable Then

                    For Each oCol In oTable.Columns
                        If InStr(1, oCol.Name, " ") > 0 Then
                            sResult = "[" & oCol.Name & "]"
                        Else
                            sResult = oCol.Name
                        End If

                        ' A fresh array for each row. Rows.Add takes the strings as the item
                        ' values, and the Type and Length text is converted into the Int32
                        ' columns.
                        sTemp = New String(0 To 2) {}
                        sTemp(0) = oCol.Name
                        sTemp(1) = oCol.Type
                        sTemp(2) = oCol.DefinedSize

                        With oDt
                            .Rows.Add(sTemp)
                        End With
                    Next

                End If
            Next

            oTable = Nothing
            oCol = Nothing
            oCata = Nothing
            oCon = Nothing

            Return oDt

        Catch ex As Exception

            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            Return Nothing

        End Try
    End Function
    ''' <summary>
    ''' Fills the combo with one clsMyList item per column of sTable, holding the name and its ADOX
    ''' type number. Column names with a space are bracketed, and table matching follows the same
    ''' rule as the DataTable overload. Each item's Name is read late-bound to skip names already
    ''' present. If that read fails, the exception is logged and the column is added.
    ''' </summary>
    Public Sub GetColumns(ByVal oCombo As ComboBox, _
    ByVal sDSN As String, ByVal sTable As String, _
    Optional ByVal sUserID As String = "", _
    Optional ByVal sPassword As String = "")
        Dim oCon As New ADODB.Connection
        Try
            Dim oTable As New ADOX.Table
            Dim oCol As New ADOX.Column
            Dim oCata As New ADOX.Catalog
            Dim sResult As String
            Dim bAdded As Boolean
            Dim sName As String

            With oCombo
                .Items.Clear()
            End With

            With oCon
                .Open(sDSN, sUserID, sPassword)
            End With

            oCata.ActiveConnection = oCon

            For Each oTable In oCata.Tables
                bAdded = False

                If InStr(1, oTable.Name, " ") > 0 Or InStr(1, oTable.Name, "$") > 0 Then
                    sName = "[" & oTable.Name & "]"
                Else
                    sName = oTable.Name
                End If

                If sName = sTable Then

                    For Each oCol In oTable.Columns
                        If InStr(1, oCol.Name, " ") > 0 Then
                            sResult = "[" & oCol.Name & "]"
                        Else
                            sResult = oCol.Name
                        End If

                        Try

                            For i As Int32 = 0 To oCombo.Items.Count - 1

                                Console.WriteLine(oCombo.Items.Item(i).Name)

                                If oCombo.Items.Item(i).Name = sResult Then
                                    bAdded = True
                                    Exit For
                                End If

                            Next
                        Catch ex As Exception
                            Console.WriteLine(ex.Message)
                        End Try

                        If bAdded = False Then
                            oCombo.Items.Add(New clsMyList(sResult, oCol.Type))
                        End If
                    Next

                End If
            Next

            oTable = Nothing
            oCol = Nothing
            oCata = Nothing
            oCon.Close()
            oCon = Nothing

        Catch ex As Exception

            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)

        Finally
            If oCon IsNot Nothing AndAlso oCon.State <> ADODB.ObjectStateEnum.adStateClosed Then oCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Fills the combo with up to 100 distinct values of sCol from sTable. Both names go into the
    ''' SQL verbatim, so they must already be bracketed where needed. Any error jumps to the
    ''' handler, which only closes the connection. Depending on where the error came, the combo may
    ''' be unchanged, empty or partly filled.
    ''' </summary>
    Public Sub ReturnDistinctValues(ByVal oCombo As ComboBox, _
    ByVal sDSN As String, _
    ByVal sUserID As String, _
    ByVal sPassword As String, _
    ByVal sCol As String, _
    ByVal sTable As String)

        On Error GoTo ErrorHandler

        Dim oCon As New ADODB.Connection
        Dim oRs As New ADODB.Recordset
        Dim sSQL As String

        sSQL = "SELECT DISTINCT TOP 100  " & sCol & " FROM " & sTable

        oCon.Open(sDSN, sUserID, sPassword)
        oRs.Open(sSQL, oCon)

        oCombo.Items.Clear()

        Do While oRs.EOF = False
            oCombo.Items.Add(oRs(0).Value)
            oRs.MoveNext()
        Loop

        Me.DisposeRecordset(oRs)
        oCon.Close()

        Exit Sub

ErrorHandler:
        If oCon.State <> ADODB.ObjectStateEnum.adStateClosed Then oCon.Close()
    End Sub
    ''' <summary>
    ''' Issues a numeric key from the single CodeGen counter. An empty table is seeded with 10000,
    ''' and that call returns the whole seconds elapsed since a fixed reference date, read after
    ''' _Delay(1). Otherwise a stored 99999 becomes 100000, and values already present in
    ''' tableName.keyColumn are skipped. For example, with the counter at 500 and keys 500 and 501
    ''' taken, 502 is returned and the counter becomes 503.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Shared Function CreateDataID(Optional ByVal tableName As String = "", _
    Optional ByVal keyColumn As String = "") As Long
        Dim orig As Date

        Try
            Dim oRs As ADODB.Recordset
            Dim SQL As String
            Dim sValue As String

            SQL = "SELECT CodeValue FROM CodeGen"

            oRs = clsMarsData.GetData(SQL)

            If oRs.EOF = True Then
                orig = New Date(1977, 2, 27)

                _Delay(1)

                sValue = CLng(Date.Now.Subtract(orig).TotalSeconds)

                clsMarsData.WriteData("INSERT INTO CodeGen (CodeValue) " & _
                "VALUES(" & 10000 & ")", False, True)

            Else
                ' sValue is a String. The later "+= 1" and "+ 1" rely on VB's implicit numeric
                ' conversion, so "502" + 1 gives 503.
                sValue = CLng(oRs(0).Value)

                If sValue = 99999 Then sValue = 100000
                'make sure we aren't duplicating a value.
                If tableName.Length > 0 And keyColumn.Length > 0 Then
                    Do Until Not IsDuplicate(tableName, keyColumn, sValue, False)
                        sValue += 1
                    Loop
                End If

                ' The value is taken only where the counter still holds what was read, so two
                ' processes that read it at once never both take it: the one that lost reads again.
                Dim nTaken As Object = 0

                clsMarsData.MakeCommand("UPDATE CodeGen SET CodeValue = " & _
                sValue + 1 & " WHERE CodeValue = ?", oRs(0).Value).Execute(nTaken)

                ' Zero rows updated means another writer moved the counter after it was read. The
                ' call then starts over with a fresh read, with no limit on how many times it
                ' retries.
                If nTaken = 0 Then Return CreateDataID(tableName, keyColumn)

            End If

            oRs.Close()

            oRs = Nothing

            Return sValue

        Catch
            ' If any step fails, a time-based number is returned instead, computed the same way as
            ' for the empty counter.
            orig = New Date(1977, 2, 27)
            _Delay(1)
            Return CLng(Date.Now.Subtract(orig).TotalSeconds)

        End Try
    End Function
    ''' <summary>
    ''' Saves a recordset as ADO XML at sPath and then closes it, so the caller's recordset is
    ''' closed when the save succeeds. An existing file is deleted first, because Recordset.Save
    ''' raises an error when the target file already exists. clsMarsParser.ParseDirectory is run on
    ''' the target folder before saving.
    ''' </summary>
    Public Shared Sub CreateXML(ByRef oRs As ADODB.Recordset, _
    ByVal sPath As String)

        Try
            If System.IO.File.Exists(sPath) Then
                System.IO.File.Delete(sPath)
            End If
        Catch : End Try


        Try

            Dim oParse As New clsMarsParser
            oParse.ParseDirectory(GetDirectory(sPath))

            oRs.Save(sPath, ADODB.PersistFormatEnum.adPersistXML)

            oRs.Close()


        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try

    End Sub

    ''' <summary>
    ''' Reopens a file written by CreateXML as a client-side static recordset with optimistic
    ''' locking. With no connection given, the path is opened as a saved recordset. Returns Nothing
    ''' after reporting an error.
    ''' </summary>
    Public Shared Function GetXML(ByVal sPath As String) As ADODB.Recordset
        Try

            Dim oRs As New ADODB.Recordset

            With oRs
                .CursorLocation = ADODB.CursorLocationEnum.adUseClient
                .CursorType = ADODB.CursorTypeEnum.adOpenStatic
                .Open(sPath, , , ADODB.LockTypeEnum.adLockOptimistic)
            End With

            Return oRs


        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Creates gCon with share-deny-none, so other connections may open the same store, and opens
    ''' it with sCon. If the open fails, the process always ends. DAT shows the message first, and
    ''' other back ends open the login editor first when RunEditor is set.
    ''' </summary>
    Public Sub OpenMainDataConnection()
        Try
            gCon = New ADODB.Connection
            gCon.Mode = ADODB.ConnectModeEnum.adModeShareDenyNone

            gCon.Open(sCon)

        Catch ex As Exception
            ' The last report time is kept in the registry, so the error is reported at most once
            ' an hour. The default is one hour back, which makes the first failure's difference
            ' just over 60 minutes, so it is reported.
            Dim sent As Date = clsMarsUI.MainUI.ReadRegistry("ConnectionErrorLastSent", Date.Now.AddHours(-1), False, "")
            Dim oDiff As Double = Date.Now.Subtract(sent).TotalMinutes

            If oDiff > 60 Then
                _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)

                clsMarsUI.MainUI.SaveRegistry("ConnectionErrorLastSent", ConDateTime(Date.Now), False, "")
            End If

            If gConType = "DAT" Then
                MessageBox.Show(ex.Message)
                End
            Else
                Dim oLogin As frmODBCLogin

                If RunEditor Then
                    oLogin = New frmODBCLogin
                    oLogin.EditLogins()
                End If

                End

            End If



        End Try
    End Sub

    ''' <summary>
    ''' Closes and clears gCon. Errors are ignored, for example when the connection was never
    ''' opened.
    ''' </summary>
    Public Sub CloseMainDataConnection()
        Try
            gCon.Close()
            gCon = Nothing
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' True when sTable has a row whose sColumn matches sValue, optionally limited to rows owned by
    ''' gUser. Integer text is compared with "=", for example "12" gives "= 12". Other text uses
    ''' LIKE with a quoted SQLPrepare value, so "%" or "_" in sValue act as wildcards. Any failure,
    ''' including GetData returning Nothing, gives False.
    ''' </summary>
    Public Shared Function IsDuplicate(ByVal sTable As String, _
    ByVal sColumn As String, _
    ByVal sValue As String, _
    Optional ByVal CheckOwner As Boolean = False) As Boolean
        Dim sSQL As String
        Dim sCrit As String

        Try
            Integer.Parse(sValue)

            sCrit = " = " & SQLPrepare(sValue)
        Catch ex As Exception
            sCrit = " LIKE '" & SQLPrepare(sValue) & "'"
        End Try

        Try

            sSQL = "SELECT " & sColumn & " FROM " & sTable & " WHERE " & sColumn & sCrit

            If CheckOwner = True Then sSQL &= " AND Owner ='" & SQLPrepare(gUser) & "'"

            Dim oRs As ADODB.Recordset = clsMarsData.GetData(sSQL)

            If oRs.EOF = False Then
                oRs.Close()
                Return True
            Else
                oRs.Close()
                Return False
            End If
        Catch
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Compares the executable's FileVersion with the text stored in the version file. When they
    ''' differ, the new version is written and True is returned, so a second call returns False
    ''' until the version changes again. A missing file reads as "" and so returns True.
    ''' </summary>
    Private Function NeedsDBUpdate() As Boolean
        Dim sFile As String
        Dim sData As String
        Dim sVer As String
        Dim oVer As FileVersionInfo

        sFile = sAppPath & "crdbuild.dll"

        If System.IO.File.Exists(sFile) Then
            sData = ReadTextFromFile(sFile)
        Else
            sData = ""
        End If

        oVer = FileVersionInfo.GetVersionInfo(Application.ExecutablePath)

        sVer = oVer.FileVersion

        If sVer <> sData Then
            SaveTextToFile(sVer, sFile, "", False, False)
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' With no sLoc, it runs each statement from the upgrade file over the main connection through
    ''' WriteData, then calls ModifyFolders. After that it runs the one-time attachment update and
    ''' clsMarsEvent.Convert5to6. With sLoc, it opens a separate connection using the given
    ''' credentials and runs only the upgrade file's statements on it. In both cases each failed
    ''' statement is ignored and the rest still run.
    ''' </summary>
    Public Sub UpgradeBRILETECDb(Optional ByVal sLoc As String = "", _
    Optional ByVal sUser As String = "", _
    Optional ByVal sPassword As String = "")

        If sLoc.Length = 0 Then

            Dim sVal As String

            Try
                If IO.File.Exists(sAppPath & "crdupgrade.dll") Then

                    sVal = ReadTextFromFile(sAppPath & "crdupgrade.dll")

                    ' Statements are split on every ";", so a single statement must not contain a
                    ' semicolon of its own.
                    Dim sCmds() As String = sVal.Split(";")
                    Dim sCmd As String

                    For Each sCmd In sCmds
                        If sCmd.Length > 0 Then
                            Try
                                clsMarsData.WriteData(sCmd, False, False)
                            Catch : End Try
                        End If
                    Next
                End If

                ModifyFolders()
            Catch : End Try


            'fix the attachments stuff
            Try
                Dim oUI As New clsMarsUI
                Dim nVal As Integer
                Dim SQL As String

                nVal = oUI.ReadRegistry("IAttach", 0, False, "")

                ' The registry flag makes this update run once. It is set after the attempt even
                ' when the UPDATE failed.
                If nVal = 0 Then

                    SQL = "UPDATE DestinationAttr SET IncludeAttach = 1 WHERE OutputFormat <> 'HTML (*.htm)'"

                    Try
                        clsMarsData.WriteData(SQL, False, False)
                    Catch : End Try

                    oUI.SaveRegistry("IAttach", 1, False, "")
                End If
            Catch : End Try

            clsMarsEvent.Convert5to6()
        Else

            Dim sVal As String
            Dim oCon As ADODB.Connection

            Try
                oCon = New ADODB.Connection
                oCon.Open(sLoc, sUser, sPassword)

                If IO.File.Exists(sAppPath & "crdupgrade.dll") Then

                    sVal = ReadTextFromFile(sAppPath & "crdupgrade.dll")

                    Dim sCmds() As String = sVal.Split(";")
                    Dim sCmd As String

                    For Each sCmd In sCmds
                        If sCmd.Length > 0 Then
                            Try
                                oCon.Execute(sCmd)
                            Catch : End Try
                        End If
                    Next
                End If
                oCon.Close()
            Catch : End Try

        End If
    End Sub
    ''' <summary>
    ''' Rebuilds Folders with FolderID as primary key, but only when the table accepts a duplicate
    ''' key. The probe row with FolderID 99999 is inserted twice, and success of the second insert
    ''' shows duplicates are allowed. Folders is then copied to tmpFolders, dropped, recreated from
    ''' the copy and altered to add the key. Probe rows are deleted before the copy and again at the
    ''' end.
    ''' </summary>
    Public Sub ModifyFolders()
        Try
            WriteData("DELETE FROM Folders WHERE FolderName LIKE '%{ProbeTest}%'", False, False)
            ' Drops any tmpFolders left from an earlier run, because SELECT INTO fails when the
            ' target table already exists.
            WriteData("DROP TABLE tmpFolders", False, False)

            Dim sCols As String
            Dim sVals As String
            Dim SQL As String

            sCols = "FolderID,FolderName,Parent"
            sVals = "99999,'{ProbeTest}',0"

            SQL = "INSERT INTO Folders (" & sCols & ") VALUES (" & sVals & ")"

            WriteData(SQL, False, False)

            If WriteData(SQL, False, False) = True Then
                WriteData("DELETE FROM Folders WHERE FolderName LIKE '%{ProbeTest}%'", False, False)

                SQL = "SELECT * INTO tmpFolders FROM Folders"

                If WriteData(SQL, False, False) = True Then
                    SQL = "DROP TABLE Folders"
                    WriteData(SQL, False, False)

                    SQL = "SELECT * INTO Folders FROM tmpFolders"
                    WriteData(SQL, False, False)

                    SQL = "ALTER TABLE Folders ALTER COLUMN FolderID INTEGER PRIMARY KEY"
                    WriteData(SQL, False, False)
                End If
            End If

            WriteData("DELETE FROM Folders WHERE FolderName LIKE '%{ProbeTest}%'", False, False)

        Catch : End Try

    End Sub

    ''' <summary>
    ''' Copies the rows of sTable matched by sWhere with one INSERT ... SELECT, putting new values
    ''' into chosen columns. For example, with fields ReportID, Title, PackID, sIDCol "ReportID",
    ''' nPackID 7 and new ID 1234, the statement is "INSERT INTO ReportAttr(reportid,title,packid)
    ''' SELECT 1234,title,7 FROM ReportAttr WHERE ReportID=5". Every copied row gets the same new
    ''' ID. Returns that ID, or 0 when the read or the insert fails.
    ''' </summary>
    Public Function CopyRow(ByVal sTable As String, ByVal nOriginalID As Integer, ByVal sWhere As String, _
    ByVal sIDCol As String, Optional ByVal sNameCol As String = "", Optional ByVal sNameValue As String = "", _
    Optional ByVal nReportID As Integer = 0, Optional ByVal nPackID As Integer = 0, _
    Optional ByVal nAutoID As Integer = 0, Optional ByVal nEventID As Integer = 0, _
    Optional ByVal nScheduleID As Integer = 0, Optional ByVal nDestID As Integer = 0, _
    Optional ByVal CachePath As String = "", Optional ByVal nParent As Integer = 0) As Integer

        Dim oRs As ADODB.Recordset = GetData("SELECT * FROM " & sTable & " " & sWhere)
        Dim nID As Integer = CreateDataID()
        Dim sCols As String
        Dim sVals As String
        Dim fieldName As String
        Dim SQL As String

        If oRs Is Nothing Then
            Return 0
        End If

        For I As Integer = 0 To oRs.Fields.Count - 1
            fieldName = oRs.Fields(I).Name.ToLower

            ' These field names are bracketed so they are not read as SQL keywords. After
            ' lower-casing they stay in brackets, so ReplaceColumn matches them only when given
            ' "[type]" and so on.
            If fieldName = "collate" Then
                sCols &= "[Collate],"
            ElseIf fieldName = "type" Then
                sCols &= "[Type],"
            ElseIf fieldName = "to" Then
                sCols &= "[To],"
            ElseIf fieldName = "subject" Then
                sCols &= "[Subject],"
            Else
                sCols &= oRs.Fields(I).Name & ","
            End If
        Next

        sCols = sCols.Substring(0, sCols.Length - 1)
        sCols = sCols.ToLower

        ' The lower-cased column list doubles as the SELECT list, so any column not replaced is
        ' copied from the source row as it is.
        sVals = sCols
        Dim valParts() As String = sVals.Split(",")

        ReplaceColumn(valParts, sIDCol.ToLower, nID)

        If sNameCol.Length > 0 Then ReplaceColumn(valParts, sNameCol.ToLower, "'" & SQLPrepare(sNameValue) & "'")

        ' Optional IDs of 0 or less leave their columns copied unchanged.
        If nReportID > 0 Then ReplaceColumn(valParts, "reportid", nReportID)
        If nPackID > 0 Then ReplaceColumn(valParts, "packid", nPackID)
        If nAutoID > 0 Then ReplaceColumn(valParts, "autoid", nAutoID)
        If nEventID > 0 Then ReplaceColumn(valParts, "eventid", nEventID)
        If nScheduleID > 0 Then ReplaceColumn(valParts, "scheduleid", nScheduleID)
        If nDestID > 0 Then ReplaceColumn(valParts, "destinationid", nDestID)
        If nParent > 0 Then ReplaceColumn(valParts, "parent", nParent)
        If CachePath.Length > 0 Then ReplaceColumn(valParts, "cachepath", "'" & SQLPrepare(CachePath) & "'")

        sVals = String.Join(",", valParts)

        SQL = "INSERT INTO " & sTable & "(" & sCols & ") SELECT " & sVals & " FROM " & sTable & " " & sWhere

        If clsMarsData.WriteData(SQL, True, False) = True Then
            Return nID
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Replaces every element equal to sName. Arrays are reference types, so the change reaches the
    ''' caller's array even though the parameter is passed ByVal.
    ''' </summary>
    Private Shared Sub ReplaceColumn(ByVal parts() As String, ByVal sName As String, ByVal sValue As String)
        For I As Integer = 0 To parts.Length - 1
            If parts(I) = sName Then parts(I) = sValue
        Next
    End Sub
    ''' <summary>
    ''' For packaged reports that have no PackOrderID, it takes the integer before the first ":" in
    ''' ReportTitle as the order. For example, "3:Sales" sets PackOrderID to 3. Titles with no ":"
    ''' or with a non-integer prefix are left alone. Any error ends the pass silently.
    ''' </summary>
    Public Function UpdatePackOrder()
        Try
            Dim nReportID As Integer
            Dim nOrderID As Integer

            Dim oUI As New clsMarsUI
            Dim oRs As ADODB.Recordset
            Dim sTitle As String
            Dim SQL As String

            SQL = "SELECT ReportID, ReportTitle FROM ReportAttr WHERE PackID > 0 AND PackOrderID IS NULL"
            oRs = clsMarsData.GetData(SQL)

            If oRs IsNot Nothing Then
                While oRs.EOF = False
                    nReportID = oRs(0).Value
                    sTitle = oRs(1).Value

                    If sTitle.IndexOf(":") > -1 AndAlso Integer.TryParse(sTitle.Split(":")(0), nOrderID) Then

                        SQL = "UPDATE ReportAttr SET PackOrderID = " & nOrderID & " WHERE ReportID =" & nReportID

                        clsMarsData.WriteData(SQL, False, False)
                    End If

                    oRs.MoveNext()
                End While

                oRs.Close()
            End If

        Catch : End Try
    End Function

    ''' <summary>
    ''' Returns the index of the field named columnName, ignoring case. Without an exact match, it
    ''' returns the last field whose name contains columnName, or 0 when none does, which can't be
    ''' told apart from a match at index 0. For example, with fields ID, ReportID and ReportIDOld,
    ''' "port" gives 2 and "reportid" gives 1.
    ''' </summary>
    Public Shared Function GetColumnIndex(ByVal columnName As String, ByVal oRs As ADODB.Recordset) As Integer
        Dim index As Integer = 0
        Dim returnedIndex As Integer = 0

        For Each col As ADODB.Field In oRs.Fields
            If col.Name.ToLower = columnName.ToLower Then
                Return index
            ElseIf col.Name.ToLower.IndexOf(columnName.ToLower) > -1 Then
                returnedIndex = index
            End If

            index += 1
        Next

        Return returnedIndex
    End Function
End Class
