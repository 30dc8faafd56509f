' Lets the user create or edit a scheduled task that deletes one folder from an FTP server.
' AddTask and EditTask each show the form modally and check UserCancel to learn whether the user
' confirmed through cmdOK. If so, they write the FTP browser's server settings, path and chosen
' folder into a Tasks row with an INSERT or an UPDATE. EditTask first loads the stored row,
' reconnects and preselects the saved folder in the browser's list. Either method can then open
' frmTaskRunWhen for the task's ID, and closing the form disconnects any open FTP session.
Imports Xceed.Ftp
Imports System.Data.OleDb
Public Class frmTaskFTPDeleteDirectory
    Inherits galsazo.frmTaskMaster
    ''' <summary>
    ''' Set True before every ShowDialog and cleared only by a successful cmdOK_Click, so any other
    ''' way of closing the dialog counts as a cancel.
    ''' </summary>
    Dim UserCancel As Boolean

    Private Sub frmTaskFTPDeleteDirectory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Page1.BringToFront()
        FormatForWinXP(Me)
    End Sub


    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Checks run in order, name first and then a selected folder; the first failure marks the
        ' control, focuses it and leaves the dialog open.
        If Me.txtName.Text.Length = 0 Then
            ep.SetError(Me.txtName, "Please enter the task name")
            Me.txtName.Focus()
            Exit Sub
        ElseIf Me.oFtp.sFTPFolder.Length = 0 Then
            Me.ep.SetError(Me.oFtp, "Please select the folder to delete from the server")
            Me.oFtp.cmdConnect.Focus()
            Exit Sub
        End If
        UserCancel = False
        Me.Close()

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Only the flag is set here; AddTask and EditTask skip saving when it is True.
        UserCancel = True
    End Sub

    Public Sub AddTask(Optional ByVal ScheduleID As Int32 = 99999, Optional ByVal ShowAfter As Boolean = True)
        UserCancel = True
        Me.ShowDialog()

        If Me.UserCancel = True Then Exit Sub

        Dim nTaskID As Int32
        Dim oData As New clsMarsData
        Dim oRunWhen As frmTaskRunWhen
        Dim oTasks As clsMarsTask = New clsMarsTask

        ' The ID is taken before the insert so the same value can later be handed to
        ' frmTaskRunWhen.
        nTaskID = clsMarsData.CreateDataID("", "")

        Dim SQL As String

        Dim sCols As String
        Dim sVals As String

        sCols = "TaskID,ScheduleID,TaskType,TaskName,FTPServer," & _
        "FTPPort,FTPUser,FTPPassword,FTPDirectory,Filelist,FTPType,OrderID"

        With Me.oFtp
            Dim sFolder As String = .sFTPFolder

            ' Text values are passed through SQLPrepare and quoted, while the port goes through
            ' Val, so "21" gives 21 and "abc" gives 0. The directory is stored as "/" plus the
            ' browser path, so "pub/old" becomes "/pub/old".
            sVals = nTaskID & "," & _
            ScheduleID & "," & _
            "'FTPDeleteDirectory'," & _
            "'" & SQLPrepare(txtName.Text) & "'," & _
            "'" & SQLPrepare(.txtServerAddress.Text) & "'," & _
            Val(.txtPort.Text) & "," & _
            "'" & SQLPrepare(.txtUserName.Text) & "'," & _
            "'" & SQLPrepare(.txtPassword.Text) & "'," & _
            "'" & SQLPrepare("/" & .lblPath.Text) & "','" & _
            SQLPrepare(sFolder) & "'," & _
            "'" & SQLPrepare(Me.oFtp.cmbFTPType.Text) & "'," & _
            oTasks.GetOrderID(ScheduleID)

        End With

        SQL = "INSERT INTO TASKS (" & sCols & ") " & _
        "VALUES (" & sVals & ")"

        clsMarsData.WriteData(SQL, True, False)

        _Delay(0.5)

        oRunWhen = New frmTaskRunWhen

        ' The run-when form is created either way but is only used when ShowAfter is True.
        If ShowAfter = True Then
            oRunWhen.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim oData As New clsMarsData
        Dim SQL As String
        Dim oRes As ADODB.Recordset
        Dim oRunWhen As frmTaskRunWhen

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRes = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' Fields are filled only when the row exists; otherwise the dialog opens blank, and a
        ' confirmed edit still updates by this TaskID.
        If oRes Is Nothing = False AndAlso oRes.EOF = False Then
            Me.txtName.Text = oRes("taskname").Value

            Dim sFolder As String = oRes("filelist").Value

            If oFtp Is Nothing Then
                oFtp = New ucFTPBrowser
                oFtp.Left = 8
                oFtp.Top = 16
                oFtp.Visible = True
                Page1.Controls.Add(oFtp)
            End If

            With oFtp
                .txtServerAddress.Text = oRes("ftpserver").Value
                .txtPort.Text = oRes("ftpport").Value
                .txtUserName.Text = oRes("ftpuser").Value
                .txtPassword.Text = oRes("ftppassword").Value
                .lblPath.Text = oRes("ftpdirectory").Value
                .cmbFTPType.Text = IsNull(oRes("ftptype").Value, "FTP")

                .Connect()

                ' The saved folder is preselected only after a successful reconnect: the stored
                ' directory is listed and the first item whose text equals the saved name is
                ' selected. If none matches, nothing is selected.
                If .oFTP.Connected = True Then
                    .oFTP.ChangeCurrentFolder(.lblPath.Text)
                    .GetDirContent()

                    For Each it As ListViewItem In Me.oFtp.lsvFTP.Items
                        If it.Text = sFolder Then
                            it.Selected = True
                            Exit For
                        End If
                    Next
                End If
            End With
        End If

        If oRes Is Nothing = False Then oRes.Close()

        UserCancel = True
        Me.ShowDialog()

        If Me.UserCancel = True Then Exit Sub

        Dim sFolder2 As String

        sFolder2 = oFtp.sFTPFolder

        With oFtp
            ' The SET list covers the same columns as AddTask's insert except TaskID, ScheduleID,
            ' TaskType and OrderID, which keep their stored values.
            SQL = "TaskName = '" & SQLPrepare(txtName.Text) & "'," & _
            "FTPServer = '" & SQLPrepare(.txtServerAddress.Text) & "'," & _
            "FTPPort = " & Val(.txtPort.Text) & "," & _
            "FTPuser = '" & SQLPrepare(.txtUserName.Text) & "'," & _
            "FTPPassword = '" & SQLPrepare(.txtPassword.Text) & "'," & _
            "FTPDirectory = '" & SQLPrepare(.lblPath.Text) & "'," & _
            "FileList = '" & SQLPrepare(sFolder2) & "'," & _
            "FTPType = '" & SQLPrepare(Me.oFtp.cmbFTPType.Text) & "'"
        End With

        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL, True, False)

        oRunWhen = New frmTaskRunWhen

        If ShowAfter = True Then
            oRunWhen.SetTaskRunWhen(nTaskID)
        End If

    End Sub

    Private Sub frmTaskFTPDeleteDirectory_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Runs on every close, confirmed or cancelled, so a session opened by browsing or by
        ' EditTask's reconnect does not outlive the dialog.
        If Me.oFtp.oFTP.Connected = True Then
            Me.oFtp.oFTP.Disconnect()
        End If
    End Sub
End Class
