''' <summary>
''' Expands placeholder tokens in text and supplies the values behind them: date formulas, stored
''' custom formulas, data items, report parameters and event values, each handled in its own pass
''' and in that order. Custom formula definitions are read from the FormulaAttr table and parsed
''' again recursively, so a definition may hold any token kind. Event tokens read the shared state
''' of clsMarsEvent (results table, current pointer, event ID) and the condition's stored settings
''' in EventConditions. Named date values come from CalculateValue, and ParseDirectory creates every
''' missing folder of a local or UNC path.
''' </summary>
Public Class clsMarsParser


#Region "Parse String"
    ''' <summary>
    ''' Each pass finds the first token with its prefix, cuts it up to the next '&gt;', and replaces
    ''' every identical copy of it in the text, so repeated tokens are worked out once. A pass ends
    ''' when no prefix is left or when no '&gt;' follows the prefix, which leaves the rest of the
    ''' text unchanged. ForSQL runs SQLPrepare on the values from the custom formula, data item,
    ''' parameter and event passes, but not on date formula values. ForHTML is passed on to nested
    ''' parsing and to event lookups.
    ''' </summary>
    Public Function ParseString(ByVal sIn As String, Optional ByVal ForHTML As Boolean = False, Optional ByVal ForSQL As Boolean = False) As String
        Dim nStart As Integer
        Dim nEnd As Integer
        Dim sTemp As String
        Dim sFinal As String
        Dim sSQL As String
        Dim oRs As ADODB.Recordset

        'Date formulae e.g. <[m]CurrentDate;-1;yyyy-MM-dd>
        While sIn.IndexOf("<[m]") > -1
            nStart = sIn.IndexOf("<[m]")
            ' Adding 1 makes nEnd point just past the '>', so a missing '>' (IndexOf = -1) gives
            ' 0, which is the exit test below.
            nEnd = sIn.IndexOf(">", nStart) + 1
            If nEnd = 0 Then Exit While

            sTemp = sIn.Substring(nStart, nEnd - nStart)

            Dim sFormula As String = ""
            Dim sValue As String = ""
            Dim DateFormat As String = ""

            ' Removes the prefix and every '>' and leaves "name;adjust;format", for example
            ' "CurrentDate;-1;yyyy-MM-dd".
            Dim MyFunction As String = sTemp.Replace("<[m]", String.Empty).Replace(">", String.Empty)

            ' A ';' in the token guarantees at least two parts, so only the optional third part,
            ' the format, needs the Try.
            If sTemp.IndexOf(";") > -1 Then
                sFormula = MyFunction.Split(";")(0)
                sValue = MyFunction.Split(";")(1)
                Try
                    DateFormat = MyFunction.Split(";")(2)
                Catch
                    DateFormat = ""
                End Try

                ' A second part that is not an integer is taken as the format, so
                ' <[m]CurrentDate;dd/MM/yyyy> gives no shift and format dd/MM/yyyy; this value
                ' replaces any third part.
                Try
                    Integer.Parse(sValue)
                Catch ex As Exception
                    DateFormat = sValue

                    sValue = ""
                End Try
            Else
                sFormula = MyFunction
            End If

            sFinal = CalculateValue(sFormula, sValue, DateFormat)

            sIn = sIn.Replace(sTemp, sFinal)
        End While

        Dim oData As New clsMarsData

        'Custom formulae e.g. <[u]FirstDayMonth>
        While sIn.IndexOf("<[u]") > -1

            nStart = sIn.IndexOf("<[u]")
            nEnd = sIn.IndexOf(">", nStart) + 1
            If nEnd = 0 Then Exit While

            sTemp = sIn.Substring(nStart, nEnd - nStart)

            Dim sFormulaName As String = ""

            sFormulaName = sTemp.Replace("<[u]", String.Empty).Replace(">", String.Empty)

            ' The name is escaped with SQLPrepare before it goes into the quoted literal.
            sSQL = "SELECT * FROM FormulaAttr WHERE FormulaName ='" & SQLPrepare(sFormulaName) & "'"

            oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            Try
                ' A formula name with no stored row is removed from the text and is not left as a
                ' token.
                If oRs.EOF = True Then
                    sIn = sIn.Replace(sTemp, "")
                Else

                    Dim sFormula As String = ""

                    sFormula = oRs("formuladef").Value

                    ' Removing the formula's own token from its definition stops a formula that
                    ' names itself directly from recursing without end in the call below.
                    sFormula = sFormula.Replace(sTemp, String.Empty)

                    ' The recursive call expands any token kind inside the definition, and it
                    ' passes ForSQL False so that escaping happens only once, on the fully
                    ' expanded text.
                    sFormula = ParseString(sFormula, ForHTML, False)

                    If ForSQL = True Then
                        sFormula = SQLPrepare(sFormula)
                    End If

                    sIn = sIn.Replace(sTemp, sFormula)
                End If
            Catch ex As Exception
                ' Closes the recordset before the exception is rethrown to the caller, because the
                ' Close after the Try is skipped on this path.
                If oRs IsNot Nothing Then oRs.Close()
                Throw
            End Try

            oRs.Close()
        End While

        'Data items e.g <[d]First Name> or <[d]Table1.Company_Name>
        While sIn.IndexOf("<[d]") > -1
            Dim dataItemValue As String

            'get the formula first
            nStart = sIn.IndexOf("<[d]")
            nEnd = sIn.IndexOf(">", nStart) + 1
            If nEnd = 0 Then Exit While

            sTemp = sIn.Substring(nStart, nEnd - nStart)

            'look for a datasource either a datafield or dfgroup
            Dim oItems As New frmDataItems

            ' The value comes from frmDataItems._GetDataItemValue; Nothing stops the whole parse
            ' with an exception that names the token, while an empty string is substituted as it
            ' is.
            dataItemValue = oItems._GetDataItemValue(sTemp)

            If dataItemValue Is Nothing Then
                Throw New Exception("The data item '" & sTemp & "' did not return any values.")
            Else
                If ForSQL = True Then
                    dataItemValue = SQLPrepare(dataItemValue)
                End If

                sIn = sIn.Replace(sTemp, dataItemValue)
            End If
        End While


        While sIn.IndexOf("<[p]") > -1
            Dim dataItemValue As String

            'get the formula first
            nStart = sIn.IndexOf("<[p]")
            nEnd = sIn.IndexOf(">", nStart) + 1
            If nEnd = 0 Then Exit While

            sTemp = sIn.Substring(nStart, nEnd - nStart)

            ' With no parameters table, every "<[p]" prefix is renamed to "<[~]" at once. This
            ' ends the loop and keeps the parameter names in the text, where none of the passes
            ' here expand them.
            If clsMarsReport.parametersTable Is Nothing Then
                sIn = sIn.Replace("<[p]", "<[~]")
            Else
                ' The key is the text between the prefix and '>', so <[p]Region> looks up
                ' "Region".
                Dim keyName As String = sTemp.Replace("<[p]", "").Replace(">", "")

                dataItemValue = clsMarsReport.parametersTable(keyName)

                If ForSQL = True Then
                    dataItemValue = SQLPrepare(dataItemValue)
                End If

                sIn = sIn.Replace(sTemp, dataItemValue)
            End If
        End While

        While sIn.IndexOf("<[e]") > -1
            Dim dataItemValue As String

            'get the formula first
            nStart = sIn.IndexOf("<[e]")
            nEnd = sIn.IndexOf(">", nStart) + 1
            If nEnd = 0 Then Exit While

            sTemp = sIn.Substring(nStart, nEnd - nStart)

            ' Without event results, event tokens are removed from the text.
            If clsMarsEvent.m_resultsTable Is Nothing Then
                sIn = sIn.Replace(sTemp, "")
            Else
                dataItemValue = ProcessEventData(sTemp, ForHTML)

                If ForSQL = True Then
                    dataItemValue = SQLPrepare(dataItemValue)
                End If

                sIn = sIn.Replace(sTemp, dataItemValue)
            End If
        End While

        Return sIn
    End Function
#End Region

    ''' <summary>
    ''' Resolves a token of the form &lt;[e]Condition;Field;Modifier&gt;. The condition's results
    ''' come from clsMarsEvent.m_resultsTable, and its type comes from EventConditions for the
    ''' current m_eventID; the type decides how the field is read. Any exception, including a token
    ''' with no Field part, is reported through _ErrorHandle and gives "", so a failing lookup
    ''' places empty text in the output.
    ''' </summary>
    Private Function ProcessEventData(ByVal functionName As String, Optional ByVal ForHTML As Boolean = False) As String
        Try
            Dim conditionName As String
            Dim fieldName As String
            Dim conditionType As String
            Dim modifier As String = ""
            Dim oRs As ADODB.Recordset
            Dim sSQL As String


            functionName = functionName.Replace("<[e]", "").Replace(">", "")

            conditionName = functionName.Split(";")(0)
            fieldName = functionName.Split(";")(1)

            Try
                modifier = functionName.Split(";")(2)
            Catch ex As Exception
                modifier = ""
            End Try

            ' Brackets are stripped, so a field written as [Company] is looked up as Company.
            fieldName = fieldName.Replace("[", "").Replace("]", "")

            Dim results As Object()

            ' A condition with no stored results gives "" and the database is not queried.
            If clsMarsEvent.m_resultsTable.ContainsKey(conditionName) Then
                results = clsMarsEvent.m_resultsTable(conditionName)
            Else
                Return ""
            End If

            sSQL = "SELECT * FROM EventConditions WHERE EventID =" & clsMarsEvent.m_eventID & _
            " AND ConditionName ='" & SQLPrepare(conditionName) & "'"

            oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            conditionType = ""

            If oRs Is Nothing Then Return ""

            Try

            If oRs.EOF = True Then
                Return ""
            Else
                conditionType = oRs("conditiontype").Value

                ' The type is compared in lower case, so the stored spelling of its case does not
                ' matter.
                Select Case conditionType.ToLower
                    Case "database record exists", "database record has changed"
                        Dim searchC As String
                        Dim connection As String
                        Dim connectionString As String
                        Dim connectionUser As String
                        Dim connectionPass As String
                        Dim keyColumn As String

                        searchC = oRs("searchcriteria").Value
                        connection = oRs("connectionstring").Value
                        keyColumn = oRs("keycolumn").Value

                        Dim oCon As New ADODB.Connection
                        Dim oCb As New ADODB.Recordset

                        ' The stored connection has three '|'-separated parts: connection string,
                        ' user name, and a value passed through _DecryptDBValue that is used as
                        ' the password.
                        connectionString = connection.Split("|")(0)
                        connectionUser = connection.Split("|")(1)
                        connectionPass = _DecryptDBValue(connection.Split("|")(2))

                        oCon.Open(connectionString, connectionUser, connectionPass)

                        Try

                        ' m_Pointer picks the current entry in the condition's results; a null
                        ' value becomes "". ConvertToFieldType then prepares it against the key
                        ' column before it is appended to the query.
                        Dim keyValue As String = IsNull(results(clsMarsEvent.m_Pointer), "")

                        keyValue = clsMarsData.ConvertToFieldType(searchC, oCon, keyColumn, keyValue)

                        ' The key filter is joined with WHERE when "where" appears nowhere in the
                        ' criteria, in any case, and with AND otherwise. For example, "SELECT *
                        ' FROM Orders" with key OrderID and value 42 becomes "SELECT * FROM Orders
                        ' WHERE OrderID = 42".
                        If searchC.ToLower.IndexOf("where") < 0 Then
                            searchC = searchC & " WHERE " & keyColumn & " = " & keyValue
                        Else
                            searchC = searchC & " AND " & keyColumn & " = " & keyValue

                        End If

                        Console.WriteLine(searchC)

                        oCb.Open(searchC, oCon, ADODB.CursorTypeEnum.adOpenStatic, _
                        ADODB.LockTypeEnum.adLockReadOnly)

                        ' Only the first matching record is read; for HTML output, CR/LF pairs
                        ' become <BR> so that line breaks survive.
                        If oCb.EOF = False Then
                            keyValue = IsNull(oCb.Fields(fieldName).Value, "")

                            If ForHTML = True Then
                                keyValue = keyValue.Replace(ControlChars.CrLf, "<BR>")
                            End If
                        Else
                            oCb.Close()
                            ' This message is caught by the outer handler, which checks its
                            ' wording to attach a hint.
                            Throw New Exception("At the time of executing the query, no records matching the selection criteria were found.")
                        End If

                        oCb.Close()

                        Return keyValue
                        Finally
                            oCon.Close()
                        End Try
                    Case "file exists", "file has been modified"
                        ' File conditions store their results by position: 0 name, 1 directory, 2
                        ' full path, 3 modified date, 4 created date. An unmatched field leaves
                        ' the Select with no Return, so the function ends with Nothing, and
                        ' String.Replace in ParseString treats Nothing as removal of the token.
                        Select Case fieldName.ToLower
                            Case "filename"
                                Return results(0)
                            Case "filedirectory"
                                Return results(1)
                            Case "filepath"
                                Return results(2)
                            Case "datemodified"
                                Return results(3)
                            Case "datecreated"
                                Return results(4)
                        End Select
                    Case "process exists", "window is present"
                        ' Process and window conditions store their results by position: 0 name, 1
                        ' main window title, 2 and 3 total and user processor time, 4 and 5 max
                        ' and min working set, 6 ID.
                        Select Case fieldName.ToLower
                            Case "processname"
                                Return results(0)
                            Case "mainwindowtitle"
                                Return results(1)
                            Case "totalprocessortime"
                                Return results(2)
                            Case "userprocessortime"
                                Return results(3)
                            Case "maxworkingset"
                                Return results(4)
                            Case "minworkingset"
                                Return results(5)
                            Case "id"
                                Return results(6)
                        End Select
                    Case "unread email is present"
                        ' For mail conditions, the first result is a DataTable of messages, and
                        ' m_Pointer chooses the current message row.
                        Dim myTable As DataTable = CType(results(0), DataTable)

                        Dim mailRow As DataRow = myTable.Rows(clsMarsEvent.m_Pointer)

                        ' A field name outside this list falls through to FindFieldValue, which
                        ' searches the message body for a "Field:" line.
                        Select Case fieldName.ToLower
                            Case "from"
                                Return mailRow("MsgFrom")
                            Case "to"
                                Return mailRow("MsgTo")
                            Case "cc"
                                Return mailRow("MsgCc")
                            Case "bcc"
                                Return mailRow("MsgBcc")
                            Case "subject"
                                Return mailRow("MsgSubject")
                            Case "message"
                                Dim msgBody As String = ""

                                ' The modifier "text" or "html" picks that body column; any other
                                ' modifier, or none, uses MsgBody.
                                If modifier <> "" Then
                                    Select Case modifier.ToLower
                                        Case "text"
                                            msgBody = mailRow("msgTEXT")
                                        Case "html"
                                            msgBody = mailRow("msgHTML")
                                        Case Else
                                            msgBody = mailRow("MsgBody")
                                    End Select
                                Else
                                    msgBody = mailRow("MsgBody")
                                End If

                                Return msgBody
                            Case "datesent"
                                Return mailRow("MsgDate")
                        End Select

                        'field is not a standard one. let's try others
                        Return FindFieldValue(fieldName, mailRow("MsgBody"))
                    Case Else
                        Return ""
                End Select
            End If

            Finally
            ' A failure to close is ignored, so the value or exception from the Try block is the
            ' one that comes out.
            Try
                oRs.Close()
            Catch
            End Try
            End Try

        Catch ex As Exception
            Dim myHint As String = ""

            If ex.Message.ToLower.IndexOf("time of executing the query") > -1 Then
                myHint = "Try running all your update queries in one task as part of a large sql command/stored procedure."
            End If

            _ErrorHandle(ex.Message & " (" & functionName & ")", Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), myHint, False)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Finds "Marker:" in the text without regard to case, then returns the trimmed text after it
    ''' up to the next CR/LF or to the end. For example, marker "Order No" in "Order No: 123"
    ''' followed by CR/LF and "Name: X" gives "123". A missing marker or any error gives "".
    ''' </summary>
    Private Function FindFieldValue(ByVal fieldMarker As String, ByVal fullText As String) As String
        Try
            ' The colon is added only when it is missing, so "Order No" and "Order No:" find the
            ' same text.
            If fieldMarker.EndsWith(":") = False Then
                fieldMarker &= ":"
            End If

            Console.WriteLine(fullText.IndexOf(fieldMarker))
            Dim startPos As Integer = fullText.ToLower.IndexOf(fieldMarker.ToLower)
            If startPos = -1 Then Return ""
            startPos += fieldMarker.Length
            Dim endPos As Integer = fullText.IndexOf(ControlChars.CrLf, startPos)

            If endPos = -1 Then endPos = fullText.Length

            Dim fieldValue As String = fullText.Substring(startPos, endPos - startPos)

            Return fieldValue.Trim
        Catch
            Return ""
        End Try
    End Function


#Region "Calculate"
    ''' <summary>
    ''' Turns a formula name into text; adjustBy shifts the result in days for date names, in
    ''' minutes for CurrentTime and CurrentDateTime, in months for CurrentMonthName, and is added as
    ''' a number for CurrentMonth, CurrentYear and CurrentDay. Date names with no format given use
    ''' yyyy-MM-dd, HH:mm:ss or both.
    ''' </summary>
    Public Function CalculateValue _
(ByVal sName As String, Optional ByVal adjustBy As String = "", _
 Optional ByVal dateFormat As String = "") As String

        Dim dNow As DateTime = Date.Now
        Dim nDay As Integer = dNow.DayOfWeek
        Dim nAdjustBy As Double
        Dim dDate As Date

        Try
            ' An empty or non-numeric adjustBy makes CDbl throw, and nAdjustBy keeps its starting
            ' value of 0, so no shift is applied.
            nAdjustBy = CDbl(adjustBy)
        Catch ex As Exception
            adjustBy = 0
        End Try

        Select Case sName
            Case "Yesterday"
                dNow = Date.Now
                dDate = dNow.AddDays(-1)
                dDate = dDate.AddDays(nAdjustBy)

                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            Case "CurrentDate"
                dDate = Date.Now
                dDate = dDate.AddDays(nAdjustBy)

                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            Case "CurrentTime"
                dDate = Now
                dDate = dDate.AddMinutes(nAdjustBy)

                If dateFormat.Length = 0 Then dateFormat = "HH:mm:ss"
            Case "CurrentDateTime"
                dDate = Now
                dDate = dDate.AddMinutes(nAdjustBy)

                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd HH:mm:ss"
            Case "CurrentMonth"
                dNow = Date.Now
                ' The sum is not wrapped to a valid month: November with an adjustment of 3 gives
                ' 14.
                Return dNow.Month + nAdjustBy
            Case "CurrentScheduleName"
                Return gScheduleName
            Case "Exported File Name"
                Return gExportedFileName
            Case "Key Parameter Value"
                Return gKeyValue
            Case "CurrentMonthName"
                dNow = Date.Now
                Return dNow.AddMonths(nAdjustBy).ToString("MMMM")
            Case "CurrentYear"
                Return Date.Now.Year + nAdjustBy
            Case "CurrentDay"
                dNow = Date.Now.AddDays(nAdjustBy)
                Return dNow.Day
            Case "CurrentWeekDayName"
                dNow = Date.Now.AddDays(nAdjustBy)
                Return dNow.DayOfWeek.ToString
            ' DayOfWeek runs from Sunday = 0 to Saturday = 6, so weeks here start on Sunday. The
            ' date a week ago steps back when it falls after the target day and forward when it
            ' falls before it. For example, if today is Wednesday the 10th, then the 3rd (a
            ' Wednesday) steps back to Monday the 1st.
            Case "Monday Last Week"
                dDate = Date.Now.AddDays(-7)
                If dDate.DayOfWeek > DayOfWeek.Monday Then
                    Do
                        dDate = dDate.AddDays(-1)
                    Loop Until dDate.DayOfWeek = DayOfWeek.Monday
                Else
                    Do Until dDate.DayOfWeek = DayOfWeek.Monday
                        dDate = dDate.AddDays(1)
                    Loop
                End If

                dDate = dDate.AddDays(nAdjustBy)

                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"

            Case "Tuesday Last Week"
                dDate = Date.Now.AddDays(-7)
                If dDate.DayOfWeek > DayOfWeek.Tuesday Then
                    Do
                        dDate = dDate.AddDays(-1)
                    Loop Until dDate.DayOfWeek = DayOfWeek.Tuesday
                Else
                    Do Until dDate.DayOfWeek = DayOfWeek.Tuesday
                        dDate = dDate.AddDays(1)
                    Loop
                End If

                dDate = dDate.AddDays(nAdjustBy)
                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            Case "Wednesday Last Week"
                dDate = Date.Now.AddDays(-7)
                If dDate.DayOfWeek > DayOfWeek.Wednesday Then
                    Do
                        dDate = dDate.AddDays(-1)
                    Loop Until dDate.DayOfWeek = DayOfWeek.Wednesday
                Else
                    Do Until dDate.DayOfWeek = DayOfWeek.Wednesday
                        dDate = dDate.AddDays(1)
                    Loop
                End If

                dDate = dDate.AddDays(nAdjustBy)
                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            Case "Thursday Last Week"
                dDate = Date.Now.AddDays(-7)
                If dDate.DayOfWeek > DayOfWeek.Thursday Then
                    Do
                        dDate = dDate.AddDays(-1)
                    Loop Until dDate.DayOfWeek = DayOfWeek.Thursday
                Else
                    Do Until dDate.DayOfWeek = DayOfWeek.Thursday
                        dDate = dDate.AddDays(1)
                    Loop
                End If

                dDate = dDate.AddDays(nAdjustBy)
                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            Case "Friday Last Week"
                dDate = Date.Now.AddDays(-7)
                If dDate.DayOfWeek > DayOfWeek.Friday Then
                    Do
                        dDate = dDate.AddDays(-1)
                    Loop Until dDate.DayOfWeek = DayOfWeek.Friday
                Else
                    Do Until dDate.DayOfWeek = DayOfWeek.Friday
                        dDate = dDate.AddDays(1)
                    Loop
                End If

                dDate = dDate.AddDays(nAdjustBy)
                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            Case "Saturday Last Week"
                dDate = Date.Now.AddDays(-7)
                If dDate.DayOfWeek > DayOfWeek.Saturday Then
                    Do
                        dDate = dDate.AddDays(-1)
                    Loop Until dDate.DayOfWeek = DayOfWeek.Saturday
                Else
                    Do Until dDate.DayOfWeek = DayOfWeek.Saturday
                        dDate = dDate.AddDays(1)
                    Loop
                End If

                dDate = dDate.AddDays(nAdjustBy)
                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            Case "Sunday Last Week"
                dDate = Date.Now.AddDays(-7)
                If dDate.DayOfWeek > DayOfWeek.Sunday Then
                    Do
                        dDate = dDate.AddDays(-1)
                    Loop Until dDate.DayOfWeek = DayOfWeek.Sunday
                Else
                    Do Until dDate.DayOfWeek = DayOfWeek.Sunday
                        dDate = dDate.AddDays(1)
                    Loop
                End If

                dDate = dDate.AddDays(nAdjustBy)
                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            ' Uses the same Sunday-to-Saturday week rule as the "Last Week" cases, starting from
            ' today. "Sunday This Week" is never later than today, and "Saturday This Week" is
            ' never earlier.
            Case "Monday This Week"
                dDate = Date.Now
                If dDate.DayOfWeek > DayOfWeek.Monday Then
                    Do
                        dDate = dDate.AddDays(-1)
                    Loop Until dDate.DayOfWeek = DayOfWeek.Monday
                Else
                    Do Until dDate.DayOfWeek = DayOfWeek.Monday
                        dDate = dDate.AddDays(1)
                    Loop
                End If

                dDate = dDate.AddDays(nAdjustBy)
                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            Case "Tuesday This Week"
                dDate = Date.Now
                If dDate.DayOfWeek > DayOfWeek.Tuesday Then
                    Do
                        dDate = dDate.AddDays(-1)
                    Loop Until dDate.DayOfWeek = DayOfWeek.Tuesday
                Else
                    Do Until dDate.DayOfWeek = DayOfWeek.Tuesday
                        dDate = dDate.AddDays(1)
                    Loop
                End If

                dDate = dDate.AddDays(nAdjustBy)
                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            Case "Wednesday This Week"
                dDate = Date.Now
                If dDate.DayOfWeek > DayOfWeek.Wednesday Then
                    Do
                        dDate = dDate.AddDays(-1)
                    Loop Until dDate.DayOfWeek = DayOfWeek.Wednesday
                Else
                    Do Until dDate.DayOfWeek = DayOfWeek.Wednesday
                        dDate = dDate.AddDays(1)
                    Loop
                End If

                dDate = dDate.AddDays(nAdjustBy)
                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            Case "Thursday This Week"
                dDate = Date.Now
                If dDate.DayOfWeek > DayOfWeek.Thursday Then
                    Do
                        dDate = dDate.AddDays(-1)
                    Loop Until dDate.DayOfWeek = DayOfWeek.Thursday
                Else
                    Do Until dDate.DayOfWeek = DayOfWeek.Thursday
                        dDate = dDate.AddDays(1)
                    Loop
                End If

                dDate = dDate.AddDays(nAdjustBy)
                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            Case "Friday This Week"
                dDate = Date.Now
                If dDate.DayOfWeek > DayOfWeek.Friday Then
                    Do
                        dDate = dDate.AddDays(-1)
                    Loop Until dDate.DayOfWeek = DayOfWeek.Friday
                Else
                    Do Until dDate.DayOfWeek = DayOfWeek.Friday
                        dDate = dDate.AddDays(1)
                    Loop
                End If

                dDate = dDate.AddDays(nAdjustBy)
                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            Case "Saturday This Week"
                dDate = Date.Now
                If dDate.DayOfWeek > DayOfWeek.Saturday Then
                    Do
                        dDate = dDate.AddDays(-1)
                    Loop Until dDate.DayOfWeek = DayOfWeek.Saturday
                Else
                    Do Until dDate.DayOfWeek = DayOfWeek.Saturday
                        dDate = dDate.AddDays(1)
                    Loop
                End If

                dDate = dDate.AddDays(nAdjustBy)
                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            Case "Sunday This Week"
                dDate = Date.Now
                If dDate.DayOfWeek > DayOfWeek.Sunday Then
                    Do
                        dDate = dDate.AddDays(-1)
                    Loop Until dDate.DayOfWeek = DayOfWeek.Sunday
                Else
                    Do Until dDate.DayOfWeek = DayOfWeek.Sunday
                        dDate = dDate.AddDays(1)
                    Loop
                End If

                dDate = dDate.AddDays(nAdjustBy)
                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            ' Takes the first day of the month before this one; in March this is 1 February.
            Case "Month Start Last Month"
                dDate = Date.Now.AddMonths(-1)
                dDate = New Date(dDate.Year, dDate.Month, 1)
                dDate = dDate.AddDays(nAdjustBy)
                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            ' The day before the first of this month is the last day of the previous month, so 15
            ' March gives 28 or 29 February.
            Case "Month End Last Month"
                dDate = Date.Now
                dDate = New Date(dDate.Year, dDate.Month, 1)
                dDate = dDate.AddDays(-1)
                dDate = dDate.AddDays(nAdjustBy)
                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            Case "Year Start Last Year"
                dDate = New Date(Date.Now.Year - 1, 1, 1)
                dDate = dDate.AddDays(nAdjustBy)
                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            Case "Start This Year"
                dDate = New Date(Date.Now.Year, 1, 1)
                dDate = dDate.AddDays(nAdjustBy)
                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            Case "End Last Year"
                dDate = New Date(Date.Now.Year - 1, 12, 31)
                dDate = dDate.AddDays(nAdjustBy)
                If dateFormat.Length = 0 Then dateFormat = "yyyy-MM-dd"
            Case "Current Group Value"
                Return gGroupValue
        End Select

        ' Every date case sets a format when none is given, so ConDate is used only for a name not
        ' matched above with no format supplied; dDate then still holds its default value.
        If dateFormat.Length = 0 Then
            Return ConDate(dDate.Date)
        Else
            Return dDate.ToString(dateFormat)
        End If

    End Function
#End Region

#Region "ParseDirectory"
    ''' <summary>
    ''' Creates each missing folder along the path in order from the root down. It returns True when
    ''' this finishes and False on any exception, such as a UNC path with fewer than four parts or a
    ''' folder that cannot be created.
    ''' </summary>
    Public Function ParseDirectory(ByVal sPath As String) As Boolean
        Dim sCumulative As String
        Dim NewString As String
        Dim x As Integer

        ' For a UNC path the first four split parts ("", "", server, share) form the root
        ' "\\server\share\", which is never created. Folders from the fifth part on are created,
        ' and empty parts from doubled backslashes are skipped. For example, \\srv\share\a\b
        ' creates \\srv\share\a and then \\srv\share\a\b.
        If sPath.StartsWith("\\") = True Then

            Try
                sCumulative = sPath.Split("\")(0) & "\" & sPath.Split("\")(1) & "\" & _
                    sPath.Split("\")(2) & "\" & sPath.Split("\")(3) & "\"

                For x = 4 To sPath.Split("\").GetUpperBound(0)
                    NewString = sPath.Split("\")(x)

                    If NewString.Length > 0 Then
                        If System.IO.Directory.Exists(sCumulative & NewString) = False Then
                            System.IO.Directory.CreateDirectory(sCumulative & NewString)
                        End If

                        sCumulative &= NewString & "\"
                    End If
                Next
            Catch
                Return False
            End Try

            Return True
        End If

        ' For a path that does not start with '/', sCumulative starts as Nothing, which VB
        ' concatenation treats as an empty string.
        Dim DirString As String

        ' A path of this platform keeps its root.
        If sPath.StartsWith("/") Then sCumulative = "/"

        Try
            ' The path is split on both kinds of slash, the characters * " ? < > | are removed
            ' from each part, and a backslash is added after each part. For example, C:\Out\Rep?1
            ' checks C:\, then C:\Out\, then C:\Out\Rep1\, and creates the ones that do not exist.
            For Each DirString In sPath.Split("\"c, "/"c)
                If DirString.Length > 0 Then
                    DirString = DirString.Replace("/", String.Empty).Replace("*", String.Empty). _
                        Replace(Chr(34), String.Empty).Replace("?", String.Empty). _
                        Replace("<", String.Empty).Replace(">", String.Empty). _
                        Replace("|", String.Empty)

                    sCumulative &= DirString & "\"

                    If System.IO.Directory.Exists(sCumulative) = False Then
                        System.IO.Directory.CreateDirectory(sCumulative)
                    End If
                End If
            Next

            Return True
        Catch
            Return False
        End Try
    End Function
#End Region


End Class
