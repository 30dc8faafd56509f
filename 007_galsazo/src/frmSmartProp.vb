''' <summary>
''' Edits one smart folder, identified by SmartFolderID, which every query and write in the form is
''' keyed on. EditSmartFolder is the entry point: it fills the General, Definition, Schedule and
''' Output tabs from the SmartFolders, SmartFolderAttr and ScheduleAttr rows, then shows the form as
''' a modal dialog. Any edit enables Apply. cmdApply_Click writes the folder row, rebuilds the
''' criteria rows, and inserts or updates the schedule row, and cmdOK_Click validates, calls it,
''' then refreshes the main window. The History tab and its buttons redraw tvHistory through
''' clsMarsScheduler, sorted ascending or descending.
''' </summary>
Public Class frmSmartProp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set only by EditSmartFolder and zero before then, so every other handler depends on
    ''' EditSmartFolder having run first.
    ''' </summary>
    Dim SmartFolderID As Integer
    ''' <summary>
    ''' Taken from the existing ScheduleAttr row when one is loaded.
    ''' </summary>
    Dim ScheduleID As Integer

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frmSmartProp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Both lists are cleared first so choices from the previously chosen column never linger. The
    ''' operators are added in upper case while the designer list is lower case; cmdAddWhere_Click
    ''' lower-cases the operator text, so both forms build the same criteria. Picking "Status", for
    ''' example, leaves only "=" with values "0" and "1".
    ''' </summary>
    Private Sub cmbColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbColumn.SelectedIndexChanged
        Dim SQL As String
        Dim SQLArray(3) As String
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset

        'populate the combo box with values
        cmbValue.Items.Clear()
        cmbOperator.Items.Clear()

        Select Case cmbColumn.Text

            ' Select Case takes the first Case that matches, so "ScheduleType" stops here and is
            ' offered only "=".
            Case "Status", "ScheduleType"

                With cmbOperator.Items
                    .Add("=")

                End With

            ' Free-text columns get pattern and emptiness tests but no equality or ordering.
            Case "Message", "Description", "Keyword", "SendTo", "ReportTitle", "ScheduleName", "Cc", "Bcc", "Subject", "ErrMsg"

                With cmbOperator.Items
                    .Add("STARTS WITH")
                    .Add("ENDS WITH")
                    .Add("CONTAINS")
                    .Add("DOES NOT CONTAIN")
                    .Add("IS EMPTY")
                    .Add("IS NOT EMPTY")
                End With

            Case "ScheduleType", "Frequency", "DestinationType", "PrinterName", "OutputFormat", "FTPServer", "FTPUserName", "FolderName"

                With cmbOperator.Items
                    .Add("=")
                    .Add("<>")
                    .Add("STARTS WITH")
                    .Add("ENDS WITH")
                    .Add("CONTAINS")
                    .Add("DOES NOT CONTAIN")
                End With

            ' Date columns get comparisons only, with no pattern matching.
            Case "StartDate", "EndDate", "NextRun"

                With cmbOperator.Items
                    .Add("=")
                    .Add("<>")
                    .Add(">=")
                    .Add("<=")
                    .Add(">")
                    .Add("<")

                End With

            ' Any other column, such as "StartTime", gets all ten comparison and pattern operators
            ' but no emptiness tests.
            Case Else

                With cmbOperator.Items
                    .Add("=")
                    .Add("<>")
                    .Add(">=")
                    .Add("<=")
                    .Add(">")
                    .Add("<")
                    .Add("STARTS WITH")
                    .Add("ENDS WITH")
                    .Add("CONTAINS")
                    .Add("DOES NOT CONTAIN")
                End With
        End Select


        ' Fills suggested values only. cmbValue keeps the default editable drop-down style, so the
        ' user can still type a value that is not listed.
        Select Case cmbColumn.Text.ToLower
            Case "frequency"
                With cmbValue.Items
                    .Add("Daily")
                    .Add("Weekly")
                    .Add("Monthly")
                    .Add("Yearly")
                    .Add("Custom")
                    .Add("None")
                End With
                Exit Sub
            ' "1" and "0" match how Apply stores the enabled flag through Convert.ToInt32 of
            ' chkStatus.
            Case "status"
                With cmbValue.Items
                    .Add("0")
                    .Add("1")
                End With
                Exit Sub
            Case "destinationtype"
                With cmbValue.Items
                    .Add("Email")
                    .Add("Disk")
                    .Add("Printer")
                    .Add("FTP")
                End With
                Exit Sub
            Case "printername"
                Dim oPrinter As New Drawing.Printing.PrinterSettings
                Dim printer As String

                ' Lists the printers installed on the machine running the dialog.
                For Each printer In Drawing.Printing.PrinterSettings.InstalledPrinters
                    cmbValue.Items.Add(printer)
                Next

                Exit Sub
            Case "outputformat"
                With cmbValue.Items
                    .Add("Acrobat Format (*.pdf)")
                    .Add("Crystal Reports (*.rpt)")
                    .Add("CSV (*.csv)")
                    .Add("Data Interchange Format (*.dif)")
                    .Add("dBase II (*.dbf)")
                    .Add("dBase III (*.dbf)")
                    .Add("dBase IV (*.dbf)")
                    .Add("HTML (*.htm)")
                    .Add("Lotus 1-2-3 (*.wk1)")
                    .Add("Lotus 1-2-3 (*.wk3)")
                    .Add("Lotus 1-2-3 (*.wk4)")
                    .Add("Lotus 1-2-3 (*.wks)")
                    .Add("MS Excel - Data Only (*.xls)")
                    .Add("MS Excel 7 (*.xls)")
                    .Add("MS Excel 8 (*.xls)")
                    .Add("MS Excel 97-2000 (*.xls)")
                    .Add("MS Word (*.doc)")
                    .Add("ODBC (*.odbc)")
                    .Add("Rich Text Format (*.rtf)")
                    .Add("Tab Seperated (*.txt)")
                    .Add("Text (*.txt)")
                    .Add("TIFF (*.tif)")
                    .Add("XML (*.xml)")
                End With
                Exit Sub
            Case "schedulename"

                ' Names come from four separate queries. DISTINCT removes duplicates only within
                ' one table, so a name used in two tables is listed twice.
                SQLArray(0) = "SELECT DISTINCT ReportTitle FROM ReportAttr"
                SQLArray(1) = "SELECT DISTINCT PackageName FROM PackageAttr"
                SQLArray(2) = "SELECT DISTINCT AutoName FROM AutomationAttr"
                SQLArray(3) = "SELECT DISTINCT EventName FROM EventAttr"

                For Each SQL In SQLArray
                    oRs = clsMarsData.GetData(SQL)

                    ' A Nothing recordset skips that table and moves on to the next query.
                    If Not oRs Is Nothing Then
                        Do While oRs.EOF = False
                            cmbValue.Items.Add(oRs(0).Value)
                            oRs.MoveNext()
                        Loop

                        oRs.Close()
                    End If
                Next

                Exit Sub

            Case "foldername"

                ' Reuses the first array slot for the single folder-name query.
                SQLArray(0) = "SELECT DISTINCT FolderName FROM Folders"

                oRs = clsMarsData.GetData(SQLArray(0))

                If Not oRs Is Nothing Then
                    Do While oRs.EOF = False
                        cmbValue.Items.Add(oRs(0).Value)
                        oRs.MoveNext()
                    Loop

                    oRs.Close()
                End If

            Case "scheduletype"
                With cmbValue.Items
                    .Add("Single Schedule")
                    .Add("Package Schedule")
                    .Add("Automation Schedule")
                    .Add("Event-Based Schedule")
                End With


        End Select

    End Sub

    ''' <summary>
    ''' The order of steps matters: the IDs go to the child controls first, then the folder row,
    ''' criteria rows, schedule row and destinations are loaded, and ShowDialog runs last, blocking
    ''' until the form closes.
    ''' </summary>
    Public Sub EditSmartFolder(ByVal nID As Integer)
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oData As New clsMarsData

        SmartFolderID = nID
        ' Destinations are tied to the smart folder with report and package IDs of zero, the same
        ' shape cmdApply_Click later forces onto DestinationAttr.
        UcDest.nSmartID = nID
        UcDest.nPackID = 0
        UcDest.nReportID = 0
        ' cmdApply_Click later moves ScheduleOptions rows keyed on 99999 to a newly created data
        ' ID.
        UcScheduleUpdate.ScheduleID = 99999

        SQL = "SELECT * FROM SmartFolders WHERE SmartID =" & nID

        oRs = clsMarsData.GetData(SQL)

        ' Name, description and the Any/All choice are copied only when the folder row exists.
        If oRs Is Nothing = False AndAlso oRs.EOF = False Then
            txtName.Text = oRs("smartname").Value
            txtDesc.Text = oRs("smartdesc").Value
            cmbAnyAll.Text = oRs("smarttype").Value
        End If

        ' The destination control receives the folder name as its report title.
        UcDest.sReportTitle = txtName.Text
        If oRs IsNot Nothing Then oRs.Close()

        SQL = "SELECT * FROM SmartFolderAttr WHERE SmartID =" & nID

        oRs = clsMarsData.GetData(SQL)

        ' Each row becomes a list item of column name plus a stored criteria fragment, the same
        ' pair cmdAddWhere_Click builds and cmdApply_Click writes back.
        If oRs Is Nothing = False Then
            Do While oRs.EOF = False
                Dim oItem As New ListViewItem
                oItem.Text = oRs("smartcolumn").Value
                oItem.SubItems.Add(oRs("smartcriteria").Value)

                lsvCriteria.Items.Add(oItem)
                oRs.MoveNext()
            Loop

            oRs.Close()
        End If


        ' Any failure while loading the schedule skips the rest of this block, including
        ' UcDest.LoadAll, but the recordset is still closed and the dialog is still shown.
        Try
            SQL = "SELECT * FROM ScheduleAttr WHERE SmartID = " & SmartFolderID

            oRs = clsMarsData.GetData(SQL)

            ' If the query returns Nothing, the rest of this block is skipped.
            If oRs Is Nothing Then Exit Try

            If oRs.EOF = False Then

                Me.ScheduleID = oRs("scheduleid").Value

                ' Frequency text that matches no case leaves the schedule control's radio buttons
                ' unchanged.
                Select Case oRs("frequency").Value.ToLower
                    Case "daily"
                        UcScheduleUpdate.optDaily.Checked = True
                    Case "weekly"
                        UcScheduleUpdate.optWeekly.Checked = True
                    Case "week-daily"
                        UcScheduleUpdate.optWeekDaily.Checked = True
                    Case "monthly"
                        UcScheduleUpdate.optMonthly.Checked = True
                    Case "yearly"
                        UcScheduleUpdate.optYearly.Checked = True
                    Case "none"
                        UcScheduleUpdate.optNone.Checked = True
                    Case "custom"
                        UcScheduleUpdate.optCustom.Checked = True
                        UcScheduleUpdate.cmbCustom.Text = IsNull(oRs("calendarname").Value)
                End Select

                Try
                    ' A status of 1 enables the schedule and any other value disables it. If the
                    ' field cannot be read, the schedule defaults to enabled.
                    If oRs("status").Value = 1 Then
                        UcScheduleUpdate.chkStatus.Checked = True
                    Else
                        UcScheduleUpdate.chkStatus.Checked = False
                    End If
                Catch ex As Exception
                    UcScheduleUpdate.chkStatus.Checked = True
                End Try

                UcScheduleUpdate.ScheduleID = oRs("scheduleid").Value
                Try
                    ' cmdApply_Click stores the current year plus 1000 when "no end" is chosen,
                    ' and this year test is how that setting is recognised on reload.
                    Dim d As Date = oRs("enddate").Value
                    If d.Year >= 3004 Then
                        UcScheduleUpdate.EndDate.Enabled = False
                        UcScheduleUpdate.chkNoEnd.Checked = True
                    End If
                Catch
                End Try

                UcScheduleUpdate.NextRun.Value = oRs("nextrun").Value
                UcScheduleUpdate.EndDate.Value = oRs("enddate").Value
                ' Joins today's date to the stored start-time text, since only the time part of
                ' RunAt is used.
                UcScheduleUpdate.RunAt.Value = Convert.ToDateTime(Date.Now.Date & " " & oRs("starttime").Value)
                UcScheduleUpdate.NextRunTime.Value = oRs("nextrun").Value
                UcScheduleUpdate.chkRepeat.Checked = Convert.ToBoolean(oRs("repeat").Value)
                UcScheduleUpdate.cmbRpt.Text = oRs("repeatinterval").Value

                ' An end date equal to today is pushed twelve months ahead.
                If UcScheduleUpdate.EndDate.Value = Date.Now.Date Then
                    UcScheduleUpdate.EndDate.Value = Now.Date.AddMonths(12)
                End If

                Try
                    ' If the repeat-until value is unreadable, the control keeps its current
                    ' value.
                    UcScheduleUpdate.RepeatUntil.Value = oRs("repeatuntil").Value
                Catch : End Try

                UcScheduleUpdate.StartDate.Value = ConDate(oRs("startdate").Value)


            End If

            ' Runs whether or not a schedule row was found, so an empty repeat interval always
            ' becomes 0.25.
            If UcScheduleUpdate.cmbRpt.Text = "" Then UcScheduleUpdate.cmbRpt.Text = 0.25

            ' Overwrites the description taken from SmartFolders with the schedule's own. Skipped
            ' when no schedule row exists.
            If oRs.EOF = False Then txtDesc.Text = IsNull(oRs("description").Value)

            UcDest.LoadAll()

        Catch : End Try

        If oRs IsNot Nothing Then oRs.Close()

        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Saves in a fixed order: the folder row, then the criteria rows, then the schedule row with
    ''' its options and destinations.
    ''' </summary>
    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        Dim SQL As String
        Dim SQLColumn As String
        Dim SQLValue As String
        Dim ItemCount As Integer = 1
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim nID As Integer

        SQLColumn = "SmartName = '" & SQLPrepare(txtName.Text) & "'" & _
        ",SmartDesc = '" & SQLPrepare(txtDesc.Text) & "'" & _
        ",SmartType = '" & SQLPrepare(cmbAnyAll.Text) & "'"

        SQL = "UPDATE SmartFolders SET " & SQLColumn & " WHERE SmartID = " & SmartFolderID

        clsMarsData.WriteData(SQL)

        ' Criteria are replaced rather than merged: all existing rows are deleted and the list is
        ' re-inserted, so removed items disappear and each row gets a fresh CreateDataID.
        clsMarsData.WriteData("DELETE FROM SmartFolderAttr WHERE SmartID = " & SmartFolderID)

        SQLColumn = "SmartDefID,SmartID,SmartColumn,SmartCriteria"

        ' Both the column name and the criteria fragment pass through SQLPrepare before being
        ' embedded in the INSERT.
        For Each list As ListViewItem In lsvCriteria.Items
            SQLValue = clsMarsData.CreateDataID & "," & _
            SmartFolderID & ",'" & _
            SQLPrepare(list.Text) & "','" & SQLPrepare(list.SubItems(1).Text) & "'"

            SQL = "INSERT INTO SmartFolderAttr (" & SQLColumn & ") VALUES (" & SQLValue & ")"

            clsMarsData.WriteData(SQL)
            ItemCount += 1

        Next

        With UcScheduleUpdate
            ' Writes the far-future end date that EditSmartFolder's year test later reads back as
            ' "no end".
            If .chkNoEnd.Checked = True Then
                Dim d As Date = New Date(Now.Year + 1000, Now.Month, Now.Day)
                .EndDate.Value = d
            End If


            ' Whether a ScheduleAttr row already exists for this folder decides between INSERT and
            ' UPDATE. nID is drawn on every save.
            oRs = clsMarsData.GetData("SELECT * FROM ScheduleAttr WHERE SmartID = " & Me.SmartFolderID)
            nID = clsMarsData.CreateDataID

            If Not oRs Is Nothing Then
                If oRs.EOF = True Then

                    ' On insert, NextRun is built from the start date plus the RunAt time, and
                    ' Keyword is stored empty.
                    SQL = "INSERT INTO ScheduleAttr(ScheduleID,Frequency,StartDate,EndDate,NextRun,StartTime," & _
                    "Repeat,RepeatInterval,RepeatUntil,Status,SmartID,Description,KeyWord,CalendarName) VALUES(" & _
                    nID & ",'" & _
                    .sFrequency & "','" & _
                    ConDateTime(.StartDate.Value) & "','" & _
                    ConDateTime(.EndDate.Value) & "','" & _
                    ConDate(.StartDate.Value.Date) & " " & ConTime(.RunAt.Value) & "','" & _
                    .RunAt.Value.ToShortTimeString & "'," & _
                    Convert.ToInt32(.chkRepeat.Checked) & ",'" & _
                    .cmbRpt.Value & "','" & _
                    .RepeatUntil.Value.ToShortTimeString & "'," & _
                    Convert.ToInt32(.chkStatus.Checked) & "," & _
                    Me.SmartFolderID & ",'" & _
                    SQLPrepare(txtDesc.Text) & "','" & "" & "','" & _
                    SQLPrepare(.cmbCustom.Text) & "')"

                Else
                    Dim dblInterval As Double

                    ' With repeat off, the interval is stored as 0. With repeat on, the cmbRpt
                    ' text is converted to Double, and text that is not numeric raises a
                    ' conversion error.
                    If UcScheduleUpdate.chkRepeat.Checked = False Then
                        dblInterval = 0
                    Else
                        dblInterval = UcScheduleUpdate.cmbRpt.Text
                    End If

                    ' On update, NextRun takes its date from the NextRun control and its time from
                    ' RunAt. The row is matched by SmartID and its ScheduleID is left unchanged.
                    SQL = "UPDATE ScheduleAttr SET " & _
                    "Frequency = '" & .sFrequency & "', " & _
                    "EndDate = '" & ConDateTime(.EndDate.Value) & "', " & _
                    "StartDate = '" & ConDateTime(.StartDate.Value) & "'," & _
                    "NextRun = '" & ConDate(.NextRun.Value) & " " & ConTime(.RunAt.Value) & "', " & _
                    "StartTime = '" & ConTime(.RunAt.Value) & "', " & _
                    "Repeat = " & Convert.ToInt32(.chkRepeat.Checked) & "," & _
                    "RepeatInterval = '" & dblInterval & "'," & _
                    "Status = " & Convert.ToInt32(.chkStatus.Checked) & "," & _
                    "RepeatUntil = '" & ConDateTime(.RepeatUntil.Value) & "', " & _
                    "Description = '" & SQLPrepare(txtDesc.Text) & "'," & _
                    "KeyWord = '" & "" & "', " & _
                    "CalendarName = '" & SQLPrepare(.cmbCustom.Text) & "' " & _
                    "WHERE SmartID = " & Me.SmartFolderID

                End If

                ' If GetData returned Nothing, no schedule, options or destination changes are
                ' written.
                clsMarsData.WriteData(SQL)

                ' The following writes use nID on both paths, and destination rows for this folder
                ' get ReportID and PackID of zero.
                oRs.Close()

                'update the options
                clsMarsData.WriteData("UPDATE ScheduleOptions SET ScheduleID = " & nID & " WHERE ScheduleID = 99999")

                'make the destinations point to the proper smart folder
                clsMarsData.WriteData("UPDATE DestinationAttr SET ReportID=0,PackID=0 WHERE SmartID =" & SmartFolderID)
            End If

        End With

        ' Stays disabled until one of the edit handlers enables it again.
        Me.cmdApply.Enabled = False
    End Sub

    ''' <summary>
    ''' Checks run in order: name, then criteria, then destinations. Each failure selects the
    ''' relevant tab (0 General, 1 Definition, 3 Output), sets an error icon and stops. The name is
    ''' captured before the form closes so the folder's tree node can be found again.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim oUI As clsMarsUI
        Dim sName As String = txtName.Text 'store the name for later

        If txtName.Text.Length = 0 Then
            ep.SetError(txtName, "Please enter a name for this smart folder")
            tbSmart.SelectedTabIndex = 0
            txtName.Focus()
            Exit Sub
        ElseIf lsvCriteria.Items.Count = 0 Then
            tbSmart.SelectedTabIndex = 1
            ep.SetError(lsvCriteria, "Please build the selection criteria")
            Exit Sub
        ElseIf UcScheduleUpdate.chkStatus.Checked = True And UcDest.lsvDestination.Items.Count = 0 Then
            tbSmart.SelectedTabIndex = 3
            ep.SetError(UcDest.lsvDestination, "Please add a destination for the schedule")
            Exit Sub
        End If

        ' Called directly, so OK saves even when the Apply button is disabled.
        Me.cmdApply_Click(sender, e)
        Me.Close()

        oUI = New clsMarsUI

        ' Refreshes the current main window and then selects the node whose text equals the saved
        ' name. With duplicate names, the last match wins, and any error is swallowed.
        oUI.RefreshView(oWindow(nWindowCurrent))

        Try
            With oWindow(nWindowCurrent).tvSmartFolders
                For Each oNode As TreeNode In .Nodes
                    If oNode.Text = sName Then
                        .SelectedNode = oNode
                    End If
                Next
            End With
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Only the column and operator are required; an empty value still produces a criterion. For
    ''' example, Subject with "contains" and Sales stores "LIKE '%Sales%'".
    ''' </summary>
    Private Sub cmdAddWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddWhere.Click
        If Me.cmbColumn.Text.Length = 0 Then
            Me.ep.SetError(cmbColumn, "Please select the column for the criteria")
            cmbColumn.Focus()
            Exit Sub
        ElseIf Me.cmbOperator.Text.Length = 0 Then
            ep.SetError(cmbOperator, "Please select the operator the criteria")
            cmbOperator.Focus()
            Exit Sub
        End If

        Dim oItem As New ListViewItem
        Dim oCriteria As String

        oItem.Text = cmbColumn.Text

        ' Lower-casing lets both the designer's lower-case operators and the upper-case ones from
        ' cmbColumn_SelectedIndexChanged match.
        Select Case cmbOperator.Text.ToLower

            Case "starts with"

                oCriteria = "LIKE '" & SQLPrepare(Me.cmbValue.Text) & "%'"

            Case "ends with"

                oCriteria = "LIKE '%" & SQLPrepare(Me.cmbValue.Text) & "'"

            Case "contains"

                oCriteria = "LIKE '%" & SQLPrepare(Me.cmbValue.Text) & "%'"

            Case "does not contain"

                oCriteria = " NOT LIKE '%" & SQLPrepare(Me.cmbValue.Text) & "%'"

            ' The emptiness tests ignore cmbValue, which the operator handler disables for them.
            Case "is empty"

                oCriteria = " IS EMPTY"

            Case "is not empty"

                oCriteria = " IS NOT EMPTY"

            ' Comparison operators are joined to the quoted value with no space, so "=" with 5
            ' gives "='5'".
            Case Else

                oCriteria = Me.cmbOperator.Text & "'" & SQLPrepare(Me.cmbValue.Text) & "'"
        End Select

        oItem.SubItems.Add(oCriteria)

        lsvCriteria.Items.Add(oItem)

        ' Enables Apply and clears the error that cmdOK_Click sets on the criteria list.
        cmdApply.Enabled = True

        ep.SetError(lsvCriteria, String.Empty)
    End Sub

    Private Sub cmdRemoveWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveWhere.Click
        If lsvCriteria.SelectedItems.Count = 0 Then Exit Sub

        ' Removes only the first selected item, even when several are selected.
        lsvCriteria.SelectedItems(0).Remove()
        cmdApply.Enabled = True
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Only changes already written by Apply persist.
        Me.Close()
    End Sub

    Private Sub cmbAnyAll_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAnyAll.SelectedIndexChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(sender, String.Empty)
        cmdApply.Enabled = True
    End Sub

    Private Sub txtDesc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub cmbOperator_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbOperator.SelectedIndexChanged
        ' Any operator containing "empty" disables the value box.
        If cmbOperator.Text.ToLower.IndexOf("empty") > -1 Then
            cmbValue.Enabled = False
        Else
            cmbValue.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, deletes every history row for this folder, pauses with _Delay, then
    ''' redraws the now-empty tree through cmdRefresh_Click.
    ''' </summary>
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Dim oData As clsMarsData
        Dim oResult As DialogResult

        oResult = MessageBox.Show("Delete all history for this schedule?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If oResult = DialogResult.Yes Then
            oData = New clsMarsData
            clsMarsData.WriteData("DELETE FROM ScheduleHistory WHERE SmartID =" & SmartFolderID, False)

            _Delay(1)

            Me.cmdRefresh_Click(sender, e)
        End If

    End Sub

    ''' <summary>
    ''' Draws in the order chosen by the radio buttons. grSort stays disabled during the draw so the
    ''' order cannot change midway.
    ''' </summary>
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Dim oSched As clsMarsScheduler
        Me.grSort.Enabled = False

        oSched = New clsMarsScheduler

        If Me.optDesc.Checked = True Then
            oSched.DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.SMARTFOLDER, Me.SmartFolderID, " DESC ")
        Else
            oSched.DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.SMARTFOLDER, Me.SmartFolderID, " ASC ")
        End If

        Me.grSort.Enabled = True
    End Sub

    ''' <summary>
    ''' A radio switch raises CheckedChanged on both buttons, so the tree is drawn twice for one
    ''' click.
    ''' </summary>
    Private Sub optAsc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAsc.CheckedChanged
        Dim oSched As clsMarsScheduler

        Me.grSort.Enabled = False

        oSched = New clsMarsScheduler

        oSched.DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.SMARTFOLDER, Me.SmartFolderID, " ASC ")

        Me.grSort.Enabled = True
    End Sub

    Private Sub optDesc_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDesc.CheckedChanged
        Dim oSched As clsMarsScheduler
        Me.grSort.Enabled = False

        oSched = New clsMarsScheduler

        oSched.DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.SMARTFOLDER, Me.SmartFolderID, " DESC ")

        Me.grSort.Enabled = True
    End Sub

    ''' <summary>
    ''' Matches the History tab by its text and always draws it in ascending order, whatever the
    ''' radio buttons show.
    ''' </summary>
    Private Sub tbSmart_SelectedTabChanged(ByVal sender As Object, ByVal e As DevComponents.DotNetBar.TabStripTabChangedEventArgs) Handles tbSmart.SelectedTabChanged
        Dim oSched As clsMarsScheduler

        Select Case e.NewTab.Text.ToLower
            Case "history"
                oSched = New clsMarsScheduler

                oSched.DrawScheduleHistory(Me.tvHistory, clsMarsScheduler.enScheduleType.SMARTFOLDER, Me.SmartFolderID, " ASC ")
        End Select
    End Sub
End Class
