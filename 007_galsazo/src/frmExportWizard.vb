Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Three-step wizard: Step1 gathers schedules into lsvSchedules, Step2 connects to the destination
''' repository and picks a folder, and Step3 copies rows when Finish is pressed. No open connection
''' is kept between steps. Each later method reopens the destination itself, using RemoteCon for the
''' file option and the live UcDSN fields for ODBC.
''' </summary>
Public Class frmExportWizard
    Inherits System.Windows.Forms.Form
    'this is our step counter
    'just to keep track of where we are within the wizard
    '1 = step 1, 2 = step 2, and so on
    'by default we start with step1 which is 1
    Dim oUI As New clsMarsUI
    ''' <summary>
    ''' These captions are shown in lblStep as nStep moves between 1 and 3.
    ''' </summary>
    Const S1 As String = "Step 1: Select schedules"
    Const S2 As String = "Step 2: Configure Destination System"
    Const S3 As String = "Step 3: Export Schedules"
    ''' <summary>
    ''' nStep names the visible panel. cmdNext increments it only after its step passes validation,
    ''' and cmdBack decrements it.
    ''' </summary>
    Dim nStep As Integer = 1
    'RemoteCon will be the connection string to the remote system
    Dim RemoteCon As String
    ''' <summary>
    ''' cmdTest fills this with FolderID values in the same order as the names it adds to
    ''' cmbFolders, so index n in both lists refers to the same Folders row.
    ''' </summary>
    Private oFolderIDs As ComboBox
    ''' <summary>
    ''' FolderID of the chosen destination folder. cmbFolders_SelectedIndexChanged sets it, and
    ''' _ExportRecord writes it into every integer column named parent. It is 0 when the name has no
    ''' row.
    ''' </summary>
    Dim nParent As Integer
    ''' <summary>
    ''' The rows that _ExportRecord has written for the schedule being exported, each as the DELETE
    ''' that matches its integer columns (its own ID among them) to the values written.
    ''' </summary>
    Dim sWritten As New List(Of String)

    Private Sub frmExportWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
        lblStep.Text = S1
        ' cmdAdd and cmdFinish read each node's Tag as text split on a colon, with the type first
        ' and the numeric ID second.
        oUI.BuildTree(tvFolders, True, False)
        Step1.BringToFront()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim oItem As ListViewItem
        Dim oNode As TreeNode
        Dim sType As String
        Dim o As Object

        If tvFolders.SelectedNode Is Nothing Then Exit Sub

        oNode = tvFolders.SelectedNode
        o = oNode.Tag

        ' The text before the first colon is the node type; for "report:12" that is "report".
        sType = CType(o, String).Split(":")(0).ToLower

        ' Container nodes are not schedules and would give cmdFinish no key column.
        If sType = "folder" Or sType = "desktop" Or sType = "smartfolder" Then Exit Sub

        ' An item counts as a duplicate only when both name and Tag match, so two schedules with
        ' the same name but different IDs can both be added.
        For Each oItem In lsvSchedules.Items
            If oItem.Text = oNode.Text And oItem.Tag = oNode.Tag Then Exit Sub
        Next

        oItem = New ListViewItem

        oItem.Text = oNode.Text
        ' Copying Tag keeps the "type:id" text that cmdFinish parses later.
        oItem.Tag = oNode.Tag
        oItem.ImageIndex = oNode.ImageIndex

        lsvSchedules.Items.Add(oItem)

    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim oItem As ListViewItem

        If lsvSchedules.SelectedItems.Count = 0 Then Exit Sub

        For Each oItem In lsvSchedules.SelectedItems
            oItem.Remove()
        Next
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        'this is the most important code of the wizard
        'this will handle which step the wizard will goto when the 'next' button is clicked.

        'checks that we are currently going to step 2 and if
        'there are any schedules selected or not
        '----------------------------------------------------
        Select Case nStep
            ' An empty list exits before the increment, so the wizard stays on step 1.
            Case 1
                'check that the schedule is at least selected
                If lsvSchedules.Items.Count = 0 Then
                    ep.SetError(lsvSchedules, _
                    "Please select at least one schedule to export")
                    Exit Sub
                End If

                Step2.BringToFront()
                lblStep.Text = S2
                cmdBack.Enabled = True
                ' Next stays disabled until cmdTest connects and fills the folder list.
                cmdNext.Enabled = False
            Case 2
                ' cmbFolders is a DropDownList, so Text stays empty until a folder has been
                ' chosen.
                If cmbFolders.Text.Length = 0 Then
                    ep.SetError(cmbFolders, "Please select the destination folder")
                    cmbFolders.Focus()
                    Exit Sub
                End If
                Step3.BringToFront()
                lblStep.Text = S3
                ' Finish sits at the same location as Next, so one is hidden whenever the other is
                ' shown.
                cmdNext.Visible = False
                cmdFinish.Visible = True
        End Select
        'increment step counter by 1 every 
        'time a step has been completed successfully
        nStep += 1
    End Sub

    ''' <summary>
    ''' Each option shows its own settings group and hides the other one. Both reveal Connect, which
    ''' stays hidden until a type is chosen.
    ''' </summary>
    Private Sub optDat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDat.CheckedChanged
        If optDat.Checked = True Then
            grpDat.Visible = True
            cmdTest.Visible = True
            grpODBC.Visible = False
        End If
    End Sub

    Private Sub optODBC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optODBC.CheckedChanged
        If optODBC.Checked = True Then
            grpODBC.Visible = True
            cmdTest.Visible = True
            grpDat.Visible = False
        End If
    End Sub

    Private Sub cmdTempFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTempFolder.Click
        With ofd
            .Description = "Please select the destination BRILETEC folder (containing the 'crdlive.dat' file)..."
            .ShowNewFolderButton = True

            Dim oReturn As DialogResult = .ShowDialog()

            If oReturn = Windows.Forms.DialogResult.Cancel Then
                Return
            Else
                txtDatPath.Text = .SelectedPath
                ' The trailing backslash lets cmdTest append the file name directly: C:\BRILETEC
                ' becomes C:\BRILETEC\ and then C:\BRILETEC\crdlive.dat.
                If txtDatPath.Text.EndsWith("\") = False Then txtDatPath.Text &= "\"
            End If
        End With
    End Sub

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        Dim oCon As ADODB.Connection
        Dim sPath As String
        Dim oRs As ADODB.Recordset

        ' For the file option, RemoteCon is a full Jet OLE DB string that later methods pass
        ' straight to Open. For ODBC it holds DSN, user and password joined by pipes, but every
        ' ODBC Open in this class reads the UcDSN fields instead.
        If optDat.Checked Then
            sPath = txtDatPath.Text & "crdlive.dat"
            RemoteCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sPath & ";Persist Security Info=False"
        Else
            With UcDSN
                Me.RemoteCon = .cmbDSN.Text & "|" & _
                .txtUserID.Text & "|" & .txtPassword.Text
            End With
        End If

        oCon = New ADODB.Connection

        Try
            If optDat.Checked = True Then
                oCon.Open(RemoteCon)
            Else
                With UcDSN
                    oCon.Open(.cmbDSN.Text, .txtUserID.Text, .txtPassword.Text)
                End With
            End If

            'get our list of destination folder displayed in the combo box
            '------------------------------------------------------------
            oRs = New ADODB.Recordset
            'order by will ensure that the combo is viewed in alphabetical order
            oRs.Open("SELECT DISTINCT FolderName,FolderID FROM Folders ORDER BY FolderName", oCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            cmbFolders.Items.Clear()
            oFolderIDs = New ComboBox

            ' Each row adds its name and its ID at matching positions in the two lists. A name
            ' stored with different IDs appears twice in cmbFolders.
            Do While oRs.EOF = False
                cmbFolders.Items.Add(oRs(0).Value)
                oFolderIDs.Items.Add(oRs(1).Value)
                oRs.MoveNext()
            Loop

            oRs.Close()
            oCon.Close()


            ' Only a successful query unlocks Next and shows the destination folder group; the
            ' Catch disables Next, so step 2 cannot be passed.
            cmdNext.Enabled = True
            GroupBox3.Visible = True
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            If oCon.State <> ADODB.ObjectStateEnum.adStateClosed Then oCon.Close()
            cmdNext.Enabled = False
        End Try

    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        'this will handle what step will display when we click the back button

        'checking which current step we are in
        '======================================
        Select Case nStep
            ' Going back to step 2 disables Next, so Connect must be pressed again before moving
            ' forward.
            Case 3
                cmdNext.Visible = True
                cmdFinish.Visible = False
                Step2.BringToFront()
                lblStep.Text = S2
                cmdNext.Enabled = False
            ' Back from step 2 re-enables Next, because step 1 has no connection requirement.
            Case 2
                Step1.BringToFront()
                lblStep.Text = S1
                cmdBack.Enabled = False
                cmdNext.Enabled = True
        End Select

        nStep -= 1
    End Sub

    ''' <summary>
    ''' Upgrades the destination schema, then finds, for each selected schedule, every destination
    ''' table that holds that schedule's key column. It copies rows table by table, and on the first
    ''' failure removes the rows it wrote for that schedule before moving to the next schedule.
    ''' </summary>
    Private Sub cmdFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFinish.Click
        Dim oData As New clsMarsData
        Dim oItem As ListViewItem
        Dim nID As Integer
        Dim sAllTables(), KeyColumn, failedAll() As String
        Dim nCount As Integer = 0
        Dim oCombo As ComboBox = New ComboBox
        Dim oColumns As ComboBox = New ComboBox
        Dim oObj As ComboBox.ObjectCollection

        pnProgress.Visible = True
        Me.cmdFinish.Enabled = False
        Me.cmdCancel.Enabled = False
        Me.cmdBack.Enabled = False

        ' Processes pending messages so the progress panel and the disabled buttons are drawn
        ' before the long work starts.
        Application.DoEvents()

        Dim failed As Boolean
        Dim i As Integer = 0

        ' The upgrade runs before GetTables, so the table list reflects the destination schema
        ' after any changes.
        If optDat.Checked = True Then
            'upgrade the remote repository
            'and get the table list

            oData.UpgradeBRILETECDb(RemoteCon, "", "")

            oData.GetTables(oCombo, RemoteCon, True)
        Else
            oData.UpgradeBRILETECDb(UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)

            oData.GetTables(oCombo, UcDSN.cmbDSN.Text, UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
        End If

        oObj = oCombo.Items

        Dim sType As String
        Dim sColName As String
        Dim x As Integer
        Dim nColID As Integer

        For Each oItem In lsvSchedules.Items
            ' For a Tag such as "package:7", sType is "package" and nID is 7, which selects packid
            ' below.
            sType = oItem.Tag.Split(":")(0)
            nID = oItem.Tag.Split(":")(1)

            Select Case sType.ToLower
                Case "report"
                    KeyColumn = "reportid"
                Case "package"
                    KeyColumn = "packid"
                Case "automation"
                    KeyColumn = "autoid"
                Case "event"
                    KeyColumn = "eventid"
            End Select

            ' nCount restarts for each schedule, and ReDim Preserve sAllTables(nCount) resizes the
            ' array to each new count. sAllTables and sWritten are emptied here, so each schedule
            ' starts with no tables and no rows written.
            nCount = 0
            sAllTables = New String() {}
            sWritten.Clear()

            'populate the tables that must be deleted
            'based on the schedule the user has chosen to export
            '========================================================
            For x = 0 To oObj.Count - 1
                ' Columns are read from the destination, so only tables present there are
                ' considered.
                If optDat.Checked = True Then
                    oData.GetColumns(oColumns, RemoteCon, CStr(oObj(x)), "", "")
                Else
                    oData.GetColumns(oColumns, UcDSN.cmbDSN.Text, CStr(oObj(x)), UcDSN.txtUserID.Text, UcDSN.txtPassword.Text)
                End If

                'did we find the Key column? If so then this is one of the tables we will add to our list of 
                'tables to export
                Dim oColObj As ComboBox.ObjectCollection = oColumns.Items

                For nColID = 0 To oColObj.Count - 1
                    sColName = Convert.ToString(oColObj(nColID))

                    ' Column names are compared in lower case, so ReportID matches reportid. Exit
                    ' For stops scanning once a table qualifies.
                    If sColName.ToLower = KeyColumn Then
                        ReDim Preserve sAllTables(nCount)
                        sAllTables(nCount) = CStr(oObj(x))
                        nCount += 1
                        Exit For
                    End If
                Next

            Next

            Application.DoEvents()

            _Delay(1)

            'now to start exporting the schedule
            '==========================
            For K As Integer = 0 To sAllTables.GetUpperBound(0)

                Label3.Text = "Exporting schedule " & oItem.Text
                ' Progress is K over the last index. Five tables give an upper bound of 4, so K =
                ' 2 shows 50.
                If sAllTables.GetUpperBound(0) = 0 Then
                    pgb.Value = 100
                Else
                    pgb.Value = (K / sAllTables.GetUpperBound(0)) * 100
                End If

                Application.DoEvents()

                ' One failed table ends this schedule's copy, and the outer loop continues with
                ' the next schedule.
                If Me._ExportRecord(nID, sAllTables(K), KeyColumn) = False Then
                    'this means a record to be exported failed to export
                    'so let's delete whatever we have already exported for this schedule
                    '====================================================================
                    Me._DeleteRecords()

                    ' The deletion above removes only the rows written for this schedule, so rows
                    ' that the destination held under the same ID stay.
                    failed = True
                    ' failedAll grows by one name per failed schedule, and i is its next free
                    ' index.
                    ReDim Preserve failedAll(i)
                    failedAll(i) = oItem.Text
                    i += 1
                    Exit For
                End If
            Next
        Next

        ' failed is set only inside the loop, so when nothing failed the wizard closes without
        ' showing the step pages again.
        If failed = False Then
            'all schedules were exported successfully so close the wizard
            '==============================================================
            Dim Msg As String = "The schedule has been exported successfully.  However you must now 'Refresh' the schedule on the remote system so that the rpt file and other data are successfully amended to suit the remote system's setup and folder structure."
            MessageBox.Show(Msg, Application.ProductName, MessageBoxButtons.OK, _
                MessageBoxIcon.Information)
            Me.Close()
            Exit Sub
        End If

        ' After any failure the buttons come back, so the user can go back or cancel.
        Me.cmdFinish.Enabled = True
        Me.cmdCancel.Enabled = True
        Me.cmdBack.Enabled = True
        Me.pnProgress.Visible = False
        Me.pgb.Value = 0

        Dim sMsg As String = "Schedule export completed. Failed to export the following schedules: " & vbCrLf

        For Each n As String In failedAll
            sMsg &= n & vbCrLf
        Next

        MessageBox.Show(sMsg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' On Error Resume Next lets a failed open or delete fall through to the next statement, so
    ''' clean-up still tries every row in sWritten.
    ''' </summary>
    Private Sub _DeleteRecords()
        On Error Resume Next

        Dim srecord As String
        Dim oCon As ADODB.Connection = New ADODB.Connection

        If optDat.Checked = True Then
            oCon.Open(Me.RemoteCon)
        Else
            oCon.Open(Me.UcDSN.cmbDSN.Text, Me.UcDSN.txtUserID.Text, _
            Me.UcDSN.txtPassword.Text)
        End If

        For Each srecord In sWritten
            oCon.Execute(srecord)
        Next

        oCon.Close()

    End Sub

    ''' <summary>
    ''' Returns True when the rows were written or there was nothing to copy, and False when any
    ''' step throws, which makes cmdFinish remove the rows written for the schedule.
    ''' </summary>
    Private Function _ExportRecord(ByVal nID As Integer, ByVal sTable As String, ByVal KeyColumn As String) As Boolean
        Dim sCols, sVals, sKeys As String

        Dim oRs As New ADODB.Recordset
        Dim oCon As New ADODB.Connection

        Try
            ' oCon is the destination, and the INSERT below runs on it.
            If optDat.Checked = True Then
                oCon.Open(Me.RemoteCon)
            Else
                With Me.UcDSN
                    oCon.Open(.cmbDSN.Text, .txtUserID.Text, .txtPassword.Text)
                End With
            End If

            Dim sSQL As String

            sSQL = "SELECT * FROM " & sTable & " WHERE " & KeyColumn & " = " & nID

            ' GetData takes no connection, so the rows come from clsMarsData's own connection
            ' rather than oCon.
            oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            ' Getting Nothing or no rows counts as success, because there is nothing to copy.
            If oRs Is Nothing Then
                oCon.Close()
                Return True
            End If

            If oRs.EOF = True Then

            Else
                Do While oRs.EOF = False
                sCols = Nothing
                sVals = Nothing
                sKeys = Nothing
                ' Each field adds a bracketed name to sCols and a literal at the same position in
                ' sVals, which keeps the two lists aligned.
                For Each ofld As ADODB.Field In oRs.Fields

                    sCols &= "[" & ofld.Name & "]" & ","

                    Select Case ofld.Type
                        Case ADODB.DataTypeEnum.adInteger
                            ' parent is replaced by nParent, so the copy lands in the destination
                            ' folder chosen in step 2 rather than keeping the source folder's ID.
                            If ofld.Name.ToLower = "parent" Then
                                sVals &= Me.nParent & ","
                                sKeys &= " AND [" & ofld.Name & "] = " & Me.nParent
                            Else
                                ' A null integer becomes 0, a null date becomes the current time
                                ' and any other null becomes an empty string.
                                sVals &= IsNull(ofld.Value, 0) & ","
                                sKeys &= " AND [" & ofld.Name & "] = " & IsNull(ofld.Value, 0)
                            End If
                        Case ADODB.DataTypeEnum.adDate, ADODB.DataTypeEnum.adDBTimeStamp
                            sVals &= "'" & ConDateTime(IsNull(ofld.Value, Now)) & "',"
                        Case Else
                            ' Every other type is written as a quoted string passed through
                            ' SQLPrepare.
                            sVals &= "'" & SQLPrepare(IsNull(ofld.Value, "")) & "',"
                    End Select
                Next

                ' Drops the trailing comma, so "[a],[b]," becomes "[a],[b]".
                sCols = sCols.Substring(0, sCols.Length - 1)
                sVals = sVals.Substring(0, sVals.Length - 1)

                oCon.Execute("INSERT INTO " & sTable & "(" & sCols & ") VALUES (" & sVals & ")")
                sWritten.Add("DELETE FROM " & sTable & " WHERE" & sKeys.Substring(4))
                oRs.MoveNext()
                Loop

            End If

            oRs.Close()
            oCon.Close()

            Return True
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            If oCon.State <> ADODB.ObjectStateEnum.adStateClosed Then oCon.Close()

            Return False
        End Try

    End Function

    ''' <summary>
    ''' Runs on every folder choice and stores the matching FolderID in nParent. A name with no row
    ''' leaves nParent at 0, and for a duplicated name the ID at the chosen position is used.
    ''' </summary>
    Private Sub cmbFolders_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFolders.SelectedIndexChanged
        Dim oRs As New ADODB.Recordset
        Dim oCon As New ADODB.Connection

        If optDat.Checked = True Then
            oCon.Open(Me.RemoteCon)
        Else
            oCon.Open(Me.UcDSN.cmbDSN.Text, Me.UcDSN.txtUserID.Text, _
            Me.UcDSN.txtPassword.Text)
        End If

        oRs.Open("SELECT FolderID FROM Folders WHERE FolderName = '" & _
        SQLPrepare(cmbFolders.Text) & "'", oCon, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

        If oRs.EOF = True Or cmbFolders.SelectedIndex < 0 Then
            Me.nParent = 0
        Else
            Me.nParent = oFolderIDs.Items(cmbFolders.SelectedIndex)
        End If

        oRs.Close()
        oCon.Close()

    End Sub
End Class
