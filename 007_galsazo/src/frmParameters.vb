#Region "Imports"
Imports Microsoft.VisualBasic.ControlChars
Imports galsazo.My.Crystal11.CRAXDRT
Imports System.Runtime.InteropServices
#End Region

''' <summary>
''' Dialog that edits the values held in the parallel public arrays. The caller fills sParName,
''' sParValue, sParValue2 and sParType and sets oRpt, then calls SetParameters or SetSubParameters.
''' While the dialog is open, the TextChanged, multi-value and bound handlers write edits straight
''' back into the arrays. After the dialog closes, _SaveParameters pushes the arrays into oRpt and
''' the calling method stores them as database rows.
''' </summary>
Public Class frmParameters

    ''' <summary>
    ''' Parameter names, in the same order as the report's ParameterFields. Array index i matches
    ''' list row i and ParameterFields(i + 1). _SaveParameters overwrites each entry with the
    ''' report's own field name.
    ''' </summary>
    Public sParName() As String
    ''' <summary>
    ''' Value text per parameter. A multi-valued discrete parameter holds its items each followed by
    ''' "|", for example "A|B|". A range parameter holds its lower bound. After SetParameters saves,
    ''' a non-empty upper bound is appended as "lower|upper".
    ''' </summary>
    Public sParValue() As String
    ''' <summary>
    ''' Upper-bound text for range parameters. It is only read by the range branches of
    ''' _SaveParameters and by the join before each database insert.
    ''' </summary>
    Public sParValue2() As String
    ''' <summary>
    ''' Shown as each list item's Tag. _SaveParameters sets it to 0 for a discrete parameter. For a
    ''' range it sets a three-digit code whose last two digits flag the lower and upper Include
    ''' boxes: 111, 110, 101 or 100.
    ''' </summary>
    Public sParType() As String
    ''' <summary>
    ''' Chooses which picker cmdDB and mnuDatabase open: the dynamic-query form when True, the
    ''' data-item picker when False.
    ''' </summary>
    Public isDynamic As Boolean = False

    Dim oData As New clsMarsData

    Dim UserCancel As Boolean
    ''' <summary>
    ''' Report ID kept from SetParameters so cmdDB can pass it to the dynamic-query form.
    ''' </summary>
    Dim nID As Integer
    ''' <summary>
    ''' Set by the selection handler; True while the selected parameter shows the two-box range
    ''' editor.
    ''' </summary>
    Dim IsRange As Boolean
    ''' <summary>
    ''' Must be set before the dialog is shown. Every handler indexes ParameterFields with the
    ''' selected row index plus one, because the report collection is 1-based.
    ''' </summary>
    Public oRpt As My.Crystal11.CRAXDRT.Report
    ''' <summary>
    ''' The value combo box that last got focus. It is the target of the cut, copy, paste, delete,
    ''' select-all and database-field menu items. It stays Nothing until either combo has been
    ''' focused.
    ''' </summary>
    Dim oText As ComboBox
    Dim eventBased As Boolean = False
    ''' <summary>
    ''' Passed to frmInserter and frmDataItems when constants or data items are inserted.
    ''' </summary>
    Public eventID As Integer = 99999

    ''' <summary>
    ''' Forwarded to frmInserter as m_EventBased when the constants menu opens it.
    ''' </summary>
    Public Property m_eventBased() As Boolean
        Get
            Return eventBased
        End Get
        Set(ByVal value As Boolean)
            eventBased = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Runs inside ShowDialog, after SetParameters has filled the list.
    ''' </summary>
    Private Sub frmParameters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        FormatForWinXP(Me)

        ' With no row selected, the first row is selected, which raises SelectedIndexChanged and
        ' loads that parameter into the editor. An empty list makes Items(0) throw, and the empty
        ' Catch ignores it.
        Try
            If lsvParameters.SelectedItems.Count = 0 Then
                lsvParameters.Items(0).Selected = True
            End If

            ' Widens the single column to the list width less a small margin, so names are not cut
            ' short.
            lsvParameters.Columns(0).Width = lsvParameters.Width - 10
        Catch : End Try

        ' A value wrapped in square brackets is locked: the user cannot type in the box or use the
        ' insert button.
        If txtValue.Text.StartsWith("[") And txtValue.Text.EndsWith("]") Then
            txtValue.Enabled = False
            cmdInsert.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Applies the array values to oRpt one parameter field at a time. The value type picks the
    ''' conversion (string, date, double, boolean or none) and the field kind picks single value,
    ''' list or range. The range inclusion flags come from the two Include boxes as they stand when
    ''' the dialog closes, and every range parameter in the run uses them. Returns False after
    ''' reporting any exception, so the callers return Nothing and write nothing to the database.
    ''' </summary>
    Private Function _SaveParameters(ByVal oRpt As My.Crystal11.CRAXDRT.Report) As Boolean
        Dim Index As Integer
        Dim Value As String
        Dim oRep As New clsMarsReport
        Dim MyParser As New clsMarsParser
        Dim ParID As Integer

        ' Called on the whole report before any value is added.
        oRep.ClearPar(oRpt)

        Try
            ' Loops over the report's fields, not the arrays. Each array must therefore have at
            ' least ParameterFields.Count entries, or indexing throws and the method returns
            ' False.
            For ParID = 1 To oRpt.ParameterFields.Count
                ' Reset for each parameter so that a discrete parameter records 0 in sParType.
                Dim count As Integer = 0
                Index = ParID - 1

                sParName(Index) = oRpt.ParameterFields(ParID).ParameterFieldName


                ' Any value wrapped in square brackets, [CRDNull] included, jumps to skip. Nothing
                ' is added for that parameter and its sParType entry keeps its previous value.
                If sParValue(Index).StartsWith("[") And sParValue(Index).EndsWith("]") Then GoTo skip
                ' Values beginning with <[e] are also left out of the report and keep their old
                ' sParType.
                If sParValue(Index).StartsWith("<[e]") Then GoTo SKIP

                ' The four typed branches differ only in the Convert call applied to the parser
                ' output. crUnknownField passes the parser output through unconverted.
                Select Case oRpt.ParameterFields(ParID).ValueType
                    Case CRFieldValueType.crStringField
                        ' Any kind other than crDiscreteValue, including crDiscreteAndRangeValue,
                        ' takes the range branch and reads its upper bound from sParValue2.
                        If oRpt.ParameterFields(ParID).DiscreteOrRangeKind = _
                        CRDiscreteOrRangeKind.crDiscreteValue Then

                            If oRpt.ParameterFields(ParID).EnableMultipleValues = False Then
                                If sParValue(Index).ToLower = "[crdnull]" Then
                                    oRpt.ParameterFields(ParID).EnableNullValue = True
                                    oRpt.ParameterFields(ParID).AddCurrentValue(Nothing)
                                Else
                                    oRpt.ParameterFields(ParID).AddCurrentValue(MyParser.ParseString(sParValue(Index), False, False))
                                End If
                            Else
                                ' Splitting "A|B|" gives "A", "B" and an empty last piece. The
                                ' length test drops the empty piece, so two values are added.
                                For Each valz As String In sParValue(Index).Split("|")
                                    If valz.Length > 0 Then
                                        oRpt.ParameterFields(ParID).AddCurrentValue(MyParser.ParseString(valz, False, False))
                                    End If
                                Next
                            End If
                        Else
                            ' Maps the two Include boxes to a code and a CRRangeInfo sum. For
                            ' example, lower ticked and upper unticked gives count 110 with
                            ' crRangeIncludeLowerValue + crRangeNoUpperBound. Both ticked gives
                            ' 111, and neither gives 100 with crRangeNotIncludeUpperLowerValue.
                            If chkLBoundInc.Checked = True And chkUBoundInc.Checked = True Then
                                count = 111
                                oRpt.ParameterFields(ParID).AddCurrentRange(MyParser.ParseString(sParValue(Index), False, False), _
                                MyParser.ParseString(sParValue2(Index), False, False), CRRangeInfo.crRangeIncludeLowerValue + CRRangeInfo.crRangeIncludeUpperValue)
                            ElseIf chkLBoundInc.Checked = False And chkUBoundInc.Checked = False Then
                                count = 100
                                oRpt.ParameterFields(ParID).AddCurrentRange(MyParser.ParseString(sParValue(Index), False, False), _
                                MyParser.ParseString(sParValue2(Index), False, False), CRRangeInfo.crRangeNotIncludeUpperLowerValue)
                            ElseIf chkLBoundInc.Checked = True And chkUBoundInc.Checked = False Then
                                count = 110
                                oRpt.ParameterFields(ParID).AddCurrentRange(MyParser.ParseString(sParValue(Index), False, False), _
                                MyParser.ParseString(sParValue2(Index), False, False), CRRangeInfo.crRangeIncludeLowerValue + CRRangeInfo.crRangeNoUpperBound)
                            ElseIf chkLBoundInc.Checked = False And chkUBoundInc.Checked = True Then
                                count = 101
                                oRpt.ParameterFields(ParID).AddCurrentRange(MyParser.ParseString(sParValue(Index), False, False), _
                                MyParser.ParseString(sParValue2(Index), False, False), CRRangeInfo.crRangeIncludeUpperValue + CRRangeInfo.crRangeNoLowerBound)
                            End If
                        End If
                    ' Text that Convert.ToDateTime cannot read throws here. The catch block then
                    ' shows the general format-mismatch message.
                    Case CRFieldValueType.crDateField, CRFieldValueType.crDateTimeField
                        If oRpt.ParameterFields(ParID).DiscreteOrRangeKind = _
                        CRDiscreteOrRangeKind.crDiscreteValue Then
                            If oRpt.ParameterFields(ParID).EnableMultipleValues = False Then
                                If sParValue(Index).ToLower = "[crdnull]" Then
                                    oRpt.ParameterFields(ParID).EnableNullValue = True
                                    oRpt.ParameterFields(ParID).AddCurrentValue(Nothing)
                                Else
                                    oRpt.ParameterFields(ParID).AddCurrentValue(Convert.ToDateTime(MyParser.ParseString(sParValue(Index), False, False)))
                                End If
                            Else
                                For Each valz As String In sParValue(Index).Split("|")
                                    If valz.Length > 0 Then
                                        oRpt.ParameterFields(ParID).AddCurrentValue(Convert.ToDateTime(MyParser.ParseString(valz, False, False)))
                                    End If
                                Next
                            End If
                        Else
                            If chkLBoundInc.Checked = True And chkUBoundInc.Checked = True Then
                                count = 111
                                oRpt.ParameterFields(ParID).AddCurrentRange(Convert.ToDateTime(MyParser.ParseString(sParValue(Index), False, False)), _
                                Convert.ToDateTime(MyParser.ParseString(sParValue2(Index), False, False)), CRRangeInfo.crRangeIncludeLowerValue + CRRangeInfo.crRangeIncludeUpperValue)
                            ElseIf chkLBoundInc.Checked = False And chkUBoundInc.Checked = False Then
                                count = 100
                                oRpt.ParameterFields(ParID).AddCurrentRange(Convert.ToDateTime(MyParser.ParseString(sParValue(Index), False, False)), _
                                Convert.ToDateTime(MyParser.ParseString(sParValue2(Index), False, False)), CRRangeInfo.crRangeNotIncludeUpperLowerValue)
                            ElseIf chkLBoundInc.Checked = True And chkUBoundInc.Checked = False Then
                                count = 110
                                oRpt.ParameterFields(ParID).AddCurrentRange(Convert.ToDateTime(MyParser.ParseString(sParValue(Index), False, False)), _
                                Convert.ToDateTime(MyParser.ParseString(sParValue2(Index), False, False)), CRRangeInfo.crRangeIncludeLowerValue + CRRangeInfo.crRangeNoUpperBound)
                            ElseIf chkLBoundInc.Checked = False And chkUBoundInc.Checked = True Then
                                count = 101
                                oRpt.ParameterFields(ParID).AddCurrentRange(Convert.ToDateTime(MyParser.ParseString(sParValue(Index), False, False)), _
                                Convert.ToDateTime(MyParser.ParseString(sParValue2(Index), False, False)), CRRangeInfo.crRangeIncludeUpperValue + CRRangeInfo.crRangeNoLowerBound)
                            End If
                        End If
                    Case CRFieldValueType.crNumberField
                        If oRpt.ParameterFields(ParID).DiscreteOrRangeKind = _
        CRDiscreteOrRangeKind.crDiscreteValue Then

                            If oRpt.ParameterFields(ParID).EnableMultipleValues = False Then
                                If sParValue(Index).ToLower = "[crdnull]" Then
                                    oRpt.ParameterFields(ParID).EnableNullValue = True
                                    oRpt.ParameterFields(ParID).AddCurrentValue(Nothing)
                                Else
                                    oRpt.ParameterFields(ParID).AddCurrentValue(Convert.ToDouble(MyParser.ParseString(sParValue(Index), False, False)))
                                End If
                            Else
                                For Each valz As String In sParValue(Index).Split("|")
                                    If valz.Length > 0 Then
                                        oRpt.ParameterFields(ParID).AddCurrentValue(Convert.ToDouble(MyParser.ParseString(valz, False, False)))
                                    End If
                                Next
                            End If
                        Else
                            If chkLBoundInc.Checked = True And chkUBoundInc.Checked = True Then
                                count = 111
                                oRpt.ParameterFields(ParID).AddCurrentRange(Convert.ToDouble(MyParser.ParseString(sParValue(Index), False, False)), _
                                Convert.ToDouble(MyParser.ParseString(sParValue2(Index), False, False)), CRRangeInfo.crRangeIncludeLowerValue + CRRangeInfo.crRangeIncludeUpperValue)
                            ElseIf chkLBoundInc.Checked = False And chkUBoundInc.Checked = False Then
                                count = 100
                                oRpt.ParameterFields(ParID).AddCurrentRange(Convert.ToDouble(MyParser.ParseString(sParValue(Index), False, False)), _
                                Convert.ToDouble(MyParser.ParseString(sParValue2(Index), False, False)), CRRangeInfo.crRangeNotIncludeUpperLowerValue)
                            ElseIf chkLBoundInc.Checked = True And chkUBoundInc.Checked = False Then
                                count = 110
                                oRpt.ParameterFields(ParID).AddCurrentRange(Convert.ToDouble(MyParser.ParseString(sParValue(Index), False, False)), _
                                Convert.ToDouble(MyParser.ParseString(sParValue2(Index), False, False)), CRRangeInfo.crRangeIncludeLowerValue + CRRangeInfo.crRangeNoUpperBound)
                            ElseIf chkLBoundInc.Checked = False And chkUBoundInc.Checked = True Then
                                count = 101
                                oRpt.ParameterFields(ParID).AddCurrentRange(Convert.ToDouble(MyParser.ParseString(sParValue(Index), False, False)), _
                                Convert.ToDouble(MyParser.ParseString(sParValue2(Index), False, False)), CRRangeInfo.crRangeIncludeUpperValue + CRRangeInfo.crRangeNoLowerBound)
                            End If
                        End If
                    ' Convert.ToBoolean accepts text such as "True" or "false"; any other text
                    ' throws and ends the whole save.
                    Case CRFieldValueType.crBooleanField
                        If oRpt.ParameterFields(ParID).DiscreteOrRangeKind = _
        CRDiscreteOrRangeKind.crDiscreteValue Then

                            If oRpt.ParameterFields(ParID).EnableMultipleValues = False Then
                                If sParValue(Index).ToLower = "[crdnull]" Then
                                    oRpt.ParameterFields(ParID).EnableNullValue = True
                                    oRpt.ParameterFields(ParID).AddCurrentValue(Nothing)
                                Else
                                    oRpt.ParameterFields(ParID).AddCurrentValue(Convert.ToBoolean(MyParser.ParseString(sParValue(Index), False, False)))
                                End If
                            Else
                                For Each valz As String In sParValue(Index).Split("|")
                                    If valz.Length > 0 Then
                                        oRpt.ParameterFields(ParID).AddCurrentValue(Convert.ToBoolean(MyParser.ParseString(valz, False, False)))
                                    End If
                                Next
                            End If
                        Else
                            If chkLBoundInc.Checked = True And chkUBoundInc.Checked = True Then
                                count = 111
                                oRpt.ParameterFields(ParID).AddCurrentRange(Convert.ToBoolean(MyParser.ParseString(sParValue(Index), False, False)), _
                                Convert.ToBoolean(MyParser.ParseString(sParValue2(Index), False, False)), CRRangeInfo.crRangeIncludeLowerValue + CRRangeInfo.crRangeIncludeUpperValue)
                            ElseIf chkLBoundInc.Checked = False And chkUBoundInc.Checked = False Then
                                count = 100
                                oRpt.ParameterFields(ParID).AddCurrentRange(Convert.ToBoolean(MyParser.ParseString(sParValue(Index), False, False)), _
                                Convert.ToBoolean(MyParser.ParseString(sParValue2(Index), False, False)), CRRangeInfo.crRangeNotIncludeUpperLowerValue)
                            ElseIf chkLBoundInc.Checked = True And chkUBoundInc.Checked = False Then
                                count = 110
                                oRpt.ParameterFields(ParID).AddCurrentRange(Convert.ToBoolean(MyParser.ParseString(sParValue(Index), False, False)), _
                                Convert.ToBoolean(MyParser.ParseString(sParValue2(Index), False, False)), CRRangeInfo.crRangeIncludeLowerValue + CRRangeInfo.crRangeNoUpperBound)
                            ElseIf chkLBoundInc.Checked = False And chkUBoundInc.Checked = True Then
                                count = 101
                                oRpt.ParameterFields(ParID).AddCurrentRange(Convert.ToBoolean(MyParser.ParseString(sParValue(Index), False, False)), _
                                Convert.ToBoolean(MyParser.ParseString(sParValue2(Index), False, False)), CRRangeInfo.crRangeIncludeUpperValue + CRRangeInfo.crRangeNoLowerBound)
                            End If
                        End If
                    ' With no known type, the parser's result is handed to the report as it is.
                    Case CRFieldValueType.crUnknownField
                        If oRpt.ParameterFields(ParID).DiscreteOrRangeKind = _
        CRDiscreteOrRangeKind.crDiscreteValue Then
                            If oRpt.ParameterFields(ParID).EnableMultipleValues = False Then
                                If sParValue(Index).ToLower = "[crdnull]" Then
                                    oRpt.ParameterFields(ParID).EnableNullValue = True
                                    oRpt.ParameterFields(ParID).AddCurrentValue(Nothing)
                                Else
                                    oRpt.ParameterFields(ParID).AddCurrentValue(MyParser.ParseString(sParValue(Index), False, False))
                                End If
                            Else
                                For Each valz As String In sParValue(Index).Split("|")
                                    If valz.Length > 0 Then
                                        oRpt.ParameterFields(ParID).AddCurrentValue(MyParser.ParseString(valz, False, False))
                                    End If
                                Next
                            End If
                        Else
                            If chkLBoundInc.Checked = True And chkUBoundInc.Checked = True Then
                                count = 111
                                oRpt.ParameterFields(ParID).AddCurrentRange(MyParser.ParseString(sParValue(Index), False, False), _
                                MyParser.ParseString(sParValue2(Index), False, False), CRRangeInfo.crRangeIncludeLowerValue + CRRangeInfo.crRangeIncludeUpperValue)
                            ElseIf chkLBoundInc.Checked = False And chkUBoundInc.Checked = False Then
                                count = 100
                                oRpt.ParameterFields(ParID).AddCurrentRange(MyParser.ParseString(sParValue(Index), False, False), _
                                MyParser.ParseString(sParValue2(Index), False, False), CRRangeInfo.crRangeNotIncludeUpperLowerValue)
                            ElseIf chkLBoundInc.Checked = True And chkUBoundInc.Checked = False Then
                                count = 110
                                oRpt.ParameterFields(ParID).AddCurrentRange(MyParser.ParseString(sParValue(Index), False, False), _
                                MyParser.ParseString(sParValue2(Index), False, False), CRRangeInfo.crRangeIncludeLowerValue + CRRangeInfo.crRangeNoUpperBound)
                            ElseIf chkLBoundInc.Checked = False And chkUBoundInc.Checked = True Then
                                count = 101
                                oRpt.ParameterFields(ParID).AddCurrentRange(MyParser.ParseString(sParValue(Index), False, False), _
                                MyParser.ParseString(sParValue2(Index), False, False), CRRangeInfo.crRangeIncludeUpperValue + CRRangeInfo.crRangeNoLowerBound)
                            End If
                        End If
                End Select
                ' The integer code is stored in a String array, so sParType ends up holding text
                ' such as "0" or "110".
                sParType(Index) = count
