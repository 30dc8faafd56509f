Imports System.Data.OleDb
Imports Microsoft.Win32
Public Class frmTaskZip
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by cmdOK_Click. AddTask and EditTask read it
    ''' after ShowDialog returns to decide whether to write anything.
    ''' </summary>
    Dim UserCancel As Boolean
    Private Sub cmdAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFiles.Click
        With ofd
            .Multiselect = True
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With

        ' FileNames is read after the dialog closes. Each chosen file passes through _CreateUNC
        ' before it is listed, and it always gets image 0 of imgFiles.
        Dim Files() As String = ofd.FileNames
        Dim sFile As String
        Dim itm As ListViewItem

        For Each sFile In Files
            itm = Me.lsvFiles.Items.Add(_CreateUNC(sFile))
            itm.ImageIndex = 0
        Next

        ' Clears the "no files" error that cmdOK_Click may have set on the list.
        Me.ep.SetError(Me.lsvFiles, "")
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim oItem As ListViewItem

        For Each oItem In Me.lsvFiles.SelectedItems
            oItem.Remove()
        Next
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        With sfd
            .CheckPathExists = True
            .OverwritePrompt = True
            .Title = "Select the destination zip file"

            .ShowDialog()

            ' An empty FileName leaves the current output path unchanged.
            If .FileName.Length = 0 Then Exit Sub

            Me.txtPath.Text = .FileName
        End With
    End Sub

    ''' <summary>
    ''' Checks run in order: name, then at least one file, then output path. The first failure sets
    ''' its error, moves focus and keeps the dialog open. Only when all pass does Close return
    ''' control to AddTask or EditTask.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Me.txtName.Text = "" Then
            ep.SetError(Me.txtName, "Please enter the name of the task")
            Me.txtName.Focus()
            Return
        ElseIf Me.lsvFiles.Items.Count = 0 Then
            ep.SetError(Me.lsvFiles, "Please add the files to delete")
            Me.cmdAddFiles.Focus()
            Return
        ElseIf Me.txtPath.Text.Length = 0 Then
            ep.SetError(Me.txtPath, "Please select the zip file")
            Me.txtPath.Focus()
            Return
        End If

        UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the dialog modally and returns Nothing unless OK closed it; otherwise it inserts one
    ''' Tasks row. ScheduleID defaults to 99999.
    ''' </summary>
    Public Overloads Function AddTask(Optional ByVal ScheduleID As Int32 = 99999, Optional ByVal ShowAfter As Boolean = True)
        UserCancel = True
        Me.ShowDialog()

        If Me.UserCancel = True Then Return Nothing

        Dim clsMarsData As New clsMarsData
        Dim nTaskID As Int32
        Dim sFiles As String
        Dim itm As ListViewItem
        Dim sCols As String
        Dim sVals As String
        Dim sSQL As String

        Dim clsMarstask As New clsMarsTask

        nTaskID = clsMarsData.CreateDataID("", "")

        ' Each file is followed by a pipe, so C:\a.txt and C:\b.txt become "C:\a.txt|C:\b.txt|".
        For Each itm In Me.lsvFiles.Items
            sFiles &= itm.Text & "|"
        Next

        sCols = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath,FileList,OrderID"

        ' Single quotes are doubled so the text stays inside its SQL literal, for example O'Brien
        ' becomes O''Brien. The zip path is stored in ProgramPath, and OrderID comes from
        ' GetOrderID for this schedule.
        sVals = nTaskID & "," & ScheduleID & "," & _
        "'" & "ZipFiles" & "'," & _
        "'" & Me.txtName.Text.Replace("'", "''") & "'," & _
        "'" & Me.txtPath.Text.Replace("'", "''") & "'," & _
        "'" & sFiles.Replace("'", "''") & "'," & _
            clsMarstask.GetOrderID(ScheduleID)

        sSQL = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(sSQL, True, False)

        _Delay(0.5)

        Dim oTrw As New frmTaskRunWhen

        ' When ShowAfter is True, the run-timing dialog opens for the new TaskID.
        If ShowAfter = True Then
            oTrw.SetTaskRunWhen(nTaskID)
        End If

    End Function


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.UserCancel = True
    End Sub

    Public Sub EditTask(ByVal nTaskID As Int32, Optional ByVal ShowAfter As Boolean = True)
        Dim clsMarsData As New clsMarsData
        Dim itm As ListViewItem
        Dim SQL As String = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID
        Dim oRs As ADODB.Recordset
        Dim sFiles As String
        Dim sFile As String

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' The fields are filled only when a matching row exists. Otherwise the dialog opens empty.
        If oRs Is Nothing = False AndAlso oRs.EOF = False Then
            Me.txtName.Text = oRs("taskname").Value
            sFiles = oRs("filelist").Value

            For Each sFile In sFiles.Split("|")
                If sFile.Length > 0 Then Me.lsvFiles.Items.Add(sFile)
            Next

            Me.txtPath.Text = oRs("programpath").Value
        End If

        If oRs Is Nothing = False Then oRs.Close()

        UserCancel = True
        Me.ShowDialog()

        If Me.UserCancel = True Then Return

        ' Rebuilds the pipe-joined list from the current items, in the same format AddTask writes.
        sFiles = ""

        For Each itm In Me.lsvFiles.Items
            sFiles &= itm.Text & "|"
        Next

        SQL = "TaskName = '" & Me.txtName.Text.Replace("'", "''") & "'," & _
        "ProgramPath = '" & Me.txtPath.Text.Replace("'", "''") & "'," & _
        "Filelist = '" & sFiles.Replace("'", "''") & "'"


        ' Only the name, zip path and file list change. ScheduleID, TaskType and OrderID keep
        ' their stored values.
        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL, True, False)

        Dim oTRw As New frmTaskRunWhen

        If ShowAfter = True Then
            oTRw.SetTaskRunWhen(nTaskID)
        End If
    End Sub



End Class
