' Runs an eight-step wizard that builds a dynamic package schedule, with cmdNext_Click and
' cmdBack_Click moving nStep and swapping which Step panel is visible. While the wizard is open,
' this form and the dialogs it opens write rows under the working ID 99999 (PackID, ScheduleID or
' DestinationID). cmdFinish_Click inserts the PackageAttr and ScheduleAttr rows under freshly
' created IDs and then re-points those 99999 rows to them. If a checked write fails, it deletes
' what it had already inserted. cmdCancel_Click clears rows through CleanDB and deletes the listed
' reports' parameter rows. Steps 4 and 5 take a key parameter from the packaged reports' parameter
' fields and link it to a table column read through a DSN.
Imports galsazo.My.Crystal11

Public Class frmDynamicPackage
    Private oErr As New clsMarsUI
    ''' <summary>
    ''' Kept apart from the designer's ErrProv: steps 2, 4, 5 and 6 and the key-parameter handlers
    ''' put their errors here, so the TextChanged handlers that reset ErrProv do not clear them.
    ''' </summary>
    Private ep As New ErrorProvider
    Private oUI As New clsMarsUI
    ''' <summary>
    ''' Form-level data object used by cmdValidate_Click and cmbTable_SelectedIndexChanged to fill
    ''' the table and column combos; several methods declare a local of the same name that hides it.
    ''' </summary>
    Private oData As New clsMarsData
    ''' <summary>
    ''' Current wizard step, 1 to 8, matching the S1..S8 captions; cmdNext_Click raises it only
    ''' after the step's checks pass, and cmdBack_Click lowers it.
    ''' </summary>
    Private nStep As Integer
    ''' <summary>
    ''' Query returned by the advanced linking dialog. While it is empty, step 5 rejects
    ''' "&lt;Advanced&gt;". For any other value column, cmdFinish_Click overwrites it with a
    ''' generated SELECT DISTINCT.
    ''' </summary>
    Private sLink As String = String.Empty
    Private sFrequency As String
    ''' <summary>
    ''' Original texts of Label10, Label9 and Label15, captured on the first pass through step 2, so
    ''' that the "xxx" substitution is redone from the template each time the destination changes;
    ''' without them a second pass would find no "xxx" left to replace.
    ''' </summary>
    Private sLabel10 As String
    Private sLabel9 As String
    Private sLabel15 As String
    Private Const S1 As String = "Step 1: Package Setup"
    Private Const S2 As String = "Step 2: Schedule Setup"
    Private Const S3 As String = "Step 3: Add Reports into Package"
    Private Const S4 As String = "Step 4: Select Key Parameter"
    Private Const S5 As String = "Step 5: Linking"
    Private Const S6 As String = "Step 6: Destination Setup"
    Private Const S7 As String = "Step 7: Error Handling"
    Private Const S8 As String = "Step 8: Custom Tasks"

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' GetFolder returns a pair: index 0 is the folder path shown to the user and index 1 is the
    ''' value kept in Tag. cmdFinish_Click writes that Tag unquoted into PackageAttr.Parent and uses
    ''' it to find the "Folder:" tree node. An empty result or "Desktop" leaves the previous choice
    ''' unchanged.
    ''' </summary>
    Private Sub cmdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        Dim sFolder As String
        Dim oFolder As New frmFolders
        Dim Path(1) As String

        Path = oFolder.GetFolder("Please select the folder")

        sFolder = Path(0)

        If sFolder = "" Or sFolder = "Desktop" Then
            Exit Sub
        Else
            txtFolder.Text = sFolder
            txtFolder.Tag = Path(1)
        End If
    End Sub

    ''' <summary>
    ''' The edition check closes the form before anything is set up, and a failed schedule-count
    ''' check leaves without initialising the wizard. Otherwise the wizard starts at step 1, UcDest
    ''' is told it serves a dynamic package, and the folder is prefilled from gParent/gParentID when
    ''' both are set.
    ''' </summary>
    Private Sub frmPackWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If gnEdition < gEdition.ENTERPRISEPRO Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Me.Close()
            Exit Sub
        End If

        If _CheckScheduleCount() = False Then Exit Sub

        nStep = 1
        ucSet.cmbRpt.Text = 0
        UcDest.isPackage = True
        UcDest.isDynamic = True
        UcDest.nSmartID = Nothing
        ' An end date 100 years out keeps the default schedule open-ended unless the user changes
        ' it.
        ucSet.EndDate.Value = Now.AddYears(100)

        FormatForWinXP(Me)
        lblStep.Text = S1

        If MailType <> gMailType.MAPI Then mnuMAPI.Enabled = False

        If gParentID > 0 And gParent.Length > 0 Then
            txtFolder.Text = gParent
            txtFolder.Tag = gParentID
        End If

        Dim oData As New clsMarsData

        Step1.Visible = True
        Step1.BringToFront()

        ' The merge file-name boxes share the inserter menu, so constants and data items can be
        ' put into the PDF and Excel output names.
        txtMergePDF.ContextMenu = mnuInserter
        txtMergeXL.ContextMenu = mnuInserter

        ' Runs before this form writes any rows of its own.
        oData.CleanDB()

    End Sub

    Private Sub txtFolder_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFolder.TextChanged
        oErr.ResetError(sender, ErrProv)
    End Sub

