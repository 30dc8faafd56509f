' Wraps ADODB access to the program's database. GetData opens a read-only recordset for a query,
' and WriteData executes a statement and closes its connection; InsertData builds an INSERT and
' hands it to WriteData. Both GetData and WriteData store a new connection in the shared oCon
' field on each call, replacing the previous one. CreateDataID uses these two methods to read and
' advance a counter row in CodeGen. CleanDB uses WriteData to purge rows keyed on 99999 and to
' fill nulls.
Imports ADODB
Imports Microsoft.Win32
Imports System.Security.Cryptography

Public Class clsMarsData
    Dim sPath As String
    Dim oRs As ADODB.Recordset

    Shared oCon As ADODB.Connection

    Public Shared DataItem As clsMarsData = New clsMarsData

    ''' <summary>
    ''' Returns Nothing when the connection or the query fails, so callers must check the result.
    ''' The connection is left open because the returned recordset still reads through it.
    ''' </summary>
    Public Shared Function GetData(ByVal sQuery As String, Optional ByVal oLock As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenForwardOnly) As ADODB.Recordset
        Dim oRs As ADODB.Recordset = New ADODB.Recordset
        oCon = New ADODB.Connection

        Try
            oCon.Mode = ConnectModeEnum.adModeReadWrite
            oCon.Open(gCon)

            oRs.Open(sQuery, oCon, oLock, LockTypeEnum.adLockReadOnly)

            Return oRs

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' sCols and sVals are joined in verbatim, so the caller must quote and format the values
    ''' itself, e.g. sVals "5,'abc'".
    ''' </summary>
    Public Function InsertData(ByVal sTable As String, ByVal sCols As String, ByVal sVals As String, Optional ByVal ShowError As Boolean = True) As Boolean
        Dim sSQL As String

        sSQL = "INSERT INTO " & sTable & " (" & sCols & ") VALUES (" & sVals & ")"

        Return WriteData(sSQL, ShowError)

    End Function

    Sub DisposeRecordset(ByVal oRs As ADODB.Recordset)
        On Error Resume Next

        oRs = Nothing

    End Sub

    ''' <summary>
    ''' Returns True only when opening and executing both succeed; any exception gives False.
    ''' </summary>
    Public Shared Function WriteData(ByVal sQuery As String, Optional ByVal ShowError As Boolean = True) As Boolean
        Dim oCmd As ADODB.Recordset = New ADODB.Recordset

        oCon = New ADODB.Connection

        Try
            With oCon
                .Mode = ConnectModeEnum.adModeShareDenyNone
                .Open(gCon)
                .Execute(sQuery)
                .Close()
            End With

            oCon = Nothing

            Return True

        Catch ex As Exception
            ' The nested Try absorbs the error from Close when the connection never opened.
            Try
                oCon.Close()
                oCon = Nothing
            Catch : End Try

            Return False

        End Try

    End Function

    Public Sub CleanDB()
        On Error Resume Next

        Dim db As New clsMarsData

        With db
            ' Each statement runs on its own connection, so one failure returns False and the rest
            ' still run.
            WriteData("DELETE FROM ReportAttr WHERE PackID = 99999")
            WriteData("DELETE FROM ReportParameter WHERE ReportID = 99999")
            WriteData("DELETE FROM Tasks WHERE ScheduleID = 99999")
            WriteData("DELETE FROM DestinationAttr WHERE ReportID = 99999")
            WriteData("DELETE FROM DestinationAttr WHERE PackID = 99999")
            WriteData("DELETE FROM PrinterAttr WHERE DestinationID = 99999")
            WriteData("DELETE FROM ScheduleOptions WHERE ScheduleID = 99999")
            WriteData("DELETE FROM DynamicAttr WHERE ReportID = 99999")
            WriteData("DELETE FROM DynamicLink WHERE ReportID = 99999")
            ' Nulls in PackID and Dynamic are set to 0.
            WriteData("UPDATE ReportAttr SET PackID = 0 WHERE PackID IS NULL")
            WriteData("UPDATE ReportAttr SET Dynamic = 0 WHERE Dynamic IS NULL")
            WriteData("DELETE FROM PackagedReportAttr WHERE PackID = 99999")
            WriteData("DELETE FROM ReportOptions WHERE DestinationID = 99999 or ReportID = 99999")
            WriteData("DELETE FROM SubReportParameters WHERE ReportID = 99999")
            WriteData("DELETE FROM SubReportParameters WHERE ReportID = 99999")
        End With
    End Sub

    Public Shared Function CreateDataID() As Int64
        Dim oRs As ADODB.Recordset
        Dim SQL As String

        Dim sDate As Date

        Try
            SQL = "SELECT CodeValue FROM CodeGen"

            oRs = clsMarsData.GetData(SQL, CursorTypeEnum.adOpenForwardOnly)

            ' With an empty CodeGen table, the ID is the whole seconds since a fixed date. The
            ' table is then seeded with 10000 so that later calls use the counter.
            If oRs.EOF = True Then
                sDate = New Date(1977, 2, 27)
                MarsCommon._Delay(1)
                CreateDataID = System.DateTime.Now.Subtract(sDate).TotalSeconds
                WriteData("INSERT INTO CodeGen (CodeValue) VALUES(" & 10000 & ")", False)
            Else
                ' Returns the stored value and writes back that value plus one. For example, 10000
                ' is returned and 10001 is left in the table. The read and the update run on
                ' separate connections.
                CreateDataID = oRs.Fields(0).Value
                WriteData("UPDATE CodeGen SET CodeValue = " & CreateDataID + 1, False)
            End If

            oRs.Close()
            oRs = Nothing
        Catch ex As Exception
            ' Reached on any error, including oRs being Nothing after a failed GetData. The
            ' time-based ID is returned without touching CodeGen.
            sDate = New Date(1977, 2, 27)
            MarsCommon._Delay(1)
            Return System.DateTime.Now.Subtract(sDate).TotalSeconds
        End Try

    End Function
End Class
