Partial Public Class clsMarsReport

    ''' <summary>
    ''' Copies the report nReportID and its dependent rows under the parent nParent, and returns the
    ''' new ReportID. It returns 0 when the user cancels, when a checked copy returns 0, or when an
    ''' exception occurs. A checked CopyRow call that returns 0 jumps to UndoMyCopy.
    ''' </summary>
    Public Function CopyReport(ByVal nReportID As Integer, ByVal nParent As Integer, Optional ByVal PackCopy As Boolean = False) As Integer
        Dim SQL As String
        Dim rsTemp As ADODB.Recordset
        Dim sReportTitle As String = String.Empty
        Dim nNewReportID As Integer
        Dim sCols As String
        Dim ScheduleID As Long
        Dim oUI As clsMarsUI = New clsMarsUI
        Dim DestinationArr() As Integer
        Dim DestinationMap As New Hashtable
        Dim sPath As String
        Dim DstCount As Integer = 0

        ' Every table keyed by the source report reuses this filter, so each CopyRow call reads
        ' the rows of the original report, not the copy.
        Dim sWhere As String = " WHERE ReportID = " & nReportID

        Try
            rsTemp = clsMarsData.GetData("SELECT ReportTitle,DatabasePath FROM ReportAttr WHERE ReportID =" & nReportID, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' If the source report is missing, sReportTitle stays empty, which forces the name
            ' prompt below even for a pack copy.
            If rsTemp.EOF = False Then
                sReportTitle = rsTemp(0).Value
                sPath = rsTemp(1).Value
            End If

            rsTemp.Close()

            ' Repeats until a name is accepted. Interactive copies prompt again on a duplicate
            ' name, while pack copies leave the loop on the first pass whether or not the name is
            ' a duplicate.
            Do
                ' For a pack copy the stored title keeps only the text after the first colon, so
                ' "Pack:Sales" becomes "Sales". With no colon, index 1 throws, the empty Catch
                ' swallows it, and the title is kept as it was.
                If PackCopy = False Or sReportTitle.Length = 0 Then
                    sReportTitle = InputBox("Please enter the name of the copied report", Application.ProductName, "Copy of " & sReportTitle)
                Else
                    Try
                        sReportTitle = sReportTitle.Split(New Char() {":"c}, 2)(1)
                    Catch
                    End Try
                End If

                ' An empty name, which is also what a cancelled InputBox returns, stops the copy
                ' before anything is written.
                If sReportTitle.Length = 0 Then Return 0

                Dim sCount As Boolean = clsMarsData.IsDuplicate("ReportAttr", "ReportTitle", sReportTitle, True)

                ' After Retry the prompt's default becomes "Copy of " followed by the name just
                ' rejected, because sReportTitle now holds that name.
                If sCount And PackCopy = False Then
                    Dim answer As DialogResult = MessageBox.Show("A report with that name already exists", Application.ProductName, MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)

                    If answer = DialogResult.Cancel Then
                        Return 0
                    End If
                Else
                    Exit Do
                End If
            Loop

            oUI.BusyProgress(30, "Copying report attributes...", False)

            Dim sNewPath As String

            ' The copied row stores the path returned by CacheReport, not the source report's
            ' path.
            sNewPath = CacheReport(sPath)

            ' The new title, the cached path and nParent go into the copied ReportAttr row. The
            ' returned ID becomes the owner of every row copied after this point.
            nNewReportID = clsMarsData.DataItem.CopyRow("ReportAttr", nReportID, sWhere, "ReportID", "ReportTitle", sReportTitle, 0, 0, 0, 0, 0, 0, sNewPath, nParent)


            If nNewReportID = 0 Then GoTo UndoMyCopy

            oUI.BusyProgress(55, "Copying schedule data...", False)

            ' ScheduleID receives the ID of the new schedule row. Options and tasks below are
            ' attached to it, and UndoMyCopy deletes by it.
            ScheduleID = clsMarsData.DataItem.CopyRow("ScheduleAttr", 0, sWhere, "ScheduleID", "", "", nNewReportID, 0, 0, 0, 0, 0, "", 0)

            If ScheduleID = 0 Then GoTo UndoMyCopy


            ' Source options are found through a subquery on the old ReportID, while the copies
            ' are attached to the new ScheduleID.
            If clsMarsData.DataItem.CopyRow("ScheduleOptions", 0, " WHERE ScheduleID = (SELECT ScheduleID FROM ScheduleAttr WHERE ReportID =" & nReportID & ")", "OptionID", "", "", 0, 0, 0, 0, ScheduleID, 0, "", 0) = 0 Then GoTo UndoMyCopy

            'copy custom tasks
            oUI.BusyProgress(60, "Copying custom tasks", False)

            rsTemp = clsMarsData.GetData("SELECT TaskID FROM Tasks WHERE ScheduleID =(SELECT ScheduleID FROM ScheduleAttr WHERE ReportID = " & nReportID & ")", ADODB.CursorTypeEnum.adOpenForwardOnly)

            Do While rsTemp.EOF = False
                If clsMarsData.DataItem.CopyRow("Tasks", rsTemp(0).Value, "WHERE TaskID =" & rsTemp(0).Value, "TaskID", "", "", 0, 0, 0, 0, ScheduleID, 0, "", 0) = 0 Then
                    GoTo UndoMyCopy
                End If

                rsTemp.MoveNext()
            Loop

            rsTemp.Close()

            oUI.BusyProgress(75, "Copying destination data...", False)

            ' DestinationArr records the new ID of each source destination in read order, and
            ' DestinationMap keys it by the source DestinationID for the BurstAttr loop.
            rsTemp = clsMarsData.GetData("SELECT DestinationID FROM DestinationAttr " & sWhere, ADODB.CursorTypeEnum.adOpenForwardOnly)

            Do While rsTemp.EOF = False
                ReDim Preserve DestinationArr(DstCount)

                DestinationArr(DstCount) = clsMarsData.DataItem.CopyRow("DestinationAttr", rsTemp(0).Value, " WHERE DestinationID = " & rsTemp(0).Value, "DestinationID", "", "", nNewReportID, 0, 0, 0, 0, 0, "", 0)

                If DestinationArr(DstCount) = 0 Then GoTo UndoMyCopy

                DestinationMap(rsTemp(0).Value) = DestinationArr(DstCount)

                sCols = "PrinterID,ReportID,PackID,PrinterName,Copies,DestinationID"

                ' This query is keyed on the source destination of this pass, so each printer found
                ' is copied once and attached to the copy of its own destination.
                SQL = "SELECT DISTINCT PrinterID FROM PrinterAttr p INNER JOIN DestinationAttr d ON " & _
                "p.DestinationID = d.DestinationID WHERE d.DestinationID =" & rsTemp(0).Value & " AND d.DestinationType ='Printer'"

                Dim rstemp1 As ADODB.Recordset = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                Do While rstemp1.EOF = False
                    If clsMarsData.DataItem.CopyRow("PrinterAttr", rstemp1(0).Value, " WHERE PrinterID =" & rstemp1(0).Value, "PrinterID", "", "", nNewReportID, 0, 0, 0, 0, DestinationArr(DstCount), "", 0) = 0 Then
                        GoTo UndoMyCopy
                    End If

                    rstemp1.MoveNext()

                    Console.WriteLine(SQL)

                Loop

                rstemp1.Close()

                rsTemp.MoveNext()

                DstCount += 1
            Loop

            rsTemp.Close()

            oUI.BusyProgress(85, "Copying report parameters...", False)

            sCols = "ParID,ReportID,ParName,ParValue,ParType"

            rsTemp = clsMarsData.GetData("SELECT ParID FROM ReportParameter" & sWhere, ADODB.CursorTypeEnum.adOpenForwardOnly)

            Do While rsTemp.EOF = False

                If clsMarsData.DataItem.CopyRow("ReportParameter", rsTemp(0).Value, " WHERE ParID =" & rsTemp(0).Value, "ParID", "", "", nNewReportID, 0, 0, 0, 0, 0, "", 0) = 0 Then
                    GoTo UndoMyCopy
                End If

                rsTemp.MoveNext()
            Loop

            rsTemp.Close()

            ' DynamicAttr, DynamicLink and ReportSnapshots results are not checked, so a report
            ' without such rows still copies.
            clsMarsData.DataItem.CopyRow("DynamicAttr", 0, sWhere, "DynamicID", "", "", nNewReportID, 0, 0, 0, 0, 0, "", 0)

            clsMarsData.DataItem.CopyRow("DynamicLink", 0, sWhere, "LinkID", "", "", nNewReportID, 0, 0, 0, 0, 0, "", 0)

            oUI.BusyProgress(95, "Cleaning up...", False)

            ' BlankReportAlert is checked, so a 0 result here rolls the whole copy back.
            If clsMarsData.DataItem.CopyRow("BlankReportAlert", 0, sWhere, "BlankID", "", "", nNewReportID, 0, 0, 0, 0, 0, "", 0) = 0 Then GoTo UndoMyCopy

            clsMarsData.DataItem.CopyRow("ReportSnapshots", 0, sWhere, "SnapID", "", "", nNewReportID, 0, 0, 0, 0, 0, "", 0)

            'copy the subreports
            sCols = "SubParID,ReportID,SubName,ParName,ParValue,ParType"

            ' The row ID is read from column 0 of SELECT *, so this loop and the SubReportLogin
            ' and BurstAttr loops depend on the key being the table's first column.
            rsTemp = clsMarsData.GetData("SELECT * FROM SubReportParameters " & sWhere, ADODB.CursorTypeEnum.adOpenForwardOnly)

            Do While rsTemp.EOF = False
                If clsMarsData.DataItem.CopyRow("SubReportParameters", rsTemp(0).Value, " WHERE SubParID =" & rsTemp(0).Value, "SubParID", "", "", nNewReportID, 0, 0, 0, 0, 0, "", 0) = 0 Then
                    GoTo UndoMyCopy
                End If
                rsTemp.MoveNext()
            Loop

            rsTemp.Close()

            sCols = "SubLoginID,ReportID,SubName,RptServer,RptDatabase,RptUserID,RptPassword"
            rsTemp = clsMarsData.GetData("SELECT * FROM SubReportLogin " & sWhere, ADODB.CursorTypeEnum.adOpenForwardOnly)

            Do While rsTemp.EOF = False
                If clsMarsData.DataItem.CopyRow("SubReportLogin", rsTemp(0).Value, " WHERE SubLoginID =" & rsTemp(0).Value, "SubLoginID", "", "", nNewReportID, 0, 0, 0, 0, 0, "", 0) = 0 Then
                    GoTo UndoMyCopy
                End If
                rsTemp.MoveNext()
            Loop

            rsTemp.Close()

            clsMarsData.DataItem.CopyRow("CustomSections", 0, sWhere, "ReportID", "", "", nNewReportID, 0, 0, 0, 0, 0, "", 0)

            sCols = "BurstID,ReportID,DestinationID,GroupValue,GroupColumn"
            rsTemp = clsMarsData.GetData("SELECT * FROM BurstAttr " & sWhere, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' Each burst row gets the copy of its own destination. A destination that was not
            ' copied gives Nothing, read as 0, so the row keeps its DestinationID.
            Do While rsTemp.EOF = False

                clsMarsData.DataItem.CopyRow("BurstAttr", rsTemp(0).Value, " WHERE BurstID =" & rsTemp(0).Value, "BurstID", "", "", nNewReportID, 0, 0, 0, 0, DestinationMap(rsTemp("DestinationID").Value), "", 0)

                rsTemp.MoveNext()
            Loop

            ' These three copies are not checked, so the new ID is returned whatever their
            ' outcome.
            clsMarsData.DataItem.CopyRow("ReportTable", nReportID, sWhere, "RptTableID", "", "", nNewReportID, 0, 0, 0, 0, 0, "", 0)
            clsMarsData.DataItem.CopyRow("SubReportTable", nReportID, sWhere, "RptTableID", "", "", nNewReportID, 0, 0, 0, 0, 0, "", 0)
            clsMarsData.DataItem.CopyRow("ReportOptions", nReportID, sWhere, "OptionID", "", "", nNewReportID, 0, 0, 0, 0, 0, "", 0)

            Return nNewReportID


        Catch ex As Exception

            ' The Catch path logs the error and, once the report row is copied, rolls the copy
            ' back through UndoMyCopy, which returns 0.
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            If nNewReportID > 0 Then GoTo UndoMyCopy
            oUI.BusyProgress(0, "Ready", True)
            Return 0

        End Try

' Rollback deletes the rows copied so far by the new ReportID and the new ScheduleID. If a step
' fails before either is assigned, that value is still 0.
UndoMyCopy:

        With clsMarsData.DataItem
            clsMarsData.WriteData("DELETE FROM ReportAttr WHERE ReportID = " & nNewReportID, False, False)
            clsMarsData.WriteData("DELETE FROM ScheduleAttr WHERE ReportID = " & nNewReportID, False, False)
            clsMarsData.WriteData("DELETE FROM DestinationAttr WHERE ReportID = " & nNewReportID, False, False)
            clsMarsData.WriteData("DELETE FROM ReportParameter WHERE ReportID = " & nNewReportID, False, False)
            clsMarsData.WriteData("DELETE FROM PrinterAttr WHERE ReportID =" & nNewReportID, False, False)
            clsMarsData.WriteData("DELETE FROM BlankReportAlert WHERE ReportID =" & nNewReportID, False, False)
            clsMarsData.WriteData("DELETE FROM DynamicLink WHERE ReportID =" & nNewReportID, False, False)
            clsMarsData.WriteData("DELETE FROM DynamicAttr WHERE ReportID =" & nNewReportID, False, False)
            clsMarsData.WriteData("DELETE FROM BlankReportAlert WHERE ReportID =" & nNewReportID, False, False)
            clsMarsData.WriteData("DELETE FROM ReportSnapshots WHERE ReportID =" & nNewReportID, False, False)
            clsMarsData.WriteData("DELETE FROM SubReportParameters WHERE ReportID =" & nNewReportID, False, False)
            clsMarsData.WriteData("DELETE FROM SubReportLogin WHERE ReportID =" & nNewReportID, False, False)
            clsMarsData.WriteData("DELETE FROM CustomSections WHERE ReportID =" & nNewReportID, False, False)
            clsMarsData.WriteData("DELETE FROM BurstAttr WHERE ReportID =" & nNewReportID, False, False)
            clsMarsData.WriteData("DELETE FROM ScheduleOptions WHERE ScheduleID =" & ScheduleID, False, False)
            clsMarsData.WriteData("DELETE FROM Tasks WHERE ScheduleID =" & ScheduleID, False, False)
            oUI.BusyProgress(0, "Ready", True)
            Return 0
        End With

    End Function

    ''' <summary>
    ''' Replaces all stored parameters of the report with the list's contents. Existing rows are
    ''' deleted first, then one row is inserted per item: Text as the name, SubItems(1) as the value
    ''' and Tag as the type. An empty list leaves the report with no parameters.
    ''' </summary>
    Public Sub SaveReportParameters(ByVal nReportID As Integer, ByVal oList As ListView)
        Dim item As ListViewItem
        Dim ID As Integer = 1
        Dim SQL As String

        clsMarsData.WriteData("DELETE FROM ReportParameter WHERE ReportID = " & nReportID, True, False)

        For Each item In oList.Items
            ' Single quotes in the name and value are doubled to keep the literals intact. Tag is
            ' appended without quotes, so it must already hold a value that is valid in SQL.
            SQL = "INSERT INTO ReportParameter(ParID,ReportID,ParName,ParValue,ParType) VALUES (" & _
            clsMarsData.CreateDataID("", "") & "," & _
            nReportID & "," & _
            "'" & item.Text.Replace("'", "''") & "'," & _
            "'" & item.SubItems(1).Text.Replace("'", "''") & "'," & _
            item.Tag & ")"

            clsMarsData.WriteData(SQL, True, False)

        Next

    End Sub

    ''' <summary>
    ''' Copies each file in the pipe-separated sPath into the Defer folder under a unique name. It
    ''' then writes one DeferDeliveryAttr row whose due date is now plus nDefer hours and whose file
    ''' path is the pipe-joined list of copies. It returns WriteData's result, or False after
    ''' filling the global error fields.
    ''' </summary>
    Private Function _DeferDelivery(ByVal DestinationID As Integer, ByVal sPath As String, _
    ByVal nDefer As Double, ByVal sFileTitle As String) As Boolean

        Dim sPaths() As String
        Dim sSql As String
        Dim sCols As String
        Dim sVals As String
        Dim sNewPath As String = ""
        Dim sFolder As String
        Dim nTag As String
        Dim n As Integer
        Dim s As String
        Dim SourcePath As String

        Try
            sPaths = sPath.Split("|")

            For Each s In sPaths
                nTag = "{" & clsMarsData.CreateDataID("", "") & "}"
                ' The folder path is rebuilt on every pass because the file name is appended to
                ' sFolder below.
                sFolder = sAppPath & "Defer\"
                If IO.Directory.Exists(sFolder) = False Then IO.Directory.CreateDirectory(sFolder)
                SourcePath = MarsCommon.ExtractFileName(s)
                ' The tag goes before the first dot, so "report.final.pdf" with tag "{12}" becomes
                ' "report{12}.final.pdf". A name with no dot gives -1, Insert throws, and the
                ' Catch returns False.
                n = SourcePath.IndexOf(".")
                SourcePath = SourcePath.Insert(n, nTag)
                sFolder &= SourcePath
                IO.File.Copy(s, sFolder)
                sNewPath &= sFolder & "|"
            Next

            ' Removes the trailing pipe. Split always yields at least one element, so sNewPath is
            ' never empty at this point.
            sNewPath = sNewPath.Substring(0, sNewPath.Length - 1)

            sCols = "DeferID,DestinationID,DueDate,FilePath,FileName"

            ' The due date is turned into text by the default Date-to-String conversion, so its
            ' format follows the current culture.
            sVals = clsMarsData.CreateDataID("", "") & "," & _
            DestinationID & ",'" & _
            Date.Now.AddHours(nDefer) & "','" & _
            SQLPrepare(sNewPath) & "','" & _
            SQLPrepare(sFileTitle) & "'"

            sSql = "INSERT INTO DeferDeliveryAttr (" & sCols & ") VALUES (" & sVals & ")"

            Return clsMarsData.WriteData(sSql, False, False)

        Catch ex As Exception
            gErrorDesc = ex.Message
            gErrorNumber = Err.Number
            gErrorSource = "clsMarsReport._DeferDelivery"
            gErrorLine = _GetLineNumber(ex.StackTrace)

            Return False
        End Try

    End Function

End Class
