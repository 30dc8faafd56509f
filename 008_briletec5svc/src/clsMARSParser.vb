' Expands placeholder tokens in text and creates folder paths. _ParseString makes three passes in
' a fixed order: date masks <[m]name> are resolved by _CalculateValue, then formulas <[u]name> are
' looked up in the FormulaAttr table, then data items <[d]...> are resolved by a frmDataItems
' instance. Because formulas are pasted in before the data-item pass, any <[d]> tokens inside a
' formula definition are also resolved, but <[m]> tokens inside one are left as they are.
' _ParseDirectory walks a path one segment at a time and creates each missing folder.
Imports Microsoft.Win32
Imports System.IO

Public Class clsMarsParser



    ''' <summary>
    ''' Each pass takes the first opening marker and the first "&gt;" after it as one token, so a
    ''' name that contains "&gt;" is cut short there. String.Replace swaps every copy of that exact
    ''' token in one go. Example: "Sales_&lt;[m]CurrentYear&gt;_&lt;[m]CurrentYear&gt;" gives the
    ''' token "&lt;[m]CurrentYear&gt;" and name "CurrentYear", and one Replace turns both copies
    ''' into the year.
    ''' </summary>
    Public Function _ParseString(ByVal sIn As String) As String
        'check for masks (removed and replaced with real data)
        While sIn.IndexOf("<[m]") > -1
            Dim mStart As Integer
            Dim mEnd As Integer
            Dim mask As String

            mStart = sIn.IndexOf("<[m]")
            mEnd = sIn.IndexOf(">", mStart) + 1

            ' IndexOf returned -1, so adding 1 gives 0. An opening marker with no closing ">"
            ' stops this pass and stays in the text.
            If mEnd = 0 Then Exit While

            mask = sIn.Substring(mStart, mEnd - mStart)

            Dim result As String

            ' Only the bare name is passed, e.g. "Monday Last Week", because the marker and the
            ' closing bracket are stripped first.
            result = Me._CalculateValue(mask.Replace("<[m]", String.Empty).Replace(">", String.Empty))

            sIn = sIn.Replace(mask, result)
        End While


        Dim data As New clsMarsData

        'check for formulas
        While sIn.IndexOf("<[u]") > -1
            Dim cStart As Integer
            Dim cEnd As Integer
            Dim method As String
            Dim formulaName As String
            Dim methodRset As ADODB.Recordset
            Dim sSQL As String

            cStart = sIn.IndexOf("<[u]")
            cEnd = sIn.IndexOf(">", cStart) + 1

            If cEnd = 0 Then Exit While

            method = sIn.Substring(cStart, cEnd - cStart)

            formulaName = method.Replace("<[u]", String.Empty).Replace(">", String.Empty)

            ' The formula name is passed through MarsCommon.SQLPrepare before it goes inside the
            ' quoted literal.
            sSQL = "SELECT * FROM FormulaAttr WHERE FormulaName ='" & MarsCommon.SQLPrepare(formulaName) & "'"

            methodRset = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' A missing row, or any error while reading or substituting the definition, removes
            ' the token. The token therefore always leaves the text and the loop can move on.
            Try
                If methodRset.EOF = False Then
                    'format and replace the data

                    sIn = sIn.Replace(method, methodRset("formuladefinition").Value)
                Else
                    sIn = sIn.Replace(method, String.Empty)
                End If
            Catch
                sIn = sIn.Replace(method, String.Empty)
            End Try

            ' The recordset is closed on every pass, whichever branch ran.
            methodRset.Close()
        End While

        'check for Data item
        While sIn.IndexOf("<[d]") > -1
            Dim dStart As Integer
            Dim dEnd As Integer
            Dim method As String
            Dim frmDI As frmDataItems

            dStart = sIn.IndexOf("<[d]")
            dEnd = sIn.IndexOf(">", dStart) + 1

            If dEnd = 0 Then Exit While

            method = sIn.Substring(dStart, dEnd - dStart)

            frmDI = New frmDataItems

            Dim result As String

            ' Unlike the other passes, this one hands over the whole token, marker and closing
            ' bracket included.
            result = frmDI._GetDataItemValue(method)

            sIn = sIn.Replace(method, result)
        End While

        Return sIn
        
    End Function
    ''' <summary>
    ''' Names without a case of their own fall through Select Case and leave dvalue at its default
    ''' of DateTime.MinValue. That date is then formatted at the end. The numeric cases return
    ''' Integers, which are converted to strings on return.
    ''' </summary>
    Public Function _CalculateValue(ByVal sName As Object) As String
        Dim dvalue As DateTime
        Dim d As Integer = Date.Now.DayOfWeek

        Select Case sName
            Case "CurrentDate"
                Return MarsCommon.ConDate(Date.Now.Date)
            Case "CurrentTime"
                dvalue = Date.Now
                Return MarsCommon.ConTime(dvalue)
            Case "CurrentDateTime"
                dvalue = Date.Now
                Return MarsCommon.ConDate(dvalue) & " " & MarsCommon.ConTime(dvalue)
            Case "CurrentMonth"
                Return Date.Now.Month
            Case "CurrentScheduleName"
                Return String.Empty 'to be replaced when event based packages are being created
            Case "Exported File Name"
                Return String.Empty 'same as above; to be replaced later
            Case "Key Parameter Value"
                Return String.Empty 'to be replaced when event based packages are being created
            Case "CurrentMonthName"
                Return Date.Now.ToString("MMMM")
            Case "CurrentYear"
                Return Date.Now.Year
            Case "CurrentDay"
                Return Date.Now.Day
            Case "CurrentWeekDayName"
                Return Date.Now.DayOfWeek.ToString
            ' DayOfWeek runs from Sunday=0 to Saturday=6, so each weekday case moves inside a
            ' Sunday-to-Saturday week. Past the target day it walks back; otherwise it walks
            ' forward. For "Last Week" the start is seven days earlier. Example: on a Wednesday
            ' the start is last Wednesday (3). Since 3 > Monday (1), it steps back two days to
            ' last week's Monday.
            Case "Monday Last Week"
                dvalue = Date.Now.AddDays(-7)

                ' When the start day already matches, the Else loop exits at once and the start
                ' date is kept.
                If dvalue.DayOfWeek > DayOfWeek.Monday Then
                    Do Until dvalue.DayOfWeek = DayOfWeek.Monday
                        dvalue = dvalue.AddDays(-1)
                    Loop
                Else
                    Do Until dvalue.DayOfWeek = DayOfWeek.Monday
                        dvalue = dvalue.AddDays(1)
                    Loop
                End If

            Case "Tuesday Last Week"
                dvalue = Date.Now.AddDays(-7)

                If dvalue.DayOfWeek > DayOfWeek.Tuesday Then
                    Do Until dvalue.DayOfWeek = DayOfWeek.Tuesday
                        dvalue = dvalue.AddDays(-1)
                    Loop
                Else
                    Do Until dvalue.DayOfWeek = DayOfWeek.Tuesday
                        dvalue = dvalue.AddDays(1)
                    Loop
                End If

            Case "Wednesday Last Week"
                dvalue = Date.Now.AddDays(-7)

                If dvalue.DayOfWeek > DayOfWeek.Wednesday Then
                    Do Until dvalue.DayOfWeek = DayOfWeek.Wednesday
                        dvalue = dvalue.AddDays(-1)
                    Loop
                Else
                    Do Until dvalue.DayOfWeek = DayOfWeek.Wednesday
                        dvalue = dvalue.AddDays(1)
                    Loop
                End If

            Case "Thursday Last Week"
                dvalue = Date.Now.AddDays(-7)

                If dvalue.DayOfWeek > DayOfWeek.Thursday Then
                    Do Until dvalue.DayOfWeek = DayOfWeek.Thursday
                        dvalue = dvalue.AddDays(-1)
                    Loop
                Else
                    Do Until dvalue.DayOfWeek = DayOfWeek.Thursday
                        dvalue = dvalue.AddDays(1)
                    Loop
                End If

            Case "Friday Last Week"
                dvalue = Date.Now.AddDays(-7)

                If dvalue.DayOfWeek > DayOfWeek.Friday Then
                    Do Until dvalue.DayOfWeek = DayOfWeek.Friday
                        dvalue = dvalue.AddDays(-1)
                    Loop
                Else
                    Do Until dvalue.DayOfWeek = DayOfWeek.Friday
                        dvalue = dvalue.AddDays(1)
                    Loop
                End If
            Case "Saturday Last Week"
                dvalue = Date.Now.AddDays(-7)

                ' Nothing is greater than Saturday, so this case always takes the forward branch
                ' to the Saturday that ends the start date's week.
                If dvalue.DayOfWeek > DayOfWeek.Saturday Then
                    Do Until dvalue.DayOfWeek = DayOfWeek.Saturday
                        dvalue = dvalue.AddDays(-1)
                    Loop
                Else
                    Do Until dvalue.DayOfWeek = DayOfWeek.Saturday
                        dvalue = dvalue.AddDays(1)
                    Loop
                End If
            Case "Sunday Last Week"
                dvalue = Date.Now.AddDays(-7)

                ' This moves back to the Sunday that opens the start date's week. If the start day
                ' is Sunday, the Else loop keeps that date.
                If dvalue.DayOfWeek > DayOfWeek.Sunday Then
                    Do Until dvalue.DayOfWeek = DayOfWeek.Sunday
                        dvalue = dvalue.AddDays(-1)
                    Loop
                Else
                    Do Until dvalue.DayOfWeek = DayOfWeek.Sunday
                        dvalue = dvalue.AddDays(1)
                    Loop
                End If
            ' The same weekday walk as above, starting from today. Example: on a Sunday (0),
            ' "Monday This Week" goes forward one day to tomorrow.
            Case "Monday This Week"
                dvalue = Date.Now

                If dvalue.DayOfWeek > DayOfWeek.Monday Then
                    Do Until dvalue.DayOfWeek = DayOfWeek.Monday
                        dvalue = dvalue.AddDays(-1)
                    Loop
                Else
                    Do Until dvalue.DayOfWeek = DayOfWeek.Monday
                        dvalue = dvalue.AddDays(1)
                    Loop
                End If

            Case "Tuesday This Week"
                dvalue = Date.Now

                If dvalue.DayOfWeek > DayOfWeek.Tuesday Then
                    Do Until dvalue.DayOfWeek = DayOfWeek.Tuesday
                        dvalue = dvalue.AddDays(-1)
                    Loop
                Else
                    Do Until dvalue.DayOfWeek = DayOfWeek.Tuesday
                        dvalue = dvalue.AddDays(1)
                    Loop
                End If

            Case "Wednesday This Week"
                dvalue = Date.Now

                If dvalue.DayOfWeek > DayOfWeek.Wednesday Then
                    Do Until dvalue.DayOfWeek = DayOfWeek.Wednesday
                        dvalue = dvalue.AddDays(-1)
                    Loop
                Else
                    Do Until dvalue.DayOfWeek = DayOfWeek.Wednesday
                        dvalue = dvalue.AddDays(1)
                    Loop
                End If

            Case "Thursday This Week"
                dvalue = Date.Now

                If dvalue.DayOfWeek > DayOfWeek.Thursday Then
                    Do Until dvalue.DayOfWeek = DayOfWeek.Thursday
                        dvalue = dvalue.AddDays(-1)
                    Loop
                Else
                    Do Until dvalue.DayOfWeek = DayOfWeek.Thursday
                        dvalue = dvalue.AddDays(1)
                    Loop
                End If

            Case "Friday This Week"
                dvalue = Date.Now

                If dvalue.DayOfWeek > DayOfWeek.Friday Then
                    Do Until dvalue.DayOfWeek = DayOfWeek.Friday
                        dvalue = dvalue.AddDays(-1)
                    Loop
                Else
                    Do Until dvalue.DayOfWeek = DayOfWeek.Friday
                        dvalue = dvalue.AddDays(1)
                    Loop
                End If
            Case "Saturday This Week"
                dvalue = Date.Now

                If dvalue.DayOfWeek > DayOfWeek.Saturday Then
                    Do Until dvalue.DayOfWeek = DayOfWeek.Saturday
                        dvalue = dvalue.AddDays(-1)
                    Loop
                Else
                    Do Until dvalue.DayOfWeek = DayOfWeek.Saturday
                        dvalue = dvalue.AddDays(1)
                    Loop
                End If
            Case "Sunday This Week"
                dvalue = Date.Now

                If dvalue.DayOfWeek > DayOfWeek.Sunday Then
                    Do Until dvalue.DayOfWeek = DayOfWeek.Sunday
                        dvalue = dvalue.AddDays(-1)
                    Loop
                Else
                    Do Until dvalue.DayOfWeek = DayOfWeek.Sunday
                        dvalue = dvalue.AddDays(1)
                    Loop
                End If
            ' AddMonths handles the year change: in January the result is 1 December of the
            ' previous year.
            Case "Month Start Last Month"
                dvalue = Date.Now.AddMonths(-1)
                dvalue = New Date(dvalue.Year, dvalue.Month, 1)

            ' Going back one day from the first of the current month gives last month's final day.
            ' Example: any date in March gives 28 or 29 February.
            Case "Month End Last Month"
                dvalue = Date.Now
                dvalue = New Date(dvalue.Year, dvalue.Month, 1)
                dvalue = dvalue.AddDays(-1)

            Case "Year Start Last Year"
                dvalue = New Date(Date.Now.Year - 1, 1, 1)

            Case "Start This Year"
                dvalue = Date.Now
                dvalue = New Date(dvalue.Year, 1, 1)

            Case "End Last Year"
                dvalue = Date.Now
                dvalue = New Date(dvalue.Year - 1, 12, 31)
        End Select

        ' .Date drops the time part carried by the Date.Now-based cases before the date is
        ' formatted.
        Return MarsCommon.ConDate(dvalue.Date)

    End Function
    ''' <summary>
    ''' Returns True when every segment was handled and False on any exception. Folders created
    ''' before the failure stay in place.
    ''' </summary>
    Public Function _ParseDirectory(ByVal sPath As String) As Boolean
        Dim sTemp As String
        Dim s As String
        Dim nSkip As Integer = 0

        Try
            ' For a UNC path the first two non-empty segments, server and share, are added to the
            ' path but never checked or created. Example: "\\srv\share\a" skips "srv" and "share"
            ' and creates only "\\srv\share\a\".
            If sPath.StartsWith("\\") Then
                sTemp = "\\"
                nSkip = 2
            End If

            ' Splitting on "\" yields empty strings for leading, doubled or trailing separators.
            ' The Length check skips them.
            For Each s In sPath.Split("\")
                If s.Length > 0 Then
                    ' Only these characters are stripped, so a drive segment such as "C:" keeps
                    ' its colon. A segment that becomes empty after stripping still adds a bare
                    ' "\" to the path.
                    s = s.Replace("/", String.Empty).Replace("*", String.Empty).Replace("""", String.Empty) _
                    .Replace("?", String.Empty).Replace("<", String.Empty).Replace(">", String.Empty) _
                    .Replace("|", String.Empty)

                    ' The trailing "\" ends each step, so Directory.Exists and CreateDirectory
                    ' always see the full path up to and including this segment.
                    sTemp &= s & "\"

                    If nSkip > 0 Then
                        nSkip -= 1
                    ElseIf Directory.Exists(sTemp) = False Then
                        'we create it
                        Directory.CreateDirectory(sTemp)
                    End If
                End If
            Next

            Return True
        Catch
            Return False
        End Try
    End Function

End Class
