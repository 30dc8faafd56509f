Imports galsazo.My.Crystal11
Imports galsazo.My.Crystal11.CRAXDRT
''' <summary>
''' Dialog class for one report in a package; EditReport and AddReport load it, show it modally, and
''' after the user closes it write the settings back. The designer hides the control box, so the
''' form closes only through cmdOK_Click or cmdCancel_Click.
''' </summary>
Public Class frmPackedReport
    ''' <summary>
    ''' Set before ShowDialog, cleared only by cmdOK_Click and read by EditReport and AddReport once
    ''' ShowDialog returns, to decide whether anything is saved.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Only used to clear ErrProv marks when the user edits a field that failed validation.
    ''' </summary>
    Dim oErr As New clsMarsUI
    Dim oData As New clsMarsData
    Public sDestination As String
    ''' <summary>
    ''' Stays 99999 until EditReport takes the ID passed in or AddReport assigns a new one with
    ''' CreateDataID.
    ''' </summary>
    Dim ReportID As Integer = 99999
    ''' <summary>
    ''' Package or event ID; reaches frmParameters, frmInserter and frmDataItems through m_eventID
    ''' or directly.
    ''' </summary>
    Private PackID As Integer = 99999
    ''' <summary>
    ''' The text box that mnuInserter's commands act on; only txtCustomName and txtCustomExt set it
    ''' on focus, so it is Nothing until one of them has had focus.
    ''' </summary>
    Dim oField As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The Crystal report opened by EditReport or AddReport; every preview, parameter and login
    ''' handler works on this one object, so formula and section changes made for a preview stay on
    ''' it.
    ''' </summary>
    Dim oRpt As CRAXDRT.Report
    ''' <summary>
    ''' The report's original Suppress flags, one per section, at index section number minus 1;
    ''' cmdTest_Click puts them back when bursting is off.
    ''' </summary>
    Dim ReportRestore() As Boolean
    Dim eventReport As Boolean = False
    ''' <summary>
    ''' Created only by AddDestinationPage, so it stays Nothing unless m_EventReport is set True.
    ''' </summary>
    Dim ucDest As ucDestination

    ''' <summary>
    ''' Must be set before EditReport or AddReport, which read it to parse the title and to set up
    ''' ucDest.
    ''' </summary>
    Public Property m_EventReport() As Boolean
        Get
            Return eventReport
        End Get
        Set(ByVal value As Boolean)
            ' Each True assignment runs AddDestinationPage again.
            If value = True Then
                Me.AddDestinationPage()
            End If

            eventReport = value

            ' Event reports take their output from the destination page, so the format panel and
            ' the enabled box are hidden; cmdOK_Click skips the format check for them.
            If value = True Then
                Me.chkStatus.Visible = False
                Me.pnFormat.Visible = False
            End If

        End Set
    End Property

    Public Property m_eventID() As Integer
        Get
            Return PackID
        End Get
        Set(ByVal value As Integer)
            PackID = value
        End Set
    End Property

    ''' <summary>
    ''' Adds a Destination tab holding a docked ucDestination at the end of tbPack, then drops the
    ''' Naming tab.
    ''' </summary>
    Private Sub AddDestinationPage()
        Dim tb As New TabPage("Destination")
        Me.ucDest = New ucDestination
        Me.tbPack.TabPages.Add(tb)
        tb.Controls.Add(Me.ucDest)
        Me.ucDest.Dock = DockStyle.Fill

        ' Index 2 is still the Naming tab here because the new page went to the end; after the
        ' removal Destination sits at index 4, which cmdOK_Click selects when no destination was
        ' added.
        Me.tbPack.TabPages.Remove(Me.tbPack.TabPages(2))
    End Sub

    ''' <summary>
    ''' Loads the stored settings for nReportID into the controls, shows the dialog, and on OK
    ''' updates ReportAttr, PackagedReportAttr and CustomSections. Returns the title (with its count
    ''' prefix unless an event report) and the format, or Nothing when cancelled.
    ''' </summary>
    Public Function EditReport(ByVal nReportID As Integer) As String()
        Dim SQL As String = " WHERE ReportID = " & nReportID
        Dim oRs As ADODB.Recordset
        Dim SQL1 As String
        Dim nCount As Integer
        Dim sPath As String
        Dim lsvItem As ListViewItem
        Dim RetMe(1) As String

        SQL1 = "SELECT * FROM ReportAttr" & SQL

        oRs = clsMarsData.GetData(SQL1, ADODB.CursorTypeEnum.adOpenForwardOnly)
        ' Set before the dialog opens so the parameter, subreport and login dialogs read and save
        ' under this report's ID.
        Me.ReportID = nReportID

        ' Requery is enabled only here; a report being added has no stored parameters to replace.
        Me.cmdRequery.Enabled = True

        Try
            If oRs.EOF = False Then

                If Me.m_EventReport = False Then
                    ' ReportTitle is written as count:name (see the UPDATE below), so the first
                    ' ':'-separated part gives the count, e.g. "3:Sales" gives 3, and the count is
                    ' written back unchanged on save.
                    nCount = CInt(GetDelimitedWord(oRs("reporttitle").Value, 1, ":"))
                Else
                    nCount = 0
                End If

                ' IIf evaluates both branches, so the text after the first colon is taken even for
                ' event reports, which keep the title whole.
                Me.txtReportName.Text = IIf(Me.m_EventReport = False, oRs("reporttitle").Value.Substring(oRs("reporttitle").Value.IndexOf(":") + 1), oRs("reporttitle").Value)
                Me.txtDBLocation.Text = oRs("databasepath").Value
                Me.txtFormula.Text = IsNull(oRs("selectionformula").Value, "")

                ' The report object is opened from this cached path, not from databasepath.
                sPath = oRs("cachepath").Value

                Me.PackID = oRs("packID").Value

                With Me.UcLogin
                    ' One Try covers all three flags, so a failure on one leaves the ones after it
                    ' unchecked.
                    Try
                        .chkLogin.Checked = oRs("uselogin").Value
                        Me.chkSavedData.Checked = oRs("usesaveddata").Value
                        Me.chkAutorefresh.Checked = Convert.ToBoolean(oRs("autorefresh").Value)

                    Catch : End Try

                    ' Login fields are filled only when the stored flag is on; the save below
                    ' writes them back whether or not login is used.
                    If .chkLogin.Checked = True Then
                        .txtUserID.Text = oRs("rptuserid").Value
                        ' The password is stored encrypted; it is decrypted for display and
                        ' re-encrypted by _EncryptDBValue on save.
                        .txtPassword.Text = _DecryptDBValue(oRs("rptpassword").Value)
                        .txtServer.Text = oRs("rptserver").Value
                        .txtDatabase.Text = oRs("rptdatabase").Value
                        .cmbDatabaseType.Text = IsNull(oRs("rptdatabasetype").Value, "")
                    End If
                End With

                ' Only present for event reports; it loads their destinations under this report ID
                ' with PackID as the event ID.
                If Not Me.ucDest Is Nothing Then
                    With ucDest
                        Me.ucDest.nReportID = nReportID
                        Me.ucDest.nPackID = 0
                        Me.ucDest.nSmartID = 0
                        Me.ucDest.m_isPackage = False
                        Me.ucDest.eventID = Me.PackID
                        .LoadAll()
                    End With
                End If
            End If
        Catch : End Try

        oRs.Close()


        Try
            ' Opening failures are reported but not rethrown, so the dialog still opens with oRpt
            ' unset.
            oRpt = MarsGlobal.oApp.OpenReport(sPath)
            ' Publishes the open report in the global greportItem.
            MarsGlobal.greportItem = Me.oRpt

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try


        SQL1 = "SELECT * FROM PackagedReportAttr " & SQL

        oRs = clsMarsData.GetData(SQL1, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try

            If oRs.EOF = False Then
                Me.cmbFormat.Text = oRs("outputformat").Value
                ' NULL becomes 0; NumericUpDown throws for values outside its -365 to 365 range,
                ' and the Catch below would then skip the remaining fields.
                Me.txtAdjustStamp.Value = IsNull(oRs("adjuststamp").Value, 0)

                If oRs("customext").Value.Length > 0 Then
                    ' The text is set before the box is ticked; ticking only enables the field,
                    ' while unticking clears it.
                    Me.txtCustomExt.Text = oRs("customext").Value
                    Me.chkCustomExt.Checked = True
                End If


                ' Any nonzero stored value counts as checked.
                Me.chkAppendDateTime.Checked = Convert.ToBoolean(Convert.ToInt32(oRs("appenddatetime").Value))

                If Me.chkAppendDateTime.Checked = True Then
                    Me.cmbDateTime.Text = oRs("datetimeformat").Value
                End If

                If oRs("customname").Value.Length > 0 Then
                    Me.txtCustomName.Text = oRs("customname").Value
                    ' Selecting this option enables txtCustomName and blanks txtDefault through
                    ' optCustomName_CheckedChanged; the name set above is kept because only
                    ' unchecking clears it.
                    Me.optCustomName.Checked = True
                Else

                    Me.optNaming.Checked = True
                End If

                Try
                    ' A missing or unconvertible status leaves the report enabled.
                    Me.chkStatus.Checked = Convert.ToBoolean(oRs("status").Value)
                Catch
                    Me.chkStatus.Checked = True
                End Try


            End If


            oRs.Close()

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

        SQL1 = "SELECT * FROM ReportParameter WHERE ReportID =" & Me.ReportID & " ORDER BY ParID"

        oRs = clsMarsData.GetData(SQL1, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Dim I As Integer = 1

        Try

            Do While oRs.EOF = False
                lsvItem = New ListViewItem
                With lsvItem
                    If IsNull(oRs("parname").Value, "") = "" Then
                        ' A row with no stored name takes it from the report field at the same
                        ' position, e.g. the third row gets ParameterFields(3)'s name.
                        .Text = Me.oRpt.ParameterFields(I).ParameterFieldName
                    Else
                        .Text = oRs("parname").Value
                    End If

                    ' The type travels in Tag and is handed to frmParameters as sParType.
                    .Tag = oRs("partype").Value
                    ' Range values are kept as one "low|high" string, which the parameter handlers
                    ' split on '|'.
                    .SubItems.Add(oRs("parvalue").Value)
                End With

                Me.lsvParameters.Items.Add(lsvItem)

                oRs.MoveNext()
                I += 1

            Loop

            ' Any failure inside the loop ends it, keeping the items already added.
            oRs.Close()


        Catch ex As Exception

        End Try

        ' Any CustomSections row at all turns bursting on.
        SQL1 = "SELECT * FROM CustomSections WHERE ReportID =" & nReportID

        oRs = clsMarsData.GetData(SQL1, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            If oRs.EOF = False Then

                ' Ticking the box runs chkBursting_CheckedChanged, which fills the list from the
                ' report's sections while it is empty; the Clear below discards that so the stored
                ' rows decide the list.
                Me.chkBursting.Checked = True

                Me.lsvSections.Items.Clear()
            End If

            Do While oRs.EOF = False
                Dim oItem As ListViewItem = Me.lsvSections.Items.Add("Section" & oRs("sectionno").Value)

                ' Checked means the section is shown, the inverse of the stored Suppress flag.
                oItem.Checked = Not Convert.ToBoolean(oRs("suppress").Value)

                oRs.MoveNext()
            Loop

            oRs.Close()

        Catch

        End Try

        ' OK stays disabled from the designer until loading has finished.
        Me.cmdOK.Enabled = True

        ' Blocks until cmdOK_Click or cmdCancel_Click closes the form; everything after reads the
        ' controls as the user left them.
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Return Nothing

        With Me.UcLogin
            ' Rebuilds ReportTitle with the count read at load, so the report keeps its position
            ' in the package.
            SQL1 = "UPDATE ReportAttr SET " & _
            "DatabasePath = '" & SQLPrepare(Me.txtDBLocation.Text) & "'," & _
            "ReportName = '" & SQLPrepare(Me.txtReportName.Text) & "'," & _
            "ReportTitle = '" & IIf(Me.m_EventReport = False, nCount & ":" & SQLPrepare(Me.txtReportName.Text), SQLPrepare(Me.txtReportName.Text)) & "'," & _
            "SelectionFormula = '" & SQLPrepare(Me.txtFormula.Text) & "', " & _
            "UseSavedData = " & Convert.ToInt32(Me.chkSavedData.Checked) & "," & _
            "RptUserID = '" & SQLPrepare(Me.UcLogin.txtUserID.Text) & "'," & _
            "RptPassword = '" & SQLPrepare(_EncryptDBValue(Me.UcLogin.txtPassword.Text)) & "'," & _
            "RptServer = '" & SQLPrepare(Me.UcLogin.txtServer.Text) & "'," & _
            "RptDatabase = '" & SQLPrepare(Me.UcLogin.txtDatabase.Text) & "'," & _
            "UseLogin = " & Convert.ToInt32(Me.UcLogin.chkLogin.Checked) & "," & _
            "AutoRefresh =" & Convert.ToInt32(Me.chkAutorefresh.Checked) & "," & _
            "RptDatabaseType ='" & SQLPrepare(UcLogin.cmbDatabaseType.Text) & "' "

        End With

        ' SQL still holds " WHERE ReportID = n" from the top, so the update touches only this
        ' report.
        SQL1 &= SQL

        clsMarsData.WriteData(SQL1, True, False)


        SQL1 = "UPDATE PackagedReportAttr SET " & _
        "OutputFormat ='" & SQLPrepare(Me.cmbFormat.Text) & "'," & _
        "CustomExt = '" & SQLPrepare(Me.txtCustomExt.Text) & "'," & _
        "AppendDateTime =" & Convert.ToInt32(Me.chkAppendDateTime.Checked) & "," & _
        "DateTimeFormat ='" & SQLPrepare(Me.cmbDateTime.Text) & "'," & _
        "CustomName ='" & SQLPrepare(Me.txtCustomName.Text) & "'," & _
        "Status = " & Convert.ToInt32(Me.chkStatus.Checked) & "," & _
        "AdjustStamp = " & txtAdjustStamp.Value

        SQL1 &= SQL

        clsMarsData.WriteData(SQL1, True, False)

        ' Sections are always deleted and reinserted, so unticking bursting leaves the report with
        ' no CustomSections rows.
        clsMarsData.WriteData("DELETE FROM CustomSections WHERE ReportID =" & nReportID, True, False)

        If Me.chkBursting.Checked = True Then

            For X As Integer = 0 To Me.lsvSections.Items.Count - 1

                Dim suppress As Boolean = Not Me.lsvSections.Items(X).Checked
                ' SectionNo is list position plus 1, matching the 1-based Sections collection and
                ' the "SectionN" item text.
                SQL1 = "INSERT INTO CustomSections (ReportID,SectionNo,Suppress) VALUES (" & nReportID & "," & X + 1 & "," & _
                Convert.ToInt32(suppress) & ")"

                clsMarsData.WriteData(SQL1, True, False)

            Next
        End If

        If Me.m_EventReport = False Then

            ' Same count:name form as the stored ReportTitle, for the caller's list.
            RetMe(0) = nCount & ":" & Me.txtReportName.Text
        Else
            RetMe(0) = Me.txtReportName.Text
        End If

        RetMe(1) = Me.cmbFormat.Text

        clsMarsAudit._LogAudit(Me.txtReportName.Text, clsMarsAudit.ScheduleType.PACKED, clsMarsAudit.AuditAction.EDIT)

        Return RetMe


    End Function

    ''' <summary>
    ''' Opens sFile, fills the controls from the report, shows the dialog, and on OK inserts
    ''' ReportAttr and PackagedReportAttr rows plus bursting sections. nCount becomes the title
    ''' prefix and PackOrderID. Returns three strings: title, new report ID and format; all stay
    ''' Nothing on any early exit or cancel.
    ''' </summary>
    Public Function AddReport(ByVal nCount As Integer, ByVal sFile As String, Optional ByVal nPackID As Integer = 99999) As String()
        Dim RetMe(2) As String
        Dim oReport As New clsMarsReport
        Dim oItem As ListViewItem
        Dim I As Integer
        Dim sSQL As String


        Me.PackID = nPackID

        ' When _CheckScheduleCount fails, or no file is given, the dialog is never shown and the
        ' caller gets an array of Nothing values.
        If _CheckScheduleCount() = False Then Return RetMe

        If sFile.Length = 0 Then Return RetMe

        ' The ID is created before the dialog opens so child dialogs (parameters, subreports,
        ' logins, format options) save under it.
        Me.ReportID = clsMarsData.CreateDataID("", "")

        Dim packageReportID As Integer = Me.ReportID

        Try
            Dim orig_file As String = sFile

            ' The UNC form of the path is tried first; if Crystal cannot open it, the original
            ' path is used and shown instead.
            Dim sPath As String = _CreateUNC(sFile)

            ' Sets the global gPath to the report's folder.
            gPath = GetDirectory(sFile)

            Me.txtDBLocation.Text = sPath

            Try
                Me.oRpt = MarsGlobal.oApp.OpenReport(sPath)
            Catch ex As Exception
                Me.oRpt = MarsGlobal.oApp.OpenReport(orig_file)

                sPath = orig_file
                Me.txtDBLocation.Text = sPath

            End Try

            MarsGlobal.greportItem = Me.oRpt

            Me.txtReportName.Text = Me.oRpt.ReportTitle
            Me.txtReportName.Focus()
            Me.lsvParameters.Items.Clear()
            Me.txtFormula.Text = Me.oRpt.RecordSelectionFormula

            Try

                ' Items get a name and DiscreteOrRangeKind in Tag but no value column;
                ' cmdOK_Click's SubItems(1) then throws, and its Catch treats that as a blank
                ' parameter.
                If Me.oRpt.ParameterFields.Count > 0 Then
                    For Each ooo As ParameterFieldDefinition In Me.oRpt.ParameterFields
                        oItem = Me.lsvParameters.Items.Add(ooo.ParameterFieldName)
                        oItem.Tag = ooo.DiscreteOrRangeKind
                    Next
                End If

            Catch

            End Try

            Dim oSections As Sections

            oSections = Me.oRpt.Sections

            Me.lsvSections.Items.Clear()

            ' Snapshot of every section's Suppress flag, e.g. three sections give indexes 0 to 2
            ' for sections 1 to 3.
            ReDim Me.ReportRestore(oSections.Count - 1)

            For I = 1 To oSections.Count
                Me.lsvSections.Items.Add("Section" & I)

                Me.ReportRestore(I - 1) = oSections(I).Suppress

            Next

            ' nPackID and nSmartID are 0 and m_isPackage is False, the same values EditReport
            ' gives ucDest.
            If Me.ucDest IsNot Nothing Then
                Me.ucDest.nReportID = packageReportID
                Me.ucDest.nPackID = 0
                Me.ucDest.nSmartID = 0
                Me.ucDest.m_isPackage = False
            End If

            Me.cmdOK.Enabled = True
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then
            ' Cleared here so the form can be reused by a later call.
            UserCancel = False
            Return RetMe
        End If

        Dim nPackageID As Integer = nPackID
        Dim nReportID As Integer = Me.ReportID
        Dim sDestination As String

        ' Column list; the values built below must follow exactly this order.
        sSQL = "ReportID,PackID,DatabasePath,ReportName,Parent,ReportTitle,Retry,SelectionFormula,Owner,RptUserID," & _
                "RptPassword,RptServer,RptDatabase,UseLogin,UseSavedData,CachePath,AutoRefresh,PackOrderID,RptDatabaseType"

        With Me.UcLogin
            ' Parent and Retry are fixed at 0, Owner is the global gUser, CachePath is whatever
            ' CacheReport returns for the chosen file, and PackOrderID is nCount.
            sDestination = nReportID & "," & nPackID & "," & _
                "'" & SQLPrepare(Me.txtDBLocation.Text) & "'," & _
                    "'" & SQLPrepare(Me.txtReportName.Text) & "'," & _
                    0 & "," & _
                    "'" & IIf(Me.m_EventReport = False, nCount & ":" & SQLPrepare(Me.txtReportName.Text), SQLPrepare(Me.txtReportName.Text)) & "'," & _
                    0 & "," & _
                    "'" & SQLPrepare(Me.txtFormula.Text) & "'," & _
                    "'" & SQLPrepare(gUser) & "'," & _
                    "'" & SQLPrepare(Me.UcLogin.txtUserID.Text) & "'," & _
                    "'" & SQLPrepare(_EncryptDBValue(Me.UcLogin.txtPassword.Text)) & "'," & _
                    "'" & SQLPrepare(Me.UcLogin.txtServer.Text) & "'," & _
                    "'" & SQLPrepare(Me.UcLogin.txtDatabase.Text) & "'," & _
                    Convert.ToInt32(Me.UcLogin.chkLogin.Checked) & "," & _
                    Convert.ToInt32(Me.chkSavedData.Checked) & "," & _
                    "'" & SQLPrepare(oReport.CacheReport(Me.txtDBLocation.Text)) & "'," & _
                Convert.ToInt32(Me.chkAutorefresh.Checked) & "," & _
                nCount & "," & _
                "'" & SQLPrepare(.cmbDatabaseType.Text) & "'"

        End With

        sSQL = "INSERT INTO ReportAttr(" & sSQL & ") VALUES (" & sDestination & ")"


        ' The PackagedReportAttr row is inserted only when the ReportAttr insert reports success.
        If clsMarsData.WriteData(sSQL, True, False) = True Then

            'insert packaged report attributes
            sSQL = "AttrID,PackID,ReportID,OutputFormat,CustomExt,AppendDateTime,DateTimeFormat,CustomName,Status,DisabledDate,AdjustStamp"

            ' Gets its own CreateDataID for AttrID; DisabledDate is set to the current time.
            sDestination = clsMarsData.CreateDataID("", "") & "," & nPackID & "," & nReportID & "," & _
            "'" & SQLPrepare(Me.cmbFormat.Text) & "'," & _
            "'" & SQLPrepare(Me.txtCustomExt.Text) & "'," & _
            Convert.ToInt32(chkAppendDateTime.Checked) & "," & _
            "'" & SQLPrepare(Me.cmbDateTime.Text) & "'," & _
            "'" & SQLPrepare(Me.txtCustomName.Text) & "'," & _
            Convert.ToInt32(Me.chkStatus.Checked) & "," & _
            "'" & ConDateTime(Date.Now) & "'," & _
            Me.txtAdjustStamp.Value

            sSQL = "INSERT INTO PackagedReportAttr(" & sSQL & ") VALUES (" & sDestination & ")"

            clsMarsData.WriteData(sSQL, True, False)

        End If

        'update the report option to be linked to this report

        sSQL = "UPDATE ReportOptions SET ReportID = " & nReportID & ",DestinationID = 0 WHERE ReportID = 99999 OR (ReportID = " & nReportID & " AND DestinationID = 99999)"
        ' The format-options dialog is opened with 99999 as an argument, so ReportOptions rows
        ' still keyed by 99999 are moved to the new report with DestinationID 0. These updates run
        ' even when the inserts above failed.
        clsMarsData.WriteData(sSQL, False, False)

        'update subreport parameters
        sSQL = "UPDATE SubReportParameters SET ReportID = " & nReportID & " WHERE ReportID = 99999"
        clsMarsData.WriteData(sSQL, True, False)

        'update subreport login details
        sSQL = "UPDATE SubReportLogin SET ReportID = " & nReportID & " WHERE ReportID = 99999"
        clsMarsData.WriteData(sSQL, True, False)

        ' StampAttr rows with ForeignID 99999 are moved to the new report the same way.
        clsMarsData.WriteData("UPDATE StampAttr SET ForeignID =" & nReportID & " WHERE ForeignID=99999", True, False)

        If Me.chkBursting.Checked = True Then

            ' Same numbering as EditReport: list position plus 1 is the SectionNo.
            For I = 0 To Me.lsvSections.Items.Count - 1

                Dim suppress As Boolean = Not Me.lsvSections.Items(I).Checked
                sSQL = "INSERT INTO CustomSections (ReportID,SectionNo,Suppress) VALUES (" & nReportID & "," & I + 1 & "," & _
                Convert.ToInt32(suppress) & ")"

                clsMarsData.WriteData(sSQL, True, False)
            Next
        End If

        RetMe(0) = IIf(Me.m_EventReport = False, nCount & ":" & Me.txtReportName.Text, Me.txtReportName.Text)
        ' The Integer ID is stored in the String array as text.
        RetMe(1) = nReportID
        RetMe(2) = Me.cmbFormat.Text

        clsMarsAudit._LogAudit(Me.txtReportName.Text, clsMarsAudit.ScheduleType.PACKED, clsMarsAudit.AuditAction.CREATE)

        Return RetMe

    End Function

    ''' <summary>
    ''' Validates in a fixed order and stops at the first failure with an ErrProv mark, leaving the
    ''' dialog open. Passing all checks closes the form with UserCancel cleared, so the caller
    ''' saves.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim oItem As ListViewItem

        If Me.txtReportName.Text = "" Then
            Me.ErrProv.SetError(Me.txtReportName, "Please provide a name for this report")
            Me.txtReportName.Focus()
            Return
        ElseIf Me.txtDBLocation.Text = "" Then
            Me.ErrProv.SetError(Me.txtDBLocation, "Please select the Access database containing the report")
            Me.txtDBLocation.Focus()
            Return

        ElseIf Me.cmbFormat.Text = "" And Me.m_EventReport = False Then
            Me.ErrProv.SetError(Me.cmbFormat, "Please select the output format")
            Me.cmbFormat.Focus()
            Return

        ElseIf Me.optCustomName.Checked = True And Me.txtCustomName.Text = "" Then

            Me.ErrProv.SetError(Me.txtCustomName, "Please specify the custom output name")
            Me.txtCustomName.Focus()
            Return

        ElseIf Me.chkCustomExt.Checked = True And Me.txtCustomExt.Text = "" Then

            Me.ErrProv.SetError(Me.txtCustomExt, "Please specify the custom extenstion")
            Me.txtCustomExt.Focus()
            Return

        ElseIf Me.chkAppendDateTime.Checked = True And Me.cmbDateTime.Text = "" Then

            Me.ErrProv.SetError(Me.cmbDateTime, "Please select a date/time format")
            Me.cmbDateTime.Focus()
            Return
        End If

        ' With login on, both user ID and password are required, marked on the user control's own
        ' error provider.
        If Me.UcLogin.chkLogin.Checked = True Then
            With Me.UcLogin
                If .txtUserID.Text.Length = 0 Then
                    .ep.SetError(.txtUserID, "Please provide the database userid")
                    .txtUserID.Focus()
                    ' Index 3 is the Report Options tab when the Naming tab is present.
                    Me.tbPack.SelectedTab = Me.tbPack.TabPages(3)
                    Return
                ElseIf .txtPassword.Text.Length = 0 Then
                    .ep.SetError(.txtPassword, "Please provide the password")
                    .txtPassword.Focus()
                    Me.tbPack.SelectedTab = Me.tbPack.TabPages(3)
                    Return
                End If
            End With
        End If

        If Me.m_EventReport = True Then

            If Not Me.ucDest Is Nothing Then

                ' Event reports need at least one destination; index 4 is the Destination tab
                ' added by AddDestinationPage.
                If Me.ucDest.lsvDestination.Items.Count = 0 Then
                    Me.ErrProv.SetError(Me.ucDest.lsvDestination, "Please add a destination for this report")
                    Me.tbPack.SelectedTab = Me.tbPack.TabPages(4)
                    Return
                End If
            End If
        End If

        For Each oItem In Me.lsvParameters.Items

            Try
                ' Answering No moves on to the next item, so each further blank value asks again.
                If oItem.SubItems(1).Text.Length = 0 Then
                    Dim res As DialogResult

                    res = MessageBox.Show("One or more parameters has been left blank. Edit the parameters?", Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If res = Windows.Forms.DialogResult.Yes Then
                        Me.cmdParameters_Click(sender, e)
                        Return
                    End If
                End If
            Catch
                Dim res As DialogResult

                res = MessageBox.Show("One or more parameters has been left blank. Edit the parameters?", Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If res = Windows.Forms.DialogResult.Yes Then
                    Me.cmdParameters_Click(sender, e)
                    Return
                End If
            End Try

        Next


        ' Closing ends ShowDialog in EditReport or AddReport, which then write to the database.
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The flag must be set before Close so the caller sees it when ShowDialog returns.
        UserCancel = True
        Me.Close()
    End Sub

    Private Sub txtReportName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtReportName.TextChanged
        Try
            oErr.ResetError(sender, Me.ErrProv)

            If Me.optNaming.Checked = True Then
                If Me.cmbFormat.Text.Length > 0 Then
                    ' Default name is the report name plus the extension inside the format text,
                    ' e.g. "Sales" and "Acrobat Format (*.pdf)" split on '*' to ".pdf)", drop ')'
                    ' and give "Sales.pdf".
                    Me.txtDefault.Text = Me.txtReportName.Text & Me.cmbFormat.Text.Split("*")(1).Replace(")", String.Empty).Trim
                End If
            Else
                ' With custom naming selected the preview shows the bare report name.
                Me.txtDefault.Text = Me.txtReportName.Text
            End If

            If Me.ucDest IsNot Nothing Then
                ' Keeps the destination page's title in step with the name box.
                Me.ucDest.sReportTitle = Me.txtReportName.Text
            End If
        Catch : End Try
    End Sub

    Private Sub txtCustomName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomName.TextChanged
        oErr.ResetError(sender, Me.ErrProv)
    End Sub

    Private Sub txtCustomExt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomExt.TextChanged
        oErr.ResetError(sender, Me.ErrProv)
    End Sub

    Private Sub cmbDateTime_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDateTime.SelectedIndexChanged
        oErr.ResetError(sender, Me.ErrProv)
    End Sub

    Private Sub cmbDateTime_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDateTime.Click
        oErr.ResetError(sender, Me.ErrProv)
    End Sub

    Private Sub cmdDBLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDBLoc.Click

    End Sub

    Private Sub optCustomName_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCustomName.CheckedChanged
        If Me.optCustomName.Checked = True Then
            Me.txtCustomName.Enabled = True

            ' Custom naming blanks the default preview; optNaming_CheckedChanged rebuilds it when
            ' switched back.
            Me.txtDefault.Text = String.Empty

        Else
            Me.txtCustomName.Enabled = False
            ' Switching away clears the custom name, so the save writes an empty CustomName and
            ' EditReport then selects default naming.
            Me.txtCustomName.Text = ""
        End If
    End Sub

    Private Sub chkCustomExt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCustomExt.CheckedChanged
        If Me.chkCustomExt.Checked = True Then
            Me.txtCustomExt.Enabled = True

        Else
            Me.txtCustomExt.Enabled = False
            ' The text is cleared so an unticked box saves an empty CustomExt, which EditReport
            ' reads back as unticked.
            Me.txtCustomExt.Text = ""
        End If

    End Sub

    Private Sub chkAppendDateTime_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAppendDateTime.CheckedChanged
        If Me.chkAppendDateTime.Checked = True Then
            Me.cmbDateTime.Enabled = True

            Dim oUI As New clsMarsUI

            ' Fills the format from the DefDateTimeStamp registry setting, or blank when none is
            ' stored.
            Me.cmbDateTime.Text = oUI.ReadRegistry("DefDateTimeStamp", "", False, "")

            Me.txtAdjustStamp.Enabled = True

        Else
            Me.cmbDateTime.Enabled = False
            Me.cmbDateTime.Text = ""

            Me.txtAdjustStamp.Enabled = False
            ' Turning date/time off also resets the day offset, so 0 is saved.
            Me.txtAdjustStamp.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Opens frmParameters with the current names, values and types, with the double-clicked
    ''' parameter passed as the one to edit, and copies the returned values back into the list by
    ''' position.
    ''' </summary>
    Private Sub lsvParameters_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvParameters.DoubleClick
        If lsvParameters.Items.Count = 0 Then Return

        Dim frm As New frmParameters
        ' 1-based report field index that moves alongside the 0-based list index.
        Dim I As Integer = 1
        Dim sVal() As String

        frm.eventID = Me.PackID
        frm.oRpt = Me.oRpt
        ReDim frm.sParName(lsvParameters.Items.Count - 1)
        ReDim frm.sParValue(lsvParameters.Items.Count - 1)
        ReDim frm.sParType(lsvParameters.Items.Count - 1)
        ReDim frm.sParValue2(lsvParameters.Items.Count - 1)

        For Each oItem As ListViewItem In lsvParameters.Items
            frm.sParName(oItem.Index) = oItem.Text

            Try
                If oItem.SubItems(1) Is Nothing = False Then
                    ' Discrete values pass through whole; a range value "low|high" is split into
                    ' sParValue and sParValue2.
                    If Me.oRpt.ParameterFields(I).DiscreteOrRangeKind = CRDiscreteOrRangeKind.crDiscreteValue Then
                        frm.sParValue(oItem.Index) = oItem.SubItems(1).Text
                    ElseIf Me.oRpt.ParameterFields(I).DiscreteOrRangeKind = CRDiscreteOrRangeKind.crRangeValue Then
                        frm.sParValue(oItem.Index) = oItem.SubItems(1).Text.Split("|")(0)
                        frm.sParValue2(oItem.Index) = oItem.SubItems(1).Text.Split("|")(1)

                    End If
                End If
            Catch
                ' A failed lookup, or a range value with no '|', leaves this parameter's value
                ' blank.
                frm.sParValue(oItem.Index) = String.Empty
            End Try

            frm.sParType(oItem.Index) = oItem.Tag

            I += 1
        Next

        sVal = frm.SetParameters(Me.ReportID, Me.lsvParameters.SelectedItems(0).Text)

        ' Nothing leaves every value as it was.
        If sVal Is Nothing Then Return

        For I = 0 To Me.lsvParameters.Items.Count - 1
            Dim oItem As ListViewItem = Me.lsvParameters.Items(I)

            Try

                ' For items without a value column the SubItems(1) indexer throws, and the Catch
                ' adds the column instead.
                If oItem.SubItems(1) Is Nothing = True Then
                    oItem.SubItems.Add(sVal(I))
                Else
                    oItem.SubItems(1).Text = sVal(I)
                End If
            Catch
                oItem.SubItems.Add(sVal(I))
            End Try
        Next
    End Sub


    Private Sub frmPackedReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)

        ' Puts the caret in the name box when the dialog opens.
        Me.txtReportName.Focus()
    End Sub

    Private Sub cmdAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvanced.Click

        Dim oReport As New frmReportAdvanced
        Dim sFormula As String

        oReport.oRpt = Me.oRpt

        ' Edits the selection formula against oRpt; a Nothing result leaves the formula unchanged.
        sFormula = oReport.GetFormula(Me.txtFormula.Text, False, Nothing)

        If sFormula Is Nothing = False Then
            Me.txtFormula.Text = sFormula
        End If
    End Sub

    ''' <summary>
    ''' Same as the double-click path but with no parameter preselected; it also runs when
    ''' cmdOK_Click finds a blank value.
    ''' </summary>
    Private Sub cmdParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParameters.Click
        Dim frm As New frmParameters
        Dim I As Integer = 1
        Dim sVal() As String

        frm.eventID = Me.m_eventID
        frm.oRpt = Me.oRpt

        ' A report with no listed parameters only gets a message.
        If Me.lsvParameters.Items.Count = 0 Then
            MessageBox.Show("This report does not have any parameters", Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Return
        End If

        ReDim frm.sParName(Me.lsvParameters.Items.Count - 1)
        ReDim frm.sParValue(Me.lsvParameters.Items.Count - 1)
        ReDim frm.sParValue2(Me.lsvParameters.Items.Count - 1)
        ReDim frm.sParType(Me.lsvParameters.Items.Count - 1)

        For Each oItem As ListViewItem In lsvParameters.Items
            frm.sParName(oItem.Index) = oItem.Text

            Try
                If oItem.SubItems(1) Is Nothing = False Then
                    If Me.oRpt.ParameterFields(I).DiscreteOrRangeKind = CRDiscreteOrRangeKind.crDiscreteValue Then
                        frm.sParValue(oItem.Index) = oItem.SubItems(1).Text
                    ElseIf Me.oRpt.ParameterFields(I).DiscreteOrRangeKind = CRDiscreteOrRangeKind.crRangeValue Then
                        frm.sParValue(oItem.Index) = oItem.SubItems(1).Text.Split("|")(0)
                        frm.sParValue2(oItem.Index) = oItem.SubItems(1).Text.Split("|")(1)
                    End If
                End If
            Catch
                frm.sParValue(oItem.Index) = String.Empty
            End Try


            frm.sParType(oItem.Index) = oItem.Tag

            I += 1
        Next

        ' The returned array lines up with the list, one value per item.
        sVal = frm.SetParameters(Me.ReportID, "")

        If sVal Is Nothing Then Return

        For I = 0 To Me.lsvParameters.Items.Count - 1
            Dim oItem As ListViewItem = Me.lsvParameters.Items(I)

            Try

                If oItem.SubItems(1) Is Nothing Then
                    oItem.SubItems.Add(sVal(I))
                Else
                    oItem.SubItems(1).Text = sVal(I)
                End If
            Catch
                oItem.SubItems.Add(sVal(I))
            End Try
        Next
    End Sub

    Private Sub txtCustomName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomName.GotFocus
        ' Remembers which field the shared context menu should act on.
        Me.oField = Me.txtCustomName
    End Sub

    Private Sub txtCustomExt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomExt.GotFocus
        Me.oField = Me.txtCustomExt
    End Sub

    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        ' With oField still Nothing, On Error Resume Next turns this and the other menu commands
        ' into no-ops.
        On Error Resume Next
        Me.oField.Undo()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        On Error Resume Next
        Me.oField.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        On Error Resume Next
        Me.oField.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        On Error Resume Next
        Me.oField.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        On Error Resume Next
        ' Deletes only the selected text, as the Delete key does.
        Me.oField.SelectedText = String.Empty
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        On Error Resume Next
        Me.oField.SelectAll()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        On Error Resume Next
        ' GetConstants receives this form and the event context; PackID doubles as the inserter's
        ' event ID.
        Dim oInsert As New frmInserter(Me.PackID)

        oInsert.m_EventBased = Me.m_EventReport
        oInsert.m_EventID = Me.PackID

        oInsert.GetConstants(Me, Nothing)

    End Sub

    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next
        Dim oData As New frmDataItems
        ' The chosen item replaces the selection at the caret of the last focused field.
        Dim sVal As String = oData._GetDataItem(Me.m_eventID)

        Me.oField.SelectedText = sVal
    End Sub

    ''' <summary>
    ''' Also handles cmdProps.Click, so the button reopens the options for the current format.
    ''' </summary>
    Private Sub cmbFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFormat.SelectedIndexChanged, cmdProps.Click
        Dim sTitle As String

        Try
            If Me.optNaming.Checked = True And Me.cmbFormat.Text.Length > 0 Then
                ' Same extension rule as txtReportName_TextChanged; format text without '*' lands
                ' in the Catch and blanks the preview.
                Me.txtDefault.Text = Me.txtReportName.Text & Me.cmbFormat.Text.Split("*")(1).Replace(")", String.Empty).Trim
            End If
        Catch
            Me.txtDefault.Text = String.Empty
        End Try

        ' The custom name, when present, is the title passed to the Excel formats; other formats
        ' get an empty title.
        If Me.txtCustomName.Text.Length = 0 Then
            sTitle = Me.txtReportName.Text
        Else
            sTitle = Me.txtCustomName.Text
        End If

        Dim frm As frmRptOptions

        ' EditReport sets cmbFormat.Text before the form is shown, so this guard keeps the options
        ' dialog from opening during loading.
        If Me.Visible = True Then
            frm = New frmRptOptions

            ' Only the formats listed open an options dialog; the others, such as Crystal Reports
            ' or XML, only refresh the default name.
            Select Case Me.cmbFormat.Text
                Case "Acrobat Format (*.pdf)"

                    ' The first argument is the format text before '(', e.g. "Acrobat Format";
                    ' 99999 is the same value AddReport later re-keys in ReportOptions.
                    frm.ReportOptions(Me.cmbFormat.Text.Split("(")(0).Trim, "Packed", Me.oRpt, Me.ReportID, 99999, False, "", False)

                Case "CSV (*.csv)"
                    frm.ReportOptions(Me.cmbFormat.Text.Split("(")(0).Trim, "Packed", Me.oRpt, Me.ReportID, 99999, False, "", False)

                Case "HTML (*.htm)"
                    frm.ReportOptions(Me.cmbFormat.Text.Split("(")(0).Trim, "Packed", Me.oRpt, Me.ReportID, 99999, False, "", False)
                Case "MS Excel - Data Only (*.xls)"

                    frm.ReportOptions(Me.cmbFormat.Text.Split("(")(0).Trim, "Packed", Me.oRpt, Me.ReportID, 99999, False, sTitle, False)

                Case "MS Excel 97-2000 (*.xls)"

                    frm.ReportOptions(Me.cmbFormat.Text.Split("(")(0).Trim, "Packed", Me.oRpt, Me.ReportID, 99999, False, sTitle, False)

                Case "MS Excel 7 (*.xls)", "MS Excel 8 (*.xls)"

                    frm.ReportOptions(Me.cmbFormat.Text.Split("(")(0).Trim, "Packed", Me.oRpt, Me.ReportID, 99999, False, sTitle, False)

                Case "MS Word (*.doc)"

                    frm.ReportOptions(Me.cmbFormat.Text.Split("(")(0).Trim, "Packed", Me.oRpt, Me.ReportID, 99999, False, "", False)
                Case "ODBC (*.odbc)"

                    frm.ReportOptions(Me.cmbFormat.Text.Split("(")(0).Trim, "Packed", Me.oRpt, Me.ReportID, 99999, False, "", False)
                Case "Rich Text Format (*.rtf)", "TIFF (*.tif)"

                    frm.ReportOptions(Me.cmbFormat.Text.Split("(")(0).Trim, "Packed", Me.oRpt, Me.ReportID, 99999, False, "", False)
                Case "Text (*.txt)"

                    frm.ReportOptions(Me.cmbFormat.Text.Split("(")(0).Trim, "Packed", Me.oRpt, Me.ReportID, 99999, False, "", False)
            End Select
        End If
    End Sub

    Private Sub optNaming_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNaming.CheckedChanged
        ' Rebuilds the default name preview that optCustomName_CheckedChanged blanked.
        If Me.optNaming.Checked = True And Me.cmbFormat.Text.Length > 0 Then
            Me.txtDefault.Text = Me.txtReportName.Text & Me.cmbFormat.Text.Split("*")(1).Replace(")", String.Empty).Trim
        End If
    End Sub

    Private Sub cmdSubReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubReports.Click
        Dim oSub As New clsSubReports

        If oSub.HasSubReports(Me.oRpt) = False Then
            MessageBox.Show("This report does not contain any subreports", Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If

        Dim oUI As New frmSubReports

        oUI.oRpt = Me.oRpt

        ' Subreport settings are kept under this report's ID and path.
        oUI._SetUpSubReports(Me.txtDBLocation.Text, Me.ReportID)
    End Sub

    ''' <summary>
    ''' Previews with the parsed selection formula and the section suppression chosen on the
    ''' Bursting tab.
    ''' </summary>
    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        Try

            Dim oPar As New clsMarsParser
            Dim I As Integer


            ' The formula is passed through clsMarsParser first and set on the shared oRpt, so it
            ' stays there for later previews.
            Me.oRpt.RecordSelectionFormula = oPar.ParseString(Me.txtFormula.Text, False, False)


            If Me.chkBursting.Checked = True Then

                For I = 0 To Me.lsvSections.Items.Count - 1
                    ' Section I+1 matches list item I; a checked item is shown.
                    Me.oRpt.Sections(I + 1).Suppress = Not Me.lsvSections.Items(I).Checked


                Next
            Else
                ' With bursting off, the snapshot taken when the section list was filled is put
                ' back; with an empty list nothing is restored.
                For I = 0 To Me.lsvSections.Items.Count - 1
                    Me.oRpt.Sections(I + 1).Suppress = Me.ReportRestore(I)
                Next
            End If


            Dim oTest As New frmPreview

            oTest.PreviewReport(Me.oRpt, True)


        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    Private Sub lsvParameters_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvParameters.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Previews with the login on the Report Options tab applied to every table, then per-table and
    ''' subreport logins stored under ReportID.
    ''' </summary>
    Private Sub cmdLoginTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoginTest.Click
        Try

            Dim oPar As New clsMarsParser
            Dim I As Integer

            Me.oRpt.RecordSelectionFormula = oPar.ParseString(Me.txtFormula.Text, False, False)

            Dim oTest As New frmPreview

            If Me.UcLogin.chkLogin.Checked = True Then
                ' Crystal tables are 1-based; the same user and password go to every table.
                For I = 1 To Me.oRpt.Database.Tables.Count

                    Dim temp As CRAXDRT.ConnectionProperties = Me.oRpt.Database.Tables.Item(I).ConnectionProperties

                    temp.Item("User ID").Value = Me.UcLogin.txtUserID.Text
                    temp.Item("Password").Value = Me.UcLogin.txtPassword.Text


                Next

            End If

            Dim oReport As New clsMarsReport

            ' Runs after the blanket login above, so any table login it applies takes precedence.
            oReport.SetTableLogin(Me.oRpt, Me.ReportID)

            Dim oSub As New clsSubReports

            oSub.SetSubReportLogin(Me.oRpt, Me.ReportID)

            oTest.PreviewReport(Me.oRpt, True)

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try

    End Sub

    Private Sub chkBursting_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkBursting.CheckedChanged
        ' The section list is usable only while bursting is on; off, its background matches the
        ' check box.
        Me.lsvSections.Enabled = Me.chkBursting.Checked

        If Me.lsvSections.Enabled = True Then
            Me.lsvSections.BackColor = Color.White
        Else
            Me.lsvSections.BackColor = Me.chkBursting.BackColor
        End If

        ' The list is filled from oRpt only once, the first time it is needed, and the original
        ' Suppress flags are saved with it.
        If Me.lsvSections.Items.Count = 0 Then
            Dim oSections As Sections = Me.oRpt.Sections

            Me.lsvSections.Items.Clear()

            ReDim Me.ReportRestore(oSections.Count - 1)

            For I As Integer = 1 To oSections.Count
                Me.lsvSections.Items.Add("Section" & I)

                Me.ReportRestore(I - 1) = oSections(I).Suppress

            Next
        End If
    End Sub

    ''' <summary>
    ''' Like cmdLoginTest_Click with the blanket login but without per-table or subreport logins,
    ''' and applying the section choices only when bursting is on.
    ''' </summary>
    Private Sub cmdBurstPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBurstPrev.Click
        Try
            Dim oPar As New clsMarsParser
            Dim I As Integer

            Me.oRpt.RecordSelectionFormula = oPar.ParseString(Me.txtFormula.Text, False, False)

            Dim oTest As New frmPreview

            If Me.UcLogin.chkLogin.Checked = True Then
                For I = 1 To Me.oRpt.Database.Tables.Count

                    Dim temp As CRAXDRT.ConnectionProperties = Me.oRpt.Database.Tables.Item(I).ConnectionProperties

                    temp.Item("User ID").Value = Me.UcLogin.txtUserID.Text
                    temp.Item("Password").Value = Me.UcLogin.txtPassword.Text

                Next
            End If

            If Me.chkBursting.Checked = True Then
                For I = 1 To Me.oRpt.Sections.Count
                    Try
                        ' A section without a matching list item throws here and keeps its current
                        ' flag.
                        Me.oRpt.Sections(I).Suppress = Not Me.lsvSections.Items(I - 1).Checked
                    Catch : End Try
                Next

            End If

            oTest.PreviewReport(Me.oRpt, True)
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    Private Sub cmdAdvancedLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvancedLogin.Click

        ' Per-table login needs ENTERPRISEPRO or higher; lower editions only see the upgrade
        ' prompt.
        If gnEdition < gEdition.ENTERPRISEPRO Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Return
        End If

        Try

            ' A report with no tables has nothing to log in to.
            If Me.oRpt.Database.Tables.Count = 0 Then
                MessageBox.Show("The selected report does not have any visible tables", Windows.Forms.Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If

            Dim oUI As New frmReportTables


            ' Per-table logins are kept under this report's ID.
            oUI.SetTableLogins(Me.oRpt, Me.ReportID)

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)

        End Try
    End Sub

    ''' <summary>
    ''' Replaces the parameter list with the report's own parameters, all blank, and resets the
    ''' selection formula to the report's.
    ''' </summary>
    Private Sub cmdRequery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRequery.Click
        Dim oResponse As DialogResult = MessageBox.Show("Requery the report for parameters? This is will delete your stored parameter values and custom record selection formula", Windows.Forms.Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If oResponse = Windows.Forms.DialogResult.No Then Return

        Dim oItem As ListViewItem

        Me.lsvParameters.Items.Clear()

        ' The DELETE runs at once, so cancelling the dialog afterwards does not bring the stored
        ' values back.
        clsMarsData.WriteData("DELETE FROM ReportParameter WHERE ReportID =" & Me.ReportID, True, False)

        For X As Integer = 1 To Me.oRpt.ParameterFields.Count
            oItem = Me.lsvParameters.Items.Add(Me.oRpt.ParameterFields(X).ParameterFieldName)
            ' Adds an empty value column so every item has SubItems(1); no type is put in Tag.
            oItem.SubItems.Add("")
        Next

        txtFormula.Text = oRpt.RecordSelectionFormula

    End Sub
End Class
