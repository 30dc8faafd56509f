''' <summary>
''' Modal dialog that builds an email task, or forwarding settings, and writes it to the schedule
''' database once the user closes it with OK.
''' </summary>
Public Class frmTaskEmail
    Inherits frmTaskMaster
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by cmdOK_Click; AddTask, EditTask and
    ''' AddForwardMail read it after ShowDialog returns and skip the database write when it is True.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Used only by the MAPI address book menu item to fill the current target box.
    ''' </summary>
    Dim oMsg As New clsMarsMessaging
    ''' <summary>
    ''' Target box for the contact, insert, edit and spell-check menus. The To, Cc and Bcc buttons
    ''' set it, and so do focus or a click in the subject or message box. It stays Nothing until one
    ''' of those happens, so most menu handlers swallow errors.
    ''' </summary>
    Dim oField As TextBox
    ''' <summary>
    ''' Recipient kind ("to", "cc" or "bcc") passed to the contact picker; it is set together with
    ''' oField by the three recipient buttons.
    ''' </summary>
    Dim sField As String = "to"
    Dim eventBased As Boolean = False
    ''' <summary>
    ''' Event ID passed to the constants inserter and the database-field picker; it stays 99999
    ''' unless the caller sets m_eventID.
    ''' </summary>
    Dim eventID As Integer = 99999

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Passed to frmInserter so the constants offered can depend on whether the task belongs to an
    ''' event-based schedule.
    ''' </summary>
    Public Property m_eventBased() As Boolean
        Get
            Return Me.eventBased
        End Get
        Set(ByVal Value As Boolean)
            Me.eventBased = Value
        End Set
    End Property

    Public Property m_eventID() As Integer
        Get
            Return Me.eventID
        End Get
        Set(ByVal Value As Integer)
            Me.eventID = Value
        End Set
    End Property

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Appends the chosen files to the attachment list, separated by semicolons. For example,
    ''' "a.pdf" plus C:\x.txt and C:\y.txt gives "a.pdf;C:\x.txt;C:\y.txt;".
    ''' </summary>
    Private Sub cmdAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAttach.Click
        Dim s As String

        ofd.Multiselect = True
        ofd.Title = "Select files to attach"

        If ofd.ShowDialog() <> DialogResult.OK Then Return

        ' A dialog that returns no file names leaves the list untouched.
        If ofd.FileNames.GetLength(0) = 0 Then Return

        ' Adds a separator only when existing text does not already end in one, so entries never
        ' run together and no doubled ";;" is created.
        If txtAttach.Text.EndsWith(";") = False And txtAttach.Text.Length > 0 Then
            txtAttach.Text &= ";"
        End If

        For Each s In ofd.FileNames
            txtAttach.Text &= s & ";"
        Next
    End Sub

    ''' <summary>
    ''' Validates before clearing UserCancel and closing, which tells the caller to save. The
    ''' name is required only while its box is visible (AddForwardMail hides it), the To field is
    ''' always required, and then each attachment entry is checked.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim s As String

        If txtName.Text = "" And txtName.Visible = True Then
            ep.SetError(txtName, "Please provide a name for this task")
            txtName.Focus()
            Exit Sub
        ElseIf txtTo.Text = "" Then
            ep.SetError(txtTo, "Please enter the email recipient(s)")
            txtTo.Focus()
            Exit Sub
        End If

        'check to make sure that all the file attachments exist
        For Each s In txtAttach.Text.Split(";"c)
            If s.Length > 0 Then
                ' Entries with a wildcard, or placeholders starting with "<[", cannot be checked
                ' on disk, so they pass unchecked.
                If s.IndexOf("*") > -1 Then Continue For
                If s.StartsWith("<[") Then Continue For
                ' The first missing file stops validation and keeps the dialog open with the error
                ' shown.
                If IO.File.Exists(s) = False Then
                    ep.SetError(txtAttach, "The file '" & s & "' does not exist. Please make sure the file exists and try again.")
                    txtAttach.Focus()
                    Exit Sub
                End If
            End If
        Next

        UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the dialog for a new task and, unless cancelled, inserts one Tasks row with type
    ''' 'SendMail'. The row is linked to ScheduleID and placed by the order ID the task class
    ''' returns for that schedule.
    ''' </summary>
    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True) As Object
        Dim SQL As String
        Dim sCols As String
        Dim sVals As String
        Dim nTaskID As Integer
        Dim oRunWhen As frmTaskRunWhen

        ' These defaults are set before ShowDialog, and the form's Load handler runs afterwards,
        ' so Load's forced TEXT format for MAPI and GroupWise wins. Index 1 is "HTML" in the
        ' designer's item list.
        cmbSMTPServer.Text = "Default"
        cmbMailFormat.SelectedIndex = 1

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Function

        Dim oData As New clsMarsData
        Dim clsMars As New clsMarsTask

        ' New TaskID for the row; the same ID is handed to the run-when form afterwards.
        nTaskID = clsMarsData.CreateDataID("", "")

        'prepare the cols and values to be inserted
        sCols = "TaskID,ScheduleID,TaskType,TaskName,SendTo,Cc,Bcc,Msg," & _
        "FileList,Subject,ProgramPath,PrinterName,OrderID"

        ' Single quotes in user text are doubled so they stay inside the SQL string literals. The
        ' format text comes from a fixed drop-down list of TEXT and HTML.
        sVals = nTaskID & "," & _
        ScheduleID & "," & _
        "'SendMail','" & _
        txtName.Text.Replace("'", "''") & "','" & _
        txtTo.Text.Replace("'", "''") & "','" & _
        txtCC.Text.Replace("'", "''") & "','" & _
        txtBcc.Text.Replace("'", "''") & "','" & _
        txtMsg.Text.Replace("'", "''") & "','" & _
        txtAttach.Text.Replace("'", "''") & "','" & _
        txtSubject.Text.Replace("'", "''") & "','" & _
        cmbMailFormat.Text & "','" & _
        SQLPrepare(Me.cmbSMTPServer.Text) & "'," & _
        clsMars.GetOrderID(ScheduleID)

        SQL = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(SQL, True, False)

        _Delay(0.5)


        oRunWhen = New frmTaskRunWhen

        ' The run-when setup for the new task is shown only when the caller asks for it.
        If ShowAfter = True Then
            oRunWhen.SetTaskRunWhen(nTaskID)
        End If

    End Function
    ''' <summary>
    ''' Loads an existing Tasks row into the controls, shows the dialog, and on OK rewrites every
    ''' email column of that row. If no row matches, the controls keep their designer defaults.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oData As New clsMarsData
        Dim oRun As frmTaskRunWhen

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing = False AndAlso oRs.EOF = False Then
            txtName.Text = oRs("taskname").Value
            txtTo.Text = oRs("sendto").Value
            txtCC.Text = oRs("cc").Value
            txtBcc.Text = oRs("bcc").Value
            txtAttach.Text = oRs("filelist").Value
            txtSubject.Text = oRs("subject").Value
            txtMsg.Text = oRs("msg").Value
            ' Null columns fall back to "Default" server and "TEXT" format; these are the same
            ' column swaps used by AddTask.
            Me.cmbSMTPServer.Text = MarsCommon.IsNull(oRs("printername").Value, "Default")
            Me.cmbMailFormat.Text = MarsCommon.IsNull(oRs("programpath").Value, "TEXT")
        End If

        If oRs Is Nothing = False Then oRs.Close()

        UserCancel = True
        Me.ShowDialog()

        ' Cancel leaves the stored row exactly as it was.
        If UserCancel = True Then Exit Sub

        ' Builds the SET list with the same quote doubling and the same column mapping as AddTask.
        SQL = "TaskName = '" & txtName.Text.Replace("'", "''") & "'," & _
                "SendTo = '" & txtTo.Text.Replace("'", "''") & "'," & _
                "CC = '" & txtCC.Text.Replace("'", "''") & "'," & _
                "Bcc = '" & txtBcc.Text.Replace("'", "''") & "'," & _
                "FileList ='" & txtAttach.Text.Replace("'", "''") & "'," & _
                "Subject = '" & txtSubject.Text.Replace("'", "''") & "'," & _
                "Msg = '" & txtMsg.Text.Replace("'", "''") & "'," & _
                "ProgramPath = '" & Me.cmbMailFormat.Text & "'," & _
                "PrinterName ='" & SQLPrepare(Me.cmbSMTPServer.Text) & "' "

        SQL = "UPDATE Tasks SET " & SQL & _
        " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL, True, False)

        oRun = New frmTaskRunWhen

        If ShowAfter = True Then
            oRun.SetTaskRunWhen(nTaskID)
        End If

    End Sub

    ''' <summary>
    ''' Clears the validation error as soon as the user types, so the marker from cmdOK does not
    ''' linger.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(CType(sender, Control), "")
    End Sub

    Private Sub txtTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTo.TextChanged
        ep.SetError(CType(sender, Control), "")
    End Sub

    ''' <summary>
    ''' The MAPI address book is enabled only for MAPI mail. MAPI and GroupWise force plain TEXT and
    ''' lock the format, and only SMTP shows the server panel, which is hidden in the designer.
    ''' </summary>
    Private Sub frmTaskEmail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)

        If MailType <> gMailType.MAPI Then
            mnuMAPI.Enabled = False
        End If

        If MailType = gMailType.MAPI Or MailType = gMailType.GROUPWISE Then
            cmbMailFormat.Text = "TEXT"
            cmbMailFormat.Enabled = False
        ElseIf MailType = gMailType.SMTP Then
            pnSMTP.Visible = True
        End If
    End Sub

