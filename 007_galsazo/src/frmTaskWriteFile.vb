Public Class frmTaskWriteFile
    ''' <summary>
    ''' Set to True before ShowDialog; only the OK path clears it before closing the form. AddTask and
    ''' EditTask read it after ShowDialog returns and skip every database write when it is True.
    ''' </summary>
    Dim UserCancel As Boolean

    Dim eventBased As Boolean = False
    ''' <summary>
    ''' Passed to frmInserter and frmDataItems when constants or database fields are inserted. It
    ''' stays 99999 unless a caller sets m_eventID before the dialog is shown.
    ''' </summary>
    Dim eventID As Int32 = 99999

    Public Property m_eventBased() As Boolean
        Get
            Return eventBased
        End Get
        Set(ByVal Value As Boolean)
            eventBased = Value
        End Set
    End Property

    Public Property m_eventID() As Integer
        Get
            Return eventID
        End Get
        Set(ByVal Value As Integer)
            eventID = Value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' ofd is a SaveFileDialog with OverwritePrompt off, so the user can pick a file that does not
    ''' exist yet, or an existing one without a warning. An empty FileName leaves txtPath unchanged.
    ''' Any other path is converted by MarsCommon._CreateUNC before it is shown.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        ofd.ShowDialog()

        Dim sPath As String = ofd.FileName

        If sPath = "" Then
            Return
        Else
            txtPath.Text = MarsCommon._CreateUNC(sPath)
        End If
    End Sub

    ''' <summary>
    ''' Checks the name first, then the path. The first empty one gets an ErrorProvider mark and
    ''' focus, and the dialog stays open. The text box may be empty. Closing here with UserCancel
    ''' cleared lets the caller save.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please provide a name for this task")
            txtName.Focus()
            Return
        ElseIf txtPath.Text = "" Then
            ep.SetError(txtPath, "Please select the file")
            txtPath.Focus()
            Return
        Else
            'ok
            UserCancel = False
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Clears the error mark as soon as the user types into the flagged box.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtPath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPath.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the dialog modally and only touches the database after OK has closed it. A new
    ''' TaskID from CreateDataID becomes the key of a fresh Tasks row of type WriteFile.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Return Nothing

        Dim oData As New clsMarsData

        Dim nTaskID As Integer

        Dim oTask As New clsMarsTask

        nTaskID = clsMarsData.CreateDataID("tasks", "taskid")

        Dim cols As String
        Dim vals As String
        Dim SQL As String

        cols = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath,Msg,ReplaceFiles,OrderID"
        ' Single quotes are doubled so the values stay inside SQL literals: a name of O'Brien
        ' becomes 'O''Brien'. Convert.ToInt32 stores Overwrite as 1 and Append as 0 in
        ' ReplaceFiles.
        vals = nTaskID & "," & _
        ScheduleID & ",'WriteFile','" & _
        txtName.Text.Replace("'", "''") & "','" & _
        txtPath.Text.Replace("'", "''") & "','" & _
        txtText.Text.Replace("'", "''") & "'," & _
        Convert.ToInt32(optOverwrite.Checked) & "," & _
        oTask.GetOrderID(ScheduleID)


        SQL = "INSERT INTO Tasks (" & cols & ") " & _
        "VALUES (" & vals & ")"

        clsMarsData.WriteData(SQL, True, False)

        MarsGlobal._Delay(0.5)

        Dim RunWhen As New frmTaskRunWhen

        ' With ShowAfter False the row is saved but the run-timing dialog is not opened.
        If ShowAfter = True Then
            RunWhen.SetTaskRunWhen(nTaskID)
        End If
    End Function

    ''' <summary>
    ''' Loads the stored row into the controls before showing the dialog, and closes the recordset
    ''' before the modal wait. Cancel leaves the row untouched.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Int32, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim SQL As String

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' When no row matches, the controls keep the designer defaults, with Append checked. The
        ' later UPDATE then changes nothing because its WHERE matches no TaskID.
        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            txtName.Text = oRs("taskname").Value
            txtPath.Text = oRs("programpath").Value
            txtText.Text = oRs("msg").Value

            ' Any value that converts to True selects Overwrite. Anything else, such as 0, selects
            ' Append.
            If Convert.ToBoolean(oRs("replacefiles").Value) = True Then
                optOverwrite.Checked = True
            Else
                optAppend.Checked = True
            End If
        End If
        If Not oRs Is Nothing Then oRs.Close()

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Return

        ' Rewrites the same four user-editable columns that AddTask inserts. TaskID, ScheduleID
        ' and OrderID keep their stored values.
        SQL = "TaskName = '" & txtName.Text.Replace("'", "''") & "'," & _
        "ProgramPath = '" & txtPath.Text.Replace("'", "''") & "'," & _
        "Msg = '" & txtText.Text.Replace("'", "''") & "'," & _
        "ReplaceFiles = " & Convert.ToInt32(optOverwrite.Checked)

        SQL = "UPDATE Tasks SET " & SQL & _
        " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL, True, False)

        Dim RunWhen As New frmTaskRunWhen

        If ShowAfter = True Then
            RunWhen.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    Private Sub txtText_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtText.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub frmTaskWriteFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MarsGlobal.FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' These editing items always act on txtText, even when the shared context menu was opened from
    ''' txtPath.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        txtText.Undo()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        txtText.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        txtText.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        txtText.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        txtText.SelectedText = String.Empty
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        txtText.SelectAll()
    End Sub

    ''' <summary>
    ''' Handles Insert &gt; Constants by handing this form to a frmInserter built with the current
    ''' event ID. On Error Resume Next makes any failure in the picker pass silently.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        On Error Resume Next

        Dim oItem As New frmInserter(m_eventID)

        oItem.GetConstants(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Any error is ignored here as well. The returned field text replaces the current selection in
    ''' txtText, or is inserted at the caret when nothing is selected.
    ''' </summary>
    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next

        Dim oData As New frmDataItems
        Dim sVal As String

        sVal = oData._GetDataItem(m_eventID)

        txtText.SelectedText = sVal
    End Sub

    Private Sub mnuSpell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSpell.Click
        ' Runs the spell checker modally, owned by this form, on txtText only. The task name and
        ' path are not checked.
        With Speller
            .TextBoxBaseToCheck = txtText
            .Modal = True
            .ModalOwner = Me
            .Check()
        End With


    End Sub
End Class
