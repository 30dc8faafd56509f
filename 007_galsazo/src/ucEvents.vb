Imports ADODB
Imports Microsoft.Win32
Imports System.Threading
''' <summary>
''' Settings panel for the trigger conditions. Picking a condition in cmbcondition shows its detail
''' group, and each edit clears that control's mark in ep and re-enables the host's cmdApply.
''' SQLValid holds the outcome of the last query check.
''' </summary>
Public Class ucEvents
    ''' <summary>
    ''' Becomes True only after cmdParse or cmdRsParse opens its query without error. A failed parse
    ''' sets it back to False, and so does any edit of txtQuery, but edits of txtRsQuery leave it
    ''' alone.
    ''' </summary>
    Public SQLValid As Boolean = False
    ''' <summary>
    ''' Set from outside this control. Every handler checks it for Nothing first, so the panel also
    ''' works when no Apply button has been given.
    ''' </summary>
    Public cmdApply As System.Windows.Forms.Button

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Maps the chosen condition text to the name of one group box inside grpMain, then shows only
    ''' that group. Both sides are compared in lower case. For example, "File has been modified"
    ''' becomes "file has been modified", which gives "grpfilemod" and matches grpFileMod.Name once
    ''' lowercased.
    ''' </summary>
    Private Sub cmbcondition_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbcondition.SelectedIndexChanged
        Dim nGrp As String
        Dim grp As GroupBox

        Select Case Me.cmbcondition.Text.ToLower
            Case "file exists"
                nGrp = "grpfile"
            Case "database record exists"
                nGrp = "grpdatabase"
            Case "file has been modified"
                nGrp = "grpfilemod"
            Case "window is present"
                nGrp = "grpwindow"
            Case "process exists"
                nGrp = "grpprocess"
            Case "unread email is present"
                nGrp = "grpemail"
            Case "database record has changed" : nGrp = "grpdbchange"
        End Select

        ' grpMain also holds cmbcondition, two labels and cmbValue, and casting one of those to
        ' GroupBox throws, which the empty Catch absorbs and which ends the loop. The seven group
        ' boxes are added to grpMain first, so all of them are shown or hidden before the loop
        ' reaches the first control that is not a group.
        Try

            For Each grp In Me.grpMain.Controls
                If grp.Name.ToLower = nGrp Then
                    grp.Visible = True
                Else
                    grp.Visible = False
                End If
            Next
        Catch
        End Try

        ' Clears any error mark on the condition box and lets the host apply the new choice.
        ep.SetError(sender, String.Empty)
        If Not cmdApply Is Nothing Then cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' sfg is a save dialog with OverwritePrompt off, so a name can be typed for a file that does
    ''' not exist yet. The dialog result is not checked: any non-empty FileName is copied into
    ''' txtPath.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        sfg.Title = "Please enter the name of the file"

        sfg.ShowDialog()

        If sfg.FileName.Length = 0 Then Exit Sub

        Me.txtPath.Text = sfg.FileName
    End Sub

    ''' <summary>
    ''' txtModPath is read-only, so this dialog is the only way the user fills it in this control.
    ''' An empty FileName leaves the box unchanged.
    ''' </summary>
    Private Sub cmdPathMod_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPathMod.Click
        ofd.Title = "Please select the file to monitor"
        ofd.ShowDialog()

        If ofd.FileName.Length > 0 Then Me.txtModPath.Text = ofd.FileName
    End Sub

    ''' <summary>
    ''' Rebuilds the list each time it drops down, so it shows the processes running at that moment.
    ''' A name is added once per running instance, so the same name can appear several times.
    ''' AppStatus brackets the scan.
    ''' </summary>
    Private Sub cmbProcess_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProcess.DropDown
        Dim oProcesses() As System.Diagnostics.Process
        Dim Proc As System.Diagnostics.Process

        Me.cmbProcess.Items.Clear()
        AppStatus(True)
        oProcesses = System.Diagnostics.Process.GetProcesses

        For Each Proc In oProcesses
            Me.cmbProcess.Items.Add(Proc.ProcessName)
        Next
        AppStatus(False)
    End Sub

    Private Sub cmbWindowName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWindowName.SelectedIndexChanged
        ep.SetError(sender, String.Empty)
        If Not cmdApply Is Nothing Then cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Adds only processes with a non-empty main window title, so processes without a visible
    ''' titled window are left out. The list is rebuilt on every drop-down.
    ''' </summary>
    Private Sub cmbWindowName_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbWindowName.DropDown
        Dim oProcesses() As System.Diagnostics.Process
        Dim Proc As System.Diagnostics.Process

        AppStatus(True)

        Me.cmbWindowName.Items.Clear()
        oProcesses = System.Diagnostics.Process.GetProcesses

        For Each Proc In oProcesses
            Dim title As String = WindowTitles.MainWindowTitle(Proc)
            If title.Length > 0 Then
                Me.cmbWindowName.Items.Add(title)
            End If
        Next
        AppStatus(False)
    End Sub

    ''' <summary>
    ''' Passes the current connection and query to frmDynamicParameter and writes back what it
    ''' returns. The connection travels as one string "dsn|user|password|". For example, DSN
    ''' "Sales", user "sa" and password "x" give "Sales|sa|x|", and Split on "|" returns them at
    ''' indexes 0 to 2. If no DSN is entered, sCon is passed as an empty string.
    ''' </summary>
    Private Sub cmdBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuild.Click
        Dim SQLB As New frmDynamicParameter
        Dim UserSQL() As String = New String(1) {}
        Dim sCon As String = ""

        If Me.UcDSN.cmbDSN.Text.Length > 0 Then
            sCon = Me.UcDSN.cmbDSN.Text & "|" & Me.UcDSN.txtUserID.Text & "|" & Me.UcDSN.txtPassword.Text & "|"
        End If


        UserSQL = SQLB.ReturnSQLQuery(sCon, Me.txtQuery.Text)

        ' A Nothing result leaves the query and connection fields exactly as they were.
        If UserSQL Is Nothing = True Then Exit Sub

        sCon = UserSQL(0)

        Me.txtQuery.Text = UserSQL(1)

        ' The first returned element must contain at least three pipe-separated parts for these
        ' three indexes to exist.
        Me.UcDSN.cmbDSN.Text = sCon.Split("|"c)(0)
        Me.UcDSN.txtUserID.Text = sCon.Split("|"c)(1)
        Me.UcDSN.txtPassword.Text = sCon.Split("|"c)(2)
    End Sub

    ''' <summary>
    ''' Checks the query by opening it over a connection built from UcDSN, using a forward-only,
    ''' read-only cursor, then closing it at once without reading rows. On success it sets SQLValid
    ''' and clears the query's error mark. Any exception is passed to _ErrorHandle and sets SQLValid
    ''' to False.
    ''' </summary>
    Private Sub cmdParse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdParse.Click
        Dim oRs As New Recordset

        Dim cn As New Connection

        Try
            With UcDSN
                cn.Open(.cmbDSN.Text, .txtUserID.Text, .txtPassword.Text)
            End With

            oRs.Open(Me.txtQuery.Text, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            oRs.Close()

            MessageBox.Show("SQL query is valid", _
            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            SQLValid = True

            ep.SetError(Me.txtQuery, String.Empty)
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            SQLValid = False
        Finally
            If cn.State <> ObjectStateEnum.adStateClosed Then cn.Close()
        End Try

        ' Runs after both the success and the failure path, so the DSN control's error mark is
        ' cleared either way.
        ep.SetError(Me.UcDSN, String.Empty)
    End Sub


    Private Sub txtPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPath.TextChanged
        ep.SetError(sender, String.Empty)
        If Not cmdApply Is Nothing Then Me.cmdApply.Enabled = True
    End Sub

    Private Sub txtModPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtModPath.TextChanged
        ep.SetError(sender, String.Empty)
        If Not cmdApply Is Nothing Then Me.cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Any edit cancels an earlier successful parse, so the query must be parsed again before
    ''' SQLValid is True.
    ''' </summary>
    Private Sub txtQuery_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQuery.TextChanged
        ep.SetError(sender, String.Empty)
        SQLValid = False
        If Not cmdApply Is Nothing Then Me.cmdApply.Enabled = True
    End Sub

    Private Sub cmbProcess_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProcess.SelectedIndexChanged
        ep.SetError(sender, String.Empty)
        If Not cmdApply Is Nothing Then Me.cmdApply.Enabled = True
    End Sub

    Private Sub txtServer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtServer.TextChanged
        ep.SetError(sender, String.Empty)
        If Not cmdApply Is Nothing Then Me.cmdApply.Enabled = True
    End Sub

    Private Sub txtUserID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtUserID.TextChanged
        ep.SetError(sender, String.Empty)
        If Not cmdApply Is Nothing Then Me.cmdApply.Enabled = True
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        ep.SetError(sender, String.Empty)
        If Not cmdApply Is Nothing Then Me.cmdApply.Enabled = True
    End Sub

    Private Sub cmbValue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbValue.SelectedIndexChanged
        ep.SetError(sender, String.Empty)
        If Not cmdApply Is Nothing Then Me.cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Unlike the other change handlers, the subject and message handlers only enable Apply and do
    ''' not touch ep.
    ''' </summary>
    Private Sub txtSubject_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubject.TextChanged
        If Not cmdApply Is Nothing Then Me.cmdApply.Enabled = True
    End Sub

    Private Sub txtMessage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMessage.TextChanged
        If Not cmdApply Is Nothing Then Me.cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Tests the mail details by connecting to txtServer, logging in with the user ID and password,
    ''' then disconnecting, without reading any mail. The license key is assigned before the POP3
    ''' object is created. AppStatus(False) sits after the Try block, so it runs after both success
    ''' and failure.
    ''' </summary>
    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        AppStatus(True)
        Quiksoft.EasyMail.POP3.License.Key = "YOUR-EASYMAIL-POP3-LICENSE-KEY"
        Dim oPOP As New Quiksoft.EasyMail.POP3.POP3

        Try
            oPOP.Connect(Me.txtServer.Text)
            oPOP.Login(Me.txtUserID.Text, Me.txtPassword.Text)
            oPOP.Disconnect()

            MessageBox.Show("POP3 Aunthentication succeeded!", _
            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            Try
                oPOP.Disconnect()
            Catch
            End Try
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "Please check the pop3 server details and try again", False)
        End Try
        AppStatus(False)
    End Sub

    ''' <summary>
    ''' The edit commands act only on txtPath, the one box that uses mnuInserter as its context
    ''' menu.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        Me.txtPath.Undo()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        Me.txtPath.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        Me.txtPath.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        Me.txtPath.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        Me.txtPath.SelectedText = String.Empty
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        Me.txtPath.SelectAll()
    End Sub


    ''' <summary>
    ''' Opens frmInserter on its constants list, with this control's parent form passed to
    ''' GetConstants.
    ''' </summary>
    Private Sub mnuMars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMars.Click
        Dim oIns As New frmInserter(0)

        oIns.cmbType.Text = "@@BRILETEC Constants"
        oIns.GetConstants(Me.ParentForm, Nothing)
    End Sub

    ''' <summary>
    ''' Puts the chosen data item at the caret in txtPath, replacing any selected text. An empty
    ''' result inserts nothing.
    ''' </summary>
    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        Dim DBItems As New frmDataItems
        Dim sInsert As String

        sInsert = DBItems._GetDataItem(0)

        If sInsert.Length > 0 Then
            Me.txtPath.SelectedText = sInsert
        End If

    End Sub


    ''' <summary>
    ''' The table list is fetched through clsMarsData on each drop-down, using UcDSN1's current DSN
    ''' and login, so a changed connection is picked up the next time it opens.
    ''' </summary>
    Private Sub cmbTableName_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTableName.DropDown
        Dim oData As clsMarsData = New clsMarsData


        Me.cmbTableName.Items.Clear()

        oData.GetTables(Me.cmbTableName, Me.UcDSN1.cmbDSN.Text, Me.UcDSN1.txtUserID.Text, Me.UcDSN1.txtPassword.Text)

    End Sub

    ''' <summary>
    ''' Columns are read for whatever table cmbTableName shows when the list drops down, so a table
    ''' should be chosen first.
    ''' </summary>
    Private Sub cmbColumn_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbColumn.DropDown
        Dim oData As clsMarsData = New clsMarsData


        Me.cmbColumn.Items.Clear()

        oData.GetColumns(Me.cmbColumn, Me.UcDSN1.cmbDSN.Text, Me.cmbTableName.Text, Me.UcDSN1.txtUserID.Text, Me.UcDSN1.txtPassword.Text)
    End Sub

    ''' <summary>
    ''' optTable and optRecordset are radio buttons in the same group, so only one is checked at a
    ''' time. Each handler shows its own panel and hides the other, keeping exactly one of grpTable
    ''' and grpRecordset visible.
    ''' </summary>
    Private Sub optTable_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTable.CheckedChanged
        Me.grpTable.Visible = Me.optTable.Checked
        Me.grpRecordset.Visible = Me.optTable.Checked = False

    End Sub

    Private Sub optRecordset_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optRecordset.CheckedChanged
        Me.grpRecordset.Visible = Me.optRecordset.Checked
        Me.grpTable.Visible = Me.optRecordset.Checked = False
    End Sub

    Private Sub cmdRsBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRsBuild.Click
        Dim SQLB As New frmDynamicParameter
        Dim UserSQL() As String = New String(1) {}
        Dim sCon As String = ""

        If Me.UcDSN1.cmbDSN.Text.Length > 0 Then
            sCon = Me.UcDSN1.cmbDSN.Text & "|" & Me.UcDSN1.txtUserID.Text & "|" & Me.UcDSN1.txtPassword.Text & "|"
        End If


        UserSQL = SQLB.ReturnSQLQuery(sCon, Me.txtRsQuery.Text)

        If UserSQL Is Nothing = True Then Exit Sub

        sCon = UserSQL(0)

        Me.txtRsQuery.Text = UserSQL(1)

        Me.UcDSN1.cmbDSN.Text = sCon.Split("|"c)(0)
        Me.UcDSN1.txtUserID.Text = sCon.Split("|"c)(1)
        Me.UcDSN1.txtPassword.Text = sCon.Split("|"c)(2)
    End Sub

    ''' <summary>
    ''' Performs the same open-and-close check as cmdParse, but for txtRsQuery over UcDSN1. An empty
    ''' query returns before any connection is made. It writes the same SQLValid field as the first
    ''' query check.
    ''' </summary>
    Private Sub cmdRsParse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRsParse.Click
        Dim oRs As New Recordset

        Dim cn As New Connection

        If Me.txtRsQuery.Text.Length = 0 Then Exit Sub

        Try
            With UcDSN1
                cn.Open(.cmbDSN.Text, .txtUserID.Text, .txtPassword.Text)
            End With

            oRs.Open(Me.txtRsQuery.Text, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)
            oRs.Close()

            MessageBox.Show("SQL query is valid", _
            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)


            SQLValid = True

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)

            SQLValid = False
        Finally
            If cn.State <> ObjectStateEnum.adStateClosed Then cn.Close()
        End Try

        ep.SetError(Me.UcDSN1, String.Empty)

    End Sub

    Private Sub cmbRsColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRsColumn.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Opens the recordset query and lists every field name as a choice for the unique column. When
    ''' the query box is empty it returns before clearing, so the earlier list stays.
    ''' </summary>
    Private Sub cmbRsColumn_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRsColumn.DropDown
        Dim oRs As New Recordset
        Dim i As Integer
        Dim cn As New Connection

        If Me.txtRsQuery.Text.Length = 0 Then Exit Sub

        Me.cmbRsColumn.Items.Clear()

        Try
            With UcDSN1
                cn.Open(.cmbDSN.Text, .txtUserID.Text, .txtPassword.Text)
            End With


            oRs.Open(Me.txtRsQuery.Text, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

            For i = 0 To oRs.Fields.Count - 1
                Me.cmbRsColumn.Items.Add(oRs.Fields(i).Name)
            Next

            oRs.Close()
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "Please check the provided credentials", False)
        Finally
            If oRs.State <> ObjectStateEnum.adStateClosed Then oRs.Close()
            If cn.State <> ObjectStateEnum.adStateClosed Then cn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Offers key columns from txtQuery's result fields, skipping long Unicode text fields
    ''' (adLongVarWChar). For example, a result with ID, Name and a long-text Notes field lists only
    ''' ID and Name. The list is cleared before the try, so a failure reported through _ErrorHandle
    ''' leaves it empty.
    ''' </summary>
    Private Sub cmbKey_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKey.DropDown
        Dim oRs As New Recordset
        Dim i As Integer
        Dim cn As New Connection

        Me.cmbKey.Items.Clear()

        Try
            With UcDSN
                cn.Open(.cmbDSN.Text, .txtUserID.Text, .txtPassword.Text)
            End With

            oRs.Open(Me.txtQuery.Text, cn, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly)

            For i = 0 To oRs.Fields.Count - 1
                Dim ft As DataTypeEnum = oRs.Fields(i).Type

                If ft = DataTypeEnum.adLongVarWChar Then Continue For

                Me.cmbKey.Items.Add(oRs.Fields(i).Name)
            Next

            oRs.Close()

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "Please check the provided credentials", False)
        Finally
            If oRs.State <> ObjectStateEnum.adStateClosed Then oRs.Close()
            If cn.State <> ObjectStateEnum.adStateClosed Then cn.Close()
        End Try
    End Sub

    Private Sub cmbKey_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbKey.SelectedIndexChanged

    End Sub
End Class
