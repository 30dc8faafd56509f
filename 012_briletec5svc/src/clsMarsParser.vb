' Expands placeholder tags in text and creates folder paths on disk. _ParseString resolves tags
' written as "<[x]name>" in three fixed passes: <[m]> names are computed by _CalculateValue as
' dates and times, <[u]> names are looked up as stored formulas in the FormulaAttr table through
' clsMarsData, and <[d]> tags are handed whole to frmDataItems. Because the passes run in that
' order, a formula inserted by the <[u]> pass still has its <[d]> tags resolved but not its <[m]>
' tags. _ParseDirectory stands apart from the other two methods: it cleans each segment of a path
' and creates any folder along it that does not exist.
Option Strict Off
Imports System.Data
Imports System.Data.OleDb

Public Class clsMarsParser

    Public Function _ParseString(ByVal sIn As String) As String
        Dim nStartPos, nEndPos As Integer
        Dim sActualValue As String
        Dim sTag, sValue, sSQL As String
        Dim oRs As ADODB.Recordset
        Dim oData As clsMarsData

        ' Each pass finds the first opening marker and ends the tag at the first ">" after it.
        ' Replace then swaps every copy of that tag at once, so repeated tags are resolved once.
        ' For example, "<[m]CurrentYear>" yields sValue "CurrentYear".
        While sIn.IndexOf("<[m]") > -1
            nStartPos = sIn.IndexOf("<[m]")

            nEndPos = sIn.IndexOf(">", nStartPos) + 1

            ' IndexOf returns -1 when no ">" follows, so nEndPos becomes 0. That pass stops and
            ' leaves the rest of the text as it is, but the later passes still run.
            If nEndPos = 0 Then Exit While

            sTag = sIn.Substring(nStartPos, nEndPos - nStartPos)

            sValue = sTag.Replace("<[m]", String.Empty).Replace(">", String.Empty)

            sActualValue = _CalculateValue(sValue)

            sIn = sIn.Replace(sTag, sActualValue)
        End While

        ' One clsMarsData instance serves every formula lookup in the loop below.
        oData = New clsMarsData

        While sIn.IndexOf("<[u]") > -1
            nStartPos = sIn.IndexOf("<[u]")

            nEndPos = sIn.IndexOf(">", nStartPos) + 1

            If nEndPos = 0 Then Exit While

            sTag = sIn.Substring(nStartPos, nEndPos - nStartPos)

            sValue = sTag.Replace("<[u]", String.Empty).Replace(">", String.Empty)

            sSQL = "SELECT * FROM FormulaAttr WHERE FormulaName ='" & MarsCommon.SQLPrepare(sValue) & "'"

            oRs = oData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            Dim sFormula As String = String.Empty

            ' When no row matches, or reading the field throws, sFormula stays empty and the tag
            ' is simply removed from the text.
            Try
                If Not oRs.EOF Then
                    sFormula = oRs.Fields("formuladef").Value
                End If
            Catch ex As Exception

            End Try

            ' The tag is stripped from its own formula first. A formula that contained its own tag
            ' would otherwise put it back and the loop would never end. Any other <[u]> tags a
            ' formula brings in are expanded by later iterations.
            sFormula = sFormula.Replace(sTag, String.Empty)

            sIn = sIn.Replace(sTag, sFormula)

            ' The recordset is closed on every iteration because a new one is opened for each tag.
            oRs.Close()
        End While

        While sIn.IndexOf("<[d]") > -1
            nStartPos = sIn.IndexOf("<[d]")

            nEndPos = sIn.IndexOf(">", nStartPos) + 1

            If nEndPos = 0 Then Exit While

            sTag = sIn.Substring(nStartPos, nEndPos - nStartPos)

            ' The whole tag, including "<[d]" and ">", is passed on, and a new frmDataItems is
            ' made for each tag.
            Dim oParse As New frmDataItems

            sActualValue = oParse._GetDataItemValue(sTag)

            sIn = sIn.Replace(sTag, sActualValue)
        End While

        Return sIn
    End Function

    ''' <summary>
    ''' sName is an Object matched against string cases. Cases that Return give their text directly.
    ''' The rest only set ddate and fall through to the final ConDate call. A name that matches
    ''' nothing leaves ddate at the default Date value.
    ''' </summary>
    Public Function _CalculateValue(ByVal sName As Object) As String
        Dim ndw As Integer = Date.Now.DayOfWeek
        Dim ddate As Date

        Select Case sName

            Case "CurrentDate"
                ddate = Date.Now.Date
            Case "CurrentTime"
                ddate = Date.Now
                Return MarsCommon.ConTime(ddate)

            Case "CurrentDateTime"
                ddate = Date.Now
                Return MarsCommon.ConDate(ddate) & " " & MarsCommon.ConTime(ddate)
            Case "CurrentMonth"
                ' The Integer is converted to a string without a leading zero, so July gives "7".
                Return Date.Now.Month
            Case "CurrentScheduleName"
                Return ""
            Case "Exported File Name"
                Return ""
            Case "Key Parameter Value"

            Case "CurrentMonthName"
                ' "MMMM" gives the full month name in the current culture.
                Return Date.Now.ToString("MMMM")
            Case "CurrentYear"
                Return Date.Now.Year
            Case "CurrentDay"
                Return Date.Now.Day
            Case "CurrentWeekDayName"
                ' The enum name is returned, such as "Friday", whatever the culture.
                Return Date.Now.DayOfWeek.ToString
            Case "Monday Last Week"
                ' Counting starts from the same weekday one week ago. For Wednesday, 7 days back
                ' is a Wednesday (3), which is greater than Monday (1), so it steps back 2 days to
                ' that week's Monday.
                ddate = Date.Now.AddDays(-7)

                ' DayOfWeek runs from Sunday = 0 to Saturday = 6, so these cases treat a week as
                ' Sunday to Saturday. A later day steps back to the target. An earlier or equal
                ' day steps forward, or stays put when it already matches.
                If ddate.DayOfWeek > DayOfWeek.Monday Then
                    Do Until ddate.DayOfWeek = DayOfWeek.Monday = True
                        ddate = ddate.AddDays(-1)
                    Loop
                    Exit Select
                End If

                Do Until ddate.DayOfWeek = DayOfWeek.Monday = True
                    ddate = ddate.AddDays(1)
                Loop
            Case "Tuesday Last Week"
                ddate = Date.Now.AddDays(-7)

                If ddate.DayOfWeek > DayOfWeek.Tuesday Then
                    Do Until ddate.DayOfWeek = DayOfWeek.Tuesday = True
                        ddate = ddate.AddDays(-1)
                    Loop
                    Exit Select
                End If

                Do Until ddate.DayOfWeek = DayOfWeek.Tuesday = True
                    ddate = ddate.AddDays(1)
                Loop
            Case "Wednesday Last Week"
                ddate = Date.Now.AddDays(-7)

                If ddate.DayOfWeek > DayOfWeek.Wednesday Then
                    Do Until ddate.DayOfWeek = DayOfWeek.Wednesday = True
                        ddate = ddate.AddDays(-1)
                    Loop
                    Exit Select
                End If

                Do Until ddate.DayOfWeek = DayOfWeek.Wednesday = True
                    ddate = ddate.AddDays(1)
                Loop
            Case "Thursday Last Week"
                ddate = Date.Now.AddDays(-7)

                If ddate.DayOfWeek > DayOfWeek.Thursday Then
                    Do Until ddate.DayOfWeek = DayOfWeek.Thursday = True
                        ddate = ddate.AddDays(-1)
                    Loop
                    Exit Select
                End If

                Do Until ddate.DayOfWeek = DayOfWeek.Thursday = True
                    ddate = ddate.AddDays(1)
                Loop
            Case "Friday Last Week"
                ddate = Date.Now.AddDays(-7)

                If ddate.DayOfWeek > DayOfWeek.Friday Then
                    Do Until ddate.DayOfWeek = DayOfWeek.Friday = True
                        ddate = ddate.AddDays(-1)
                    Loop
                    Exit Select
                End If

                Do Until ddate.DayOfWeek = DayOfWeek.Friday = True
                    ddate = ddate.AddDays(1)
                Loop
            Case "Saturday Last Week"
                ddate = Date.Now.AddDays(-7)

                ' Saturday is the highest value, so this test is never true and the date only ever
                ' moves forward to Saturday.
                If ddate.DayOfWeek > DayOfWeek.Saturday Then
                    Do Until ddate.DayOfWeek = DayOfWeek.Saturday = True
                        ddate = ddate.AddDays(-1)
                    Loop
                    Exit Select
                End If

                Do Until ddate.DayOfWeek = DayOfWeek.Saturday = True
                    ddate = ddate.AddDays(1)
                Loop
            Case "Sunday Last Week"
                ddate = Date.Now.AddDays(-7)

                ' Sunday is the lowest value, so any day other than Sunday steps back to the
                ' preceding Sunday.
                If ddate.DayOfWeek > DayOfWeek.Sunday Then
                    Do Until ddate.DayOfWeek = DayOfWeek.Sunday = True
                        ddate = ddate.AddDays(-1)
                    Loop
                    Exit Select
                End If

                Do Until ddate.DayOfWeek = DayOfWeek.Sunday = True
                    ddate = ddate.AddDays(1)
                Loop
            Case "Monday This Week"
                ' The same rule is applied from today. On a Monday, "Friday This Week" fails the
                ' test (1 is not greater than 5) and steps forward 4 days.
                ddate = Date.Now

                If ddate.DayOfWeek > DayOfWeek.Monday Then
                    Do Until ddate.DayOfWeek = DayOfWeek.Monday = True
                        ddate = ddate.AddDays(-1)
                    Loop
                    Exit Select
                End If

                Do Until ddate.DayOfWeek = DayOfWeek.Monday = True
                    ddate = ddate.AddDays(1)
                Loop
            Case "Tuesday This Week"
                ddate = Date.Now

                If ddate.DayOfWeek > DayOfWeek.Tuesday Then
                    Do Until ddate.DayOfWeek = DayOfWeek.Tuesday = True
                        ddate = ddate.AddDays(-1)
                    Loop
                    Exit Select
                End If

                Do Until ddate.DayOfWeek = DayOfWeek.Tuesday = True
                    ddate = ddate.AddDays(1)
                Loop
            Case "Wednesday This Week"
                ddate = Date.Now

                If ddate.DayOfWeek > DayOfWeek.Wednesday Then
                    Do Until ddate.DayOfWeek = DayOfWeek.Wednesday = True
                        ddate = ddate.AddDays(-1)
                    Loop
                    Exit Select
                End If

                Do Until ddate.DayOfWeek = DayOfWeek.Wednesday = True
                    ddate = ddate.AddDays(1)
                Loop
            Case "Thursday This Week"
                ddate = Date.Now

                If ddate.DayOfWeek > DayOfWeek.Thursday Then
                    Do Until ddate.DayOfWeek = DayOfWeek.Thursday = True
                        ddate = ddate.AddDays(-1)
                    Loop
                    Exit Select
                End If

                Do Until ddate.DayOfWeek = DayOfWeek.Thursday = True
                    ddate = ddate.AddDays(1)
                Loop
            Case "Friday This Week"
                ddate = Date.Now

                If ddate.DayOfWeek > DayOfWeek.Friday Then
                    Do Until ddate.DayOfWeek = DayOfWeek.Friday = True
                        ddate = ddate.AddDays(-1)
                    Loop
                    Exit Select
                End If

                Do Until ddate.DayOfWeek = DayOfWeek.Friday = True
                    ddate = ddate.AddDays(1)
                Loop
            Case "Saturday This Week"
                ddate = Date.Now

                If ddate.DayOfWeek > DayOfWeek.Saturday Then
                    Do Until ddate.DayOfWeek = DayOfWeek.Saturday = True
                        ddate = ddate.AddDays(-1)
                    Loop
                    Exit Select
                End If

                Do Until ddate.DayOfWeek = DayOfWeek.Saturday = True
                    ddate = ddate.AddDays(1)
                Loop
            Case "Sunday This Week"
                ddate = Date.Now

                If ddate.DayOfWeek > DayOfWeek.Sunday Then
                    Do Until ddate.DayOfWeek = DayOfWeek.Sunday = True
                        ddate = ddate.AddDays(-1)
                    Loop
                    Exit Select
                End If

                Do Until ddate.DayOfWeek = DayOfWeek.Sunday = True
                    ddate = ddate.AddDays(1)
                Loop
            Case "Month Start Last Month"
                ' AddMonths handles the year change, so in January this gives 1 December of the
                ' previous year.
                ddate = Date.Now.AddMonths(-1)

                ddate = New Date(ddate.Year, ddate.Month, 1)
            Case "Month End Last Month"
                ' The first of the current month minus one day is the last day of the previous
                ' month, so in March this gives 28 or 29 February.
                ddate = Date.Now

                ddate = New Date(ddate.Year, ddate.Month, 1)

                ddate = ddate.AddDays(-1)
            Case "Year Start Last Year"
                ddate = Date.Now

                ddate = New Date(ddate.Year - 1, 1, 1)
            Case "Start This Year"
                ddate = New Date(Date.Now.Year, 1, 1)
            Case "End Last Year"
                ddate = New Date(Date.Now.Year - 1, 12, 31)
        End Select

        ' ddate often started from Date.Now, so .Date drops the time of day before ConDate formats
        ' it.
        Return MarsCommon.ConDate(ddate.Date)
    End Function

    ''' <summary>
    ''' Returns True once every level exists or has been created. Any exception, including a Nothing
    ''' path, returns False, and folders already created are kept.
    ''' </summary>
    Public Function _ParseDirectory(ByVal sPath As String) As Boolean
        Try
            Dim sValue As String
            Dim sFinal As String
            Dim s As String

            ' sFinal starts as Nothing for other paths. VB's &= treats that as empty, so "C:\a"
            ' builds "C:\" and then "C:\a\".
            If sPath.StartsWith("\\") Then sFinal = "\\"

            ' Empty segments from leading or doubled backslashes are skipped, so "a\\b" becomes
            ' "a\b\".
            For Each s In sPath.Split("\")
                sValue = s


                If sValue.Length > 0 Then
                    ' Only these characters are removed. ":" is kept, so a drive letter such as
                    ' "C:" survives.
                    sValue = sValue.Replace("/", String.Empty).Replace("*", String.Empty).Replace(Chr(34), String.Empty).Replace("?", String.Empty).Replace("<", String.Empty) _
                                .Replace(">", String.Empty).Replace("|", String.Empty)

                    sFinal &= sValue & "\"

                    ' For "\\server\share\dir", after "server" sFinal is "\\server\" and its only
                    ' backslash past index 2 is the last character, so creation is skipped at that
                    ' level. The share and deeper levels are checked and created if missing.
                    If Not (sFinal.StartsWith("\\") AndAlso sFinal.IndexOf("\", 2) = sFinal.Length - 1) AndAlso IO.Directory.Exists(sFinal) = False Then
                        IO.Directory.CreateDirectory(sFinal)
                    End If
                End If


            Next

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function


End Class
