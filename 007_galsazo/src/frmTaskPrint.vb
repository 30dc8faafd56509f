Imports System.IO
Imports System.Drawing.Printing

Public Class frmTaskPrint
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by cmdOK_Click. AddTask and EditTask read it
    ''' after ShowDialog returns to decide whether anything is written to the database.
    ''' </summary>
    Dim UserCancel As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Private Sub frmTaskPrint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oP As New PrinterSettings
        Dim I As Integer = 0
        Dim PrinterNme As String

        ' Fills the list with the names of printers installed on this machine. Because the combo
        ' is a DropDownList, a printer chosen here is always one of these names.
        For Each PrinterNme In PrinterSettings.InstalledPrinters
            cmbPrinterName.Items.Add(PrinterNme)
        Next

        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' Checks the name, then the printer, then the files, in that order. Only the first empty one
    ''' is flagged with the error provider and focused. The dialog closes only when all three are
    ''' filled, so the callers' save code runs with complete input.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtName.Text = "" Then
            ep.SetError(txtName, "Please provide a name for this task")
            txtName.Focus()
            Exit Sub
        ElseIf cmbPrinterName.Text = "" Then
            ep.SetError(cmbPrinterName, "Please select the output printer")
            cmbPrinterName.Focus()
            Exit Sub
        ElseIf lsvFiles.Items.Count = 0 Then
            ep.SetError(lsvFiles, "Please select the files to print")
            cmdAddFiles.Focus()
            Exit Sub
        Else
            UserCancel = False
            Me.Close()
        End If
    End Sub


    Private Sub cmdAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFiles.Click
        Dim I As ListViewItem
        Dim File As String
        Dim s() As String

        With ofd
            .Multiselect = True
            If .ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        End With

        s = ofd.FileNames

        For Each File In s
            ' Each chosen path becomes a new row with the first icon in imgFiles. Paths already in
            ' the list are not checked, so the same file can be listed and stored twice.
            I = lsvFiles.Items.Add(File)
            I.ImageIndex = 0
        Next
        ' Clears the "select files" error that OK may have raised.
        ep.SetError(lsvFiles, "")
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim I As ListViewItem

        For Each I In lsvFiles.SelectedItems
            I.Remove()
        Next
    End Sub

    ''' <summary>
    ''' Marks this close as a cancel, so AddTask and EditTask return without writing.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the dialog modally and, unless it was cancelled, inserts a new Print row tied to
    ''' ScheduleID. It then opens the run-time setup for the new task when ShowAfter is True.
    ''' </summary>
    Public Sub AddTask(Optional ByVal ScheduleID As Integer = 99999, _
    Optional ByVal ShowAfter As Boolean = True)
        Dim sCols As String
        Dim sVals As String
        Dim SQL As String
        Dim I As ListViewItem

        UserCancel = True
        ShowDialog()

        If UserCancel = True Then Exit Sub

        Dim oData As clsMarsData = New clsMarsData
        Dim oRunWhen As frmTaskRunWhen
        Dim oTask As clsMarsTask = New clsMarsTask
        ' NextID is both the new row's key and the id handed to the run-when form.
        Dim NextID As Integer = clsMarsData.CreateDataID("tasks", "taskid")
        Dim FileList As String

        ' Joins the paths with a trailing pipe. For example, files a.pdf and b.doc give
        ' "a.pdf|b.doc|".
        For Each I In lsvFiles.Items
            FileList &= I.Text & "|"
        Next

        sCols = "TaskID,ScheduleID,TaskType,TaskName,PrinterName," & _
        "FileList,OrderID"

        ' Single quotes in text values are doubled, so a name like O'Neil is stored as typed
        ' inside the quoted SQL literal. OrderID comes from the task object for this schedule.
        sVals = NextID & "," & _
        ScheduleID & "," & _
        "'Print','" & _
        txtName.Text.Replace("'", "''") & "','" & _
        cmbPrinterName.Text.Replace("'", "''") & "','" & _
        FileList.Replace("'", "''") & "'," & _
        oTask.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(SQL, True, False)

        _Delay(0.5)

        oRunWhen = New frmTaskRunWhen

        If ShowAfter = True Then
            oRunWhen.SetTaskRunWhen(NextID)
        End If

    End Sub

    ''' <summary>
    ''' Loads the task's name, printer and pipe-separated file list into the controls, then shows
    ''' the dialog. Unless it is cancelled, it rewrites only those three columns for the same
    ''' TaskID, leaving ScheduleID, TaskType and OrderID as they were.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim SQL As String = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID
        Dim oRecord As ADODB.Recordset
        Dim I As ListViewItem
        Dim FileList As String

        oRecord = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' When no row matches, the dialog opens with empty fields.
        If oRecord Is Nothing = False AndAlso oRecord.EOF = False Then
            Me.txtName.Text = oRecord("taskname").Value
            Me.cmbPrinterName.Text = oRecord("printername").Value
            FileList = oRecord("filelist").Value

            For Each Item As String In FileList.Split("|")
                If Item <> "" Then Me.lsvFiles.Items.Add(Item)
            Next
        End If

        If oRecord Is Nothing = False Then oRecord.Close()

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub
        ' The list is rebuilt from the list view, so files added or removed in the dialog replace
        ' the stored list.
        FileList = ""

        For Each I In lsvFiles.Items
            FileList &= I.Text & "|"
        Next

        SQL = "TaskName = '" & _
        txtName.Text.Replace("'", "''") & "'," & _
        "PrinterName = '" & _
        cmbPrinterName.Text.Replace("'", "''") & "'," & _
        "Filelist = '" & _
        FileList.Replace("'", "''") & "'"

        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL, True, False)

        Dim oRunWhen As New frmTaskRunWhen

        If ShowAfter = True Then
            oRunWhen.SetTaskRunWhen(nTaskID)
        End If

    End Sub

    ''' <summary>
    ''' Typing a name clears the error OK set on this box.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(txtName, "")
    End Sub

    ''' <summary>
    ''' Picking a printer clears the error OK set on this list.
    ''' </summary>
    Private Sub cmbPrinterName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPrinterName.SelectedIndexChanged
        ep.SetError(cmbPrinterName, "")
    End Sub


    Private Sub lsvFiles_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvFiles.SelectedIndexChanged

    End Sub


End Class
