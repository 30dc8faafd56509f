Option Strict Off
Option Explicit On

''' <summary>
''' Runs a two-step wizard that saves a smart folder and its criteria. Two panels share one spot on
''' the form and nStep records which is in front; Next checks that the name is present and unused
''' before showing step 2, and Back returns to step 1. Each criterion row holds the column name as
''' its item text and a ready-made SQL condition fragment as its first sub-item. Finish inserts the
''' SmartFolders row first, then one SmartFolderAttr row per criterion under the same ID, grants the
''' current user a view of it, and refreshes the main window's smart folder tree.
''' </summary>
Public Class frmSmartFolders
	Inherits System.Windows.Forms.Form
	''' <summary>
	''' 0 while the name panel is shown, 1 on the criteria panel; Next is hidden on step 2 and Back
	''' is disabled on step 1, so the value stays in that range.
	''' </summary>
	Dim nStep As Integer = 0
	''' <summary>
	''' Headings written to lblMain whenever the visible panel changes.
	''' </summary>
	Const S1 As String = "Step 1: Smart Folder Name"
	Const S2 As String = "Step 2: Smart Folder Definition"

Private Sub frmSmartFolders_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)

        ' Step1 and Step2 sit at the same location, so bringing one to the front is what selects
        ' the visible step.
        Step1.BringToFront()
		lblMain.Text = S1
        ' cmbAnyAll is a drop-down list, so setting its text to an existing item selects "All" as
        ' the default match mode.
        cmbAnyAll.Text = "All"
    End Sub


    ''' <summary>
    ''' Rebuilds the operator and value choices for the chosen column, so any operator picked for
    ''' the previous column is lost.
    ''' </summary>
    Private Sub cmbColumn_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbColumn.SelectedIndexChanged
        Dim SQL As String
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim ArrData(3) As String

        ' Both lists are cleared first so suggestions from the previous column never carry over.
        cmbValue.Items.Clear()
        cmbOperator.Items.Clear()

        ep.SetError(CType(eventSender, Control), String.Empty)

        Select Case cmbColumn.Text
            ' Select Case takes the first matching branch, so ScheduleType lands here and gets
            ' only "=", not the options of the later branch that also names it.
            Case "Status", "ScheduleType"
                cmbOperator.Items.Add("=")
            Case "Message", "Description", "Keyword", "ScheduleName", "ReportTitle", "SendTo", "Cc", "Bcc", "Subject", "ErrMsg"
                cmbOperator.Items.Add("STARTS WITH")
                cmbOperator.Items.Add("ENDS WITH")
                cmbOperator.Items.Add("CONTAINS")
                cmbOperator.Items.Add("DOES NOT CONTAIN")

                ' The empty tests are offered only for these text columns; picking one disables
                ' the value box through cmbOperator_SelectedIndexChanged.
                cmbOperator.Items.Add("IS EMPTY")
                cmbOperator.Items.Add("IS NOT EMPTY")
            Case "ScheduleType", "Frequency", "DestinationType", "PrinterName", "OutputFormat", "FTPServer", "FTPUserName", "FolderName"
                cmbOperator.Items.Add("=")
                cmbOperator.Items.Add("<>")

                cmbOperator.Items.Add("STARTS WITH")
                cmbOperator.Items.Add("ENDS WITH")
                cmbOperator.Items.Add("CONTAINS")
                cmbOperator.Items.Add("DOES NOT CONTAIN")
            Case "StartDate", "EndDate", "NextRun"
                cmbOperator.Items.Add("=")
                cmbOperator.Items.Add("<>")

                cmbOperator.Items.Add(">=")
                cmbOperator.Items.Add("<=")
                cmbOperator.Items.Add(">")
                cmbOperator.Items.Add("<")
            ' Any column not named above, such as StartTime or Frequency's neighbours in
            ' cmbColumn, gets the full set of comparison and text operators.
            Case Else
                cmbOperator.Items.Add("=")
                cmbOperator.Items.Add("<>")

                cmbOperator.Items.Add(">=")
                cmbOperator.Items.Add("<=")
                cmbOperator.Items.Add(">")
                cmbOperator.Items.Add("<")

                cmbOperator.Items.Add("STARTS WITH")
                cmbOperator.Items.Add("ENDS WITH")
                cmbOperator.Items.Add("CONTAINS")
                cmbOperator.Items.Add("DOES NOT CONTAIN")
        End Select

        ' cmbValue is an editable combo, so these entries are only suggestions; columns with no
        ' case here leave it empty for free typing.
        Select Case cmbColumn.Text.ToLower
            Case "frequency"
                cmbValue.Items.Add("Daily")
                cmbValue.Items.Add("Weekly")
                cmbValue.Items.Add("Monthly")
                cmbValue.Items.Add("Yearly")
                cmbValue.Items.Add("Custom")
                cmbValue.Items.Add("None")
            Case "status"
                cmbValue.Items.Add("0")
                cmbValue.Items.Add("1")
            Case "destinationtype"
                cmbValue.Items.Add("Email")
                cmbValue.Items.Add("Disk")
                cmbValue.Items.Add("Printer")
                cmbValue.Items.Add("FTP")
            Case "printername"
                Dim oPrint As New System.Drawing.Printing.PrinterSettings
                Dim sPrint As String

                ' Offers the names of the printers installed on this machine.
                For Each sPrint In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                    cmbValue.Items.Add(sPrint)
                Next
            Case "outputformat"
                cmbValue.Items.Add("Acrobat Format (*.pdf)")
                cmbValue.Items.Add("Crystal Reports (*.rpt)")
                cmbValue.Items.Add("CSV (*.csv)")
                cmbValue.Items.Add("Data Interchange Format (*.dif)")
                cmbValue.Items.Add("dBase II (*.dbf)")
                cmbValue.Items.Add("dBase III (*.dbf)")
                cmbValue.Items.Add("dBase IV (*.dbf)")
                cmbValue.Items.Add("HTML (*.htm)")
                cmbValue.Items.Add("Lotus 1-2-3 (*.wk1)")
                cmbValue.Items.Add("Lotus 1-2-3 (*.wk3)")
                cmbValue.Items.Add("Lotus 1-2-3 (*.wk4)")
                cmbValue.Items.Add("Lotus 1-2-3 (*.wks)")
                cmbValue.Items.Add("MS Excel - Data Only (*.xls)")
                cmbValue.Items.Add("MS Excel 7 (*.xls)")
                cmbValue.Items.Add("MS Excel 8 (*.xls)")
                cmbValue.Items.Add("MS Excel 97-2000 (*.xls)")
                cmbValue.Items.Add("MS Word (*.doc)")
                cmbValue.Items.Add("ODBC (*.odbc)")
                cmbValue.Items.Add("Rich Text Format (*.rtf)")
                cmbValue.Items.Add("Tab Seperated (*.txt)")
                cmbValue.Items.Add("Text (*.txt)")
                cmbValue.Items.Add("TIFF (*.tif)")
                cmbValue.Items.Add("XML (*.xml)")
            Case "schedulename"
                Dim item As String
                ' ArrData(3) holds indices 0 to 3, one query per schedule table; DISTINCT applies
                ' within each query only, so a name used in two tables is listed twice.
                ArrData(0) = "SELECT DISTINCT ReportTitle FROM ReportAttr"
                ArrData(1) = "SELECT DISTINCT PackageName FROM PackageAttr"
                ArrData(2) = "SELECT DISTINCT AutoName FROM AutomationAttr"
                ArrData(3) = "SELECT DISTINCT EventName FROM EventAttr"

                For Each item In ArrData
                    oRs = clsMarsData.GetData(item, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    ' A Nothing recordset from GetData is skipped, so a failed query simply adds
                    ' no names.
                    If Not oRs Is Nothing Then
                        Do While oRs.EOF = False
                            cmbValue.Items.Add(oRs(0).Value)
                            oRs.MoveNext()
                        Loop

                        oRs.Close()
                    End If

                Next

            Case "foldername"
                ' Reuses the first slot of ArrData for the single folder-name query.
                ArrData(0) = "SELECT DISTINCT FolderName FROM Folders"

                oRs = clsMarsData.GetData(ArrData(0), ADODB.CursorTypeEnum.adOpenForwardOnly)

                If Not oRs Is Nothing Then
                    Do While oRs.EOF = False
                        cmbValue.Items.Add(oRs(0).Value)
                        oRs.MoveNext()
                    Loop

                    oRs.Close()
                End If
            Case "scheduletype"
                cmbValue.Items.Add("Single Schedule")
                cmbValue.Items.Add("Package Schedule")
                cmbValue.Items.Add("Automation Schedule")
                cmbValue.Items.Add("Event-Based Schedule")
        End Select


    End Sub

    ''' <summary>
    ''' Validates the selections, then turns column, operator and value into a list row that
    ''' cmdFinish_Click later saves as-is.
    ''' </summary>
    Private Sub cmdAddWhere_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAddWhere.Click
        If cmbColumn.Text.Length = 0 Then
            ep.SetError(cmbColumn, "Please select the column for the criteria")
            cmbColumn.Focus()
            Exit Sub
        ElseIf cmbOperator.Text.Length = 0 Then
            ep.SetError(cmbOperator, "Please select the operator the criteria")
            cmbOperator.Focus()
            Exit Sub
        End If


        Dim oItem As ListViewItem
        oItem = New ListViewItem
        oItem.Text = cmbColumn.Text

        Dim sCrit As String
        ' Single quotes are doubled so the value fits inside a quoted SQL literal; for example
        ' O'Neil with CONTAINS becomes LIKE '%O''Neil%'.
        Dim sValue As String = cmbValue.Text.Replace("'", "''")

        ' The text operators map to LIKE patterns with % wildcards; the empty tests ignore the
        ' value; every other operator is copied with the quoted value, so "=" with Daily gives =
        ' 'Daily' and an empty value gives = ''.
        Select Case cmbOperator.Text.ToLower
            Case "starts with"
                sCrit = "LIKE '" & sValue & "%'"
            Case "ends with"
                sCrit = "LIKE '%" & sValue & "'"
            Case "contains"
                sCrit = "LIKE '%" & sValue & "%'"
            Case "does not contain"
                sCrit = " NOT LIKE '%" & sValue & "%'"
            Case "is empty"
                sCrit = " IS EMPTY"
            Case "is not empty"
                sCrit = " IS NOT EMPTY"
            Case Else
                sCrit = cmbOperator.Text & " '" & sValue & "'"
        End Select

        oItem.SubItems.Add(sCrit)
        lsvCriteria.Items.Add(oItem)

    End Sub

    ''' <summary>
    ''' Removes only the first of the selected rows; with nothing selected it does nothing.
    ''' </summary>
    Private Sub cmdRemoveWhere_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdRemoveWhere.Click
        If lsvCriteria.SelectedItems.Count = 0 Then Exit Sub

        lsvCriteria.SelectedItems(0).Remove()
    End Sub

	Private Sub cmdNext_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNext.Click
        Dim oData As New clsMarsData

        Select Case nStep
            ' Only step 0 needs checking; a failed check exits before nStep is incremented, so the
            ' wizard stays on the name panel.
            Case 0
                If txtName.Text = "" Then
                    ep.SetError(txtName, "Please enter the name for the smart folder")
                    txtName.Focus()
                    Exit Sub
                ElseIf clsMarsData.IsDuplicate("SmartFolders", "SmartName", txtName.Text, True) = True Then
                    ep.SetError(txtName, "A smart folder with this name already exists")
                    txtName.Focus()
                    Exit Sub
                Else
                    Step2.BringToFront()
                    cmdBack.Enabled = True
                    cmdFinish.Visible = True
                    cmdNext.Visible = False
					lblMain.Text = S2
                End If
        End Select

        nStep = nStep + 1

    End Sub

	''' <summary>
	''' Mirrors cmdNext_Click: restores the step 1 panel, buttons and heading, then steps nStep back
	''' to 0.
	''' </summary>
	Private Sub cmdBack_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBack.Click
        Select Case nStep
            Case 1
                Step1.BringToFront()
                cmdBack.Enabled = False
                cmdNext.Visible = True
                cmdFinish.Visible = False
				lblMain.Text = S1
        End Select

        nStep = nStep - 1

    End Sub

	''' <summary>
	''' Refuses to save a folder with no criteria, because the folder's definition is its
	''' SmartFolderAttr rows.
	''' </summary>
	Private Sub cmdFinish_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFinish.Click
        If lsvCriteria.Items.Count = 0 Then
            ep.SetError(lsvCriteria, "Please create the selection criteria")
            Exit Sub
        End If

        Dim ID As Integer
        Dim oData As New clsMarsData
        Dim nCount As Integer = 1

        ' The button stays disabled for the rest of the save and is re-enabled only when an
        ' insert fails.
        cmdFinish.Enabled = False

        Dim items As ListViewItem
        Dim ok As Boolean

        ' This ID links the SmartFolders row to each of its SmartFolderAttr rows.
        ID = clsMarsData.CreateDataID("", "")

        Dim SQL As String
        Dim sVals As String
        Dim sCols As String

        sCols = "SmartID,SmartName,SmartDesc,SmartType,Owner"

        ' Name and description pass through SQLPrepare; SmartType stores the literal "Any" or
        ' "All" from cmbAnyAll and Owner the current user in gUser.
        sVals = ID & ",'" & _
            SQLPrepare(txtName.Text) & "','" & _
            SQLPrepare(txtDesc.Text) & "','" & _
            cmbAnyAll.Text & "','" & _
            SQLPrepare(gUser) & "'"

        SQL = "INSERT INTO SmartFolders (" & sCols & ") VALUES (" & sVals & ")"

        ok = clsMarsData.WriteData(SQL, True, False)

        ' If the folder row cannot be written, no criteria are written either.
        If ok = False Then
            cmdFinish.Enabled = True
            Exit Sub
        End If

        sCols = "SmartDefID,SmartID,SmartColumn, SmartCriteria"

        For Each items In lsvCriteria.Items
            ' Each criterion gets its own new ID plus the parent SmartID; the stored criteria text
            ' is the fragment built in cmdAddWhere_Click.
            sVals = clsMarsData.CreateDataID("", "") & "," & _
            ID & ",'" & _
