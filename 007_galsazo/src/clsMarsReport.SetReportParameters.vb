Imports galsazo.My.Crystal11

Partial Public Class clsMarsReport

    ''' <summary>
    ''' Sets the report's parameter fields from the ReportParameter rows for nReportID and returns
    ''' True once every row has been used or every report field has been filled. On any exception it
    ''' returns False and leaves the details in the global error fields. Fields already set before
    ''' the failure keep their values. Rows are matched to fields by position in ParID order, not by
    ''' name, so the stored order must follow the order of the report's parameter fields.
    ''' </summary>
    Function SetReportParameters(ByVal oRpt As CRAXDRT.Report, ByVal nReportID As Integer) As Boolean
        Dim sSQL As String
        Dim orecDetails As New ADODB.Recordset
        ' Starts at 0 and is increased before each use, so it always holds the 1-based index into
        ' oRpt.ParameterFields for the current row. Because the loop also checks it against
        ' ParameterFields.Count, extra stored rows are ignored.
        Dim nPos As Integer
        ' Expands the stored value text through ParseString before any dynamic or override
        ' handling looks at it.
        Dim oParse As New clsMarsParser
        Dim oRs As ADODB.Recordset
        Dim sPParValue As String, sPParName As String
        ' True only when the stored parnull flag converts to True. It is honoured only for single
        ' discrete values; multi-value lists and ranges never read it. The helper of the same name
        ' is reached as MarsCommon.IsNull.
        Dim IsNull As Boolean
        ' Range-type code for the current row. It is read once from partype and read again just
        ' before use, so the second read is the one that decides the range kind.
        Dim nParType As Integer
        ' Holds the EventSubAttr row for the current parameter when the run was started by an
        ' event. It is closed after each lookup.
        Dim oTemp As ADODB.Recordset
        ' Only slots 1 and 2 are used, as the single value or the lower bound and the upper bound.
        ' The array is shared across loop passes, so for a discrete field slot 2 may still hold
        ' the previous row's upper bound, but nothing reads it.
        Dim sTempValue(2) As String
        ' Receives the |-separated pieces of a multi-value entry for every value type, not only
        ' dates.
        Dim sTempDate() As String
        ' Used only when the parsed value still contains a <[x] marker. It builds the final text
        ' from the report ID and the current key parameter and value.
        Dim oDyn As New clsMarsDynamic
        Dim sDefaultValues As String = String.Empty

10:     Try
20:         sSQL = "SELECT * FROM ReportParameter WHERE ReportID = " & _
            nReportID & " ORDER BY ParID"

30:         oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

40:         Do While oRs.EOF = False And nPos < oRpt.ParameterFields.Count
41:             IsNull = False

50:             sPParName = oRs("parname").Value

60:             nPos = nPos + 1

70:             If sPParName.Length = 0 Then
80:                 sPParName = oRpt.ParameterFields(nPos).ParameterFieldName
90:             End If

100:            sPParValue = oRs("parvalue").Value
110:            nParType = oRs("partype").Value

                ' A parnull value that is DBNull or cannot be converted to Boolean makes
                ' Convert.ToBoolean throw. The inner Catch treats that as not null, so a bad flag
                ' never aborts the whole method.
                Try
                    IsNull = Convert.ToBoolean(oRs("parnull").Value)
                Catch
                    IsNull = False
                End Try

                ' Overrides are applied in this order, and each later step replaces the earlier
                ' value: the stored value, then the schedule key value, then ParseString, then
                ' <[x] expansion, then a case-insensitive match in gParNames (the last match
                ' wins), then the event attribute. The key value is swapped in before parsing, so
                ' it is parsed like any stored text.
                If Me.m_DynamicSchedule = True Then
120:                If sPParName = Me.sKeyParameter Then
                        ' Substituted only when the parameter name, taken from the stored row or
                        ' else from the report field, exactly equals sKeyParameter, including
                        ' case.
                        sPParValue = Me.sKeyValue
                    End If
                End If

130:            sPParValue = oParse.ParseString(sPParValue, False, False)

140:            If sPParValue.IndexOf("<[x]") > -1 Then
150:                sPParValue = oDyn._CreateDynamicString(sPParValue, nReportID, Me.sKeyParameter, Me.sKeyValue, "Report")
160:            End If

170:            Try
180:                If gParNames IsNot Nothing Then
190:                    For i As Integer = 0 To gParNames.GetUpperBound(0)
200:                        If gParNames(i).ToLower = sPParName.ToLower Then
210:                            sPParValue = gParValues(i)
220:                        End If
230:                    Next
240:                End If
250:            Catch
                End Try

                'check if we are in event-based mode and apply attributes if set
260:            If gRunByEvent = True Then
270:                sSQL = "SELECT * FROM EventSubAttr WHERE EventID =" & gEventID & _
                    " AND ReportID =" & nReportID & " AND  ParName = '" & SQLPrepare(sPParName) & "'"

280:                oTemp = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

290:                If Not oTemp Is Nothing Then
300:                    If oTemp.EOF = False Then
310:                        Dim sValueText As Object = oTemp("parvalue").Value

                            ' Only these six placeholders map to the values of the triggering
                            ' e-mail. Any other text stored for the attribute replaces the value
                            ' with an empty string. With no matching EventSubAttr row, the value
                            ' from the earlier steps stands.
                            If sValueText = "[Email Subject]" Then
320:                            sPParValue = gSubject
330:                        ElseIf sValueText = "[Email Bcc]" Then
340:                            sPParValue = gBcc
350:                        ElseIf sValueText = "[Email Body]" Then
360:                            sPParValue = gBody
370:                        ElseIf sValueText = "[Email Cc]" Then
380:                            sPParValue = gCc
390:                        ElseIf sValueText = "[Email From]" Then
400:                            sPParValue = gFrom
410:                        ElseIf sValueText = "[Email To]" Then
420:                            sPParValue = gTo
430:                        Else
440:                            sPParValue = String.Empty
450:                        End If

                        End If

460:                    oTemp.Close()
470:                End If
                End If

551:            Try
                    ' Records the final text under the parameter name before any type conversion.
                    ' The table therefore holds the value even if converting it below later fails.
                    ' Any exception from Add is ignored.
                    parametersTable.Add(sPParName, sPParValue)
                Catch : End Try

560:            nParType = MarsCommon.IsNull(oRs("ParType").Value, "")


570:            Select Case oRpt.ParameterFields(nPos).DiscreteOrRangeKind
                    ' A discrete field keeps the whole text in slot 1, so a multi-value list such
                    ' as "A|B|C" is split only later. Any other kind takes pieces 1 and 2 around |
                    ' as the bounds. For example, "1|10" gives a lower bound of "1" and an upper
                    ' bound of "10".
                    Case CRAXDRT.CRDiscreteOrRangeKind.crDiscreteValue
580:                    sTempValue(1) = sPParValue
590:                Case Else
600:                    sTempValue(1) = GetDelimitedWord(sPParValue, 1, "|")
610:                    sTempValue(2) = GetDelimitedWord(sPParValue, 2, "|")
620:            End Select


630:            Select Case oRpt.ParameterFields(nPos).ValueType
                    ' String fields receive the text unconverted. For a range, the code picks the
                    ' bound handling: 111 includes both ends, 100 excludes both, 110 includes the
                    ' lower bound with no upper bound, and 101 has no lower bound and includes the
                    ' upper one. Any other code adds no range at all.
                    Case CRAXDRT.CRFieldValueType.crStringField
640:                    If oRpt.ParameterFields(nPos).DiscreteOrRangeKind = CRAXDRT.CRDiscreteOrRangeKind.crDiscreteValue Then
650:                        If oRpt.ParameterFields(nPos).EnableMultipleValues = False Then
                                ' EnableNullValue is set before AddCurrentValue(Nothing) so that
                                ' the field accepts the null current value. The same order is
                                ' repeated in every value-type branch.
                                If IsNull = True Then
651:                                oRpt.ParameterFields(nPos).EnableNullValue = True
652:                                oRpt.ParameterFields(nPos).AddCurrentValue(Nothing)
                                Else
660:                                oRpt.ParameterFields(nPos).AddCurrentValue(sTempValue(1))
                                End If
670:                        Else
                                'just loop through it and add all the values
680:                            sTempDate = sTempValue(1).Split(New Char() {"|"})

                                ' Each non-empty piece becomes one more current value, in stored
                                ' order. For example, "A||B|" adds A and B; the empty pieces are
                                ' skipped.
                                For Each obJ As String In sTempDate
690:                                If obJ.Length > 0 Then
                                        oRpt.ParameterFields(nPos).AddCurrentValue(obJ)
                                    End If
700:                            Next
                            End If
                        Else
710:                        If nParType = 111 Then
720:                            oRpt.ParameterFields(nPos).AddCurrentRange(sTempValue(1), sTempValue(2), CRAXDRT.CRRangeInfo.crRangeIncludeLowerValue + CRAXDRT.CRRangeInfo.crRangeIncludeUpperValue)
730:                        ElseIf nParType = 100 Then
740:                            oRpt.ParameterFields(nPos).AddCurrentRange(sTempValue(1), sTempValue(2), CRAXDRT.CRRangeInfo.crRangeNotIncludeUpperLowerValue)
750:                        ElseIf nParType = 110 Then
760:                            oRpt.ParameterFields(nPos).AddCurrentRange(sTempValue(1), sTempValue(2), CRAXDRT.CRRangeInfo.crRangeIncludeLowerValue + CRAXDRT.CRRangeInfo.crRangeNoUpperValue)
770:                        ElseIf nParType = 101 Then
780:                            oRpt.ParameterFields(nPos).AddCurrentRange(sTempValue(1), sTempValue(2), CRAXDRT.CRRangeInfo.crRangeNoLowerValue + CRAXDRT.CRRangeInfo.crRangeIncludeUpperValue)
790:                        End If
                        End If

800:                Case CRAXDRT.CRFieldValueType.crDateField, CRAXDRT.CRFieldValueType.crDateTimeField
810:                    If oRpt.ParameterFields(nPos).DiscreteOrRangeKind = CRAXDRT.CRDiscreteOrRangeKind.crDiscreteValue Then
820:                        If oRpt.ParameterFields(nPos).EnableMultipleValues = False Then
                                ' Date and date-time fields share this branch. The text is parsed
                                ' with CDate for single values and bounds, and with
                                ' Convert.ToDateTime for list items, both under the current
                                ' culture. Text that does not parse throws to the outer Catch,
                                ' which ends the method with False and leaves the remaining
                                ' parameters unset.
                                If IsNull = True Then
821:                                oRpt.ParameterFields(nPos).EnableNullValue = True
822:                                oRpt.ParameterFields(nPos).AddCurrentValue(Nothing)
                                Else
830:                                oRpt.ParameterFields(nPos).AddCurrentValue(CDate(sTempValue(1)))
                                End If
840:                        Else
                                'just loop through it and add all the values
850:                            sTempDate = sTempValue(1).Split(New Char() {"|"})

                                ' As in the string branch, empty pieces are skipped, so a trailing
                                ' | does not produce a conversion error.
                                For Each obJ As String In sTempDate
860:                                If obJ.Length > 0 Then
                                        ' Each list item must parse as a date on its own. For
                                        ' example, "2/1/2020|" adds one date and skips the empty
                                        ' tail.
                                        oRpt.ParameterFields(nPos).AddCurrentValue(Convert.ToDateTime(obJ))
                                    End If
870:                            Next
880:                        End If
890:                    Else
900:                        If nParType = 111 Then
910:                            oRpt.ParameterFields(nPos).AddCurrentRange(CDate(sTempValue(1)), CDate(sTempValue(2)), CRAXDRT.CRRangeInfo.crRangeIncludeLowerValue + CRAXDRT.CRRangeInfo.crRangeIncludeUpperValue)
920:                        ElseIf nParType = 100 Then
930:                            oRpt.ParameterFields(nPos).AddCurrentRange(CDate(sTempValue(1)), CDate(sTempValue(2)), CRAXDRT.CRRangeInfo.crRangeNotIncludeUpperLowerValue)
940:                        ElseIf nParType = 110 Then
950:                            oRpt.ParameterFields(nPos).AddCurrentRange(CDate(sTempValue(1)), CDate(sTempValue(2)), CRAXDRT.CRRangeInfo.crRangeIncludeLowerValue + CRAXDRT.CRRangeInfo.crRangeNoUpperValue)
960:                        ElseIf nParType = 101 Then
970:                            oRpt.ParameterFields(nPos).AddCurrentRange(CDate(sTempValue(1)), CDate(sTempValue(2)), CRAXDRT.CRRangeInfo.crRangeNoLowerValue + CRAXDRT.CRRangeInfo.crRangeIncludeUpperValue)
980:                        End If
                        End If

990:                Case CRAXDRT.CRFieldValueType.crNumberField
1000:                   If oRpt.ParameterFields(nPos).DiscreteOrRangeKind = CRAXDRT.CRDiscreteOrRangeKind.crDiscreteValue Then
1010:                       If oRpt.ParameterFields(nPos).EnableMultipleValues = False Then
                                If IsNull = True Then
1011:                               oRpt.ParameterFields(nPos).EnableNullValue = True
1012:                               oRpt.ParameterFields(nPos).AddCurrentValue(Nothing)
                                Else
1020:                               oRpt.ParameterFields(nPos).AddCurrentValue(CDbl(sTempValue(1)))
                                End If
1030:                       Else
                                'just loop through it and add all the values
1040:                           sTempDate = sTempValue(1).Split(New Char() {"|"})

                                ' Every list item must be numeric. A single bad item stops the
                                ' method after the earlier items have already been added.
                                For Each obJ As String In sTempDate
1050:                               If obJ.Length > 0 Then
                                        ' Items are added one at a time, so the field keeps the
                                        ' values added before any item that fails to convert.
                                        oRpt.ParameterFields(nPos).AddCurrentValue(Convert.ToDouble(obJ))
                                    End If
1060:                           Next
1070:                       End If
                        Else
1080:                       If nParType = 111 Then
1090:                           oRpt.ParameterFields(nPos).AddCurrentRange(CDbl(sTempValue(1)), CDbl(sTempValue(2)), CRAXDRT.CRRangeInfo.crRangeIncludeLowerValue + CRAXDRT.CRRangeInfo.crRangeIncludeUpperValue)
1100:                       ElseIf nParType = 100 Then
1110:                           oRpt.ParameterFields(nPos).AddCurrentRange(CDbl(sTempValue(1)), CDbl(sTempValue(2)), CRAXDRT.CRRangeInfo.crRangeNotIncludeUpperLowerValue)
1120:                       ElseIf nParType = 110 Then
1130:                           oRpt.ParameterFields(nPos).AddCurrentRange(CDbl(sTempValue(1)), CDbl(sTempValue(2)), CRAXDRT.CRRangeInfo.crRangeIncludeLowerValue + CRAXDRT.CRRangeInfo.crRangeNoUpperValue)
1140:                       ElseIf nParType = 101 Then
1150:                           oRpt.ParameterFields(nPos).AddCurrentRange(CDbl(sTempValue(1)), CDbl(sTempValue(2)), CRAXDRT.CRRangeInfo.crRangeNoLowerValue + CRAXDRT.CRRangeInfo.crRangeIncludeUpperValue)
1160:                       End If
                        End If

1170:               Case CRAXDRT.CRFieldValueType.crBooleanField
1180:                   If oRpt.ParameterFields(nPos).DiscreteOrRangeKind = CRAXDRT.CRDiscreteOrRangeKind.crDiscreteValue Then
1190:                       If oRpt.ParameterFields(nPos).EnableMultipleValues = False Then
                                ' Boolean text goes through CBool for single values and bounds,
                                ' which also accepts numeric text such as "0" or "1". List items
                                ' go through Convert.ToBoolean, which accepts only the words True
                                ' and False in any letter case, so "1" inside a list throws.
                                If IsNull = True Then
1191:                               oRpt.ParameterFields(nPos).EnableNullValue = True
1192:                               oRpt.ParameterFields(nPos).AddCurrentValue(Nothing)
                                Else
1200:                               oRpt.ParameterFields(nPos).AddCurrentValue(CBool(sTempValue(1)))
                                End If
1210:                       Else
                                'just loop through it and add all the values
1220:                           sTempDate = sTempValue(1).Split(New Char() {"|"})

                                ' Same split and empty-piece rule as the other value types.
                                For Each obJ As String In sTempDate
1230:                               If obJ.Length > 0 Then
                                        oRpt.ParameterFields(nPos).AddCurrentValue(Convert.ToBoolean(obJ))
                                    End If
1240:                           Next
1250:                       End If
                        Else
1260:                       If nParType = 111 Then
1270:                           oRpt.ParameterFields(nPos).AddCurrentRange(CBool(sTempValue(1)), CBool(sTempValue(2)), CRAXDRT.CRRangeInfo.crRangeIncludeLowerValue + CRAXDRT.CRRangeInfo.crRangeIncludeUpperValue)
1280:                       ElseIf nParType = 100 Then
1290:                           oRpt.ParameterFields(nPos).AddCurrentRange(CBool(sTempValue(1)), CBool(sTempValue(2)), CRAXDRT.CRRangeInfo.crRangeNotIncludeUpperLowerValue)
1300:                       ElseIf nParType = 110 Then
1310:                           oRpt.ParameterFields(nPos).AddCurrentRange(CBool(sTempValue(1)), CBool(sTempValue(2)), CRAXDRT.CRRangeInfo.crRangeIncludeLowerValue + CRAXDRT.CRRangeInfo.crRangeNoUpperValue)
1320:                       ElseIf nParType = 101 Then
1330:                           oRpt.ParameterFields(nPos).AddCurrentRange(CBool(sTempValue(1)), CBool(sTempValue(2)), CRAXDRT.CRRangeInfo.crRangeNoLowerValue + CRAXDRT.CRRangeInfo.crRangeIncludeUpperValue)
1340:                       End If
                        End If

1350:               Case CRAXDRT.CRFieldValueType.crUnknownField
1360:                   If oRpt.ParameterFields(nPos).DiscreteOrRangeKind = CRAXDRT.CRDiscreteOrRangeKind.crDiscreteValue Then
1370:                       If oRpt.ParameterFields(nPos).EnableMultipleValues = False Then
                                ' Fields of unknown value type get the raw text, both as single
                                ' values and as range bounds, with the same null, list and
                                ' range-code rules as string fields.
                                If IsNull = True Then
1371:                               oRpt.ParameterFields(nPos).EnableNullValue = True
1372:                               oRpt.ParameterFields(nPos).AddCurrentValue(Nothing)
                                Else
1380:                               oRpt.ParameterFields(nPos).AddCurrentValue(sTempValue(1))
                                End If
                            Else
                                'just loop through it and add all the values
1390:                           sTempDate = sTempValue(1).Split(New Char() {"|"})

                                ' List items are passed as plain strings with no conversion.
                                For Each obJ As String In sTempDate
1400:                               If obJ.Length > 0 Then
                                        oRpt.ParameterFields(nPos).AddCurrentValue(obJ)
                                    End If
1410:                           Next
                            End If
                        Else 'it's a range
1420:                       If nParType = 111 Then
1430:                           oRpt.ParameterFields(nPos).AddCurrentRange(sTempValue(1), sTempValue(2), CRAXDRT.CRRangeInfo.crRangeIncludeLowerValue + CRAXDRT.CRRangeInfo.crRangeIncludeUpperValue)
1440:                       ElseIf nParType = 100 Then
1450:                           oRpt.ParameterFields(nPos).AddCurrentRange(sTempValue(1), sTempValue(2), CRAXDRT.CRRangeInfo.crRangeNotIncludeUpperLowerValue)
1460:                       ElseIf nParType = 110 Then
1470:                           oRpt.ParameterFields(nPos).AddCurrentRange(sTempValue(1), sTempValue(2), CRAXDRT.CRRangeInfo.crRangeIncludeLowerValue + CRAXDRT.CRRangeInfo.crRangeNoUpperValue)
1480:                       ElseIf nParType = 101 Then
1490:                           oRpt.ParameterFields(nPos).AddCurrentRange(sTempValue(1), sTempValue(2), CRAXDRT.CRRangeInfo.crRangeNoLowerValue + CRAXDRT.CRRangeInfo.crRangeIncludeUpperValue)
                            End If
                        End If
                End Select

1500:           oRs.MoveNext()
            Loop

1510:       oRs.Close()

1520:       Return True
        Catch ex As Exception
            ' The error details go into globals so that the caller, which only receives False, can
            ' report them.
            gErrorDesc = ex.Message
            ' Err.Number reflects the caught exception, which for a failed COM call carries the
            ' error code returned by the report engine.
            gErrorNumber = Err.Number
            ' Erl returns the most recent numeric statement label reached, which is why the
            ' statements in this method carry labels. Unlabelled lines report the last label
            ' before them.
            gErrorLine = Erl()
            gErrorSource = System.Reflection.MethodBase.GetCurrentMethod.Name

            ' Only this error code gets an explanatory suggestion. For any other error,
            ' gErrorSuggest is left as it was.
            If Err.Number = -2147189553 Then 'the report probably has data embedded in it but you are trying to enter parameters
                gErrorSuggest = "The report appears to have been saved 'With Data' " & _
                "or you are attempting to 'Use saved data' when the report has not been saved with data." & _
                "For 'With Data' reports, you cannot enter parameter values as the report must run with the " & _
                "data embedded in it." & _
                "To enter partameter values and have BRILETEC repopulate the report with fresh data each time, save " & _
                "the report again without data and uncheck the option in BRILETEC to 'use saved data'."
            End If

            ' The caller sees only False. Parameter values already added to oRpt before the
            ' failure remain on the report.
            If oRs IsNot Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()

            Return False
        Finally
            If gRunByEvent = True And nPos > 0 Then
                gRunByEvent = False
                gSubject = ""
                gBody = ""
                gTo = ""
                gCc = ""
                gBcc = ""
                gFrom = ""
                gEventID = 0
            End If
        End Try
    End Function
End Class
