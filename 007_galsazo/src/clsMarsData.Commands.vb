Partial Public Class clsMarsData

    ''' <summary>
    ''' Runs an action query (INSERT, UPDATE, DELETE, DDL) on the open system connection and
    ''' returns whether it worked. A failure goes to the error handler when ShowError is True. As in
    ''' GetData, a server connection used from the editor is tested first; NoTest skips that for
    ''' writes that directly follow a read (the CodeGen counter).
    ''' </summary>
    Public Shared Function WriteData(ByVal sQuery As String, Optional ByVal ShowError As Boolean = True, _
    Optional ByVal NoTest As Boolean = False) As Boolean
        Try
            If gConType <> "DAT" And RunEditor = True And NoTest = False Then
                TestConnection()
            End If

            gCon.Execute(sQuery)

            Return True
        Catch ex As Exception
            If ShowError = True Then
                _ErrorHandle(ex.Message & vbCrLf & sQuery, Err.Number, "clsMarsData.WriteData", 0)
            End If

            Return False
        End Try
    End Function

    ''' <summary>
    ''' An ADODB.Command on the system connection for SQL whose values stand as ? placeholders:
    ''' oValues are its parameters, in order. Recordset.Open takes it as its source.
    ''' </summary>
    Public Shared Function MakeCommand(ByVal sQuery As String, ByVal ParamArray oValues() As Object) As ADODB.Command
        Dim oCmd As New ADODB.Command

        oCmd.ActiveConnection = gCon
        oCmd.CommandText = sQuery

        For Each oValue As Object In oValues
            If TypeOf oValue Is String Then
                oCmd.Parameters.Append(oCmd.CreateParameter("", ADODB.DataTypeEnum.adVarWChar, ADODB.ParameterDirectionEnum.adParamInput, Len(oValue) + 1, oValue))
            Else
                oCmd.Parameters.Append(oCmd.CreateParameter("", ADODB.DataTypeEnum.adInteger, ADODB.ParameterDirectionEnum.adParamInput, 4, oValue))
            End If
        Next

        Return oCmd
    End Function

    ''' <summary>
    ''' GetData for SQL with ? placeholders (see MakeCommand): a read-only recordset, or Nothing
    ''' when the query fails.
    ''' </summary>
    Public Shared Function GetDataWith(ByVal sQuery As String, ByVal ParamArray oValues() As Object) As ADODB.Recordset
        Dim oRs As New ADODB.Recordset
        Dim oLock As ADODB.CursorTypeEnum = ADODB.CursorTypeEnum.adOpenForwardOnly

        Try
            If gConType <> "DAT" Then
                If RunEditor = True Then TestConnection()
                oLock = ADODB.CursorTypeEnum.adOpenKeyset
            End If

            oRs.Open(MakeCommand(sQuery, oValues), , oLock, ADODB.LockTypeEnum.adLockReadOnly)

            Return oRs
        Catch
            Return Nothing
        End Try
    End Function
End Class
