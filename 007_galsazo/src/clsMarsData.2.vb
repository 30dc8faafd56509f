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
End Class
