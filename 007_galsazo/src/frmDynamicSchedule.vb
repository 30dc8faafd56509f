' Runs an eight-page wizard that builds a dynamic report schedule. The user picks a report with
' parameters, a destination type, a key parameter and its values, and a table and columns that tie
' each key value to a destination. Later pages cover destinations, login, blank-report handling
' and custom tasks. nStep tracks the visible page: cmdNext_Click checks the current page before
' moving on, and cmdBack_Click steps back without checks. While the wizard runs, parameters,
' dynamic attributes and links are written under ReportID 99999. cmdFinish_Click then inserts
' ReportAttr and ScheduleAttr rows under fresh IDs, moves the 99999 rows (ScheduleID 99999 for
' Tasks) onto them, and deletes the new rows again if one of its checked writes fails.
Imports System.Net.Mail
Imports System.IO
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Imports Microsoft.Win32
Imports galsazo.clsMarsData
Imports DevComponents.DotNetBar
Imports System.Threading
Imports galsazo.My.Crystal11

Public Class frmDynamicSchedule
    Dim oErr As New clsMarsUI
    ''' <summary>
    ''' Index of the page now shown, from 0 (Step1) to 7 (Step8). It rises only when a page passes
    ''' its checks in cmdNext_Click and falls in cmdBack_Click, so both Select Case blocks key on
    ''' it.
    ''' </summary>
    Dim nStep As Integer = 0
    Dim oData As New clsMarsData
    ''' <summary>
    ''' Query returned by the advanced linking dialog in cmbValue_SelectedIndexChanged. Step 4 will
    ''' not advance with "&lt;Advanced&gt;" chosen while this is empty. cmdFinish_Click overwrites
    ''' it with a generated SELECT when a plain column is chosen.
    ''' </summary>
    Dim sLink As String = String.Empty
    Dim oMsg As New clsMarsMessaging
    ''' <summary>
    ''' The report opened in cmdDbLoc_Click. It is handed to UcDest, greportItem and the parameter,
    ''' formula, subreport and table-login dialogs, so most buttons assume it is already set.
    ''' </summary>
    Dim oRpt As CRAXDRT.Report
    ''' <summary>
    ''' Key parameter chosen last time, so cmbKey_SelectedIndexChanged can warn only when an earlier
    ''' key is being replaced, not on the first choice.
    ''' </summary>
    Dim sTempKey As String = ""
    ''' <summary>
    ''' Original label texts, saved at load so step 2 can rebuild the destination wording from
    ''' scratch each time.
    ''' </summary>
    Dim sLabel11 As String = ""
    Dim sLabel9 As String = ""
    Dim sLabel15 As String = ""

    Const S1 As String = "Step 1: Report Setup"
    Const S2 As String = "Step 2: Schedule Setup"
    Const S3 As String = "Step 3: Key Parameter"
    Const S4 As String = "Step 4: Parameter to Database Linking"
    Const S5 As String = "Step 5: Report Destination"
    Const S6 As String = "Step 6: Report Options"
    Const S7 As String = "Step 7: Exception Handling"
    Const S8 As String = "Step 8: Custom Tasks"
    Dim oUI As New clsMarsUI

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmDynamicSchedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Editions below ENTERPRISEPRO get the upgrade prompt and the form closes before any page
        ' is set up.
        If gnEdition < gEdition.ENTERPRISEPRO Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Me.Close()
            Exit Sub
        Else

            FormatForWinXP(Me)

            Me.Step1.Visible = True
            Me.Step1.BringToFront()
            Me.lblStep.Text = S1

            Me.UcDest.isDynamic = True

            ' Label texts are captured before any Replace runs on them. cmdNext_Click step 2
            ' restores them first, so switching destination type and passing step 2 again still
            ' finds the "information" and "xxx" markers.
            sLabel11 = Me.Label11.Text
            sLabel9 = Me.Label9.Text
            sLabel15 = Me.Label15.Text

            ' When a parent folder is already known (both ID and name set), it pre-fills the
            ' folder box. The ID goes in Tag because cmdFinish_Click writes txtFolder.Tag as the
            ' Parent column.
            If gParentID > 0 And gParent.Length > 0 Then
                Me.txtFolder.Text = gParent
                Me.txtFolder.Tag = gParentID
            End If

            ' Same CleanDB call as cmdCancel_Click, made before the wizard writes any rows of its
            ' own.
            Me.oData.CleanDB()
        End If
    End Sub

    Private Sub cmdLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoc.Click
        Dim oFolder As New frmFolders
        Dim sFolder(1) As String

        ' GetFolder returns name and ID. An empty name or "Desktop" leaves the current choice
        ' unchanged, so only a real folder with an ID reaches txtFolder.
        sFolder = oFolder.GetFolder("Please select the folder")

        If sFolder(0) = "" Then
            Exit Sub
        ElseIf sFolder(0) = "Desktop" Then
            Exit Sub
        Else
            Me.txtFolder.Text = sFolder(0)
            Me.txtFolder.Tag = sFolder(1)
        End If
    End Sub

    Private Sub cmdDbLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDbLoc.Click
        Try
            Dim rpt As String
            ' The dialog opens in the ReportsLoc registry folder, falling back to the Samples
            ' folder under the application path.
            ofd.InitialDirectory = oUI.ReadRegistry("ReportsLoc", sAppPath & "Samples\", False, "")
            ofd.ShowDialog()

            Dim tmprpt As String = ofd.FileName

            ' The path is first turned into a UNC form. If that gives an empty string the method
            ' stops before touching the form.
            rpt = _CreateUNC(tmprpt)

            If rpt = "" Then Exit Sub

            gPath = GetDirectory(ofd.FileName)

            Me.txtDBLoc.Text = rpt

            ' If the report cannot be opened through the UNC path, the local path the user picked
            ' is opened instead and shown in txtDBLoc, so the stored DatabasePath is whichever
            ' path actually opened.
            Try
                oRpt = oApp.OpenReport(rpt)
            Catch
                oRpt = oApp.OpenReport(tmprpt)
                rpt = tmprpt
                Me.txtDBLoc.Text = rpt
            End Try

            greportItem = Me.oRpt

            Me.txtName.Text = oRpt.ReportTitle
            Me.txtDesc.Text = oRpt.ReportComments

            Me.txtName.Focus()
            Me.txtName.SelectAll()

            Dim rptPar As CRAXDRT.ParameterFieldDefinition
            Dim lsv As ListViewItem
            ' Both lists are cleared before refilling, so loading a second report does not mix
            ' parameter names from the first.
            Me.lsvParameters.Items.Clear()
            Me.cmbKey.Items.Clear()

            Me.txtFormula.Text = oRpt.RecordSelectionFormula

            ' A report without parameters cannot be used for a dynamic schedule. txtDBLoc and oRpt
            ' are cleared so step 1 validation and later buttons see no report.
            If oRpt.ParameterFields.Count = 0 Then
                MessageBox.Show("You must select a report that contains parameters", _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Me.txtDBLoc.Text = String.Empty
                Me.oRpt = Nothing
                Exit Sub
            End If

            ' Every parameter goes into lsvParameters in ParameterFields order, with its
            ' DiscreteOrRangeKind in Tag. Only kind 0 parameters are offered as the key in cmbKey.
            ' Later code pairs list position n with ParameterFields(n) on the basis of this order.
            For Each rptPar In oRpt.ParameterFields
                If rptPar.DiscreteOrRangeKind = 0 Then
                    Me.cmbKey.Items.Add(rptPar.ParameterFieldName)
                End If
                lsv = Me.lsvParameters.Items.Add(rptPar.ParameterFieldName)
                lsv.Tag = rptPar.DiscreteOrRangeKind
            Next

            UcDest.oRpt = oRpt
            ' Next becomes usable only after a report with parameters has loaded.
            Me.cmdNext.Enabled = True
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    Private Sub cmdAdvanced_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvanced.Click
        Dim oRptAdv As New frmReportAdvanced
        Dim SQL As String

        oRptAdv.oRpt = oRpt

        ' GetFormula works on the current formula text. A Nothing result leaves txtFormula
        ' unchanged.
        SQL = oRptAdv.GetFormula(Me.txtFormula.Text, False, Nothing)

        If SQL IsNot Nothing Then
            Me.txtFormula.Text = SQL
        End If
    End Sub

    Private Sub cmdParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParameters.Click
        Dim oPar As New frmParameters
        Dim rptPar As CRAXDRT.ParameterFieldDefinition
        Dim sValue() As String
        Dim sTemp() As String
        ' Starts at 1 because ParameterFields is indexed from 1 here, while list items are indexed
        ' from 0. The nth list item therefore lines up with ParameterFields(ItemIndex).
        Dim ItemIndex As Integer = 1

        Me.ep.SetError(Me.lsvParameters, "")

        oPar.isDynamic = True
        oPar.oRpt = oRpt

        ' The four arrays are sized to the list, one slot per parameter, indexed by the list
        ' item's Index.
        ReDim oPar.sParName(Me.lsvParameters.Items.Count - 1)
        ReDim oPar.sParValue(Me.lsvParameters.Items.Count - 1)
        ReDim oPar.sParType(Me.lsvParameters.Items.Count - 1)
        ReDim oPar.sParValue2(Me.lsvParameters.Items.Count - 1)

        Dim lsvItem As ListViewItem, lsvItem2 As ListViewItem

        For Each lsvItem In Me.lsvParameters.Items
            oPar.sParName(lsvItem.Index) = lsvItem.Text
            Try
                ' A range parameter keeps "low|high" in the sub-item: "1|10" gives sParValue "1"
                ' and sParValue2 "10". An item with no sub-item, or a range value without "|",
                ' throws, and the Catch leaves sParValue empty.
                If lsvItem.SubItems(1) IsNot Nothing Then
                    If oRpt.ParameterFields(ItemIndex).DiscreteOrRangeKind = 0 Then
                        oPar.sParValue(lsvItem.Index) = lsvItem.SubItems(1).Text
                    ElseIf oRpt.ParameterFields(ItemIndex).DiscreteOrRangeKind = 1 Then
                        oPar.sParValue(lsvItem.Index) = lsvItem.SubItems(1).Text.Split("|")(0)
                        oPar.sParValue2(lsvItem.Index) = lsvItem.SubItems(1).Text.Split("|")(1)
                    End If

                End If
            Catch
                oPar.sParValue(lsvItem.Index) = String.Empty
            End Try
            oPar.sParType(lsvItem.Index) = lsvItem.Tag
            ItemIndex += 1
        Next

        ' A Nothing result means no values were accepted, and the list is left as it was.
        sValue = oPar.SetParameters(99999, "")

        If sValue Is Nothing Then Exit Sub

        For ItemIndex = 0 To Me.lsvParameters.Items.Count - 1
            lsvItem2 = Me.lsvParameters.Items(ItemIndex)
            Try
                ' Items that never had a value have no sub-item 1. Setting its text throws, so the
                ' Catch adds the sub-item instead.
                lsvItem2.SubItems(1).Text = sValue(ItemIndex)
            Catch
                lsvItem2.SubItems.Add(sValue(ItemIndex))
            End Try
        Next
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' Each case checks its own page and returns early on a failure. The early return skips the
        ' nStep increment at the end, so the wizard stays on the same page.
        Select Case nStep
            Case 0
                'step 1
                If txtName.Text.Length = 0 Then
                    Me.ep.SetError(Me.txtName, "Please provide a name for this schedule")
                    Me.txtName.Focus()
                    Exit Sub
                ElseIf txtFolder.Text.Length = 0 Then
                    Me.ep.SetError(Me.cmdLoc, "Please select the destination folder")
                    Me.cmdLoc.Focus()
                    Exit Sub
                ElseIf txtDBLoc.Text.Length = 0 Then
                    Me.ep.SetError(Me.cmdDbLoc, "Please select the access database for the report")
                    Me.cmdDbLoc.Focus()
                    Exit Sub
                ElseIf clsMarsData.IsDuplicate("PackageAttr", "PackageName", txtName.Text, True) = True Then
                    Me.ep.SetError(Me.txtName, "A package schedule already exist with this name")
                    Me.txtName.Focus()
                    Exit Sub
                End If

                Me.Step2.BringToFront()
                Me.Step2.Visible = True
                Me.cmdBack.Enabled = True
                Me.lblStep.Text = S2
            Case 1
                'step 2

                If cmbDestination.Text.Length = 0 Then
                    Me.ep.SetError(Me.cmbDestination, "Please select the destination")
                    Me.cmbDestination.Focus()
                    Exit Sub
                ElseIf Me.ucSet.ValidateSchedule = False Then
                    Exit Sub
                End If

                ' The originals are restored before Replace. Otherwise a second pass would find no
                ' "xxx" left and keep the wording of the destination chosen first.
                Me.Label11.Text = sLabel11
                Me.Label9.Text = sLabel9
                Me.Label15.Text = sLabel15

                Select Case cmbDestination.Text
                    Case "Email"
                        ' For example, with "Email" the marker "information" becomes "the email
                        ' address" and each "xxx" becomes "email address", so the key and link
                        ' pages name the kind of value being looked up.
                        Me.Label11.Text = Me.Label11.Text.Replace("information", "the email address")
                        Me.Label9.Text = Me.Label9.Text.Replace("xxx", "email address")
                        Me.Label15.Text = Me.Label15.Text.Replace("xxx", "email address")
                    Case "Printer"
                        Me.Label11.Text = Me.Label11.Text.Replace("information", "the printer")
                        Me.Label9.Text = Me.Label9.Text.Replace("xxx", "printer")
                        Me.Label15.Text = Me.Label15.Text.Replace("xxx", "printer")
                    Case "Disk"
                        Me.Label11.Text = Me.Label11.Text.Replace("information", "the directory")
                        Me.Label9.Text = Me.Label9.Text.Replace("xxx", "directory")
                        Me.Label15.Text = Me.Label15.Text.Replace("xxx", "directory")
                    Case "FTP"
                        Me.Label11.Text = Me.Label11.Text.Replace("information", "the FTP Server")
                        Me.Label9.Text = Me.Label9.Text.Replace("xxx", "FTP Server")
                        Me.Label15.Text = Me.Label15.Text.Replace("xxx", "FTP Server")
                    Case "SMS"
                        Me.Label11.Text = Me.Label11.Text.Replace("information", "the cell phone number")
                        Me.Label9.Text = Me.Label9.Text.Replace("xxx", "cell phone number")
                        Me.Label15.Text = Me.Label15.Text.Replace("xxx", "cell phone number")
                    Case "Fax"
                        Me.Label11.Text = Me.Label11.Text.Replace("information", "the fax number")
                        Me.Label9.Text = Me.Label9.Text.Replace("xxx", "fax number")
                        Me.Label15.Text = Me.Label15.Text.Replace("xxx", "fax number")
                End Select

                Me.Step3.BringToFront()
                Me.Step3.Visible = True
                Me.Step2.Visible = False
                Me.cmdBack.Enabled = True
                Me.lblStep.Text = S3

            Case 2
                If cmbKey.Text.Length = 0 Then
                    Me.ep.SetError(Me.cmbKey, "Please select the key parameter")
                    Me.cmbKey.Focus()
                    Exit Sub
                ElseIf Me.optStatic.Checked = False And Me.optDynamic.Checked = False Then
                    Me.ep.SetError(Me.optStatic, "Please select how the above key parameter is populated")
                    Exit Sub
                End If

                Dim sVal As String

                ' Every parameter needs a non-empty value before step 3 can pass. A missing
                ' sub-item throws just like a blank one, and either case reopens the parameter
                ' dialog instead of advancing.
                For Each lsv As ListViewItem In Me.lsvParameters.Items
                    Try
                        sVal = lsv.SubItems(1).Text
                        If sVal.Length = 0 Then
                            Throw New Exception("blank parameter found man")
                        End If
                    Catch ex As Exception
                        Me.ep.SetError(Me.lsvParameters, "Please provide values for all the parameters")
                        Me.cmdParameters_Click(sender, e)
                        Exit Sub
                    End Try
                Next

                ' Earlier 99999 parameter rows are deleted first, so going back and forward again
                ' does not pile up duplicate rows.
                Me.oData.WriteData("DELETE FROM ReportParameter WHERE ReportID =99999", True, False)

                Dim ItemIndex As Integer = 1
                Dim lsvItem As ListViewItem
                Dim nType As Integer
                Dim sVal1 As String
                Dim sVal2 As String

                sVal2 = "ParId, ReportID, ParName,ParValue, ParType"

                For Each lsvItem In Me.lsvParameters.Items
                    ' Discrete parameters are stored with ParType 0. Every other kind is stored as
                    ' 111.
                    If oRpt.ParameterFields(ItemIndex).DiscreteOrRangeKind = 0 Then
                        nType = 0
                    Else
                        nType = 111
                    End If

                    ' Values go in as ID, 99999, name, value, type. Text passes through SQLPrepare
                    ' before it is put between quotes.
                    sVal = clsMarsData.CreateDataID("", "") & "," & _
                    99999 & ",'" & _
                    SQLPrepare(lsvItem.Text) & "','" & _
                    SQLPrepare(lsvItem.SubItems(1).Text) & "'," & nType

                    sVal1 = "INSERT INTO ReportParameter (" & sVal2 & ") VALUES(" & sVal & ")"

                    oData.WriteData(sVal1, True, False)

                    ItemIndex += 1
                Next
                Me.Step4.BringToFront()
                Me.Step4.Visible = True
                Me.Step3.Visible = False
                Me.lblStep.Text = S4
            Case 3
                ' With a static destination the table and column pickers are skipped entirely,
                ' because destinations then come from UcDest alone.
                If Me.chkStaticDest.Checked = False Then
                    If Me.cmbTable.Text.Length = 0 Then
                        Me.ep.SetError(Me.cmbTable, "Please select the table that holds the value that must match the key parameter")
                        Me.cmbTable.Focus()
                        Exit Sub
                    ElseIf Me.cmbColumn.Text.Length = 0 Then
                        Me.ep.SetError(Me.cmbColumn, "Please select the column that holds the value that must match the key parameter")
                        Me.cmbColumn.Focus()
                        Exit Sub
                    ElseIf cmbValue.Text.Length = 0 Then
                        Me.ep.SetError(Me.cmbValue, "Please select the column that will provide the report destination")
                        cmbValue.Focus()
                        Exit Sub
                    ElseIf cmbValue.Text = "<Advanced>" And sLink = String.Empty Then
                        Me.ep.SetError(Me.cmbValue, "Please set up the query for the value")
                        Me.cmbValue.Focus()
                        Exit Sub
                    End If
                End If

                Me.Step5.BringToFront()
                Me.Step5.Visible = True
                Me.Step4.Visible = False
                Me.lblStep.Text = S5


                ' Opens the add-destination action of UcDest as soon as step 5 appears.
                UcDest.cmdAdd_Click(sender, e)

            Case 4
                ' At least one destination must be in UcDest's list before options can be set.
                If UcDest.lsvDestination.Items.Count = 0 Then
                    UcDest.ep.SetError(UcDest.lsvDestination, "Please add a destination for the report(s)")
                    Exit Sub
                End If

                Me.Step6.BringToFront()
                Me.Step6.Visible = True
                Me.Step5.Visible = False
                Me.lblStep.Text = S6


            Case 5
                ' Login details are checked only when the login box is ticked: the password first,
                ' then the user ID.
                If Me.UcLogin.chkLogin.Checked = True Then
                    If Me.UcLogin.txtPassword.Text.Length = 0 Then
                        Me.UcLogin.ep.SetError(Me.UcLogin.txtPassword, "Please enter the password")
                        Me.UcLogin.txtPassword.Focus()
                        Exit Sub
                    ElseIf Me.UcLogin.txtUserID.Text.Length = 0 Then
                        Me.UcLogin.ep.SetError(Me.UcLogin.txtUserID, "Please provide a userid")
                        Me.UcLogin.txtUserID.Focus()
                        Exit Sub
                    End If
                End If

                Me.Step7.BringToFront()
                Me.Step7.Visible = True
                Me.Step6.Visible = False
                Me.lblStep.Text = S7
            Case 6
                If Me.UcBlank.chkBlankReport.Checked = True Then
                    ' The alert recipient is needed only for the two options that send an alert.
                    ' "Ignore" passes with an empty recipient.
                    If (Me.UcBlank.optAlert.Checked = True Or Me.UcBlank.optAlertandReport.Checked = True) And Me.UcBlank.txtAlertTo.Text.Length = 0 Then
                        Me.UcBlank.ep.SetError(Me.UcBlank.txtAlertTo, "Please specify the alert recipient")
                        Me.UcBlank.txtAlertTo.Focus()
                        Exit Sub
                    End If
                End If

                Me.Step8.BringToFront()
                Me.Step8.Visible = True
                Me.Step7.Visible = False
                Me.lblStep.Text = S8
                ' The last page swaps Next for Finish. cmdBack_Click case 7 swaps them back.
                Me.cmdNext.Visible = False
                Me.cmdFinish.Visible = True
        End Select

        nStep += 1

    End Sub

    Private Sub optStatic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optStatic.Click
        Dim sVal As String = ""

        ' A key parameter must be chosen first, because its current value is looked up by name in
        ' the list.
        If Me.cmbKey.Text.Length = 0 Then
            Me.ep.SetError(Me.cmbKey, "Please select the key parameter")
            Me.cmbKey.Focus()
            Exit Sub
        End If

        Dim oKey As New frmKeyParameter

        ' Finds the key's current value to pre-fill the dialog. An item without a sub-item leaves
        ' sVal empty.
        For Each lsv As ListViewItem In Me.lsvParameters.Items
            If lsv.Text = Me.cmbKey.Text Then
                Try
                    sVal = lsv.SubItems(1).Text
                    Exit For
                Catch
                    Exit For
                End Try
            End If
        Next

        sVal = oKey._GetParameterValue(Me.oRpt, Me.cmbKey.Text, sVal)

        ' An empty result from the dialog means nothing was chosen. The list and DynamicAttr are
        ' then left untouched.
        If sVal.Length = 0 Then Exit Sub

        For Each lsv As ListViewItem In Me.lsvParameters.Items
            If lsv.Text = Me.cmbKey.Text Then
                Try
                    lsv.SubItems(1).Text = sVal
                    Exit For
                Catch
                    lsv.SubItems.Add(sVal)
                    Exit For
                End Try
            End If
        Next

        ' Only one DynamicAttr row is kept for 99999: the old one is deleted before the new one is
        ' inserted. The chosen value is stored in KeyColumn, and ConString and Query are set to
        ' "_".
        Me.oData.WriteData("DELETE FROM DynamicAttr WHERE ReportID=99999", True, False)

        Dim nSql As String, nField As String
        nField = "DynamicID,KeyParameter,KeyColumn,ConString,Query,ReportID"
        nSql = clsMarsData.CreateDataID("", "") & ",'" & _
        SQLPrepare(Me.cmbKey.Text) & "','" & _
        SQLPrepare(sVal) & "','_','_'," & _
        99999

        oData.WriteData("INSERT INTO DynamicAttr(" & nField & ") VALUES (" & nSql & ")", True, False)

    End Sub

    Private Sub optDynamic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDynamic.Click
        Dim oDyn As New frmDynamicParameter
        Dim sVal As String

        If Me.cmbKey.Text.Length = 0 Then
            Me.ep.SetError(Me.cmbKey, "Please select the key parameter")
            Me.cmbKey.Focus()
            Exit Sub
        End If

        ' The dynamic query dialog is given the key name and 99999 for both IDs. Only a non-empty
        ' result is written back into the key's row in the list.
        sVal = oDyn.AddParameterDynamicQuery(Me.cmbKey.Text, "report", 99999, 99999)

        If sVal.Length = 0 Then Exit Sub

        For Each lsv As ListViewItem In Me.lsvParameters.Items
            If lsv.Text = Me.cmbKey.Text Then
                Try
                    lsv.SubItems(1).Text = sVal
                    Return
                Catch
                    lsv.SubItems.Add(sVal)
                    Return
                End Try
            End If
        Next

    End Sub

    Private Sub optStatic_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optStatic.CheckedChanged
        Me.ep.SetError(Me.optStatic, "")
    End Sub

    Private Sub cmdValidate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdValidate.Click
        ' Table, column and value pickers are enabled only when UcDSN connects, and table names
        ' are loaded with its DSN, user ID and password. On failure they are disabled again.
        If UcDSN._Validate = True Then
            Me.cmbTable.Enabled = True
            Me.cmbColumn.Enabled = True
            Me.cmbValue.Enabled = True

            Me.oData.GetTables(Me.cmbTable, Me.UcDSN.cmbDSN.Text, Me.UcDSN.txtUserID.Text, Me.UcDSN.txtPassword.Text)
        Else
            _ErrorHandle("Could not connect to the selected data source", _
            -2147636225, "ucDSN._Validate(frmDynamicSchedule.cmdValidate_Click)", 1226, "", False)
            Me.cmbTable.Enabled = False
            Me.cmbColumn.Enabled = False
            Me.cmbValue.Enabled = False
        End If
    End Sub

    Private Sub cmbTable_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTable.SelectedIndexChanged
        ' Both the match column and the value column are filled from the same table's columns.
        ' gTables(0) also gets the table name.
        Me.oData.GetColumns(Me.cmbColumn, Me.UcDSN.cmbDSN.Text, Me.cmbTable.Text, Me.UcDSN.txtUserID.Text, Me.UcDSN.txtPassword.Text)
        gTables(0) = cmbTable.Text

        Me.oData.GetColumns(Me.cmbValue, Me.UcDSN.cmbDSN.Text, Me.cmbTable.Text, Me.UcDSN.txtUserID.Text, Me.UcDSN.txtPassword.Text)
        ' "<Advanced>" is appended after the columns, so picking it in cmbValue opens the advanced
        ' linking dialog.
        Me.cmbValue.Items.Add("<Advanced>")
        Me.cmbValue.Sorted = True

    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click

        ' Going back shows the previous page by bringing its panel to the front. No check is run,
        ' and nStep drops by one whichever case matched.
        Select Case nStep
            Case 7
                'step 7 back to 6
                Me.Step7.BringToFront()
                Step7.Visible = True
                lblStep.Text = S7

                'next visible true
                cmdFinish.Visible = False
                cmdNext.Visible = True

            Case 6
                'step 6 back to 5
                Me.Step6.BringToFront()
                Step6.Visible = True
                lblStep.Text = S6
            Case 5
                'step 5 back to 4
                Me.Step5.BringToFront()
                Me.Step5.Visible = True
                lblStep.Text = S5
            Case 4
                'Step 4 back to 3
                Me.Step4.BringToFront()
                Step4.Visible = True
                lblStep.Text = S4
            Case 3
                'Step3 back to 2
                Me.Step3.BringToFront()
                Me.Step3.Visible = True
                lblStep.Text = S3
            Case 2
                'Step 2 back to 1
                Me.Step2.BringToFront()
                Me.Step2.Visible = True
                lblStep.Text = S2
            Case 1
                'step 1 back to 0
                Me.Step1.BringToFront()
                Me.Step1.Visible = True
                lblStep.Text = S1
                cmdBack.Enabled = False
        End Select

        nStep -= 1
    End Sub

    Private Sub Step7_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Step8.Paint

    End Sub

    Private Sub cmbValue_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbValue.SelectedIndexChanged
        ' The connection is stored globally as "dsn|user|password|" before the advanced dialog
        ' opens.
        gsCon = UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text & "|"

        If Me.cmbValue.Text.ToLower = "<advanced>" Then
            Dim oDyn As New frmDynamicAdvanced

            ' The advanced dialog receives the DSN details, the table, the match column as
            ' "table.column" and the key parameter name. Its result becomes sLink, which step 4
            ' requires when "<Advanced>" is chosen.
            Me.sLink = oDyn._AdvancedDynamicLinking(Me.UcDSN.cmbDSN.Text, Me.UcDSN.txtUserID.Text, Me.UcDSN.txtPassword.Text, Me.cmbTable.Text, Me.cmbTable.Text & "." & Me.cmbColumn.Text, Me.cmbKey.Text)
        End If
    End Sub


    Private Sub cmdFinish_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        Dim sValue As String
        Dim AutoCreate As Integer
        Dim AutoSQL As String
        Dim oData As New clsMarsData
        Dim oRes As New clsMarsReport
        Dim SQL, sRpt, sTask As String
        Dim taskID As Integer
        Dim valueColumn As String
        Dim eventID As Integer
        Dim Tasks() As String
        Dim TaskTypes() As String
        Dim LastDestination As Boolean
        Dim TaskExecution As Integer = 0

        ' TaskExecution goes into ReportAttr.DynamicTasks as 0 when optAll is checked and 1
        ' otherwise.
        If Me.optAll.Checked = True Then
            'run custom tasks for every generated report
            TaskExecution = 0
        Else
            'run custom tasks only after all reports are generated
            TaskExecution = 1
        End If

        ' "No end date" is saved as an end date 1000 years from now, so EndDate always holds a
        ' value.
        If Me.ucSet.chkNoEnd.Checked = True Then
            Me.ucSet.EndDate.Value = Now.AddYears(1000)
        End If

        oErr.BusyProgress(30, "Saving report data...", False)

        Me.cmdFinish.Enabled = False

        ' AutoCreate is the new ReportID. Every re-keying update below moves 99999 rows onto it.
        AutoCreate = clsMarsData.CreateDataID("", "")

        AutoSQL = "ReportID,PackID,DatabasePath,ReportName,Parent,ReportTitle,Retry,AssumeFail,CheckBlank,SelectionFormula,Dynamic,Owner,RptUserID,RptPassword,RptServer,RptDatabase,UseLogin,UseSavedData,CachePath, LastRefreshed,StaticDest,DynamicTasks,RptDatabaseType"

        ' Column order must match AutoSQL. PackID is 0 and Dynamic is 1, and the login password is
        ' encrypted before SQLPrepare. Parent is txtFolder.Tag unquoted and Retry/AssumeFail are
        ' combo texts unquoted, so all three must be numeric for the insert to succeed.
        sValue = AutoCreate & ",0," & _
        "'" & SQLPrepare(Me.txtDBLoc.Text) & "'," & _
        "'" & SQLPrepare(Me.txtName.Text) & "'," & _
        Me.txtFolder.Tag & "," & _
        "'" & SQLPrepare(Me.txtName.Text) & "'," & _
        Me.cmbRetry.Text & "," & _
        Me.cmbAssumeFail.Text & "," & _
        Convert.ToInt32(Me.UcBlank.chkBlankReport.Checked) & "," & _
        "'" & SQLPrepare(Me.txtFormula.Text) & "',1," & _
        "'" & SQLPrepare(gUser) & "'," & _
        "'" & SQLPrepare(Me.UcLogin.txtUserID.Text) & "'," & _
        "'" & SQLPrepare(_EncryptDBValue(Me.UcLogin.txtPassword.Text)) & "'," & _
        "'" & SQLPrepare(Me.UcLogin.txtServer.Text) & "'," & _
        "'" & SQLPrepare(Me.UcLogin.txtDatabase.Text) & "'," & _
        Convert.ToInt32(Me.UcLogin.chkLogin.Checked) & ",0," & _
        "'" & SQLPrepare(oRes.CacheReport(Me.txtDBLoc.Text)) & "', " & _
        "'" & ConDateTime(Date.Now) & "'," & _
        Convert.ToInt32(chkStaticDest.Checked) & "," & TaskExecution & "," & _
        "'" & SQLPrepare(Me.UcLogin.cmbDatabaseType.Text) & "'"

        sRpt = "INSERT INTO ReportAttr(" & AutoSQL & _
        ") VALUES (" & sValue & ")"

        ' If this insert fails, the If block is skipped and control falls straight into RollBack.
        If clsMarsData.WriteData(sRpt, True, False) = True Then
            'update destinations
            oErr.BusyProgress(50, "Saving destination data...", False)

            ' Destinations added through UcDest under ReportID 99999 move to the new report, with
            ' PackID and SmartID cleared.
            sRpt = "UPDATE DestinationAttr SET PackID =0, SmartID = 0, ReportID = " & AutoCreate & _
            " WHERE ReportID = 99999"

            If clsMarsData.WriteData(sRpt, True, False) = False Then
                GoTo RollBack
            End If

            'schedule attr
            oErr.BusyProgress(60, "Saving schedule data...", False)

            Dim AutoSchedule As Integer = clsMarsData.CreateDataID("", "")
            AutoSQL = "ScheduleID,Frequency,StartDate,EndDate,NextRun,StartTime,Repeat,RepeatInterval,RepeatUntil,Status,ReportID,Description,KeyWord,CalendarName,UseException,ExceptionCalendar"

            With Me.ucSet
                ' NextRun is built from the start date plus the RunAt time. For example, a start
                ' of the 3rd at 09:15 gives that date followed by 09:15, so the first run is the
                ' start day at the chosen time.
                sValue = AutoSchedule & ",'" & .sFrequency & "','" & _
                                        ConDateTime(.StartDate.Value) & "','" & _
                                        ConDateTime(.EndDate.Value) & "','" & _
                                        ConDate(.StartDate.Value.Date) & " " & _
                                        ConTime(.RunAt.Value) & "','" & _
                                        ConTime(.RunAt.Value.ToShortTimeString) & "'," & _
                                        Convert.ToInt32(.chkRepeat.Checked) & ",'" & _
                                        .cmbRpt.Value & "','" & _
                                        .RepeatUntil.Value.ToShortTimeString & "'," & _
                                        Convert.ToInt32(.chkStatus.Checked) & "," & _
                                        AutoCreate & ",'" & _
                                        SQLPrepare(txtDesc.Text) & "','" & _
                                        SQLPrepare(txtKeyWord.Text) & "','" & _
                                        SQLPrepare(.cmbCustom.Text) & "'," & _
                                        Convert.ToInt32(.chkException.Checked) & ",'" & _
                                        SQLPrepare(.cmbException.Text) & "'"

            End With
            sRpt = "INSERT INTO ScheduleAttr (" & AutoSQL & _
            ") VALUES (" & sValue & ")"

            If clsMarsData.WriteData(sRpt, True, False) = False Then
                GoTo RollBack
            End If

            'update tasks
            oErr.BusyProgress(80, "Saving custom tasks...", False)

            ' From here on, write results are not checked, so a failure no longer triggers
            ' RollBack.
            sRpt = "UPDATE Tasks SET ScheduleID = " & AutoSchedule & " WHERE ScheduleID = 99999"
            clsMarsData.WriteData(sRpt, True, False)

            sRpt = "UPDATE DynamicAttr SET ReportID = " & AutoCreate & ", PackID = 0 WHERE ReportID = 99999"
            clsMarsData.WriteData(sRpt, True, False)

            oErr.BusyProgress(95, "Saving dynamic queries...", False)

            ' With "<Advanced>", the DynamicLink row saved by the advanced dialog only needs its
            ' ReportID moved. Otherwise any 99999 row is deleted and one is built from the chosen
            ' table and columns.
            If Me.cmbValue.Text = "<Advanced>" Then
                sRpt = "UPDATE DynamicLink SET ReportID = " & AutoCreate & " WHERE ReportID = 99999"
            Else
                clsMarsData.WriteData("DELETE FROM DynamicLink WHERE ReportID = 99999", True, False)

                ' For example, table Reps and value column RepEmail give "SELECT DISTINCT
                ' Reps.RepEmail FROM Reps". KeyColumn is stored as "Reps." plus cmbColumn, and
                ' ConString as "dsn|user|password".
                sLink = "SELECT DISTINCT " & Me.cmbTable.Text & "." & Me.cmbValue.Text & " FROM " & Me.cmbTable.Text

                AutoSQL = "LinkID,ReportID,LinkSQL,ConString,KeyColumn,KeyParameter,ValueColumn"

                sValue = clsMarsData.CreateDataID("", "") & "," & AutoCreate & ",'" & _
                SQLPrepare(sLink) & "','" & _
                SQLPrepare(Me.UcDSN.cmbDSN.Text & "|" & Me.UcDSN.txtUserID.Text & "|" & Me.UcDSN.txtPassword.Text) & "','" & _
                SQLPrepare(Me.cmbTable.Text & "." & Me.cmbColumn.Text) & "','" & _
                SQLPrepare(Me.cmbKey.Text) & "','" & _
                SQLPrepare(Me.cmbTable.Text & "." & Me.cmbValue.Text) & "'"

                sRpt = "INSERT INTO DynamicLink (" & AutoSQL & _
                ") VALUES (" & sValue & ")"
            End If

            ' Runs whichever statement was built above: the advanced UPDATE or the generated
            ' INSERT.
            clsMarsData.WriteData(sRpt, True, False)

            'update report parameters

            sRpt = "UPDATE ReportParameter SET ReportID =" & AutoCreate & " WHERE ReportID = 99999"
            clsMarsData.WriteData(sRpt, True, False)

            'subreport parameters
            sRpt = "UPDATE SubReportParameters SET ReportID =" & AutoCreate & " WHERE ReportID = 99999"
            clsMarsData.WriteData(sRpt, True, False)


            'sub report DB logon info
            sRpt = "UPDATE SubReportLogin SET ReportID = " & AutoCreate & " WHERE ReportID = 99999"
            clsMarsData.WriteData(sRpt, True, False)

            'update report options
            clsMarsData.WriteData("UPDATE ReportOptions SET ReportID = 0 WHERE ReportID =99999", True, False)

            'update report tables
            sRpt = "UPDATE ReportTable SET ReportID = " & AutoCreate & " WHERE ReportID = 99999"
            clsMarsData.WriteData(sRpt, True, False)

            sRpt = "UPDATE SubReportTable SET ReportID = " & AutoCreate & " WHERE ReportID = 99999"
            clsMarsData.WriteData(sRpt, True, False)

            'update blank reports

            If Me.UcBlank.chkBlankReport.Checked = True Then
                Dim sType As String = ""

                If Me.UcBlank.optAlert.Checked = True Then
                    sType = "Alert"
                ElseIf Me.UcBlank.optAlertandReport.Checked = True Then
                    sType = "AlertandReport"
                ElseIf Me.UcBlank.optIgnore.Checked = True Then
                    sType = "Ignore"
                End If

                oErr.BusyProgress(95, "Cleaning up...", False)

                sRpt = "INSERT INTO BlankReportAlert(BlankID,[Type],[To],Msg,ReportID,[Subject]) VALUES (" & _
                clsMarsData.CreateDataID("", "") & ",'" & _
                sType & "','" & _
                Me.UcBlank.txtAlertTo.Text.Replace("'", "''") & "','" & _
                Me.UcBlank.txtBlankMsg.Text.Replace("'", "''") & "'," & _
                AutoCreate & ",'" & _
                SQLPrepare(Me.UcBlank.txtSubject.Text) & "')"

                clsMarsData.WriteData(sRpt, True, False)

            End If

            ' Users whose role is not administrator get a view assignment for the new report.
            If gRole.ToLower <> "administrator" Then
                Dim oUser As New clsMarsUsers
                oUser.AssignView(AutoCreate, gUser, clsMarsUsers.enViewType.ViewSingle)
            End If

            Me.Close()

            oErr.BusyProgress(0, "Ready", True)

            oErr.RefreshView(oWindow(nWindowCurrent))

            Try
                ' The folder tree is refreshed and the new report's folder is looked up by
                ' "Folder:" plus its ID. Any error here is ignored, since the schedule is already
                ' saved.
                Dim nUpper As Integer = Me.txtFolder.Text.Split("\").GetUpperBound(0)

                Dim tvFolders As TreeView = oWindow(nWindowCurrent).tvFolders

                oErr.FindNode("Folder:" & Me.txtFolder.Tag, tvFolders, tvFolders.Nodes(0))
            Catch : End Try

            clsMarsAudit._LogAudit(Me.txtName.Text, clsMarsAudit.ScheduleType.DYNAMIC, clsMarsAudit.AuditAction.CREATE)

            Exit Sub
        End If

' Reached after a failed ReportAttr, DestinationAttr or ScheduleAttr write. It deletes rows under
' AutoCreate from five tables and re-enables Finish so the user can retry.
RollBack:
        sRpt = "DELETE FROM ReportAttr WHERE ReportID = " & AutoCreate

        clsMarsData.WriteData(sRpt, True, False)

        sRpt = "DELETE FROM ScheduleAttr WHERE ReportID = " & AutoCreate

        clsMarsData.WriteData(sRpt, True, False)

        sRpt = "DELETE FROM DestinationAttr WHERE ReportID = " & AutoCreate

        clsMarsData.WriteData(sRpt, True, False)

        sRpt = "DELETE FROM DynamicAttr WHERE ReportID = " & AutoCreate

        clsMarsData.WriteData(sRpt, True, False)

        sRpt = "DELETE FROM DynamicLink WHERE ReportID = " & AutoCreate

        clsMarsData.WriteData(sRpt, True, False)

        Me.cmdFinish.Enabled = True
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Same CleanDB call as the load handler makes.
        oData.CleanDB()
    End Sub

    Private Sub HelpLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles HelpLink.LinkClicked
        Dim sHelp As String

        sHelp = "Dim KeyMsg As String"

        sHelp = "In a Dynamic Schedule, you tell BRILETEC to" & vbCrLf & _
        "- Reel through a list of possible values for a 'Key' parameter." & vbCrLf & _
        "- For each value in the list, BRILETEC must generate a unique report using that value as the parameter value, and then email the report to a recipient, or export it to a specified folder." & vbCrLf & _
        "- For email, the recipient email address is read from a database (or can be entered as a static value)" & vbCrLf & _
        "- For folder exports, the destination folder is read from a database (or can be entered as a static value)" & vbCrLf & vbCrLf & _
        "The Key Parameter" & vbCrLf & vbCrLf & _
        "The Key Parameter is used by BRILETEC to determine:" & vbCrLf & _
        "1. The list of parameter values to reel through" & vbCrLf & _
        "2. The corresponding recipient email address or destination output folder, for each value in the above list." & vbCrLf & vbCrLf

        sHelp &= "Example " & vbCrLf & vbCrLf & _
        "I want to send a report to all sales people telling them the number of cars they sold.  Each sales person should get a unique report showing only that individual’s sales. The report should be emailed to that individual only." & vbCrLf & vbCrLf & _
        "In my database:" & vbCrLf & _
        "1. RepNo = Sales person’s id number" & vbCrLf & _
        "2. CarsSold = Number of cars sold" & vbCrLf & _
        "3. RepEmail = Rep’s email address" & vbCrLf & vbCrLf & _
        "In the MS Access report:" & vbCrLf & _
        "1. Create a parameter called {RepNumber}" & vbCrLf & _
        "2. In the Select Expert, set RepNo = {RepNumber}" & vbCrLf & _
        "3. In the report, show the field CarsSold." & vbCrLf & _
        "In the above report, if I manually enter a sales person’s number,it will show me the number of cars sold." & vbCrLf & vbCrLf & _
        "The Key Parameter in the above example is {RepNumber} because I will instruct BRILETEC with the list of possible values that BRILETEC will enter into this parameter and generate reports. E.g. select RepNo where state = ‘Kansas’ " & _
        "will give BRILETEC a list of all sales people in Kansas." & _
        "- I will then instruct how, using each value, BRILETEC can determine the email address to send the report to. E.g. select RepEmail where RepNo = {?RepNumber} will give BRILETEC the RepEmail for each RepNo that is in the above list"


        Dim oAlert As New AlertCustom
        ' The help alert is placed at the bottom-right corner of the working area of the screen
        ' holding this form, slides up from the bottom and closes on its own.
        Dim r As Rectangle = Screen.GetWorkingArea(Me)

        oAlert.Location = New Point(r.Right - oAlert.Width, r.Bottom - oAlert.Height)
        oAlert.AutoClose = True
        oAlert.Label1.Text = sHelp

        oAlert.AutoCloseTimeOut = 60
        oAlert.AlertAnimation = DevComponents.DotNetBar.eAlertAnimation.BottomToTop
        oAlert.AlertAnimationDuration = 300

        oAlert.Show(False)
    End Sub

    Private Sub cmbDestination_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDestination.SelectedIndexChanged

        ' SMS destinations need ENTERPRISEPROPLUS. Lower editions get the upgrade prompt and the
        ' choice falls back to the first item. That reselection runs this handler again with the
        ' new text.
        If Me.cmbDestination.Text.ToLower = "sms" And gnEdition < gEdition.ENTERPRISEPROPLUS Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            Me.cmbDestination.SelectedIndex = 0
            Exit Sub
        End If

        ' UcDest is told the destination type so its add-destination dialog matches what step 2
        ' chose.
        Me.UcDest.DynamicDestination = Me.cmbDestination.Text

    End Sub

    Private Sub optDynamic_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDynamic.CheckedChanged
        Me.ep.SetError(Me.optStatic, "")
    End Sub

    Private Sub cmdSubreports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubreports.Click
        Dim oSub As New clsSubReports

        ' The subreport dialog opens only for reports that have subreports. It receives the report
        ' path and 99999, and cmdFinish_Click later moves the rows saved under 99999 onto the new
        ' ReportID.
        If oSub.HasSubReports(oRpt) Then

            Dim oParForm As New frmSubReports
            oParForm.oRpt = Me.oRpt
            oParForm._SetUpSubReports(Me.txtDBLoc.Text, 99999)

        Else
            MessageBox.Show("This report does not have any subreports", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
    End Sub

    Private Sub lsvParameters_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvParameters.SelectedIndexChanged

    End Sub

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        ' An empty input, which is also what InputBox returns when cancelled, ends the test before
        ' any connection opens.
        Dim exValue As String = InputBox("Please provide a sample value for the parameter", Application.ProductName)
        Dim oRs As ADODB.Recordset
        Dim SQL As String
        ' This local sLink hides the form's sLink field, so a test never changes the query step 4
        ' checks.
        Dim sLink As String
        Dim sValue As String, sCon As String
        Dim sServer As String, sDSN As String, sPass As String, sUser As String

        If exValue.Length = 0 Then Exit Sub

        Dim oCon As New ADODB.Connection

        Try



            ' With "<Advanced>", the query and connection come from the saved DynamicLink row for
            ' 99999. ConString is split on "|" into DSN, user and password.
            If Me.cmbValue.Text = "<Advanced>" Then
                SQL = "SELECT * FROM DynamicLink WHERE ReportID= 99999"
                oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oRs.EOF = False Then
                    sLink = oRs("linksql").Value
                    sValue = oRs("constring").Value
                End If

                sDSN = sValue.Split("|")(0)
                sServer = sValue.Split("|")(1)
                sPass = sValue.Split("|")(2)

                oCon.Open(sDSN, sServer, sPass, -1)

                ' The sample value is converted to match the key column's type before it is put
                ' into the SQL.
                exValue = clsMarsData.ConvertToFieldType(sLink, oCon, oRs("keycolumn").Value, exValue)

                ' A condition is appended with AND if the query already contains "where" anywhere
                ' (case-insensitive), else with WHERE. For example, "SELECT RepEmail FROM Reps
                ' WHERE State='KS'" becomes "... AND Reps.RepNo = 5".
                If sLink.ToLower.IndexOf("where") > -1 Then
                    sLink &= " AND " & oRs("keycolumn").Value & " = " & exValue
                Else
                    sLink &= " WHERE " & oRs("keycolumn").Value & " = " & exValue
                End If

                oRs.Close()
            Else
                sDSN = Me.UcDSN.cmbDSN.Text
                sServer = Me.UcDSN.txtUserID.Text
                sPass = Me.UcDSN.txtPassword.Text

                oCon.Open(sDSN, sServer, sPass, -1)

                ' Without advanced linking, the test selects the value column from the chosen
                ' table, filtered on the match column equal to the converted sample.
                sLink = "SELECT " & Me.cmbValue.Text & " FROM " & Me.cmbTable.Text

                exValue = clsMarsData.ConvertToFieldType(sLink, oCon, Me.cmbColumn.Text, exValue)

                sLink &= " WHERE " & Me.cmbColumn.Text & " = " & exValue
            End If

            oRs = New ADODB.Recordset

            oRs.Open(sLink, oCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)
            Dim oRes As New frmDBResults

            oRes._ShowResults(oRs)

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), sLink, False)
            Exit Sub
        Finally
            ' Recordset and connection are closed only if their State has the open flag set, so
            ' paths that failed before opening them skip the close.
            If oRs IsNot Nothing AndAlso (oRs.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then oRs.Close()
            If (oCon.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then oCon.Close()
        End Try
    End Sub

    Private Sub chkAssumeFail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAssumeFail.CheckedChanged
        If Me.chkAssumeFail.Checked = True Then
            Me.cmbAssumeFail.Enabled = True
        Else
            Me.cmbAssumeFail.Enabled = False
        End If
    End Sub

    Private Sub lsvParameters_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvParameters.DoubleClick
        Dim rptPar As CRAXDRT.ParameterFieldDefinition
        Dim sValue() As String
        Dim sTemp() As String
        Dim ItemIndex As Integer = 1

        ' Double-clicking an empty list does nothing. Otherwise the dialog is filled exactly as in
        ' cmdParameters_Click, without isDynamic.
        If lsvParameters.Items.Count = 0 Then Exit Sub

        Dim oPar As New frmParameters

        oPar.oRpt = oRpt

        ReDim oPar.sParName(Me.lsvParameters.Items.Count - 1)
        ReDim oPar.sParValue(Me.lsvParameters.Items.Count - 1)
        ReDim oPar.sParType(Me.lsvParameters.Items.Count - 1)
        ReDim oPar.sParValue2(Me.lsvParameters.Items.Count - 1)

        Dim lsvItem As ListViewItem, lsvItem2 As ListViewItem

        For Each lsvItem In Me.lsvParameters.Items
            oPar.sParName(lsvItem.Index) = lsvItem.Text
            Try
                If lsvItem.SubItems(1) IsNot Nothing Then
                    If oRpt.ParameterFields(ItemIndex).DiscreteOrRangeKind = 0 Then
                        oPar.sParValue(lsvItem.Index) = lsvItem.SubItems(1).Text
                    ElseIf oRpt.ParameterFields(ItemIndex).DiscreteOrRangeKind = 1 Then
                        oPar.sParValue(lsvItem.Index) = lsvItem.SubItems(1).Text.Split("|")(0)
                        oPar.sParValue2(lsvItem.Index) = lsvItem.SubItems(1).Text.Split("|")(1)
                    End If
                End If
            Catch
                oPar.sParValue(lsvItem.Index) = String.Empty
            End Try
            oPar.sParType(lsvItem.Index) = lsvItem.Tag
            ItemIndex += 1
        Next

        ' The selected item's name is passed along with 99999 so the dialog can start at the
        ' parameter that was double-clicked.
        sValue = oPar.SetParameters(99999, lsvParameters.SelectedItems(0).Text)

        If sValue Is Nothing Then Exit Sub

        For ItemIndex = 0 To Me.lsvParameters.Items.Count - 1
            lsvItem2 = Me.lsvParameters.Items(ItemIndex)
            Try
                ' Sub-item 1 is set when present and added when absent. The Catch covers the
                ' indexer throwing for an item with only its name.
                If lsvItem2.SubItems(1) Is Nothing Then
                    lsvItem2.SubItems.Add(sValue(ItemIndex))
                Else
                    lsvItem2.SubItems(1).Text = sValue(ItemIndex)
                End If
            Catch
                lsvItem2.SubItems.Add(sValue(ItemIndex))
            End Try
        Next
    End Sub

    Private Sub cmbKey_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKey.SelectedIndexChanged

        If Me.lsvParameters.Items.Count = 0 Then Exit Sub

        Me.ep.SetError(sender, "")

        ' The warning appears only when a key had been chosen before, that is when sTempKey is
        ' non-empty, not on the first selection.
        If Me.cmbKey.Text.Length > 0 And Me.sTempKey.Length > 0 Then
            MessageBox.Show("You are changing the key parameter. All your parameter values will be reset", _
            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If

        Me.sTempKey = Me.cmbKey.Text

        ' Every parameter value is cleared when the key changes. Items with no value sub-item
        ' throw, and the empty Catch skips them.
        For Each lsv As ListViewItem In Me.lsvParameters.Items
            Try
                lsv.SubItems(1).Text = String.Empty
            Catch
            End Try
        Next
    End Sub

    Private Sub chkStaticDest_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStaticDest.CheckedChanged
        ' A static destination disables the table/column group and tells UcDest, which is also why
        ' step 4 skips its checks.
        Me.grpDynamicDest.Enabled = Not Me.chkStaticDest.Checked

        Me.UcDest.StaticDest = Me.chkStaticDest.Checked
        Me.UcDest.m_CanDisable = Me.chkStaticDest.Checked
    End Sub

    Private Sub cmdAdvancedLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdvancedLogin.Click
        If gnEdition < gEdition.ENTERPRISEPRO Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Exit Sub
        End If

        Try
            ' Table logins can be set only for a report whose Database exposes at least one table.
            ' They are saved under 99999 and later moved to the new report in cmdFinish_Click.
            If Me.oRpt.Database.Tables.Count = 0 Then
                MessageBox.Show("The selected report does not have any visible tables", _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            Dim oTable As New frmReportTables

            oTable.SetTableLogins(Me.oRpt, 99999)
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub
End Class