SQLPrepare(items.Text) & "','" & _
SQLPrepare(items.SubItems(1).Text) & "'"

            SQL = "INSERT INTO SmartFolderAttr (" & sCols & ") VALUES (" & sVals & ")"

            ok = clsMarsData.WriteData(SQL, True, False)

            If ok = False Then
                ' On a failed criterion insert the criteria already written and the parent
                ' SmartFolders row are deleted and the user can press Finish again.
                clsMarsData.WriteData("DELETE FROM SmartFolderAttr WHERE SmartID = " & ID, True, False)
                clsMarsData.WriteData("DELETE FROM SmartFolders WHERE SmartID = " & ID, True, False)
                cmdFinish.Enabled = True
                Exit Sub
            End If

            nCount += 1
        Next

        Dim oUsers As New clsMarsUsers
        ' Gives the creating user a view of the new folder before the UI refresh below.
        oUsers.AssignView(ID, gUser, clsMarsUsers.enViewType.ViewSmartFolder)
        ' From here on any error is skipped, so a failed tree refresh still lets the dialog close.
        On Error Resume Next
        Dim oUI As clsMarsUI = New clsMarsUI
        ' oWindow(nWindowCurrent) is the active main window; when there is none the refresh is
        ' skipped.
        Dim ofrm As frmWindow = oWindow(nWindowCurrent)

        If ofrm Is Nothing = False Then
            ' Reloads the smart folder tree, switches the navigation tab to index 1, clears the
            ' item list and selects the new node by its "SmartFolder:" key.
            oUI.AddSmartFolders(ofrm.tvSmartFolders, True)
            ofrm.tbNav.SelectedTabIndex = 1
            ofrm.lsvWindow.Items.Clear()
            oUI.FindNode("SmartFolder:" & ID, ofrm.tvSmartFolders, Nothing)
        End If


        Me.Close()

    End Sub

    Private Sub txtName_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtName.TextChanged
        ' Each edit clears the error icon that validation set on the control.
        ep.SetError(eventSender, String.Empty)
    End Sub

    Private Sub cmbAnyAll_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbAnyAll.SelectedIndexChanged
        ep.SetError(eventSender, String.Empty)
    End Sub

    Private Sub cmbOperator_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbOperator.SelectedIndexChanged
        ep.SetError(eventSender, String.Empty)

        ' Any operator containing "empty" needs no value, so the value box is disabled for IS
        ' EMPTY and IS NOT EMPTY.
        If cmbOperator.Text.ToLower.IndexOf("empty") > -1 Then
            cmbValue.Enabled = False
        Else
            cmbValue.Enabled = True
        End If
    End Sub

    Private Sub cmbValue_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmbValue.SelectedIndexChanged
        ep.SetError(eventSender, String.Empty)
    End Sub
End Class