#Region "To, CC, Bcc right clicks and code"
    ''' <summary>
    ''' Only a left click acts. It records which box and recipient kind the contacts menu will fill,
    ''' then opens the menu at the click point relative to the button.
    ''' </summary>
    Private Sub cmdTo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdTo.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Left Then Return

        oField = Me.txtTo
        sField = "to"

        Me.mnuContacts.Show(cmdTo, New Point(e.X, e.Y))
    End Sub

    Private Sub cmdCC_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdCC.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Left Then Return

        oField = Me.txtCC
        sField = "cc"

        Me.mnuContacts.Show(cmdCC, New Point(e.X, e.Y))
    End Sub

    Private Sub cmdBCC_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdBCC.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Left Then Return

        oField = Me.txtBcc
        sField = "bcc"

        Me.mnuContacts.Show(cmdBCC, New Point(e.X, e.Y))
    End Sub

    ''' <summary>
    ''' Hands the current target box to the messaging class, which fills it from the MAPI address
    ''' book.
    ''' </summary>
    Private Sub mnuMAPI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMAPI.Click
        oMsg.OutlookAddresses(oField)
    End Sub

    ''' <summary>
    ''' The picker returns up to three strings for To, Cc and Bcc. Each is appended to its own box
    ''' no matter which button opened the menu.
    ''' </summary>
    Private Sub mnuMARS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMARS.Click
        Dim oRec As New frmPickContact
        Dim sValues(2) As String

        sValues = oRec.PickContact(sField)

        If sValues Is Nothing Then Exit Sub

        If txtTo.Text.EndsWith(";") = False And txtTo.Text.Length > 0 Then
            txtTo.Text &= ";"
        End If

        Try
            ' An array shorter than expected throws here, and the empty Catch just skips that
            ' field.
            txtTo.Text &= sValues(0)
        Catch : End Try

        If txtCC.Text.EndsWith(";") = False And txtCC.Text.Length > 0 Then
            txtCC.Text &= ";"
        End If

        Try
            txtCC.Text &= sValues(1)
        Catch : End Try


        If txtBcc.Text.EndsWith(";") = False And txtBcc.Text.Length > 0 Then
            txtBcc.Text &= ";"
        End If

        Try
            txtBcc.Text &= sValues(2)
        Catch : End Try

    End Sub

    Private Sub mnuFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFile.Click

        If gnEdition < 7 Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            Exit Sub
        End If

        ofd.Title = "Please select the file to read email addresses from"

        ofd.ShowDialog()

        If ofd.FileName.Length > 0 Then
            If oField.Text.EndsWith(";") = False And oField.Text.Length > 0 Then
                oField.Text &= ";"
            End If

            oField.Text &= "<[f]" & ofd.FileName & ">" & ";"
        End If

    End Sub

    ''' <summary>
    ''' Requires edition 5 or higher. It appends the database field token chosen for this event, and
    ''' an empty result means the picker was cancelled.
    ''' </summary>
    Private Sub mnuDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDB.Click
        If gnEdition < 5 Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            Exit Sub
        End If

        Dim odata As New frmDataItems
        Dim sFld As String

        sFld = odata._GetDataItem(Me.m_eventID)

        If sFld.Length = 0 Then Return

        If oField.Text.Length > 0 And oField.Text.EndsWith(";") = False Then
            oField.Text &= ";"
        End If

        oField.Text &= sFld & ";"

    End Sub
