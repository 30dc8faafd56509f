''' <summary>
''' Collects the settings for a scheduled FTP upload task through a two-page wizard dialog and
''' writes them as one row in the Tasks table. On load the form configures an Xceed FTP client and
''' hands it to the embedded browser control. The Next check and the closing disconnect both read
''' that shared client's state. AddTask and EditTask each show the form modally, then read the
''' UserCancel flag: only a validated OK click clears it, so any other way of closing leaves the
''' database untouched. The chosen local files live in the list view and are saved as one
''' pipe-delimited string.
''' </summary>
Public Class frmTaskFTPUpload
    ''' <summary>
    ''' Wizard position: 0 while Page1 (connection) is in front, 1 once Next has brought Page2
    ''' forward; Back returns it to 0.
    ''' </summary>
    Dim nStep As Integer = 0
    ''' <summary>
    ''' Set True just before each ShowDialog, so closing by any route other than a validated OK
    ''' counts as a cancel.
    ''' </summary>
    Dim UserCancel As Boolean

    Friend FtpClient1 As New Xceed.Ftp.FtpClient()

    Sub New()

        Xceed.Ftp.Licenser.LicenseKey = "<XCEED_FTP_LICENSE_KEY>"

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmTaskFTPUpload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Page1.BringToFront()
        FormatForWinXP(Me)

        ' Passive mode and binary representation mean file contents are sent without text
        ' conversion; the timeout is 30 and no local address or tracing is set.
        With FtpClient1
            .LocalAddress = Nothing
            .LocalDataAddress = Nothing
            .PassiveTransfer = True
            .PreAllocateStorage = False
            .RepresentationType = Xceed.Ftp.RepresentationType.Binary
            .SendTypeCommand = True
            .ServerFolderSeparator = "/"c
            .Timeout = 30
            .TraceWriter = Nothing
        End With

        ' The browser control and this form share this one client, so its connection state is read
        ' through ucFTP later.
        Me.ucFTP.oFTP = FtpClient1
    End Sub

    Private Sub cmdAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddFiles.Click
        Dim lsv As ListViewItem
        Dim sFile As String

        With Me.ofd
            .Multiselect = True
            If .ShowDialog() <> DialogResult.OK Then Return
        End With

        Dim sfiles() As String
        sfiles = Me.ofd.FileNames

        ' There is no duplicate check, so picking the same file twice adds two rows, and both end
        ' up in the saved file list.
        For Each sFile In sfiles
            lsv = Me.lsvFiles.Items.Add(sFile)
            lsv.ImageIndex = 0
        Next
        ' Clears the empty-list error that cmdOK may have raised.
        Me.ep.SetError(Me.lsvFiles, "")

    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim lsv As ListViewItem

        For Each lsv In Me.lsvFiles.SelectedItems
            lsv.Remove()
        Next
    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' A caption of "Connect..." is taken to mean no session is open, so the user cannot leave
        ' Page1 until connected.
        If Me.ucFTP.cmdConnect.Text = "Connect..." Then
            ep.SetError(Me.ucFTP, "Please establish a connection to the FTP Server")
            Exit Sub
        End If

        Select Case nStep
            Case 0
                Me.Page2.BringToFront()
                Me.cmdNext.Enabled = False
                Me.cmdBack.Enabled = True
                Me.cmdOK.Enabled = True
        End Select

        ' This is incremented even when no case matched, but Next is disabled on Page2, so in
        ' practice it only moves from 0 to 1.
        nStep += 1

    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Select Case nStep
            Case 1
                Me.Page1.BringToFront()
                Me.cmdNext.Enabled = True
                Me.cmdBack.Enabled = False
                Me.cmdOK.Enabled = False
        End Select

        nStep -= 1
    End Sub

    Private Sub frmTaskFTPUpload_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        ' Ends any open session so it does not outlive the dialog.
        If Me.ucFTP.oFTP.Connected = True Then
            Me.ucFTP.oFTP.Disconnect()
        End If

    End Sub


    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Me.txtName.Text.Length = 0 Then
            ep.SetError(Me.txtName, "Please enter a name for this task")
            Me.txtName.Focus()
            Exit Sub
        End If

        If Me.lsvFiles.Items.Count = 0 Then
            ep.SetError(Me.lsvFiles, "Please select the files to upload")
            Me.cmdAddFiles.Focus()
            Exit Sub
        End If
        ' This line is reached only once both the name and the file list are present, and it is
        ' the sole place the flag becomes False.
        UserCancel = False
        Me.Close()

    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' Clears the missing-name error as soon as the user types.
        ep.SetError(sender, "")
    End Sub
    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, _
    Optional ByVal ShowAfter As Boolean = True)

        UserCancel = True
        ' Blocks until the form closes; the check below relies on cmdOK having cleared UserCancel.
        Me.ShowDialog()

        If UserCancel = True Then Exit Function

        Dim SQL As String
        Dim oData As New clsMarsData
        Dim oTask As New clsMarsTask
        Dim nID As Integer = clsMarsData.CreateDataID("", "")
        Dim lsv As ListViewItem
        Dim Fields As String
        Dim Values As String
        Dim sfl As String

        ' Builds the list with a trailing pipe, for example files C:\a.txt and C:\b.txt give
        ' "C:\a.txt|C:\b.txt|".
        For Each lsv In Me.lsvFiles.Items
            sfl &= lsv.Text & "|"
        Next


        Fields = "TaskID,ScheduleID,TaskType,TaskName,FTPServer," & _
        "FTPPort,FTPUser,FTPPassword,FTPDirectory," & _
        "Filelist,FTPType,OrderID"

        ' Text values pass through SQLPrepare and are quoted. The port goes through Val, so "21"
        ' gives 21 and an empty or non-numeric box gives 0. The directory is stored with "/" put
        ' in front of the browser's path label.
        Values = nID & "," & ScheduleID & ",'" & _
        "FTPUpload" & "','" & _
        SQLPrepare(Me.txtName.Text) & "','" & _
        SQLPrepare(Me.ucFTP.txtServerAddress.Text) & "'," & _
        Val(Me.ucFTP.txtPort.Text) & ",'" & _
        SQLPrepare(Me.ucFTP.txtUserName.Text) & "','" & _
        SQLPrepare(Me.ucFTP.txtPassword.Text) & "','" & _
        SQLPrepare("/" & Me.ucFTP.lblPath.Text) & "','" & _
        SQLPrepare(sfl) & "','" & _
        SQLPrepare(Me.ucFTP.cmbFTPType.Text) & "'," & oTask.GetOrderID(ScheduleID) & ")"


        SQL = "INSERT INTO TASKS (" & Fields & ") VALUES (" & Values & ")"

        clsMarsData.WriteData(SQL, True, False)
        _Delay(0.5)

        Dim oWizard As New frmTaskRunWhen

        ' The run-when step opens only when ShowAfter is True; the task row already exists either
        ' way.
        If ShowAfter = True Then
            oWizard.SetTaskRunWhen(nID)

        End If

    End Function
    ''' <summary>
    ''' Loads an existing task into the form, reconnects to its server and lists its folder, then
    ''' opens the dialog and overwrites the same row if the user confirms.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim SQL As String = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID
        Dim oRs As ADODB.Recordset
        Dim sfl As String
        Dim lsv As ListViewItem

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            txtName.Text = oRs("taskname").Value
            sfl = oRs("filelist").Value

            ' Splitting "C:\a.txt|C:\b.txt|" yields an empty last piece, which the length check
            ' drops.
            For Each fx As String In sfl.Split("|"c)
                If fx.Length > 0 Then
                    Me.lsvFiles.Items.Add(fx)
                End If
            Next

            ' Recreates the browser control on Page1 at (8,16) if it is missing, so the
            ' assignments below have a target.
            If ucFTP Is Nothing Then
                ucFTP = New ucFTPBrowser
                ucFTP.Left = 8
                ucFTP.Top = 16
                ucFTP.Visible = True
                Me.Page1.Controls.Add(ucFTP)
            End If

            With Me.ucFTP
                .txtServerAddress.Text = oRs("ftpserver").Value
                .txtPort.Text = oRs("ftpport").Value
                .txtUserName.Text = oRs("ftpuser").Value
                .txtPassword.Text = oRs("ftppassword").Value
                .lblPath.Text = oRs("ftpdirectory").Value
                .cmbFTPType.Text = IsNull(oRs("ftptype").Value, "FTP")

                ' Connecting before the dialog opens lets the Next check pass at once; the folder
                ' is listed only when the connection succeeds.
                .Connect()

                If .oFTP.Connected Then
                    .oFTP.ChangeCurrentFolder(.lblPath.Text)
                    .GetDirContent()
                End If

            End With

        End If

        ' The recordset is closed whether or not a row was found; an unknown TaskID still opens an
        ' empty dialog.
        If Not oRs Is Nothing Then oRs.Close()

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        ' The list is rebuilt from the list view after editing, in the same format AddTask writes.
        sfl = ""

        For Each lsv In Me.lsvFiles.Items
            sfl &= lsv.Text & "|"
        Next

        With ucFTP
            SQL = "TaskName = '" & SQLPrepare(txtName.Text) & "'," & _
            "FTPServer = '" & SQLPrepare(.txtServerAddress.Text) & "'," & _
            "FTPPort = " & Val(.txtPort.Text) & "," & _
            "FTPuser = '" & SQLPrepare(.txtUserName.Text) & "'," & _
            "FTPPassword = '" & SQLPrepare(.txtPassword.Text) & "'," & _
            "FTPDirectory = '" & SQLPrepare(.lblPath.Text) & "'," & _
            "FileList = '" & SQLPrepare(sfl) & "'," & _
            "FTPType ='" & SQLPrepare(ucFTP.cmbFTPType.Text) & "'"
        End With

        ' Only the named columns change, so TaskID, ScheduleID, TaskType and OrderID keep their
        ' stored values.
        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL, True, False)

        Dim oWizard As New frmTaskRunWhen

        If ShowAfter = True Then
            oWizard.SetTaskRunWhen(nTaskID)
        End If

    End Sub

End Class