#Region "Dynamic Package Setup"


    ''' <summary>
    ''' Shows the previous panel without validating anything and keeps whatever earlier steps wrote
    ''' to the database. Leaving step 8 restores the Next button and makes it the Enter key target
    ''' again. Reaching step 1 disables Back. On step 1, Case Else exits before the decrement, so
    ''' nStep never drops below 1.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click

        Select Case nStep
            Case 8

                Step8.Visible = False
                Step7.Visible = True
                Step7.BringToFront()
                lblStep.Text = S7
                cmdNext.Visible = True
                cmdFinish.Visible = False
                Me.AcceptButton = cmdNext
            Case 7
                Step7.Visible = False
                Step6.Visible = True
                Step6.BringToFront()
                lblStep.Text = S6
            Case 6
                Step6.Visible = False
                Step5.Visible = True
                Step5.BringToFront()
                lblStep.Text = S5
            Case 5
                Step5.Visible = False
                Step4.Visible = True
                Step4.BringToFront()
                lblStep.Text = S4
            Case 4
                Step4.Visible = False
                Step3.Visible = True
                Step3.BringToFront()
                lblStep.Text = S3
            Case 3
                Step3.Visible = False
                Step2.Visible = True
                Step2.BringToFront()
                lblStep.Text = S2
            Case 2
                Step2.Visible = False
                Step1.Visible = True
                Step1.BringToFront()
                cmdBack.Enabled = False
                lblStep.Text = S1
            Case Else
                Exit Sub
        End Select

        nStep = nStep - 1

    End Sub

    ''' <summary>
    ''' Refills cmb with the parameter names of every report currently in the working package
    ''' (PackID 99999). It opens each report from its DatabasePath and keeps a name only once, and
    ''' only when its DiscreteOrRangeKind is 0. For example, two reports that both have a discrete
    ''' "Region" parameter give one "Region" entry. If the query returns no recordset, the combo is
    ''' left empty.
    ''' </summary>
    Public Sub _GetParameters(ByVal cmb As ComboBox)
        Dim oData As New clsMarsData
        Dim Rs As ADODB.Recordset
        Dim SQL As String
        Dim sPath As String

        SQL = "SELECT ReportID, DatabasePath FROM ReportAttr WHERE PackID = 99999"

        Rs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        cmb.Items.Clear()

        If Rs Is Nothing = False Then
            Do While Rs.EOF = False
                sPath = Rs("databasepath").Value

                Dim oRpt As CRAXDRT.Report
                Dim oParams As CRAXDRT.ParameterFieldDefinitions
                Dim oParam As CRAXDRT.ParameterFieldDefinition

                oRpt = oApp.OpenReport(sPath)

                ' greportItem is overwritten on every pass, so it ends up holding the last report
                ' opened.
                greportItem = oRpt

                oParams = oRpt.ParameterFields

                For Each oParam In oParams
                    ' IndexOf = -1 is the duplicate check across all reports; both conditions are
                    ' evaluated because And does not short-circuit.
                    If cmb.Items.IndexOf(oParam.ParameterFieldName) = -1 And oParam.DiscreteOrRangeKind = 0 Then
                        cmb.Items.Add(oParam.ParameterFieldName)
                    End If
                Next

                Rs.MoveNext()
            Loop

            Rs.Close()
        End If

    End Sub
    ''' <summary>
    ''' Each Case validates the current step. On the first failure it marks the control and exits
    ''' before nStep changes, so the user stays where they are. On success it hides the current
    ''' panel, shows the next one and sets the caption, and the shared increment at the end moves
    ''' nStep forward.
    ''' </summary>
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        'validation here. In a way I want to pass the funtionality into its respective
        'class

        Dim oData As New clsMarsData

        Select Case nStep
            Case 1

                ' Checks run in order and only the first failure is reported: empty name, then no
                ' folder, then a name already used in PackageAttr.PackageName.
                If txtName.Text = "" Then
                    ErrProv.SetError(txtName, "Please provide a name for this schedule")
                    txtName.Focus()
                    Exit Sub
                ElseIf txtFolder.Text = "" Then
                    ErrProv.SetError(cmdLoc, "Please select the destination folder")
                    cmdLoc.Focus()
                    Exit Sub

                ElseIf clsMarsData.IsDuplicate("PackageAttr", "PackageName", txtName.Text, True) = True Then
                    ErrProv.SetError(txtName, "A package schedule already exist with this name")
                    txtName.Focus()
                    Exit Sub
                Else
                    Step1.Visible = False
                    Step2.Visible = True
                    lblStep.Text = S2
                    cmdBack.Enabled = True
                End If
            Case 2

                If ucSet.Validate = False Then Exit Sub

                If cmbDestination.Text.Length = 0 Then
                    ep.SetError(cmbDestination, "Please select the schedule destination.")
                    cmbDestination.Focus()
                    Exit Sub
                End If

                ' Captured only once per form, the first time step 2 passes.
                If sLabel10 Is Nothing Then
                    sLabel10 = Label10.Text
                    sLabel9 = Label9.Text
                    sLabel15 = Label15.Text
                End If

                ' Restores the templates so that, for example, going back and switching from Email
                ' to Printer yields "printer" rather than text already altered to "email address".
                Label10.Text = sLabel10
                Label9.Text = sLabel9
                Label15.Text = sLabel15

                ' Destination text not listed here leaves the "xxx" templates as they are.
                Select Case cmbDestination.Text
                    Case "Email"
                        Label10.Text = Label10.Text.Replace("xxx", "email address")
                        Label9.Text = Label9.Text.Replace("xxx", "email address")
                        Label15.Text = Label15.Text.Replace("xxx", "email address")
                    Case "Printer"
                        Label10.Text = Label10.Text.Replace("xxx", "printer")
                        Label9.Text = Label9.Text.Replace("xxx", "printer")
                        Label15.Text = Label15.Text.Replace("xxx", "printer")
                    Case "Disk"
                        Label10.Text = Label10.Text.Replace("xxx", "directory")
                        Label9.Text = Label9.Text.Replace("xxx", "directory")
                        Label15.Text = Label15.Text.Replace("xxx", "directory")
                    Case "FTP"
                        Label10.Text = Label10.Text.Replace("xxx", "FTP server")
                        Label9.Text = Label9.Text.Replace("xxx", "FTP server")
                        Label15.Text = Label15.Text.Replace("xxx", "FTP server")
                    Case "Fax"
                        Label10.Text = Label10.Text.Replace("xxx", "fax number")
                        Label9.Text = Label9.Text.Replace("xxx", "fax number")
                        Label15.Text = Label15.Text.Replace("xxx", "fax number")
                    Case "SMS"
                        Label10.Text = Label10.Text.Replace("xxx", "cell phone number")
                        Label9.Text = Label9.Text.Replace("xxx", "cell phone number")
                        Label15.Text = Label15.Text.Replace("xxx", "cell phone number")
                End Select

                Step2.Visible = False
                Step3.Visible = True
                lblStep.Text = S3
            Case 3
                ' Step 3 needs at least one report, an output name for each merge option that is
                ' checked, and a stamp format when date-time stamping is on.
                If lsvReports.Items.Count = 0 Then
                    ep.SetError(lsvReports, "Please add at least one report for the dynamic package")
                    lsvReports.Focus()
                    Exit Sub
                ElseIf chkMergePDF.Checked = True And txtMergePDF.Text.Length = 0 Then
                    ErrProv.SetError(txtMergePDF, "Please enter the name of the resulting PDF file")
                    txtMergePDF.Focus()
                    Exit Sub
                ElseIf chkMergeXL.Checked = True And txtMergeXL.Text.Length = 0 Then
                    ErrProv.SetError(txtMergeXL, "Please enter the name of the resulting Excel file")
                    txtMergeXL.Focus()
                    Exit Sub
                ElseIf chkDTStamp.Checked = True And cmbDateTime.Text.Length = 0 Then
                    ErrProv.SetError(cmbDateTime, "Please select the datetime stamp")
                    cmbDateTime.Focus()
                    Exit Sub
                End If

                ' The key list is rebuilt from the current reports every time step 3 is passed, so
                ' adding or removing reports and coming back refreshes the choices.
                _GetParameters(cmbKey)

                Step3.Visible = False
                Step4.Visible = True
                lblStep.Text = S4
            Case 4
                If cmbKey.Text.Length = 0 Then
                    ep.SetError(cmbKey, "Please select the key parameter")
                    cmbKey.Focus()
                    Exit Sub
                ElseIf optStatic.Checked = False And optDynamic.Checked = False Then
                    ep.SetError(optStatic, "Please select how the key parameter is populated")
                    Exit Sub
                Else

                    Step4.Visible = False
                    Step5.Visible = True
                    lblStep.Text = S5
                End If
            Case 5
                ' With a static destination, all linking checks are skipped; otherwise table, key
                ' column and value column are required, and "<Advanced>" also needs the query that
                ' cmbValue_SelectedIndexChanged stores in sLink.
                If chkStaticDest.Checked = False Then
                    If cmbTable.Text.Length = 0 Then
                        ep.SetError(cmbTable, "Please select the table that holds the value that must match the key parameter")
                        cmbTable.Focus()
                        Exit Sub
                    ElseIf cmbColumn.Text.Length = 0 Then
                        ep.SetError(cmbColumn, "Please select the column that holds the value that must match the key parameter")
                        cmbColumn.Focus()
                        Exit Sub
                    ElseIf cmbValue.Text.Length = 0 Then
                        ep.SetError(cmbValue, "Please select the column that will provide the report destination")
                        cmbValue.Focus()
                        Exit Sub
                    ElseIf cmbValue.Text = "<Advanced>" And sLink = String.Empty Then
                        ep.SetError(cmbValue, "Please set up the query for the value")
                        cmbValue.Focus()
                        Exit Sub
                    End If
                End If

                Step5.Visible = False
                Step6.Visible = True
                lblStep.Text = S6

                ' Opens UcDest's add-destination dialog straight away each time step 6 is entered
                ' from step 5.
                UcDest.cmdAdd_Click(sender, e)
            Case 6
                ' Step 6 cannot be left until UcDest lists at least one destination.
                If UcDest.lsvDestination.Items.Count = 0 Then
                    ep.SetError(UcDest.lsvDestination, "Please add a destination for the schedule")
                    Exit Sub
                Else

                    Step6.Visible = False
                    Step7.Visible = True
                    lblStep.Text = S7

                End If
            Case 7

                ' An alert recipient is required only when blank-report checking is on and one of
                ' the two alert options is chosen; Ignore needs nothing.
                If UcBlank.chkBlankReport.Checked = True Then
                    If UcBlank.optAlert.Checked = True Or UcBlank.optAlertandReport.Checked = True Then
                        If UcBlank.txtAlertTo.Text.Length = 0 Then
                            UcBlank.ep.SetError(UcBlank.txtAlertTo, "Please enter the alert recipient")
                            UcBlank.txtAlertTo.Focus()
                            Exit Sub
                        End If
                    End If
                End If

                Step7.Visible = False
                Step8.Visible = True
                lblStep.Text = S8
                ' The last step swaps Next for Finish and makes Finish the Enter key target;
                ' cmdBack_Click reverses this when leaving step 8.
                cmdNext.Visible = False
                cmdFinish.Visible = True
                Me.AcceptButton = cmdFinish
            Case Else
                Exit Sub
        End Select
        nStep = nStep + 1
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        oErr.ResetError(sender, ErrProv)
    End Sub


    ''' <summary>
    ''' Adds each chosen .rpt file through frmPackedReport.AddReport under PackID 99999, with an
    ''' order ID taken from the list's current contents. If a dialog returns an empty title, the
    ''' loop stops: reports added before that stay, and the remaining files are skipped. A cancelled
    ''' file dialog gives no file names and exits.
    ''' </summary>
    Private Sub cmdAddReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddReport.Click
        Dim oPack As frmPackedReport
        Dim sPath() As String = New String(2) {}
        Dim ofd As New OpenFileDialog

        Dim lsv As ListViewItem
        Dim sub_item As ListViewItem.ListViewSubItem
        Dim sFile As String

        With ofd
            .Title = "Please select the Crystal Reports to add to the package"
            .Filter = "Crystal Reports|*.rpt"
            .Multiselect = True
            ' Starts in the folder stored under the ReportsLoc registry value, falling back to the
            ' Samples folder under the application path.
            ofd.InitialDirectory = oUI.ReadRegistry("ReportsLoc", sAppPath & "Samples\", False, "")

            .ShowDialog()

            If .FileNames.Length = 0 Then Exit Sub
        End With

        For Each sFile In ofd.FileNames
            oPack = New frmPackedReport

            sPath = oPack.AddReport(NextOrderID(Me.lsvReports), sFile, 99999)

            If sPath(0) = "" Then Exit Sub

            lsv = New ListViewItem
            sub_item = New ListViewItem.ListViewSubItem

            ' The result array is title, report ID and output format. The title is expected as
            ' "order:title" by cmdUp_Click and cmdDown_Click, and the Tag's report ID is used by
            ' remove, edit, reorder and cancel.
            lsv.Text = sPath(0)
            lsv.Tag = sPath(1)
            sub_item.Text = sPath(2)
            lsv.SubItems.Add(sub_item)

            lsvReports.Items.Add(lsv)
        Next

    End Sub

#End Region
    ''' <summary>
    ''' Saves in a fixed order: the PackageAttr row under a new ID (nID), then ScheduleAttr under
    ''' another new ID (scheduleID), then re-points the 99999 rows of each dependent table to them.
    ''' Only the PackageAttr insert, the ScheduleAttr insert, the DestinationAttr update and the
    ''' ReportAttr update are checked; on failure, each removes the rows inserted so far and
    ''' re-enables Finish. Finish stays disabled while the save runs, so it cannot be clicked twice.
    ''' </summary>
    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        'ok we write the reports to the database
        Dim oData As clsMarsData = New clsMarsData
        Dim SQL As String
        Dim IsNew As Boolean
        Dim nID As Integer
        Dim scheduleID As Long
        Dim repeat As Integer
        Dim nOrderID As Integer = 1
        Dim sError As String = ""

        oErr.BusyProgress(10, "Saving package data...", False)
        Me.cmdFinish.Enabled = False

        nID = clsMarsData.CreateDataID("", "")

        ' Becomes the DynamicTasks column: 0 when optAll is checked, 1 otherwise.
        If optAll.Checked = True Then
            repeat = 0
        Else
            repeat = 1
        End If

        ' Check boxes are stored as 0/1 through Convert.ToInt32 (True gives 1). The literal 1
        ' fills the Dynamic column. The folder Tag goes in unquoted as Parent. cmbAssumeFail.Value
        ' is written whether or not chkAssumeFail is ticked.
        SQL = "INSERT INTO PackageAttr(PackID,PackageName,Parent,Retry,AssumeFail,CheckBlank,Owner,FailOnOne,MergePDF,MergeXL," & _
        "MergePDFName,MergeXLName,DateTimeStamp,StampFormat,Dynamic,StaticDest,DynamicTasks) " & _
        "VALUES(" & nID & "," & _
        "'" & SQLPrepare(txtName.Text) & "'," & _
        txtFolder.Tag & "," & _
        cmbRetry.Value & "," & _
        cmbAssumeFail.Value & "," & _
        Convert.ToInt32(UcBlank.chkBlankReport.Checked) & "," & _
        "'" & SQLPrepare(gUser) & "'," & _
        Convert.ToInt32(chkFailPackage.Checked) & "," & _
        Convert.ToInt32(chkMergePDF.Checked) & "," & _
        Convert.ToInt32(chkMergeXL.Checked) & "," & _
        "'" & SQLPrepare(txtMergePDF.Text) & "'," & _
        "'" & SQLPrepare(txtMergeXL.Text) & "'," & _
        Convert.ToInt32(chkDTStamp.Checked) & "," & _
        "'" & SQLPrepare(cmbDateTime.Text) & "'," & _
        1 & "," & _
        Convert.ToInt32(chkStaticDest.Checked) & "," & _
        repeat & _
        ")"

        ' Nothing else has been written yet at this point, so a failure only needs the progress
        ' bar reset.
        If clsMarsData.WriteData(SQL, True, False) = False Then
            oErr.BusyProgress(0, "Ready", True)
            cmdFinish.Enabled = True
            Exit Sub
        End If

        oErr.BusyProgress(30, "Saving schedule data...", False)

        'write the schedule data
        scheduleID = clsMarsData.CreateDataID("", "")

        ' NextRun joins the start date with the RunAt time; a start day D and a run time of 09:30
        ' give "D 09:30" through ConDate and ConTime. PackID = nID ties the schedule to the new
        ' package.
        With ucSet
            SQL = "INSERT INTO ScheduleAttr(ScheduleID,Frequency,StartDate," & _
                                   "EndDate,NextRun,StartTime,Repeat,RepeatInterval," & _
                                   "RepeatUntil,Status,PackID,Description,KeyWord,CalendarName) " & _
                                  "VALUES(" & scheduleID & ",'" & (.sFrequency) & "','" & _
                                  ConDateTime(.StartDate.Value) & "','" & _
                                  ConDateTime(.EndDate.Value) & "','" & ConDate(.StartDate.Value) & " " & ConTime(.RunAt.Value) & "','" & _
                                  .RunAt.Value.ToShortTimeString & "'," & Convert.ToInt32(.chkRepeat.Checked) & ",'" & (.cmbRpt.Text) & "','" & _
                                  .RepeatUntil.Value.ToShortTimeString & "'," & _
                                  Convert.ToInt32(.chkStatus.Checked) & "," & nID & ",'" & _
                                  SQLPrepare(txtDesc.Text) & "','" & SQLPrepare(txtKeyWord.Text) & "','" & SQLPrepare(.cmbCustom.Text) & "')"
        End With

        IsNew = clsMarsData.WriteData(SQL, True, False)

        ' Only PackageAttr exists at this point, so only it is deleted.
        If IsNew = False Then
            clsMarsData.WriteData("DELETE FROM PackageAttr WHERE PackID = " & nID, True, False)
            oErr.BusyProgress(0, "Ready", True)
            cmdFinish.Enabled = True
            Exit Sub
        End If

        ' The result of this write is not checked; the rows move to the new schedule ID either
        ' way.
        SQL = "UPDATE ScheduleOptions SET ScheduleID = " & scheduleID & " WHERE ScheduleID = 99999"
        clsMarsData.WriteData(SQL, True, False)

        oErr.BusyProgress(50, "Saving destination data...", False)

        'create the destination attributes
        IsNew = clsMarsData.WriteData("UPDATE DestinationAttr SET ReportID =0, SmartID =0, PackID = " & (nID) & " WHERE PackID = 99999", True, False)

        ' Options that frmRptOptions.PackageOptions recorded under 99999 move to the new package
        ' here; this write's result is not checked, and it runs before the DestinationAttr result
        ' in IsNew is tested.
        clsMarsData.WriteData("UPDATE PackageOptions SET PackID =" & nID & " WHERE PackID = 99999", True, False)

        If IsNew = False Then
            clsMarsData.WriteData("DELETE FROM PackageAttr WHERE PackID = " & nID, True, False)
            clsMarsData.WriteData("DELETE FROM ScheduleAttr WHERE PackID = " & nID, True, False)
            oErr.BusyProgress(0, "Ready", True)
            cmdFinish.Enabled = True
            Exit Sub
        Else

            oErr.BusyProgress(50, "Saving printers...", False)

            ' Custom-task rows are keyed by schedule, not package, so they follow scheduleID.
            SQL = "UPDATE Tasks SET ScheduleID = " & scheduleID & " WHERE ScheduleID = 99999"
            clsMarsData.WriteData(SQL, True, False)
        End If

        ' The BlankReportAlert row is written only when blank-report checking is on; its Type is
        ' the name of the chosen option.
        If UcBlank.chkBlankReport.Checked = True Then
            Dim sAction As String

            If UcBlank.optAlert.Checked = True Then
                sAction = "Alert"
            ElseIf UcBlank.optAlertandReport.Checked = True Then
                sAction = "AlertandReport"
            ElseIf UcBlank.optIgnore.Checked = True Then
                sAction = "Ignore"
            End If

            oErr.BusyProgress(70, "Saving error handling data...", False)

            SQL = "INSERT INTO BlankReportAlert(BlankID,[Type],[To],Msg,PackID,Subject) " & _
            "VALUES (" & _
            clsMarsData.CreateDataID("", "") & "," & _
            "'" & sAction & "'," & _
            "'" & SQLPrepare(UcBlank.txtAlertTo.Text) & "'," & _
            "'" & SQLPrepare(UcBlank.txtBlankMsg.Text) & "'," & _
            nID & "," & _
            "'" & SQLPrepare(UcBlank.txtSubject.Text) & "')"

            clsMarsData.WriteData(SQL, True, False)
        End If

        oErr.BusyProgress(90, "Saving reports data...", False)

        ' ReportAttr is the last checked write. On success the method saves the remaining rows,
        ' refreshes the view and closes the form. On failure it falls through to the cleanup after
        ' this block.
        SQL = "UPDATE ReportAttr SET PackID = " & nID & " WHERE PackID = 99999"

        If clsMarsData.WriteData(SQL, True, False) = True Then
            SQL = "UPDATE PackagedReportAttr SET PackID = " & nID & " WHERE PackID = 99999"
            clsMarsData.WriteData(SQL, True, False)

            ' ReportOptions rows are matched on DestinationID 99999 and set to 0, not to a new ID.
            clsMarsData.WriteData("UPDATE ReportOptions SET DestinationID =0 WHERE DestinationID =99999", True, False)

            ' The key-parameter row written by optStatic_Click moves to the package, with ReportID
            ' 0 because the key applies to the whole package.
            SQL = "UPDATE DynamicAttr SET PackID = " & nID & ", ReportID = 0 WHERE PackID = 99999"
            clsMarsData.WriteData(SQL, True, False)

            oErr.BusyProgress(95, "Saving dynamic queries...", False)
            'write the dynamic link
            Dim vals As String
            Dim flds As String
            ' For "<Advanced>", the DynamicLink row already stored under 99999 (the one
            ' cmdTest_Click reads) is only re-pointed. Otherwise any such row is deleted and a new
            ' one is built: with table Customers and value column Email, LinkSQL becomes "SELECT
            ' DISTINCT Customers.Email FROM Customers". ConString becomes "dsn|user|password", and
            ' KeyColumn and ValueColumn become table.column pairs.
            If cmbValue.Text = "<Advanced>" Then

                SQL = "UPDATE DynamicLink SET PackID = " & nID & ", ReportID = 0 WHERE PackID = 99999"
            Else
                clsMarsData.WriteData("DELETE FROM DynamicLink WHERE PackID = 99999", True, False)
                sLink = "SELECT DISTINCT " & cmbTable.Text & "." & cmbValue.Text & " FROM " & cmbTable.Text

                flds = "LinkID,PackID,LinkSQL,ConString,KeyColumn,KeyParameter,ValueColumn,ReportID"
                vals = clsMarsData.CreateDataID("", "") & "," & _
                nID & ",'" & _
                MarsCommon.SQLPrepare(sLink) & "','" & _
                MarsCommon.SQLPrepare(UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text) & "','" & _
                MarsCommon.SQLPrepare(cmbTable.Text & "." & cmbColumn.Text) & "','" & _
                SQLPrepare(cmbKey.Text) & "','" & _
                MarsCommon.SQLPrepare(cmbTable.Text & "." & cmbValue.Text) & "'," & _
                0

                SQL = "INSERT INTO DynamicLink (" & flds & ") VALUES (" & vals & ")"
            End If

            clsMarsData.WriteData(SQL, True, False)

            ' Users whose role is not administrator get the new package added to their own view.
            If gRole.ToLower <> "administrator" Then
                Dim oUser As New clsMarsUsers

                oUser.AssignView(nID, gUser, clsMarsUsers.enViewType.ViewPackage)
            End If

            oErr.BusyProgress(0, "Ready", True)

            ' From here on, errors while refreshing the main window or finding the folder node are
            ' ignored, so the form still closes.
            On Error Resume Next
            oErr.RefreshView(oWindow(nWindowCurrent))

            On Error Resume Next
            Dim foldCount As Int32 = txtFolder.Text.Split("\").GetUpperBound(0)
            Dim oTree As TreeView = oWindow(nWindowCurrent).tvFolders

            ' Finds the destination folder's node in the current window's folder tree by its
            ' "Folder:" key built from the Tag.
            oErr.FindNode("Folder:" & txtFolder.Tag, oTree, oTree.Nodes(0))

            Me.Close()
            Exit Sub
        End If

        ' Reached only when the ReportAttr update failed. It deletes the package, schedule,
        ' destination and blank-report rows written under nID and lets the user try Finish again.
        oErr.BusyProgress(0, "Ready", True)
        clsMarsData.WriteData("DELETE FROM PackageAttr WHERE PackID = " & nID, True, False)
        clsMarsData.WriteData("DELETE FROM ScheduleAttr WHERE PackID = " & nID, True, False)
        clsMarsData.WriteData("DELETE FROM DestinationAttr WHERE PackID = " & nID, True, False)
        clsMarsData.WriteData("DELETE FROM BlankReportAlert WHERE PackID =" & nID, True, False)
        cmdFinish.Enabled = True
    End Sub

    ''' <summary>
    ''' CleanDB runs first, then the ReportParameter rows of every listed report are deleted by
    ''' report ID; any error in that loop is swallowed so that the form always closes.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Dim oData As New clsMarsData
        Dim oItem As ListViewItem
        Dim SQL As String

        oData.CleanDB()

        Try
            For Each oItem In lsvReports.Items
                SQL = "DELETE FROM ReportParameter WHERE ReportID =" & oItem.Tag
                clsMarsData.WriteData(SQL, True, False)
            Next
        Catch : End Try

        Me.Close()

    End Sub

    ''' <summary>
    ''' Acts on the first selected report only. It deletes its working ReportAttr row and its
    ''' ReportParameter rows before removing it from the list.
    ''' </summary>
    Private Sub cmdRemoveReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveReport.Click
        If lsvReports.SelectedItems.Count = 0 Then Exit Sub

        Dim lsv As ListViewItem = lsvReports.SelectedItems(0)
        Dim nReportID As Integer = CType(lsv.Tag, Integer)
        Dim SQL As String
        Dim oData As New clsMarsData

        SQL = "DELETE FROM ReportAttr WHERE PackID = 99999 AND ReportID =" & nReportID
        clsMarsData.WriteData(SQL, True, False)

        SQL = "DELETE FROM ReportParameter WHERE ReportID=" & nReportID
        clsMarsData.WriteData(SQL, True, False)

        lsv.Remove()

    End Sub

    ''' <summary>
    ''' Only enables or disables the box; cmdFinish_Click saves its value either way.
    ''' </summary>
    Private Sub chkAssumeFail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAssumeFail.CheckedChanged
        cmbAssumeFail.Enabled = chkAssumeFail.Checked
    End Sub

    Private Sub cmbAssumeFail_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAssumeFail.ValueChanged

    End Sub

    ''' <summary>
    ''' A value that does not parse as an integer is reset to 1 instead of cancelling, so focus
    ''' still moves on; cmbRetry_Validating does the same with 0.
    ''' </summary>
    Private Sub cmbAssumeFail_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbAssumeFail.Validating
        Try
            Dim ret As Integer = Integer.Parse(cmbAssumeFail.Value)
        Catch ex As Exception
            cmbAssumeFail.Value = 1
        End Try
    End Sub

    Private Sub cmbRetry_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbRetry.ValueChanged

    End Sub

    Private Sub cmbRetry_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbRetry.Validating
        Try
            Dim ret As Integer = Integer.Parse(cmbRetry.Value)
        Catch
            cmbRetry.Value = 0
        End Try
    End Sub

    ''' <summary>
    ''' EditReport returns Nothing when nothing was changed; otherwise index 0 is the new title and
    ''' index 1 the output format, shown in the first subitem.
    ''' </summary>
    Private Sub cmdEditReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEditReport.Click
        If lsvReports.SelectedItems.Count = 0 Then Exit Sub

        Dim lsv As ListViewItem = lsvReports.SelectedItems(0)
        Dim nReportID As Integer = CType(lsv.Tag, Integer)
        Dim sRpt() As String

        Dim oPack As New frmPackedReport

        sRpt = oPack.EditReport(nReportID)

        If sRpt Is Nothing Then Exit Sub

        With lsv
            .Text = sRpt(0)
            .SubItems(1).Text = sRpt(1)
        End With

        lsvReports.Refresh()

    End Sub

    Private Sub lsvReports_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvReports.SelectedIndexChanged

    End Sub

    Private Sub lsvReports_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvReports.DoubleClick
        cmdEditReport_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Below the required edition, the box is unchecked again after the upgrade prompt. Checking it
    ''' enables the name box and opens the PDF package options under PackID 99999; unchecking only
    ''' disables the name box.
    ''' </summary>
    Private Sub chkMergePDF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMergePDF.CheckedChanged
        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            Me.chkMergePDF.Checked = False
            Exit Sub
        End If

        Me.txtMergePDF.Enabled = Me.chkMergePDF.Checked

        If Me.chkMergePDF.Checked = True Then
            Dim oOpt As New frmRptOptions

            oOpt.PackageOptions("PDF", 99999)
        End If
    End Sub

    ''' <summary>
    ''' Same flow as chkMergePDF_CheckedChanged, with the Excel name box and "XLS" options.
    ''' </summary>
    Private Sub chkMergeXL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMergeXL.CheckedChanged
        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            Me.chkMergeXL.Checked = False
            Exit Sub
        End If

        Me.txtMergeXL.Enabled = Me.chkMergeXL.Checked

        If Me.chkMergeXL.Checked = True Then
            Dim oOpt As New frmRptOptions

            oOpt.PackageOptions("XLS", 99999)
        End If
    End Sub

    Private Sub txtMergePDF_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMergePDF.TextChanged
        ErrProv.SetError(sender, String.Empty)
    End Sub

    Private Sub txtMergeXL_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMergeXL.TextChanged
        ErrProv.SetError(sender, String.Empty)
    End Sub

    ''' <summary>
    ''' Checking prefills the format from the DefDateTimeStamp registry value; unchecking clears it,
    ''' so Finish saves an empty StampFormat.
    ''' </summary>
    Private Sub chkDTStamp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDTStamp.CheckedChanged
        Me.cmbDateTime.Enabled = Me.chkDTStamp.Checked

        If Me.chkDTStamp.Checked = False Then
            cmbDateTime.Text = String.Empty
        Else
            Me.cmbDateTime.Text = oUI.ReadRegistry("DefDateTimeStamp", "", False, "")
        End If
    End Sub

    ''' <summary>
    ''' Moves the selected report one place up by swapping the numeric prefixes of its title and the
    ''' title above it, in both ReportAttr and the list. For example, "1:Sales" above a selected
    ''' "2:Stock" become "2:Sales" and "1:Stock", with PackOrderID 2 and 1. The list is then
    ''' reloaded from the database in PackOrderID order and the same report is selected again by its
    ''' Tag. The top item cannot move.
    ''' </summary>
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        If lsvReports.SelectedItems.Count = 0 Then Exit Sub

        Dim lsv As ListViewItem
        Dim lsv2 As ListViewItem
        Dim oData As clsMarsData
        Dim orgOrderID As Integer
        Dim newOrderID As Integer
        Dim SQL As String
        Dim sCaption As String
        Dim rsData As ADODB.Recordset
        Dim oTag As Object

        lsv = lsvReports.SelectedItems(0)

        oTag = lsv.Tag

        If lsv.Index = 0 Then Return

        lsv2 = lsvReports.Items(lsv.Index - 1)

        ' Text before the first ":" is converted to Integer, so titles must start with a number
        ' and a colon.
        orgOrderID = lsv2.Text.Split(":")(0)
        newOrderID = lsv.Text.Split(":")(0)

        oData = New clsMarsData

        sCaption = orgOrderID & ":" & lsv.Text.Substring(lsv.Text.IndexOf(":") + 1)
        SQL = "UPDATE ReportAttr SET ReportTitle ='" & SQLPrepare(sCaption) & "', " & _
                "PackOrderID = " & orgOrderID & " WHERE ReportID = " & lsv.Tag

        clsMarsData.WriteData(SQL, True, False)

        lsv.Text = sCaption

        sCaption = newOrderID & ":" & lsv2.Text.Substring(lsv2.Text.IndexOf(":") + 1)
        SQL = "UPDATE ReportAttr SET ReportTitle ='" & SQLPrepare(sCaption) & "', " & _
                "PackOrderID =" & newOrderID & " WHERE ReportID =" & lsv2.Tag

        clsMarsData.WriteData(SQL, True, False)

        lsv2.Text = sCaption

        ' The join only lists reports that also have a PackagedReportAttr row; column 0 of the
        ' joined row becomes the Tag that the reselect loop below compares with the saved one.
        SQL = "SELECT * FROM ReportAttr INNER JOIN PackagedReportAttr ON ReportAttr.ReportID = PackagedReportAttr.ReportID" & _
        " WHERE ReportAttr.PackID = 99999 ORDER BY PackOrderID"

        rsData = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        lsvReports.Items.Clear()

        Do While rsData.EOF = False
            lsv = New ListViewItem
            lsv.Text = rsData("reporttitle").Value
            lsv.Tag = rsData(0).Value
            lsv.SubItems.Add(rsData("outputformat").Value)

            lsvReports.Items.Add(lsv)

            rsData.MoveNext()
        Loop

        rsData.Close()

        'need to reselect the same item
        For Each lsv In lsvReports.Items
            If lsv.Tag = oTag Then
                lsv.Selected = True
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Mirror of cmdUp_Click with the item below. For example, a selected "1:Sales" above "2:Stock"
    ''' becomes "2:Sales", and the other becomes "1:Stock". The last item cannot move.
    ''' </summary>
    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        If lsvReports.SelectedItems.Count = 0 Then Exit Sub

        Dim lsv As ListViewItem
        Dim lsv2 As ListViewItem
        Dim oData As clsMarsData
        Dim orgOrderID As Integer
        Dim newOrderID As Integer
        Dim SQL As String
        Dim sCaption As String
        Dim rsData As ADODB.Recordset
        Dim oTag As Object

        lsv = lsvReports.SelectedItems(0)

        oTag = lsv.Tag

        If lsv.Index = lsvReports.Items.Count - 1 Then Return

        lsv2 = lsvReports.Items(lsv.Index + 1)

        orgOrderID = lsv2.Text.Split(":")(0)
        newOrderID = lsv.Text.Split(":")(0)

        oData = New clsMarsData

        sCaption = orgOrderID & ":" & lsv.Text.Substring(lsv.Text.IndexOf(":") + 1)
        SQL = "UPDATE ReportAttr SET ReportTitle ='" & SQLPrepare(sCaption) & "', " & _
                "PackOrderID =" & _
                orgOrderID & " WHERE ReportID =" & lsv.Tag

        clsMarsData.WriteData(SQL, True, False)

        lsv.Text = sCaption

        sCaption = newOrderID & ":" & lsv2.Text.Substring(lsv2.Text.IndexOf(":") + 1)
        SQL = "UPDATE ReportAttr SET ReportTitle ='" & SQLPrepare(sCaption) & "', " & _
                "PackOrderID = " & newOrderID & " WHERE ReportID =" & lsv2.Tag

        clsMarsData.WriteData(SQL, True, False)

        lsv2.Text = sCaption

        SQL = "SELECT * FROM ReportAttr INNER JOIN PackagedReportAttr ON ReportAttr.ReportID = PackagedReportAttr.ReportID" & _
        " WHERE ReportAttr.PackID = 99999 ORDER BY PackOrderID"

        rsData = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        lsvReports.Items.Clear()

        Do While rsData.EOF = False
            lsv = New ListViewItem
            lsv.Text = rsData("reporttitle").Value
            lsv.Tag = rsData(0).Value
            lsv.SubItems.Add(rsData("outputformat").Value)

            lsvReports.Items.Add(lsv)

            rsData.MoveNext()
        Loop

        rsData.Close()

        'need to reselect the same item
        For Each lsv In lsvReports.Items
            If lsv.Tag = oTag Then
                lsv.Selected = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Requires a key parameter. It opens the working reports from their CachePath one by one and
    ''' stops at the first report that has a parameter of that name. frmKeyParameter then returns
    ''' the chosen values, given that report or Nothing if no report has the parameter. An empty
    ''' result writes nothing. Otherwise the single DynamicAttr row for 99999 is replaced, with the
    ''' values in KeyColumn and "_" in ConString and Query.
    ''' </summary>
    Private Sub optStatic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optStatic.Click
        Dim oRpt As CRAXDRT.Report
        Dim oRs As ADODB.Recordset
        Dim sPath As String
        Dim bInclude As Boolean = False
        Dim oFrm As frmKeyParameter
        Dim SQL As String
        Dim sIns1 As String
        Dim sVals1 As String
        Dim sValues As String = ""

        If cmbKey.Text.Length = 0 Then
            ep.SetError(cmbKey, "Please select the key parameter")
            cmbKey.Focus()
            Exit Sub
        End If

        oRs = clsMarsData.GetData("SELECT CachePath FROM ReportAttr WHERE PackID = 99999", ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            Do While oRs.EOF = False
                sPath = oRs("cachePath").Value

                Dim oParams As CRAXDRT.ParameterFieldDefinitions
                Dim oParam As CRAXDRT.ParameterFieldDefinition

                oRpt = oApp.OpenReport(sPath)

                greportItem = oRpt

                oParams = oRpt.ParameterFields

                For Each oParam In oParams
                    If oParam.ParameterFieldName = cmbKey.Text Then
                        bInclude = True
                        Exit For
                    End If
                Next

                ' Ends the scan at the first matching report, so oRpt is the report that holds the
                ' key parameter.
                If bInclude = True Then
                    Exit Do
                End If

                oRs.MoveNext()
            Loop

            oRs.Close()
        End If

        oFrm = New frmKeyParameter

        ' After a scan with no match, oRpt still holds the last report opened, so it is cleared
        ' before being passed on.
        If bInclude = False Then oRpt = Nothing

        sValues = oFrm._GetParameterValue(oRpt, cmbKey.Text, sValues)

        If sValues.Length = 0 Then Exit Sub

        clsMarsData.WriteData("DELETE FROM DynamicAttr WHERE PackID=99999", True, False)

        sIns1 = "DynamicID,KeyParameter,KeyColumn,ConString,Query,PackID"

        sVals1 = clsMarsData.CreateDataID("", "") & ",'" & MarsCommon.SQLPrepare(cmbKey.Text) & "','" & _
        MarsCommon.SQLPrepare(sValues) & "','_','_'," & 99999

        SQL = "INSERT INTO DynamicAttr(" & sIns1 & ") VALUES (" & sVals1 & ")"

        clsMarsData.WriteData(SQL, True, False)
    End Sub

    ''' <summary>
    ''' Requires a key parameter, then hands the key to frmDynamicParameter for the package under
    ''' 99999; the returned query is not used further here, and an empty one means nothing was set
    ''' up.
    ''' </summary>
    Private Sub optDynamic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDynamic.Click
        Dim oFrm As New frmDynamicParameter

        If cmbKey.Text.Length = 0 Then
            ep.SetError(cmbKey, "Please select the key parameter")
            cmbKey.Focus()
            Exit Sub
        End If

        Dim oQuery As String = oFrm.AddParameterDynamicQuery(cmbKey.Text, "package", 99999, 99999)

        If oQuery.Length = 0 Then Exit Sub

    End Sub

    ''' <summary>
    ''' The table, key-column and value combos are enabled and filled only after the DSN in UcDSN
    ''' connects. A failed check reports the error and disables them again, so step 5 cannot be
    ''' completed with that data source.
    ''' </summary>
    Private Sub cmdValidate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        If UcDSN._Validate = True Then
            Me.cmbTable.Enabled = True
            Me.cmbColumn.Enabled = True
            Me.cmbValue.Enabled = True

            oData.GetTables(cmbTable, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
        Else
            _ErrorHandle("Could not connect to the selected data source", -2147636225, "ucDSN._Validate(frmDynamicSchedule.cmdValidate_Click)", 1226, "", False)
            Me.cmbTable.Enabled = False
            Me.cmbColumn.Enabled = False
            Me.cmbValue.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Both the key-column and value-column combos are filled from the same table. The table name
    ''' is also kept in gTables(0). "&lt;Advanced&gt;" is then added to the value list, which is
    ''' sorted so it appears among the column names.
    ''' </summary>
    Private Sub cmbTable_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTable.SelectedIndexChanged
        oData.GetColumns(Me.cmbColumn, UcDSN.cmbDSN.Text, Me.cmbTable.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
        gTables(0) = cmbTable.Text
        oData.GetColumns(Me.cmbValue, UcDSN.cmbDSN.Text, Me.cmbTable.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
        Me.cmbValue.Items.Add("<Advanced>")
        Me.cmbValue.Sorted = True
    End Sub

    Private Sub cmbValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbValue.SelectedIndexChanged
        Dim oDyn As frmDynamicAdvanced

        ' gsCon is set to "dsn|user|password|", with a trailing separator, on every selection
        ' change, not only for "<Advanced>".
        gsCon = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"

        ' Choosing "<Advanced>" opens the advanced linking dialog with the DSN, credentials,
        ' table, "table.keycolumn" and key parameter; its result goes into sLink, which step 5
        ' requires to be non-empty.
        If cmbValue.Text.ToLower = "<advanced>" Then
            oDyn = New frmDynamicAdvanced
            sLink = oDyn._AdvancedDynamicLinking(UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text, cmbTable.Text, cmbTable.Text & "." & cmbColumn.Text, cmbKey.Text)
        End If
    End Sub

    ''' <summary>
    ''' Below the required edition, SMS is refused and the selection is reset to the first item,
    ''' which raises this handler again for that item. Otherwise the chosen destination is passed on
    ''' to UcDest.
    ''' </summary>
    Private Sub cmbDestination_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDestination.SelectedIndexChanged
        If cmbDestination.Text.ToLower = "sms" And gnEdition < gEdition.ENTERPRISEPROPLUS Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            cmbDestination.SelectedIndex = 0
            Exit Sub
        End If

        UcDest.DynamicDestination = cmbDestination.Text
    End Sub

    ''' <summary>
    ''' A static destination disables the dynamic linking group, makes step 5 skip its checks and
    ''' tells UcDest to treat destinations as fixed.
    ''' </summary>
    Private Sub chkStaticDest_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkStaticDest.CheckedChanged
        grpDynamicDest.Enabled = Not (chkStaticDest.Checked)
        UcDest.StaticDest = chkStaticDest.Checked
        UcDest.m_CanDisable = chkStaticDest.Checked
    End Sub

    ''' <summary>
    ''' Runs a trial lookup for one sample key value and shows the rows it returns. Numbers pass
    ''' through unquoted, text is escaped and quoted (42 stays 42, Smith becomes 'Smith'), and an
    ''' already quoted value is left as typed. "&lt;Advanced&gt;" uses the stored DynamicLink query
    ''' and connection; otherwise a simple SELECT is built from the combos. Errors are reported with
    ''' the SQL that was attempted.
    ''' </summary>
    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        Dim sValue As String
        Dim SQL, strCon, s, pass, user As String
        Dim oRs As ADODB.Recordset
        Dim oCon As ADODB.Connection

        sValue = InputBox("Please provide a sample value for the parameter")

        If sValue.Length = 0 Then Exit Sub

        If Not (sValue.StartsWith("'") And sValue.EndsWith("'")) Then
            Try
                Dim i As Integer = Integer.Parse(sValue)
            Catch ex As Exception
                sValue = "'" & SQLPrepare(sValue) & "'"
            End Try
        End If

        Try
            If Me.cmbValue.Text = "<Advanced>" Then
                s = "SELECT * FROM DynamicLink WHERE PackID= 99999"

                oRs = clsMarsData.GetData(s, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If Not oRs.EOF Then
                    SQL = oRs("linksql").Value
                    strCon = oRs("constring").Value
                End If

                ' A case-insensitive search for "where" anywhere in the stored query decides
                ' whether the key condition is joined with AND or starts a new WHERE clause.
                If SQL.ToLower.IndexOf("where") > -1 Then
                    SQL &= " AND " & oRs("keycolumn").Value & " = " & sValue
                Else
                    SQL &= " WHERE " & oRs("keycolumn").Value & " = " & sValue
                End If

                oRs.Close()

                ' The stored connection string is "dsn|user|password", split back into its three
                ' parts for Connection.Open.
                s = strCon.Split("|")(0)
                user = strCon.Split("|")(1)
                pass = strCon.Split("|")(2)
            Else
                SQL = "SELECT " & Me.cmbValue.Text & " FROM " & Me.cmbTable.Text & " WHERE " & Me.cmbColumn.Text & " = " & sValue
                s = Me.UcDSN.cmbDSN.Text
                user = Me.UcDSN.txtUserID.Text
                pass = Me.UcDSN.txtPassword.Text
            End If

            oRs = New ADODB.Recordset
            oCon = New ADODB.Connection

            oCon.Open(s, user, pass)

            oRs.Open(SQL, oCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

            Dim oResults As New frmDBResults
            oResults._ShowResults(oRs)
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), SQL, False)
        Finally
            ' State is tested with a bitwise And against adStateOpen, so each object is closed
            ' only if it was actually opened.
            If oRs IsNot Nothing AndAlso (oRs.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then oRs.Close()
            If oCon IsNot Nothing AndAlso (oCon.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then oCon.Close()
        End Try
    End Sub
    ''' <summary>
    ''' In each of these edit-menu handlers, ActiveControl is treated as a TextBox; when another
    ''' kind of control has focus, the failed cast is ignored by On Error Resume Next and the menu
    ''' item does nothing.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        On Error Resume Next

        Dim txt As TextBox = Me.ActiveControl
        txt.Undo()

    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        On Error Resume Next

        Dim txt As TextBox = Me.ActiveControl
        txt.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        On Error Resume Next

        Dim txt As TextBox = Me.ActiveControl
        txt.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        On Error Resume Next

        Dim txt As TextBox = Me.ActiveControl
        txt.Paste()
    End Sub

    ''' <summary>
    ''' Deleting replaces the current selection with an empty string and leaves the rest of the
    ''' text.
    ''' </summary>
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        On Error Resume Next

        Dim txt As TextBox = Me.ActiveControl
        txt.SelectedText = ""
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        On Error Resume Next

        Dim txt As TextBox = Me.ActiveControl
        txt.SelectAll()
    End Sub

    ''' <summary>
    ''' Opens the constant inserter for ID 99999 with this form as its target; any error is ignored.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        On Error Resume Next

        Dim ofrm As New frmInserter(99999)

        ofrm.GetConstants(Me, Nothing)
    End Sub

    ''' <summary>
    ''' The data item chosen for ID 99999 replaces the whole text of the focused text box rather
    ''' than being inserted at the caret; any error, including a non-text-box control having focus,
    ''' is ignored.
    ''' </summary>
    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next

        Dim txt As TextBox
        Dim sField As String
        Dim ofrm As New frmDataItems

        txt = Me.ActiveControl

        sField = ofrm._GetDataItem(99999)

        txt.Text = sField
    End Sub

    Private Sub optDynamic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDynamic.CheckedChanged

    End Sub
End Class
