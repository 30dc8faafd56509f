''' <summary>
''' Collects the settings for a PDF merge task. AddTask and EditTask each show it modally, wait for
''' it to close, and then write its controls to the Tasks and TaskOptions tables only if OK closed
''' it.
''' </summary>
Public Class frmTaskPDFMerge
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set before ShowDialog and cleared only by cmdOK. The form has no control box, but Alt+F4
    ''' still closes it; the caller reads the flag after ShowDialog returns to decide whether to save.
    ''' </summary>
    Dim UserCancel As Boolean = False

    ''' <summary>
    ''' Deletes the highlighted entries. The saved FileList is rebuilt from whatever remains in the
    ''' list when the dialog closes.
    ''' </summary>
    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim lsv As ListViewItem

        For Each lsv In Me.lsvFiles.SelectedItems
            lsv.Remove()
        Next

    End Sub

	''' <summary>
	''' The flag is set before closing, so when ShowDialog returns in AddTask or EditTask, the
	''' method exits without writing anything.
	''' </summary>
	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
		UserCancel = True

		Me.Close()
	End Sub

	''' <summary>
	''' Checks the name, then the file list, then the destination, and stops at the first one that
	''' fails, marking it with the error provider and keeping the dialog open. Closing with
	''' UserCancel cleared is what the caller treats as acceptance.
	''' </summary>
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
		If Me.txtName.Text = "" Then
			ep.SetError(Me.txtName, "Please provide a name for this task")
			txtName.Focus()
			Exit Sub
		End If

		If Me.lsvFiles.Items.Count = 0 Then
			ep.SetError(Me.lsvFiles, "Please select the file(s) to copy")
			cmdAddFiles.Focus()
			Exit Sub
		End If

		If txtPath.Text = "" Then
			ep.SetError(txtPath, "Please specify the merged PDF file name")
			txtPath.Focus()
			Exit Sub
		End If

		UserCancel = False
		Me.Close()
	End Sub

	''' <summary>
	''' The save dialog is set not to prompt on overwrite, so choosing an existing file is allowed;
	''' chkReplace records whether it may be replaced. An empty FileName leaves txtPath unchanged.
	''' </summary>
	Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
		With sfd
			.AddExtension = True
			.DefaultExt = "pdf"
			.ShowDialog()

			If .FileName.Length = 0 Then Exit Sub

			Me.txtPath.Text = .FileName
		End With
	End Sub

	''' <summary>
	''' Shows the dialog, then inserts one Tasks row and one TaskOptions row linked by the same
	''' TaskID. ScheduleID defaults to 99999 when none is passed. The function never assigns a
	''' return value.
	''' </summary>
	Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True) As Object
		UserCancel = True
		Me.ShowDialog()

		If UserCancel = True Then Exit Function

		Dim SQL As String
		Dim nTaskID As Integer
		Dim SQLFields As String
		Dim SQLValues As String
		Dim oData As New clsMarsData
		Dim sFiles As String
		Dim oItem As ListViewItem
		Dim oTask As New clsMarsTask
		Dim ofrmT As frmTaskRunWhen

		nTaskID = clsMarsData.CreateDataID("tasks", "taskid")

		' Joins the entries with a trailing separator, so two files a.pdf and b.pdf become
		' "a.pdf|b.pdf|". EditTask's split skips the empty piece after the last bar.
		For Each oItem In Me.lsvFiles.Items
			sFiles &= oItem.Text & "|"
		Next

		' ProgramPath holds the merged output file and FileList holds the joined source entries.
		' This field order must match the value order built below.
		SQLFields = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath,FileList,ReplaceFiles,OrderID"

		' Single quotes are doubled so text like O'Brien stays inside its SQL literal as O''Brien.
		' Checkboxes are stored as 1 or 0 through Convert.ToInt32.
		SQLValues =  nTaskID & "," & _
		ScheduleID & ",'MergePDF','" & _
		Me.txtName.Text.Replace("'", "''") & "','" & _
		txtPath.Text.Replace("'", "''") & "','" & _
		sFiles.Replace("'", "''") & "'," & _
		Convert.ToInt32(chkReplace.Checked) & "," & _
		oTask.GetOrderID(ScheduleID)

		SQL = "INSERT INTO Tasks (" & SQLFields & ") VALUES (" & SQLValues & ")"

		clsMarsData.WriteData(SQL, True, False)


        ' TaskOptions values below must follow exactly this column order.
        SQLFields = "OptionID,TaskID,PDFPassword,PDFWaterMark,UserPassword,CanPrint,CanCopy,CanEdit,CanNotes,CanFill,CanAccess,CanAssemble,CanPrintFull," & _
        "PDFSecurity,InfoTitle,InfoAuthor,InfoSubject,InfoKeyWords,InfoCreated,InfoProducer"


        ' Both passwords pass through _EncryptDBValue before quoting; EditTask reverses this with
        ' _DecryptDBValue when loading.
        SQLValues = clsMarsData.CreateDataID("", "") & "," & _
        nTaskID & ",'" & _
        SQLPrepare(_EncryptDBValue(Me.txtOwnerPassword.Text)) & "','" & _
        SQLPrepare(Me.txtWatermark.Text) & "','" & _
        SQLPrepare(_EncryptDBValue(Me.txtUserPassword.Text)) & "'," & _
        Convert.ToInt32(Me.chkPrint.Checked) & "," & _
        Convert.ToInt32(chkCopy.Checked) & "," & _
        Convert.ToInt32(Me.chkEdit.Checked) & "," & _
        Convert.ToInt32(chkNotes.Checked) & "," & _
        Convert.ToInt32(Me.chkFill.Checked) & "," & _
        Convert.ToInt32(chkAccess.Checked) & "," & _
        Convert.ToInt32(chkAssemble.Checked) & "," & _
        Convert.ToInt32(chkFullRes.Checked) & "," & _
        Convert.ToInt32(Me.chkPDFSecurity.Checked) & ",'" & _
	SQLPrepare(Me.txtInfoTitle.Text) & "','" & _
	SQLPrepare(Me.txtInfoAuthor.Text) & "','" & _
	SQLPrepare(Me.txtInfoSubject.Text) & "','" & _
	SQLPrepare(Me.txtInfoKeywords.Text) & "','" & _
	ConDateTime(Me.txtInfoCreated.Value) & "','" & _
	SQLPrepare(Me.txtInfoProducer.Text) & "'"

		SQL = "INSERT INTO TaskOptions (" & SQLFields & ") VALUES (" & SQLValues & ")"

        clsMarsData.WriteData(SQL, True, False)

        _Delay(0.5)

		ofrmT = New frmTaskRunWhen

		' With ShowAfter left True, the run-when settings are opened for the task just saved.
		If ShowAfter = True Then
			ofrmT.SetTaskRunWhen(nTaskID)
		End If

	End Function

	''' <summary>
	''' Fills the controls from the stored rows for nTaskID, shows the dialog, and on OK writes
	''' every field back with UPDATEs keyed by the same TaskID.
	''' </summary>
	Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
		Dim oItem As ListViewItem
		Dim SQL As String
		Dim oData As New clsMarsData
		Dim sFiles As String
		Dim oRs As ADODB.Recordset = clsMarsData.GetData("SELECT * FROM Tasks WHERE TaskID = " & nTaskID, ADODB.CursorTypeEnum.adOpenForwardOnly)

		' If no Tasks row matches, the general fields keep their designer defaults.
		If Not oRs Is Nothing AndAlso oRs.EOF = False Then
			Me.txtName.Text = oRs("taskname").Value
			sFiles = oRs("filelist").Value
			' Splits on the bar written by AddTask; the length check drops the empty element left
			' by the trailing separator.
			Dim values As String() = sFiles.Split("|"c)

			For Each value As String In values
				If value.Length > 0 Then
					Me.lsvFiles.Items.Add(value)
				End If
			Next

			Me.txtPath.Text = oRs("programpath").Value
			Me.chkReplace.Checked = oRs("replacefiles").Value
		End If

		If Not oRs Is Nothing Then oRs.Close()

		' Any error while reading options is swallowed, so controls not yet assigned keep their
		' designer defaults: all permissions checked and PDF options off.
		Try
			oRs = clsMarsData.GetData("SELECT * FROM TaskOptions WHERE TaskID = " & nTaskID, ADODB.CursorTypeEnum.adOpenForwardOnly)

			If oRs IsNot Nothing Then
				If oRs.EOF = False Then
					With Me
						' IsNull substitutes an empty string for a null column before decryption.
						.txtOwnerPassword.Text = _DecryptDBValue(IsNull(oRs("pdfpassword").Value, ""))
						.txtWatermark.Text = IsNull(oRs("pdfwatermark").Value, "")
						.txtUserPassword.Text = _DecryptDBValue(IsNull(oRs("userpassword").Value, ""))
						.chkPrint.Checked = Convert.ToBoolean(oRs("canprint").Value)
						.chkCopy.Checked = Convert.ToBoolean(oRs("cancopy").Value)
						.chkEdit.Checked = Convert.ToBoolean(oRs("canedit").Value)
						.chkNotes.Checked = Convert.ToBoolean(oRs("cannotes").Value)
						.chkFill.Checked = Convert.ToBoolean(oRs("canfill").Value)
						.chkAccess.Checked = Convert.ToBoolean(oRs("canaccess").Value)
						.chkAssemble.Checked = Convert.ToBoolean(oRs("canassemble").Value)
						.chkFullRes.Checked = Convert.ToBoolean(oRs("canprintfull").Value)
                        ' Setting this raises CheckedChanged, which enables or disables the
                        ' permissions group to match.
                        .chkPDFSecurity.Checked = Convert.ToBoolean(oRs("PDFsecurity").Value)
                        .txtInfoTitle.Text = IsNull(oRs("infotitle").Value, "")
                        .txtInfoAuthor.Text = IsNull(oRs("infoauthor").Value, "")
                        .txtInfoSubject.Text = IsNull(oRs("infosubject").Value, "")
                        .txtInfoKeywords.Text = IsNull(oRs("infokeywords").Value, "")

                        ' A null or unconvertible stored date makes Convert.ToDateTime throw, and
                        ' the picker falls back to the current time.
                        Try
                            .txtInfoCreated.Value = Convert.ToDateTime(oRs("infocreated").Value)
                        Catch ex As Exception
                            .txtInfoCreated.Value = Now

                        End Try

                        .txtInfoProducer.Text = IsNull(oRs("infoproducer").Value, "")
                    End With

                End If
            End If
		Catch
		Finally
			If oRs IsNot Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
		End Try

		UserCancel = True
		Me.ShowDialog()

		If UserCancel = True Then Exit Sub

		' The list is rebuilt from scratch so entries removed in the dialog drop out of the saved
		' FileList.
		sFiles = ""

		For Each oItem In Me.lsvFiles.Items
			sFiles &= oItem.Text & "|"
		Next

		' ScheduleID, TaskType and OrderID are not touched by this update.
		SQL = "TaskName = '" & Me.txtName.Text.Replace("'", "''") & "'," & _
		"ProgramPath = '" & Me.txtPath.Text.Replace("'", "''") & "'," & _
		"Filelist = '" & sFiles.Replace("'", "''") & "'," & _
		"ReplaceFiles = " & Convert.ToInt32(Me.chkReplace.Checked)

		SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

		clsMarsData.WriteData(SQL, True, False)

		With Me
			SQL = "PDFPassword = '" & SQLPrepare(_EncryptDBValue(.txtOwnerPassword.Text)) & "'," & _
			"PDFWaterMark = '" & SQLPrepare(.txtWatermark.Text) & "'," & _
			"UserPassword = '" & SQLPrepare(_EncryptDBValue(.txtUserPassword.Text)) & "'," & _
			"CanPrint = " & Convert.ToInt32(.chkPrint.Checked) & "," & _
			"CanCopy = " & Convert.ToInt32(.chkCopy.Checked) & "," & _
			"CanEdit = " & Convert.ToInt32(.chkEdit.Checked) & "," & _
			"CanNotes = " & Convert.ToInt32(.chkNotes.Checked) & "," & _
			"CanFill = " & Convert.ToInt32(.chkFill.Checked) & "," & _
			"CanAccess = " & Convert.ToInt32(.chkAccess.Checked) & "," & _
			"CanAssemble = " & Convert.ToInt32(.chkAssemble.Checked) & "," & _
            "CanPrintFull = " & Convert.ToInt32(.chkFullRes.Checked) & "," & _
            "PDFSecurity = " & Convert.ToInt32(.chkPDFSecurity.Checked) & "," & _
            "InfoTitle = '" & SQLPrepare(.txtInfoTitle.Text) & "'," & _
            "InfoAuthor = '" & SQLPrepare(.txtInfoAuthor.Text) & "'," & _
            "InfoSubject = '" & SQLPrepare(.txtInfoSubject.Text) & "'," & _
            "InfoKeyWords = '" & SQLPrepare(.txtInfoKeywords.Text) & "'," & _
            "InfoCreated = '" & ConDateTime(.txtInfoCreated.Value) & "'," & _
            "InfoProducer = '" & SQLPrepare(.txtInfoProducer.Text) & "'"
		End With

        ' Changes only an existing TaskOptions row for this task; no row is created here.
        SQL = "UPDATE TaskOptions SET " & SQL & " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL, True, False)

		Dim ofrm As New frmTaskRunWhen

		If ShowAfter = True Then
			ofrm.SetTaskRunWhen(nTaskID)
		End If

	End Sub

    ''' <summary>
    ''' Only a left-button release opens the add menu, placed at the cursor position relative to the
    ''' button.
    ''' </summary>
    Private Sub cmdAddFiles_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdAddFiles.MouseUp
        If e.Button <> System.Windows.Forms.MouseButtons.Left Then Return

        Me.mnuAdder.Show(Me.cmdAddFiles, New Point(e.X, e.Y))

    End Sub

    ''' <summary>
    ''' Each chosen file is passed through _CreateUNC before being added, and the list's error
    ''' marker is cleared afterwards.
    ''' </summary>
    Private Sub mnuFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile.Click
        Dim oItem As ListViewItem
        Dim sFile As String
        Dim oFiles() As String

        With Me.ofd
            .Multiselect = True
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
        End With

        oFiles = ofd.FileNames

        For Each sFile In oFiles
            If sFile.Length > 0 Then
                sFile = MarsCommon._CreateUNC(sFile)

                oItem = lsvFiles.Items.Add(sFile)
                oItem.ImageIndex = 0
            End If
        Next

        ep.SetError(Me.lsvFiles, "")
    End Sub

    Private Sub mnuFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFolder.Click
        Dim oItem As ListViewItem
        Dim sFile As String

        With Me.fbg
            If .ShowDialog() <> DialogResult.OK Then Exit Sub
            ' An empty SelectedPath adds nothing.
            If .SelectedPath.Length = 0 Then Exit Sub

            sFile = MarsCommon._CreateUNC(.SelectedPath)

            ' Ensures a trailing backslash, so a folder X is stored as the single wildcard entry
            ' X\*.pdf rather than one entry per file.
            If sFile.EndsWith("\") = False Then sFile &= "\"

            oItem = lsvFiles.Items.Add(sFile & "*.pdf")

            oItem.ImageIndex = 0

        End With
    End Sub

    Private Sub frmTaskPDFMerge_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' The password and permission group is usable only while PDF options are enabled; the designer
    ''' starts it disabled.
    ''' </summary>
    Private Sub chkPDFSecurity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPDFSecurity.CheckedChanged
        Me.GroupBox2.Enabled = Me.chkPDFSecurity.Checked
    End Sub

    Private Sub cmdAddFiles_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAddFiles.Click

    End Sub
End Class
