''' <summary>
''' Holds one shared data helper whose main connection ObeyCluster closes and then reopens against
''' the master's database.
''' </summary>
Public Class clsClustering
    Dim oData As New clsMarsData

    ''' <summary>
    ''' Points this machine at the master's shared folder, then listens for jobs; the config file,
    ''' connection string and application path are all rebuilt from the ClusterMaster registry path.
    ''' </summary>
    Public Sub ObeyCluster()
        Try

            Dim oUI As New clsMarsUI
            Dim listener As New clsListener
            Dim sLoc, sConfig As String

            sLoc = oUI.ReadRegistry("ClusterMaster", "")

            If sLoc.Length = 0 Then
                Throw New Exception("Could not find master's system path. Please setup the master again")
            End If

            ' The old connection is closed before sCon changes, so the reopen below connects to
            ' the master's database rather than the local one.
            oData.CloseMainDataConnection()

            If sLoc.EndsWith("\") = False Then sLoc &= "\"

            sConfig = sLoc & "crdlive.config"

            gConfigFile = sConfig

            'set the constring values
            If gConType = "DAT" Then
                ' A DAT setup opens the master's crdlive.dat through Jet; any other type takes the
                ' whole connection string from the registry instead.
                sCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sLoc & "crdlive.dat;Persist Security Info=False"
            Else
                sCon = oUI.ReadRegistry("ConString", "")
            End If

            oData.OpenMainDataConnection()


            sAppPath = sLoc

            ' Listening here and sending in RunCluster read the same ClusterPort registry value,
            ' so master and slaves must share it.
            listener.m_listenPort = clsMarsUI.MainUI.ReadRegistry("ClusterPort", 2908)

            listener.Listen()
        Catch ex As Exception
            ' Failures are reported and swallowed, so the caller is never told that listening did
            ' not start.
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
            Return
        End Try
    End Sub
    ''' <summary>
    ''' Works in two passes over the database: first it builds the list of targets, then it walks
    ''' the active schedules (Status = 1) once.
    ''' </summary>
    Public Sub RunCluster()
        Dim oRs As ADODB.Recordset = New ADODB.Recordset
        Dim nPackID As Integer
        Dim nReportID As Integer
        Dim nID As Integer
        Dim i As Integer = 0
        Dim sSlaves() As String
        Dim sWhere As String
        Dim bUseTime As Boolean 'whether the scheduler uses the universal time

        Try
            ' The registry value is read as an integer, so any nonzero number means universal
            ' time; a non-numeric value falls to the catch and means local time.
            bUseTime = Convert.ToBoolean(Convert.ToInt32(clsMarsUI.MainUI.ReadRegistry("UniversalTime", 0)))
        Catch
            bUseTime = False
        End Try

        Try
            sWhere = "SELECT SlaveName, SlavePath,IPAddress FROM Slaves WHERE SlavePath <> '' AND SlavePath IS NOT NULL"

            oRs = clsMarsData.GetData(sWhere, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ReDim Preserve sSlaves(0)

            ' The local machine always fills slot 0, so due jobs have a target even when no slave
            ' responds.
            sSlaves(0) = Environment.MachineName
            i = 1

            Do While Not oRs.EOF
                ' Liveness is checked by slave name, but the IP address column is what gets stored
                ' and later used as the send target.
                If SlaveAlive(IsNull(oRs("slavename").Value, "")) Then
                    ReDim Preserve sSlaves(i)
                    sSlaves(i) = oRs("ipaddress").Value
                    i += 1
                End If

                oRs.MoveNext()
            Loop

            oRs.Close()

            i = 0

            sWhere = "SELECT * FROM ScheduleAttr WHERE Status = 1"

            oRs = clsMarsData.GetData(sWhere)

            If oRs Is Nothing Then Return

            Do While oRs.EOF = False
                Dim dNext As Date = oRs("nextrun").Value
                Dim dNow As Date = Now
                Dim vParam As String = ""
                Dim sCalendar As String = ""
                Dim bException As Boolean = False

                ' Both times are converted together, so the due check never compares a local time
                ' with a universal one.
                If bUseTime = True Then
                    dNext = dNext.ToUniversalTime
                    dNow = Now.ToUniversalTime
                End If

                If ConDateTime(dNext) <= ConDateTime(dNow) Then
                    vParam = ""

                    nPackID = IsNull(oRs("PackID").Value, 0)
                    nReportID = IsNull(oRs("ReportID").Value, 0)
                    nID = IsNull(oRs("autoid").Value, 0)
                    sCalendar = IsNull(oRs("exceptioncalendar").Value, "")

                    Try
                        bException = oRs("useexception").Value
                    Catch
                        bException = False
                    End Try

                    ' With exceptions in use, a date in the exception calendar skips the run, yet
                    ' the slot index below still advances for it.
                    If bException = False OrElse clsMarsScheduler.IsDateAnException(dNext, sCalendar) = False Then
                        ' Package takes priority over report, and autoid is the last fallback;
                        ' package 12 yields "package;12", while a row with all three at zero
                        ' leaves vParam empty.
                        If nPackID > 0 Then
                            vParam = "package;" & nPackID
                        ElseIf nReportID > 0 Then
                            vParam = "report;" & nReportID
                        ElseIf nID > 0 Then
                            vParam = "automation;" & nID
                        End If

                        Dim oRunner As New clsListener

                        oRunner.m_tcpMsg = vParam
                        oRunner.m_TcpAddress = sSlaves(i)
                        oRunner.m_listenPort = clsMarsUI.MainUI.ReadRegistry("ClusterPort", 2908)

                        ' The local slot skips TCP: the message is set as received data and
                        ' processed on its own thread, while slave slots are sent over the
                        ' network; the loop waits for neither.
                        If sSlaves(i) = Environment.MachineName Then
                            oRunner.m_recievedData = vParam

                            Dim parseThread As New Threading.Thread(AddressOf oRunner.ProcessData)
                            parseThread.Start()
                        Else
                            Dim neoThread As New Threading.Thread(AddressOf oRunner.TcpSend)
                            neoThread.Start()
                        End If


                    End If

                    ' Trace with three slots (upper bound 2): i goes 0, 1, 2, then back to 0 on
                    ' the fourth due job.
                    If i >= sSlaves.GetUpperBound(0) Then
                        i = 0
                    Else
                        i += 1
                    End If
                Else
                    Dim nextrun As Date
                    Dim nSchedule As Integer
                    Dim sCalendarName As String
                    Dim sFrequency As String
                    Dim dStart As Date
                    Dim tStart As Date
                    Dim bRepeat As Boolean
                    Dim nInterval As Double
                    Dim sUntil As String

                    gErrorDesc = String.Empty

                    nextrun = oRs("nextrun").Value
                    nSchedule = oRs("scheduleid").Value
                    sFrequency = oRs("Frequency").Value
                    dStart = oRs("StartDate").Value
                    tStart = oRs("StartTime").Value
                    sCalendarName = IsNull(oRs("calendarname").Value, "")
                    nID = IsNull(oRs("smartid").Value, 0)
                    nInterval = 0
                    sUntil = ""
                    bRepeat = False

                    ' repeat, repeatinterval and RepeatUntil are read defensively; read errors
                    ' fall back to no repeat, interval 0 and an empty until time.
                    Try
                        bRepeat = oRs("repeat").Value
                    Catch
                        bRepeat = False
                    End Try

                    Try
                        nInterval = oRs("repeatinterval").Value
                    Catch : nInterval = 0
                    End Try

                    Try
                        ' If ConTime cannot convert the value, the catch falls back to the raw
                        ' column value through IsNull.
                        sUntil = ConTime(oRs("RepeatUntil").Value)
                    Catch
                        sUntil = IsNull(oRs("RepeatUntil").Value, "")
                    End Try

                    Dim dNextRun As Date

                    dNextRun = clsMarsScheduler.globalItem.GetNextRun(nSchedule, sFrequency, dStart, tStart, bRepeat, nInterval, sUntil, sCalendarName, False)


                    ' The recomputed time is written back by ScheduleID, so every ScheduleAttr row
                    ' with that ID gets the same NextRun.
                    sWhere = "UPDATE ScheduleAttr SET NextRun = '" & ConDateTime(dNextRun) & "' WHERE ScheduleID =" & nSchedule

                    clsMarsData.WriteData(sWhere)

                End If

                oRs.MoveNext()

            Loop


            oRs.Close()
        Catch ex As Exception
            ' Error number 9 is reported as an empty cluster with a hint to start the slaves;
            ' anything else is logged with its own message.
            If Err.Number = 9 Then
                _ErrorHandle("No slaves could be found", Err.Number, "clsClustering.RunCluster", _GetLineNumber(ex.StackTrace), "Please make sure that you have slaves in your cluster that they are running")
            Else
                _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
            End If
        Finally
            If oRs IsNot Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
        End Try


    End Sub

    'a function to check if a slave's alive

    Public Function SlaveAlive(ByVal slaveName As String) As Boolean
        ' Returns True whenever DNS resolves the name, whether or not the machine runs the
        ' scheduler; the address loop keeps nothing, and any lookup exception gives False.
        Try
            Dim iphost As System.Net.IPHostEntry = System.Net.Dns.GetHostEntry(slaveName)
            Dim ipAddress As System.Net.IPAddress
            Dim i As String = ""

            For Each ipAddress In iphost.AddressList
                i = ipAddress.ToString()
            Next ipAddress

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
