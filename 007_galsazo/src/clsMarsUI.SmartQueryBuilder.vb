' Turns the saved rules of one smart folder into four SQL SELECT statements, returned in the order
' reports, packages, automations, events. The SmartFolders row supplies the match type, and its
' SmartFolderAttr rows fill two parallel arrays: column names and the condition text for each
' column. Four passes then rewrite each (column, condition) pair into a WHERE fragment for one
' kind of schedule, mapping names such as schedulename onto that kind's own field. Each pass skips
' the columns its kind does not handle. The fragments are joined with AND or OR, and for
' non-administrators each query is limited to the ids listed in UserView for gUser.
#Const DEBUGMODE = 1

Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports DevComponents.DotNetBar


Partial Public Class clsMarsUI

    Function SmartQueryBuilder(ByVal SmartID As Integer) As String()
        ' Four slots, indexes 0 to 3, one per query kind; a slot set to String.Empty means its
        ' query could not be built.
        Dim SQL() As String = New String(3) {}
        Dim SQLAnd As String = ""
        ' Report conditions, indexed like Column because the report pass gives every attribute row
        ' an entry.
        Dim Criteria() As String
        Dim Column() As String
        Dim CriteriaQuery() As String
        ' Package conditions, packed densely through ColumnI so that only the columns the package
        ' pass accepts take a slot.
        Dim CriteriaQuery2() As String
        ' Automation conditions, packed through ColumnI in the same way as the package list.
        Dim CriteriaHtml() As String
        ' Event conditions, packed through ColumnI in the same way as the package list.
        Dim HTMLCriteriaQuery() As String

        Dim SQLCriteria As String = ""
        Dim I As Integer = 0
        ' Shared write position for the package, automation and event passes; it is reset to 0
        ' before each later pass so every list starts at index 0.
        Dim ColumnI As Integer = 0
        Dim oRs As ADODB.Recordset
        Dim oRsAttr As ADODB.Recordset
        ' Holds the folder's match type first, and is later overwritten with the separator used to
        ' join conditions.
        Dim SmartType As String
        Dim ID As Integer
        Dim SmartSQL As String

        SmartSQL = "SELECT * FROM SmartFolders WHERE SmartID =" & _
            SmartID

        ' Forward-only is enough because the single row is read once, field by field.
        oRs = clsMarsData.GetData(SmartSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            I = 0

            ' The id is taken from the fetched row and used as the key for the attribute lookup
            ' below.
            ID = oRs("smartid").Value

            SmartType = oRs("smarttype").Value

            SmartSQL = "SELECT * FROM SmartFolderAttr WHERE SmartID = " & ID

            oRsAttr = clsMarsData.GetData(SmartSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If Not oRsAttr Is Nothing Then
                Do While oRsAttr.EOF = False
                    ' Both arrays grow by one on each row so that Column(I) and CriteriaQuery(I)
                    ' stay paired; for example, three attribute rows give upper bound 2 in each.
                    ReDim Preserve Column(I)
                    ReDim Preserve CriteriaQuery(I)

                    Column(I) = oRsAttr("smartcolumn").Value
                    CriteriaQuery(I) = oRsAttr("smartcriteria").Value

                    oRsAttr.MoveNext()

                    I += 1
                Loop
            End If

            ' The attribute recordset is closed inside this branch because it only exists when the
            ' folder row was found.
            If Not oRsAttr Is Nothing Then oRsAttr.Close()
        End If

        If Not oRs Is Nothing Then oRs.Close()

        'build AND query for reports

        For I = 0 To Column.GetUpperBound(0)

            ' The lowercase copy is only used to choose a branch; the fragments keep Column(I) in
            ' its stored case.
            Dim columnName As String = Column(I).ToLower

            If columnName = "status" Then
                ReDim Preserve Criteria(I)
                ' Single quotes are removed, so a condition such as "= '3'" becomes "status = 3"
                ' and compares as a bare value.
                Criteria(I) = Column(I) & " " & CriteriaQuery(I).Replace("'", String.Empty)
            ElseIf columnName = "schedulename" Then
                ReDim Preserve Criteria(I)
                ' Any condition containing "empty" anywhere takes the null/blank branch; inside
                ' it, exact "is empty" after trimming gives IS NULL OR blank, and every other such
                ' text gives the not-null, not-blank form.
                If CriteriaQuery(I).ToLower.IndexOf("empty") = -1 Then
                    ' Report schedules keep their name in ReportTitle, so a condition such as
                    ' "LIKE '%x%'" becomes "ReportTitle LIKE '%x%'".
                    Criteria(I) = "ReportTitle " & CriteriaQuery(I)
                Else
                    If CriteriaQuery(I).ToLower.Trim = "is empty" Then
                        Criteria(I) = "(ReportTitle IS NULL OR ReportTitle LIKE '')"
                    Else
                        Criteria(I) = "ReportTitle IS NOT NULL AND ReportTitle NOT LIKE ''"
                    End If
                End If
            ElseIf columnName = "foldername" Then
                ReDim Preserve Criteria(I)
                If CriteriaQuery(I).ToLower.IndexOf("empty") = -1 Then
                    ' Matches reports whose Parent is any folder whose name meets the condition.
                    Criteria(I) = "(Parent IN (SELECT FolderID FROM Folders WHERE FolderName " & CriteriaQuery(I) & "))"
                Else
                    If CriteriaQuery(I).ToLower.Trim = "is empty" Then
                        Criteria(I) = "(Parent IN (SELECT FolderID FROM Folders WHERE FolderName IS NULL OR FolderName LIKE ''))"
                    Else
                        Criteria(I) = "(Parent IN (SELECT FolderID FROM Folders WHERE FolderName IS NOT NULL AND FolderName NOT LIKE ''))"
                    End If
                End If
            ElseIf (columnName = "sendto" OrElse columnName = "subject" OrElse _
            columnName = "message" OrElse columnName = "cc" OrElse columnName = "bcc") Then
                ReDim Preserve Criteria(I)
                If CriteriaQuery(I).ToLower.IndexOf("empty") = -1 Then
                    ' Matches a report when any of its DestinationAttr rows meets the condition;
                    ' the column name is placed straight into the subquery.
                    Criteria(I) = "(ReportAttr.ReportID IN (SELECT ReportID FROM DestinationAttr WHERE " & Column(I) & " " & CriteriaQuery(I) & "))"
                Else
                    If CriteriaQuery(I).ToLower.Trim = "is empty" Then
                        Criteria(I) = "(ReportAttr.ReportID IN (SELECT ReportID FROM DestinationAttr WHERE " & _
                        Column(I) & " IS NULL OR " & Column(I) & " LIKE ''))"

                    Else
                        Criteria(I) = "(ReportAttr.ReportID IN (SELECT ReportID FROM DestinationAttr WHERE " & _
                            Column(I) & " IS NOT NULL AND " & Column(I) & " NOT LIKE ''))"

                    End If
                End If
            ElseIf columnName = "errmsg" Then
                ReDim Preserve Criteria(I)
                If CriteriaQuery(I).ToLower.IndexOf("empty") = -1 Then
                    ' Matches a report when any of its ScheduleHistory rows has an ErrMsg that
                    ' meets the condition.
                    Criteria(I) = "(ReportAttr.ReportID IN (SELECT ReportID FROM ScheduleHistory WHERE ErrMsg " & CriteriaQuery(I) & "))"
                Else
                    If CriteriaQuery(I).ToLower.Trim = "is empty" Then
                        Criteria(I) = "(ReportAttr.ReportID IN (SELECT ReportID FROM ScheduleHistory WHERE ErrMsg IS NULL OR ErrMsg LIKE ''))"
                    Else
                        Criteria(I) = "(ReportAttr.ReportID IN (SELECT ReportID FROM ScheduleHistory WHERE ErrMsg IS NOT NULL AND ErrMsg NOT LIKE ''))"
                    End If
                End If
            ElseIf columnName = "startdate" OrElse columnName = "enddate" OrElse columnName = "nextrun" Then
                ReDim Preserve Criteria(I)

                If gConType = "DAT" Then
                    ' When gConType is "DAT", quote delimiters become #, so "> 'X'" turns into ">
                    ' #X#"; otherwise the text is used as stored.
                    Criteria(I) = Column(I) & " " & CriteriaQuery(I).Replace("'", "#")
                Else
                    Criteria(I) = Column(I) & " " & CriteriaQuery(I)
                End If
            ElseIf columnName = "scheduletype" Then
                ReDim Preserve Criteria(I)
                ' The phrases are tested in order and the first one found anywhere in the text
                ' wins; if none is found, the entry stays Nothing.
                If CriteriaQuery(I).ToLower.IndexOf("single schedule") > -1 Then
                    Criteria(I) = "ScheduleAttr.ReportID <> 0"
                ElseIf CriteriaQuery(I).ToLower.IndexOf("package schedule") > -1 Then
                    Criteria(I) = "ScheduleAttr.PackID <> 0"
                ElseIf CriteriaQuery(I).ToLower.IndexOf("automation schedule") > -1 Then
                    Criteria(I) = "ScheduleAttr.AutoID <> 0"
                ElseIf CriteriaQuery(I).ToLower.IndexOf("event-based schedule") > -1 Then
                    ' Event-based maps to the fixed test ReportID = 1 against the joined schedule
                    ' table.
                    Criteria(I) = "ScheduleAttr.ReportID = 1"
                End If
            Else
                ' Any other column is used directly as a field of the ReportAttr/ScheduleAttr
                ' join, with the same empty/not-empty handling as above.
                ReDim Preserve Criteria(I)
                If CriteriaQuery(I).ToLower.IndexOf("empty") = -1 Then
                    Criteria(I) = Column(I) & " " & CriteriaQuery(I)
                Else
                    If CriteriaQuery(I).ToLower.Trim = "is empty" Then
                        Criteria(I) = "(" & Column(I) & " IS NULL OR " & Column(I) & " LIKE '')"
                    Else
                        Criteria(I) = Column(I) & " IS NOT NULL AND " & Column(I) & " NOT LIKE ''"
                    End If
                End If
            End If
        Next

        'build AND query for packages
        For I = 0 To Column.GetUpperBound(0)
            ' Only the listed columns feed the package query; any other column adds nothing here
            ' and ColumnI is not advanced.
            Select Case Column(I).ToLower
                ' These fields are compared directly against the PackageAttr/ScheduleAttr join.
                Case "frequency", "starttime", "destinationtype", "printername", "ftpserver", "ftpusername", "description", "keyword"
                    ReDim Preserve CriteriaQuery2(ColumnI)
                    If CriteriaQuery(I).ToLower.IndexOf("empty") = -1 Then
                        CriteriaQuery2(ColumnI) = Column(I) & " " & CriteriaQuery(I)
                    Else
                        If CriteriaQuery(I).ToLower.Trim = "is empty" Then
                            CriteriaQuery2(ColumnI) = "(" & Column(I) & " IS NULL OR " & Column(I) & " LIKE '')"
                        Else
                            CriteriaQuery2(ColumnI) = Column(I) & " IS NOT NULL AND " & Column(I) & " NOT LIKE ''"
                        End If
                    End If

                    ColumnI += 1
                Case "startdate", "enddate", "nextrun"
                    ReDim Preserve CriteriaQuery2(ColumnI)

                    If gConType = "DAT" Then
                        CriteriaQuery2(ColumnI) = Column(I) & " " & CriteriaQuery(I).Replace("'", "#")
                    Else
                        CriteriaQuery2(ColumnI) = Column(I) & " " & CriteriaQuery(I)
                    End If

                    ColumnI += 1
                Case "schedulename"
                    ReDim Preserve CriteriaQuery2(ColumnI)

                    If CriteriaQuery(I).ToLower.IndexOf("empty") = -1 Then
                        ' Package schedules keep their name in PackageName.
                        CriteriaQuery2(ColumnI) = "PackageName " & CriteriaQuery(I)
                    Else
                        If CriteriaQuery(I).ToLower.Trim = "is empty" Then
                            CriteriaQuery2(ColumnI) = "(PackageName IS NULL OR PackageName LIKE '')"
                        Else
                            CriteriaQuery2(ColumnI) = "PackageName IS NOT NULL AND PackageName NOT LIKE ''"
                        End If
                    End If

                    ColumnI += 1
                Case "status"
                    ReDim Preserve CriteriaQuery2(ColumnI)
                    CriteriaQuery2(ColumnI) = Column(I) & " " & CriteriaQuery(I).Replace("'", String.Empty)

                    ColumnI += 1
                Case "foldername"
                    ReDim Preserve CriteriaQuery2(ColumnI)

                    If CriteriaQuery(I).ToLower.IndexOf("empty") = -1 Then
                        CriteriaQuery2(ColumnI) = "(Parent IN (SELECT FolderID FROM Folders WHERE FolderName " & CriteriaQuery(I) & "))"
                    Else
                        If CriteriaQuery(I).ToLower.Trim = "is empty" Then
                            CriteriaQuery2(ColumnI) = "(Parent IN (SELECT FolderID FROM Folders WHERE FolderName IS NULL OR FolderName LIKE ''))"
                        Else
                            CriteriaQuery2(ColumnI) = "(Parent IN (SELECT FolderID FROM Folders WHERE FolderName IS NOT NULL AND FolderName NOT LIKE ''))"
                        End If
                    End If

                    ColumnI += 1
                Case "sendto", "subject", "message", "cc", "bcc"
                    ReDim Preserve CriteriaQuery2(ColumnI)

                    If CriteriaQuery(I).ToLower.IndexOf("empty") = -1 Then
                        ' Destination and history subqueries select by PackID, so a package
                        ' matches when any of its rows meets the condition.
                        CriteriaQuery2(ColumnI) = "(PackageAttr.PackID IN (SELECT PackID FROM DestinationAttr WHERE " & Column(I) & " " & CriteriaQuery(I) & "))"
                    Else
                        If CriteriaQuery(I).ToLower.Trim = "is empty" Then
                            CriteriaQuery2(ColumnI) = "(PackageAttr.PackID IN (SELECT PackID FROM DestinationAttr WHERE " & _
                            Column(I) & " IS NULL OR " & Column(I) & " LIKE ''))"
                        Else
                            CriteriaQuery2(ColumnI) = "(PackageAttr.PackID IN (SELECT PackID FROM DestinationAttr WHERE " & _
                            Column(I) & " IS NOT NULL AND " & Column(I) & " NOT LIKE ''))"
                        End If
                    End If

                    ColumnI += 1
                Case "errmsg"
                    ReDim Preserve CriteriaQuery2(ColumnI)

                    If CriteriaQuery(I).ToLower.IndexOf("empty") = -1 Then
                        CriteriaQuery2(ColumnI) = "(PackageAttr.PackID IN (SELECT PackID FROM ScheduleHistory WHERE ErrMsg " & CriteriaQuery(I) & "))"
                    Else
                        If CriteriaQuery(I).ToLower.Trim = "is empty" Then
                            CriteriaQuery2(ColumnI) = "(PackageAttr.PackID IN (SELECT PackID FROM ScheduleHistory WHERE ErrMsg IS NULL OR ErrMsg LIKE ''))"
                        Else
                            CriteriaQuery2(ColumnI) = "(PackageAttr.PackID IN (SELECT PackID FROM ScheduleHistory WHERE ErrMsg IS NOT NULL AND ErrMsg NOT LIKE ''))"
                        End If
                    End If

                    ColumnI += 1
                Case "scheduletype"
                    ReDim Preserve CriteriaQuery2(ColumnI)
                    If CriteriaQuery(I).ToLower.IndexOf("single schedule") > -1 Then
                        CriteriaQuery2(ColumnI) = "ScheduleAttr.ReportID <> 0"
                    ElseIf CriteriaQuery(I).ToLower.IndexOf("package schedule") > -1 Then
                        CriteriaQuery2(ColumnI) = "ScheduleAttr.PackID <> 0"
                    ElseIf CriteriaQuery(I).ToLower.IndexOf("automation schedule") > -1 Then
                        CriteriaQuery2(ColumnI) = "ScheduleAttr.AutoID <> 0"
                    ElseIf CriteriaQuery(I).ToLower.IndexOf("event-based schedule") > -1 Then
                        ' As in the report pass, event-based becomes ScheduleAttr.ReportID = 1.
                        CriteriaQuery2(ColumnI) = "ScheduleAttr.ReportID = 1"
                    End If

                    ColumnI += 1
            End Select
        Next

        ' Without this reset the automation list would start at the package count and leave empty
        ' slots at its front.
        ColumnI = 0

        'build AND query for automations
        For I = 0 To Column.GetUpperBound(0)
            Select Case Column(I).ToLower
                ' The automation pass accepts fewer plain columns than the package pass, and
                ' sendto, subject, message, cc and bcc are not handled here.
                Case "frequency", "starttime", "description", "keyword"
                    ReDim Preserve CriteriaHtml(ColumnI)
                    If CriteriaQuery(I).ToLower.IndexOf("empty") = -1 Then
                        CriteriaHtml(ColumnI) = Column(I) & " " & CriteriaQuery(I)
                    Else
                        If CriteriaQuery(I).ToLower.Trim = "is empty" Then
                            CriteriaHtml(ColumnI) = "(" & Column(I) & " IS NULL OR " & Column(I) & " LIKE '')"
                        Else
                            CriteriaHtml(ColumnI) = Column(I) & " IS NOT NULL AND " & Column(I) & " NOT LIKE ''"
                        End If
                    End If
                    ColumnI += 1
                Case "startdate", "enddate", "nextrun"
                    ReDim Preserve CriteriaHtml(ColumnI)
                    If gConType = "DAT" Then
                        CriteriaHtml(ColumnI) = Column(I) & " " & CriteriaQuery(I).Replace("'", "#")
                    Else
                        CriteriaHtml(ColumnI) = Column(I) & " " & CriteriaQuery(I)
                    End If

                    ColumnI += 1
                Case "schedulename"
                    ReDim Preserve CriteriaHtml(ColumnI)
                    If CriteriaQuery(I).ToLower.IndexOf("empty") = -1 Then
                        ' Automation schedules keep their name in AutoName.
                        CriteriaHtml(ColumnI) = "AutoName " & CriteriaQuery(I)
                    Else
                        If CriteriaQuery(I).ToLower.Trim = "is empty" Then
                            CriteriaHtml(ColumnI) = "(AutoName IS NULL OR AutoName LIKE '')"
                        Else
                            CriteriaHtml(ColumnI) = "AutoName IS NOT NULL AND AutoName NOT LIKE ''"
                        End If
                    End If
                    ColumnI += 1
                Case "status"
                    ReDim Preserve CriteriaHtml(ColumnI)
                    CriteriaHtml(ColumnI) = Column(I) & " " & CriteriaQuery(I).Replace("'", String.Empty)
                    ColumnI += 1
                Case "foldername"
                    ReDim Preserve CriteriaHtml(ColumnI)

                    If CriteriaQuery(I).ToLower.IndexOf("empty") = -1 Then
                        CriteriaHtml(ColumnI) = "(Parent IN (SELECT FolderID FROM Folders WHERE FolderName " & CriteriaQuery(I) & "))"
                    Else
                        If CriteriaQuery(I).ToLower.Trim = "is empty" Then
                            CriteriaHtml(ColumnI) = "(Parent IN (SELECT FolderID FROM Folders WHERE FolderName IS NULL OR FolderName LIKE ''))"
                        Else
                            CriteriaHtml(ColumnI) = "(Parent IN (SELECT FolderID FROM Folders WHERE FolderName IS NOT NULL AND FolderName NOT LIKE ''))"
                        End If
                    End If

                    ColumnI += 1
                Case "errmsg"
                    ReDim Preserve CriteriaHtml(ColumnI)
                    If CriteriaQuery(I).ToLower.IndexOf("empty") = -1 Then
                        ' Error history is matched through AutoID for automations.
                        CriteriaHtml(ColumnI) = "(AutomationAttr.AutoID IN (SELECT AutoID FROM ScheduleHistory WHERE ErrMsg " & CriteriaQuery(I) & "))"
                    Else
                        If CriteriaQuery(I).ToLower.Trim = "is empty" Then
                            CriteriaHtml(ColumnI) = "(AutomationAttr.AutoID IN (SELECT AutoID FROM ScheduleHistory WHERE ErrMsg IS NULL OR ErrMsg LIKE ''))"
                        Else
                            CriteriaHtml(ColumnI) = "(AutomationAttr.AutoID IN (SELECT AutoID FROM ScheduleHistory WHERE ErrMsg IS NOT NULL AND ErrMsg NOT LIKE ''))"
                        End If
                    End If

                    ColumnI += 1
                Case "scheduletype"
                    ReDim Preserve CriteriaHtml(ColumnI)
                    If CriteriaQuery(I).ToLower.IndexOf("single schedule") > -1 Then
                        CriteriaHtml(ColumnI) = "ScheduleAttr.ReportID <> 0"
                    ElseIf CriteriaQuery(I).ToLower.IndexOf("package schedule") > -1 Then
                        CriteriaHtml(ColumnI) = "ScheduleAttr.PackID <> 0"
                    ElseIf CriteriaQuery(I).ToLower.IndexOf("automation schedule") > -1 Then
                        CriteriaHtml(ColumnI) = "ScheduleAttr.AutoID <> 0"
                    ElseIf CriteriaQuery(I).ToLower.IndexOf("event-based schedule") > -1 Then
                        CriteriaHtml(ColumnI) = "ScheduleAttr.ReportID = 1"
                    End If
                    ColumnI += 1
            End Select
        Next

        ' Reset again so the event list starts at index 0.
        ColumnI = 0

        'build AND query for events
        For I = 0 To Column.GetUpperBound(0)
            Select Case Column(I).ToLower
                ' Events accept only description, keyword, schedulename, status, foldername and
                ' scheduletype.
                Case "description", "keyword"
                    ReDim Preserve HTMLCriteriaQuery(ColumnI)

                    If CriteriaQuery(I).ToLower.IndexOf("empty") = -1 Then
                        HTMLCriteriaQuery(ColumnI) = Column(I) & " " & CriteriaQuery(I)
                    Else
                        If CriteriaQuery(I).ToLower.Trim = "is empty" Then
                            HTMLCriteriaQuery(ColumnI) = "(" & Column(I) & " IS NULL OR " & Column(I) & " LIKE '')"
                        Else
                            HTMLCriteriaQuery(ColumnI) = Column(I) & " IS NOT NULL AND " & Column(I) & " NOT LIKE ''"
                        End If
                    End If
                    ColumnI += 1
                Case "schedulename"
                    ReDim Preserve HTMLCriteriaQuery(ColumnI)

                    If CriteriaQuery(I).ToLower.IndexOf("empty") = -1 Then
                        ' Event schedules keep their name in EventName.
                        HTMLCriteriaQuery(ColumnI) = "EventName " & CriteriaQuery(I)
                    Else
                        If CriteriaQuery(I).ToLower.Trim = "is empty" Then
                            HTMLCriteriaQuery(ColumnI) = "(EventName IS NULL OR EventName LIKE '')"
                        Else
                            HTMLCriteriaQuery(ColumnI) = "EventName IS NOT NULL AND EventName NOT LIKE ''"
                        End If
                    End If
                    ColumnI += 1
                Case "status"
                    ReDim Preserve HTMLCriteriaQuery(ColumnI)
                    HTMLCriteriaQuery(ColumnI) = Column(I) & " " & CriteriaQuery(I).Replace("'", String.Empty)
                    ColumnI += 1
                Case "foldername"
                    ReDim Preserve HTMLCriteriaQuery(ColumnI)

                    If CriteriaQuery(I).ToLower.IndexOf("empty") = -1 Then
                        HTMLCriteriaQuery(ColumnI) = "(Parent IN (SELECT FolderID FROM Folders WHERE FolderName " & CriteriaQuery(I) & "))"
                    Else
                        If CriteriaQuery(I).ToLower.Trim = "is empty" Then
                            HTMLCriteriaQuery(ColumnI) = "(Parent IN (SELECT FolderID FROM Folders WHERE FolderName IS NULL OR FolderName LIKE ''))"
                        Else
                            HTMLCriteriaQuery(ColumnI) = "(Parent IN (SELECT FolderID FROM Folders WHERE FolderName IS NOT NULL AND FolderName NOT LIKE ''))"
                        End If
                    End If

                    ColumnI += 1
                Case "scheduletype"
                    ReDim Preserve HTMLCriteriaQuery(ColumnI)
                    If CriteriaQuery(I).ToLower.IndexOf("single schedule") > -1 Then
                        ' Single, package and automation types all map to EventID = 1 here; only
                        ' event-based gives EventID <> 0.
                        HTMLCriteriaQuery(ColumnI) = "EventID = 1"
                    ElseIf CriteriaQuery(I).ToLower.IndexOf("package schedule") > -1 Then
                        HTMLCriteriaQuery(ColumnI) = "EventID = 1"
                    ElseIf CriteriaQuery(I).ToLower.IndexOf("automation schedule") > -1 Then
                        HTMLCriteriaQuery(ColumnI) = "EventID = 1"
                    ElseIf CriteriaQuery(I).ToLower.IndexOf("event-based schedule") > -1 Then
                        HTMLCriteriaQuery(ColumnI) = "EventID <> 0"
                    End If
                    ColumnI += 1
            End Select
        Next

        ' "All" joins the conditions with AND; any other stored value joins them with OR.
        If SmartType = "All" Then
            SmartType = " AND "
        Else
            SmartType = " OR "
        End If

        'build smart folder query
        Try
            ' If a pass produced no entries, its array is still Nothing, so GetUpperBound throws
            ' and the Catch leaves that query slot empty instead of failing the whole call.
            For I = 0 To Criteria.GetUpperBound(0)
                ' The separator is added after every entry except the last, so entries A, B and C
                ' with OR give "A OR B OR C".
                If I < Criteria.GetUpperBound(0) Then
                    SQLCriteria += Criteria(I) & SmartType
                Else
                    SQLCriteria += Criteria(I)
                End If
            Next

            ' The conditions are wrapped in parentheses so that the user filter appended below
            ' applies to the whole group, e.g. "(A OR B) AND ReportAttr.ReportID IN (...)".
            SQL(0) = "SELECT * FROM ReportAttr INNER JOIN ScheduleAttr ON " & _
                "ReportAttr.ReportID = ScheduleAttr.ReportID" & _
                " WHERE (" & SQLCriteria & ")"

            ' Administrators get the unfiltered query; for everyone else the ids are limited to
            ' UserView rows for gUser.
            If gRole.ToLower <> "administrator" Then
                SQLAnd = " AND ReportAttr.ReportID IN (SELECT ReportID FROM UserView WHERE " & _
                    "UserID = '" & Replace(gUser, "'", "''") & "')"

                SQL(0) += SQLAnd
            End If
        Catch
            SQL(0) = String.Empty
        End Try

        ' Cleared so that report conditions are not carried into the package WHERE clause; the
        ' same reset follows each later query.
        SQLCriteria = String.Empty

        'build packages query
        Try
            ' Same joining and fallback as the report query, applied to the package list.
            For I = 0 To CriteriaQuery2.GetUpperBound(0)
                If I < CriteriaQuery2.GetUpperBound(0) Then
                    SQLCriteria += CriteriaQuery2(I) & SmartType
                Else
                    SQLCriteria += CriteriaQuery2(I)
                End If
            Next

            ' Packages are joined to their schedules on PackID.
            SQL(1) = "SELECT * FROM PackageAttr INNER JOIN ScheduleAttr ON " & _
                "PackageAttr.PackID = ScheduleAttr.PackID" & _
                " WHERE (" & SQLCriteria & ")"

            If gRole.ToLower <> "administrator" Then
                SQLAnd = " AND PackageAttr.PackID IN (SELECT PackID FROM UserView WHERE " & _
                    "UserID = '" & Replace(gUser, "'", "''") & "')"

                SQL(1) += SQLAnd
            End If

        Catch
            SQL(1) = String.Empty
        End Try

        SQLCriteria = String.Empty

        'build automations query
        Try
            ' Same joining and fallback, applied to the automation list.
            For I = 0 To CriteriaHtml.GetUpperBound(0)
                If I < CriteriaHtml.GetUpperBound(0) Then
                    SQLCriteria += CriteriaHtml(I) & SmartType
                Else
                    SQLCriteria += CriteriaHtml(I)
                End If
            Next

            ' Automations are joined to their schedules on AutoID.
            SQL(2) = "SELECT * FROM AutomationAttr INNER JOIN ScheduleAttr ON " & _
                "AutomationAttr.AutoID = ScheduleAttr.AutoID" & _
                " WHERE (" & SQLCriteria & ")"

            If gRole.ToLower <> "administrator" Then
                SQLAnd = " AND AutomationAttr.AutoID IN (SELECT AutoID FROM UserView WHERE " & _
                    "UserID = '" & Replace(gUser, "'", "''") & "')"

                SQL(2) += SQLAnd
            End If
        Catch
            SQL(2) = String.Empty
        End Try

        SQLCriteria = String.Empty

        'build events query
        Try
            ' Same joining and fallback, applied to the event list.
            For I = 0 To HTMLCriteriaQuery.GetUpperBound(0)
                If I < HTMLCriteriaQuery.GetUpperBound(0) Then
                    SQLCriteria += HTMLCriteriaQuery(I) & SmartType
                Else
                    SQLCriteria += HTMLCriteriaQuery(I)
                End If
            Next

            ' Events are read from EventAttr6 alone, without a schedule join, so only its own
            ' fields and subqueries can appear in the conditions.
            SQL(3) = "SELECT * FROM EventAttr6 WHERE (" & SQLCriteria & ")"

            If gRole.ToLower <> "administrator" Then
                SQLAnd = " AND EventAttr6.EventID IN (SELECT EventID FROM UserView WHERE " & _
                    "UserID = '" & Replace(gUser, "'", "''") & "')"

                SQL(3) += SQLAnd
            End If
        Catch
            SQL(3) = String.Empty
        End Try

        ' The array is returned even when some slots are empty, and callers index it by position 0
        ' to 3.
        Return SQL
    End Function
End Class
