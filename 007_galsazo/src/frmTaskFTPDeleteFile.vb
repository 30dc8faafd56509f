''' <summary>
''' Collects the settings for a task that deletes one file from an FTP server and saves them as a
''' row in the Tasks table. AddTask and EditTask each open the form as a modal dialog, then check
''' UserCancel to decide whether to write anything. cmdOK clears that flag only after validation
''' passes, so any other way of closing counts as a cancel. The embedded oFtp browser supplies the
''' server, credentials, folder and chosen file (sFTPItem), and EditTask first loads a saved row
''' into it. After a save, when ShowAfter is true, the task id goes to
''' frmTaskRunWhen.SetTaskRunWhen.
''' </summary>
Public Class frmTaskFTPDeleteFile
    Inherits frmTaskMaster
    ''' <summary>
    ''' Set to True just before each ShowDialog, so closing the window by any route other than a
    ''' validated OK leaves the caller skipping the database write.
    ''' </summary>
    Dim UserCancel As Boolean

    Private Sub frmTaskFTPDeleteFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Page1.BringToFront()
        FormatForWinXP(Me)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Checks stop at the first failure: the error provider marks the control and focus moves
        ' there. The task name is checked before the file selection.
        If txtName.Text.Length = 0 Then
            ep.SetError(txtName, "Please enter the task name")
            txtName.Focus()
            Exit Sub
        ElseIf oFtp.sFTPItem.Length = 0 Then
            ' Focus goes to the browser's connect button, because a file can only be picked after
            ' connecting.
            ep.SetError(oFtp, "Please select the file to delete from the server")
            oFtp.cmdConnect.Focus()
            Exit Sub
        Else
            UserCancel = False
            Me.Close()
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Only sets the flag, so the caller's check after ShowDialog skips saving.
        UserCancel = True
    End Sub
    ''' <summary>
    ''' ScheduleID falls back to 99999 when the caller omits it, and that value is stored and passed
    ''' to GetOrderID like any other.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Int32 = 99999, Optional ByVal ShowAfter As Boolean = True)
        Dim SQL As String
        Dim nTaskID As Integer
        Dim sCols As String
        Dim sVals As String

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Function

        Dim clsMars As New clsMarsData

        Dim oOrder As New clsMarsTask

        ' The new id is both the row key and the argument later given to SetTaskRunWhen.
        nTaskID = clsMarsData.CreateDataID("", "")

        'save the task
        sCols = "TaskID,ScheduleID,TaskType,TaskName," & _
                "FTPServer,FTPPort,FTPUser,FTPPassword,FTPDirectory,Filelist,FTPType,OrderID"

        Dim nItem As String

        With oFtp
            nItem = .sFTPItem

            ' Values follow the order of sCols. Text is quoted and passed through SQLPrepare. Val
            ' turns the port "21" into 21 and "abc" into 0. The directory gets a leading slash, so
            ' a path of "pub" is stored as "/pub".
            sVals = nTaskID & "," & _
                ScheduleID & "," & _
            "'FTPDeleteFile'," & _
            "'" & SQLPrepare(txtName.Text) & "'," & _
            "'" & SQLPrepare(.txtServerAddress.Text) & "'," & _
            Val(.txtPort.Text) & "," & _
            "'" & SQLPrepare(.txtUserName.Text) & "'," & _
            "'" & SQLPrepare(.txtPassword.Text) & "'," & _
            "'" & SQLPrepare("/" & .lblPath.Text) & "'," & _
            "'" & SQLPrepare(nItem) & "'," & _
            "'" & SQLPrepare(oFtp.cmbFTPType.Text) & "'," & _
            oOrder.GetOrderID(ScheduleID)

        End With

        SQL = "INSERT INTO TASKS (" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(SQL, True, False)

        _Delay(0.5)

        Dim oTask As New frmTaskRunWhen

        If ShowAfter = True Then
            oTask.SetTaskRunWhen(nTaskID)
        End If
    End Function
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim oItem As ListViewItem
        Dim SQL As String
        Dim sName As String

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        Dim oRs As ADODB.Recordset = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' If no row matches, the fields stay blank and the dialog still opens.
        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            Me.txtName.Text = oRs("taskname").Value
            sName = oRs("filelist").Value

            ' Creates the browser and places it at (8,16) on Page1 when none exists yet.
            If oFtp Is Nothing Then
                oFtp = New ucFTPBrowser

                With oFtp
                    .Left = 8
                    .Top = 16
                    .Visible = True
                    Page1.Controls.Add(oFtp)
                End With
            End If

            With oFtp
                .txtServerAddress.Text = oRs("ftpserver").Value
                .txtPort.Text = oRs("ftpport").Value
                .txtUserName.Text = oRs("ftpuser").Value
                .txtPassword.Text = oRs("ftppassword").Value
                .lblPath.Text = oRs("ftpdirectory").Value
                ' IsNull is given "FTP" as the fallback for this column.
                .cmbFTPType.Text = IsNull(oRs("ftptype").Value, "FTP")

                .Connect()

                ' Only a successful connection leads to opening the saved folder, listing it and
                ' selecting the first item whose text equals the saved file name. If no item
                ' matches, nothing is selected.
                If .oFTP.Connected Then
                    .oFTP.ChangeCurrentFolder(.lblPath.Text)

                    .GetDirContent()

                    For Each oItem In oFtp.lsvFTP.Items
                        If oItem.Text = sName Then
                            oItem.Selected = True
                            Exit For
                        End If
                    Next

                End If
            End With
        End If

        If Not oRs Is Nothing Then oRs.Close()

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        sName = oFtp.sFTPItem

        With oFtp

            ' FTPDirectory is written straight from lblPath here, with no slash added as in
            ' AddTask.
            SQL = "TaskName = '" & SQLPrepare(Me.txtName.Text) & "'," & _
        "FTPServer = '" & SQLPrepare(.txtServerAddress.Text) & "'," & _
        "FTPPort = " & Val(.txtPort.Text) & "," & _
        "FTPuser = '" & SQLPrepare(.txtUserName.Text) & "'," & _
        "FTPPassword = '" & SQLPrepare(.txtPassword.Text) & "'," & _
        "FTPDirectory = '" & SQLPrepare(.lblPath.Text) & "'," & _
        "FileList = '" & SQLPrepare(sName) & "'," & _
        "FTPType = '" & SQLPrepare(Me.oFtp.cmbFTPType.Text) & "'"

            SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID


        End With

        clsMarsData.WriteData(SQL, True, False)

        Dim oTask As New frmTaskRunWhen

        If ShowAfter = True Then
            oTask.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    Private Sub frmTaskFTPDeleteFile_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs on every close, OK included, and reads oFtp.oFTP directly.
        If Me.oFtp.oFTP.Connected = True Then
            Me.oFtp.oFTP.Disconnect()
        End If
    End Sub

End Class
