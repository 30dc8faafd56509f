#Region "Imports"
Imports System.IO
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports Microsoft.VisualBasic.DateAndTime
Imports galsazo.clsMarsXMLImportTools
Imports galsazo.My.Crystal11
#End Region

Partial Public Class frmPackageProp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' On Error Resume Next means any setup step that fails is skipped and the rest still runs, so
    ''' IsLoaded is set to True even if an earlier line failed.
    ''' </summary>
    Private Sub frmPackageProp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        ' The destination control is put into package mode before anything else on the form uses
        ' it.
        UcDest.isPackage = True

        FormatForWinXP(Me)

        ' Both merge file name boxes share the same inserter context menu.
        Me.txtMergePDF.ContextMenu = Me.mnuInserter
        Me.txtMergeXL.ContextMenu = Me.mnuInserter

        Me.IsLoaded = True
    End Sub

    ''' <summary>
    ''' Fills the given combo with the names of discrete parameters from every report in the package
    ''' whose ID is in txtID, so txtID must already hold the package ID, as EditPackage sets it. Any
    ''' error is swallowed and leaves the combo partly filled. The function returns no value.
    ''' </summary>
    Public Function _GetParameters(ByVal cmb As ComboBox)
        Dim oData As clsMarsData
        Dim SQL As String
        Dim oRecord As ADODB.Recordset
        Dim oRpt As CRAXDRT.Report
        Dim oParam As CRAXDRT.ParameterFieldDefinition
        Dim sPath As String

        Try
            oData = New clsMarsData

            ' Val turns non-numeric text into 0, so an empty ID box queries PackID = 0.
            SQL = "SELECT ReportID, DatabasePath, CachePath FROM ReportAttr " & _
            "WHERE PackID =" & Val(txtID.Text)

            oRecord = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' The combo is cleared before the null check, so a failed query still leaves an empty
            ' list.
            cmb.Items.Clear()

            If oRecord Is Nothing Then Exit Function

            Do While oRecord.EOF = False
                ' The cached copy of the report is used when that file exists; otherwise the
                ' stored database path is opened.
                sPath = oRecord("cachepath").Value

                If File.Exists(sPath) = False Then
                    sPath = oRecord("databasepath").Value
                End If

                oRpt = MarsGlobal.oApp.OpenReport(sPath)

                greportItem = oRpt
                'get the parameters for that report
                For Each oParam In oRpt.ParameterFields
                    With cmb.Items
                        ' Only discrete parameters are listed, and a name already added from an
                        ' earlier report is skipped. For example, two reports that both have a
                        ' discrete "Region" parameter give one "Region" entry.
                        If .IndexOf(oParam.ParameterFieldName) = -1 And oParam.DiscreteOrRangeKind = CRAXDRT.CRDiscreteOrRangeKind.crDiscreteValue Then
                            cmb.Items.Add(oParam.ParameterFieldName)
                        End If
                    End With
                Next
                ' Each report's COM object is released before the next record is read, so only one
                ' report is open at a time.
                System.Runtime.InteropServices.Marshal.FinalReleaseComObject(oRpt)

                oRecord.MoveNext()
            Loop

            ' The recordset is closed only when the loop finishes without an error.
            oRecord.Close()
        Catch : End Try


    End Function
    ''' <summary>
    ''' Ticks the snapshot option and sets the keep count from ReportSnapshots. It then adds a
    ''' "Snapshots" node to tvPacks with one child for each distinct execution ID, and expands it.
    ''' Errors are swallowed and leave the tree as far as it got.
    ''' </summary>
    Private Sub ViewSnapshots()
        Try
            Dim SQL As String = "SELECT * FROM ReportSnapshots WHERE PackID = " & Val(Me.txtID.Text)
            Dim oRs As ADODB.Recordset = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)
            Dim NewNode As TreeNode

            ' Only the first row is read, and when there is none the checkbox and count are left
            ' as they were.
            If oRs.EOF = False Then
                chkSnapshots.Checked = True
                txtSnapshots.Value = oRs("keepsnap").Value
            End If

            oRs.Close()

            NewNode = tvPacks.Nodes.Add("Snapshots")
            ' The root node's Tag of 0 sets it apart from the instance nodes, whose Tag holds
            ' their ExecID.
            NewNode.Tag = 0
            NewNode.ImageIndex = 6
            NewNode.SelectedImageIndex = 6

            SQL = "SELECT DISTINCT ExecID FROM SnapshotsAttr WHERE PackID = " & Val(Me.txtID.Text)
            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' Returning here leaves the Snapshots node with no children and not expanded.
            If oRs Is Nothing = True Then Return

            Do While oRs.EOF = False
                ' An ExecID of 42, for example, gives a child node labelled "InstanceID: 42" with
                ' Tag 42.
                With NewNode.Nodes.Add("InstanceID: " & oRs("execid").Value)
                    .Tag = oRs("execid").Value
                    .ImageIndex = 0
                    .SelectedImageIndex = 0
                End With
                oRs.MoveNext()
            Loop

            oRs.Close()

            NewNode.Expand()
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Loads the package settings into the form in this order: package attributes (which also set
    ''' txtID), blank-report alert, schedule, reports, dynamic link data and snapshots. It then
    ''' shows the form modally. ViewSnapshots reads txtID, so it must run after the package row has
    ''' been loaded. The function returns no value.
    ''' </summary>
    Public Function EditPackage(ByVal nPackID As Int32)
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oRsTemp As ADODB.Recordset
        Dim nField As Int32 = 0

        Try
            Dim sCrit As String
            Dim IsDynamic As Boolean

            ' The same criteria are reused for the PackageAttr, BlankReportAlert and ScheduleAttr
            ' queries.
            sCrit = " WHERE PackID = " & nPackID

            SQL = "SELECT * FROM PackageAttr " & sCrit

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs.EOF = False Then
                Me.txtID.Text = oRs("packid").Value

                ' The report and smart IDs are zeroed and the package ID is set before LoadAll, so
                ' the destination control loads this package's destinations.
                UcDest.nReportID = 0
                UcDest.nSmartID = 0
                UcDest.nPackID = CInt(txtID.Text)

                UcDest.LoadAll()

                txtName.Text = oRs("packagename").Value

                Me.Text = "Package Properties - " & txtName.Text

                ' The folder's ID is kept in Tag and its name is shown as the text.
                txtFolder.Tag = oRs("parent").Value

                oRsTemp = clsMarsData.GetData("SELECT FolderName FROM Folders WHERE FolderID = " & oRs("Parent").Value, ADODB.CursorTypeEnum.adOpenForwardOnly)

                txtFolder.Text = oRsTemp("FolderName").Value

                oRsTemp.Close()

                Dim oTest As Object

                'get the first destination type
                oRsTemp = clsMarsData.GetData("SELECT DestinationType FROM DestinationAttr WHERE PackID = " & nPackID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                Try
                    ' Only the first destination's type is used. With no rows, oTest stays
                    ' Nothing, ToLower throws, and the inner Catch leaves the label unchanged.
                    If oRsTemp.EOF = False Then oTest = oRsTemp(0).Value
                    oRsTemp.Close()
                    ' The "xxx" placeholder in the label is replaced with a word that matches the
                    ' destination type; other types leave it as is.
                    Select Case oTest.ToLower
                        Case "email"
                            Me.Label21.Text = Me.Label21.Text.Replace("xxx", "email address")
                        Case "disk"
                            Me.Label21.Text = Me.Label21.Text.Replace("xxx", "directory")
                        Case "printer"
                            Me.Label21.Text = Me.Label21.Text.Replace("xxx", "printer name")
                        Case "ftp"
                            Me.Label21.Text = Me.Label21.Text.Replace("xxx", "FTP Server")
                    End Select
                Catch : End Try

                cmbRetry.Text = oRs("retry").Value
                cmbAssumeFail.Text = oRs("assumefail").Value

                ' The text is compared as a number, so an assumefail of 3 ticks the box and 1
                ' leaves it clear.
                If cmbAssumeFail.Text > 1 Then
                    Me.chkAssumeFail.Checked = True
                Else
                    Me.chkAssumeFail.Checked = False
                End If

                chkFailPackage.Checked = Convert.ToBoolean(oRs("failonone").Value)

                ' The merge settings have their own Try blocks so that a bad or null value only
                ' skips that pair; if the flag fails to convert, the name is not loaded either.
                Try
                    Me.chkMergePDF.Checked = Convert.ToBoolean(oRs("mergepdf").Value)
                    Me.txtMergePDF.Text = oRs("mergepdfname").Value
                Catch : End Try

                Try
                    chkMergeXL.Checked = oRs("mergexl").Value
                    txtMergeXL.Text = oRs("mergexlname").Value
                Catch
                End Try

                ' A dynamictasks value that IsNull gives back as 0 selects optAll; any other value
                ' selects optOnce.
                If IsNull(oRs("dynamictasks").Value, 0) = 0 Then
                    optAll.Checked = True
                Else
                    Me.optOnce.Checked = True
                End If

                UcBlank.chkBlankReport.Checked = oRs("checkblank").Value

                ' A datetimestamp value that cannot be converted turns the stamp option off.
                Try
                    chkDTStamp.Checked = Convert.ToBoolean(oRs("datetimestamp").Value)
                Catch
                    chkDTStamp.Checked = False
                End Try

                cmbDateTime.Text = IsNull(oRs("stampformat").Value, "")

                Try
                    IsDynamic = Convert.ToBoolean(oRs("dynamic").Value)
                Catch ex As Exception
                    IsDynamic = False
                End Try

                Try
                    Me.chkStaticDest.Checked = Convert.ToBoolean(oRs("staticdest").Value)
                Catch ex As Exception
                    chkStaticDest.Checked = False
                End Try

                txtAdjustStamp.Value = IsNull(oRs("adjustpackagestamp").Value, 0)

            End If

            oRs.Close()

            ' isDynamic is passed on even when no package row was found, in which case it is
            ' False.
            UcDest.isDynamic = IsDynamic

            If IsDynamic = True Then
                Me.Text = "Dynamic Package Properties"
            End If


            ' Alert details are only read when the blank-report check is on.
            If Me.UcBlank.chkBlankReport.Checked = True Then
                oRs = clsMarsData.GetData("SELECT * FROM BlankReportAlert " & sCrit, ADODB.CursorTypeEnum.adOpenForwardOnly)

                Try
                    If oRs.EOF = False Then
                        With UcBlank
                            .txtAlertTo.Text = oRs("to").Value
                            .txtBlankMsg.Text = oRs("msg").Value
                            .txtSubject.Text = IsNull(oRs("subject").Value, "")

                            ' Only the three known type strings select an option; any other value
                            ' leaves the options as they were.
                            Select Case oRs("type").Value
                                Case "Alert"
                                    .optAlert.Checked = True
                                Case "AlertandReport"
                                    .optAlertandReport.Checked = True
                                Case "Ignore"
                                    .optIgnore.Checked = True
                            End Select
                        End With
                    End If

                    ' The recordset is closed whether or not a row was found.
                    oRs.Close()
                Catch ex As Exception
                    _ErrorHandle(ex.Message, Err.Number, "frmSingleProp.EditSchedule", _GetLineNumber(ex.StackTrace), "", False)
                End Try
            End If

            SQL = "SELECT * FROM ScheduleAttr " & sCrit


            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If Not oRs Is Nothing AndAlso oRs.EOF = False Then
                Dim ds As Date

                ' The schedule ID is stored on the form, oTask and ucUpdate. oTask must have it
                ' before LoadTasks runs.
                Me.ScheduleID = oRs("scheduleid").Value

                ' The frequency is matched in lower case, and an unknown value leaves every option
                ' as it was. "custom" also restores the calendar name.
                Select Case oRs("frequency").Value.ToLower
                    Case "daily"
                        Me.ucUpdate.optDaily.Checked = True
                    Case "weekly"
                        Me.ucUpdate.optWeekly.Checked = True
                    Case "week-daily"
                        Me.ucUpdate.optWeekDaily.Checked = True
                    Case "monthly"
                        Me.ucUpdate.optMonthly.Checked = True
                    Case "yearly"
                        Me.ucUpdate.optYearly.Checked = True
                    Case "custom"
                        Me.ucUpdate.optCustom.Checked = True
                        Me.ucUpdate.cmbCustom.Text = oRs("calendarname").Value
                    Case "none"
                        Me.ucUpdate.optNone.Checked = True
                End Select

                If oRs("status").Value = 0 Then
                    Me.ucUpdate.chkStatus.Checked = False
                Else
                    Me.ucUpdate.chkStatus.Checked = True
                End If

                oTask.ScheduleID = oRs("scheduleid").Value
                Me.ucUpdate.ScheduleID = oRs("scheduleid").Value
                txtDesc.Text = IsNull(oRs("description").Value, "")
                txtKeyWord.Text = IsNull(oRs("keyword").Value, "")

                oTask.LoadTasks()

                Try
                    ds = ConDate(oRs("enddate").Value)

                    ' An end date in year 3004 or later means no end. For example, 3004-01-01
                    ' ticks chkNoEnd and disables EndDate.
                    If ds.Year >= 3004 Then
                        ucUpdate.EndDate.Enabled = False
                        ucUpdate.chkNoEnd.Checked = True
                    End If
                Catch
                End Try

                Try
                    ' A repeat-until value that IsNull substitutes falls back to the current time.
                    Me.ucUpdate.RepeatUntil.Value = IsNull(oRs("repeatuntil").Value, Now)
                Catch
                End Try

                Me.ucUpdate.NextRun.Value = oRs("nextrun").Value
                Me.ucUpdate.EndDate.Value = oRs("enddate").Value

                ' Today's date is joined with the stored start time, so only the time of day
                ' carries over. For example, a starttime of "09:30" gives 09:30 today.
                Me.ucUpdate.RunAt.Value = Convert.ToDateTime(Date.Now.Date & " " & oRs("starttime").Value)


                ' NextRunTime is filled from the same nextrun value as NextRun.
                Me.ucUpdate.NextRunTime.Value = oRs("nextrun").Value
                Me.ucUpdate.chkRepeat.Checked = Convert.ToBoolean(oRs("repeat").Value)
                Me.ucUpdate.cmbRpt.Text = oRs("repeatinterval").Value
                Me.ucUpdate.StartDate.Value = ConDate(oRs("startdate").Value)
                Me.ucUpdate.cmbException.Text = IsNull(oRs("exceptioncalendar").Value, "")

                Try
                    Me.ucUpdate.chkException.Checked = Convert.ToBoolean(oRs("useexception").Value)
                Catch
                    Me.ucUpdate.chkException.Checked = False
                End Try
            End If

            ' An empty repeat interval, including when no schedule row exists, is shown as 0.
            If ucUpdate.cmbRpt.Text = "" Then
                ucUpdate.cmbRpt.Text = 0
            End If

            If Not oRs Is Nothing Then oRs.Close()

            _LoadReports()

            ' Dynamic packages enable the dynamic tasks group and show the tab at index 7, where
            ' the link settings below are loaded.
            If IsDynamic = True Then
                grpDynamicTasks.Enabled = True
                Me.tabProperties.Tabs(7).Visible = True

                SQL = "SELECT * FROM DynamicLink WHERE PackID =" & nPackID

                oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

                If oRs Is Nothing = False Then
                    If oRs.EOF = False Then
                        With UcDSN
                            ' constring holds the DSN, user ID and password joined by "|", and the
                            ' three pieces fill the three DSN fields.
                            .cmbDSN.Text = Convert.ToString(oRs("constring").Value).Split("|")(0)
                            .txtUserID.Text = Convert.ToString(oRs("constring").Value).Split("|")(1)
                            .txtPassword.Text = Convert.ToString(oRs("constring").Value).Split("|")(2)

                            ' The same three values are joined back into the global gsCon
                            ' connection string.
                            MarsGlobal.gsCon = .cmbDSN.Text & "|" & .txtUserID.Text & "|" & .txtPassword.Text
                        End With

                        ' keycolumn is "table.column". For example, "Orders.CustID" sets the table
                        ' to Orders and the column to CustID.
                        Me.cmbTable.Text = Convert.ToString(oRs("keycolumn").Value).Split(".")(0)
                        Me.cmbColumn.Text = Convert.ToString(oRs("keycolumn").Value).Split(".")(1)

                        Dim sValueTable As String

                        sValueTable = IsNull(oRs("valuecolumn").Value, "")

                        Dim tmpTable As String = ""

                        'there may be a valuecolumn where man has selected another
                        'value through the <advanced> dialg
                        Try
                            ' Splitting an empty value gives one empty piece, so a null
                            ' valuecolumn yields an empty table name here.
                            tmpTable = sValueTable.Split(".")(0)
                        Catch ex As Exception
                            tmpTable = cmbTable.Text
                        End Try

                        ' A value column in the key's table shows just its column name. One from
                        ' another table, or an empty one, shows "<Advanced>". For example, with
                        ' key table Orders, "Orders.Email" shows Email and "Contacts.Email" shows
                        ' "<Advanced>".
                        If tmpTable = cmbTable.Text Then
                            Try
                                ' A value with no dot has no second piece, so the whole value is
                                ' shown instead.
                                Me.cmbValue.Text = Convert.ToString(oRs("valuecolumn").Value).Split(".")(1)
                            Catch
                                Me.cmbValue.Text = Convert.ToString(oRs("valuecolumn").Value)
                            End Try
                        Else
                            cmbValue.Text = "<Advanced>"
                        End If

                        ' gTables(0) always gets the key table, while gTables(1) is set only when
                        ' table2 is not empty.
                        gTables(0) = cmbTable.Text

                        If IsNull(oRs("table2").Value, "").Length > 0 Then
                            gTables(1) = oRs("table2").Value
                        End If
                    End If

                    oRs.Close()

                    oRs = clsMarsData.GetData("SELECT KeyParameter, Query FROM DynamicAttr WHERE PackID = " & nPackID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    If oRs Is Nothing = False Then
                        If oRs.EOF = False Then
                            Me.cmbKey.Text = oRs("keyparameter").Value

                            Try
                                ' A stored query of "_" selects the static option and anything
                                ' else selects dynamic. A value that cannot be compared falls back
                                ' to static.
                                If oRs("query").Value = "_" Then
                                    Me.optStatic.Checked = True
                                Else
                                    Me.optDynamic.Checked = True
                                End If
                            Catch ex As Exception
                                Me.optStatic.Checked = True
                            End Try
                        End If

                        oRs.Close()
                    End If
                End If
            End If

            ' Snapshots are loaded last because ViewSnapshots reads the package ID from txtID.
            ViewSnapshots()

            ' ucUpdate is marked loaded only after all schedule values have been set.
            Me.ucUpdate.IsLoaded = True

            ' The form is shown modally with oMain as owner, so EditPackage returns only after the
            ' dialog closes.
            Me.ShowDialog(oMain)
        Catch ex As Exception
            ' Any error in loading is reported under this method's name, and the dialog is not
            ' shown.
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Function


End Class
