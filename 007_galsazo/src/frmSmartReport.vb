Imports System.Xml
Imports System.Drawing.Printing

''' <summary>
''' Builds a "Schedules List" table of single, package, automation and event-based schedules, binds
''' it to the read-only grid and wires a DataGridPrinter to PrintDocument1 for preview and printing.
''' _RenderReport runs four caller-supplied queries through ADODB and fills the rows one at a time,
''' adding per-row lookups for type, destinations and last results. _ViewReport instead rewrites the
''' same four queries into one UNION and fills the grid through an ADO.NET adapter. _GenerateReport
''' calls _RenderReport without showing the form, writes the dataset as XML and sends the file to
''' every destination stored for the folder. The toolbar handler and the PrintPage handler share
''' DataGridPrinter1's PageNumber and RowCount, which must be reset before each preview or print.
''' </summary>
Public Class frmSmartReport
    ''' <summary>
    ''' Created only after a dataset is bound, over the grid, PrintDocument1 and the bound table;
    ''' its PageNumber and RowCount carry paging state between PrintPage calls.
    ''' </summary>
    Dim DataGridPrinter1 As DataGridPrinter

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' sQuery must hold four queries in the order single, package, automation, event-based. Columns
    ''' are three fixed ones followed by one per UserColumns row of sOwner. With ShowReport False
    ''' the dataset is returned and the form is untouched; otherwise the grid is bound, the window
    ''' is shown and the function falls through returning Nothing, as it also does after any
    ''' exception.
    ''' </summary>
    Public Function _RenderReport(ByVal sQuery() As String, ByVal sName As String, Optional ByVal ShowReport As Boolean = True, Optional ByVal sOwner As String = "", Optional ByVal IsSystem As Boolean = False) As DataSet
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim oMars As New clsMarsUI
        Dim nCols As Integer = 0
        Dim sCols() As String
        Dim oDS As DataSet
        Dim oTable As DataTable
        Dim oCol As DataColumn
        Dim nResults As Integer = 0
        Dim nRow As Object()
        Dim sQ As String

        Try
            ' An empty owner falls back to the current user, so the column set comes from that
            ' user's UserColumns rows.
            If sOwner.Length = 0 Then sOwner = gUser

            'get the columns that the user wants
            oRs = clsMarsData.GetData("SELECT * FROM UserColumns " & _
                " WHERE Owner ='" & sOwner.Replace("'", "''") & "' ORDER BY ColumnID", ADODB.CursorTypeEnum.adOpenForwardOnly)

            'create another datatable with the required schedule columns
            oTable = New DataTable("Schedules List")

            ' These three names fill slots 0 to 2 of every row array; user columns start at index
            ' 3.
            With oTable.Columns
                .Add("Schedule Type")
                .Add("Name")
                .Add("Owner")
            End With

            ' Each UserColumns row gives a grid caption and a source field name; sCols(k) feeds
            ' table column k + 3 in ColumnID order. Two rows with the same caption make
            ' Columns.Add throw, which ends in the outer handler.
            Do While oRs.EOF = False
                Dim sCaption As String = oRs("caption").Value
                Dim sField As String = oRs("datacolumn").Value

                oCol = New DataColumn(sCaption)
                oTable.Columns.Add(oCol)
                ' Grows the array by one per row, so with no UserColumns rows sCols stays Nothing,
                ' which the later Is Nothing checks allow for.
                ReDim Preserve sCols(nCols)

                sCols(nCols) = sField

                oRs.MoveNext()

                nCols = nCols + 1
            Loop

            oRs.Close()

            ' Upper bound nCols + 2 gives nCols + 3 slots: three fixed values plus one per user
            ' column. With 4 user columns this is ReDim nRow(6), seven elements, matching the
            ' table's seven columns.
            ReDim nRow(1 + nCols + 1)

            nCols = 0

            ' Query 0 yields single schedules and must expose ReportID, reporttitle, owner, status
            ' and every field named in sCols.
            sQ = sQuery(0)

            oRs = clsMarsData.GetData(sQ, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' A Nothing recordset skips this schedule kind entirely, leaving the table without
            ' single schedules.
            If Not oRs Is Nothing Then
                'loop through the results
                Do While oRs.EOF = False
                    'get basics
                    Dim nRepID As Integer = oRs(clsMarsData.GetColumnIndex("ReportID", oRs)).Value
                    Dim oTemp As ADODB.Recordset

                    ' A second query per report reads the Dynamic and Bursting flags; this adds
                    ' one round trip for every listed report.
                    oTemp = clsMarsData.GetData("SELECT Dynamic,Bursting FROM ReportAttr WHERE ReportID = " & nRepID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    ' Dynamic wins over Bursting when both flags are "1"; null flags count as "0",
                    ' which yields "Single Schedule".
                    If oTemp.EOF = False Then
                        'get the report type
                        If MarsCommon.IsNull(oTemp.Fields(0).Value, "0") = "1" Then
                            nRow(0) = "Dynamic Schedule"
                        ElseIf MarsCommon.IsNull(oTemp.Fields(1).Value, "0") = "1" Then
                            nRow(0) = "Bursting Schedule"
                        Else
                            nRow(0) = "Single Schedule"
                        End If
                    Else
                        nRow(0) = "Single Schedule"
                    End If

                    oTemp.Close()

                    'get the output name
                    nRow(1) = oRs("reporttitle").Value
                    nRow(2) = oRs("owner").Value
                    'get the fields that we want to return
                    nCols = 3
                    ' nCols restarts at 3 so sCols(k) lands in nRow(k + 3), in the same order the
                    ' columns were added.
                    If Not sCols Is Nothing Then
                        For Each sCol As String In sCols
                            If sCol.Length > 0 Then
                                ' Names are compared lower-cased, so UserColumns may store them in
                                ' any case.
                                Select Case sCol.ToLower
                                    ' A status other than 1 shows "Disabled" in place of the
                                    ' stored next-run value.
                                    Case "nextrun"
                                        If oRs("status").Value = 1 Then
                                            nRow(nCols) = MarsCommon.IsNull(oRs(sCol).Value, "")
                                        Else : nRow(nCols) = "Disabled"
                                        End If
                                    ' These values are not read from the query row; they are
                                    ' looked up per report, with 0 in the package slot.
                                    Case "outputformat", "destinationtype"
                                        nRow(nCols) = oMars.GetDestinationValues(sCol, nRepID, 0)
                                    Case "entrydate"
                                        ' The report id goes in the first slot and zeros in the
                                        ' others; the package and automation loops pass their own
                                        ' id in the second and third slots.
                                        nRow(nCols) = oMars.GetLastRun(nRepID, 0, 0)
                                    Case "success"
                                        nRow(nCols) = oMars.GetLastResult(nRepID, 0, 0)
                                    ' Any other field is read by its name from the query row, so a
                                    ' name missing from query 0 raises an error and aborts the
                                    ' whole render.
                                    Case Else
                                        nRow(nCols) = MarsCommon.IsNull(oRs(sCol).Value, "")
                                End Select
                            End If
                            ' Advanced even for an empty field name, so later values stay aligned
                            ' with their columns.
                            nCols = nCols + 1

                        Next
                    End If

                    nCols = 0

                    ' Rows.Add copies the array's values into a new row, which is why the single
                    ' nRow buffer can be refilled for the next record.
                    oTable.Rows.Add(nRow)

                    oRs.MoveNext()
                Loop

                oRs.Close()
            End If

            'PACKAGES
            Dim nPackID As Integer
            Dim oRsP As ADODB.Recordset

            ' Query 1 yields packages and must expose PackID, packagename, owner and status.
            sQ = sQuery(1)

            nCols = 0

            oRsP = clsMarsData.GetData(sQ, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If Not oRsP Is Nothing Then
                Do While oRsP.EOF = False
                    ' The id column is located by name through GetColumnIndex; the event loop uses
                    ' column 0 instead.
                    nPackID = oRsP(clsMarsData.GetColumnIndex("PackID", oRsP)).Value

                    ' Fixed columns are set the same way as for single schedules, with the package
                    ' name in the Name column.
                    nRow(0) = "Package Schedule"
                    nRow(1) = oRsP("packagename").Value
                    nRow(2) = oRsP("owner").Value

                    nCols = 3

                    If Not sCols Is Nothing Then
                        For Each sCol As String In sCols
                            If sCol.Length > 0 Then
                                Select Case sCol.ToLower
                                    Case "nextrun"
                                        If oRsP("status").Value = 1 Then
                                            nRow(nCols) = MarsCommon.IsNull(oRsP(sCol).Value, "")
                                        Else : nRow(nCols) = "Disabled"
                                        End If
                                    ' Unlike single schedules, a package's repeat-until value
                                    ' passes through ConTime, with null treated as an empty
                                    ' string.
                                    Case "repeatuntil"
                                        nRow(nCols) = MarsCommon.ConTime(MarsCommon.IsNull(oRsP(sCol).Value, ""))
                                    ' These attributes belong to the package's individual reports,
                                    ' so one package row shows "Various".
                                    Case "databasepath", "outputformat", "lastrefreshed"
                                        nRow(nCols) = "Various"
                                    Case "destinationtype"
                                        ' Only destinationtype is looked up for packages;
                                        ' outputformat was answered by the case above.
                                        nRow(nCols) = oMars.GetDestinationValues("destinationtype", 0, nPackID)
                                    Case "entrydate"
                                        nRow(nCols) = oMars.GetLastRun(0, nPackID, 0)
                                    Case "success"
                                        nRow(nCols) = oMars.GetLastResult(0, nPackID, 0)
                                    Case Else
                                        nRow(nCols) = MarsCommon.IsNull(oRsP(sCol).Value, "")
                                End Select
                            End If
                            nCols = nCols + 1
                        Next
                    End If

                    nCols = 0

                    oTable.Rows.Add(nRow)

                    oRsP.MoveNext()
                Loop

                oRsP.Close()
            End If

            'get the autoid
            Dim nAutoID As Integer
            Dim oRsA As ADODB.Recordset

            ' Query 2 yields automation schedules and must expose AutoID, autoname, owner and
            ' status.
            sQ = sQuery(2)

            nCols = 0

            oRsA = clsMarsData.GetData(sQ, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If Not oRsA Is Nothing Then
                Do While oRsA.EOF = False
                    nAutoID = oRsA(clsMarsData.GetColumnIndex("AutoID", oRsA)).Value

                    nRow(0) = "Automation Schedule"
                    nRow(1) = oRsA("autoname").Value
                    nRow(2) = oRsA("owner").Value

                    nCols = 3

                    If Not sCols Is Nothing Then
                        For Each sCol As String In sCols
                            If sCol.Length > 0 Then
                                Select Case sCol.ToLower
                                    Case "nextrun"
                                        If oRsA("status").Value = 1 Then
                                            ' Automation values are taken without the IsNull
                                            ' wrapper used for the other kinds, so nulls reach the
                                            ' row as DBNull.
                                            nRow(nCols) = oRsA(sCol).Value
                                        Else : nRow(nCols) = "Disabled"
                                        End If
                                    Case "repeatuntil"
                                        nRow(nCols) = MarsCommon.ConTime(oRsA(sCol).Value)
                                    ' Automation schedules have no report output, so every
                                    ' report-related column shows "N/A".
                                    Case "outputformat", "destinationtype", "databasepath", "lastrefreshed"
                                        nRow(nCols) = "N/A"
                                    Case "entrydate"
                                        ' The automation id sits in the third slot, with zeros in
                                        ' the report and package slots.
                                        nRow(nCols) = oMars.GetLastRun(0, 0, nAutoID)
                                    Case "success"
                                        nRow(nCols) = oMars.GetLastResult(0, 0, nAutoID)
                                    Case Else
                                        nRow(nCols) = oRsA(sCol).Value
                                End Select
                            End If
                            nCols = nCols + 1
                        Next
                    End If

                    nCols = 0

                    oTable.Rows.Add(nRow)

                    oRsA.MoveNext()
                Loop

                oRsA.Close()
            End If
            'Add the event-based schedules into the cust/view folders
            'EVENT-BASED
            Dim nEventID As Integer
            Dim oRsE As ADODB.Recordset

            ' Query 3 yields event-based schedules and must expose eventname, owner, status and
            ' description; its first column is read as the id.
            sQ = sQuery(3)

            nCols = 0

            oRsE = clsMarsData.GetData(sQ, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If Not oRsE Is Nothing Then
                Do While oRsE.EOF = False
                    nEventID = oRsE(0).Value

                    nRow(0) = "Event-Based Schedule"
                    nRow(1) = oRsE("eventname").Value
                    nRow(2) = oRsE("owner").Value

                    nCols = 3

                    If Not sCols Is Nothing Then
                        For Each sCol As String In sCols
                            If sCol.Length > 0 Then
                                Select Case sCol.ToLower
                                    ' An enabled event schedule has no clock time, so the Next Run
                                    ' cell reads "On-Event".
                                    Case "nextrun"
                                        If oRsE("status").Value = 1 Then
                                            'for event based schedules we want to show something else for the nextrun
                                            nRow(nCols) = "On-Event"
                                        Else : nRow(nCols) = "Disabled"
                                        End If
                                    ' Description is the only user column read from the event row.
                                    Case "description"
                                        nRow(nCols) = oRsE(sCol).Value
                                    Case Else
                                        ' Every other user column, including dates and
                                        ' destinations, shows the fixed text "Event-Based".
                                        nRow(nCols) = "Event-Based"
                                End Select
                            End If
                            nCols = nCols + 1
                        Next
                    End If

                    nCols = 0

                    oTable.Rows.Add(nRow)

                    oRsE.MoveNext()
                Loop

                oRsE.Close()
            End If

            ' The dataset is named after the folder and holds the single "Schedules List" table
            ' that the grid and the printer read.
            oDS = New System.Data.DataSet(sName)
            oDS.Tables.Add(oTable)

            ' The unattended path used by _GenerateReport stops here, before any control or MDI
            ' state is touched.
            If ShowReport = False Then

                Return oDS

            End If

            Me.myGrid.DataSource = oDS
            ' Row 0, the data set's only row, is expanded to its table link (Mono's Expand takes no
            ' -1 for every row), and ParentRowsVisible below keeps the parent-row strip shown.
            myGrid.Expand(0)
            myGrid.ColumnHeadersVisible = True
            myGrid.ReadOnly = True
            myGrid.ParentRowsVisible = True
            Try
                ' A failure building the printer is swallowed so the window still opens; preview
                ' and print then depend on DataGridPrinter1 as it stands.
                Me.DataGridPrinter1 = New DataGridPrinter((Me.myGrid), Me.PrintDocument1, oDS.Tables(0))
            Catch : End Try


            ' The report opens as a child window of the main MDI form.
            Me.MdiParent = oMain

            ' IsSystem only changes the window caption; the data is built the same way.
            If IsSystem = False Then
                Me.Text = "Smart Folder Report"
            Else : Me.Text = "System Folder Report"
            End If

            ' The single tab shows the folder name passed in sName.
            Me.tbReport.Tabs(0).Text = sName

            Me.Show()


        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, MarsCommon._GetLineNumber(ex.StackTrace), "", False)
        End Try

    End Function

    ''' <summary>
    ''' Produces the same listing with one UNION statement filled through ADO.NET instead of
    ''' row-by-row ADODB reads. Each non-empty query keeps its FROM part, and its select list is
    ''' rebuilt from the user's columns. Columns computed per row in _RenderReport are left out
    ''' here. The function has no declared type and returns nothing to the caller.
    ''' </summary>
    Public Function _ViewReport(ByVal sQuery() As String, ByVal sName As String)
        Dim oConn As Odbc.OdbcConnection
        Dim oNewCon As OleDb.OleDbConnection
        Dim sConStr As String
        Dim sSQL As String
        Dim oUI As clsMarsUI
        Dim sServer As String
        Dim sPwd As String
        Dim sDSN As String
        Dim oData1 As ADODB.Recordset
        Dim oMarsda As System.Data.Odbc.OdbcDataAdapter
        Dim oMarsdaA As System.Data.OleDb.OleDbDataAdapter
        Dim oDS As DataSet
        Dim sCols() As String
        Dim sCap() As String

        Dim nCol As Integer = 0
        Dim sChar As String
        Dim sCol As String
        Dim sField As String
        Dim sUser As String

        ' For "DAT" the connection is an OLE DB Jet connection to sqlrdlive.dat in the application
        ' folder; the field values stay literal apart from that path.
        If gConType = "DAT" Then
            sConStr = "Jet OLEDB:Global Partial Bulk Ops=2;Jet OLEDB:Registry Path=;Jet OLEDB:Database Locking Mode=1;Jet OLEDB:Database Password=;" & _
        "Data Source='" & sAppPath & "sqlrdlive.dat" & "';Password=;" & _
        "Jet OLEDB:Engine Type=5;Jet OLEDB:Global Bulk Transactions=1;Provider='Microsoft.Jet.OLEDB.4.0';Jet OLEDB:System database=;" & _
        "Jet OLEDB:SFP=False;Extended Properties=;Mode=Share Deny None;Jet OLEDB:New Database Password=;Jet OLEDB:Create System Database=False;" & _
        "Jet OLEDB:Don't Copy Locale on Compact=False;Jet OLEDB:Compact Without Replica Repair=False;User ID=Admin;" & _
        "Jet OLEDB:Encrypt Database=False"
            oNewCon = New OleDb.OleDbConnection(sConStr)
        ElseIf gConType = "ODBC" Then

            oUI = New clsMarsUI

            ' The stored ConString is read back from the registry; its pieces are picked out by
            ' position below.
            sConStr = oUI.ReadRegistry("ConString", "")

            ' Each piece is a Name=Value pair split on ";", and the text after "=" is taken from
            ' parts 3, 1 and 4. A string with fewer parts throws here, before the Try block.
            sServer = sConStr.Split(";")(3).Split("=")(1)
            sPwd = sConStr.Split(";")(1).Split("=")(1)
            sDSN = sConStr.Split(";")(4).Split("=")(1)

            ' A non-empty user id from part 3 gives Trusted_Connection=No; an empty one switches
            ' to Trusted_Connection=Yes while keeping the rest of the string.
            If sServer.Length > 0 Then
                sConStr = "DATABASE=" & gCon.DefaultDatabase & ";PWD=" & sPwd & ";DSN=" & sDSN & ";APP=Microsoft® Visual Studio .NET;AnsiNPW=No;AutoTranslate=No;QuotedId=No;WSID=" & Environment.MachineName & _
                ";UID=" & sServer & ";Trusted_Connection=No"
            Else
                sConStr = "DATABASE=" & gCon.DefaultDatabase & ";PWD=" & sPwd & ";DSN=" & sDSN & ";APP=Microsoft® Visual Studio .NET;AnsiNPW=No;AutoTranslate=No;QuotedId=No;WSID=" & Environment.MachineName & _
            ";UID=" & sServer & ";Trusted_Connection=Yes"
            End If

            oConn = New Odbc.OdbcConnection(sConStr)
        End If

        Try
            Dim nTab As Integer = 0

            Dim oDatax As New clsMarsData
            oUI = New clsMarsUI

            ' Single quotes are doubled because the name is placed inside a quoted SQL literal for
            ' the owner column of every branch.
            sUser = Replace(gUser, "'", "''")

            sSQL = "SELECT * FROM UserColumns WHERE Owner ='" & sUser & "' " & _
                "ORDER BY ColumnID"

            oData1 = clsMarsData.GetData(sSQL)

            ' Starts with one empty element so the For Each loops below always have an array; with
            ' no UserColumns rows that element falls to the Case Else branch.
            ReDim sCols(0)
            ReDim sCap(0)

            Do While oData1.EOF = False
                ReDim Preserve sCols(nCol)
                ReDim Preserve sCap(nCol)

                sCols(nCol) = oData1("datacolumn").Value
                sCap(nCol) = oData1("caption").Value

                nCol += 1

                oData1.MoveNext()
            Loop

            oData1.Close()

            ' nCol only counted the UserColumns rows and is not used again in building the query.
            nCol = 0


            sSQL = ""

            Dim oX As Integer

            ' Each non-empty query becomes one UNION branch; nTab counts only the non-empty ones
            ' and picks which branch builder runs.
            For Each query As String In sQuery


                ' Everything before the first "from" is the original select list and is dropped;
                ' the rest is kept. For "SELECT a,b FROM T WHERE x" that gives sChar "SELECT a,b "
                ' and sCol "FROM T WHERE x".
                If query.Length > 0 Then
                    'find the 'from' statement in the query
                    oX = query.ToLower.IndexOf("from")
                    'then get hte first column name
                    sChar = query.Substring(0, oX)

                    sCol = query.Replace(sChar, String.Empty)


                    sField = String.Empty

                    ' Branch 0 is single schedules, 1 packages, 2 automation, 3 event-based; each
                    ' must yield the same number of columns for the UNION to run.
                    Select Case nTab
                        Case 0

                            Try
                                For Each sX As String In sCols
                                    ' These four attribute names add nothing, so they are absent
                                    ' from every branch alike and column counts stay equal.
                                    Select Case sX.ToLower
                                        Case "destinationtype"
                                        Case "outputformat"
                                        Case "entrydate"
                                        Case "success"

                                        ' Off the Jet database, description and keyword are cast
                                        ' to VARCHAR(55) so every branch returns the same
                                        ' character type in that position.
                                        Case "description"
                                            If gConType = "DAT" Then
                                                sField &= sX & ","
                                            Else
                                                sField &= "CAST(" & sX & " AS VARCHAR(55))" & ","
                                            End If
                                        Case "keyword"
                                            If gConType = "DAT" Then
                                                sField &= sX & ","
                                            Else
                                                sField &= "CAST(" & sX & " AS VARCHAR(55))" & ","
                                            End If
                                        Case Else
                                            sField &= sX & ","

                                    End Select

                                    ' Keeps the window processing messages while the list is
                                    ' built.
                                    Application.DoEvents()
                                Next
                            Catch
                                ' An error while building drops all user columns from this branch
                                ' only, which can leave the branches with different column counts.
                                sField = String.Empty
                            End Try

                            ' Only this first branch aliases its columns, because a UNION takes
                            ' its column names from its first SELECT; the owner is the user's
                            ' literal name in the last position.
                            If sField.Length > 0 Then
                                If gConType = "DAT" Then
                                    sField = "SELECT 'Single Schedule' As [Schedule Type],ReportTitle," & sField & "'" & sUser & "' As Owner "
                                Else
                                    ' ReportTitle is cast to VARCHAR(255) off the Jet database to
                                    ' match the casts on the other branches' name columns.
                                    sField = "SELECT 'Single Schedule' As [Schedule Type],CAST(ReportTitle AS VARCHAR(255))," & sField & "'" & sUser & "' As Owner "
                                End If
                            Else
                                If gConType = "DAT" Then
                                    sField = "SELECT 'Single Schedule' As [Schedule Type],ReportTitle,'" & sUser & "' As Owner "
                                Else
                                    sField = "SELECT 'Single Schedule' As [Schedule Type],CAST(ReportTitle AS VARCHAR(255)),'" & sUser & "' As Owner "
                                End If
                            End If

                        Case 1

                            Try
                                For Each sX As String In sCols
                                    Select Case sX.ToLower
                                        Case "destinationtype"
                                        Case "outputformat"
                                        Case "entrydate"
                                        Case "success"
                                        Case "databasepath"
                                            ' Packages have no single report path or refresh time,
                                            ' so a literal string keeps the column filled.
                                            sField &= "'Various',"
                                        Case "lastrefreshed"
                                            sField &= "'Various',"
                                        Case "description"
                                            If gConType = "DAT" Then
                                                sField &= sX & ","
                                            Else
                                                sField &= "CAST(" & sX & " AS VARCHAR(55))" & ","
                                            End If
                                        Case "keyword"
                                            If gConType = "DAT" Then
                                                sField &= sX & ","
                                            Else
                                                sField &= "CAST(" & sX & " AS VARCHAR(55))" & ","
                                            End If
                                        Case Else
                                            sField &= sX & ","

                                    End Select

                                    Application.DoEvents()
                                Next
                            Catch
                                sField = String.Empty
                            End Try

                            If sField.Length > 0 Then
                                If gConType = "DAT" Then
                                    ' Package rows carry the same user name literal as owner,
                                    ' placed last like in branch 0.
                                    sField = "SELECT 'Package Schedule',PackageName," & sField & "'" & sUser & "' "
                                Else
                                    sField = "SELECT 'Package Schedule',CAST(PackageName AS VARCHAR(255))," & sField & "'" & sUser & "' "
                                End If
                            Else
                                If gConType = "DAT" Then
                                    sField = "SELECT 'Package Schedule',PackageName,'" & sUser & "' "
                                Else
                                    sField = "SELECT 'Package Schedule',CAST(PackageName AS VARCHAR(255)),'" & sUser & "' "
                                End If
                            End If
                        Case 2

                            Try
                                For Each sX As String In sCols
                                    Select Case sX.ToLower
                                        Case "destinationtype"
                                        Case "outputformat"
                                        Case "entrydate"
                                        Case "success"
                                        Case "databasepath"
                                            ' Automation schedules have no report, so constants
                                            ' replace report attributes they do not have.
                                            sField &= "'N/A',"
                                        Case "lastrefreshed"
                                            sField &= "'N/A',"
                                        Case "description"
                                            If gConType = "DAT" Then
                                                sField &= sX & ","
                                            Else
                                                sField &= "CAST(" & sX & " AS VARCHAR(55))" & ","
                                            End If
                                        Case "keyword"
                                            If gConType = "DAT" Then
                                                sField &= sX & ","
                                            Else
                                                sField &= "CAST(" & sX & " AS VARCHAR(55))" & ","
                                            End If
                                        Case Else
                                            sField &= sX & ","

                                    End Select

                                    Application.DoEvents()
                                Next
                            Catch
                                sField = String.Empty
                            End Try

                            If sField.Length > 0 Then
                                If gConType = "DAT" Then
                                    ' Automation rows use AutoName for the Name position.
                                    sField = "SELECT 'Automation Schedule',AutoName," & sField & "'" & sUser & "' "
                                Else
                                    sField = "SELECT 'Automation Schedule',CAST(AutoName AS VARCHAR(255))," & sField & "'" & sUser & "' "
                                End If
                            Else
                                If gConType = "DAT" Then
                                    sField = "SELECT 'Automation Schedule',AutoName,'" & sUser & "' "
                                Else
                                    sField = "SELECT 'Automation Schedule',CAST(AutoName AS VARCHAR(255)),'" & sUser & "' "
                                End If
                            End If
                        Case 3
                            Try
                                For Each sX As String In sCols
                                    Select Case sX.ToLower
                                        Case "destinationtype"
                                        Case "outputformat"
                                        Case "entrydate"
                                        Case "success"
                                        ' Event schedules lack most schedule attributes; text
                                        ' columns get 'N/A', and the first matching Case wins, so
                                        ' the later repeated labels never run.
                                        Case "databasepath"
                                            sField &= "'N/A',"
                                        Case "frequency"
                                            sField &= "'N/A',"
                                        Case "outputformat"
                                            sField &= "'N/A',"
                                        Case "destinationtype"
                                            sField &= "'N/A',"
                                        Case "repeatinterval"
                                            sField &= "'N/A',"
                                        Case "repeatuntil"
                                            sField &= "'N/A',"
                                        Case "lastrefreshed"
                                            sField &= "'N/A',"
                                        Case "startdate"
                                            ' Date-like columns get a fixed date literal so the
                                            ' event branch supplies a date-compatible value where
                                            ' the other branches hold real dates.
                                            sField &= "'1900-01-01',"
                                        Case "enddate"
                                            sField &= "'1900-01-01',"
                                        Case "nextrun"
                                            sField &= "'1900-01-01',"
                                        Case "repeatuntil"
                                            sField &= "'1900-01-01',"
                                        Case "starttime"
                                            sField &= "'1900-01-01',"
                                        Case "description"
                                            If gConType = "DAT" Then
                                                sField &= sX & ","
                                            Else
                                                sField &= "CAST(" & sX & " AS VARCHAR(55))" & ","
                                            End If
                                        Case "keyword"
                                            If gConType = "DAT" Then
                                                sField &= sX & ","
                                            Else
                                                sField &= "CAST(" & sX & " AS VARCHAR(55))" & ","
                                            End If
                                        Case Else
                                            sField &= sX & ","

                                    End Select

                                    Application.DoEvents()
                                Next
                            Catch
                                sField = String.Empty
                            End Try

                            If sField.Length > 0 Then
                                If gConType = "DAT" Then
                                    ' Event rows use EventName for the Name position.
                                    sField = "SELECT 'Event-Based Schedule',EventName," & sField & "'" & sUser & "' "
                                Else
                                    sField = "SELECT 'Event-Based Schedule',CAST(EventName AS VARCHAR(255))," & sField & "'" & sUser & "' "
                                End If
                            Else
                                If gConType = "DAT" Then
                                    sField = "SELECT 'Event-Based Schedule',EventName,'" & sUser & "' "
                                Else
                                    sField = "SELECT 'Event-Based Schedule',CAST(EventName AS VARCHAR(255)),'" & sUser & "' "
                                End If
                            End If

                    End Select

                    ' The rebuilt select list is joined to the kept FROM clause, so joins and
                    ' filters from the supplied query stay in force.
                    query = sField & sCol

                    ' Every branch is followed by a line break, " UNION " and another line break,
                    ' so one trailing separator must be removed afterwards.
                    sSQL &= query & System.Environment.NewLine & " UNION " & System.Environment.NewLine

                    nTab = nTab + 1


                End If


            Next

            ' Drops the last 8 characters, "UNION " plus the final line break, leaving only a line
            ' break and a space after the last branch. With all queries empty, sSQL is empty and
            ' Substring throws into the handler.
            sSQL = sSQL.Substring(0, sSQL.Length - 8)

            oDS = New DataSet

            Console.WriteLine(sSQL)

            ' The open connection follows gConType; an adapter fill creates the dataset's only
            ' table from the UNION result.
            If gConType = "DAT" Then
                oNewCon.Open()
                oMarsdaA = New System.Data.OleDb.OleDbDataAdapter(sSQL, oNewCon)
                oMarsdaA.Fill(oDS)
            Else
                oConn.Open()
                oMarsda = New System.Data.Odbc.OdbcDataAdapter(sSQL, oConn)
                oMarsda.Fill(oDS)
            End If

            oDS.Tables(0).TableName = sName & " Contents"

            nTab = 0



            ' Renamed by position because the cast name column in the first branch has no alias
            ' and gets a provider-chosen name.
            oDS.Tables(0).Columns(0).ColumnName = "Schedule Type"
            oDS.Tables(0).Columns(1).ColumnName = "Name"

            ' Raw field names that come back unaliased are swapped for readable headers; others
            ' keep their source name.
            For nTab = 0 To oDS.Tables(0).Columns.Count - 1
                Dim sValue As String

                sValue = oDS.Tables(0).Columns(nTab).ColumnName

                Select Case sValue.ToLower
                    Case "description"
                        oDS.Tables(0).Columns(nTab).ColumnName = "Schedule Description"
                    Case "starttime"
                        oDS.Tables(0).Columns(nTab).ColumnName = "Execution Time"
                    Case "databasepath"
                        oDS.Tables(0).Columns(nTab).ColumnName = "Report Path"
                    Case "repeatinterval"
                        oDS.Tables(0).Columns(nTab).ColumnName = "Repeat Interval"
                    Case "repeatuntil"
                        oDS.Tables(0).Columns(nTab).ColumnName = "Repeat Until"
                    Case "lastrefreshed"
                        oDS.Tables(0).Columns(nTab).ColumnName = "Last Refreshed"
                End Select
            Next

            ' The dataset name follows the folder name, like the one built by _RenderReport.
            oDS.DataSetName = sName

            ' This path hides the parent-row strip, unlike _RenderReport.
            Me.myGrid.DataSource = oDS
            myGrid.Expand(-1)
            myGrid.ColumnHeadersVisible = True


            myGrid.ReadOnly = True


            Try
                oDS.WriteXml("c:\test.xml")
            Catch
            End Try

            myGrid.ParentRowsVisible = False
            ' Built over the bound table so preview and print page through the same rows the grid
            ' shows.
            Me.DataGridPrinter1 = New DataGridPrinter((Me.myGrid), Me.PrintDocument1, oDS.Tables(0))

            Me.MdiParent = oMain

            ' The caption carries the folder name in brackets, unlike the fixed caption set by
            ' _RenderReport.
            Me.Text = "Smart Folder Report" & " [" & sName & "]"

            Me.tbReport.Tabs(0).Text = sName

            Me.Show()

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, MarsCommon._GetLineNumber(ex.StackTrace))
        Finally
            If Not oNewCon Is Nothing Then oNewCon.Dispose()
            If Not oConn Is Nothing Then oConn.Dispose()
        End Try

    End Function

    Private Sub frmSmartReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Applies the shared form styling, then resets the application theme to none while this
        ' window loads.
        FormatForWinXP(Me)

        clsMarsUI.MainUI.SetAppTheme(clsMarsUI.APPTHEMES.None)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DataGridPrinter1.PageNumber = 1
        Me.DataGridPrinter1.RowCount = 0
        Me.PrintDialog1.Document = Me.PrintDocument1
        Dim dlgResult As DialogResult
        dlgResult = Me.PrintDialog1.ShowDialog()
        If (dlgResult = DialogResult.OK) Then
            Me.PrintDocument1.Print()
        End If
    End Sub

    Private Sub DrawTopLabel(ByVal g As System.Drawing.Graphics)
        Dim LabelYLoc As Integer
        LabelYLoc = PrintDocument1.DefaultPageSettings.Margins.Top
    End Sub

    ''' <summary>
    ''' DrawDataGrid draws one page starting at DataGridPrinter1's saved position and reports
    ''' whether rows remain; HasMorePages then makes the print system raise this event again for the
    ''' next page.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim g As Graphics = e.Graphics
        Me.DrawTopLabel(g)
        Dim bHasMorePages As Boolean = Me.DataGridPrinter1.DrawDataGrid(g)
        If (bHasMorePages = True) Then
            e.HasMorePages = True
            Me.DataGridPrinter1.PageNumber += 1
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DataGridPrinter1.PageNumber = 1
        Me.DataGridPrinter1.RowCount = 0
        Me.PrintPreviewDialog1.ShowDialog()
    End Sub

    Private Function LongestField(ByVal ds As DataSet, ByVal TableName As String, ByVal ColumnName As String) As Integer
        Dim MaxWidth As Integer = 0
        Dim g As System.Drawing.Graphics = Me.myGrid.CreateGraphics
        Dim rowIndex As Integer
        Dim RowValue As String
        Dim sizeF As System.Drawing.SizeF    ' SizeF structure stores information like Length and Height measured as Single  
        Dim ValueWidth As Integer

        'let's put a little cushioning between gridlines
        Dim CushionWidth As Integer = System.Convert.ToInt32(Math.Ceiling(g.MeasureString(" ", myGrid.Font).Width))

        rowIndex = 0  'Need to check each column width using MeasureString(), which measures the string width in pixels. The number of pixels varies depending upon the font of text strings. 
        For rowIndex = 0 To ds.Tables(TableName).Rows.Count - 1
            RowValue = ds.Tables(TableName).Rows(rowIndex).Item(ColumnName).ToString
            sizeF = g.MeasureString(RowValue, Me.myGrid.Font)
            ValueWidth = Convert.ToInt32(Math.Ceiling(sizeF.Width))       '      <-'sizeF.Width() returns a SINGLE 

            If ValueWidth > MaxWidth Then
                MaxWidth = ValueWidth
            End If
        Next
        Return MaxWidth + CushionWidth
    End Function

    Private Sub cmdExport_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim oFile As New SaveFileDialog
        Dim sFile As String
        Dim oDs As DataSet

        Try

            With oFile
                .CheckFileExists = False
                .DefaultExt = "xml"
                .Filter = "XML File|*.xml"
                .Title = "Export Smart Folder Report..."
                .ShowDialog()

                sFile = .FileName
            End With

            If sFile.Length = 0 Then Exit Sub

            oDs = Me.myGrid.DataSource

            oDs.WriteXml(sFile)

            MessageBox.Show("Report exported successfully!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, MarsCommon._GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Toolbar buttons are told apart by their lower-cased item names from the DotNetBar
    ''' definition.
    ''' </summary>
    Private Sub dtMan_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtMan.ItemClick
        Dim oItem As DevComponents.DotNetBar.BaseItem = sender

        Select Case oItem.Name.ToLower
            Case "btnpreview"
                ' Page number and row count are reset so each preview starts at the first row
                ' instead of where the last print stopped.
                Me.DataGridPrinter1.PageNumber = 1
                Me.DataGridPrinter1.RowCount = 0
                ' Mono's preview and print dialogs leave their controller on the document and reuse
                ' one they find, so each starts from a plain one: else a print after a preview goes to
                ' the preview, and a preview after a print to the printer.
                Me.PrintDocument1.PrintController = New StandardPrintController
                Me.PrintPreviewDialog1.ShowDialog()
            Case "btnprint"
                Me.DataGridPrinter1.PageNumber = 1
                Me.DataGridPrinter1.RowCount = 0
                Me.PrintDocument1.PrintController = New StandardPrintController
                ' Printing starts only when the user confirms the dialog; the reset above makes it
                ' begin at the first row.
                Me.PrintDialog1.Document = Me.PrintDocument1
                Dim dlgResult As DialogResult
                dlgResult = Me.PrintDialog1.ShowDialog()
                If (dlgResult = DialogResult.OK) Then
                    Me.PrintDocument1.Print()
                End If
            ' Exports the bound dataset, as built by either render path, to an XML file the user
            ' picks.
            Case "btnsave"
                Dim oFile As New SaveFileDialog
                Dim sFile As String
                Dim oDs As DataSet

                Try

                    With oFile
                        .CheckFileExists = False
                        .DefaultExt = "xml"
                        .Filter = "XML File|*.xml"
                        .Title = "Export Smart Folder Report..."
                        .ShowDialog()

                        sFile = .FileName
                    End With

                    ' A cancelled dialog leaves FileName empty, so nothing is written.
                    If sFile.Length = 0 Then Exit Sub

                    ' The grid's source is always a DataSet in this form, so the cast works once a
                    ' report has been rendered.
                    oDs = Me.myGrid.DataSource

                    oDs.WriteXml(sFile)

                    MessageBox.Show("Report exported successfully!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Catch ex As Exception
                    _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, MarsCommon._GetLineNumber(ex.StackTrace), "", False)
                End Try
            Case "btnclose"
                Me.Close()
        End Select
    End Sub

    ''' <summary>
    ''' Renders a saved smart folder without showing the form, writes it to the output folder as
    ''' XML, and sends the file to each row in DestinationAttr for the folder. Returns the last
    ''' destination's send result. Returns False when the folder has no destinations, when
    ''' encryption fails, or on any exception.
    ''' </summary>
    Public Function _GenerateReport(ByVal nID As Integer) As Boolean
        Dim oRs As ADODB.Recordset
        Dim oDS As DataSet
        Dim oMars As New clsMarsUI
        Dim sQuery() As String
        Dim sSmartName As String
        Dim sOwner As String
        Dim sSQL As String
        Dim bOK As Boolean
        Dim sOutPut As String
        Dim nDestination As Integer
        Dim oMsg As clsMarsMessaging
        Dim sTo As String
        Dim sCC As String
        Dim sBCC As String
        Dim sFormat As String
        Dim bEmbed As Boolean
        Dim sAttach As String
        Dim oParse As clsMarsParser
        Dim sSubject As String
        Dim sBody As String
        Dim sDunName As String
        Dim bUseDun As Boolean
        Dim bEncrypt As Boolean
        Dim oPGP As clsMarsPGP
        Dim oNet As clsNetworking

        Try

            ' Name and owner of the folder; the owner decides whose UserColumns define the
            ' columns.
            oRs = clsMarsData.GetData("SELECT SmartName,Owner FROM SmartFolders " & _
            "WHERE SmartID=" & nID, ADODB.CursorTypeEnum.adOpenForwardOnly)


            If Not oRs Is Nothing Then
                If oRs.EOF = False Then
                    sSmartName = oRs(0).Value
                    sOwner = oRs(1).Value
                End If

                oRs.Close()
            End If

            ' The four schedule queries come from the folder's stored criteria in the order
            ' _RenderReport expects.
            sQuery = oMars.SmartQueryBuilder(nID)

            'render the report
            oDS = Me._RenderReport(sQuery, sSmartName, False, sOwner, False)

            ' _RenderReport returns Nothing after any internal error, which this turns into a
            ' reported failure.
            If oDS Is Nothing Then Throw New Exception("Error creating dataset from smart querries")

            sOutPut = clsMarsReport.m_OutputFolder

            ' Strips the characters Windows forbids in file names, so a folder named "Q1/Q2:
            ' Sales" writes "Q1Q2 Sales.xml".
            sSmartName = sSmartName.Replace(":", "").Replace("\", "").Replace("/", "").Replace("|", "").Replace("?", "").Replace("""", "").Replace("<", "").Replace(">", "").Replace("*", "")

            sOutPut &= sSmartName & ".xml"

            ' Any earlier file at this path is removed before the dataset is written.
            If IO.File.Exists(sOutPut) Then IO.File.Delete(sOutPut)

            oDS.WriteXml(sOutPut)

            'Get the report destination
            sSQL = "SELECT * FROM DestinationAttr WHERE SmartID =" & nID

            oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If Not oRs Is Nothing Then
                Do While oRs.EOF = False
                    Dim sExt As String
                    Dim sNewDesName As String
                    Dim sDateTimeFormat As String
                    Dim sBurstFileName As String
                    Dim sFtpPath As String
                    Dim sFtpServer As String
                    Dim sFtpUser As String
                    Dim sFtpPassword As String
                    Dim sFtpType As String
                    Dim oTask As clsMarsTask
                    Dim nPort As Integer = 0
                    Dim I As Integer = 0

                    oParse = New clsMarsParser

                    ' Keys the encryption and housekeeping settings for this destination.
                    nDestination = oRs("destinationid").Value

                    ' The output-format text is used only to choose the file extension below.
                    sBurstFileName = MarsCommon.IsNull(oRs("outputformat").Value, "")

                    ' A custom name is parsed for placeholders, then stripped of characters
                    ' Windows forbids in file names.
                    If MarsCommon.IsNull(oRs("CustomName").Value, "") <> "" Then
                        sNewDesName = oParse.ParseString(oRs("CustomName").Value, False, False)

                        sNewDesName = sNewDesName.Replace(":", "").Replace("\", "").Replace("/", "").Replace("|", "").Replace("?", "").Replace("""", "").Replace("<", "").Replace(">", "").Replace("*", "")
                    Else
                        sNewDesName = sSmartName

                        sNewDesName = sNewDesName.Replace(":", "").Replace("\", "").Replace("/", "").Replace("|", "").Replace("?", "").Replace("""", "").Replace("<", "").Replace(">", "").Replace("*", "")
                        'must create the destination based on the output format
                    End If

                    ' The stored format is applied to the current time with .NET date formatting,
                    ' so a format such as yyyyMMdd appends eight digits before the extension.
                    If Convert.ToBoolean(oRs("AppendDateTime").Value) = True Then
                        sDateTimeFormat = MarsCommon.IsNull(oRs("DateTimeFormat").Value, "")

                        sDateTimeFormat = Date.Now.ToString(sDateTimeFormat)
                    Else
                        sDateTimeFormat = ""
                    End If

                    ' A custom extension wins; otherwise only the exact text "xml (*.xml)" gives
                    ' xml and every other format gives xls, though the file's content is XML
                    ' either way.
                    If (MarsCommon.IsNull(oRs("customext").Value, "")) <> "" Then
                        sExt = oRs("customext").Value
                    Else
                        If sBurstFileName.ToLower = "xml (*.xml)" Then
                            sExt = "xml"
                        Else
                            sExt = "xls"
                        End If
                    End If

                    ' A stored "xml" becomes ".xml", while ".csv" is kept as is.
                    If sExt.StartsWith(".") = False Then sExt = "." & sExt

                    ' For folder "Sales" with no suffix and no custom name, this gives
                    ' "Sales.xml".
                    sNewDesName = sNewDesName & sDateTimeFormat & sExt


                    ' The written file is copied to the new name only when the name differs; an
                    ' existing file of the new name is deleted first, because File.Copy throws when
                    ' the target exists.
                    If sOutPut <> MarsCommon.GetDirectory(sOutPut) & sNewDesName Then
                        If IO.File.Exists(MarsCommon.GetDirectory(sOutPut) & sNewDesName) = True Then
                            IO.File.Delete(MarsCommon.GetDirectory(sOutPut) & sNewDesName)
                        End If

                        IO.File.Copy(sOutPut, MarsCommon.GetDirectory(sOutPut) & sNewDesName)
                    End If

                    'encrypt

                    Dim sVal() As Object
                    Dim sType As String
                    Dim sFile As String
                    Dim sDest As String = ""

                    ' "Single" is the type tag passed to zipping and messaging for this one output
                    ' file.
                    sType = "Single"
                    sFile = sOutPut

                    Dim oReports As clsMarsReport = New clsMarsReport
                    oPGP = New clsMarsPGP
                    ' Zipped output goes to the TempFolder registry value, defaulting to the
                    ' Output folder under the application path.
                    Dim sTemp As String = oMars.ReadRegistry("TempFolder", sAppPath & "Output\", False, "")

                    sFile = MarsCommon.GetDirectory(sOutPut) & sNewDesName

                    ' Element 0 reports success and element 1 is a suffix appended to the file
                    ' name; a failure returns False and leaves the remaining destinations unsent.
                    sVal = oPGP.EncryptFile(sFile, nDestination)

                    If sVal(0) = False Then
                        oRs.Close()
                        Return False
                    Else
                        sFile = sFile & sVal(1)
                    End If

                    bEncrypt = False

                    Try

                        ' Zipping replaces sFile with the archive path; any error in this block is
                        ' swallowed and the earlier file is sent, unless the zip was to be encrypted.
                        If oRs("compress").Value = 1 And sFile.Length > 0 Then
                            Dim zipPassword As String = ""

                            oMars.BusyProgress(60, "Zipping report...", False)

                            Try
                                ' Missing zip-encryption fields turn encryption off while the zip
                                ' still proceeds.
                                bEncrypt = oRs("encryptzip").Value
                                zipPassword = MarsCommon.IsNull(oRs("encryptzipcode").Value, "")
                            Catch
                                bEncrypt = False
                            End Try

                            sFile = oReports.ZipFiles(sType, sTemp, sFile, bEncrypt, zipPassword)
                        End If
                    Catch
                        If bEncrypt = True Then Throw
                    End Try

                    oMsg = New clsMarsMessaging


                    ' Destination types are matched lower-cased; an unrecognised type sends
                    ' nothing and leaves bOK as the previous destination set it.
                    Select Case oRs("DestinationType").Value.ToLower
                        Case "email"
                            ' To, CC and BCC entries are resolved through ResolveEmailAddress,
                            ' while subject and body are parsed for placeholders.
                            sTo = clsMarsMessaging.ResolveEmailAddress(oRs("sendto").Value)
                            sCC = clsMarsMessaging.ResolveEmailAddress(oRs("cc").Value)
                            sBCC = clsMarsMessaging.ResolveEmailAddress(oRs("bcc").Value)
                            sAttach = MarsCommon.IsNull(oRs("extras").Value, "")
                            sSubject = oParse.ParseString(oRs("subject").Value, False, False)
                            sFormat = oRs("mailformat").Value
                            ' The smtpserver column falls back to "Default" and is passed to
                            ' SendSMTP as the server choice.
                            sDunName = MarsCommon.IsNull(oRs("smtpserver").Value, "Default") 'smtp for us
                            sBody = oParse.ParseString(oRs("message").Value, False, False)
                            oMars.BusyProgress(75, "Emailing report...", False)

                            Try
                                ' An embed value that cannot be converted counts as False.
                                bEmbed = Convert.ToBoolean(oRs("embed").Value)
                            Catch : bEmbed = False
                            End Try

                            ' The global mail type picks MAPI, SMTP (also used for CRDMAIL) or
                            ' GroupWise; none of these throws, which the outer handler reports as
                            ' a failure.
                            If MailType = gMailType.MAPI Then
                                bOK = clsMarsMessaging.SendMAPI(sTo, sSubject, sBody, sType, _
                                    sFile, 1, sAttach, sCC, sBCC, bEmbed, "", sNewDesName, True, "", False, 0)
                            ElseIf MailType = gMailType.SMTP Or MailType = gMailType.CRDMAIL Then
                                bOK = clsMarsMessaging.SendSMTP(sTo, sSubject, sBody, sType, sFile, 1, sAttach, sCC, sBCC, sNewDesName, bEmbed, "", True, True, sFormat, sDunName, "", "", "", Nothing)
                            ElseIf MailType = gMailType.GROUPWISE Then
                                bOK = clsMarsMessaging.SendGROUPWISE(sTo, sCC, sBCC, sSubject, sBody, sFile, sType, sAttach, True, bEmbed, "", True, 0, "", sFormat)
                            Else
                                Throw New Exception("No messaging configuration found. Please set up your messaging options in 'Options'")
                            End If
                        Case "disk"
                            Dim sName As String
                            Dim sTargets As String
                            Dim oSys As clsSystemTools
                            Dim s() As String

                            Try
                                bUseDun = Convert.ToBoolean(oRs("usedun").Value)
                                sDunName = MarsCommon.IsNull(oRs("dunname").Value, "")
                            Catch : bUseDun = False
                            End Try

                            ' When dial-up is configured, a failed dial ends the whole run with
                            ' False before any copy.
                            If bUseDun = True Then
                                oNet = New clsNetworking

                                If Not oNet._DialConnection(sDunName, "Smart Folder Report Error: " & sSmartName & ": ") Then
                                    Return False
                                End If
                            End If

                            Try
                            oMars.BusyProgress(75, "Copying reports...", False)

                            ' The copy keeps the final file name, including any encryption suffix
                            ' or zip extension.
                            sName = MarsCommon.ExtractFileName(sFile)
                            sTargets = oParse.ParseString(oRs("outputpath").Value, False, False)

                            oSys = New clsSystemTools

                            ' Several target folders can be stored in one value separated by "|";
                            ' empty pieces are skipped.
                            s = sTargets.Split("|")

                            For Each sPath As String In s
                                If sPath.Length > 0 Then
                                    If Not sPath.EndsWith("\") And sPath.Length > 0 Then
                                        sPath &= "\"
                                    End If

                                    ' Each path gets a trailing backslash, is converted by
                                    ' _CreateUNC, and ParseDirectory runs on it before the copy.
                                    sPath = MarsCommon._CreateUNC(sPath)

                                    bOK = oParse.ParseDirectory(sPath)

                                    Try
                                        ' Overwrites any file of the same name in the target
                                        ' folder.
                                        IO.File.Copy(sFile, sPath & sName, True)
                                    Catch ex As Exception
                                        ' Only error number 57 triggers ending every process named
                                        ' "excel" and one retry; other copy errors are raised again
                                        ' and end the run.
                                        If Err.Number = 57 Then
                                            For Each p As Process In Process.GetProcessesByName("excel")
                                                p.Kill()
                                            Next

                                            IO.File.Copy(sFile, sPath & sName, True)
                                        Else
                                            Throw
                                        End If
                                    End Try

                                    ' Runs per folder, after the copy attempt, with the
                                    ' destination id and the base file name.
                                    oSys._HouseKeeping(nDestination, sPath, sNewDesName)
                                End If

                            Next

                            Finally
                            ' Errors while hanging up dial-up are ignored so the next destination
                            ' still runs.
                            Try
                                If bUseDun = True Then
                                    oNet._Disconnect()
                                End If
                            Catch : End Try
                            End Try
                        Case "ftp"
                            oTask = New clsMarsTask

                            Dim sPort As String = ""

                            ' Server, user, password, path and type each hold "|"-separated lists
                            ' read position by position.
                            sFtpServer = oParse.ParseString(MarsCommon.IsNull(oRs("ftpserver").Value, ""), False, False)
                            sFtpUser = oParse.ParseString(oRs("ftpusername").Value, False, False)
                            sFtpPassword = oParse.ParseString(oRs("ftppassword").Value, False, False)
                            sFtpPath = oParse.ParseString(oRs("ftppath").Value, False, False)
                            sFtpType = MarsCommon.IsNull(oRs("ftptype").Value, "FTP")

                            oMars.BusyProgress(75, "Uploading report...", False)

                            nPort = sFtpServer.Split("|").GetUpperBound(0)

                            If nPort > 0 Then
                                nPort -= 1
                            Else
                                nPort = 0
                            End If

                            For I = 0 To nPort
                                Dim sFtpS As String = sFtpServer.Split("|")(I)
                                Dim sFtpU As String = sFtpUser.Split("|")(I)
                                ' Each password entry is decrypted with _DecryptDBValue before
                                ' use.
                                Dim sFtpP As String = MarsCommon._DecryptDBValue(sFtpPassword.Split("|")(I))
                                Dim sFtpPa As String = sFtpPath.Split("|")(I)
                                Dim sFtpT As String = sFtpType.Split("|")(I)

                                ' Port 21 is always passed here; nPort only counts servers.
                                If oTask.FTPUpload(sFtpS, 21, sFtpU, sFtpP, sFtpPa, sFile, sFtpT) = False Then Throw New Exception(gErrorDesc)
                            Next

                            ' FTP counts as success once the loop completes without throwing.
                            bOK = True
                        Case "fax"
                            Dim sFaxNo As String
                            Dim sFaxSubject As String
                            Dim sFaxFormat As String
                            Dim sMessage As String

                            ' Fax fields are read without null handling, so a null value ends the
                            ' run in the outer handler.
                            sFaxNo = oRs("sendto").Value
                            sFaxSubject = oRs("subject").Value
                            sFaxFormat = "Single"
                            sCC = oRs("cc").Value
                            sBCC = oRs("bcc").Value
                            sMessage = oRs("message").Value

                            bOK = clsMarsMessaging.SendFax(sFaxNo, sFaxSubject, sFaxFormat, sCC, sBCC, sMessage, sFile)
                        Case "sms"
                            Dim sMsg As String

                            ' The SMS text and number come straight from the destination row, with
                            ' the rendered file passed alongside.
                            sTo = oRs("sendto").Value
                            sMsg = oRs("message").Value

                            bOK = clsMarsMessaging.SendSMS(sTo, sMsg, sFile)
                    End Select
                    ' Each destination overwrites bOK, so only the last one decides the return
                    ' value.
                    oRs.MoveNext()
                Loop

                oRs.Close()
            End If

            ' With no destination rows bOK keeps its default False.
            Return bOK
        Catch ex As Exception
            ' Failures are reported prefixed with "Smart Folder Report Error" and return False.
            _ErrorHandle("Smart Folder Report Error: " & ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, MarsCommon._GetLineNumber(ex.StackTrace), "", False)
            Return False
        End Try
    End Function
End Class
