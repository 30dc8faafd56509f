' Resolves values from a per-report or per-package link query. Each method loads the DynamicLink
' row for an ID and opens an ADO connection from that row's pipe-separated constring. It then runs
' the row's linksql, narrowed to rows whose keycolumn equals the given key value.
' _CreateDynamicString fills <[x]column> placeholders in a text from the first matching row, while
' _GetDynamicData returns the first column of every matching row. Both report failure by setting
' the global error fields and returning Nothing, and both close their recordset and connection in
' Finally blocks.
Imports Microsoft.Win32
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient

Public Class clsMarsDynamic

    ''' <summary>
    ''' Shared instance, so callers can reach these instance methods without creating their own
    ''' object.
    ''' </summary>
    Public Shared oDynamic As New clsMarsDynamic
#Region "Dynamic String Constructor"
    ''' <summary>
    ''' Returns sIn with its placeholders replaced, sIn unchanged when there is no DynamicLink row
    ''' or the link query finds no rows, or Nothing after an error; sKey is not read, because the
    ''' key column comes from the DynamicLink row.
    ''' </summary>
    Public Function _CreateDynamicString(ByVal sIn As String, ByVal nID As Integer, ByVal sKey As String, ByVal sValue As String, Optional ByVal sType As String = "Report")

        Dim sSQL As String
        Dim oRs As New ADODB.Recordset
        Dim cn As New ADODB.Connection
        Dim nCounter As Integer = 0

        Dim sLink As String, nPos As Integer
        Dim I, X As Integer
        Dim oData As ADODB.Recordset
        Dim sCon, sProv, sServer, sPassword, sDsn, sUID As String

        ' Any sType other than "Report" is treated as a package, so nID is matched against PackID
        ' instead of ReportID.
        If sType = "Report" Then
            sSQL = "SELECT * FROM DynamicLink WHERE ReportID = " & nID
        Else
            sSQL = "SELECT * FROM DynamicLink WHERE PackID = " & nID
        End If

        ' Only the first DynamicLink row is read; further rows for the same ID are ignored.
        oData = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try

            ' A placeholder runs from "<[x]" to the next ">"; for example "<[x]Orders.[Total]>"
            ' gives table "Orders" and column "Total" once the brackets are stripped. A "<[x]"
            ' with no later ">" makes the substring length negative, so Substring throws and the
            ' method returns Nothing.
            Dim oField, oSub() As String
            Dim sDB, sField As String

10:         If Not oData Is Nothing Then

20:             If oData.EOF = False Then

30:                 sLink = oData("linksql").Value

40:                 sCon = oData("constring").Value

180:                sServer = sCon.Split("|")(0)
190:                sDB = sCon.Split("|")(1)
200:                sPassword = sCon.Split("|")(2)


210:                cn.Open(sServer, sDB, sPassword)

                    ' The key value is converted for the key column before being concatenated into
                    ' the filter, which starts with WHERE unless the lowercased link SQL already
                    ' contains "where" anywhere, in which case AND is used. The select list is
                    ' then replaced by SELECT * from the position FromKeywordIndex returns, so any
                    ' column named in a placeholder can be read.
                    sValue = clsMarsdata.ConvertToFieldType(sLink, cn, oData("keycolumn").Value, sValue)

100:                If sLink.ToLower.IndexOf("where") < 0 Then

110:                    sLink &= " WHERE " & oData("keycolumn").Value & " = " & sValue

120:                Else

130:                    sLink &= " AND " & oData("keycolumn").Value & " = " & sValue

140:                End If

150:                nPos = FromKeywordIndex(sLink)

160:                sLink = sLink.Substring(nPos, sLink.Length - nPos)

170:                sLink = "SELECT * " & sLink

220:                oRs.Open(sLink, cn, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

230:                If oRs.EOF = False Then

240:                    Do While sIn.IndexOf("<[x]") > -1

                            'begin by finding the X identifier

250:                        I = sIn.IndexOf("<[x]")

260:                        X = sIn.IndexOf(">", I) + 1

270:                        sField = sIn.Substring(I, X - I)

280:                        oField = sField.Replace("<[x]", String.Empty).Replace(">", String.Empty)

290:                        Dim oTable As String

300:                        Dim oCol As String

310:                        If oField.IndexOf(".") > -1 Then

320:                            oTable = oField.Split(".")(0)
330:                            oCol = oField.Split(".")(1)
340:                        Else
350:                            oCol = oField
360:                        End If
361:                        oCol = oCol.Replace("[", "").Replace("]", "")
370:                        Try
380:                            sIn = sIn.Replace(sField, IsNull(oRs(oCol).Value, ""))


390:                        Catch
                                'might be a table/field situation!

400:                            If Not oTable Is Nothing AndAlso oTable.Length > 0 Then
410:                                sIn = sIn.Replace(sField, oRs(oTable & "." & oCol).Value)
                                Else
                                    ' Dropping an unresolvable placeholder lets the loop end,
                                    ' since each pass must remove every copy of the current token
                                    ' from sIn; values come only from the first record of the link
                                    ' query.
                                    sIn = sIn.Replace(sField, String.Empty)
420:                            End If

430:                        End Try

440:                    Loop

450:                End If

460:                oRs.Close()

470:            End If

490:        End If

500:        Return sIn

        Catch ex As Exception
            ' Erl() yields the last numeric line label reached, so the label numbers in the body
            ' locate the failing step for whoever reads these globals.
            gErrorDesc = ex.Message
            gErrorLine = Erl()
            gErrorSource = System.Reflection.MethodBase.GetCurrentMethod.Name
            gErrorNumber = Err.Number
            Return Nothing
        Finally
            ' oRs and cn are always created with New, so only their state is checked; oData can be
            ' Nothing when GetData returns nothing.
            If oRs.State <> ADODB.ObjectStateEnum.adStateClosed Then oRs.Close()
            If Not oData Is Nothing AndAlso oData.State <> ADODB.ObjectStateEnum.adStateClosed Then oData.Close()
            If cn.State <> ADODB.ObjectStateEnum.adStateClosed Then cn.Close()
        End Try

    End Function
#End Region

#Region "Dynamic Data Getter"
    ''' <summary>
    ''' Unlike _CreateDynamicString, this keeps the link SQL's own select list and returns the first
    ''' column of every matching row; nID is a String here and goes into the SQL unchanged.
    ''' </summary>
    Public Function _GetDynamicData(ByVal nID As String, ByVal sKey As String, ByVal sValue As Object, _
    Optional ByVal sType As String = "Report") As String()

        Dim oRs As New ADODB.Recordset
        Dim cn As New ADODB.Connection

        Try

            Dim sSQL As String
            Dim nCounter As Integer = 0
            ' stuff grows by one slot per row through ReDim Preserve and stays Nothing when no row
            ' is read; it is then replaced by a one-element array holding an empty string, so
            ' callers get Nothing only on error.
            Dim stuff() As String
            Dim sLink, nPos As String
            Dim I, X As Integer
            Dim oData As ADODB.Recordset
            Dim sCon, sProv, sServer, sPassword, sDsn, sUID As String

            Dim sVal As String

            If sType = "Report" Then
                sSQL = "SELECT * FROM DynamicLink WHERE ReportID = " & nID
            Else
                sSQL = "SELECT * FROM DynamicLink WHERE PackID = " & nID
            End If

            oData = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

10:         If Not oData Is Nothing Then

20:             If oData.EOF = False Then

30:                 sLink = oData("linksql").Value

40:                 sCon = oData("constring").Value

50:                 cn.Open(sCon.Split("|")(0), sCon.Split("|")(1), sCon.Split("|")(2))

70:                 sValue = clsMarsdata.ConvertToFieldType(sLink, cn, oData("keycolumn").Value, sValue)

100:                If sLink.ToLower.IndexOf("where") < 0 Then

110:                    sLink &= " WHERE " & oData("keycolumn").Value & " = " & sValue

120:                Else

130:                    sLink &= " AND " & oData("keycolumn").Value & " = " & sValue

140:                End If

                    ' Each executed link query is written to dynamic_debug.log under sAppPath with
                    ' a timestamp, and a logging failure is swallowed so it cannot stop the
                    ' lookup.
                    Try
                        SaveTextToFile(Now & " " & sLink, sAppPath & "dynamic_debug.log", "", True, True)
                    Catch
                    End Try

160:                oRs.Open(sLink, cn)

                    ' An empty result is logged, and the loop below then does nothing.
                    If oRs.EOF = True Then
161:                    SaveTextToFile(Now & " " & "LinkSQL Returned no data", sAppPath & "dynamic_debug.log", "", True, True)
                    End If

170:                Do While oRs.EOF = False

180:                    ReDim Preserve stuff(nCounter)

190:                    stuff(nCounter) = IsNull(oRs(0).Value, "")

200:                    oRs.MoveNext()

210:                    nCounter = nCounter + 1

220:                Loop

230:                oRs.Close()

240:            End If

                ' oData is closed here only when it exists; the Finally block below does not close
                ' it.
                oData.Close()
250:        End If

260:        If stuff Is Nothing Then
270:            ReDim stuff(0)
280:            stuff(0) = String.Empty
290:        End If

300:        Return stuff

        Catch ex As Exception
            ' Returns Nothing rather than an empty array, so callers can tell an error from an
            ' empty result by checking for Nothing.
            gErrorDesc = ex.Message
            gErrorLine = Erl()
            gErrorSource = System.Reflection.MethodBase.GetCurrentMethod.Name
            gErrorNumber = Err.Number
            Return Nothing
        Finally
            If oRs.State <> ADODB.ObjectStateEnum.adStateClosed Then oRs.Close()
            If cn.State <> ADODB.ObjectStateEnum.adStateClosed Then cn.Close()
        End Try


    End Function
#End Region

End Class
