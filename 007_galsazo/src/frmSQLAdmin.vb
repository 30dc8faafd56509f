' Lets the user pick an ODBC DSN with credentials, test it, and migrate the application's data to
' that target; it also holds public routines that rebuild a schema from the briletec.sql script
' and copy rows table by table. cmdTest opens a trial connection, and cmdGo stays enabled only if
' that succeeds. cmdGo stops the scheduler, runs clsMigration.MigrateSystem on a worker thread
' through a delegate, pumps UI events until it finishes, then stores the ODBC connection in the
' registry and restarts the program. _CreateDataTables and _ReturntoDatz drop existing tables, run
' the script in batches and call the upgrade routine; _ReturntoDatz targets a Jet file and also
' copies rows. _CreateDatabase creates a BRILETEC database on the local SQL Server.
Imports System.IO
Imports System.Threading
Imports System.Math
Imports System.Exception
Imports System.Convert
Imports ADODB

Public Class frmSQLAdmin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Same signature as clsMigration.MigrateSystem, so cmdGo can call it through BeginInvoke on a
    ''' thread-pool thread instead of blocking the form.
    ''' </summary>
    Private Delegate Function MigrateSystem_A(ByVal dsn As String, ByVal user As String, _
ByVal password As String) As Boolean

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub frmSQLAdmin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        ' cmdGo is enabled before the trial connection; the Catch disables it again, so it stays
        ' enabled only when validation passes and the DSN actually opens.
        If UcDSN._Validate = True Then

            cmdGo.Enabled = True

            Try
                Dim oCon As Connection

                oCon = New Connection

                oCon.Open(UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

                ' Shows the default database the DSN logs into; the connection is used only for
                ' this check and is closed straight away.
                txtDBName.Text = oCon.DefaultDatabase

                oCon.Close()

            Catch ex As Exception
                cmdGo.Enabled = False
                MessageBox.Show(ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End Try
        Else
            cmdGo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' With an empty sCon, the table list comes from MarsGlobal.sCon while the drops run through
    ''' the DSN fields. With sCon and ToLocalSQL False, both use sCon. With ToLocalSQL True, oCmb
    ''' stays empty, so nothing is dropped. Returns False if the script is empty or a batch fails
    ''' with an error other than "already an object named".
    ''' </summary>
    Public Function _CreateDataTables(Optional ByVal sCon As String = "", Optional ByVal ToLocalSQL As Boolean = False) As Boolean
        Dim nLine As Integer = 1
        Dim oData As New clsMarsData
        Dim UI As New clsMarsUI
        Dim oCmb As New ComboBox
        Dim oConn As New Connection
        Dim sFinalCon As String
        Dim sName As String

        ' Each Return below resets this with AppStatus(False).
        MarsCommon.AppStatus(True)

        If sCon.Length = 0 Then
            With UcDSN
                oData.GetTables(oCmb, sCon:=MarsGlobal.sCon)
                oConn.Open(.cmbDSN.Text, .txtUserID.Text, .txtPassword.Text)
            End With
        Else
            If ToLocalSQL = False Then
                oData.GetTables(oCmb, sCon:=sCon)
                oConn.Open(sCon)
            Else
                oConn.Open(sCon)
            End If

        End If

        If ToLocalSQL = False Then
            With oCmb.Items
                For nLine = 0 To .Count - 1
                    sName = .Item(nLine)

                    Try
                        ' Drop errors are swallowed, for example when a listed table is absent on
                        ' the target.
                        oConn.Execute("DROP TABLE " & sName)
                    Catch
                    End Try
                Next
            End With
        End If

        _Delay(5)

        sName = ReadTextFromFile(sAppPath & "briletec.sql")

        If sName.Length = 0 Then
            oConn.Close()
            MarsCommon.AppStatus(False)
            Return False
        End If

        ' Splits the script at every occurrence of the case-sensitive text "GO", because GO is a
        ' client batch separator that ADO Execute cannot run.
        Dim Arr() As String = Split(sName, "GO")
        Dim s As String

        For Each s In Arr
            ' nLine is not reset. It enters holding the table count left by the drop loop, or 1
            ' when that loop was skipped. With 4 batches (upper bound 3) and a start of 0 it would
            ' show 0, 33, 67, 100.
            UI.BusyProgress(nLine / Arr.GetUpperBound(0) * 100, "Creating tables...")
            If s.Length > 0 Then
                Try
                    oConn.Execute(s)
                Catch ex As Exception
                    ' Objects that already exist are tolerated, so a rerun on a partly built
                    ' database carries on with the remaining batches.
                    If ex.Message.IndexOf("There is already an object named") = -1 Then
                        _ErrorHandle(ex.Message, Err.Number, System.Reflection. _
    MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
                        oConn.Close()
                        MarsCommon.AppStatus(False)
                        Return False
                    End If
                End Try
            End If
            nLine += 1
        Next

        If ToLocalSQL = False Then
            ' Builds an OLE DB-over-ODBC (MSDASQL) string from the DSN fields for the upgrade
            ' step; under ToLocalSQL the caller's sCon is passed through unchanged.
            sFinalCon = "Provider=MSDASQL.1;Password=" & UcDSN.txtPassword.Text & _
        ";Persist Security Info=True;User ID=" & _
        UcDSN.txtUserID.Text & ";Data Source=" & _
        UcDSN.cmbDSN.Text
        Else
            sFinalCon = sCon
        End If

        'convert the database to BRILETEC 4.0 format
        'i.e. add user column, views and remove nulls from folders
        oData.UpgradeBRILETECDb(sFinalCon)

        _Delay(5)

        oConn.Close()

        MarsCommon.AppStatus(False)

        Return True
    End Function

    ''' <summary>
    ''' Rebuilds the Jet file crdlive.dat, first copying briletec.dat if it is absent. It drops the
    ''' file's tables, runs the script adapted for Jet, upgrades the file, then copies rows returned
    ''' by clsMarsData.GetData into it. Returns False on an empty script, a batch error or any
    ''' exception; otherwise returns bRowsOK.
    ''' </summary>
    Public Function _ReturntoDatz(ByVal SetSys As Boolean, Optional ByVal sLivePath As String = "") As Boolean
        'set the live db
        Dim nLine As Integer
        Dim oCmb As New ComboBox
        Dim oData As New clsMarsData
        Dim oConn As New Connection
        Dim oRs As Recordset
        Dim UI As New clsMarsUI
        Dim sConn As String
        Dim sVal As Object
        Dim sValue As String
        Dim sCmd As String
        Dim bRowsOK As Boolean = True

        Try
            If sLivePath.Length = 0 Then
                If System.IO.File.Exists(sAppPath & "crdlive.dat") = False Then
                    System.IO.File.Copy(sAppPath & "briletec.dat", sAppPath & "crdlive.dat", True)
                End If


                sLivePath = sAppPath & "crdlive.dat"
            Else

                ' A non-empty sLivePath is treated as a folder, and "\crdlive.dat" is appended to
                ' it.
                If System.IO.File.Exists(sLivePath & "\crdlive.dat") = False Then
                    System.IO.File.Copy(sAppPath & "briletec.dat", sLivePath & "\crdlive.dat", True)
                End If

                sLivePath &= "\crdlive.dat"
            End If

            sConn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sLivePath & ";Persist Security Info=False"

            ' The table list is read from the Jet file before its tables are dropped. The copy
            ' loop reuses the same list, so only tables that file already held are copied.
            oData.GetTables(oCmb, sCon:=sConn)

            With oCmb.Items

                oConn.Open(sConn)

                For nLine = 0 To .Count - 1
                    sValue = .Item(nLine)
                    sCmd = "DROP TABLE " & sValue

                    Try
                        oConn.Execute(sCmd)
                    Catch
                    End Try
                Next
            End With

            sCmd = ReadTextFromFile(sAppPath & "briletec.sql")

            If sCmd.Length = 0 Then Return False

            Dim Arr() As String = Split(sCmd, "GO")
            Dim s As String

            For Each s In Arr
                UI.BusyProgress(nLine / Arr.GetUpperBound(0) * 100, "Creating tables...")
                If s.Trim.Length > 0 Then
                    Try
                        ' Adapts T-SQL for Jet. Only the upper-case "DEFAULT 0" is removed,
                        ' because this runs before lower-casing. For example, "[ID] [int] NOT
                        ' NULL" becomes "[id] int ".
                        s = s.Replace("DEFAULT 0", String.Empty)
                        s = s.ToLower.Replace("[int]", "int").Replace("[varchar]", "varchar").Replace("[text]", "text").Replace("[datetime]", "datetime").Replace("[float]", "float")
                        s = System.Text.RegularExpressions.Regex.Replace(s.ToLower, "\b(not\s+)?null\b", "")
                        oConn.Execute(s)
                    Catch ex As Exception
                        If ex.Message.IndexOf("There is already an object named") = -1 Then
                            _ErrorHandle(ex.Message, Err.Number, System.Reflection. _
    MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
                            Return False
                        End If
                    End Try
                End If
                nLine += 1
            Next

            ' Pauses 3 seconds before and after the upgrade step.
            Thread.Sleep(3000)

            'convert the database to BRILETEC 4.0 format
            'i.e. add user column, views and remove nulls from folders
            oData.UpgradeBRILETECDb(sConn)

            Thread.Sleep(3000)

            'now lets copy the data
            With oCmb.Items
                For nLine = 0 To .Count - 1
                    sCmd = ""

                    sValue = .Item(nLine)

                    ' tmpfolders is never copied.
                    If sValue.ToLower = "tmpfolders" Then Continue For

                    oRs = clsMarsData.GetData("SELECT * FROM " & sValue)

                    If oRs Is Nothing Then Continue For

                    ' Progress here uses the table index: table 2 of 8 shows 25.
                    UI.BusyProgress(nLine / .Count * 100, "Copying table " & sValue & "...")

                    Do While oRs.EOF = False
                        sCmd = ""

                        For fCount As Integer = 0 To oRs.Fields.Count - 1
                            ' Each value goes through SQLPrepare as text; the column type then
                            ' decides how it is reformatted and quoted.
                            sVal = SQLPrepare(IsNull(oRs(fCount).Value, ""))

                            ' Dates that parse are rewritten with ConDate/ConTime, except
                            ' RepeatUntil, which keeps its text. A value that fails to parse, such
                            ' as an empty one, becomes the current time via ConDateTime(Now). The
                            ' result is always quoted.
                            If oRs(fCount).Type = ADODB.DataTypeEnum.adDate Or _
    oRs(fCount).Type = ADODB.DataTypeEnum.adDBDate Or _
    oRs(fCount).Type = ADODB.DataTypeEnum.adDBTime Or _
    oRs(fCount).Type = ADODB.DataTypeEnum.adDBTimeStamp Then

                                Try
                                    Dim ChkDate As Date = Date.Parse(sVal)

                                    If oRs(fCount).Name <> "RepeatUntil" Then
                                        sVal = ConDate(sVal) & " " & ConTime(sVal)
                                    End If

                                Catch
                                    sVal = ConDateTime(Now)
                                End Try

                                sVal = "'" & sVal & "'"
                            ElseIf oRs(fCount).Type = ADODB.DataTypeEnum.adBigInt Or _
    oRs(fCount).Type = ADODB.DataTypeEnum.adDouble Or _
    oRs(fCount).Type = ADODB.DataTypeEnum.adInteger Or _
    oRs(fCount).Type = ADODB.DataTypeEnum.adNumeric Or _
    oRs(fCount).Type = ADODB.DataTypeEnum.adSingle Or _
    oRs(fCount).Type = ADODB.DataTypeEnum.adSmallInt Or _
    oRs(fCount).Type = ADODB.DataTypeEnum.adTinyInt Or _
    oRs(fCount).Type = ADODB.DataTypeEnum.adVarNumeric Then

                                ' Numeric text that does not parse, such as "", becomes 0; numbers
                                ' are left unquoted.
                                Try
                                    Dim i As Double = Double.Parse(sVal)
                                Catch ex As Exception
                                    sVal = 0
                                End Try

                            Else
                                sVal = "'" & sVal & "'"
                            End If

                            sCmd &= sVal & ","
                        Next

                        ' Drops the trailing comma left by the field loop.
                        sCmd = sCmd.Substring(0, sCmd.Length - 1)

                        ' No column list is given, so source field order must match the new
                        ' table's column order.
                        sCmd = "INSERT INTO " & sValue & " VALUES (" & sCmd & ")"

                        Try
                            ' A failed row clears bRowsOK, but copying continues with the next
                            ' row.
                            oConn.Execute(sCmd)
                        Catch
                            bRowsOK = False
                        End Try

                        oRs.MoveNext()
                    Loop

                    oRs.Close()
                Next
            End With

            oConn.Close()


            UI.BusyProgress(90, "Saving settings...")

            UI.BusyProgress(100, "Ready", True)

            ' Application.Exit returns to this method, so Return bRowsOK and the Finally still run
            ' after the new process starts.
            If SetSys = True Then

                UI.SaveRegistry("ConType", "DAT")
                MessageBox.Show("BRILETEC will now exit so that you can log into the new system", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

                Process.Start(sAppPath & "briletec.exe")
                Application.Exit()
            End If

            Return bRowsOK
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, System.Reflection. _
MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
            Return False
        Finally
            ' Also closes the connection on the early Return False paths inside the Try.
            If oConn.State <> ObjectStateEnum.adStateClosed Then oConn.Close()
        End Try
    End Function

    ''' <summary>
    ''' Takes its table list from the target connection, either the DSN fields or sCon. Unlike
    ''' _ReturntoDatz, adDBTimeStamp columns are not reformatted. Every value, numeric ones
    ''' included, is quoted. Failed inserts are written to the console and make the result False.
    ''' </summary>
    Public Function _CopyData(Optional ByVal sCon As String = "") As Boolean
        'this will copy the data into the newly created tables in SQL SErver


        Dim oData As New clsMarsData
        Dim oCmb As New ComboBox
        Dim oConnection As New Connection
        Dim sCmd As String
        Dim nLine As Integer
        Dim sVal As Object
        Dim sName As String
        Dim oRs As Recordset
        Dim UI As New clsMarsUI
        Dim bRowsOK As Boolean = True

        If sCon.Length = 0 Then
            oData.GetTables(oCmb, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

            oConnection.Open(UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
        Else
            oData.GetTables(oCmb, sCon:=sCon)
            oConnection.Open(sCon)
        End If

        With oCmb.Items
            For nLine = 0 To .Count - 1
                sCmd = ""
                sName = .Item(nLine)

                oRs = clsMarsData.GetData("SELECT * FROM " & sName)

                If oRs Is Nothing Then Continue For

                UI.BusyProgress(nLine / oCmb.Items.Count * 100, "Copying table " & sName & "...")

                Do While oRs.EOF = False
                    sCmd = ""

                    For fCount As Integer = 0 To oRs.Fields.Count - 1
                        sVal = SQLPrepare(IsNull(oRs(fCount).Value, ""))

                        If oRs(fCount).Type = ADODB.DataTypeEnum.adDate Or _
oRs(fCount).Type = ADODB.DataTypeEnum.adDBDate Or _
oRs(fCount).Type = ADODB.DataTypeEnum.adDBTime Then

                            Try
                                Dim ChkDate As Date = Date.Parse(sVal)

                                If oRs(fCount).Name <> "RepeatUntil" Then
                                    sVal = ConDate(sVal) & " " & ConTime(sVal)
                                End If

                            Catch
                                sVal = ConDateTime(Now)
                            End Try

                        ElseIf oRs(fCount).Type = ADODB.DataTypeEnum.adBigInt Or _
oRs(fCount).Type = ADODB.DataTypeEnum.adDouble Or _
oRs(fCount).Type = ADODB.DataTypeEnum.adDouble Or _
oRs(fCount).Type = ADODB.DataTypeEnum.adInteger Or _
oRs(fCount).Type = ADODB.DataTypeEnum.adNumeric Or _
oRs(fCount).Type = ADODB.DataTypeEnum.adSingle Or _
oRs(fCount).Type = ADODB.DataTypeEnum.adSmallInt Or _
oRs(fCount).Type = ADODB.DataTypeEnum.adTinyInt Or _
oRs(fCount).Type = ADODB.DataTypeEnum.adVarNumeric Then

                            Try
                                Dim i As Double = Double.Parse(sVal)
                            Catch ex As Exception
                                sVal = 0
                            End Try
                        End If


                        ' Numbers go in quoted, e.g. '12' or '0', so the target must convert the
                        ' text to the column type.
                        sCmd &= "'" & sVal & "',"

                    Next

                    sCmd = sCmd.Substring(0, sCmd.Length - 1)

                    sCmd = "INSERT INTO " & sName & " VALUES (" & sCmd & ")"

                    Try
                        oConnection.Execute(sCmd)
                    Catch ex As Exception
                        Console.WriteLine(ex.Message)
                        bRowsOK = False
                    End Try

                    oRs.MoveNext()
                Loop

                oRs.Close()
            Next
        End With

        oConnection.Close()

        ' Clears the busy indicator with a 0 percent "Ready" state.
        UI.BusyProgress(0, "Ready", True)

        Return bRowsOK
    End Function

    ''' <summary>
    ''' Deletes crdbuild.dll, asks for confirmation, stops the scheduler and disables the buttons,
    ''' then runs the migration asynchronously. On success it saves the ODBC settings, launches a
    ''' new instance and ends the process. Finally re-enables the buttons and restarts the scheduler
    ''' only if this handler stopped it.
    ''' </summary>
    Private Sub cmdGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGo.Click
        Dim bSchedulerStopped As Boolean = False
        Try


            Dim sConn As String
            Dim UI As New clsMarsUI
            Dim sResult As DialogResult
            Dim oMigrate As MigrateSystem_A
            Dim oResult As IAsyncResult

            ' File.Delete raises no error when the file is missing.
            File.Delete(sAppPath & "crdbuild.dll")

            sResult = MessageBox.Show("All tables in the selected database WILL be deleted. Are you sure you want to proceed with this operation?", _
                Application.ProductName, MessageBoxButtons.YesNo, _
                MessageBoxIcon.Exclamation)

            If sResult = Windows.Forms.DialogResult.No Then Return

            clsServiceController.itemGlobal.StopScheduler()
            ' Flags that this handler stopped the scheduler, so Finally restarts it on any later
            ' failure or early exit.
            bSchedulerStopped = True

            cmdGo.Enabled = False
            cmdTest.Enabled = False
            cmdCancel.Enabled = False

            MarsCommon.AppStatus(True)

            UI.BusyProgress(25, "Creating tables...")

            oMigrate = AddressOf clsMigration.MigrateSystem

            oResult = oMigrate.BeginInvoke(UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, _
            UcDSN.txtPassword.Text, Nothing, Nothing)

            ' Busy-waits, pumping messages, until the worker completes. The buttons are already
            ' disabled, so clicks processed by DoEvents cannot start a second run.
            Do Until oResult.IsCompleted
                Application.DoEvents()
            Loop

            ' Success is read from the shared clsMigration.m_Result field, not from the delegate's
            ' return value.
            If clsMigration.m_Result = True Then
                UI.BusyProgress(90, "Saving settings...")

                UI.SaveRegistry("ConType", "ODBC")

                sConn = "Provider=MSDASQL.1;Password=" & UcDSN.txtPassword.Text & _
                ";Persist Security Info=True;User ID=" & _
                UcDSN.txtUserID.Text & ";Data Source=" & _
                UcDSN.cmbDSN.Text

                UI.SaveRegistry("ConString", sConn)

                UI.BusyProgress(100, "Ready", True)

                MessageBox.Show("BRILETEC will now exit so that you can log into the new system", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)

                Process.Start(sAppPath & "briletec.exe")

                ' Restarts the scheduler and clears the flag before End terminates the process.
                clsServiceController.itemGlobal.StartScheduler()
                bSchedulerStopped = False

                End
            End If

        Catch ex As Exception

            _ErrorHandle(ex.Message, Err.Number, System.Reflection. _
MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))

        Finally
            cmdGo.Enabled = True
            cmdTest.Enabled = True
            cmdCancel.Enabled = True

            MarsCommon.AppStatus(False)
            If bSchedulerStopped Then clsServiceController.itemGlobal.StartScheduler()
        End Try
        Return
    End Sub

    ''' <summary>
    ''' Connects to master on this machine's default instance with Windows authentication. It drops
    ''' any BRILETEC database and deletes its old MDF/LDF files under Program Files, then creates a
    ''' new one. The tables must be created afterwards by running the script. Returns False after
    ''' reporting any error.
    ''' </summary>
    Public Function _CreateDatabase() As Boolean
        Dim bDestroy As Boolean = False

        'this function will create the database in Microsoft SQL Server.
        'the actual tables must be created using the briletec.sql script file after this function returns

        Try
            bDestroy = True

            Dim nLine As Integer = 1

            Dim oConn As New Connection
            Dim sConn As String

            sConn = "Provider=SQLOLEDB.1;Integrated Security=SSPI;Persist Security Info=False;Initial Catalog=master;Data Source=" & _
                System.Environment.MachineName

            Try
                oConn.Open(sConn)
            Catch ex As Exception
                ' Rethrows with the message only; the outer Catch reports it and returns False.
                Throw New Exception(ex.Message)
            End Try

            Dim sDataBasePath As String

            sDataBasePath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)

            sDataBasePath &= "\Microsoft SQL Server\MSSQL\Data\"

            Try
                oConn.Execute("DROP DATABASE BRILETEC")
            Catch : End Try

            Dim sMDF, sLDF As String

            sMDF = sDataBasePath & "BRILETEC_Data.MDF"
            sLDF = sDataBasePath & "BRILETEC_Log.LDF"

            Try
                ' Old files are removed so CREATE DATABASE does not collide with leftover file
                ' names; deletion errors are ignored.
                If System.IO.File.Exists(sMDF) Then System.IO.File.Delete(sMDF)
                If System.IO.File.Exists(sLDF) Then System.IO.File.Delete(sLDF)
            Catch
            End Try

            Dim sCmd As String

            ' Sizes without a suffix are in MB: the data file starts at 10 MB, grows by 20 MB and
            ' caps at 100 MB; the log starts at 5 MB, grows by 5 MB and caps at 25 MB.
            sCmd = "CREATE DATABASE BRILETEC " & vbCrLf & _
        "ON " & vbCrLf & _
        "(NAME = BRILETEC_Data," & vbCrLf & _
        "FILENAME = '" & sMDF & "'," & vbCrLf & _
        "SIZE = 10," & vbCrLf & _
        "MAXSIZE = 100," & vbCrLf & _
        "FILEGROWTH = 20 ) " & vbCrLf & _
        "LOG ON " & vbCrLf & _
        "( NAME = 'BRILETEC_Log'," & vbCrLf & _
        "FILENAME = '" & sLDF & "'," & vbCrLf & _
        "SIZE = 5MB, " & vbCrLf & _
        "MAXSIZE = 25MB, " & vbCrLf & _
        "FILEGROWTH = 5MB )"

            ' Closes the connection even if CREATE fails, and lets the error reach the outer
            ' Catch.
            Try
                oConn.Execute(sCmd)
            Finally
                'close the connection
                oConn.Close()
            End Try

            _Delay(5)

            Return True
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, System.Reflection. _
MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), , False)
            Return False
        End Try
    End Function
End Class
