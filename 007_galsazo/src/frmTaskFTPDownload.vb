Partial Public Class frmTaskFTPDownload
    ''' <summary>
    ''' Index of the visible wizard page: 0 shows Page1 (the FTP browser) and 1 shows Page2 (the
    ''' destination folder). Next and Back move it by one, and their enabled states keep it in the
    ''' range 0 to 1.
    ''' </summary>
    Dim nStep As Int32 = 0
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by cmdOK_Click. AddTask and EditTask check it
    ''' after ShowDialog returns, so a cancelled dialog writes nothing to the Tasks table.
    ''' </summary>
    Dim UserCancel As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim sTemp As String

        With Me.fbd
            .ShowNewFolderButton = True
            .Description = "Please select the destination folder"
            ' The dialog result is not checked. If no folder is chosen, SelectedPath is empty and
            ' the empty-string test below leaves the textbox unchanged.
            .ShowDialog()
        End With

        sTemp = ""

        sTemp = Me.fbd.SelectedPath

        If sTemp = "" Then Return

        ' Ensures a trailing backslash, so "C:\Temp" becomes "C:\Temp\", while a root such as
        ' "C:\" is kept as it is.
        If sTemp.Substring(sTemp.Length - 1, 1) <> "\" Then sTemp &= "\"

        Me.txtDirectory.Text = sTemp

    End Sub

    Private Sub frmTaskFTPDownload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Page1 and Page2 share the same location and size, so bringing one to the front is how a
        ' page is shown.
        Me.Page1.BringToFront()

        FormatForWinXP(Me)
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Select Case nStep
            Case 1
                Me.Page1.BringToFront()
                cmdNext.Enabled = True
                cmdBack.Enabled = False
                cmdOK.Enabled = False
        End Select

        nStep -= 1
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' The browser's connect button still reading "Connect..." is taken to mean no connection
        ' is open. Both checks run before any page change.
        If oFtp.cmdConnect.Text = "Connect..." Then
            ep.SetError(oFtp, "Please establish a connection to the FTP Server")
            Return
        ElseIf oFtp.sFTPItem = "" Then
            ep.SetError(oFtp, "Please select the file to download")
            Return
        End If

        Select Case nStep
            Case 0
                Me.Page2.BringToFront()
                cmdNext.Enabled = False
                cmdBack.Enabled = True
                cmdOK.Enabled = True
        End Select

        ' Next is disabled once Page2 is shown, so nStep goes no higher than 1.
        nStep = nStep + 1
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Me.txtName.Text.Length = 0 Then
            ep.SetError(Me.txtName, "Please enter the task name")
            Me.txtName.Focus()
            Return
        ElseIf Me.txtDirectory.Text.Length = 0 Then
            ep.SetError(Me.txtDirectory, "Please enter the destination directory")
            Me.txtDirectory.Focus()
            Return
        Else
            ' Closing the form returns control to the ShowDialog call in AddTask or EditTask, and
            ' those methods do the database write. UserCancel is cleared only on this path.
            UserCancel = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Shows the wizard modally and, if it was not cancelled, inserts a new FTPDownload row.
    ''' ScheduleID defaults to 99999 when none is given.
    ''' </summary>
    Public Sub AddTask(Optional ByVal ScheduleID As Int32 = 99999, Optional ByVal ShowAfter As Boolean = True)
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        Dim SQL As String
        Dim nTaskID As Int32
        Dim Fields As String
        Dim Values As String
        Dim oData As New clsMarsData
        Dim oTask As New clsMarsTask
        Dim sFile As String

        nTaskID = CInt(clsMarsData.CreateDataID("", ""))

        Fields = "TaskID,ScheduleID,TaskType,TaskName,FTPServer,FTPPort,FTPUser,FTPPassword,FTPDirectory," & _
        "Filelist,ProgramPath, ReplaceFiles,FTPType,OrderID"

        With Me.oFtp
            sFile = .sFTPItem

            ' Builds the VALUES list in the same order as Fields. Text values are passed through
            ' SQLPrepare and quoted. FTPPort is inserted as the number Val reads, and ReplaceFiles
            ' becomes 1 when checked and 0 when not. FTPDirectory gets a leading "/" added to the
            ' browsed path, so "pub" is stored as "/pub".
            Values = nTaskID & "," & _
            ScheduleID & ",'FTPDownload','" & _
            SQLPrepare(Me.txtName.Text) & "','" & _
            SQLPrepare(.txtServerAddress.Text) & "'," & _
            Val(.txtPort.Text) & ",'" & _
            SQLPrepare(.txtUserName.Text) & "','" & _
            SQLPrepare(.txtPassword.Text) & "','" & _
            SQLPrepare("/" & .lblPath.Text) & "','" & _
            SQLPrepare(sFile) & "','" & _
            SQLPrepare(Me.txtDirectory.Text) & "'," & _
            Convert.ToInt32(Me.chkOverwrite.Checked) & ",'" & _
            SQLPrepare(Me.oFtp.cmbFTPType.Text) & "'," & _
            oTask.GetOrderID(ScheduleID)
        End With

        SQL = "INSERT INTO TASKS (" & Fields & ") VALUES (" & Values & ")"

        clsMarsData.WriteData(SQL, True, False)

        _Delay(0.5)

        Dim oWhen As New frmTaskRunWhen

        ' The run-when form is created either way, but it is only asked to set the schedule for
        ' the new task when ShowAfter is True.
        If ShowAfter = True Then
            oWhen.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    ''' <summary>
    ''' Loads the existing row into the wizard, reconnects to the saved server, shows the dialog,
    ''' then writes every field back with an UPDATE.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Int32, Optional ByVal ShowAfter As Boolean = True)
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim File As String
        Dim oData As New clsMarsData

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            Me.txtName.Text = oRs("taskname").Value
            Me.txtDirectory.Text = oRs("programpath").Value
            File = oRs("filelist").Value
            Me.chkOverwrite.Checked = Convert.ToBoolean(oRs("replacefiles").Value)

            ' Recreates the browser control on Page1 at the same position the designer uses, if it
            ' is missing.
            If Me.oFtp Is Nothing Then
                Me.oFtp = New ucFTPBrowser
                Me.oFtp.Left = 8
                Me.oFtp.Top = 16
                Me.oFtp.Visible = True
                Me.Page1.Controls.Add(oFtp)
            End If

            With Me.oFtp
                .txtServerAddress.Text = oRs("ftpserver").Value
                .txtPort.Text = oRs("ftpport").Value
                .txtUserName.Text = oRs("ftpuser").Value
                .txtPassword.Text = oRs("ftppassword").Value
                .lblPath.Text = oRs("ftpdirectory").Value
                .cmbFTPType.Text = IsNull(oRs("ftptype").Value, "FTP")

                ' The saved folder is opened and listed only when a connection succeeds. The
                ' stored file name is then selected by an exact text match, so the user sees the
                ' previous choice.
                .Connect()

                If .oFTP.Connected = True Then
                    .oFTP.ChangeCurrentFolder(.lblPath.Text)

                    .GetDirContent()

                    Dim oItem As ListViewItem

                    For Each oItem In oFtp.lsvFTP.Items
                        If oItem.Text = File Then
                            oItem.Selected = True
                            Exit For
                        End If
                    Next
                End If
            End With
        End If

        If Not oRs Is Nothing Then oRs.Close()

        ' Blocks until the user presses OK or Cancel.
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Return

        ' Reads the selection again after the dialog closes, because the user may have picked a
        ' different file.
        File = Me.oFtp.sFTPItem

        With Me.oFtp
            SQL = "TaskName = '" & SQLPrepare(Me.txtName.Text) & "'," & _
            "FTPServer = '" & SQLPrepare(.txtServerAddress.Text) & "'," & _
            "FTPPort = " & Val(.txtPort.Text) & "," & _
            "FTPuser = '" & SQLPrepare(.txtUserName.Text) & "'," & _
            "FTPPassword = '" & SQLPrepare(.txtPassword.Text) & "'," & _
            "FTPDirectory = '" & SQLPrepare(.lblPath.Text) & "'," & _
            "ProgramPath = '" & SQLPrepare(Me.txtDirectory.Text) & "'," & _
            "ReplaceFiles = " & Convert.ToInt32(Me.chkOverwrite.Checked) & "," & _
            "FileList = '" & SQLPrepare(File) & "'," & _
            "FTPType = '" & SQLPrepare(Me.oFtp.cmbFTPType.Text) & "'"
        End With

        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL, True, False)

        Dim oWhen As New frmTaskRunWhen

        If ShowAfter = True Then
            oWhen.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    ''' <summary>
    ''' Runs on every close, whether from OK, Cancel or the window, so the browser's FTP session is
    ''' ended before control returns to AddTask or EditTask.
    ''' </summary>
    Private Sub frmTaskFTPDownload_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        If oFtp.oFTP.Connected Then
            oFtp.oFTP.Disconnect()
        End If
    End Sub

End Class
