Imports galsazo.My.Crystal11

''' <summary>
''' Handles the subreports of one report at a time. Every public method walks the sections of the
''' report it is given, then each section's report objects, and acts only on subreport objects.
''' Parameter and logon values come from the SubReportParameters, SubReportLogin and SubReportTable
''' tables, keyed by report ID and subreport name.
''' </summary>
Public Class clsSubReports
    ''' <summary>
    ''' One parser is kept for the life of the instance; SetSubParameters passes every stored
    ''' parameter value through it before converting and applying it.
    ''' </summary>
    Dim oParse As clsMarsParser = New clsMarsParser

    ''' <summary>
    ''' Collects subreport names in the order sections and then objects appear, adding one array
    ''' slot per hit. A report with two subreports in its first section and one in its third yields
    ''' three names at indexes 0 to 2. Names are not de-duplicated, so a subreport placed twice
    ''' appears twice.
    ''' </summary>
    Public Function GetSubReports(ByVal oCrystal As CRAXDRT.Report) As String()
        Dim oSection As CRAXDRT.Section
        Dim oSections As CRAXDRT.Sections
        Dim oObjects As CRAXDRT.ReportObjects
        Dim I As Integer
        Dim x As Integer = 0
        Dim sRes() As String
        Dim nCount As Integer

        ' nCount is both the next free index and, when the loops end, the number of names found.
        nCount = 0


        oSections = oCrystal.Sections
        AppStatus(True)


        For I = 1 To oSections.Count
            oSection = oSections.Item(I)
            oObjects = oSection.ReportObjects
            For L = 1 To oObjects.Count

                'get the subreport
                If oObjects.Item(L).Kind = CRAXDRT.CRObjectKind.crSubreportObject Then
                    ' ReDim Preserve keeps the names already stored while adding one slot, so the
                    ' upper bound always equals nCount.
                    ReDim Preserve sRes(nCount)
                    sRes(nCount) = oObjects.Item(L).subreportname
                    nCount += 1
                End If


            Next

        Next

        ' When no subreport object is found, sRes was never dimensioned, so the caller receives
        ' Nothing rather than an empty array and must test for it.
        Return sRes
    End Function


    ''' <summary>
    ''' Stops at the first subreport object found. Any error while walking sections or objects gives
    ''' False, the same answer as a report with no subreports.
    ''' </summary>
    Public Function HasSubReports(ByVal oCrystal As CRAXDRT.Report) As Boolean
        Try
            Dim oSection As CRAXDRT.Section
            Dim oSections As CRAXDRT.Sections
            Dim oObjects As CRAXDRT.ReportObjects
            Dim I As Integer
            Dim L As Integer
            Dim x As Integer = 0

            oSections = oCrystal.Sections
            AppStatus(True)


            For I = 1 To oSections.Count
                oSection = oSections.Item(I)
                oObjects = oSection.ReportObjects
                For L = 1 To oObjects.Count

                    'see if this is the subreport we want
                    If oObjects.Item(L).Kind = CRAXDRT.CRObjectKind.crSubreportObject Then
                        ' One match is enough to answer, so the scan returns without visiting the
                        ' remaining objects.
                        Return True
                    End If


                Next

            Next

            Return False
        Catch
            ' Because the exception is swallowed here, SetSubParameters treats a failing report as
            ' having no subreports and skips parameter setting.
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Finds the subreport whose name equals SubName and fills a frmParameters form with its
    ''' parameter names and values. The values come from rows saved earlier for nReportID, or from
    ''' the subreport's own field definitions when no rows exist, and the form's SetSubParameters is
    ''' then called. When nReportID is omitted, rows are looked up under report ID 99999. Afterwards
    ''' the main report is reopened from sReport and stored in MarsGlobal.greportItem.
    ''' </summary>
    Public Sub SaveSubReportParameters(ByVal oRpt As CRAXDRT.Report, ByVal sReport As String, _
    ByVal SubName As String, Optional ByVal nReportID As Integer = 99999)
        Dim oSection As CRAXDRT.Section
        Dim oSections As CRAXDRT.Sections
        Dim oObjects As CRAXDRT.ReportObjects
        Dim I As Integer
        ' L indexes the form's zero-based arrays and is not reset inside the loops.
        Dim L As Integer = 0
        Dim oSub As CRAXDRT.Report
        Dim ocl As frmParameters
        Dim clsMars As New clsMarsData
        Dim sWhere As String
        Dim oRs As ADODB.Recordset
        Dim strSubName As String
        Dim J As Integer
        Dim cArray() As String

        oSections = oRpt.Sections
        AppStatus(True)


        For I = 1 To oSections.Count
            oSection = oSections.Item(I)
            oObjects = oSection.ReportObjects

            For J = 1 To oObjects.Count

                'see if this is the subreport we want
                If oObjects.Item(J).Kind = CRAXDRT.CRObjectKind.crSubreportObject Then

                    strSubName = oObjects.Item(J).subreportname

                    ' Only the subreport whose name equals SubName is opened; every other
                    ' subreport object is passed over.
                    If strSubName = SubName Then

                        oSub = oRpt.OpenSubreport(oObjects.Item(J).SubReportName)

                        ' From here on, oRpt refers to the subreport, so the parameter counts and
                        ' field reads below use the subreport's fields. The outer loops keep
                        ' walking the main report because oSections and oObjects were taken before
                        ' this point. Since oRpt is ByVal, the caller's reference is unchanged.
                        oRpt = oSub

                        AppStatus(False)

                        ' A subreport without parameters opens no form and hands nothing on.
                        If oRpt.ParameterFields.Count > 0 Then

                            ocl = New frmParameters
                            ocl.oRpt = oRpt
                            ' The four arrays get one slot per parameter, indexes 0 to Count - 1,
                            ' and are filled in parallel: name, first value, type, and second
                            ' value for ranges.
                            ReDim ocl.sParName(oRpt.ParameterFields.Count - 1)
                            ReDim ocl.sParValue(oRpt.ParameterFields.Count - 1)
                            ReDim ocl.sParType(oRpt.ParameterFields.Count - 1)
                            ReDim ocl.sParValue2(oRpt.ParameterFields.Count - 1)


                            ocl.Text = "Set Parameters [" & oObjects.Item(J).SubReportName & "]"
                            ' Saved rows are ordered by SubParID so they can be matched to the
                            ' subreport's parameters by position rather than by name. The
                            ' subreport name goes through SQLPrepare before being quoted into the
                            ' statement.
                            sWhere = "SELECT * FROM SubReportParameters WHERE SubName  LIKE '" & SQLPrepare(strSubName) & "' AND ReportID =" & nReportID & _
                            " ORDER BY  SubParID"

                            oRs = clsMarsData.GetData(sWhere, ADODB.CursorTypeEnum.adOpenForwardOnly)

                            ' No saved rows means this subreport has no stored values for this
                            ' report ID, so the form starts from the values held in the report
                            ' itself.
                            If oRs.EOF = True Then
                                For Each oItem As CRAXDRT.ParameterFieldDefinition In oRpt.ParameterFields
                                    ocl.sParName(L) = oItem.ParameterFieldName
                                    Try
                                        If oItem.Value IsNot Nothing Then

                                            ' A DiscreteOrRangeKind of 0 takes the single Value;
                                            ' any other kind fills the first and second value
                                            ' slots from MinimumValue and MaximumValue.
                                            If oItem.DiscreteOrRangeKind = 0 Then
                                                ocl.sParValue(L) = oItem.Value
                                            Else
                                                ocl.sParValue(L) = oItem.MinimumValue
                                                ocl.sParValue2(L) = oItem.MaximumValue
                                            End If
                                        End If
                                    Catch
                                        ' If reading a value throws, the second value is blanked
                                        ' and the parameter is still listed, keeping whatever
                                        ' first value was already stored.
                                        ocl.sParValue2(L) = ""
                                    End Try
                                    ' Parameters read from the report itself always start with
                                    ' type 0.
                                    ocl.sParType(L) = 0


                                    L += 1
                                Next
                            Else
                                Try
                                    ' Rows are consumed in SubParID order, so the first saved row
                                    ' goes to the first parameter, the second row to the second,
                                    ' and so on.
                                    Do While oRs.EOF = False And L <= oRpt.ParameterFields.Count

                                        ocl.sParName(L) = oRs("parname").Value

                                        ' The report's parameter collection is one-based while the
                                        ' form arrays are zero-based, hence L + 1: array slot 0
                                        ' pairs with parameter field 1.
                                        If oRpt.ParameterFields(L + 1).DiscreteOrRangeKind = 0 Then
                                            ocl.sParValue(L) = oRs("parvalue").Value
                                        Else
                                            ' Range values are saved as one string with the two
                                            ' ends joined by a pipe; a stored "10|50" gives a
                                            ' first value of "10" and a second of "50".
                                            ocl.sParValue(L) = oRs("parvalue").Value.Split("|")(0)
                                            ocl.sParValue2(L) = oRs("parvalue").Value.Split("|")(1)
                                        End If

                                        ocl.sParType(L) = oRs("partype").Value

                                        oRs.MoveNext()
                                        L += 1
                                    Loop
                                Catch ex As Exception
                                    ' An error while reading saved rows, such as a range row
                                    ' without a pipe, ends the loop and is only written to the
                                    ' console. The form still receives the slots filled so far.
                                    Console.WriteLine(ex.Message)
                                End Try
                            End If

                            ' The recordset is closed before the form is used, whichever branch
                            ' filled the arrays.
                            oRs.Close()

                            ' The form's SetSubParameters is given the same subreport name and
                            ' report ID that keyed the query above.
                            cArray = ocl.SetSubParameters(strSubName, nReportID, "")

                            'save the parameter values for future

                        End If

                    End If

                End If

            Next
        Next

        AppStatus(False)

        ' Reopening the main report from its path gives a fresh report object and publishes it in
        ' MarsGlobal.greportItem, so code reading that global sees the main report rather than the
        ' subreport opened here.
        oRpt = MarsGlobal.oApp.OpenReport(sReport)

        MarsGlobal.greportItem = oRpt

    End Sub

    ''' <summary>
    ''' Applies every saved parameter row for ReportID to the subreports of oRpt. Returns True when
    ''' there is nothing to do (no subreports or no rows), when all rows apply, or when an error
    ''' with number 9 occurs. Any other error fills the global error fields and returns False.
    ''' </summary>
    Public Function SetSubParameters(ByVal oRpt As CRAXDRT.Report, ByVal ReportID As Integer) As Boolean

        Dim oSection As CRAXDRT.Section
        Dim oSections As CRAXDRT.Sections
        Dim oObjects As CRAXDRT.ReportObjects
        Dim I As Integer
        Dim oSub As CRAXDRT.Report
        Dim ParType As Integer
        Dim sWhere As String
        Dim oRs As ADODB.Recordset
        Dim sPar() As String
        Dim oSub1 As CRAXDRT.SubreportObject
        Dim J As Integer
        Dim NULLPar As Boolean

        Try
            oRs = New ADODB.Recordset

            ' sPar is sized 0 to 2, but only slots 1 and 2 are used, holding a discrete value or
            ' the low and high ends of a range. Slot 2 keeps the previous row's value when a
            ' discrete row follows a range row; only range rows read it.
            ReDim sPar(2)

            'check for no subparameters
            If HasSubReports(oRpt) = False Then
                Return True
            End If

            ' This first query only checks whether the report has any saved subreport rows at all,
            ' so reports without them skip opening each subreport.
            sWhere = "SELECT * FROM SubReportParameters WHERE Reportid = " & ReportID

            Dim clsMars As New clsMarsData

            oRs = clsMars.GetData(sWhere, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs.EOF = True Then
                oRs.Close()
                Return True
            End If

            ' The existence check is closed here; a fresh recordset is fetched per subreport
            ' below.
            oRs.Close()

            oSections = oRpt.Sections

            For I = 1 To oSections.Count
                oSection = oSections.Item(I)
                oObjects = oSection.ReportObjects

                For L = 1 To oObjects.Count

                    'see if this is the subreport we want
                    If oObjects.Item(L).Kind = CRAXDRT.CRObjectKind.crSubreportObject Then

                        ' Every subreport object is opened; one whose name has no saved rows
                        ' simply gets no values.
                        oSub = oRpt.OpenSubreport(oObjects.Item(L).SubReportName)

                        'open the parameters for this report

                        sWhere = "SELECT * FROM SubReportParameters WHERE ReportID = " & ReportID & " AND SubName LIKE '" & SQLPrepare(oObjects.Item(L).SubReportName) & "' ORDER BY SubParID"

                        ' Rows for this subreport are read in SubParID order, the same order
                        ' SaveSubReportParameters uses, so each row lines up with a parameter by
                        ' position.
                        oRs = clsMars.GetData(sWhere, ADODB.CursorTypeEnum.adOpenForwardOnly)

                        ' J restarts at 0 for each subreport and is incremented before use, so the
                        ' first row is applied to ParameterFields(1).
                        J = 0

                        ' The loop ends at whichever runs out first: with five saved rows and
                        ' three parameters, only the first three rows are applied.
                        Do While oRs.EOF = False And J < oSub.ParameterFields.Count

                            NULLPar = False

                            J = J + 1

                            ' ParType holds the bound-inclusion code for range parameters; it is
                            ' read for every row, but only range parameters consult it.
                            ParType = IsNull(oRs("ParType").Value, "")

                            Try
                                ' A missing, null or unconvertible parnull value counts as not
                                ' null, so the stored value is applied.
                                NULLPar = Convert.ToBoolean(oRs("parnull").Value)
                            Catch ex As Exception
                                NULLPar = False
                            End Try

                            ' Discrete values go through the parser whole, so a multi-value string
                            ' such as "A|B" keeps its pipes for the split below. Range values are
                            ' split into their two ends first, and each end is parsed on its own.
                            If oSub.ParameterFields(J).DiscreteOrRangeKind = CRAXDRT.CRDiscreteOrRangeKind.crDiscreteValue Then
                                sPar(1) = oParse.ParseString(oRs("ParValue").Value, False, False)
                            Else
                                ' Positions 1 and 2 take the first and second pipe-separated
                                ' pieces; a stored "5|20" gives "5" and "20" before parsing.
                                sPar(1) = oParse.ParseString(GetDelimitedWord(oRs("ParValue").Value, 1, "|"), False, False)
                                sPar(2) = oParse.ParseString(GetDelimitedWord(oRs("ParValue").Value, 2, "|"), False, False)
                            End If

                            ' Every value type branch follows the same pattern and differs only in
                            ' the conversion applied to the text. Single discrete values may be
                            ' null, multi-value fields get one current value per non-empty piece,
                            ' and ranges take their bounds from ParType.
                            Select Case oSub.ParameterFields(J).ValueType
                                ' String values are passed on as text with no conversion.
                                Case CRAXDRT.CRFieldValueType.crStringField
                                    If oSub.ParameterFields(J).DiscreteOrRangeKind = CRAXDRT.CRDiscreteOrRangeKind.crDiscreteValue Then
                                        If oSub.ParameterFields(J).EnableMultipleValues = False Then
                                            ' A null row first enables null values on the field,
                                            ' because a null current value is added right after.
                                            If NULLPar = True Then
                                                oSub.ParameterFields(J).EnableNullValue = True
                                                oSub.ParameterFields(J).AddCurrentValue(Nothing)
                                            Else
                                                oSub.ParameterFields(J).AddCurrentValue(sPar(1))
                                            End If
                                        Else
                                            ' Empty pieces are skipped, so "A||B|" adds only "A"
                                            ' and "B"; if every piece is empty, no value is added.
                                            Dim sValues As String = sPar(1)
                                            For Each ssPar As String In sValues.Split("|")
                                                If ssPar.Length > 0 Then
                                                    oSub.ParameterFields(J).AddCurrentValue(ssPar)
                                                End If
                                            Next
                                        End If
                                    Else
                                        ' ParType selects which bounds are included. 111 includes
                                        ' both ends; 100 excludes both; 110 includes the lower end
                                        ' and leaves the upper open; 101 includes the upper end
                                        ' and leaves the lower open. Any other code adds no range
                                        ' for this row.
                                        If ParType = 111 Then
                                            oSub.ParameterFields(J).AddCurrentRange(sPar(1), sPar(2), CRAXDRT.CRRangeInfo.crRangeIncludeLowerBound + CRAXDRT.CRRangeInfo.crRangeIncludeUpperBound)
                                        ElseIf ParType = 100 Then
                                            oSub.ParameterFields(J).AddCurrentRange(sPar(1), sPar(2), CRAXDRT.CRRangeInfo.crRangeNotIncludeUpperLowerBound)
                                        ElseIf ParType = 110 Then
                                            oSub.ParameterFields(J).AddCurrentRange(sPar(1), sPar(2), CRAXDRT.CRRangeInfo.crRangeNoUpperBound + CRAXDRT.CRRangeInfo.crRangeIncludeLowerBound)
                                        ElseIf ParType = 101 Then
                                            oSub.ParameterFields(J).AddCurrentRange(sPar(1), sPar(2), CRAXDRT.CRRangeInfo.crRangeIncludeUpperBound + CRAXDRT.CRRangeInfo.crRangeNoLowerBound)
                                        End If
                                    End If
                                ' Date and date-time fields convert with CDate, which reads text
                                ' using the current culture. A conversion failure jumps to the
                                ' handler and stops all remaining rows and subreports.
                                Case CRAXDRT.CRFieldValueType.crDateField, CRAXDRT.CRFieldValueType.crDateTimeField 'date time
                                    If oSub.ParameterFields(J).DiscreteOrRangeKind = CRAXDRT.CRDiscreteOrRangeKind.crDiscreteValue Then
                                        If oSub.ParameterFields(J).EnableMultipleValues = False Then
                                            If NULLPar = True Then
                                                oSub.ParameterFields(J).EnableNullValue = True
                                                oSub.ParameterFields(J).AddCurrentValue(Nothing)
                                            Else
                                                oSub.ParameterFields(J).AddCurrentValue(CDate(sPar(1)))
                                            End If
                                        Else
                                            Dim sValues As String = sPar(1)
                                            For Each ssPar As String In sValues.Split("|")
                                                If ssPar.Length > 0 Then
                                                    oSub.ParameterFields(J).AddCurrentValue(CDate(ssPar))
                                                End If
                                            Next
                                        End If
                                    Else
                                        If ParType = 111 Then
                                            oSub.ParameterFields(J).AddCurrentRange(CDate(sPar(1)), CDate(sPar(2)), CRAXDRT.CRRangeInfo.crRangeIncludeLowerBound + CRAXDRT.CRRangeInfo.crRangeIncludeUpperBound)
                                        ElseIf ParType = 100 Then
                                            oSub.ParameterFields(J).AddCurrentRange(CDate(sPar(1)), CDate(sPar(2)), CRAXDRT.CRRangeInfo.crRangeNotIncludeUpperLowerBound)
                                        ElseIf ParType = 110 Then
                                            oSub.ParameterFields(J).AddCurrentRange(CDate(sPar(1)), CDate(sPar(2)), CRAXDRT.CRRangeInfo.crRangeNoUpperBound + CRAXDRT.CRRangeInfo.crRangeIncludeLowerBound)
                                        ElseIf ParType = 101 Then
                                            oSub.ParameterFields(J).AddCurrentRange(CDate(sPar(1)), CDate(sPar(2)), CRAXDRT.CRRangeInfo.crRangeIncludeUpperBound + CRAXDRT.CRRangeInfo.crRangeNoLowerBound)
                                        End If
                                    End If
                                ' Number fields convert with CDbl, which also follows the current
                                ' culture's decimal separator, so "1.5" and "1,5" read differently
                                ' under different regional settings.
                                Case CRAXDRT.CRFieldValueType.crNumberField
                                    If oSub.ParameterFields(J).DiscreteOrRangeKind = CRAXDRT.CRDiscreteOrRangeKind.crDiscreteValue Then
                                        If oSub.ParameterFields(J).EnableMultipleValues = False Then
                                            If NULLPar = True Then
                                                oSub.ParameterFields(J).EnableNullValue = True
                                                oSub.ParameterFields(J).AddCurrentValue(Nothing)
                                            Else
                                                oSub.ParameterFields(J).AddCurrentValue(CDbl(sPar(1)))
                                            End If
                                        Else
                                            Dim sValues As String = sPar(1)
                                            For Each ssPar As String In sValues.Split("|")
                                                If ssPar.Length > 0 Then
                                                    oSub.ParameterFields(J).AddCurrentValue(CDbl(ssPar))
                                                End If
                                            Next
                                        End If
                                    Else
                                        If ParType = 111 Then
                                            oSub.ParameterFields(J).AddCurrentRange(CDbl(sPar(1)), CDbl(sPar(2)), CRAXDRT.CRRangeInfo.crRangeIncludeLowerBound + CRAXDRT.CRRangeInfo.crRangeIncludeUpperBound)
                                        ElseIf ParType = 100 Then
                                            oSub.ParameterFields(J).AddCurrentRange(CDbl(sPar(1)), CDbl(sPar(2)), CRAXDRT.CRRangeInfo.crRangeNotIncludeUpperLowerBound)
                                        ElseIf ParType = 110 Then
                                            oSub.ParameterFields(J).AddCurrentRange(CDbl(sPar(1)), CDbl(sPar(2)), CRAXDRT.CRRangeInfo.crRangeNoUpperBound + CRAXDRT.CRRangeInfo.crRangeIncludeLowerBound)
                                        ElseIf ParType = 101 Then
                                            oSub.ParameterFields(J).AddCurrentRange(CDbl(sPar(1)), CDbl(sPar(2)), CRAXDRT.CRRangeInfo.crRangeIncludeUpperBound + CRAXDRT.CRRangeInfo.crRangeNoLowerBound)
                                        End If
                                    End If
                                ' Boolean fields convert with CBool, which accepts "True" or
                                ' "False" text or a numeric string, where 0 gives False and any
                                ' other number True.
                                Case CRAXDRT.CRFieldValueType.crBooleanField
                                    If oSub.ParameterFields(J).DiscreteOrRangeKind = CRAXDRT.CRDiscreteOrRangeKind.crDiscreteValue Then
                                        If oSub.ParameterFields(J).EnableMultipleValues = False Then
                                            If NULLPar = True Then
                                                oSub.ParameterFields(J).EnableNullValue = True
                                                oSub.ParameterFields(J).AddCurrentValue(Nothing)
                                            Else
                                                oSub.ParameterFields(J).AddCurrentValue(CBool(sPar(1)))
                                            End If
                                        Else
                                            Dim sValues As String = sPar(1)
                                            For Each ssPar As String In sValues.Split("|")
                                                If ssPar.Length > 0 Then
                                                    oSub.ParameterFields(J).AddCurrentValue(CBool(ssPar))
                                                End If
                                            Next
                                        End If
                                    Else
                                        If ParType = 111 Then
                                            oSub.ParameterFields(J).AddCurrentRange(CBool(sPar(1)), CBool(sPar(2)), CRAXDRT.CRRangeInfo.crRangeIncludeLowerBound + CRAXDRT.CRRangeInfo.crRangeIncludeUpperBound)
                                        ElseIf ParType = 100 Then
                                            oSub.ParameterFields(J).AddCurrentRange(CBool(sPar(1)), CBool(sPar(2)), CRAXDRT.CRRangeInfo.crRangeNotIncludeUpperLowerBound)
                                        ElseIf ParType = 110 Then
                                            oSub.ParameterFields(J).AddCurrentRange(CBool(sPar(1)), CBool(sPar(2)), CRAXDRT.CRRangeInfo.crRangeNoUpperBound + CRAXDRT.CRRangeInfo.crRangeIncludeLowerBound)
                                        ElseIf ParType = 101 Then
                                            oSub.ParameterFields(J).AddCurrentRange(CBool(sPar(1)), CBool(sPar(2)), CRAXDRT.CRRangeInfo.crRangeIncludeUpperBound + CRAXDRT.CRRangeInfo.crRangeNoLowerBound)
                                        End If
                                    End If
                                ' Value type 22 is handled exactly like the string branch, with
                                ' values passed on as text.
                                Case CType(22, CRAXDRT.CRFieldValueType)
                                    If oSub.ParameterFields(J).DiscreteOrRangeKind = CRAXDRT.CRDiscreteOrRangeKind.crDiscreteValue Then
                                        If oSub.ParameterFields(J).EnableMultipleValues = False Then
                                            If NULLPar = True Then
                                                oSub.ParameterFields(J).EnableNullValue = True
                                                oSub.ParameterFields(J).AddCurrentValue(Nothing)
                                            Else
                                                oSub.ParameterFields(J).AddCurrentValue(sPar(1))
                                            End If
                                        Else
                                            Dim sValues As String = sPar(1)
                                            For Each ssPar As String In sValues.Split("|")
                                                If ssPar.Length > 0 Then
                                                    oSub.ParameterFields(J).AddCurrentValue(ssPar)
                                                End If
                                            Next
                                        End If
                                    Else
                                        If ParType = 111 Then
                                            oSub.ParameterFields(J).AddCurrentRange(sPar(1), sPar(2), CRAXDRT.CRRangeInfo.crRangeIncludeLowerBound + CRAXDRT.CRRangeInfo.crRangeIncludeUpperBound)
                                        ElseIf ParType = 100 Then
                                            oSub.ParameterFields(J).AddCurrentRange(sPar(1), sPar(2), CRAXDRT.CRRangeInfo.crRangeNotIncludeUpperLowerBound)
                                        ElseIf ParType = 110 Then
                                            oSub.ParameterFields(J).AddCurrentRange(sPar(1), sPar(2), CRAXDRT.CRRangeInfo.crRangeNoUpperBound + CRAXDRT.CRRangeInfo.crRangeIncludeLowerBound)
                                        ElseIf ParType = 101 Then
                                            oSub.ParameterFields(J).AddCurrentRange(sPar(1), sPar(2), CRAXDRT.CRRangeInfo.crRangeIncludeUpperBound + CRAXDRT.CRRangeInfo.crRangeNoLowerBound)
                                        End If
                                    End If
                            End Select

                            ' Advances to the next saved row; J follows at the top of the loop.
                            oRs.MoveNext()
                        Loop

                        ' Each subreport's recordset is closed before the next subreport is
                        ' opened.
                        oRs.Close()
                    End If

                Next

            Next

            oRs = Nothing


            oSections = Nothing

            oSection = Nothing

            oObjects = Nothing

            oSub1 = Nothing

            oSub = Nothing


            Return True
        Catch ex As Exception
            ' An error with number 9 is written to the console and treated as success, so the run
            ' continues with whatever values were applied before it. Every other error is recorded
            ' for the caller.
            If oRs IsNot Nothing AndAlso oRs.State <> ADODB.ObjectStateEnum.adStateClosed Then oRs.Close()

            If Err.Number = 9 Then

                Console.WriteLine(ex.Message)

                Return True
            Else
                ' The line recorded here is taken from the exception's stack trace by
                ' _GetLineNumber.
                gErrorDesc = ex.Message
                gErrorNumber = Err.Number
                gErrorSource = System.Reflection.MethodInfo.GetCurrentMethod.Name
                gErrorLine = _GetLineNumber(ex.StackTrace)
                Return False
            End If
        End Try

    End Function

    ''' <summary>
    ''' Sets database logon values on each subreport's tables in two passes. First, one
    ''' SubReportLogin row applies the same user, password, server and database to every table of
    ''' the subreport. Then each SubReportTable row overrides those values for the one table it
    ''' names; because that pass runs second, a per-table setting always wins.
    ''' </summary>
    Public Function SetSubReportLogin(ByVal oRpt As CRAXDRT.Report, _
    ByVal nReportID As Integer) As Boolean
        Dim oSection As CRAXDRT.Section
        Dim oSections As CRAXDRT.Sections
        Dim oObjects As CRAXDRT.ReportObjects
        Dim I As Integer
        Dim oSub As CRAXDRT.Report
        Dim clsMars As New clsMarsData
        Dim DBPassword, DBServer, DBDatabase, DBUserID As String
        Dim oRs As ADODB.Recordset
        Dim sWhere, strSubName, currentTable As String
        Dim J As Integer
        Dim N As Integer
        Dim np As CRAXDRT.ConnectionProperties

10:
        ' The numeric labels are what Erl reports in the handler, so the recorded error position
        ' is the last label passed before the failure.
        Try
20:
            oSections = oRpt.Sections
30:
            For I = 1 To oSections.Count
40:
                oSection = oSections.Item(I)
50:
                oObjects = oSection.ReportObjects
60:

                For J = 1 To oObjects.Count
70:
                    'see if this is the subreport we want
                    If oObjects.Item(J).Kind = CRAXDRT.CRObjectKind.crSubreportObject Then

80:
                        ' Every subreport object is processed; one with no saved rows in either
                        ' table keeps its existing connection properties.
                        strSubName = oObjects.Item(J).SubReportName

90:
                        oSub = oRpt.OpenSubreport(strSubName)

100:
                        ' Only the first matching row is used, even if several exist for the same
                        ' report ID and subreport name.
                        sWhere = "SELECT * FROM SubReportLogin WHERE ReportID =" & nReportID & _
                        " AND SubName LIKE '" & SQLPrepare(strSubName) & "'"

110:

                        oRs = clsMarsData.GetData(sWhere, ADODB.CursorTypeEnum.adOpenForwardOnly)

120:
                        If oRs.EOF = False Then

170:
                            DBUserID = IsNull(oRs("RptUserID").Value, "")

180:
                            ' Passwords are stored encrypted and are decrypted just before being
                            ' handed to the connection properties.
                            DBPassword = _DecryptDBValue(IsNull(oRs("RptPassword").Value, ""))

190:
                            DBServer = IsNull(oRs("RptServer").Value, "")

200:
                            DBDatabase = IsNull(oRs("RptDatabase").Value, "")

210:
                            ' The tables collection is one-based, so the loop runs from 1 to Count
                            ' and reaches every table of the subreport.
                            For N = 1 To oSub.Database.Tables.Count

230:
                                np = oSub.Database.Tables(N).ConnectionProperties

240:
                                ' Setting the existing User ID item is tried first. If that fails
                                ' with error number 9 the item is added instead; any other failure
                                ' is ignored and leaves the user unchanged.
                                Try
241:
                                    np.Item("User ID").Value = DBUserID
242:
                                Catch
243:
                                    If Err.Number = 9 Then
244:
                                        np.Add("User ID", DBUserID)
245:
                                    End If
246:
                                End Try

247:
                                ' Password follows the same set-or-add pattern as User ID.
                                Try
250:
                                    np.Item("Password").Value = DBPassword
251:
                                Catch
252:
                                    If Err.Number = 9 Then
253:
                                        np.Add("Password", DBPassword)
254:
                                    End If
255:
                                End Try


260:
                                ' Server and database are overwritten only when a non-empty value
                                ' was saved, so a blank column keeps the report's own value.
                                ' Unlike user and password, they are never added, and any failure
                                ' here is ignored.
                                Try

                                    If DBServer.Length > 0 Then
                                        np.Item("data source").Value = DBServer
                                    End If

                                    If DBDatabase.Length > 0 Then
                                        np.Item("initial catalog").Value = DBDatabase
                                    End If

                                Catch : End Try
360:
                                ' np is released before the next table is handled.
                                np = Nothing
370:
                            Next
380:
                        End If

390:
                        ' Closed whether or not a login row was found.
                        oRs.Close()

391:
                        ' Per-table overrides match the subreport name with = rather than LIKE.
                        sWhere = "SELECT * FROM SubReportTable WHERE ReportID = " & nReportID & _
                        " AND SubReportName = '" & SQLPrepare(strSubName) & "'"

392:
                        oRs = clsMarsData.GetData(sWhere, ADODB.CursorTypeEnum.adOpenForwardOnly)

393:
                        ' When GetData returns Nothing, no per-table overrides are applied for
                        ' this subreport.
                        If oRs Is Nothing = False Then
394:
395:

396:
                            Do While oRs.EOF = False

397:
                                currentTable = oRs("tablename").Value

398:
                                DBUserID = IsNull(oRs("RptUserID").Value, "")

399:
                                DBPassword = _DecryptDBValue(IsNull(oRs("RptPassword").Value, ""))

400:
                                DBServer = IsNull(oRs("RptServer").Value, "")

401:
                                DBDatabase = IsNull(oRs("RptDatabase").Value, "")

402:
                                ' Exit For leaves N at the index of the table whose Name equals
                                ' the saved tablename.
                                For N = 1 To oSub.Database.Tables.Count

403:
                                    If oSub.Database.Tables(N).Name = currentTable Then
404:
                                        Exit For
                                    End If

406:

                                Next
407:
                                ' The matched table is updated with the same set-or-add and
                                ' non-empty rules as the first pass.
                                If N <= oSub.Database.Tables.Count Then
                                np = oSub.Database.Tables(N).ConnectionProperties

408:
                                Try
409:
                                    np.Item("User ID").Value = DBUserID
410:
                                Catch
411:
                                    If Err.Number = 9 Then
412:
                                        np.Add("User ID", DBUserID)
413:
                                    End If
414:
                                End Try

415:
                                Try
416:
                                    np.Item("Password").Value = DBPassword
417:
                                Catch
418:
                                    If Err.Number = 9 Then
419:
                                        np.Add("Password", DBPassword)
420:
                                    End If
421:
                                End Try


423:
                                Try
424:
                                    If DBServer.Length > 0 Then
                                        np.Item("data source").Value = DBServer
                                    End If

426:
                                    If DBDatabase.Length > 0 Then
                                        np.Item("initial catalog").Value = DBDatabase
                                    End If
427:
                                Catch : End Try

428:
                                np = Nothing
                                End If

429:
                                ' Each SubReportTable row is handled independently, so two rows
                                ' for the same table apply in order and the later one wins.
                                oRs.MoveNext()
430:
                            Loop
431:
                            ' Closed only inside the guard, since there is no recordset when
                            ' GetData returned Nothing.
                            oRs.Close()
432:
                        End If

440:
                    End If

500:
                Next

510:
            Next

520:
            ' True means every subreport was visited without an unhandled error, including
            ' subreports that had no saved logon.
            Return True
        Catch ex As Exception
540:
            ' Any failure in either pass stops the remaining subreports and tables, records the
            ' message, number, label and method name in the global error fields, and returns
            ' False.
            gErrorDesc = ex.Message
550:
            gErrorNumber = Err.Number
560:
            gErrorLine = Erl()
570:
            gErrorSource = System.Reflection.MethodInfo.GetCurrentMethod.Name
580:
            Return False
        End Try
    End Function
End Class
