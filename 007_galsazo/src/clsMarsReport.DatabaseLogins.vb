Imports Microsoft.Win32
Imports galsazo.My.Crystal11
Imports galsazo.My.Crystal11.CRAXDRT
Imports System.Runtime.InteropServices
Imports DevComponents.DotNetBar


Partial Public Class clsMarsReport

    ''' <summary>
    ''' Pushes database login details into the connection properties of a Crystal Reports report's
    ''' tables so that the report can reach its data. SetTableLogin reads one saved row per table
    ''' for a report ID, finds the report table with that name, and sets its user id and password,
    ''' then its server and database keys according to the connection type. SetReportLogin applies
    ''' one login supplied by the caller to every table instead. Both methods assign a connection
    ''' property by name and add it only when the lookup fails with VB error 9. ODBC (RDO) uses the
    ''' DSN and Database keys, and OLE DB (ADO) uses Data Source and Initial Catalog. Any other type
    ''' sets data source and initial catalog but does not add them when they are missing.
    ''' </summary>
    Public Sub SetTableLogin(ByVal oRpt As CRAXDRT.Report, ByVal nReportID As Integer)
        Try

            Dim sTableName As String
            Dim sUsername As String
            Dim sPassword As String
            Dim sServer As String
            Dim sCatalog As String
            Dim sDBType As String
            Dim sSQL As String
            Dim oData As ADODB.Recordset
            Dim X As Integer
            Dim oTable As CRAXDRT.DatabaseTable

            ' Each row holds the login for one table of the report, and nReportID is an Integer,
            ' so the condition text is always a number.
            sSQL = "SELECT * FROM ReportTable WHERE ReportID =" & nReportID

            oData = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' With no recordset, the report's connection properties stay as they were.
            If oData Is Nothing Then Exit Sub

            Try
            Do While oData.EOF = False
                ' This is reset for every row, because zero means no table of that name was found,
                ' and CRAXDRT table indexes start at 1.
                Dim nMatchTable As Integer = 0

                sTableName = oData("tablename").Value
                sUsername = MarsCommon.IsNull(oData("rptuserid").Value, "")
                ' Only the password is decrypted before it goes to the report, and the other
                ' fields are used as stored.
                sPassword = MarsCommon._DecryptDBValue(oData("rptpassword").Value)
                sServer = MarsCommon.IsNull(oData("rptserver").Value, "")
                sCatalog = MarsCommon.IsNull(oData("rptdatabase").Value, "")
                ' A null database type becomes an empty string, so ToLower below does not fail and
                ' the row falls into Case Else.
                sDBType = MarsCommon.IsNull(oData("rptdatabasetype").Value, "")

                'check if this table is in the report

                For X = 1 To oRpt.Database.Tables.Count

                    ' The first table with the stored name wins, and if two rows name the same
                    ' table, the later row's values overwrite the earlier ones.
                    If oRpt.Database.Tables(X).Name = sTableName Then
                        nMatchTable = X
                        Exit For
                    End If

                Next

                ' A row whose table name is not in the report changes nothing.
                If nMatchTable <> 0 Then
                    oTable = oRpt.Database.Tables(nMatchTable)

                    Dim oPropp As ConnectionProperties

                    oPropp = oTable.ConnectionProperties


                    Try

                        ' Error 9 is VB's subscript-out-of-range error, raised when no property of
                        ' this name exists. Only then is the property added, and any other failure
                        ' leaves it unchanged.
                        oPropp("user id").Value = sUsername
                    Catch ex As Exception
                        If Err.Number = 9 Then
                            oPropp.Add("User ID", sUsername)
                        End If
                    End Try

                    Try
                        oPropp("password").Value = sPassword
                    Catch ex As Exception
                        If Err.Number = 9 Then
                            oPropp.Add("password", sPassword)
                        End If
                    End Try


                    ' The type is lowercased so that stored values such as 'ODBC (RDO)' match the
                    ' literals. An empty server or catalog is skipped, which keeps the report's
                    ' own value.
                    Select Case sDBType.ToLower

                        Case "odbc (rdo)"

                            If sServer.Length > 0 Then
                                Try
                                    oPropp("DSN").Value = sServer
                                Catch ex As Exception
                                    If Err.Number = 9 Then
                                        oPropp.Add("DSN", sServer)
                                    End If
                                End Try
                            End If

                            If sCatalog.Length > 0 Then
                                Try
                                    oPropp("Database").Value = sCatalog
                                Catch ex As Exception
                                    If Err.Number = 9 Then
                                        oPropp.Add("Database", sCatalog)
                                    End If
                                End Try
                            End If

                        Case "ole db (ado)"

                            If sServer.Length > 0 Then
                                Try
                                    oPropp("Data Source").Value = sServer
                                Catch ex As Exception
                                    If Err.Number = 9 Then
                                        oPropp.Add("Data Source", sServer)
                                    End If
                                End Try
                            End If

                            If sCatalog.Length > 0 Then
                                Try
                                    oPropp("Initial Catalog").Value = sCatalog
                                Catch ex As Exception
                                    If Err.Number = 9 Then
                                        oPropp.Add("Initial Catalog", sCatalog)
                                    End If
                                End Try
                            End If

                        ' Unlike the cases above, missing keys are not added here. Both
                        ' assignments share one Try, so if setting data source fails, initial
                        ' catalog is never set.
                        Case Else
                            Try

                                If sServer.Length > 0 Then oPropp("data source").Value = sServer
                                If sCatalog.Length > 0 Then oPropp("initial catalog").Value = sCatalog

                            Catch : End Try
                    End Select

                    ' The properties are released before the next row, and the next matched table
                    ' fetches its own.
                    oPropp = Nothing

                End If

                oData.MoveNext()
            Loop
            Finally
                oData.Close()
            End Try

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' This uses the same property logic as SetTableLogin, but the one login goes to every table,
    ''' with no name check and no read from the settings store. sDBType picks the key names in the
    ''' same way.
    ''' </summary>
    Public Sub SetReportLogin(ByRef oRpt As CRAXDRT.Report, ByVal sUserID As String, ByVal sPassword As String, ByVal sxServer As String, ByVal sDatabase As String, ByVal sDBType As String)
        Try
            ' Tables are indexed from 1 to Count, so a report with no tables is left unchanged.
            For t As Integer = 1 To oRpt.Database.Tables.Count
                Dim oPropp As ConnectionProperties

                oPropp = oRpt.Database.Tables(t).ConnectionProperties

                Try

                    oPropp("user id").Value = sUserID
                Catch ex As Exception
                    If Err.Number = 9 Then
                        oPropp.Add("User ID", sUserID)
                    End If
                End Try

                Try
                    oPropp("password").Value = sPassword
                Catch ex As Exception
                    If Err.Number = 9 Then
                        oPropp.Add("password", sPassword)
                    End If
                End Try


                ' sDBType, sxServer and sDatabase are used with no null check. An empty server or
                ' database leaves that table's existing value in place.
                Select Case sDBType.ToLower

                    Case "odbc (rdo)"

                        If sxServer.Length > 0 Then
                            Try
                                oPropp("DSN").Value = sxServer
                            Catch ex As Exception
                                If Err.Number = 9 Then
                                    oPropp.Add("DSN", sxServer)
                                End If
                            End Try
                        End If

                        If sDatabase.Length > 0 Then
                            Try
                                oPropp("Database").Value = sDatabase
                            Catch ex As Exception
                                If Err.Number = 9 Then
                                    oPropp.Add("Database", sDatabase)
                                End If
                            End Try
                        End If

                    Case "ole db (ado)"

                        If sxServer.Length > 0 Then
                            Try
                                oPropp("Data Source").Value = sxServer
                            Catch ex As Exception
                                If Err.Number = 9 Then
                                    oPropp.Add("Data Source", sxServer)
                                End If
                            End Try
                        End If

                        If sDatabase.Length > 0 Then
                            Try
                                oPropp("Initial Catalog").Value = sDatabase
                            Catch ex As Exception
                                If Err.Number = 9 Then
                                    oPropp.Add("Initial Catalog", sDatabase)
                                End If
                            End Try
                        End If

                    ' Any other type, an empty string included, sets the data source and initial
                    ' catalog keys only if they already exist.
                    Case Else
                        Try
                            If sxServer.Length > 0 Then
                                oPropp("data source").Value = sxServer
                            End If
                            If sDatabase.Length > 0 Then
                                oPropp("initial catalog").Value = sDatabase
                            End If
                        Catch : End Try
                End Select

                oPropp = Nothing

            Next
        Catch ex As Exception

        End Try
    End Sub
End Class
