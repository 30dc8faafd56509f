Partial Public Class clsMarsReport

    ''' <summary>
    ''' Returns RunOK. Only the per-key loop clears RunOK, so the result is True when no DynamicAttr
    ''' row exists, and False on cancellation or when the DynamicAttr read returns Nothing. When an
    ''' exception is caught it is also False, because the Catch block has no Return and the Boolean
    ''' default is used.
    ''' </summary>
    Public Function RunDynamicSchedule(ByVal nReportID As Integer, Optional ByVal ShowFinish As Boolean = False, Optional ByVal PrintDate As String = "") As Boolean
        ' A 1-based row counter. It is used only in the progress and log text, for example "Report
        ' 2 of 5".
        Dim I As Integer = 1
        Dim nRecords As Integer
        Dim sSQL As String
        Dim con As ADODB.Connection = New ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim rs1 As ADODB.Recordset = New ADODB.Recordset
        Dim conString As String
        Dim RunOK As Boolean = True
        Dim gResult As Boolean
        Dim oTask As clsMarsTask
        Dim ReportTitle As String = ""
        Dim oUI As clsMarsUI
        Dim DynamicTasks As Integer
        Dim PrintDateAndTime As Boolean
        Dim CurrentTaskSchedule As Integer

        oTask = New clsMarsTask

        ' The report id goes in the first slot; the package method passes its id in the second.
        ' The schedule id returned is what the before and after tasks are run against.
        CurrentTaskSchedule = clsMarsScheduler.GetScheduleID(nReportID, 0, 0, 0)

        oUI = New clsMarsUI

        ' A breadcrumb. The Catch block copies it into gErrorLine, so the error log shows the last
        ' step reached, not a real source line.
        Dim nStep As Integer = 10

        ' Cancellation is checked before any database work.
        If frmMain.m_UserCancel = True Then
            nStep = 20
            CancelExecution("RunDynamicSchedule")
            nStep = 30
            Return False
        End If

        nStep = 50
        ' The empty Catch means a missing row or a failed read leaves ReportTitle as "" and
        ' DynamicTasks as 0. The run still goes on.
        Try
            nStep = 60
            rs = clsMarsData.GetData("SELECT ReportTitle, DynamicTasks FROM ReportAttr WHERE ReportID =" & nReportID, ADODB.CursorTypeEnum.adOpenForwardOnly)

            nStep = 70
            If rs.EOF = False Then
                nStep = 80
                ReportTitle = rs(0).Value
                nStep = 90
                DynamicTasks = IsNull(rs(1).Value, 0)

                nStep = 100
            End If

            nStep = 110
            rs.Close()

            nStep = 120
        Catch
        End Try

        nStep = 130
        ' With DynamicTasks 0, this method never runs the BEFORE or AFTERDEL tasks and passes True
        ' on to each run. With any other value, the tasks run once around the whole set of keys.
        ' For example, with DynamicTasks 1 and three keys: BEFORE runs once, then three report
        ' runs, then AFTERDEL once.
        If DynamicTasks = 0 Then
            nStep = 140
            PrintDateAndTime = True
            nStep = 150
        Else
            nStep = 160
            PrintDateAndTime = False
            nStep = 170
        End If

        nStep = 180
        Try
            nStep = 190
            sSQL = "SELECT * FROM DynamicAttr WHERE ReportID =" & nReportID

            nStep = 200
            rs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            nStep = 210
            ' A Nothing recordset returns False at once, with no log entry and no error globals
            ' set.
            If rs Is Nothing Then Return False

            nStep = 220
            ' With no DynamicAttr row for the report, nothing runs and the method returns the
            ' initial True.
            If rs.EOF = False Then
                nStep = 230
                If frmMain.m_UserCancel = True Then
                    nStep = 240
                    CancelExecution("RunDynamicSchedule")
                    nStep = 250
                    Return False
                End If


                nStep = 270
                sKeyParameter = rs("keyparameter").Value
                nStep = 280
                sSQL = rs("query").Value

                nStep = 290
                conString = rs("constring").Value

                nStep = 300
                ' Fixed-key case: when the stored query or connection string is "_" or empty, the
                ' report runs once with the keycolumn value, and no external connection is opened.
                If sSQL = "_" Or conString = "_" Or sSQL.Length = 0 Or conString.Length = 0 Then
                    nStep = 310
                    sKeyValue = rs("keycolumn").Value
                    nStep = 320
                    gKeyValue = sKeyValue



                    nStep = 330
                    If PrintDateAndTime = False Then
                        nStep = 340
                        If frmMain.m_UserCancel = True Then
                            nStep = 350
                            CancelExecution("RunDynamicSchedule")
                            nStep = 360
                            Return False
                        End If



                        nStep = 380
                        ' BEFORE tasks run first. AFTERDEL runs only if this single run reported
                        ' success.
                        oTask.TaskPreProcessor(CurrentTaskSchedule, clsMarsTask.enRunTime.BEFORE)
                        nStep = 390

                        ' The key for this run reaches it through sKeyValue and gKeyValue, set
                        ' above. That assignment must come before this call.
                        gResult = RunSingleSchedule(nReportID, False, False, "", "", "", "", PrintDateAndTime, True, PrintDate)
                        nStep = 400
                        If gResult = True Then
                            nStep = 410
                            oTask.TaskPreProcessor(CurrentTaskSchedule, clsMarsTask.enRunTime.AFTERDEL)
                            nStep = 420
                        End If

                        nStep = 430
                    Else
                        nStep = 440
                        If frmMain.m_UserCancel = True Then
                            nStep = 450
                            CancelExecution("RunDynamicSchedule")
                            nStep = 460
                            Return False
                        End If


                        nStep = 480
                        'MUST PASS PRINTTIME FOR THIS PARAMETER
                        gResult = RunSingleSchedule(nReportID, False, False, "", "", "", "", PrintDateAndTime, True, PrintDate)
                        nStep = 490
                    End If
                    nStep = 500
                Else
                    nStep = 510
                    ' The stored connection string holds three "|"-separated parts, passed as
                    ' ADO's connection string, user ID and password. For example, "conn|u|p" gives
                    ' Open("conn", "u", "p"). With fewer than three parts, the indexing throws and
                    ' the Catch block handles it.
                    con.Open(conString.Split("|")(0), conString.Split("|")(1), conString.Split("|")(2))
                    nStep = 520
                    ' A static cursor is used so RecordCount gives a real row count for the
                    ' progress text. A forward-only cursor would report -1.
                    rs1.Open(sSQL, con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    nStep = 530

                    If frmMain.m_UserCancel = True Then
                        nStep = 540
                        CancelExecution("RunDynamicSchedule")
                        nStep = 550
                        Return False
                    End If

                    nStep = 570
                    nRecords = rs1.RecordCount
                    nStep = 580
                    rs1.Close()

                    nStep = 590
                    ' The query is run again and the loop starts at this fresh set's first row.
                    ' nRecords still comes from the first execution.
                    rs1.Open(sSQL, con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                    nStep = 600


                    ' Each stage of the run is appended, with a timestamp, to dynamicrun.debug
                    ' under sAppPath. This gives a trace separate from the error log.
                    SaveTextToFile(Now & ": Starting dynamic schedule '" & ReportTitle & "'", _
                    sAppPath & "dynamicrun.debug", "", True, True)

                    nStep = 610

                    ' BEFORE tasks run once, before the empty-result check. They therefore run
                    ' even when the query returns no rows.
                    If PrintDateAndTime = False Then
                        nStep = 620
                        oTask.TaskPreProcessor(CurrentTaskSchedule, clsMarsTask.enRunTime.BEFORE)
                        nStep = 630
                    End If


                    nStep = 640
                    If rs1.EOF = False Then
                        nStep = 650
                        While rs1.EOF = False
                            nStep = 660
                            If frmMain.m_UserCancel = True Then
                                nStep = 670
                                CancelExecution("RunDynamicSchedule")
                                nStep = 680
                                Return False
                            End If
                            nStep = 700
                            oUI.BusyProgress(25, "Report " & I & " of " & nRecords, False)
                            nStep = 710
                            ' Blocks the calling thread for 1.5 seconds per key. Ten keys add 15
                            ' seconds to the run.
                            Threading.Thread.Sleep(1500)
                            nStep = 720

                            ' The key is always taken from the first column of each row, so the
                            ' stored query must return the key value first.
                            sKeyValue = rs1(0).Value
                            nStep = 730
                            gKeyValue = sKeyValue
                            nStep = 740

                            SaveTextToFile(Now & ": Exporting report " & I & " of " & nRecords & "(" & sKeyValue & ")", sAppPath & "dynamicrun.debug", "", True, True)
                            nStep = 750

                            ' The same report runs once per row. Each run sees only the key value
                            ' stored just above.
                            gResult = RunSingleSchedule(nReportID, False, False, "", "", "", "", PrintDateAndTime, True, PrintDate)

                            nStep = 760
                            SaveTextToFile(Now & ": Success = " & gResult.ToString, sAppPath & "dynamicrun.debug", "", True, True)


                            nStep = 770
                            ' A failed key does not stop the loop. Its block is built from
                            ' gErrorDesc, gErrorNumber, gErrorSource and gErrorLine as they stand
                            ' after the failed run, and blocks are separated by a row of plus
                            ' signs.
                            If gResult = False Then
                                nStep = 780
                                RunOK = False
                                nStep = 790
                                sDynamicError = sDynamicError & "Key Value: " & sKeyValue & vbCrLf & _
                                "Error Description: " & gErrorDesc & vbCrLf & _
                                "Error Number: " & gErrorNumber & vbCrLf & _
                                "Error Source: " & gErrorSource & vbCrLf & _
                                "Line Number: " & gErrorLine & vbCrLf & _
                                "+++++++++++++++++++++++++++++++++++++++++++++++++++++" & vbCrLf

                                nStep = 800


                            End If

                            nStep = 810

                            SaveTextToFile(Now & ": Moving to next report...", sAppPath & "dynamicrun.debug", "", True, True)

                            ' Checked after the failure has been recorded, so a key that fails and
                            ' cancels still appears in sDynamicError before the method returns
                            ' False.
                            If DynamicCancelled = True Then
                                nStep = 811
                                DynamicCancelled = False
                                nStep = 815
                                Return False
                            End If

                            nStep = 820
                            ' A second cancellation check after each key stops the loop before the
                            ' next row is read.
                            If frmMain.m_UserCancel = True Then
                                nStep = 830
                                CancelExecution("RunDynamicSchedule")
                                nStep = 840
                                Return False
                            End If


                            nStep = 860

                            rs1.MoveNext()

                            nStep = 870
                            I = I + 1

                            nStep = 880
                            If I = nRecords Then
                                nStep = 890
                                SaveTextToFile(Now & ": Last report reached...", sAppPath & "dynamicrun.debug", "", True, True)
                                nStep = 900
                            End If

                            nStep = 910
                        End While
                        nStep = 920

                        ' Only the last key's gResult decides AFTERDEL. If keys 1 and 2 fail but
                        ' key 3 succeeds, AFTERDEL runs. If only key 3 fails, it does not.
                        If PrintDateAndTime = False Then
                            nStep = 930
                            If gResult = True Then
                                nStep = 940
                                oTask.TaskPreProcessor(CurrentTaskSchedule, clsMarsTask.enRunTime.AFTERDEL)
                                nStep = 950

                            End If

                            nStep = 960
                        End If

                        nStep = 970
                        SaveTextToFile(Now & ": Completed executing dynamic schedule.", sAppPath & "dynamicrun.debug", "", True, True)
                        nStep = 980

                    Else
                        ' The query returned no rows. The error globals are filled with number
                        ' -101 for the caller to read, but this branch does not change RunOK.
                        nStep = 990
                        gResult = False
                        nStep = 1000
                        gErrorDesc = ReportTitle & ": The query for the key parameter did not return any values"
                        nStep = 1010
                        gErrorNumber = -101
                        nStep = 1020
                        gErrorSource = "clsMarsReport._RunDynamicSchedule"
                        nStep = 1030
                    End If


                    nStep = 1040
                    ' Only the second, looped recordset is closed here. The first was closed right
                    ' after counting.
                    rs1.Close()


                    nStep = 1050
                End If
                nStep = 1060
            End If
            nStep = 1070

            ' Every path that was not cancelled and did not throw writes this final log line.
            SaveTextToFile(Now & ": Exiting process.", sAppPath & "dynamicrun.debug", "", True, True)

            nStep = 1080

            Return RunOK
        Catch ex As Exception
            ' The caught message and number go to the globals. gErrorLine receives nStep, so the
            ' logged line number is the breadcrumb of the failing step, for example 510 if opening
            ' the external connection failed.
            gErrorDesc = ex.Message
            gErrorNumber = Err.Number
            gErrorSource = System.Reflection.MethodBase.GetCurrentMethod.Name
            gErrorLine = nStep
            _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, "", False)
        Finally

            ' The Finally block clears gScheduleName on every exit, including the early Returns
            ' taken on cancellation.
            gScheduleName = String.Empty

            If rs1.State <> ADODB.ObjectStateEnum.adStateClosed Then rs1.Close()
            If con.State <> ADODB.ObjectStateEnum.adStateClosed Then con.Close()

        End Try
    End Function

    ''' <summary>
    ''' Same flow as RunDynamicSchedule, but for a package run through RunPackageSchedule. It has no
    ''' step breadcrumbs, no dynamicrun.debug logging and a 500 ms pause per key. Its Catch block
    ''' fills the globals without calling _ErrorHandle.
    ''' </summary>
    Public Function RunDynamicPackageSchedule(ByVal nPackID As Integer, Optional ByVal ShowFinish As Boolean = False, Optional ByVal PrintDate As String = "") As Boolean
        Dim I As Integer = 1
        Dim nRecords As Integer
        Dim sSQL As String
        Dim con As New ADODB.Connection
        Dim rs As ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        Dim conString As String
        Dim RunOK As Boolean = True
        Dim gResult As Boolean
        Dim oTask As clsMarsTask
        Dim PackageName As String = ""
        Dim oUI As clsMarsUI
        Dim DynamicTasks As Integer
        Dim PrintDateAndTime As Boolean
        Dim CurrentTaskSchedule As Integer


        ' The package id goes in the second slot, and the report slot is 0.
        CurrentTaskSchedule = clsMarsScheduler.GetScheduleID(0, nPackID, 0, 0)

        oTask = New clsMarsTask
        oUI = New clsMarsUI

        Try
            ' As in the report method, a failed read leaves PackageName as "" and DynamicTasks as
            ' 0. With those values the before and after tasks are skipped, and True is passed on
            ' to each run.
            rs = clsMarsData.GetData("SELECT PackageName,DynamicTasks FROM PAckageAttr WHERE PackID =" & nPackID, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If rs.EOF = False Then
                PackageName = rs(0).Value
                DynamicTasks = IsNull(rs(1).Value, 0)
            End If

            rs.Close()
        Catch
        End Try

        If DynamicTasks = 0 Then
            PrintDateAndTime = True
        Else
            PrintDateAndTime = False

        End If


        ' Here cancellation is checked only after the package attributes are read. The report
        ' method checks it first.
        If frmMain.m_UserCancel = True Then
            CancelExecution("RunDynamicPackageSchedule")
            Return False
        End If

        Try
            sSQL = "SELECT * FROM DynamicAttr WHERE PackID =" & nPackID

            rs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If rs Is Nothing Then Return False

            If rs.EOF = False Then

                If frmMain.m_UserCancel = True Then
                    CancelExecution("RunDynamicPackageSchedule")
                    Return False
                End If


                sKeyParameter = rs("keyparameter").Value
                sSQL = rs("query").Value
                conString = rs("constring").Value

                ' Fixed-key case: a "_" or empty query or connection string runs the package once
                ' with the stored keycolumn value.
                If sSQL = "_" Or conString = "_" Or sSQL.Length = 0 Or conString.Length = 0 Then
                    sKeyValue = rs("keycolumn").Value
                    gKeyValue = sKeyValue

                    If frmMain.m_UserCancel = True Then
                        CancelExecution("RunDynamicPackageSchedule")
                        Return False
                    End If


                    If PrintDateAndTime = False Then
                        If frmMain.m_UserCancel = True Then
                            CancelExecution("RunDynamicPackageSchedule")
                            Return False
                        End If


                        oTask.TaskPreProcessor(CurrentTaskSchedule, clsMarsTask.enRunTime.BEFORE)
                        ' The package reads its key through sKeyValue and gKeyValue, set above,
                        ' not through an argument.
                        gResult = RunPackageSchedule(nPackID, False, "", 0, False, Nothing, True, PrintDateAndTime, PrintDate)
                        If gResult = True Then
                            oTask.TaskPreProcessor(CurrentTaskSchedule, clsMarsTask.enRunTime.AFTERDEL)
                        End If
                    Else
                        If frmMain.m_UserCancel = True Then
                            CancelExecution("RunDynamicPackageSchedule")
                            Return False
                        End If

                        'MUST PASS PRINTTIME AS A PARAMETER
                        gResult = RunPackageSchedule(nPackID, False, "", 0, False, Nothing, True, PrintDateAndTime, PrintDate)
                    End If
                Else
                    If frmMain.m_UserCancel = True Then
                        CancelExecution("RunDynamicPackageSchedule")
                        Return False
                    End If
                    ' Same three-part, "|"-separated connection string as in the report method.
                    ' Fewer parts throw into the Catch block.
                    con.Open(conString.Split("|")(0), conString.Split("|")(1), conString.Split("|")(2))

                    rs1.Open(sSQL, con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)
                    ' The count comes from the static cursor. The set is then closed and run again
                    ' so the loop starts at the first row.
                    nRecords = rs1.RecordCount
                    rs1.Close()

                    rs1.Open(sSQL, con, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

                    If PrintDateAndTime = False Then
                        If frmMain.m_UserCancel = True Then
                            CancelExecution("RunDynamicPackageSchedule")
                            Return False
                        End If

                        ' BEFORE tasks run once, before the empty-result check.
                        oTask.TaskPreProcessor(CurrentTaskSchedule, clsMarsTask.enRunTime.BEFORE)
                    End If

                    If rs1.EOF = False Then
                        While rs1.EOF = False
                            If frmMain.m_UserCancel = True Then
                                CancelExecution("RunDynamicPackageSchedule")
                                Return False
                            End If

                            oUI.BusyProgress(25, "Package " & I & " of " & nRecords, False)
                            ' Pauses the calling thread for half a second per key.
                            Threading.Thread.Sleep(500)

                            ' The first column of each row supplies the key.
                            sKeyValue = rs1(0).Value
                            gKeyValue = sKeyValue

                            gResult = RunPackageSchedule(nPackID, False, "", 0, False, Nothing, True, PrintDateAndTime, PrintDate)

                            ' A failed package run is recorded and the loop goes on to the next
                            ' key.
                            If gResult = False Then
                                RunOK = False
                                sDynamicError = sDynamicError & "Key Value: " & sKeyValue & vbCrLf & _
                                "Error Description: " & gErrorDesc & vbCrLf & _
                                "Error Number: " & gErrorNumber & vbCrLf & _
                                "Error Source: " & gErrorSource & vbCrLf & _
                                "Line Number: " & gErrorLine & vbCrLf & _
                                "+++++++++++++++++++++++++++++++++++++++++++++++++++++" & vbCrLf
                            End If

                            ' Checked after the failure has been appended, so the cancelled key's
                            ' error is kept.
                            If DynamicCancelled = True Then
                                DynamicCancelled = False
                                Return False
                            End If

                            If frmMain.m_UserCancel = True Then
                                CancelExecution("RunDynamicPackageSchedule")
                                Return False
                            End If

                            rs1.MoveNext()

                            I = I + 1
                        End While

                        ' A final cancellation check, before the AFTERDEL tasks can run.
                        If frmMain.m_UserCancel = True Then
                            CancelExecution("RunDynamicPackageSchedule")
                            Return False
                        End If

                        ' When tasks are enabled, only the last key's result decides whether AFTERDEL runs.
                        If gResult = True And PrintDateAndTime = False Then
                            oTask.TaskPreProcessor(CurrentTaskSchedule, clsMarsTask.enRunTime.AFTERDEL)
                        End If
                    Else
                        ' The query returned no rows. The error globals are set with -101, and
                        ' RunOK is left as it was.
                        gResult = False
                        gErrorDesc = PackageName & ": The query for the key parameter did not return any values"
                        gErrorNumber = -101
                        gErrorSource = "clsMarsReport._RunDynamicPackageSchedule"

                    End If

                    rs1.Close()

                End If
            End If

            ' Assigning to the function name sets the return value, and execution then falls
            ' through to the Finally block.
            RunDynamicPackageSchedule = RunOK

        Catch ex As Exception
            ' Unlike the report method, no error handler is called here. Only the globals are
            ' filled, and the method returns False. gErrorLine is taken from the exception's stack
            ' trace.
            gErrorDesc = ex.Message
            gErrorNumber = Err.Number
            gErrorSource = System.Reflection.MethodInfo.GetCurrentMethod.Name
            gErrorLine = _GetLineNumber(ex.StackTrace)
        Finally

            ' Cleared on every exit, including early cancellation Returns.
            gScheduleName = String.Empty

            If rs1.State <> ADODB.ObjectStateEnum.adStateClosed Then rs1.Close()
            If con.State <> ADODB.ObjectStateEnum.adStateClosed Then con.Close()

        End Try
    End Function
End Class
