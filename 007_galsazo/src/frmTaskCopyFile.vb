Public Class frmTaskCopyFile
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by cmdOK_Click; AddTask and EditTask read it
    ''' after ShowDialog returns and stop without writing to the database when it is True.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Passed to frmInserter and frmDataItems by the Insert menu handlers. It stays 99999
    ''' unless the caller assigns it before showing the form.
    ''' </summary>
    Public m_eventID As Integer = 99999

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Nothing is added unless ShowDialog returns OK; the selected FileNames are then added,
    ''' with each path passed through _CreateUNC first.
    ''' </summary>
    Private Sub cmdAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFiles.Click
        Dim LI As ListViewItem
        Dim file As String
        Dim files() As String

        With ofd
            .Multiselect = True
            If .ShowDialog() <> DialogResult.OK Then Return
        End With

        files = ofd.FileNames

        For Each file In files
            If file.Length > 0 Then
                file = _CreateUNC(file)

                LI = lsvFiles.Items.Add(file)
                LI.ImageIndex = 0
            End If
        Next

        ' Clears the "select the file(s)" error that cmdOK sets when the list is empty.
        ep.SetError(lsvFiles, "")
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim LI As ListViewItem

        For Each LI In lsvFiles.SelectedItems
            LI.Remove()
        Next
    End Sub

    ''' <summary>
    ''' Picks the destination folder and makes sure it ends with a backslash, so "C:\Out" is
    ''' stored as "C:\Out\".
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim path As String

        With fbd
            .ShowNewFolderButton = True
            .Description = "Please select the destination folder"
            .ShowDialog()
        End With

        path = ""
        path = fbd.SelectedPath

        ' An empty SelectedPath returns early, so the current txtPath value and its error are
        ' kept.
        If path = "" Then
            Return
        ElseIf path.Substring(path.Length - 1, 1) <> "\" Then
            path &= "\"
        End If

        txtPath.Text = _CreateUNC(path)
        ep.SetError(txtPath, "")
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks the name, then the file list, then the destination, in that order. Only the first
    ''' missing value gets an error icon and the focus. A successful close clears UserCancel,
    ''' which AddTask and EditTask treat as confirmation.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please provide a name for this task")
            txtName.Focus()
            Return
        ElseIf lsvFiles.Items.Count = 0 Then
            ep.SetError(lsvFiles, "Please select the file(s) to copy")
            cmdAddFiles.Focus()
            Return
        ElseIf txtPath.Text = "" Then
            ep.SetError(txtPath, "Please select the destination directory")
            txtPath.Focus()
            Return
        End If

        UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the form modally, then inserts one Tasks row of type 'CopyFile'. ProgramPath holds
    ''' the destination folder, not a program. When ShowAfter is True, it opens the run-when
    ''' dialog for the new TaskID.
    ''' </summary>
    Public Sub AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        Dim SQL As String
        Dim oItem As System.Windows.Forms.ListViewItem
        Dim oData As New clsMarsData
        Dim oWindow As frmTaskRunWhen
        Dim oOrder As New clsMarsTask
        Dim nTaskID As Integer = clsMarsData.CreateDataID("", "")
        Dim sFiles As String

        ' Builds a "|"-terminated list, so two files give "a.txt|b.txt|". cmdOK only closes
        ' normally with at least one file listed, so sFiles is not Nothing when Replace is
        ' called below.
        For Each oItem In lsvFiles.Items
            sFiles &= oItem.Text & "|"
        Next

        Dim sCols As String = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath," & _
            "FileList,ReplaceFiles,OrderID"

        ' Single quotes are doubled inside every quoted text value. Convert.ToInt32 turns the
        ' checkbox into 1 or 0. OrderID comes from clsMarsTask.GetOrderID for the same
        ' ScheduleID.
        Dim sVals As String = nTaskID & "," & ScheduleID & ",'CopyFile','" & _
            txtName.Text.Replace("'", "''") & "','" & txtPath.Text.Replace("'", "''") & _
            "','" & sFiles.Replace("'", "''") & "'," & _
            Convert.ToInt32(chkReplace.Checked) & "," & oOrder.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sVals & ")"

        ' The 0.5 passed to _Delay comes after the insert and before the run-when dialog opens
        ' for the new TaskID.
        clsMarsData.WriteData(SQL, True, False)

        MarsGlobal._Delay(0.5)

        oWindow = New frmTaskRunWhen

        If ShowAfter = True Then
            oWindow.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(sender, "")
    End Sub

    ''' <summary>
    ''' Loads the existing row into the controls, shows the form, and on OK rewrites the name,
    ''' destination, file list and replace flag. ScheduleID, TaskType and OrderID are left
    ''' unchanged.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim SQL As String
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim sFiles As String
        Dim sTemp As String
        Dim oItem As System.Windows.Forms.ListViewItem
        Dim oWindow As frmTaskRunWhen

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' The controls are filled only when a row exists; otherwise the form opens empty for
        ' that TaskID.
        If oRs Is Nothing = False AndAlso oRs.EOF = False Then
            Me.txtName.Text = oRs("taskname").Value
            sTemp = oRs("filelist").Value

            ' The stored file list is split on "|", and each non-empty piece becomes one list item.
            For Each file As String In sTemp.Split("|"c)
                If file <> "" Then Me.lsvFiles.Items.Add(file)
            Next

            Me.txtPath.Text = oRs("programpath").Value
            Me.chkReplace.Checked = CBool(oRs("replacefiles").Value)
        End If

        If oRs Is Nothing = False Then oRs.Close()

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        sFiles = ""

        For Each oItem In Me.lsvFiles.Items
            sFiles &= oItem.Text & "|"
        Next

        ' Uses the same quote doubling and 0/1 flag encoding as the insert in AddTask.
        SQL = "TaskName = '" & txtName.Text.Replace("'", "''") & _
            "',ProgramPath = '" & Me.txtPath.Text.Replace("'", "''") & "',Filelist = '" & _
            sFiles.Replace("'", "''") & "',ReplaceFiles = " & Convert.ToInt32(Me.chkReplace.Checked)

        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL, True, False)

        oWindow = New frmTaskRunWhen

        If ShowAfter = True Then
            oWindow.SetTaskRunWhen(nTaskID)
        End If

    End Sub

    ''' <summary>
    ''' Only txtPath gets the Undo/Cut/Copy/Paste/Insert context menu; txtName keeps the default
    ''' TextBox menu.
    ''' </summary>
    Private Sub frmTaskCopyFile_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)

        txtPath.ContextMenu = Me.mnuInserter
    End Sub

    ''' <summary>
    ''' The clipboard handlers cast ActiveControl to TextBox. On Error Resume Next makes the
    ''' action a no-op when the active control is not a TextBox.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        On Error Resume Next

        Dim tmp As TextBox
        tmp = Me.ActiveControl
        tmp.Undo()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        On Error Resume Next

        Dim tmp As TextBox
        tmp = Me.ActiveControl
        tmp.Cut()

    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        On Error Resume Next

        Dim tmp As TextBox
        tmp = Me.ActiveControl
        tmp.Copy()


    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        On Error Resume Next

        Dim tmp As TextBox
        tmp = Me.ActiveControl
        tmp.Paste()

    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        On Error Resume Next

        Dim tmp As TextBox
        tmp = Me.ActiveControl
        tmp.SelectedText = ""
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        On Error Resume Next

        Dim tmp As TextBox
        tmp = Me.ActiveControl
        tmp.SelectAll()
    End Sub

    ''' <summary>
    ''' The Constants item creates frmInserter with m_eventID and passes this form to
    ''' GetConstants.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim oItem As New frmInserter(m_eventID)

        oItem.GetConstants(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Replaces the selected text in the active TextBox with the value returned by _GetDataItem
    ''' for m_eventID. Any error is skipped, leaving the text unchanged.
    ''' </summary>
    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next

        Dim oData As New frmDataItems
        Dim tmp As TextBox

        tmp = Me.ActiveControl

        tmp.SelectedText = oData._GetDataItem(m_eventID)
    End Sub
End Class