#End Region

    Private Sub txtSubject_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSubject.TextChanged
    End Sub

    ''' <summary>
    ''' Focus and click both set the target so the Insert submenu and Spell Check act on the subject
    ''' box.
    ''' </summary>
    Private Sub txtSubject_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubject.GotFocus
        oField = txtSubject
    End Sub

    Private Sub txtSubject_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSubject.MouseUp
        oField = txtSubject
    End Sub

    Private Sub txtMsg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMsg.TextChanged
    End Sub

    ''' <summary>
    ''' Same targeting for the message body.
    ''' </summary>
    Private Sub txtMsg_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMsg.GotFocus
        oField = txtMsg
    End Sub

    Private Sub txtMsg_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMsg.MouseUp
        oField = txtMsg
    End Sub

#Region "textbox cut/copy/paste/delete code etc"
    ''' <summary>
    ''' Edit commands act on oField, which is the box last focused or clicked, not necessarily the
    ''' box whose context menu was opened; failures are ignored.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        Try
            oField.Undo()
        Catch : End Try
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        Try
            oField.Cut()
        Catch : End Try
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        Try
            oField.Copy()
        Catch : End Try
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        Try
            oField.Paste()
        Catch : End Try
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' With no target box yet, the assignment fails and Resume Next turns the command into a
        ' no-op.
        On Error Resume Next

        oField.SelectedText = String.Empty
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        Try
            oField.SelectAll()
        Catch : End Try
    End Sub

