' Recreates the application's tables in the database named by dsnName and copies their rows into
' it. MigrateSystem first calls CreateSystemTables, which lists tables through GetTables on the
' current connection string (the crdlive.dat Jet file when gConType is "DAT", otherwise the
' ConString registry value), drops each one on the DSN side and rebuilds it from the field types
' of a one-row sample read through clsMarsData.GetData. CopySystemData runs only if that succeeds;
' it reads every row through GetData and runs one INSERT per row on the DSN connection. The copy
' result is returned and also kept in the shared m_Result, and both steps report progress through
' BusyProgress.
Imports ADODB
Imports System.Data
Imports System.Data.OleDb
Imports System.Windows.Forms

Public Class clsMigration

    ''' <summary>
    ''' Holds the last CopySystemData result; it is not assigned when table creation fails.
    ''' </summary>
    Shared result As Boolean = False

    Public Shared Property m_Result() As Boolean
        Get
            Return result
        End Get
        Set(ByVal Value As Boolean)
            result = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the Jet connection string for crdlive.dat in the sAppPath folder; both migration
    ''' steps build the same string inline.
    ''' </summary>
    Public Shared ReadOnly Property m_datConString() As String
        Get
            Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                 sAppPath + "crdlive.dat;Persist Security Info=False"
        End Get
    End Property

    Public Shared Function MigrateSystem(ByVal dsnName As String, ByVal userName As String, ByVal password As String) As Boolean

        If CreateSystemTables(dsnName, userName, password) = True Then
            m_Result = CopySystemData(dsnName, userName, password)

            Return m_Result
        Else
            Return False
        End If
        
    End Function

    Private Shared Function CreateSystemTables(ByVal dsnName As String, ByVal userName As String, ByVal password As String) As Boolean
        Dim oRs As ADODB.Recordset = Nothing
        Dim oCon As New ADODB.Connection
        Dim tblList As ComboBox
        Dim strFind As String

        Try
            ' The ComboBox serves only as a list holder: GetTables fills its Items with table
            ' names.
            tblList = New ComboBox

            Dim oItem As ComboBox.ObjectCollection
            Dim I As Integer
            Dim sCon As String = ""
            Dim currentTable As String = ""
            Dim ownerName As String = ""

            If gConType = "DAT" Then
                sCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                sAppPath + "crdlive.dat;Persist Security Info=False"

                ' For the Jet source the new tables get a dbo. prefix; otherwise ownerName stays
                ' empty.
                ownerName = "dbo."

            Else

                sCon = clsMarsUI.MainUI.ReadRegistry("ConString", sCon)

            End If

            clsMarsData.DataItem.GetTables(tblList, sCon)

            oItem = tblList.Items

            oCon.Open(dsnName, userName, password)

            ' Progress is I / Count * 100; e.g. the third of 12 tables (I = 2) shows about 16.7.
            For I = 0 To oItem.Count - 1
                strFind = oItem.Item(I).ToString

                clsMarsUI.MainUI.BusyProgress((I / oItem.Count) * 100, "Creating table: " & strFind)

                ' DROP TABLE runs on the DSN connection and any error is swallowed, so a table
                ' that does not exist there yet is not a failure.
                Try
                    oCon.Execute("DROP TABLE [" & strFind & "]")
                Catch : End Try

                If strFind.StartsWith("[") = False Then
                    strFind = "[" & strFind & "]"
                End If

                ' One row is enough because only the Fields collection is used, for names and
                ' types.
                oRs = clsMarsData.GetData("SELECT TOP 1 * FROM " & strFind)

                ' A table that GetData cannot read is skipped and not created.
                If oRs Is Nothing Then Continue For

                strFind = ownerName & strFind

                currentTable = "CREATE TABLE " & strFind & " ( "

                For Each fld As ADODB.Field In oRs.Fields

                    Dim fldName As String = ""
                    Dim sType As ADODB.DataTypeEnum
                    Dim SizeType As Integer
                    Dim extra As String = ""

                    fldName = fld.Name

                    If fldName.StartsWith("[") = False Then
                        fldName = "[" & fldName & "]"
                    End If

                    sType = fld.Type

                    SizeType = fld.DefinedSize


                    ' ADO types map to SQL types; e.g. adDecimal with Precision 18 and
                    ' NumericScale 2 becomes DECIMAL(18,2), and an unlisted type with DefinedSize
                    ' 50 becomes VARCHAR(50).
                    Select Case sType
                        Case ADODB.DataTypeEnum.adBigInt

                            extra = fldName & " BIGINT,"

                        Case ADODB.DataTypeEnum.adDouble, _
                        ADODB.DataTypeEnum.adSingle

                            extra = fldName & " FLOAT,"

                        Case ADODB.DataTypeEnum.adDecimal, _
                        ADODB.DataTypeEnum.adNumeric, _
                        ADODB.DataTypeEnum.adVarNumeric

                            extra = fldName & " DECIMAL(" & fld.Precision & "," & fld.NumericScale & "),"

                        Case ADODB.DataTypeEnum.adInteger, _
                        ADODB.DataTypeEnum.adSmallInt, _
                        ADODB.DataTypeEnum.adTinyInt

                            extra = fldName & " INTEGER,"

                        Case ADODB.DataTypeEnum.adDate, _
                        ADODB.DataTypeEnum.adDBTime, _
                        ADODB.DataTypeEnum.adDBTimeStamp, _
                        ADODB.DataTypeEnum.adDBDate


                            extra = fldName & " DATETIME,"

                        Case ADODB.DataTypeEnum.adWChar, _
                        ADODB.DataTypeEnum.adLongVarChar

                            extra = fldName & " TEXT,"
                        Case Else

                            ' A size of 0 or 8000 and above falls back to TEXT, so VARCHAR lengths
                            ' stay between 1 and 7999.
                            If SizeType > 0 And SizeType < 8000 Then
                                extra = fldName & " VARCHAR(" & SizeType & "),"
                            Else
                                extra = fldName & " TEXT,"
                            End If

                    End Select

                    currentTable &= extra
                Next

                ' Each column ends with a comma, so the last character is cut before the closing
                ' parenthesis.
                currentTable = currentTable.Substring(0, currentTable.Length - 1)

                currentTable &= ")"

                Console.WriteLine(currentTable)

                oCon.Execute(currentTable)

                oRs.Close()

            Next

            oCon.Close()

            Return True
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, _
            Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
            ' Any failure ends the whole loop; the recordset and connection are closed here only
            ' if still open.
            If oRs IsNot Nothing AndAlso oRs.State <> ADODB.ObjectStateEnum.adStateClosed Then oRs.Close()
            If oCon.State <> ADODB.ObjectStateEnum.adStateClosed Then oCon.Close()
            Return False
        End Try

    End Function

    Private Shared Function CopySystemData(ByVal dsnName As String, ByVal userName As String, ByVal password As String) As Boolean
        Dim tblList As ComboBox = New ComboBox
        Dim copyOk As Boolean = True

        Dim sCon As String = ""
        Dim ownerName As String = ""

        If gConType = "DAT" Then
            sCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & _
                     sAppPath + "crdlive.dat;Persist Security Info=False"
        Else
            sCon = clsMarsUI.MainUI.ReadRegistry("ConString", sCon)

            ' Here the dbo. prefix goes with the non-Jet source and is used in the SELECT, not in
            ' a target table name.
            ownerName = "dbo."
        End If

        clsMarsData.DataItem.GetTables(tblList, sCon)
        Dim oItem As ComboBox.ObjectCollection = tblList.Items

        ' oSourceCon is opened on the DSN, and every INSERT below runs on it.
        Dim oSourceCon As New ADODB.Connection

        oSourceCon.Open(dsnName, userName, password)

        ' The Finally closes the DSN connection on every path, but with no Catch any exception
        ' reaches the caller of MigrateSystem.
        Try

        Dim i As Integer

        For i = 0 To oItem.Count - 1
            Dim SQL As String = "SELECT * FROM " & ownerName & "[" & oItem.Item(i).ToString & "]"
            Dim oRs1 As ADODB.Recordset
            Dim strAfter As String
            Dim SQLBefore As String = ""

            oRs1 = clsMarsData.GetData(SQL)

            If oRs1 Is Nothing Then Continue For

            clsMarsUI.MainUI.BusyProgress((i / oItem.Count) * 100, "Copying table: " & oItem.Item(i).ToString)

            For Each fld As ADODB.Field In oRs1.Fields
                ' Builds the bracketed column list once per table, e.g. [ID],[Name], and reuses it
                ' for every row's INSERT.
                SQLBefore &= "[" & fld.Name & "],"
            Next

            SQLBefore = SQLBefore.Substring(0, SQLBefore.Length - 1)

            While oRs1.EOF = False

                strAfter = String.Empty

                ' The list is split again for each row and the brackets stripped so each field can
                ' be looked up by name.
                Dim arr() As String = SQLBefore.Split(",")

                For Each it As String In arr
                    If it.Length > 0 Then
                        Dim myField As String = it.Replace("[", "").Replace("]", "")

                        Dim sType As String = "SELECT * FROM " & oItem.Item(i).ToString

                        ' Each value goes through clsMarsData.ConvertToFieldType and is appended
                        ' in column order, so the VALUES list lines up with SQLBefore.
                        strAfter &= clsMarsData.ConvertToFieldType(sType, gCon, myField, oRs1.Fields(myField).Value) & ","

                    End If

                Next

                strAfter = strAfter.Substring(0, strAfter.Length - 1)

                SQL = "INSERT INTO " & oItem.Item(i).ToString & _
                " (" & SQLBefore & ") VALUES (" & strAfter & ")"

                ' A failed row is written to the console and sets copyOk False, but copying goes
                ' on with the next row and table.
                Try
                    oSourceCon.Execute(SQL)
                Catch ex As Exception
                    Console.WriteLine(ex.Message & vbCrLf & SQL)
                    copyOk = False
                End Try

                oRs1.MoveNext()
            End While

            oRs1.Close()
        Next

        Finally
            oSourceCon.Close()
        End Try

        ' Reached only when no exception escaped the Try; resets the progress display to Ready.
        clsMarsUI.MainUI.BusyProgress(0, "Ready", True)

        Return copyOk
    End Function


End Class
