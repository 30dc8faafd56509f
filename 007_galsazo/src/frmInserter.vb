Imports System.Windows.Forms

''' <summary>
''' Placeholder picker. Depending on the type chosen in cmbType, cmbName is filled from a fixed
''' list, the FormulaAttr table, the current report's parameters, the event's conditions or a
''' table's columns. The choice is then written into the caller's focused TextBox or ComboBox as a
''' tag such as &lt;[m]...&gt;, &lt;[u]...&gt;, &lt;[p]...&gt;, &lt;[e]...&gt; or
''' &lt;[x]table.column&gt;.
''' </summary>
Public Class frmInserter
    ''' <summary>
    ''' Pipe-separated connection details read as server|database|user. The Case Else branch of
    ''' cmbType_SelectedIndexChanged splits it and indexes parts 0 to 2, so it must hold at least
    ''' two pipes before a table name is picked.
    ''' </summary>
    Public sCon As String
    ''' <summary>
    ''' Table names to list; GetDatabaseField takes its own sTables argument, which shadows this
    ''' field.
    ''' </summary>
    Public sTables() As String
    ''' <summary>
    ''' Used only to fill cmbName with a table's columns through GetColumns.
    ''' </summary>
    Dim oData As New clsMarsData
    ''' <summary>
    ''' Shared by all validation steps, so an error marker set on one control stays until it is
    ''' changed on that control.
    ''' </summary>
    Dim ep As ErrorProvider = New System.Windows.Forms.ErrorProvider
    ''' <summary>
    ''' Set only by the Done button; the Get functions turn it into an empty result.
    ''' </summary>
    Public UserCancel As Boolean
    Dim HidePars As Boolean = False
    Private HideUserConstants As Boolean = False
    Private eventBased As Boolean = False
    ''' <summary>
    ''' Overwritten by the constructor. GetEventData uses it only when clsMarsEvent.currentEventID
    ''' is 0.
    ''' </summary>
    Private eventID As Integer = 99999

    ''' <summary>
    ''' The event ID is fixed at construction so that event-based data can be listed even when no
    ''' event is currently running.
    ''' </summary>
    Public Sub New(ByVal m_EventID As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

        Me.eventID = m_EventID

    End Sub

    ''' <summary>
    ''' Chooses the tag format: DATA yields &lt;[x]table.column&gt;, CONSTANT yields one of the
    ''' prefixed constant tags.
    ''' </summary>
    Public Enum e_Mode
        DATA = 0
        CONSTANT = 1
    End Enum

    ''' <summary>
    ''' Must be set before calling GetConstants, because that is when the type list is built.
    ''' </summary>
    Public Property m_HideUserConstants() As Boolean
        Get
            Return Me.HideUserConstants
        End Get
        Set(ByVal value As Boolean)
            Me.HideUserConstants = value
        End Set
    End Property


    Public Property m_HideParameters() As Boolean
        Get
            Return Me.HidePars
        End Get
        Set(ByVal value As Boolean)
            Me.HidePars = value
        End Set
    End Property

    Public Property m_EventBased() As Boolean
        Get
            Return eventBased
        End Get
        Set(ByVal value As Boolean)
            eventBased = value
        End Set
    End Property

    Public Property m_EventID() As Integer
        Get
            Return eventID
        End Get
        Set(ByVal value As Integer)
            eventID = value
        End Set
    End Property

    ''' <summary>
    ''' Backing field for m_ReturnType, read by both GetConstants() and cmdSelect_Click to decide
    ''' the tag format.
    ''' </summary>
    Dim mode As e_Mode

    Private Property m_ReturnType() As e_Mode
        Get
            Return mode
        End Get
        Set(ByVal Value As e_Mode)
            mode = Value
        End Set
    End Property

    ''' <summary>
    ''' Every entry point needs the ENTERPRISE edition. Below that, the upgrade prompt is shown and
    ''' the form closes during Load, before the user can pick anything.
    ''' </summary>
    Private Sub frmInserter_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gnEdition < gEdition.ENTERPRISE Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            Me.Close()
            Exit Sub
        Else
            FormatForWinXP(Me)
        End If

    End Sub

    ''' <summary>
    ''' Switches the form into table/column mode: cmbType lists table names and cmbName lists
    ''' columns, and both labels are renamed to match.
    ''' </summary>
    Public Function GetDatabaseField(ByVal sTables() As String, ByVal sDataCon As String, ByVal owner As Form) As String
        Dim nI As String
        Dim sValue As String

        ' Stored for cmbType_SelectedIndexChanged, which splits it when a table is picked.
        sCon = sDataCon

        Try
            ' Empty names are skipped, so a sparse array adds no blank entries to the table list.
            For Each nI In sTables
                If nI.Length > 0 Then
                    Me.cmbType.Items.Add(nI)
                End If
            Next
        Catch : End Try

        Label1.Text = "Table"
        Label2.Text = "Column"

        ' DATA mode makes cmdSelect_Click write <[x]Table.Column>, for example
        ' <[x]Orders.OrderID>.
        Me.m_ReturnType = e_Mode.DATA

        Me.Owner = owner
        ' Shown modelessly, so the call returns at once. The placeholder reaches the caller only
        ' when cmdSelect_Click writes it into the owner's active control.
        Me.Show()

        If Me.UserCancel = True Then Return ""
        Return sValue
    End Function

    ''' <summary>
    ''' Modal variant. It waits in ShowDialog until the user closes the form, then checks the same
    ''' rules as cmdSelect_Click and builds the tag from the controls' final state.
    ''' </summary>
    Public Function GetConstants() As String
        Dim sTemp As String
        Dim sValue As String

        ' The list is rebuilt on every call, and the two hide flags decide whether the
        ' user-constant and parameter types appear.
        With cmbType.Items
            .Clear()
            .Add("@@Crystal Constants")
            .Add("@@BRILETEC Constants")
            If Me.m_HideUserConstants = False Then
                .Add("@@User Defined Constants")
            End If
            If HidePars = False Then
                .Add("@@Parameters")
            End If
            .Add("@@Event-Based Data")

        End With

        Me.m_ReturnType = e_Mode.CONSTANT

        Me.Owner = Me.Owner

        ' Copies the form's component container into m_Container, so cmdSelect_Click looks up the
        ' active control there instead of on Owner.
        If Me.Container IsNot Nothing Then
            m_Container = Me.Container
        End If

        ' With Dialog set, cmdSelect_Click closes the form first, which ends ShowDialog and lets
        ' this method read the selection.
        Me.Dialog = True
        Me.ShowDialog()

        ' Done sets UserCancel, so closing with Done always returns an empty string here.
        If Me.UserCancel = True Then Return ""

        Try
            If Me.cmbType.Text.Length = 0 Then
                ep.SetError(cmbType, "Please select the type")
                cmbType.Focus()
                Return String.Empty
            End If

            ' Placeholder entries of the name list count as no choice.
            If Me.cmbName.Text.Length = 0 Or cmbName.Text = "[New...]" Then
                ep.SetError(cmbName, "Please select the name")
                cmbName.Focus()
                Return String.Empty
            End If

            ' An event-data entry still ending in ;Custom means txtCustom is empty, because
            ' txtCustom_TextChanged rewrites the suffix as soon as text is typed.
            If cmbName.Text.IndexOf(";Custom") > -1 And txtCustom.Text.Length = 0 Then
                ep.SetError(txtCustom, "Please specify the custom search field")
                txtCustom.Focus()
                Return String.Empty
            End If

            Select Case Me.m_ReturnType
                Case e_Mode.CONSTANT
                    If cmbType.Text = "@@BRILETEC Constants" Then
                        sTemp = cmbName.Text

                        ' The adjust value is added only when it is nonzero. For example,
                        ' CurrentDate with -1 and format ddMMyy gives <[m]CurrentDate;-1;ddMMyy>,
                        ' and with 0 and no format it gives <[m]CurrentDate>.
                        If txtAdjustStamp.Value <> 0 Then
                            sTemp &= ";" & txtAdjustStamp.Value
                        End If

                        ' The format is used only while its panel is shown, so a value left in the
                        ' combo from an earlier choice is ignored once the panel is hidden.
                        If Panel3.Visible = True And cmbDateFormat.Text.Length > 0 Then
                            'add date format
                            sTemp &= ";" & cmbDateFormat.Text
                        End If

                        sValue = "<[m]" & sTemp & ">"
                    ElseIf cmbType.Text = "@@User Defined Constants" Then
                        sValue = "<[u]" & Me.cmbName.Text & ">"
                    ElseIf Me.cmbType.Text = "@@Parameters" Then
                        sValue = "<[p]" & Me.cmbName.Text & ">"
                    ElseIf cmbType.Text = "@@Event-Based Data" Then
                        sValue = "<[e]" & cmbName.Text & ">"
                    Else
                        ' Crystal constants are returned as the bare name, with no tag wrapper.
                        sValue = Me.cmbName.Text
                    End If
                Case e_Mode.DATA
                    ' The table and column are joined by a dot, for example <[x]Orders.OrderID>.
                    sValue = "<[x]" & _
                    Me.cmbType.Text & "." & Me.cmbName.Text & ">"
            End Select
        Catch : End Try

        Return sValue
    End Function

    ''' <summary>
    ''' Modeless variant for repeated insertion: the form stays open after each Insert and writes
    ''' straight into the focused control of owner, or of container when one is given.
    ''' </summary>
    Public Function GetConstants(ByVal owner As Form, _
        Optional ByVal container As ContainerControl = Nothing) As String
        Dim sValue As String

        With Me.cmbType.Items
            .Clear()
            .Add("@@Crystal Constants")
            .Add("@@BRILETEC Constants")
            If Me.m_HideUserConstants = False Then
                .Add("@@User Defined Constants")
            End If
            If HidePars = False Then
                .Add("@@Parameters")
            End If
            .Add("@@Event-Based Data")
        End With


        Me.m_ReturnType = e_Mode.CONSTANT

        Me.Owner = owner
        ' A container is needed when the target field sits inside a nested container control,
        ' because Owner.ActiveControl would then return the container rather than the text box.
        If container IsNot Nothing Then
            Me.m_Container = container
        End If

        ' With Dialog False, Insert leaves the form open, so several placeholders can be inserted
        ' before Done is pressed.
        Me.Dialog = False

        Me.Show()

        If Me.UserCancel = True Then Return ""

        Return sValue
    End Function


    ''' <summary>
    ''' Refills cmbName for the chosen type and hides the option panels. Panel1, Panel2 and
    ''' pnMsgFormat share one position on the form, so at most one of them may stay visible.
    ''' </summary>
    Private Sub cmbType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged
        ' Clearing the name first means a stale name from the previous type can never be
        ' submitted.
        Me.cmbName.Text = ""

        Select Case Me.cmbType.Text
            Case "@@Crystal Constants"
                With Me.cmbName.Items
                    .Clear()
                    .Add("CurrentDate")
                    .Add("CurrentTime")
                    .Add("CurrentDateTime")
                    .Add("WeekToDateFromSun")
                    .Add("MonthToDate")
                    .Add("YearToDate")
                    .Add("Last7Days")
                    .Add("Last4WeeksToSun")
                    .Add("LastFullWeek")
                    .Add("LastFullMonth")
                    .Add("AllDatesToToday")
                    .Add("AllDatesToYesterday")
                    .Add("AllDatesFromToday")
                    .Add("AllDatesFromTomorrow")
                    .Add("Aged0To30Days")
                    .Add("Aged31To60Days")
                    .Add("Aged61To90Days")
                    .Add("Over90Days")
                    .Add("Next30Days")
                    .Add("Next31To60Days")
                    .Add("Next61To90Days")
                    .Add("Next91To365Days")
                    .Add("Calendar1stQtr")
                    .Add("Calendar2ndQtr")
                    .Add("Calendar3rdQtr")
                    .Add("Calendar4thQtr")
                    .Add("Calendar1stHalf")
                    .Add("Calendar2ndHalf")
                    .Add("LastYearMTD")
                    .Add("LastYearYTD")
                End With
                Me.Panel1.Visible = False
                Me.Panel2.Visible = False
                Me.Panel3.Visible = False
                Me.pnMsgFormat.Visible = False
            ' Unlike the other branches, the adjust and date-format panels are not hidden here;
            ' cmbName_SelectedIndexChanged decides them once a name is picked.
            Case "@@BRILETEC Constants"
                With Me.cmbName.Items
                    .Clear()
                    .Add("CurrentDate")
                    .Add("CurrentTime")
                    .Add("CurrentDateTime")
                    .Add("CurrentMonth")
                    .Add("CurrentMonthName")
                    .Add("CurrentScheduleName")
                    .Add("CurrentYear")
                    .Add("CurrentDay")
                    .Add("CurrentWeekDayName")
                    .Add("Monday Last Week")
                    .Add("Tuesday Last Week")
                    .Add("Wednesday Last Week")
                    .Add("Thursday Last Week")
                    .Add("Friday Last Week")
                    .Add("Saturday Last Week")
                    .Add("Sunday Last Week")
                    .Add("Monday This Week")
                    .Add("Tuesday This Week")
                    .Add("Wednesday This Week")
                    .Add("Thursday This Week")
                    .Add("Friday This Week")
                    .Add("Saturday This Week")
                    .Add("Sunday This Week")
                    .Add("Month Start Last Month")
                    .Add("Month End Last Month")
                    .Add("Year Start Last Year")
                    .Add("Start This Year")
                    .Add("End Last Year")
                    .Add("Exported File Name")
                    .Add("Key Parameter Value")
                    .Add("Current Group Value")
                    .Add("Yesterday")
                End With
                Me.Panel2.Visible = False
                Me.pnMsgFormat.Visible = False
            Case "@@User Defined Constants"
                With Me.cmbName.Items
                    .Clear()
                    ' This entry stays first so the user can open the formula editor from the same
                    ' list.
                    .Add("[New/Edit...]")

                    Dim SQL As String
                    Dim oRs As ADODB.Recordset

                    SQL = "SELECT * FROM FormulaAttr"

                    ' Each FormulaName row becomes one choice; any error while reading is
                    ' swallowed and leaves the list partly filled.
                    oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    Try
                        Do While oRs.EOF = False
                            .Add(oRs("FormulaName").Value)

                            oRs.MoveNext()
                        Loop

                        oRs.Close()
                    Catch : End Try
                End With
                Me.Panel1.Visible = False
                Me.Panel2.Visible = False
                Me.Panel3.Visible = False
                Me.pnMsgFormat.Visible = False
            Case "@@Parameters"
                ' On failure the selection goes back to the first type, which raises this handler
                ' again and loads the Crystal constants.
                If gnEdition < gEdition.ENTERPRISE Then
                    _NeedUpgrade(gEdition.ENTERPRISE)
                    cmbType.SelectedIndex = 0
                    Exit Sub
                End If

                Me.cmbName.Items.Clear()

                ' The parameter names come from the currently loaded report, greportItem; when no
                ' report is loaded, the list stays empty.
                If greportItem IsNot Nothing Then
                    Dim pars As Global.galsazo.My.Crystal11.CRAXDRT.ParameterFieldDefinitions = greportItem.ParameterFields

                    For Each par As Global.galsazo.My.Crystal11.CRAXDRT.ParameterFieldDefinition In pars
                        Me.cmbName.Items.Add(par.ParameterFieldName)
                    Next
                End If

                Me.Panel1.Visible = False
                Me.Panel2.Visible = False
                Me.Panel3.Visible = False
                Me.pnMsgFormat.Visible = False
            Case "@@Event-Based Data"
                Me.cmbName.Items.Clear()

                Me.GetEventData()

                Me.Panel1.Visible = False
                Me.Panel2.Visible = False
                Me.Panel3.Visible = False
                Me.pnMsgFormat.Visible = False
            Case Else
                Me.cmbName.Items.Clear()

                ' sCon is read as server|database|user. A value with fewer than three parts throws
                ' IndexOutOfRangeException here.
                Dim sServer As String = sCon.Split("|")(0)
                Dim sDBase As String = sCon.Split("|")(1)
                Dim sUser As String = sCon.Split("|")(2)

                oData.GetColumns(Me.cmbName, sServer, Me.cmbType.Text, _
                sDBase, sUser)

                Me.Panel1.Visible = False
                Me.Panel2.Visible = False
                Me.Panel3.Visible = False
                Me.pnMsgFormat.Visible = False
        End Select


    End Sub

    ''' <summary>
    ''' Adds one cmbName entry per usable field of each condition of the event, in the form
    ''' ConditionName;Field. The Event-Based Data branch calls it after clearing the list.
    ''' </summary>
    Private Sub GetEventData()
        Try
            Dim nEventID As Integer = 0

            ' A running event's ID takes precedence; the ID given at construction is the fallback
            ' when currentEventID is 0.
            If clsMarsEvent.currentEventID = 0 Then
                nEventID = Me.eventID
            Else
                nEventID = clsMarsEvent.currentEventID
            End If

            ' nEventID is an Integer, so the filter is always a plain numeric literal.
            Dim SQL As String = "SELECT * FROM EventConditions WHERE EventID = " & nEventID

            Dim oRs As ADODB.Recordset = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)


            If oRs IsNot Nothing Then

                Do While oRs.EOF = False
                    Dim searchCriteria As String
                    Dim conditionType As String = oRs("conditiontype").Value
                    Dim conditionName As String = oRs("conditionname").Value
                    Dim dsn As String
                    Dim server As String
                    Dim userid As String
                    Dim password As String

                    ' Condition types are compared in lower case, so stored casing does not
                    ' matter; unknown types add nothing.
                    Select Case conditionType.ToLower
                        Case "database record exists", "database record has changed"

                            Dim oRS1 As New ADODB.Recordset
                            Dim oConn As New ADODB.Connection

                            searchCriteria = oRs("searchcriteria").Value
                            dsn = oRs("connectionstring").Value

                            ' The stored connection string is read as server|userid|password, and
                            ' the password part is run through _DecryptDBValue before use.
                            server = dsn.Split("|")(0)
                            userid = dsn.Split("|")(1)
                            password = dsn.Split("|")(2)
                            password = _DecryptDBValue(password)

                            Try
                                oConn.Open(server, userid, password)

                                ' The condition's own search query is run only to learn its column
                                ' names, and every field becomes an entry. For example, condition
                                ' NewOrders returning OrderID gives NewOrders;[OrderID].
                                oRS1.Open(searchCriteria, oConn, ADODB.CursorTypeEnum.adOpenStatic)

                                For Each oField As ADODB.Field In oRS1.Fields
                                    Me.cmbName.Items.Add(conditionName & ";[" & oField.Name & "]")
                                Next
                            Finally
                                If oRS1.State <> ADODB.ObjectStateEnum.adStateClosed Then oRS1.Close()
                                If oConn.State <> ADODB.ObjectStateEnum.adStateClosed Then oConn.Close()
                            End Try

                        ' Only the fixed property names are offered for file conditions; no file
                        ' is touched here.
                        Case "file exists", "file has been modified"
                            Me.cmbName.Items.Add(conditionName & ";" & "FileName")
                            Me.cmbName.Items.Add(conditionName & ";" & "FileDirectory")
                            Me.cmbName.Items.Add(conditionName & ";" & "FilePath")
                            Me.cmbName.Items.Add(conditionName & ";" & "DateModified")
                            Me.cmbName.Items.Add(conditionName & ";" & "DateCreated")

                        Case "process exists", "window is present"
                            Me.cmbName.Items.Add(conditionName & ";" & "ProcessName")
                            Me.cmbName.Items.Add(conditionName & ";" & "MainWindowTitle")
                            Me.cmbName.Items.Add(conditionName & ";" & "TotalProcessorTime")
                            Me.cmbName.Items.Add(conditionName & ";" & "UserProcessorTime")
                            Me.cmbName.Items.Add(conditionName & ";" & "MaxWorkingSet")
                            Me.cmbName.Items.Add(conditionName & ";" & "MinWorkingSet")
                            Me.cmbName.Items.Add(conditionName & ";" & "ID")
                        Case "unread email is present"
                            Me.cmbName.Items.Add(conditionName & ";" & "From")
                            Me.cmbName.Items.Add(conditionName & ";" & "To")
                            Me.cmbName.Items.Add(conditionName & ";" & "Cc")
                            Me.cmbName.Items.Add(conditionName & ";" & "Bcc")
                            Me.cmbName.Items.Add(conditionName & ";" & "Subject")
                            Me.cmbName.Items.Add(conditionName & ";" & "Message")
                            Me.cmbName.Items.Add(conditionName & ";" & "DateSent")
                            ' The Custom entry is a template: picking it shows txtCustom, whose
                            ' text replaces Custom in the entry.
                            Me.cmbName.Items.Add(conditionName & ";" & "Custom")
                    End Select

                    oRs.MoveNext()
                Loop

                oRs.Close()
            End If
        Catch ex As Exception
            ' Any failure, including a connection or query error for one database condition, stops
            ' the whole listing and is reported; entries already added stay.
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Reacts to the name choice: it opens the formula editor, sets up custom or message-format
    ''' input, or shows the adjust and date-format panels suited to the BRILETEC constant picked.
    ''' </summary>
    Private Sub cmbName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbName.SelectedIndexChanged
        If Me.cmbName.Text = "[New/Edit...]" Then
            Dim oSet As New frmFormulaEditor
            Dim sName As String = ""

            ' GetName shows the formula editor and returns the chosen formula name, or an empty
            ' string. The list is then reloaded so that new or renamed formulas appear.
            sName = oSet.GetName

            With Me.cmbName.Items
                .Clear()
                .Add("[New/Edit...]")

                Dim SQL As String
                Dim oRs As ADODB.Recordset

                SQL = "SELECT * FROM FormulaAttr"

                oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                Try
                    Do While oRs.EOF = False
                        .Add(oRs("FormulaName").Value)

                        oRs.MoveNext()
                    Loop

                    oRs.Close()
                Catch : End Try
            End With

            ' Setting Text re-enters this handler with the returned name, which then takes the
            ' normal branch.
            If sName.Length > 0 Then
                Me.cmbName.Text = sName
            End If
        ElseIf cmbName.Text.IndexOf(";Custom") > -1 Then
            ' Custom fields need the CORPORATE edition; below it the selection is reset to the
            ' first entry.
            If gnEdition < gEdition.CORPORATE Then
                _NeedUpgrade(gEdition.CORPORATE)
                cmbName.SelectedIndex = 0
                Exit Sub
            Else
                Me.Panel2.Visible = True
                Panel3.Visible = False
                pnMsgFormat.Visible = False
                ' DropDown style makes cmbName editable, which txtCustom_TextChanged needs in
                ' order to rewrite its text.
                cmbName.DropDownStyle = ComboBoxStyle.DropDown
            End If
        ElseIf cmbName.Text.IndexOf(";Message") > -1 Then
            Me.Panel2.Visible = False
            Panel3.Visible = False

            ' The HTML/TEXT choice applies only to the Message field and is added to the tag by
            ' cmdSelect_Click.
            pnMsgFormat.Visible = True
        Else
            Me.Panel2.Visible = False
            Panel3.Visible = False
            Me.pnMsgFormat.Visible = False
            Me.cmbName.DropDownStyle = ComboBoxStyle.DropDownList
            ' The format is cleared on every ordinary choice, so an old format cannot carry over
            ' to the next constant.
            cmbDateFormat.Text = ""

            Select Case cmbName.Text
                ' These constants are not dates, so the adjustment is forced back to 0 and its
                ' panel hidden; no adjust value can then enter their tag.
                Case "CurrentScheduleName", "Exported File Name", "Key Parameter Value", "Current Group Value"
                    txtAdjustStamp.Enabled = False
                    txtAdjustStamp.Value = 0
                    Panel1.Visible = False
                Case Else
                    ' Below ENTERPRISE the adjustment is reset here. The inner Select below still
                    ' shows the panel, but the control stays disabled because it is enabled only
                    ' further down.
                    If gnEdition < gEdition.ENTERPRISE Then
                        txtAdjustStamp.Enabled = False
                        txtAdjustStamp.Value = 0
                        Panel1.Visible = False
                    End If

                    Select Case cmbName.Text
                        Case "CurrentWeekDayName", "CurrentDay"
                            Me.Label26.Text = "Adjust value by (days)"
                            Me.Panel3.Visible = False
                            Me.Panel1.Visible = True
                        ' Time values are adjusted in minutes and may also take a date format, so
                        ' both panels are shown.
                        Case "CurrentTime", "CurrentDateTime"
                            Me.Label26.Text = "Adjust value by (minutes)"
                            Panel3.Visible = True
                            Me.Panel1.Visible = True
                        Case "CurrentMonth", "CurrentMonthName"
                            Me.Label26.Text = "Adjust value by (months)"
                            Me.Panel1.Visible = True
                        Case "CurrentYear"
                            Me.Label26.Text = "Adjust value by (years)"
                            Me.Panel1.Visible = True
                        Case Else
                            Panel3.Visible = True
                            Me.Label26.Text = "Adjust value by (days)"
                            Me.Panel1.Visible = True
                    End Select

                    ' The adjust spinner takes whole values from -365 to 365, as set in the
                    ' designer.
                    If gnEdition >= gEdition.ENTERPRISE Then
                        txtAdjustStamp.Enabled = True
                    End If
            End Select

            ' Crystal constants share names such as CurrentDate with BRILETEC constants, so the panels
            ' opened above are hidden again for any other type.
            If cmbType.Text <> "@@BRILETEC Constants" Then
                Me.Panel1.Visible = False
                Panel3.Visible = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' When set, the target control is looked up here instead of on Owner.
    ''' </summary>
    Dim m_Container As ContainerControl
    ''' <summary>
    ''' True only for the modal GetConstants() call.
    ''' </summary>
    Dim Dialog As Boolean = False

    ''' <summary>
    ''' Validates the choice, finds the caller's focused TextBox or ComboBox and writes the tag into
    ''' it. The tag rules match those in GetConstants(), and event-data entries also get the message
    ''' format.
    ''' </summary>
    Private Sub cmdSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelect.Click
        Dim sTemp As String

        Try
            If Me.cmbType.Text.Length = 0 Then
                ep.SetError(cmbType, "Please select the type")
                cmbType.Focus()
                Return
            End If

            If Me.cmbName.Text.Length = 0 Or cmbName.Text = "[New/Edit...]" Then
                ep.SetError(cmbName, "Please select the name")
                cmbName.Focus()
                Return
            End If

            If cmbName.Text.IndexOf(";Custom") > -1 And txtCustom.Text.Length = 0 Then
                ep.SetError(txtCustom, "Please specify the custom search field")
                txtCustom.Focus()
                Return
            End If

            ' In modal use the form closes before writing. The caller's ShowDialog returns only
            ' after this handler ends, so the write below still runs.
            If Me.Dialog = True Then
                Me.Close()
            End If

            Dim ctl As Object

            ' ActiveControl of Owner, or of m_Container when one was given, is the field that had
            ' focus when the user opened this form.
            If Me.m_Container Is Nothing Then

                If TypeOf Me.Owner.ActiveControl Is TextBox Then
                    ctl = CType(Owner.ActiveControl, TextBox)
                ElseIf TypeOf Me.Owner.ActiveControl Is ComboBox Then
                    ctl = CType(Owner.ActiveControl, ComboBox)
                End If
            Else
                If TypeOf Me.m_Container.ActiveControl Is TextBox Then
                    ctl = CType(m_Container.ActiveControl, TextBox)
                ElseIf TypeOf Me.m_Container.ActiveControl Is ComboBox Then
                    ctl = CType(m_Container.ActiveControl, ComboBox)
                End If
            End If

            Select Case Me.m_ReturnType
                Case e_Mode.CONSTANT
                    If Me.cmbType.Text = "@@BRILETEC Constants" Then
                        sTemp = cmbName.Text

                        If txtAdjustStamp.Value <> 0 Then
                            sTemp &= ";" & txtAdjustStamp.Value
                        End If

                        If Panel3.Visible = True And cmbDateFormat.Text.Length > 0 Then
                            'add date format
                            sTemp &= ";" & cmbDateFormat.Text
                        End If

                        ' ctl is late-bound. A ComboBox has its whole text replaced, while a
                        ' TextBox gets the tag at its caret, replacing any selected text.
                        If TypeOf ctl Is ComboBox Then
                            ctl.text = "<[m]" & sTemp & ">"
                        Else
                            ctl.SelectedText = "<[m]" & sTemp & ">"
                        End If

                    ElseIf Me.cmbType.Text = "@@User Defined Constants" Then
                        If TypeOf ctl Is ComboBox Then
                            ctl.text = "<[u]" & Me.cmbName.Text & ">"
                        Else
                            ctl.selectedText = "<[u]" & Me.cmbName.Text & ">"
                        End If
                    ElseIf Me.cmbType.Text = "@@Parameters" Then
                        If TypeOf ctl Is ComboBox Then
                            ctl.text = "<[p]" & Me.cmbName.Text & ">"
                        Else
                            ctl.selectedText = "<[p]" & Me.cmbName.Text & ">"
                        End If
                    ElseIf cmbType.Text = "@@Event-Based Data" Then
                        sTemp = cmbName.Text

                        ' The format suffix is added only while the Message option is shown; for
                        ' example, Inbox;Message with HTML checked gives <[e]Inbox;Message;HTML>.
                        If pnMsgFormat.Visible = True Then
                            If optHTML.Checked Then
                                sTemp &= ";HTML"
                            ElseIf optText.Checked Then
                                sTemp &= ";TEXT"
                            End If
                        End If

                        If TypeOf ctl Is ComboBox Then
                            ctl.text = "<[e]" & sTemp & ">"
                        Else
                            ctl.selectedText = "<[e]" & sTemp & ">"
                        End If
                    Else
                        ' Crystal constants are written as the bare name, the same as in
                        ' GetConstants().
                        If TypeOf ctl Is ComboBox Then
                            ctl.text = Me.cmbName.Text
                        Else
                            ctl.selectedText = Me.cmbName.Text
                        End If
                    End If
                ' Column tags use the table currently shown in cmbType, so each insert names its
                ' own table.
                Case e_Mode.DATA
                    If TypeOf ctl Is ComboBox Then
                        ctl.text = "<[x]" & Me.cmbType.Text & "." & Me.cmbName.Text & ">"
                    Else
                        ctl.selectedText = "<[x]" & Me.cmbType.Text & "." & Me.cmbName.Text & ">"
                    End If

            End Select
        Catch : End Try
    End Sub

    ''' <summary>
    ''' The button is labelled Done; UserCancel makes both Get functions return an empty string.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.UserCancel = True
        Me.Close()
    End Sub

   
    ''' <summary>
    ''' Keeps cmbName in the form ConditionName;Text while the custom field is typed. For example,
    ''' Inbox;Custom with X-Priority typed becomes Inbox;X-Priority.
    ''' </summary>
    Private Sub txtCustom_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustom.TextChanged
        Dim s As String = cmbName.Text.Split(";")(0)

        ' An empty box restores the ;Custom suffix, which is what the validation in
        ' cmdSelect_Click looks for.
        If txtCustom.Text.Length > 0 Then
            cmbName.Text = s & ";" & txtCustom.Text
        Else
            cmbName.Text = s & ";Custom"
        End If
    End Sub
End Class