#End Region

    ''' <summary>
    ''' Opens the constants inserter for this event. GetConstants receives the form itself, so the
    ''' inserter works on the form rather than on a single box.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        On Error Resume Next

        Dim oInsert As New frmInserter(Me.m_eventID)

        oInsert.m_EventBased = Me.m_eventBased

        oInsert.GetConstants(Me, Nothing)

    End Sub

    ''' <summary>
    ''' Replaces the current selection in the target box with the database field picked for this
    ''' event, or inserts it at the caret.
    ''' </summary>
    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next

        Dim oData As New frmDataItems

        oData.m_EventID = Me.m_eventID()

        oField.SelectedText = oData._GetDataItem(Me.m_eventID)

    End Sub

    ''' <summary>
    ''' Any mouse button on the insert button opens the standalone Insert menu at the click point.
    ''' </summary>
    Private Sub cmdInsert_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdInsert.MouseUp
        mnuSubInsert.Show(cmdInsert, New Point(e.X, e.Y))
    End Sub

    ''' <summary>
    ''' The standalone Insert menu's items reuse the context-menu handlers so both paths behave the
    ''' same.
    ''' </summary>
    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        MenuItem2_Click(sender, e)
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        mnuDatabase_Click(sender, e)
    End Sub

    Private Sub cmdInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsert.Click

    End Sub