skip:
            Next

            Return True
        Catch ex As Exception
            ' Picks a hint for _ErrorHandle. One specific error number gets the saved-data
            ' explanation, error 13 gets the constants hint, and every other error gets the
            ' general type-mismatch advice.
            If Err.Number = -2147189553 Then
                Value = "The report appears to have been saved 'With Data' or you are attempting to 'Use saved data' when the report has not been saved with data." & _
            "For 'With Data' reports, you cannot enter parameter values as the report must run with the data embedded in it." & _
            "To enter partameter values and have BRILETEC repopulate the report with fresh data each time, save the report again without data and uncheck the option in BRILETEC to 'use saved data'."
            ElseIf Err.Number = 13 Then
                Value = "If you are using a Crystal Constant, try using the equivalent BRILETEC constant."
            Else
                Value = "The format of data being entered into the parameter value does not match the format expected by the parameter." & vbCrLf & _
                "Check to make sure that the database field type is the same as the report parameter type. " & _
                " In other workds, if your database field is type 'string' or 'varchar' or 'char', then ensure that the report parameter is of type 'string'. If your database is of type 'number', then make sure that your parameter type is also a numeric value"
            End If

            ' Reports the failure with the hint chosen above. Any values added before the failing
            ' parameter stay on the report.
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), Value, False)
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Shows the dialog modally, applies the edited values to oRpt, then replaces every
    ''' ReportParameter row for nReportID with one row per array entry. Cancel, or a failed
    ''' _SaveParameters, returns Nothing and leaves the table untouched. A database error is
    ''' reported, yet sParValue is still returned, with range entries already joined as
    ''' "lower|upper".
    ''' </summary>
    Public Function SetParameters(Optional ByVal nReportID As Integer = 99999, Optional Selected As String = "") As String()
        Dim SQL As String
        Dim sFields As String
        Dim sValues As String
        Dim I As Integer

        Try
            '//here we go...we do create a standard array here
            '//with the correct number of values in it
            '//We pass back the same array except with the updated
            '//values.  In the parameter editor here, we ONLY INITIAL values
            '//we do not check for dups etc.  That must be done back in the calling function.

            If sParName Is Nothing Or sParValue Is Nothing Then
                ' Both arrays are needed to build the list; without them the dialog is never
                ' shown.
                _ErrorHandle("Parameter arrays not initialised", -101, "frmParameters._SetParameters", 321, "", False)
                Return Nothing
            End If

            nID = nReportID

            ' Rows are added in array order, which keeps the row-index, array-index and
            ' ParameterFields(index + 1) mapping that the handlers rely on.
            For I = 0 To sParName.GetUpperBound(0)
                Dim oItem As ListViewItem = New ListViewItem

                oItem.Text = sParName(I)
                oItem.Tag = sParType(I)

                lsvParameters.Items.Add(oItem)
            Next

            ' Matching ignores case. Rows before the match are deselected and the loop stops at
            ' the match. When nothing matches, every row ends unselected, and the Load handler
            ' then selects the first row.
            If Selected.Length > 0 Then
                For Each Item As ListViewItem In lsvParameters.Items
                    If Item.Text.ToLower = Selected.ToLower Then
                        Item.Selected = True
                        Exit For
                    Else
                        Item.Selected = False
                    End If
                Next
            End If

            ' Blocks until OK or Cancel closes the form. All editing happens through the event
            ' handlers during this call.
            UserCancel = True
            Me.ShowDialog()

            ' UserCancel is set before ShowDialog, and only OK clears it.
            If UserCancel = True Then Return Nothing

            ' The report is updated before the database, so a value the report rejects is never
            ' stored.
            If _SaveParameters(oRpt) = False Then Return Nothing

            '//Save the parameters to the database

            sFields = "ParID,ReportID,ParName,ParValue,ParType,ParNull"

            ' Rows are deleted and then re-inserted, so the table always mirrors the full array
            ' set rather than merging with older rows.
            clsMarsData.WriteData("DELETE FROM ReportParameter WHERE ReportID=" & nReportID, True, False)

            For I = 0 To sParValue.GetUpperBound(0)
                Try
                    ' Any non-empty upper bound is appended, whatever the parameter kind. For
                    ' example, "1" and "10" become "1|10". If sParValue2 is Nothing or shorter
                    ' than sParValue, the empty Catch leaves the value as it was.
                    If sParValue2(I).Length > 0 Then
                        sParValue(I) = sParValue(I) & "|" & sParValue2(I)
                    End If
                Catch : End Try

                ' The key comes from CreateDataID and text columns go through SQLPrepare. ParType
                ' is inserted unquoted. ParNull is 1 for a parameter set as Null, else 0.
                sValues = clsMarsData.CreateDataID("", "") & "," & _
                nReportID & ",'" & _
                SQLPrepare(sParName(I)) & "','" & _
                SQLPrepare(sParValue(I)) & "'," & _
                sParType(I) & "," & Convert.ToInt32(LCase(sParValue(I)) = "[crdnull]")

                SQL = "INSERT INTO ReportParameter (" & _
                sFields & ") VALUES(" & _
                sValues & ")"

                clsMarsData.WriteData(SQL, True, False)
            Next

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try

        Return sParValue
    End Function

    ''' <summary>
    ''' Works like SetParameters, but its rows go to SubReportParameters and carry the subreport
    ''' name. There is no surrounding Try, so an exception from the list setup or the database
    ''' writes reaches the caller.
    ''' </summary>
    Public Function SetSubParameters(ByVal sSubName As String, Optional ByVal nReportID As Integer = 99999, Optional Selected As String = "") As String()
        Dim SQL As String
        Dim sFields As String
        Dim sValues As String
        Dim I As Integer

        '//here we go...we do create a standard array here
        '//with the correct number of values in it
        '//We pass back the same array except with the updated
        '//values.  In the parameter editor here, we ONLY INITIAL values
        '//we do not check for dups etc.  That must be done back in the calling function.

        If sParName Is Nothing Or sParValue Is Nothing Then
            _ErrorHandle("Parameter arrays not initialised", -101, "frmParameters._SetParameters", 321, "", False)
            Return Nothing
        End If

        nID = nReportID

        For I = 0 To sParName.GetUpperBound(0)
            Dim oItem As ListViewItem = New ListViewItem

            oItem.Text = sParName(I)
            oItem.Tag = sParType(I)

            lsvParameters.Items.Add(oItem)
        Next

        If Selected.Length > 0 Then
            For Each Item As ListViewItem In lsvParameters.Items
                If Item.Text.ToLower = Selected.ToLower Then
                    Item.Selected = True
                    Exit For
                Else
                    Item.Selected = False
                End If
            Next
        End If

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Return Nothing

        If _SaveParameters(oRpt) = False Then Return Nothing

        '//Save the parameters to the database

        sFields = "SubParID,ReportID,SubName,ParName,ParValue,ParType,ParNull"

        ' Deletes only the rows for this report and this subreport name, leaving other subreports'
        ' values in place.
        clsMarsData.WriteData("DELETE FROM SubReportParameters WHERE ReportID=" & nReportID & " AND SubName ='" & SQLPrepare(sSubName) & "'", True, False)

        For I = 0 To sParValue.GetUpperBound(0)
            Try
                If sParValue2(I).Length > 0 Then
                    sParValue(I) = sParValue(I) & "|" & sParValue2(I)
                End If
            Catch : End Try

            ' Same column order as sFields: key, report ID, subreport name, parameter name, value,
            ' type code, null flag.
            sValues = clsMarsData.CreateDataID("", "") & "," & _
            nReportID & ",'" & _
            SQLPrepare(sSubName) & "','" & _
            SQLPrepare(sParName(I)) & "','" & _
            SQLPrepare(sParValue(I)) & "'," & _
            sParType(I) & "," & Convert.ToInt32(LCase(sParValue(I)) = "[crdnull]")

            SQL = "INSERT INTO SubReportParameters (" & _
            sFields & ") VALUES(" & _
            sValues & ")"

            clsMarsData.WriteData(SQL, True, False)
        Next

        Return sParValue
    End Function

    ''' <summary>
    ''' Reconfigures the editor for the newly selected parameter and loads its stored values.
    ''' Setting txtValue.Text or txtValue2.Text here raises their TextChanged handlers, which copy
    ''' the text back into sParValue or sParValue2. A default shown here therefore becomes the
    ''' stored value.
    ''' </summary>
    Private Sub lsvParameters_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvParameters.SelectedIndexChanged
        Dim oItem As ListViewItem
        Dim Index As Integer

        Try

            If lsvParameters.SelectedItems.Count = 0 Then Return

            oItem = Me.lsvParameters.SelectedItems(0)
            Index = oItem.Index

            ' Both pure range fields and discrete-and-range fields get the two-box range editor.
            If oRpt.ParameterFields(Index + 1).DiscreteOrRangeKind = CRDiscreteOrRangeKind.crRangeValue _
            Or oRpt.ParameterFields(Index + 1).DiscreteOrRangeKind = CRDiscreteOrRangeKind.crDiscreteAndRangeValue Then

                txtValue2.Visible = True
                chkLBound.Visible = True
                chkUBound.Visible = True
                chkLBoundInc.Visible = True
                chkUBoundInc.Visible = True
                chkNull.Visible = False

                Try
                    txtValue.Text = sParValue(Index)
                    txtValue2.Text = sParValue2(Index)


                    ' Only one empty box is filled per selection: the lower box if it is empty,
                    ' otherwise the upper box. Each gets the field's first default value;
                    ' GetNthDefaultValue is 1-based.
                    If txtValue.Text.Length = 0 Then
                        txtValue.Text = oRpt.ParameterFields(Index + 1).GetNthDefaultValue(1)
                    ElseIf txtValue2.Text.Length = 0 Then
                        txtValue2.Text = oRpt.ParameterFields(Index + 1).GetNthDefaultValue(1)
                    End If
                Catch
                    ' Reached if the array lookup or default lookup throws. Both boxes are then
                    ' set to the first default value, and if that lookup throws again the outer
                    ' Catch ends the handler.
                    txtValue.Text = oRpt.ParameterFields(Index + 1).GetNthDefaultValue(1)
                    txtValue2.Text = oRpt.ParameterFields(Index + 1).GetNthDefaultValue(1)
                End Try


                cmdMulti.Visible = False
                Label2.Visible = False
                pnValues.Visible = False
                cmdRem.Visible = False
                Label1.Text = "Range Values"

                IsRange = True
            Else
                txtValue2.Visible = False
                chkLBound.Visible = False
                chkUBound.Visible = False
                chkLBoundInc.Visible = False
                chkUBoundInc.Visible = False
                chkNull.Visible = True

                Label1.Text = "Discrete Value"

                IsRange = False

                ' Enables the box only when its current text neither starts with "[" nor ends with
                ' "]".
                If txtValue.Text.StartsWith("[") = False And txtValue.Text.EndsWith("]") = False Then txtValue.Enabled = True

                ' The Null box follows this parameter's stored value. Unticking it clears the box,
                ' and through TextChanged this parameter's value, so the value is put back.
                Dim sValue As String = sParValue(Index)
                chkNull.Checked = (LCase(sValue) = "[crdnull]")
                sParValue(Index) = sValue

                ' A multi-valued field shows the list panel, rebuilt from the stored "|"-joined
                ' text.
                If oRpt.ParameterFields(Index + 1).EnableMultipleValues Then
                    cmdMulti.Visible = True
                    Label2.Visible = True
                    pnValues.Visible = True
                    cmdRem.Visible = True
                    lsValues.Items.Clear()
                    For i As Integer = 1 To FindOccurence(sParValue(Index), "|")
                        lsValues.Items.Add(GetDelimitedWord(sParValue(Index), i, "|"))
                    Next
                    ' The box becomes an empty staging field for the next entry. For multi-valued
                    ' discrete fields the TextChanged handler does not write back, so clearing it
                    ' leaves the joined list in sParValue intact.
                    txtValue.Text = ""
                Else
                    cmdMulti.Visible = False
                    Label2.Visible = False
                    pnValues.Visible = False
                    cmdRem.Visible = False
                    ' Clears the drop-down items left from the previous parameter before showing
                    ' the stored value.
                    txtValue.Items.Clear()
                    txtValue.Text = sParValue(Index)
                    txtValue.Focus()
                End If
            End If

            If IsRange = True Then
                txtValue2.Items.Clear()
                ' Resets the upper box from the array; any default shown above was already copied
                ' into sParValue2 by its TextChanged handler.
                txtValue2.Text = sParValue2(Index)
            End If

            ' An empty single-value box falls back to the first default. Multi-valued fields are
            ' excluded because their box is meant to stay empty.
            If txtValue.Text = String.Empty And oRpt.ParameterFields(Index + 1).EnableMultipleValues = False Then
                txtValue.Text = oRpt.ParameterFields(Index + 1).GetNthDefaultValue(1)
            End If
        Catch : End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the value box from a picker, and through TextChanged the choice is stored. An empty
    ''' result leaves the current text alone.
    ''' </summary>
    Private Sub cmdDB_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDB.Click
        If isDynamic = True Then
            Dim oDyn As New frmDynamicParameter
            Dim sValue As String

            ' The dynamic form receives the selected parameter's name and the report ID saved by
            ' SetParameters.
            sValue = oDyn.AddParameterDynamicQuery(lsvParameters.SelectedItems(0).Text, "report", nID, 99999)

            If sValue.Length > 0 Then
                Me.txtValue.Text = sValue
            End If
        Else
            Dim oItem As New frmDataItems
            Dim sValue As String

            sValue = oItem._GetDataItem(eventID)

            If sValue.Length > 0 Then
                Me.txtValue.Text = sValue
            End If

        End If
    End Sub

    ''' <summary>
    ''' Closes the dialog, clearing UserCancel so the caller goes on to save. When the range
    ''' editor is showing, both bounds must be non-empty; the upper bound is checked first.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If chkLBound.Visible = True Then
            If txtValue2.Text.Length = 0 Then
                MessageBox.Show("Please provide the upper bound value", _
                    Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtValue2.Focus()
                Return
            ElseIf txtValue.Text.Length = 0 Then
                MessageBox.Show("Please provide the lower bound value", _
                    Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                txtValue.Focus()
                Return
            End If
        End If

        UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Removes the selected text from whichever value box last had focus.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        oText.SelectedText = String.Empty
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        oText.SelectAll()
    End Sub

    ''' <summary>
    ''' Opens the constants inserter for this form. On Error Resume Next drops any error raised
    ''' while it is built or shown.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        On Error Resume Next
        Dim oInsert As New frmInserter(eventID)
        oInsert.m_EventBased = m_eventBased
        oInsert.m_HideParameters = True
        oInsert.m_EventID = eventID
        oInsert.GetConstants(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Inserts a database field into the focused value box. Without isDynamic, the picked item
    ''' replaces the current selection in oText; with isDynamic, frmInserter.GetDatabaseField is
    ''' given the shared gTables and gsCon.
    ''' </summary>
    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next

        Dim oData As frmDataItems

        If isDynamic = False Then
            Dim sVal As String

            oData = New frmDataItems

            sVal = oData._GetDataItem(eventID)

            oText.SelectedText = sVal
        Else
            Dim oInsert As New frmInserter(eventID)
            oInsert.GetDatabaseField(gTables, gsCon, Me)
        End If

    End Sub

    ''' <summary>
    ''' Left empty: the insert menu is opened from MouseUp instead.
    ''' </summary>
    Private Sub cmdInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsert.Click

    End Sub


    Private Sub cmdInsert_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdInsert.MouseUp
        Try
            ' The point is relative to the button, so the menu opens where the user released the
            ' mouse.
            mnuSubInsert.Show(cmdInsert, New Point(e.X, e.Y))
        Catch : End Try
    End Sub

    ''' <summary>
    ''' The button's Constants entry reuses the context-menu handler.
    ''' </summary>
    Private Sub MenuItem16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        MenuItem2_Click(sender, e)
    End Sub

    ''' <summary>
    ''' The button's Database Field entry reuses the context-menu handler.
    ''' </summary>
    Private Sub MenuItem18_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        mnuDatabase_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Rebuilds the drop-down each time it opens, from the selected field's defaults, 1 to
    ''' NumberOfDefaultValues. With no selection, SelectedItems(0) throws and the list is left
    ''' empty.
    ''' </summary>
    Private Sub txtValue_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue.DropDown
        Try
            Dim oItem As ListViewItem
            Dim Index As Integer

            txtValue.Items.Clear()

            oItem = Me.lsvParameters.SelectedItems(0)
            Index = oItem.Index

            For i As Integer = 1 To oRpt.ParameterFields(Index + 1).NumberOfDefaultValues
                txtValue.Items.Add(oRpt.ParameterFields(Index + 1).GetNthDefaultValue(i))
            Next

        Catch : End Try
    End Sub

    ''' <summary>
    ''' Same as the lower box's drop-down, filling the upper-bound box from the same defaults.
    ''' </summary>
    Private Sub txtValue2_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue2.DropDown
        Try
            Dim oItem As ListViewItem
            Dim Index As Integer

            txtValue2.Items.Clear()

            oItem = Me.lsvParameters.SelectedItems(0)
            Index = oItem.Index

            For i As Integer = 1 To oRpt.ParameterFields(Index + 1).NumberOfDefaultValues
                txtValue2.Items.Add(oRpt.ParameterFields(Index + 1).GetNthDefaultValue(i))
            Next

        Catch : End Try
    End Sub

    ''' <summary>
    ''' Keeps sParValue2 in step with the upper box for every field except multi-valued discrete
    ''' ones. The early return covers text changes made while no row is selected.
    ''' </summary>
    Private Sub txtValue2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue2.TextChanged
        If lsvParameters.SelectedItems.Count = 0 Then Return
        Try
            Dim oItem As ListViewItem
            Dim Index As Integer

            oItem = Me.lsvParameters.SelectedItems(0)
            Index = oItem.Index

            If oRpt.ParameterFields(Index + 1).EnableMultipleValues = False Or _
            oRpt.ParameterFields(Index + 1).DiscreteOrRangeKind _
            <> CRDiscreteOrRangeKind.crDiscreteValue Then
                sParValue2(Index) = txtValue2.Text
            End If
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Keeps sParValue in step with the box and locks or unlocks it by the bracket rule. There is
    ''' no selection guard: with no row selected, SelectedItems(0) throws and the Catch beeps.
    ''' </summary>
    Private Sub txtValue_TextChanged1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue.TextChanged
        Try
            Dim oItem As ListViewItem
            Dim Index As Integer

            oItem = Me.lsvParameters.SelectedItems(0)
            Index = oItem.Index

            ' For multi-valued discrete fields the box is only staging text. Their value is built
            ' by cmdMulti and cmdRem instead.
            If oRpt.ParameterFields(Index + 1).EnableMultipleValues = False Or _
            oRpt.ParameterFields(Index + 1).DiscreteOrRangeKind <> _
            CRDiscreteOrRangeKind.crDiscreteValue Then
                sParValue(Index) = txtValue.Text
            End If

            If txtValue.Text.StartsWith("[") And txtValue.Text.EndsWith("]") Then
                txtValue.Enabled = False
                cmdInsert.Enabled = False

                ToolTip1.SetToolTip(txtValue, "This value is for the key parameter. It can only be modified by going to the appropriate screen")

                ' Ticking chkNull here runs its handler, which disables the box and rewrites the
                ' same [CRDNull] text.
                If txtValue.Text.ToLower = "[crdnull]" Then
                    chkNull.Checked = True
                End If
            Else
                txtValue.Enabled = True
                cmdInsert.Enabled = True
                ToolTip1.SetToolTip(txtValue, String.Empty)
            End If
        Catch ex As Exception
            Beep()
        End Try
    End Sub

    ''' <summary>
    ''' Both branches reset the lower box to 0 for numeric fields and to empty text otherwise, and
    ''' that text is stored through TextChanged. Ticking disables the box, unticks and disables its
    ''' Include box (0 converts to False), and disables No Upper Bound, so the two can never both be
    ''' ticked. Unticking restores all of these and re-ticks Include.
    ''' </summary>
    Private Sub chkLBound_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLBound.CheckedChanged
        Try
            Dim oItem As ListViewItem
            Dim Index As Integer

            oItem = Me.lsvParameters.SelectedItems(0)
            Index = oItem.Index

            If chkLBound.Checked = True Then
                If oRpt.ParameterFields(Index + 1).ValueType = _
                CRFieldValueType.crNumberField Then
                    txtValue.Text = 0
                Else
                    txtValue.Text = ""
                End If

                txtValue.Enabled = False
                chkLBoundInc.Checked = 0
                chkLBoundInc.Enabled = False
                chkUBound.Enabled = False
            Else
                If oRpt.ParameterFields(Index + 1).ValueType = _
                CRFieldValueType.crNumberField Then
                    txtValue.Text = 0
                Else
                    txtValue.Text = ""
                End If

                txtValue.Enabled = True
                chkLBoundInc.Checked = True
                chkLBoundInc.Enabled = True
                chkUBound.Enabled = True
            End If
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Mirror of the lower-bound handler for the upper box, the upper Include box and No Lower
    ''' Bound.
    ''' </summary>
    Private Sub chkUBound_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUBound.CheckedChanged
        Try
            Dim oItem As ListViewItem
            Dim Index As Integer

            oItem = Me.lsvParameters.SelectedItems(0)
            Index = oItem.Index

            If chkUBound.Checked = True Then
                If oRpt.ParameterFields(Index + 1).ValueType = _
                CRFieldValueType.crNumberField Then
                    txtValue2.Text = 0
                Else
                    txtValue2.Text = ""
                End If
                txtValue2.Enabled = False
                chkUBoundInc.Checked = 0
                chkUBoundInc.Enabled = False
                chkLBound.Enabled = False
            Else
                If oRpt.ParameterFields(Index + 1).ValueType = _
                CRFieldValueType.crNumberField Then
                    txtValue2.Text = 0
                Else
                    txtValue2.Text = ""
                End If
                txtValue2.Enabled = True
                chkUBoundInc.Checked = True
                chkUBoundInc.Enabled = True
                chkLBound.Enabled = True
            End If
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Adds the box's text to the list, even when it is empty, and rebuilds sParValue from every
    ''' list item. For example, items "A" and "B" give "A|B|", which _SaveParameters and the
    ''' selection handler both read.
    ''' </summary>
    Private Sub cmdMulti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMulti.Click
        Try

            Dim oItem As ListViewItem
            Dim Index As Integer
            Dim I As Integer
            Dim lsString As ListBox.ObjectCollection

            oItem = Me.lsvParameters.SelectedItems(0)
            Index = oItem.Index

            lsValues.Items.Add(txtValue.Text)

            sParValue(Index) = ""

            lsString = Me.lsValues.Items


            With lsString
                For I = 0 To .Count - 1
                    sParValue(Index) = sParValue(Index) & .Item(I) & "|"
                Next
            End With

        Catch : End Try
    End Sub

    ''' <summary>
    ''' Removes the selected list entry and rebuilds sParValue in the same "item|" form as cmdMulti.
    ''' Removing the last entry leaves an empty string.
    ''' </summary>
    Private Sub cmdRem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRem.Click
        If lsValues.SelectedItems.Count = 0 Then Return

        Dim oItem As ListViewItem
        Dim Index As Integer
        Dim I As Integer
        Dim lsString As ListBox.ObjectCollection

        oItem = Me.lsvParameters.SelectedItems(0)
        Index = oItem.Index

        Me.lsValues.Items.Remove(lsValues.SelectedItem)


        sParValue(Index) = ""

        lsString = Me.lsValues.Items

        With lsString
            For I = 0 To .Count - 1
                sParValue(Index) = sParValue(Index) & .Item(I) & "|"
            Next
        End With

    End Sub

    ''' <summary>
    ''' Moves focus to the value box after a click in the parameter list, so typing goes straight
    ''' into it.
    ''' </summary>
    Private Sub lsvParameters_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsvParameters.MouseUp
        txtValue.Focus()
    End Sub

    ''' <summary>
    ''' Shared by both combos; this is the only place oText is set.
    ''' </summary>
    Private Sub txtValue_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue.GotFocus, txtValue2.GotFocus
        oText = CType(sender, ComboBox)
    End Sub

    ''' <summary>
    ''' Copies the selection to the clipboard, then clears it. On Error Resume Next makes both steps
    ''' do nothing while oText is Nothing.
    ''' </summary>
    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        On Error Resume Next
        Clipboard.SetDataObject(oText.SelectedText)
        If Err.Number = 0 Then oText.SelectedText = String.Empty
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        On Error Resume Next
        Clipboard.SetDataObject(oText.SelectedText)
    End Sub

    ''' <summary>
    ''' Takes clipboard text, converting it when needed, and replaces the selection in the focused
    ''' box.
    ''' </summary>
    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        On Error Resume Next
        Dim oData As IDataObject = Clipboard.GetDataObject

        oText.SelectedText = oData.GetData(DataFormats.Text, True)
    End Sub

    ''' <summary>
    ''' Ticking writes [CRDNull] into the box, which TextChanged stores and locks as a bracketed
    ''' value. Unticking clears the box, and TextChanged then re-enables it.
    ''' </summary>
    Private Sub chkNull_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNull.CheckedChanged
        txtValue.Enabled = Not chkNull.Checked

        If chkNull.Checked = True Then
            txtValue.Text = "[CRDNull]"
        Else
            txtValue.Text = ""
        End If
    End Sub

End Class
