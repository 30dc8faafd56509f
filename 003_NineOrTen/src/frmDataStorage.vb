Imports ADODB
Imports ADOX
Imports System.IO.File
Imports System.IO
Imports System.ServiceProcess

Public Class frmDataStorage

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Dim sKey As String = "Software\SelreTor\BRILETEC"
    Dim oReg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine


    ''' <summary>
    ''' Shows the wait cursor, then runs _Action. The cursor is not set back here because _Action
    ''' closes the form on every path.
    ''' </summary>
    Private Sub cmdGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGo.Click
        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        _Action()
    End Sub
    ''' <summary>
    ''' Choosing the no-SQL option closes the form without writing anything. Otherwise the code
    ''' checks whether the MSSQLSERVER service exists. If it doesn't, it launches the helper
    ''' installer. In both cases it writes ConType and a Windows-authentication ConString for the
    ''' BRILETEC catalog on this machine.
    ''' </summary>
    Sub _Action()
        Dim sPath As String = Application.StartupPath & "\"
        Dim bBool As Boolean = False
        If optSQL.Checked = False Then
            Me.Close()
            Exit Sub
        End If

        ' Creating the ServiceController does not touch the service. Reading ServiceName is the
        ' real probe, and any exception there counts as "service not installed".
        Dim ssvr As ServiceController = New ServiceController("MSSQLSERVER")
        Dim prcExists As Boolean
        Try
            Console.WriteLine(ssvr.ServiceName)
            prcExists = True
        Catch ex As Exception
            prcExists = False
        End Try
        Try

            If prcExists = False Then
                System.Windows.Forms.MessageBox.Show("Setup will now install the SQL Server Desktop Engine.", "BRILETEC Installer", MessageBoxButtons.OK)
                ' The helper path is built from the startup path. Every "BRILETEC" in it becomes
                ' "Common", and MSDE\Helper.exe is added. For example, C:\Apps\BRILETEC\ becomes
                ' C:\Apps\Common\MSDE\Helper.exe.
                Dim sTarget As String = sPath.Replace("BRILETEC", "Common")
                sTarget &= "MSDE\Helper.exe"
                Dim prcMSDE As New Process
                With prcMSDE
                    .StartInfo.FileName = sTarget
                    ' Start returns at once without waiting for the helper to finish, so the
                    ' registry values are written while the engine may still be installing.
                    .Start()
                End With
                _SaveRegistry(oReg, sKey, "ConType", "LOCAL")
                _SaveRegistry(oReg, sKey, "ConString", "Provider=SQLOLEDB.1;Integrated Security=SSPI;Persist Security Info=False;Initial Catalog=BRILETEC;Data Source=" & Environment.MachineName)

            Else
                _SaveRegistry(oReg, sKey, "ConType", "LOCAL")
                _SaveRegistry(oReg, sKey, "ConString", "Provider=SQLOLEDB.1;Integrated Security=SSPI;Persist Security Info=False;Initial Catalog=BRILETEC;Data Source=" & Environment.MachineName)

            End If

            Me.Close()

        Catch ex As Exception
            ' Any exception from starting the helper or writing the registry is shown in full
            ' before the form closes. Settings written before the failure stay in place.
            MessageBox.Show(ex.ToString, "BRILETEC Installer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
        End Try

    End Sub
    ''' <summary>
    ''' Runs the full database build in this order: decide whether to migrate, start the service,
    ''' connect to master with retries, drop and recreate BRILETEC with fixed file names, build tables
    ''' from the script, then either copy Access data or seed the Folders table, and finally save
    ''' the connection settings. A small frmStatus window reports each step.
    ''' </summary>
    Sub _CreateDatabase()
        Dim sPath As String
        Dim sMDF As String
        Dim sLDF As String
        Dim sCreate As String

        Dim sSQL As String

        Dim sCon As String
        Dim conSQLserver As ADODB.Connection = Nothing

        Dim frmSTS As New frmStatus
        Dim bMigrate As Boolean = False

        frmSTS.Label1.Text = "Starting SQL Server service..."
        frmSTS.Show()
        Application.DoEvents()

        Try

            ' If crdlive.dat exists, the user is asked whether to migrate it. If it doesn't, the
            ' template briletec.dat is copied to crdlive.dat and no migration happens.
            If File.Exists(Application.StartupPath & "\crdlive.dat") Then

                Dim nAns As Integer = MessageBox.Show("Would you like to migrate your current system to the local SQL Server?", "BRILETEC", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If nAns = vbYes Then
                    bMigrate = True
                End If
            Else
                bMigrate = False
                File.Copy(Application.StartupPath & "\briletec.dat", Application.StartupPath & "\crdlive.dat")
            End If

            Dim svcsqlserver As New ServiceController("MSSQLSERVER")

            ' The service is started only when it is not already running. If the service is
            ' missing, Start throws, and the outer handler shows the error.
            If svcsqlserver.Status = ServiceControllerStatus.Running Then
                'already running, do nothing

            Else
                svcsqlserver.Start()
            End If

            ' Each attempt sleeps 3 seconds before connecting. After the tenth failure nRetry
            ' reaches 11, so the last error message is rethrown. That allows at most 10 attempts
            ' and about 30 seconds of waiting.
            Dim nRetry As Integer = 1

Retry:
            System.Threading.Thread.Sleep(3000)

            conSQLserver = New ADODB.Connection
            Dim sCon2 As String = "Provider=SQLOLEDB.1;Integrated Security=SSPI;Persist Security Info=False;Initial Catalog=master;Data Source=" & Environment.MachineName

            Try
                frmSTS.Label1.Text = "Connecting to SQL Server..."
                Application.DoEvents()
                conSQLserver.Open(sCon2)

            Catch ex As Exception
                frmSTS.Label1.Text = "Failed to connect to SQL Server. Retry Number: " & CStr(nRetry)
                Application.DoEvents()

                nRetry += 1

                If nRetry < 11 Then
                    GoTo Retry
                Else
                    Throw New Exception(ex.Message)
                End If
            End Try

            frmSTS.Label1.Text = "Connected to SQL Server service..."
            Application.DoEvents()

            ' The data and log files go in a fixed folder under Program Files, so CREATE DATABASE
            ' depends on that folder existing.
            sPath = Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
            sPath &= "\Microsoft SQL Server\MSSQL\Data\"

            ' Errors from the drop are ignored so that a first install with no BRILETEC database still
            ' goes on.
            Try
                conSQLserver.Execute("DROP DATABASE BRILETEC")
            Catch ex As Exception
            End Try


            sMDF = sPath & "BRILETEC_Data.MDF"
            sLDF = sPath & "BRILETEC_Log.LDF"

            ' Leftover files with the same names are removed so CREATE DATABASE can reuse those
            ' paths. Deletion errors are ignored.
            Try
                If File.Exists(sMDF) Then File.Delete(sMDF)

                If File.Exists(sLDF) Then File.Delete(sLDF)

            Catch ex As Exception
            End Try


            frmSTS.Label1.Text = "Creating BRILETEC Database..."
            Application.DoEvents()


            ' Sizes without units are in MB. The data file starts at 10, is capped at 100 and
            ' grows in steps of 20. The log starts at 5, is capped at 25 and grows by 5.
            sCreate = "CREATE DATABASE BRILETEC " & vbCrLf
            sCreate &= "ON " & vbCrLf
            sCreate &= "(NAME = BRILETEC_Data," & vbCrLf
            sCreate &= "FILENAME = '" & sMDF & "'," & vbCrLf
            sCreate &= "SIZE = 10," & vbCrLf
            sCreate &= "MAXSIZE = 100," & vbCrLf
            sCreate &= "FILEGROWTH = 20 ) " & vbCrLf
            sCreate &= "LOG ON " & vbCrLf
            sCreate &= "( NAME = 'BRILETEC_Log'," & vbCrLf
            sCreate &= "FILENAME = '" & sLDF & "'," & vbCrLf
            sCreate &= "SIZE = 5MB, " & vbCrLf
            sCreate &= "MAXSIZE = 25MB, " & vbCrLf
            sCreate &= "FILEGROWTH = 5MB )"

            conSQLserver.Execute(sCreate)
            ' The same connection object is reopened later against BRILETEC when seeding the base data.
            conSQLserver.Close()

            sCon = "Provider=SQLOLEDB.1;Integrated Security=SSPI;Persist Security Info=False;Initial Catalog=BRILETEC;Data Source=" & Environment.MachineName

            frmSTS.Label1.Text = "Creating tables..."
            Application.DoEvents()

            ' Tables are built on a separate connection to BRILETEC. Migration depends on the result,
            ' but seeding and the registry save do not.
            Dim bOK As Boolean = _CreateDataTables(sCon)

            ' bMigrate is True only when crdlive.dat already existed and the user answered Yes.
            If bMigrate Then
                'migrate data
                If bOK Then
                    frmSTS.Label1.Text = "Migrating data..."
                    Application.DoEvents()
                    _CopyData("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Application.StartupPath & "\crdlive.dat;Persist Security Info=False", sCon)
                End If

            Else

                'insert base data in server
                Try
                    ' The fresh-install path inserts five root folders with ids 1 to 5 and parent
                    ' 0. The first statement is INSERT INTO Folders (folderid,foldername,parent)
                    ' VALUES (1,'Daily',0). Any error stops the seeding and is passed on.
                    conSQLserver.Open(sCon)

                    Dim sBase(4) As String
                    Dim sVal As String
                    Dim nCount As Integer = 1
                    Dim sCols As String = "folderid,foldername,parent"

                    sBase(0) = "Daily"
                    sBase(1) = "Weekly"
                    sBase(2) = "Monthly"
                    sBase(3) = "Yearly"
                    sBase(4) = "Custom"


                    frmSTS.Label1.Text = "Creating default tables..."
                    Application.DoEvents()

                    For Each sItem As String In sBase
                        sVal = CStr(nCount) & ",'" & sItem & "',0"
                        sSQL = "INSERT INTO Folders (" & sCols & ") VALUES (" & sVal & ")"
                        conSQLserver.Execute(sSQL)
                        nCount += 1
                    Next

                    conSQLserver.Close()
                Catch ex As Exception
                    Throw
                End Try


            End If

            frmSTS.Label1.Text = "Saving settings and cleaning up..."
            Application.DoEvents()

            ' The settings are saved whether or not table creation succeeded.
            _SaveRegistry(oReg, sKey, "ConType", "LOCAL")
            _SaveRegistry(oReg, sKey, "ConString", sCon)

            frmSTS.Close()


        Catch ex As Exception
            If conSQLserver IsNot Nothing AndAlso conSQLserver.State <> ADODB.ObjectStateEnum.adStateClosed Then conSQLserver.Close()
            frmSTS.Close()
            MessageBox.Show(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Drops every user table that _GetTables finds in BRILETEC, ignoring drop errors. Then it runs
    ''' briletec.sql from the startup folder batch by batch. It returns False if the script text is
    ''' empty, or if a batch fails with anything other than an "already an object named" error.
    ''' </summary>
    Function _CreateDataTables(ByVal sCon As String) As Boolean
        Dim nCount As Integer = 1
        ' The ComboBox serves only as a list to hold table names. _GetTables fills it, and it is
        ' never shown.
        Dim cbo As New ComboBox
        _GetTables(cbo, sCon)
        'drop tables
        Dim consql As New ADODB.Connection
        consql.Open(sCon)

        With cbo.Items
            For nCount = 0 To .Count - 1
                Dim sTable As String = .Item(nCount)
                Try
                    consql.Execute("DROP TABLE " & sTable)
                Catch ex As Exception
                End Try
            Next
        End With

        'create
        Dim TextLine As String = ReadTextFromFile(Application.StartupPath & "\briletec.sql")

        If String.IsNullOrEmpty(TextLine) Then
            consql.Close()
            Return False
        End If

        ' The script is split at every occurrence of the text GO. Each non-empty piece is sent as
        ' a separate command.
        Dim sSplit() As String = Split(TextLine, "GO")
        Dim ssql As String
        nCount = 1

        For Each ssql In sSplit

            If ssql.Length > 0 Then
                Try

                    consql.Execute(ssql)

                Catch ex As Exception
                    ' A batch that fails because the object already exists is skipped. Any other
                    ' failure is shown and ends table creation with False.
                    If ex.Message.IndexOf("There is already an object named") = -1 Then
                        MessageBox.Show(ex.ToString, "BRILETECInstaller", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        consql.Close()
                        Return False
                    End If
                End Try
            End If
            nCount += 1

        Next
        consql.Close()
        Return True
    End Function
    ''' <summary>
    ''' Because of On Error Resume Next, a failure while opening or reading the file skips the rest
    ''' silently. The function then returns whatever was assigned before the failure.
    ''' </summary>
    Function ReadTextFromFile(ByVal sPath As String) As String
        On Error Resume Next
        Dim oReader As StreamReader = File.OpenText(sPath)
        ReadTextFromFile = oReader.ReadToEnd()
        oReader.Close()
    End Function
    ''' <summary>
    ''' Copies every row of every source table except tmpfolders into the table of the same name on
    ''' the target. It uses positional INSERT ... VALUES, so the column order in briletec.sql must match
    ''' the Access tables. Rows that fail to insert are skipped, and their count is shown at the end.
    ''' </summary>
    Function _CopyData(ByVal sFromCon As String, ByVal sToCon As String) As Boolean
        Dim cbo As New ComboBox
        Dim conTo As New ADODB.Connection
        Dim rsData As Recordset
        Dim nFailed As Integer = 0
        _GetTables(cbo, sFromCon)
        conTo.Open(sToCon)

        With cbo.Items
            For nCount As Integer = 0 To .Count - 1
                Dim sDataCols As String = ""
                Dim sTable As String = .Item(nCount)
                If sTable.ToLower = "tmpfolders" Then Continue For
                rsData = _GetData("SELECT * FROM " & sTable, sFromCon)
                ' _GetData returns Nothing when the query fails, and that table is then skipped.
                If rsData Is Nothing Then Continue For
                Do Until rsData.EOF
                    sDataCols = ""
                    Dim sDataVal As String

                    For nF As Integer = 0 To rsData.Fields.Count - 1

                        ' IsNull turns each value into text, with DBNull becoming an empty string.
                        ' SQLPrepare doubles embedded quotes, so a value like O'Neil is sent as
                        ' 'O''Neil'. Every value is quoted, so numeric columns rely on the server
                        ' converting text.
                        sDataVal = SQLPrepare(IsNull(rsData.Fields(nF).Value))
                        ' Date and time fields are rewritten as yyyy-MM-dd HH:mm:ss. RepeatUntil
                        ' keeps its original text once it parses. A value that doesn't parse,
                        ' including an empty one from a null, is replaced with the current date
                        ' and time.
                        If rsData.Fields(nF).Type = ADODB.DataTypeEnum.adDate Or rsData.Fields(nF).Type = ADODB.DataTypeEnum.adDBDate Or rsData.Fields(nF).Type = ADODB.DataTypeEnum.adDBTime Then
                            Try
                                Date.Parse(sDataVal)
                                If rsData.Fields(nF).Name = "RepeatUntil" Then
                                Else
                                    sDataVal = ConDate(CDate(sDataVal)) & " " & ConTime(CDate(sDataVal))
                                End If
                            Catch ex As Exception
                                sDataVal = ConDateTime(Now)
                            End Try
                        End If
                        sDataCols &= "'" & sDataVal & "',"

                    Next
                    ' Removes the trailing comma from the value list, which assumes the table has
                    ' at least one field.
                    sDataCols = sDataCols.Substring(0, sDataCols.Length - 1)
                    sDataCols = "INSERT INTO " & sTable & " VALUES (" & sDataCols & ")"
                    Try

                        conTo.Execute(sDataCols)

                    Catch ex As Exception
                        nFailed += 1
                    End Try

                    rsData.MoveNext()
                Loop
                rsData.Close()
            Next
        End With
        If nFailed > 0 Then
            MessageBox.Show(CStr(nFailed) & " rows could not be copied.", "BRILETEC Installer", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
        conTo.Close()
        conTo = Nothing
        rsData = Nothing

    End Function
    Function ConDateTime(ByVal iDate As Date) As String
        Return ConDate(iDate) & " " & ConTime(iDate)
    End Function
    Function ConTime(ByVal iTime As Date) As String
        Return iTime.ToString("HH:mm:ss")

    End Function
    Function ConDate(ByVal iDate As Date) As String
        On Error Resume Next
        Return iDate.ToString("yyyy-MM-dd")
    End Function
    ''' <summary>
    ''' Opens a read-only recordset, static by default. On failure it writes the message to the
    ''' console and returns Nothing.
    ''' </summary>
    Function _GetData(ByVal sQuery As String, ByVal sCon As String, Optional ByVal oLock As CursorTypeEnum = CursorTypeEnum.adOpenStatic) As Recordset
        Dim rsTmp As New Recordset

        Try
            rsTmp.Open(sQuery, sCon, oLock, LockTypeEnum.adLockReadOnly)

            Return rsTmp

        Catch ex As Exception
            Console.WriteLine(ex.Message & " " & CStr(Err.Number))
        End Try
    End Function
    ''' <summary>
    ''' Clears oCombo and refills it with table names from the ADOX catalog of sCon. Names
    ''' containing a space or $ are wrapped in brackets so they can go straight into SQL. Any error
    ''' leaves the list empty or partly filled.
    ''' </summary>
    Sub _GetTables(ByVal oCombo As ComboBox, ByVal sCon As String)
        Dim tbl As Table
        Dim col As Column
        Dim cat As Catalog
        Dim conX1 As Connection
        Dim sTmp2 As String
        Dim bIsExcel As Boolean
        Dim sItem As String
        Try
            tbl = New Table
            col = New Column
            cat = New Catalog
            conX1 = New Connection
            bIsExcel = False

            oCombo.Items.Clear()

            With conX1
                .Open(sCon)
                Try
                    sTmp2 = .ConnectionString
                Catch ex As Exception
                    sTmp2 = String.Empty
                End Try
            End With

            ' A connection is treated as Excel when its connection string mentions "excel". In
            ' that case system tables are listed as well, since worksheets can report as either
            ' type.
            If sTmp2.ToLower.IndexOf("excel") > -1 Then
                bIsExcel = True
            End If

            cat.ActiveConnection = conX1

            For Each tbl In cat.Tables

                If bIsExcel Then

                    If tbl.Type = "TABLE" Or tbl.Type = "SYSTEM TABLE" Then
                        'certain characters in excel sheet names have to be escaped with "[]"

                        If InStr(1, tbl.Name, " ") > 0 Or InStr(1, tbl.Name, "$") Then
                            sItem = "[" & tbl.Name & "]"
                        Else
                            sItem = tbl.Name
                        End If
                        oCombo.Items.Add(sItem)

                    End If
                Else

                    If tbl.Type = "TABLE" Then
                        'certain characters in excel sheet names have to be escaped with "[]"

                        If InStr(1, tbl.Name, " ") > 0 Or InStr(1, tbl.Name, "$") Then
                            sItem = "[" & tbl.Name & "]"
                        Else
                            sItem = tbl.Name
                        End If
                        oCombo.Items.Add(sItem)
                    End If
                End If

            Next

            tbl = Nothing
            col = Nothing
            cat = Nothing
            conX1.Close()
            conX1 = Nothing

        Catch ex As Exception
            If conX1 IsNot Nothing AndAlso conX1.State <> ADODB.ObjectStateEnum.adStateClosed Then conX1.Close()
        End Try
    End Sub
    Function SQLPrepare(ByVal sIn As String) As String
        On Error Resume Next
        Return sIn.Replace("'", "''")
    End Function
    ''' <summary>
    ''' Concatenating with "" turns Nothing or DBNull into an empty string, which is replaced by
    ''' sDefault. For example, a null field becomes "" and the number 5 becomes "5". If the check
    ''' fails, the concatenated text is returned.
    ''' </summary>
    Function IsNull(ByVal sIn As Object, Optional ByVal sDefault As Object = "") As Object
        Try
            Dim sChk As Object
            sChk = sIn & ""
            If sChk.length > 0 Then
                Return sChk
            Else
                Return sDefault
            End If
        Catch ex As Exception
            Return sIn & ""
        End Try
    End Function
    ''' <summary>
    ''' Opens the subkey for writing and creates it if it is missing, then writes the value. Any
    ''' exception, such as lacking rights on LocalMachine, makes it return False. Because Value is
    ''' ByRef, a Nothing passed in is changed to "" for the caller too.
    ''' </summary>
    Function _SaveRegistry(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String, ByVal ValueName As String, ByRef Value As Object) As Boolean

        If Value Is Nothing Then
            Value = ""
        End If
        Dim oVal As Object = Value
        Dim objSubKey As Microsoft.Win32.RegistryKey
        Try
            objSubKey = ParentKey.OpenSubKey(SubKey, True)
            If objSubKey Is Nothing Then
                objSubKey = ParentKey
                objSubKey = objSubKey.CreateSubKey(SubKey)
            End If
            objSubKey.SetValue(ValueName, Value)
            objSubKey.Close()
            Return True

        Catch ex As Exception
            MessageBox.Show("The settings could not be saved: " & ex.Message, "BRILETEC Installer", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False

        End Try
    End Function

    ''' <summary>
    ''' The data-deletion warning applies only to the SQL option, so it is hidden when the other
    ''' option is chosen.
    ''' </summary>
    Private Sub optFlat_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optFlat.CheckedChanged
        If optFlat.Checked Then
            Label1.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Keeps the warning label visible only while the SQL option is checked.
    ''' </summary>
    Private Sub optSQL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSQL.CheckedChanged
        Label1.Visible = optSQL.Checked
    End Sub
End Class