#Region "Default Message/Sig/Ssubject/Attachments"
    ''' <summary>
    ''' Inserts the stored default message text from the application folder; a missing file or no
    ''' target box is silently ignored.
    ''' </summary>
    Private Sub mnuMsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuMsg.Click
        Try
            oField.SelectedText = ReadTextFromFile(sAppPath & "defmsg.briletec")
        Catch : End Try
    End Sub

    Private Sub mnuSig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSig.Click
        Try
            oField.SelectedText = ReadTextFromFile(sAppPath & "defsig.briletec")
        Catch : End Try
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Try
            oField.SelectedText = ReadTextFromFile(sAppPath & "defmsg.briletec")
        Catch : End Try
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Try
            oField.SelectedText = ReadTextFromFile(sAppPath & "defsig.briletec")
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Attachments need edition 2 or higher. Below that, any entry, including one loaded by
    ''' EditTask, is wiped and the upgrade prompt is shown.
    ''' </summary>
    Private Sub txtAttach_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAttach.TextChanged
        If gnEdition < 2 Then
            _NeedUpgrade(gEdition.SILVER)
            txtAttach.Text = String.Empty
            Return
        End If
    End Sub

    ''' <summary>
    ''' Cc and Bcc need edition 5 or higher. Loading saved values on a lower edition blanks them
    ''' too, so a later save stores empty strings.
    ''' </summary>
    Private Sub txtCC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCC.TextChanged
        If gnEdition < 5 Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            txtCC.Text = String.Empty
            Return
        End If
    End Sub
    Private Sub txtBcc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBcc.TextChanged
        If gnEdition < 5 Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            txtBcc.Text = String.Empty
            Return
        End If
    End Sub

    ''' <summary>
    ''' Inserts the default subject read from the registry value DefSubject at the caret in the
    ''' target box.
    ''' </summary>
    Private Sub mnuDefSubject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefSubject.Click

        Dim oUI As New clsMarsUI
        Dim sValue As String

        sValue = oUI.ReadRegistry("DefSubject", "", False, "")

        If oField Is Nothing Then Return

        oField.SelectedText = sValue
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        Dim oUI As New clsMarsUI
        Dim sValue As String

        sValue = oUI.ReadRegistry("DefSubject", "", False, "")

        If oField Is Nothing Then Return

        oField.SelectedText = sValue
    End Sub
