Public Class frmTaskDeleteFile
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by cmdOK_Click; AddTask and EditTask check it
    ''' after ShowDialog returns and skip the database write when it is set.
    ''' </summary>
    Dim UserCancel As Boolean

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    ''' <summary>
    ''' Each file picked in the dialog is converted by _CreateUNC before it is listed, and gets
    ''' image 0 from imgFiles. Adding files also clears any "no files" error left by cmdOK_Click.
    ''' </summary>
    Private Sub cmdAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFiles.Click
        Dim s As String
        Dim sArr() As String
        Dim lsv As ListViewItem


        With ofd
            .Multiselect = True
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With

        sArr = ofd.FileNames

        For Each s In sArr
            lsv = Me.lsvFiles.Items.Add(_CreateUNC(s))
            lsv.ImageIndex = 0
        Next

        Me.ep.SetError(lsvFiles, "")

    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim lsv As ListViewItem

        ' Removes every selected row, so several files can be dropped at once.
        For Each lsv In lsvFiles.SelectedItems
            lsv.Remove()
        Next
    End Sub

    
    ''' <summary>
    ''' The name is checked before the file list, so only one error shows at a time. A name of only
    ''' spaces passes. Clearing UserCancel and closing here hands control back to the ShowDialog
    ''' call in AddTask or EditTask, which then saves.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Me.txtName.Text = "" Then
            ep.SetError(txtName, "Please enter the name of the task")
            txtName.Focus()
            Exit Sub
        ElseIf lsvFiles.Items.Count = 0 Then
            Me.ep.SetError(Me.lsvFiles, "Please add the files to delete")
            Me.cmdAddFiles.Focus()
            Exit Sub
        Else
            UserCancel = False
            Me.Close()
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.UserCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' ScheduleID defaults to 99999 when no schedule is given. The function always returns Nothing.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Int32 = 99999, Optional ByVal ShowAfter As Boolean = True)

        'collect the information needed for updating the Tasks table in
        'the database.
        'INSERT INTO Tasks (TaskID, ScheduleID, 
        'TaskType, TaskName, Filelist, OrderID) VALUES (TaskID, ScheduleID, 'DeleteFile',
        'TaskName, Filelist, OrderID)
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Function

        Dim data As New clsMarsData
        ' The same new ID is used for the inserted row and for the run-when screen opened
        ' afterwards.
        Dim nTaskID As Int32 = clsMarsData.CreateDataID("tasks", "taskid")
        Dim oOrder As New clsMarsTask
        Dim sFile As String
        Dim lsv As ListViewItem

        ' Each file is followed by a pipe, so files a.txt and b.txt are stored as "a.txt|b.txt|".
        ' Concatenating onto the unset string starts from empty.
        For Each lsv In lsvFiles.Items
            sFile = sFile & lsv.Text & "|"
        Next

        Dim SQL As String
        Dim sCols As String
        Dim sVals As String

        sCols = "TaskID,ScheduleID,TaskType,TaskName,FileList,OrderID"

        ' Single quotes in the name and file list are doubled so they stay inside the SQL string
        ' literals. OrderID comes from GetOrderID for the same schedule.
        sVals = nTaskID & "," & ScheduleID & ",'DeleteFile','" & _
        Me.txtName.Text.Replace("'", "''") & "','" & _
        sFile.Replace("'", "''") & "'," & _
        oOrder.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(SQL, True, False)

        _Delay(0.5)

        ' When ShowAfter is False, the run-when form is created but nothing is called on it.
        With New frmTaskRunWhen

            If ShowAfter = True Then
                .SetTaskRunWhen(nTaskID)
            End If

        End With

        Return Nothing

    End Function

    ''' <summary>
    ''' Loads the stored name and pipe-separated file list into the controls, shows the dialog, then
    ''' writes the edited values back to the same row.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim lsv As ListViewItem
        Dim data As New clsMarsData
        Dim sFileList As String

        Dim SQL As String

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        Dim oRS As ADODB.Recordset

        oRS = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' The controls are filled only when a row exists for nTaskID; otherwise the dialog opens
        ' empty.
        If Not oRS Is Nothing AndAlso oRS.EOF = False Then
            Me.txtName.Text = oRS("taskname").Value

            sFileList = oRS("filelist").Value

            Dim s() As String = sFileList.Split("|"c)
            Dim sFile As String

            For Each sFile In s
                If sFile <> "" Then Me.lsvFiles.Items.Add(sFile)
            Next
        End If

        If Not oRS Is Nothing Then oRS.Close()

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        ' Cleared so the list is rebuilt only from what is left in the ListView after editing.
        sFileList = ""

        For Each lsv In Me.lsvFiles.Items
            sFileList = sFileList & lsv.Text & "|"
        Next

        ' Only TaskName and Filelist change; ScheduleID, TaskType and OrderID keep their stored
        ' values.
        SQL = "TaskName = '" & Me.txtName.Text.Replace("'", "''") & "'," & _
        "Filelist = '" & sFileList.Replace("'", "''") & "'"

        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL, True, False)

        With New frmTaskRunWhen

            If ShowAfter = True Then
                .SetTaskRunWhen(nTaskID)
            End If
        End With

    End Sub


    ''' <summary>
    ''' Typing a name clears the error set by cmdOK_Click.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(CType(sender, Control), "")
    End Sub

    Private Sub frmTaskDeleteFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub
End Class
