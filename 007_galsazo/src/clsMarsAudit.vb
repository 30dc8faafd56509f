' Writes audit entries for schedule actions to an external data source named in the registry, and
' reads them back into a ListView. Both paths first call _SetAuditInfo to refresh the shared DSN,
' user and password fields, then open a fresh ADODB connection and close it when done. Logging
' happens only while the AuditTrail registry value is nonzero. A failed _ViewTrail sets that value
' to 0, which also stops later logging.
Imports ADODB
Imports System.Data.OleDb

Public Class clsMarsAudit
    ''' <summary>
    ''' Stored in the audit table by name through ToString, e.g. "PACKAGE", not by number. The same
    ''' holds for AuditAction.
    ''' </summary>
    Enum ScheduleType
        SINGLES = 1
        PACKAGE = 2
        AUTOMATION = 3
        EVENTS = 4
        BURST = 5
        DYNAMIC = 6
        PACKED = 7
        FOLDER = 8
    End Enum

    Enum AuditAction
        CREATE = 1
        DELETE = 2
        EDIT = 3
        REFRESH = 4
        RENAME = 5
        ENABLE = 6
        DISABLE = 7
        EXECUTE = 8
    End Enum

    Shared sDSN As String
    Shared sUser As String
    Shared sPassword As String

    Shared oUI As New clsMarsUI
    Shared oSec As New clsMarsSecurity

    Private Shared Sub _SetAuditInfo()
        sDSN = oUI.ReadRegistry("AuditDSN", "", False, "")
        sUser = oUI.ReadRegistry("AuditUserName", "", False, "")
        sPassword = oUI.ReadRegistry("AuditPassword", "", True, "")
    End Sub

    Public Shared Sub _LogAudit(ByVal ScheduleName As String, ByVal oScheduleType As ScheduleType, ByVal Action As AuditAction)

        Try
            ' The setting is checked on every call, so turning it off takes effect for the next
            ' entry. Any error below is swallowed, so a failed audit write never reaches the
            ' caller.
            If oUI.ReadRegistry("AuditTrail", 0, False, "") = 0 Then Return
            _SetAuditInfo()

            Dim oConx As ADODB.Connection = New ADODB.Connection
            Dim sCols As String
            Dim sVals As String
            Dim SQL As String

            sCols = "AuditID,EntryDate,UserID,ScheduleType,ScheduleName,AuditAction"

            ' The ID from CreateDataID is inserted unquoted, while the other five values are
            ' quoted. User and schedule names pass through SQLPrepare first.
            sVals = clsMarsData.CreateDataID("", "") & _
                ",'" & ConDateTime(Now) & _
            "','" & SQLPrepare(gUser) & _
            "','" & oScheduleType.ToString & _
            "','" & SQLPrepare(ScheduleName) & _
            "','" & Action.ToString & "'"

            SQL = "INSERT INTO BRILETECAuditTrail (" & sCols & ") VALUES (" & sVals & ")"

            oConx.Open(sDSN, sUser, sPassword)

            Try
                oConx.Execute(SQL)
            Finally
                oConx.Close()
            End Try
            oConx = Nothing
        Catch : End Try


    End Sub

    Public Function _ViewTrail(ByVal oList As ListView) As Boolean
        Try
            _SetAuditInfo()
            Dim oConx As ADODB.Connection = New ADODB.Connection
            Dim oRs As ADODB.Recordset = New ADODB.Recordset
            Dim SQL As String
            Dim oItem As ListViewItem

            oConx.Open(sDSN, sUser, sPassword)
            Try

            ' The Finally below closes the recordset only if it is not closed, and always closes
            ' the connection. If opening the connection fails, this block is never entered and
            ' control goes straight to the catch.
            SQL = "SELECT * FROM BRILETECAuditTrail ORDER BY EntryDate"

            oRs.Open(SQL, oConx, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            oList.Items.Clear()

            Do While oRs.EOF = False
                oItem = New ListViewItem

                With oItem
                    .Text = Convert.ToString(oRs("entrydate").Value)
                    .SubItems.Add(oRs("userid").Value)
                    .SubItems.Add(oRs("scheduletype").Value)
                    .SubItems.Add(oRs("schedulename").Value)
                    .SubItems.Add(oRs("auditaction").Value)

                End With

                oList.Items.Add(oItem)

                oRs.MoveNext()
            Loop

            Finally
                If oRs.State <> ADODB.ObjectStateEnum.adStateClosed Then oRs.Close()
                oConx.Close()
            End Try

            Return True
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "Please verify the Audit trail ODBC information in options", False)
            ' Writing 0 to AuditTrail turns off logging in _LogAudit until the setting is turned
            ' back on.
            oUI.SaveRegistry(Microsoft.Win32.Registry.LocalMachine, sKey, "AuditTrail", 0)
            Return False
        End Try

    End Function

End Class