#End Region

    ''' <summary>
    ''' Runs a modal spell check over whichever box is the current target.
    ''' </summary>
    Private Sub mnuSpell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSpell.Click
        With Speller
            .TextBoxBaseToCheck = oField
            .Modal = True
            .ModalOwner = Me
            .Check()
        End With
    End Sub

    ''' <summary>
    ''' Serves both the context-menu and standalone-menu Default Attachment items, inserting the
    ''' registry value DefAttach.
    ''' </summary>
    Private Sub mnuAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAttach.Click, MenuItem13.Click
        Dim oUI As New clsMarsUI
        Dim sValue As String

        sValue = oUI.ReadRegistry("DefAttach", "", False, "")

        If oField Is Nothing Then Return

        oField.SelectedText = sValue
    End Sub

    Private Sub cmdTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTo.Click

    End Sub

    ''' <summary>
    ''' The attachment box becomes the insert target only on edition 5 or higher. Lower editions
    ''' leave the previous target in place.
    ''' </summary>
    Private Sub txtAttach_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAttach.GotFocus
        If gnEdition >= 5 Then
            oField = txtAttach
        End If
    End Sub

    ''' <summary>
    ''' Unlike the Insert submenu handler, this also sets the inserter's event ID before fetching
    ''' constants.
    ''' </summary>
    Private Sub mnuConstants_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConstants.Click
        Dim oInsert As New frmInserter(Me.m_eventID)

        oInsert.m_EventBased = Me.m_eventBased
        oInsert.m_EventID = Me.m_eventID

        oInsert.GetConstants(Me, Nothing)

    End Sub

    ''' <summary>
    ''' Rebuilds the list each time it drops down, so servers added elsewhere appear. "Default"
    ''' always comes first, followed by each smtpname row.
    ''' </summary>
    Private Sub cmbSMTPServer_DropDown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSMTPServer.DropDown
        Dim SQL As String, oRs As ADODB.Recordset

        SQL = "SELECT * FROM SMTPServers"

        cmbSMTPServer.Items.Clear()
        cmbSMTPServer.Items.Add("Default")

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs Is Nothing Then Return

        Do While oRs.EOF = False
            cmbSMTPServer.Items.Add(oRs("smtpname").Value)

            oRs.MoveNext()
        Loop

        oRs.Close()

    End Sub

    ''' <summary>
    ''' Reuses the dialog to edit forwarding settings for one condition. It hides the task name,
    ''' which also turns off that check in cmdOK, loads any saved ForwardMailAttr row, and on OK
    ''' replaces it.
    ''' </summary>
    Public Sub AddForwardMail(Optional ByVal conditionID As Integer = 99999)
        cmbSMTPServer.Text = "Default"
        cmbMailFormat.SelectedIndex = 1

        Me.Label1.Visible = False
        Me.txtName.Visible = False
        Me.GroupBox1.Location = New Point(8, 7)
        Me.Text = "Forward Email"
        Me.Label3.Visible = False
        Me.cmbMailFormat.Visible = False
        ' Set after the HTML default above, so a new forward starts as TEXT; a saved row can still
        ' override it below.
        Me.cmbMailFormat.Text = "TEXT"

        Dim sCols As String
        Dim sVals As String
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oSmtpTip As New DevComponents.DotNetBar.SuperTooltipInfo
        oSmtpTip.HeaderText = "Forward Email"
        oSmtpTip.BodyText = "Modifying this field will replace the value in the originating mail"
        oSmtpTip.HeaderVisible = True

        ' The tooltip warns that a subject typed here replaces the original mail's subject.
        Me.SuperT.SetSuperTooltip(Me.txtSubject, oSmtpTip)


        SQL = "SELECT * FROM ForwardMailAttr WHERE ConditionID =" & conditionID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' A failed query leaves every field at its defaults.
        If oRs Is Nothing Then
            Application.DoEvents()
        ElseIf oRs.EOF = False Then
            Me.txtTo.Text = MarsCommon.IsNull(oRs("sendto").Value, "")
            Me.txtCC.Text = MarsCommon.IsNull(oRs("sendcc").Value, "")
            Me.txtBcc.Text = MarsCommon.IsNull(oRs("sendbcc").Value, "")
            Me.txtSubject.Text = MarsCommon.IsNull(oRs("mailsubject").Value, "")
            Me.txtMsg.Text = MarsCommon.IsNull(oRs("mailbody").Value, "")
            Me.txtAttach.Text = MarsCommon.IsNull(oRs("attachments").Value, "")
            Me.cmbMailFormat.Text = MarsCommon.IsNull(oRs("mailformat").Value, "TEXT")
            Me.cmbSMTPServer.Text = MarsCommon.IsNull(oRs("mailserver").Value, "Default")
            oRs.Close()
        Else
            oRs.Close()
        End If

        UserCancel = True
        Me.ShowDialog()

        If Me.UserCancel = True Then Return

        ' Deleting before inserting keeps at most one attribute row per condition; each save gets
        ' a fresh MailID.
        SQL = "DELETE FROM ForwardMailAttr WHERE ConditionID =" & conditionID

        clsMarsData.WriteData(SQL, True, False)

        sCols = "MailID,ConditionID,SendTo,SendCC,SendBCC,MailSubject,MailBody,Attachments,MailFormat,MailServer"

        ' Every text value goes through SQLPrepare here, whereas AddTask and EditTask double
        ' quotes inline.
        sVals = clsMarsData.CreateDataID("", "") & "," & _
            conditionID & ",'" & _
            SQLPrepare(Me.txtTo.Text) & "','" & _
            SQLPrepare(Me.txtCC.Text) & "','" & _
            SQLPrepare(Me.txtBcc.Text) & "','" & _
            SQLPrepare(Me.txtSubject.Text) & "','" & _
            SQLPrepare(Me.txtMsg.Text) & "','" & _
            SQLPrepare(Me.txtAttach.Text) & "','" & _
            SQLPrepare(Me.cmbMailFormat.Text) & "','" & _
            SQLPrepare(Me.cmbSMTPServer.Text) & "' "

        clsMarsData.DataItem.InsertData("ForwardMailAttr", sCols, sVals, True)

    End Sub
End Class
