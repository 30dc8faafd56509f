''' <summary>
''' Sets up and saves a task that creates a new folder on an FTP server. AddTask and EditTask show
''' the form modally with UserCancel set; cmdOK_Click validates the input, clears it and closes the
''' form. Once ShowDialog returns without a cancel, the caller reads the task name, the
''' new folder name and the connection details held in the oFtp browser. It then inserts or updates
''' the Tasks row and, if ShowAfter is set, opens frmTaskRunWhen for that TaskID.
''' </summary>
Public Class frmTaskFTPCreateDirectory
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by cmdOK_Click, and checked after ShowDialog
    ''' returns to decide whether anything is written.
    ''' </summary>
    Dim UserCancel As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub frmTaskFTPCreateDirectory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Page1.BringToFront()

        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' The checks run in order: task name, then connection, then folder name. On the first failure
    ''' the error is shown, focus moves to that control and the dialog stays open.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Me.txtName.Text.Length = 0 Then
            Me.ep.SetError(txtName, "Please enter the task name")
            txtName.Focus()
            Exit Sub
        ElseIf Me.oFtp.cmdConnect.Text = "Connect..." Then
            Me.ep.SetError(Me.oFtp, "Please connect to the ftp server")
            oFtp.cmdConnect.Focus()
            Exit Sub
        ElseIf Me.txtDirectory.Text.Length = 0 Then
            Me.ep.SetError(Me.txtDirectory, "Please enter the new directory name")
            Me.txtDirectory.Focus()
            Exit Sub
        End If

        Dim lsv As ListViewItem
        ' Compares the name case-insensitively against the folder items in the current listing
        ' only. For example, "Reports" is rejected when "reports" is already shown.
        For Each lsv In Me.oFtp.lsvFTP.Items
            If lsv.Tag = "Folder" And _
            lsv.Text.ToLower = Me.txtDirectory.Text.ToLower Then
                Me.ep.SetError(Me.txtDirectory, "A folder with this name already exists on the server")
                Me.txtDirectory.Focus()
                Exit Sub
            End If
        Next
        ' Closing here ends ShowDialog with UserCancel cleared, so the caller saves the task.
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The button's DialogResult closes the dialog on its own; this flag only stops the caller
        ' from saving.
        UserCancel = True
    End Sub

    Public Sub AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        ' Blocks until OK passes validation or Cancel is pressed.
        UserCancel = True
        Me.ShowDialog()

        If Me.UserCancel = True Then Exit Sub

        Dim sCols As String
        Dim sVals As String
        Dim SQL As String
        Dim nTaskID As Integer
        Dim oData As New clsMarsData
        Dim oWizard As frmTaskRunWhen
        Dim oTask As New clsMarsTask

        ' The ID is taken before the insert so the same value can be handed to the timing wizard.
        nTaskID = clsMarsData.CreateDataID("", "")

        sCols = "TaskID,ScheduleID,TaskType,TaskName,FTPServer,FTPPort," & _
        "FTPUser,FTPPassword,FTPDirectory,ProgramPath,FTPType,OrderID"

        With oFtp
            ' FTPDirectory is stored as "/" plus the browsed path, and the new folder name goes in
            ' ProgramPath. Val turns a non-numeric port into 0; for example, "21x" becomes 21.
            sVals = nTaskID & "," & _
            ScheduleID & ",'FTPCreateDirectory','" & _
            SQLPrepare(txtName.Text) & "','" & _
            SQLPrepare(.txtServerAddress.Text) & "'," & _
            Val(.txtPort.Text) & ",'" & _
            SQLPrepare(.txtUserName.Text) & "','" & _
            SQLPrepare(.txtPassword.Text) & "','" & _
            SQLPrepare("/" & .lblPath.Text) & "','" & _
            SQLPrepare(txtDirectory.Text) & "','" & _
            SQLPrepare(oFtp.cmbFTPType.Text) & "'," & _
            oTask.GetOrderID(ScheduleID)
        End With

        SQL = "INSERT INTO TASKS (" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(SQL, True, False)

        _Delay(0.5)

        oWizard = New frmTaskRunWhen

        ' The task row is already saved here, so skipping the wizard still leaves the task in
        ' place.
        If ShowAfter = True Then
            oWizard.SetTaskRunWhen(nTaskID)
        End If

    End Sub

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim SQL As String
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim oWizard As frmTaskRunWhen
        Dim UpdateStr As String
        Dim sFolderPath As String

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' The form is filled only when the row exists; otherwise it opens empty.
        If oRs Is Nothing = False AndAlso oRs.EOF = False Then
            Me.txtName.Text = oRs("taskname").Value
            Me.txtDirectory.Text = oRs("programpath").Value

            If oFtp Is Nothing Then
                oFtp = New ucFTPBrowser
                oFtp.Left = 8
                oFtp.Top = 16
                oFtp.Visible = True
                Me.Page1.Controls.Add(oFtp)
            End If

            With Me.oFtp
                .txtServerAddress.Text = oRs("ftpserver").Value
                .txtPort.Text = oRs("ftpport").Value
                .txtUserName.Text = oRs("ftpuser").Value
                .txtPassword.Text = oRs("ftppassword").Value
                .lblPath.Text = oRs("ftpdirectory").Value

                .cmbFTPType.Text = IsNull(oRs("ftptype").Value, "FTP")

                ' Connecting and listing the stored folder before the dialog opens gives
                ' cmdOK_Click a listing to check for duplicate names.
                .Connect()

                If .oFTP.Connected = True Then
                    .oFTP.ChangeCurrentFolder(.lblPath.Text)

                    .GetDirContent()
                End If
            End With

        End If

        If oRs Is Nothing = False Then oRs.Close()

        UserCancel = True
        Me.ShowDialog()

        If Me.UserCancel = True Then Exit Sub

        sFolderPath = oFtp.sFTPItem

        With oFtp
            UpdateStr = "TaskName = '" & SQLPrepare(Me.txtName.Text) & "'," & _
            "FTPServer = '" & SQLPrepare(.txtServerAddress.Text) & "'," & _
            "FTPPort = " & Val(.txtPort.Text) & "," & _
            "FTPuser = '" & SQLPrepare(.txtUserName.Text) & "'," & _
            "FTPPassword = '" & SQLPrepare(.txtPassword.Text) & "'," & _
            "FTPDirectory = '" & SQLPrepare(.lblPath.Text) & "'," & _
            "ProgramPath = '" & SQLPrepare(txtDirectory.Text) & "'," & _
            "FTPType ='" & SQLPrepare(oFtp.cmbFTPType.Text) & "'"
        End With


        ' All connection fields are rewritten from the dialog, not just the ones that changed.
        SQL = "UPDATE Tasks SET " & UpdateStr & _
        " WHERE TaskID = " & nTaskID


        clsMarsData.WriteData(SQL, True, False)


        oWizard = New frmTaskRunWhen

        If ShowAfter = True Then
            oWizard.SetTaskRunWhen(nTaskID)
        End If
    End Sub
End Class
