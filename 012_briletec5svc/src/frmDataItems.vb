' Resolves a data item placeholder to text. clsMarsData.GetData finds the item's definition in
' DataItems; its stored query then runs on the connection it names, returning the first column of
' one row or of all rows joined by a separator.
Imports ADODB

Public Class frmDataItems
    Dim UserCancel As Boolean
    Dim ep As Object

#Region "System Data Items Parser"
    Public Function _GetDataItemValue(ByVal sName As String) As String
        ' Lowercasing happens before the markers are stripped, so for example "<[d]Total>" becomes
        ' "total".
        sName = sName.ToLower.Replace("<[d]", String.Empty).Replace(">", String.Empty)

        Dim SQL As String = "SELECT * FROM DataItems WHERE ItemName ='" & SQLPrepare(sName) & "'"
        Dim oRs As ADODB.Recordset = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)
        Dim allowMultiples As Boolean
        Dim SQLQuery As String
        Dim oCon As ADODB.Connection
        Dim conString As String
        Dim sConnect As String
        Dim DBO As String
        Dim Pwd As String
        Dim sReturn As String
        Dim sSep As String

        Try
            If oRs.EOF = False Then
                oCon = New ADODB.Connection
                allowMultiples = False

                SQLQuery = oRs("sqlquery").Value
                conString = oRs("constring").Value
                ' constring holds a connect string, user and password separated by "|", and all
                ' three parts must be present.
                sConnect = conString.Split("|")(0)
                DBO = conString.Split("|")(1)
                Pwd = conString.Split("|")(2)

                Try
                    allowMultiples = Convert.ToBoolean(oRs("allowmultiple").Value)
                    sSep = oRs("multiplesep").Value
                    ' The literal token <marscrlf> in the separator becomes a line break, matched
                    ' in any case.
                    sSep = System.Text.RegularExpressions.Regex.Replace(sSep, "<marscrlf>", ControlChars.CrLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                Catch
                    ' If either multiple-row column is missing or unreadable, the query returns a
                    ' single value.
                    allowMultiples = False
                End Try

                oRs.Close()


                oCon.Open(sConnect, DBO, Pwd)

                ' The same recordset object is reused for the item's own query.
                oRs.Open(SQLQuery, oCon)

                If oRs.EOF = False Then
                    If allowMultiples = True Then
                        Do While oRs.EOF = False
                            sReturn &= oRs.Fields(0).Value & sSep
                            oRs.MoveNext()
                        Loop
                    Else
                        sReturn = oRs.Fields(0).Value
                    End If
                Else
                    sReturn = String.Empty
                End If

                If allowMultiples = True Then
                    ' The trailing separator is trimmed; for example, rows A and B with separator
                    ' "," build "A,B," and return "A,B".
                    sReturn = sReturn.Substring(0, sReturn.Length - sSep.Length)
                End If

                oRs.Close()

                Return sReturn
            End If

            Return String.Empty
        Catch ex As Exception
            ' Any error, including a failed connection or query, yields an empty string.
            Return String.Empty
        Finally
            If oRs IsNot Nothing AndAlso oRs.State <> ADODB.ObjectStateEnum.adStateClosed Then oRs.Close()
            If oCon IsNot Nothing AndAlso oCon.State <> ADODB.ObjectStateEnum.adStateClosed Then oCon.Close()
        End Try
    End Function


#End Region

End Class
