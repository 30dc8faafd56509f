Imports ADODB

''' <summary>
''' Lists the follow-up tasks stored in the Tasks table for one ScheduleID and edits them through
''' per-type dialogs; every list item carries a Tag of the form "tasktype:taskid", e.g.
''' "copyfile:12", which the edit, delete and move handlers split on ":" to find the type and the
''' row ID.
''' </summary>
Public Class ucTasks
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' One shared task helper serves delete and move; the import handler creates its own instance
    ''' instead.
    ''' </summary>
    Dim oTask As New clsMarsTask
    ''' <summary>
    ''' The schedule whose tasks are shown. LoadTasks, export, import and default-task copying all
    ''' filter or stamp rows with this value, so set it before calling LoadTasks.
    ''' </summary>
    Public ScheduleID As Integer = 99999
    ''' <summary>
    ''' Passed to the selection dialog and to each edit dialog's EditTask call.
    ''' </summary>
    Public ShowAfterType As Boolean = True
    Public oAuto As Boolean = False
    ''' <summary>
    ''' eventBased and eventID reach the selection dialog only through cmdAdd_Click; AddTasks does
    ''' not pass them on.
    ''' </summary>
    Dim eventBased As Boolean = False
    Dim eventID As Integer = 99999
	Dim defaultTasks As Boolean = False

	''' <summary>
	''' Backing value for the edition check in cmdAdd_Click.
	''' </summary>
	Public Property m_defaultTaks() As Boolean
		Get
			Return defaultTasks
		End Get
		Set(ByVal value As Boolean)
			defaultTasks = value
		End Set
	End Property
    Public Property m_eventBased() As Boolean
        Get
            Return eventBased
        End Get
        Set(ByVal value As Boolean)
            eventBased = value
        End Set
    End Property
    Public Property m_eventID() As Integer
        Get
            Return eventID
        End Get
        Set(ByVal value As Integer)
            eventID = value
        End Set
	End Property

	''' <summary>
	''' Write-only: shows or hides the import and export buttons together.
	''' </summary>
	Public WriteOnly Property m_ShowImportExport() As Boolean
		Set(ByVal value As Boolean)
			Me.cmdLoad.Visible = value
			Me.cmdSave.Visible = value
		End Set
	End Property

	''' <summary>
	''' Number of rows currently selected in the list.
	''' </summary>
	Public ReadOnly Property m_SelTasks() As Integer
		Get
			Return lsvTasks.SelectedItems.Count
		End Get
	End Property

	''' <summary>
	''' Returns the list view's own selected-items collection, so it changes as the selection
	''' changes.
	''' </summary>
	Public ReadOnly Property m_SelItems() As ListView.SelectedListViewItemCollection
		Get
			Return lsvTasks.SelectedItems
		End Get
	End Property

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
		' Default-task mode is refused when gnEdition is below 3; the upgrade prompt appears and
		' no dialog opens.
		If gnEdition < 3 And m_defaultTaks = True Then
			_NeedUpgrade(gEdition.GOLD)
			Return
		End If

		Dim oItem As New frmTaskSelection
        oItem.ShowAfter = ShowAfterType
        oItem.ScheduleID = ScheduleID
        oItem.oAuto = Me.oAuto
        oItem.m_eventBased = Me.eventBased
        oItem.m_eventID = Me.eventID
        ' ShowDialog blocks until the dialog closes, so the reload below picks up any task it
        ' saved.
        oItem.ShowDialog()
        LoadTasks()
    End Sub

    ''' <summary>
    ''' Like cmdAdd_Click, but with no edition check and without ShowAfter or the event settings, so
    ''' the dialog keeps its own defaults for those.
    ''' </summary>
    Public Sub AddTasks()
        Dim oItem As New frmTaskSelection
        oItem.ScheduleID = ScheduleID
        oItem.oAuto = Me.oAuto
        oItem.ShowDialog()
        LoadTasks()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list from the database, so any selection is lost; callers that need it
    ''' kept reselect by Tag afterwards, as cmdUp_Click does.
    ''' </summary>
    Public Sub LoadTasks()
        Dim oData As New clsMarsData
        Dim oList As ListViewItem
        Dim SQL As String
        Dim taskType As String
        Dim taskID As Integer
        Dim Row As String
        Dim oRs As ADODB.Recordset
        Dim SubQuery As String
        Dim OrderQuery As String

        SubQuery = " WHERE ScheduleID = " & ScheduleID
        OrderQuery = " ORDER BY OrderID"

        ' Clearing first stops repeated calls from doubling the rows.
        If lsvTasks.Items.Count > 0 Then lsvTasks.Items.Clear()

        SQL = "SELECT * FROM Tasks " & SubQuery & OrderQuery

        ' A forward-only cursor is enough because rows are read once in OrderID order.
        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Row = ""

        ' When the query gives no recordset the list simply stays empty.
        If Not oRs Is Nothing Then
            Do While oRs.EOF = False
                oList = New ListViewItem

                ' A null task type becomes an empty string, so the item still loads but matches no
                ' icon case below.
                taskType = IsNull(oRs("tasktype").Value, "")

                taskID = oRs("taskid").Value

                ' Builds the Tag, e.g. type "sendmail" with ID 7 gives "sendmail:7".
                Row = taskType & ":" & taskID

                oList.Tag = Row

                oList.Text = oRs("taskname").Value

                ' Picks an icon in imgTasks by lower-cased task type; a type not listed keeps the
                ' item's default image index.
                Select Case taskType.ToLower
                    Case "copyfile"
                        oList.ImageIndex = 5
                    Case "deletefile"
                        oList.ImageIndex = 7
                    Case "sendmail"
                        oList.ImageIndex = 13
                    Case "createfolder"
                        oList.ImageIndex = 9
                    Case "movefolder"
                        oList.ImageIndex = 11
                    Case "pause"
                        oList.ImageIndex = 14
                    Case "print"
                        oList.ImageIndex = 2
                    Case "program"
                        oList.ImageIndex = 1
                    Case "renamefile"
                        oList.ImageIndex = 6
                    Case "webbrowse"
                        oList.ImageIndex = 15
                    Case "writefile"
                        oList.ImageIndex = 8
                    Case "sqlscript"
                        oList.ImageIndex = 22
                    Case "sqlproc"
                        oList.ImageIndex = 21
                    Case "dbupdate"
                        oList.ImageIndex = 35
                    Case "dbinsert"
                        oList.ImageIndex = 33
                    Case "dbdelete"
                        oList.ImageIndex = 34
                    Case "dbcreatetable"
                        oList.ImageIndex = 23
                    Case "dbdeletetable"
                        oList.ImageIndex = 24
                    Case "dbmodifytable_add"
                        oList.ImageIndex = 25
                    Case "dbmodifytable_drop"
                        oList.ImageIndex = 26
                    Case "ftpupload"
                        oList.ImageIndex = 29
                    Case "ftpdownload"
                        oList.ImageIndex = 30
                    ' Both FTP delete kinds share one icon, although cmdEdit_Click opens different
                    ' dialogs for them.
                    Case "ftpdeletefile", "ftpdeletedirectory"
                        oList.ImageIndex = 31
                    Case "ftpcreatedirectory"
                        oList.ImageIndex = 32
                    Case "registrycreatekey"
                        oList.ImageIndex = 39
                    Case "registrydeletekey"
                        oList.ImageIndex = 38
                    Case "registrysetkey"
                        oList.ImageIndex = 37
                    Case "runschedule"
                        oList.ImageIndex = 40
                    Case "zipfiles"
                        oList.ImageIndex = 41
                    Case "unzipfile"
                        oList.ImageIndex = 42
                    Case "mergepdf"
                        oList.ImageIndex = 43

                End Select

                ' Fills the "Run" and "After Type" columns; nulls show as blank.
                With oList.SubItems
					.Add(IsNull(oRs("runwhen").Value, ""))
					.Add(IsNull(oRs("aftertype").Value, ""))

				End With

				lsvTasks.Items.Add(oList)

				oRs.MoveNext()
			Loop

			oRs.Close()
		End If

    End Sub

    ''' <summary>
    ''' Handles both the Edit button and a double-click on the list; only the first selected item is
    ''' edited.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click, lsvTasks.DoubleClick
		If lsvTasks.SelectedItems.Count = 0 Then Return

		Dim oList As ListViewItem = lsvTasks.SelectedItems(0)
		Dim taskType As String
		Dim taskID As Integer

		' The first ":"-separated field of the Tag is the task type and the second is the row ID,
		' as built in LoadTasks.
		taskType = GetDelimitedWord(oList.Tag, 1, ":")

		taskID = GetDelimitedWord(oList.Tag, 2, ":")

        ' Chooses the edit dialog by task type; an unmatched type opens nothing and only the
        ' reload below runs.
        Select Case taskType.ToLower
            Case "copyfile"
                Dim o As New frmTaskCopyFile

                o.EditTask(taskID, Me.ShowAfterType)
            Case "deletefile"
                Dim o As New frmTaskDeleteFile

                o.EditTask(taskID, Me.ShowAfterType)
            Case "sendmail"
                Dim o As New frmTaskEmail

                o.EditTask(taskID, Me.ShowAfterType)
            Case "createfolder"
                Dim o As New frmTaskFolderCreate

                o.EditTask(taskID, Me.ShowAfterType)
            Case "movefolder"
                Dim o As New frmTaskFolderMove

                o.EditTask(taskID, Me.ShowAfterType)
            Case "pause"
                Dim o As New frmTaskPause

                o.EditTask(taskID, Me.ShowAfterType)
            Case "print"
                Dim o As New frmTaskPrint

                o.EditTask(taskID, Me.ShowAfterType)
            Case "program"
                Dim o As New frmTaskProgram

                o.EditTask(taskID, Me.ShowAfterType)
            Case "renamefile"
                Dim o As New frmTaskRenameFile

                o.EditTask(taskID, Me.ShowAfterType)
            Case "webbrowse"
                Dim o As New frmTaskWebBrowse

                o.EditTask(taskID, Me.ShowAfterType)
            Case "writefile"
                Dim o As New frmTaskWriteFile

                o.EditTask(taskID, Me.ShowAfterType)
            Case "sqlscript"
                Dim o As New frmTaskSQLScript

                o.EditTask(taskID, Me.ShowAfterType)
            Case "sqlproc"
                Dim o As New frmTaskSQLProc

                o.EditTask(taskID, Me.ShowAfterType)
            Case "dbupdate"
                Dim o As New frmTaskDBUpdate

                o.EditTask(taskID, Me.ShowAfterType)
            Case "dbinsert"
                Dim o As New frmTaskDBInsert

                o.EditTask(taskID, Me.ShowAfterType)
            Case "dbdelete"
                Dim o As New frmTaskDBDelete

                o.EditTask(taskID, Me.ShowAfterType)
            Case "dbcreatetable"
                Dim o As New frmTaskTableCreate

                o.EditTask(taskID, Me.ShowAfterType)
            Case "dbdeletetable"
                Dim o As New frmTaskTableDelete

                o.EditTask(taskID, Me.ShowAfterType)
            ' Add-column and drop-column tasks are edited in the same dialog even though they show
            ' different icons.
            Case "dbmodifytable_add", "dbmodifytable_drop"
                Dim o As New frmTaskTableModify

                o.EditTask(taskID, Me.ShowAfterType)
            Case "ftpupload"
                Dim o As New frmTaskFTPUpload()

                o.EditTask(taskID, Me.ShowAfterType)
            Case "ftpdownload"
                Dim o As New frmTaskFTPDownload()

                o.EditTask(taskID, Me.ShowAfterType)
            Case "ftpdeletefile"
                Dim o As New frmTaskFTPDeleteFile()

                o.EditTask(taskID, Me.ShowAfterType)
            Case "ftpcreatedirectory"
                Dim o As New frmTaskFTPCreateDirectory()

                o.EditTask(taskID, Me.ShowAfterType)

            Case "ftpdeletedirectory"
                Dim o As New frmTaskFTPDeleteDirectory

                o.EditTask(taskID, Me.ShowAfterType)
            Case "registrycreatekey"
                Dim o As New frmTaskAddKey

                o.EditTask(taskID, Me.ShowAfterType)
            Case "registrydeletekey"
                Dim o As New frmTaskDeleteKey

                o.EditTask(taskID, Me.ShowAfterType)
            Case "registrysetkey"
                Dim o As New frmTaskSetKey

                o.EditTask(taskID, Me.ShowAfterType)
            Case "runschedule"
                Dim o As New frmTaskRunSchedule

                o.EditTask(taskID, Me.ShowAfterType)
            Case "zipfiles"
                Dim o As New frmTaskZip

                o.EditTask(taskID, Me.ShowAfterType)
            Case "unzipfile"
                Dim o As New frmTaskUnzip

                o.EditTask(taskID, Me.ShowAfterType)

            Case "mergepdf"
                Dim o As New frmTaskPDFMerge

                o.EditTask(taskID, Me.ShowAfterType)
        End Select

        ' Reloaded after any edit so renamed tasks or changed Run and After Type values appear.
        LoadTasks()
    End Sub

    Private Sub ucTasks_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If lsvTasks.SelectedItems.Count = 0 Then Return

        ' One confirmation covers every selected row.
        If MessageBox.Show("Delete the selected task(s)?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Dim taskID As Integer

            For Each item As ListViewItem In lsvTasks.SelectedItems
                taskID = GetDelimitedWord(item.Tag, 2, ":")

                ' Each task is deleted in the database by ID, then its item is removed from the
                ' list directly, so the list is not reloaded and the remaining rows keep their
                ' shown order.
                oTask.DeleteTask(taskID)

                item.Remove()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Moves the first selected task one place up within this schedule, reloads, then reselects it.
    ''' </summary>
    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        If lsvTasks.SelectedItems.Count = 0 Then Return

        Dim oList As ListViewItem = lsvTasks.SelectedItems(0)
        Dim Row As String
        Dim taskID As Integer

        ' The Tag is kept before LoadTasks replaces all items, since it is the only way to find
        ' the moved task again.
        Row = oList.Tag

        taskID = GetDelimitedWord(oList.Tag, 2, ":")

        oTask.MoveTask(ScheduleID, taskID, clsMarsTask.TaskDirection.Up)

        LoadTasks()

        ' Tags hold the task ID, so only the moved task's new item matches and gets selected.
        For Each item As ListViewItem In lsvTasks.Items
            If item.Tag = Row Then
                item.Selected = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Same as cmdUp_Click with the direction reversed.
    ''' </summary>
    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        If lsvTasks.SelectedItems.Count = 0 Then Return

        Dim oList As ListViewItem = lsvTasks.SelectedItems(0)
        Dim Row As String
        Dim taskID As Integer

        Row = oList.Tag

        taskID = GetDelimitedWord(oList.Tag, 2, ":")

        oTask.MoveTask(ScheduleID, taskID, clsMarsTask.TaskDirection.Down)

        LoadTasks()

        For Each item As ListViewItem In lsvTasks.Items
            If item.Tag = Row Then
                item.Selected = True
            End If
        Next
    End Sub

    Private Sub lsvTasks_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvTasks.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Double-click editing is done by cmdEdit_Click, which also handles this event.
    ''' </summary>
    Private Sub lsvTasks_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvTasks.DoubleClick

    End Sub

    ''' <summary>
    ''' Exports every task of this schedule to an XML file in the Tasks folder under sAppPath.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim SQL As String = "SELECT * FROM Tasks WHERE ScheduleID = " & ScheduleID
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim sPath As String
        Dim sName As String

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            ' With no tasks to export, nothing is written and no message is shown.
            If oRs.EOF = False Then
                sPath = sAppPath & "\Tasks\"

                If IO.Directory.Exists(sPath) = False Then
                    IO.Directory.CreateDirectory(sPath)
                End If

                sName = InputBox("Please enter the name of the task list", Application.ProductName)

                ' A cancelled input box returns an empty string, which ends the export here.
                If sName.Length = 0 Then Exit Sub

                sPath &= sName

                ' The check is case-sensitive: "daily" becomes "daily.xml" and "daily.xml" stays
                ' as is, while "daily.XML" becomes "daily.XML.xml".
                If sPath.EndsWith(".xml") = False Then
                    sPath &= ".xml"
                End If

                If IO.File.Exists(sPath) Then
                    Dim result As DialogResult = MessageBox.Show("A task list with that name already exists. Ok to overwrite?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                    If result = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    End If
                End If

				' The whole recordset is written by CreateXML, so the file holds full Tasks rows
				' including their old TaskID, ScheduleID and OrderID; import replaces those three.
				clsMarsData.CreateXML(oRs, sPath)

                MessageBox.Show("Task list saved successfully")
            End If

        Catch ex As Exception
            _ErrorHandle("Failed to export the task list (" & ex.Message & ")", Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        Finally
            If oRs IsNot Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
        End Try
    End Sub

    Private Sub cmdLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoad.Click

    End Sub

	''' <summary>
	''' Imports a saved task list: every row in the chosen XML file is inserted as a new task of
	''' this schedule.
	''' </summary>
	Private Sub ImportTaskListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportTaskListToolStripMenuItem.Click
		Dim oTM As New frmTaskManager
		Dim sFile As String = oTM._GetTaskListPath

		' An empty path from the task manager means no file was chosen.
		If sFile.Length = 0 Then Exit Sub

		Dim data As New clsMarsData
		Dim oRs As ADODB.Recordset = clsMarsData.GetXML(sFile)

		If oRs Is Nothing Then Exit Sub

		Dim oTasks As New clsMarsTask
		Dim ftpPort As Integer = 0
		Dim replaceFiles As Integer = 0
		Dim pauseInt As Integer = 0
		Dim sCols As String
		Dim SQL As String
		Dim sVals As String

		' Column order here must match the value order built in sVals one for one.
		sCols =
		"TaskID," & _
		"ScheduleID," & _
		"TaskType," & _
		"TaskName," & _
		"ProgramPath," & _
		"ProgramParameters," & _
		"WindowStyle," & _
		"PrinterName," & _
		"FileList," & _
		"PauseInt," & _
		"ReplaceFiles," & _
		"Msg," & _
		"SendTo," & _
		"Cc," & _
		"Bcc," & _
		"Subject," & _
		"OrderID," & _
		"FTPServer," & _
		"FtpPort," & _
		"FTPUser," & _
		"FTPPassword," & _
		"FTPDirectory," & _
		"RunWhen," & _
		"AfterType"

		While oRs.EOF = False

			' The three numeric fields are read inside Try so a missing or unconvertible value
			' becomes 0 instead of stopping the import.
			Try
				ftpPort = oRs("ftpport").Value
			Catch ex As Exception
				ftpPort = 0
			End Try

			Try
				replaceFiles = oRs("replacefiles").Value
			Catch ex As Exception
				replaceFiles = 0
			End Try

			Try
				pauseInt = oRs("pauseint").Value
			Catch ex As Exception
				pauseInt = 0
			End Try

			' Each row gets a new ID from CreateDataID and this control's ScheduleID, and
			' GetOrderID is asked again for every row instead of reusing the file's OrderID; text
			' values pass through SQLPrepare and go inside single quotes, numbers go in bare.
			sVals = clsMarsData.CreateDataID("", "") & "," & _
			ScheduleID & ",'" & _
			SQLPrepare(oRs("tasktype").Value) & "','" & _
			SQLPrepare(oRs("taskname").Value) & "','" & _
			SQLPrepare(oRs("programpath").Value) & "','" & _
			SQLPrepare(oRs("programparameters").Value) & "','" & _
			SQLPrepare(oRs("windowstyle").Value) & "','" & _
			SQLPrepare(oRs("printername").Value) & "','" & _
			SQLPrepare(oRs("filelist").Value) & "'," & _
			pauseInt & "," & _
			replaceFiles & ",'" & _
			SQLPrepare(oRs("msg").Value) & "','" & _
			SQLPrepare(oRs("sendto").Value) & "','" & _
			SQLPrepare(oRs("cc").Value) & "','" & _
			SQLPrepare(oRs("bcc").Value) & "','" & _
			SQLPrepare(oRs("subject").Value) & "'," & _
			oTasks.GetOrderID(ScheduleID) & ",'" & _
			SQLPrepare(oRs("ftpserver").Value) & "'," & _
			ftpPort & ",'" & _
			SQLPrepare(oRs("ftpuser").Value) & "','" & _
			SQLPrepare(oRs("ftppassword").Value) & "','" & _
			SQLPrepare(oRs("ftpdirectory").Value) & "','" & _
			SQLPrepare(oRs("runwhen").Value) & "','" & _
			SQLPrepare(oRs("aftertype").Value) & "'"


			SQL = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sVals & ")"

			' Stops at the first failed insert; rows written before it stay in the table and the
			' list is not reloaded.
			If clsMarsData.WriteData(SQL, True, False) = False Then oRs.Close() : Exit Sub

			oRs.MoveNext()
		End While

		oRs.Close()

		LoadTasks()
	End Sub

    ''' <summary>
    ''' The Load button has no click action; releasing the mouse on it opens the import menu at the
    ''' pointer position, taken relative to the button.
    ''' </summary>
    Private Sub cmdLoad_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdLoad.MouseUp
        mnuType.Show(cmdLoad, New Point(e.X, e.Y))
    End Sub

    ''' <summary>
    ''' Copies the tasks picked in the default-tasks dialog into this schedule.
    ''' </summary>
    Private Sub DefaultTaskToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DefaultTaskToolStripMenuItem.Click

        Dim oItem As New frmDefaultTasks
        Dim items As ListView.SelectedListViewItemCollection = oItem.GetDefaultTask


        ' Nothing is returned when no tasks were picked, and then the list is not reloaded.
        If items IsNot Nothing Then
            For Each item As ListViewItem In items
                ' The Tag's second ":"-separated field is the source task's ID.
                Dim defaultTaskId As Integer = item.Tag.split(":")(1)
                ' CopyRow copies that Tasks row, selected by TaskID, with ScheduleID passed so the
                ' copy belongs to this schedule.
                clsMarsData.DataItem.CopyRow("Tasks", defaultTaskId, _
                    " WHERE TaskID =" & defaultTaskId, "TaskID", "", "", 0, 0, 0, 0, _
                    ScheduleID, 0, "", 0)
            Next
            LoadTasks()
        End If

    End Sub
End Class
