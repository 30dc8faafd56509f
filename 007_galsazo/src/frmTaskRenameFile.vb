Option Strict Off
Option Explicit On
Public Class frmTaskRenameFile
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by cmdOK_Click. AddTask and EditTask read it
    ''' after ShowDialog returns, and when it is True they skip all database writes.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Passed to frmInserter and to frmDataItems._GetDataItem when the Insert submenu is used. It
    ''' keeps its default of 99999 unless a caller assigns it before showing the form.
    ''' </summary>
    Public m_eventID As Integer = 99999

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills the source path with the chosen file, after it has passed through _CreateUNC. If the
    ''' file name comes back empty, the handler leaves txtOld unchanged and cmdNew keeps its current
    ''' state.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim sFile As String = ""

        ofd.Multiselect = False
        ofd.ShowDialog()
        sFile = ofd.FileName

        If sFile = "" Then Exit Sub

        txtOld.Text = _CreateUNC(sFile)


        cmdNew.Enabled = True
    End Sub

    ''' <summary>
    ''' Builds the destination from the chosen folder plus the source file's own name. For example,
    ''' if txtOld is "C:\in\a.txt" and the converted folder is "D:\out", txtNew becomes
    ''' "D:\out\a.txt".
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Dim sFolder As String = ""
        Dim sArr() As String

        Me.fbd.Description = "Select the new file name and path"
        ' The last element of the split is the file name. If txtOld has no backslash, the whole
        ' text is used as the name.
        sArr = txtOld.Text.Split("\")

        fbd.ShowDialog()
        sFolder = _CreateUNC(fbd.SelectedPath)

        ' An empty folder exits here. This check must come before the Substring below, which would
        ' throw on an empty string.
        If sFolder = "" Then Exit Sub

        ' Adds a separator only when one is missing, so "D:\" and "D:\out" both end with exactly
        ' one backslash before the name.
        If sFolder.Substring(sFolder.Length - 1, 1) <> "\" Then sFolder &= "\"

        txtNew.Text = sFolder & sArr(sArr.Length - 1)

        txtNew.Text = txtNew.Text

        ' Focuses the box and selects its text so the user can overwrite the proposed name by
        ' typing.
        txtNew.Focus()
        txtNew.SelectAll()
    End Sub

    ''' <summary>
    ''' Keeps cmdNew enabled only while a source path exists, because the destination is derived
    ''' from that path.
    ''' </summary>
    Private Sub txtOld_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOld.TextChanged
        If Me.txtOld.Text.Length = 0 Then
            Me.cmdNew.Enabled = False
        Else
            Me.cmdNew.Enabled = True
        End If
    End Sub


    ''' <summary>
    ''' Checks the name, then the source, then the destination, and stops at the first empty one.
    ''' Clearing UserCancel before closing is what tells the caller to save.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please provide a name for this task")
            txtName.Focus()
            Exit Sub
        ElseIf txtOld.Text = "" Then
            ep.SetError(txtOld, "Please select the file to rename")
            txtOld.Focus()
            Exit Sub
        ElseIf txtNew.Text = "" Then
            ep.SetError(txtNew, "Please specify the new file name")
            txtNew.Focus()
            Exit Sub
        End If

        UserCancel = False
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the dialog modally and, once it is confirmed, inserts one Tasks row. The source path
    ''' is stored in ProgramPath, the destination in FileList, and the checkbox as 0 or 1 in
    ''' ReplaceFiles.
    ''' </summary>
    Public Sub AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        Dim nTaskID As Integer
        Dim SQL As String
        Dim oData As New clsMarsData
        Dim sCols As String
        Dim sVals As String
        Dim oRunWhen As frmTaskRunWhen

        Dim oTask As New clsMarsTask

        nTaskID = clsMarsData.CreateDataID("", "")

        sCols = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath,FileList,ReplaceFiles,OrderID"

        ' Doubling single quotes keeps text inside the SQL literals, so a name like Q1's report is
        ' stored as 'Q1''s report'.
        sVals = nTaskID & "," & _
        ScheduleID & "," & _
        "'" & "RenameFile" & "'," & _
        "'" & txtName.Text.Replace("'", "''") & "'," & _
        "'" & txtOld.Text.Replace("'", "''") & "'," & _
        "'" & txtNew.Text.Replace("'", "''") & "'," & _
        Convert.ToInt32(chkReplace.Checked) & "," & oTask.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sVals & ")"


        clsMarsData.WriteData(SQL, True, False)

        _Delay(0.5)

        oRunWhen = New frmTaskRunWhen

        ' The run-timing form opens for the new TaskID only when ShowAfter is True.
        If ShowAfter = True Then
            oRunWhen.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    ''' <summary>
    ''' Loads the row with this TaskID into the controls before showing the dialog. If no row is
    ''' found, the fields stay as they were. On confirm, the same row is updated with the same
    ''' column mapping that AddTask uses.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim SQL As String
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim oRunWhen As frmTaskRunWhen


        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            txtName.Text = oRs("taskname").Value
            txtOld.Text = oRs("programpath").Value
            txtNew.Text = oRs("filelist").Value
            chkReplace.Checked = oRs("replacefiles").Value
        End If

        If Not oRs Is Nothing Then oRs.Close()

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        SQL = "TaskName = '" & txtName.Text.Replace("'", "''") & "'," & _
        "ProgramPath = '" & txtOld.Text.Replace("'", "''") & "'," & _
        "Filelist = '" & txtNew.Text.Replace("'", "''") & "'," & _
        "ReplaceFiles = " & Convert.ToInt32(chkReplace.Checked)

        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL, True, False)

        oRunWhen = New frmTaskRunWhen

        If ShowAfter = True Then
            oRunWhen.SetTaskRunWhen(nTaskID)
        End If

    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtNew_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNew.TextChanged
        ep.SetError(sender, "")
    End Sub

    ''' <summary>
    ''' Attaches the edit and insert menu to the two path boxes only; the task name box does not get
    ''' it.
    ''' </summary>
    Private Sub frmTaskRenameFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)

        txtOld.ContextMenu = Me.mnuInserter
        txtNew.ContextMenu = Me.mnuInserter
    End Sub

    ''' <summary>
    ''' If the active control is not a TextBox, the assignment fails and On Error Resume Next
    ''' swallows the error, so the menu action does nothing. The Cut, Copy, Paste, Delete and Select
    ''' All handlers below behave the same way.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        On Error Resume Next
        Dim oItem As TextBox

        oItem = Me.ActiveControl

        oItem.Undo()

    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        On Error Resume Next
        Dim oItem As TextBox

        oItem = Me.ActiveControl

        oItem.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        On Error Resume Next
        Dim oItem As TextBox

        oItem = Me.ActiveControl
        oItem.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        On Error Resume Next
        Dim oItem As TextBox

        oItem = Me.ActiveControl
        oItem.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        On Error Resume Next
        Dim oItem As TextBox

        oItem = Me.ActiveControl
        oItem.SelectedText = ""
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        On Error Resume Next
        Dim oItem As TextBox

        oItem = Me.ActiveControl
        oItem.SelectAll()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim oInsert As New frmInserter(Me.m_eventID)
        oInsert.GetConstants(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Replaces the selection in the active text box with the value returned by
    ''' frmDataItems._GetDataItem.
    ''' </summary>
    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next
        Dim oValue As frmDataItems
        Dim oItem As TextBox

        oValue = New frmDataItems
        oItem = Me.ActiveControl
        oItem.SelectedText = oValue._GetDataItem(Me.m_eventID)
    End Sub

End Class
