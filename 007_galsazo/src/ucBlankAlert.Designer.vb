Partial Public Class ucBlankAlert
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents grpBlank As System.Windows.Forms.GroupBox
    Friend WithEvents grpBlankAlert As System.Windows.Forms.GroupBox
    Friend WithEvents txtAlertTo As System.Windows.Forms.TextBox
    Friend WithEvents cmdAlertTo As System.Windows.Forms.Button
    Friend WithEvents txtBlankMsg As System.Windows.Forms.TextBox
    Friend WithEvents optAlert As System.Windows.Forms.RadioButton
    Friend WithEvents optAlertandReport As System.Windows.Forms.RadioButton
    Friend WithEvents optIgnore As System.Windows.Forms.RadioButton
    Friend WithEvents mnuContacts As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuMAPI As System.Windows.Forms.MenuItem
    Friend WithEvents mnuMARS As System.Windows.Forms.MenuItem
    Friend WithEvents chkBlankReport As System.Windows.Forms.CheckBox
    Friend WithEvents mnuInserter As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuUndo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCut As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPaste As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSelectAll As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDatabase As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuDefMsg As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSubInsert As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem15 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents cmdInsert As System.Windows.Forms.Button
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
    Friend WithEvents Speller As Keyoti.RapidSpell.RapidSpellDialog
    Friend WithEvents txtSubject As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ucBlankAlert))
        Me.grpBlank = New System.Windows.Forms.GroupBox
        Me.grpBlankAlert = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdInsert = New System.Windows.Forms.Button
        Me.txtAlertTo = New System.Windows.Forms.TextBox
        Me.cmdAlertTo = New System.Windows.Forms.Button
        Me.txtBlankMsg = New System.Windows.Forms.TextBox
        Me.mnuInserter = New System.Windows.Forms.ContextMenu
        Me.mnuUndo = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuCut = New System.Windows.Forms.MenuItem
        Me.mnuCopy = New System.Windows.Forms.MenuItem
        Me.mnuPaste = New System.Windows.Forms.MenuItem
        Me.mnuDelete = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuSelectAll = New System.Windows.Forms.MenuItem
        Me.MenuItem7 = New System.Windows.Forms.MenuItem
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuDatabase = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.mnuDefMsg = New System.Windows.Forms.MenuItem
        Me.MenuItem10 = New System.Windows.Forms.MenuItem
        Me.MenuItem11 = New System.Windows.Forms.MenuItem
        Me.txtSubject = New System.Windows.Forms.TextBox
        Me.optAlert = New System.Windows.Forms.RadioButton
        Me.optAlertandReport = New System.Windows.Forms.RadioButton
        Me.optIgnore = New System.Windows.Forms.RadioButton
        Me.mnuContacts = New System.Windows.Forms.ContextMenu
        Me.mnuMAPI = New System.Windows.Forms.MenuItem
        Me.mnuMARS = New System.Windows.Forms.MenuItem
        Me.chkBlankReport = New System.Windows.Forms.CheckBox
        Me.mnuSubInsert = New System.Windows.Forms.ContextMenu
        Me.MenuItem15 = New System.Windows.Forms.MenuItem
        Me.MenuItem16 = New System.Windows.Forms.MenuItem
        Me.MenuItem17 = New System.Windows.Forms.MenuItem
        Me.MenuItem18 = New System.Windows.Forms.MenuItem
        Me.MenuItem8 = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.Speller = New Keyoti.RapidSpell.RapidSpellDialog
        Me.grpBlank.SuspendLayout()
        Me.grpBlankAlert.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpBlank
        '
        Me.grpBlank.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.grpBlank.Controls.Add(Me.grpBlankAlert)
        Me.grpBlank.Controls.Add(Me.optAlert)
        Me.grpBlank.Controls.Add(Me.optAlertandReport)
        Me.grpBlank.Controls.Add(Me.optIgnore)
        Me.grpBlank.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.grpBlank.Location = New System.Drawing.Point(0, 24)
        Me.grpBlank.Name = "grpBlank"
        Me.grpBlank.Size = New System.Drawing.Size(472, 304)
        Me.grpBlank.TabIndex = 1
        Me.grpBlank.TabStop = False
        Me.grpBlank.Visible = False
        '
        'grpBlankAlert
        '
        Me.grpBlankAlert.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.grpBlankAlert.Controls.Add(Me.Label1)
        Me.grpBlankAlert.Controls.Add(Me.cmdInsert)
        Me.grpBlankAlert.Controls.Add(Me.txtAlertTo)
        Me.grpBlankAlert.Controls.Add(Me.cmdAlertTo)
        Me.grpBlankAlert.Controls.Add(Me.txtBlankMsg)
        Me.grpBlankAlert.Controls.Add(Me.txtSubject)
        Me.grpBlankAlert.Location = New System.Drawing.Point(8, 35)
        Me.grpBlankAlert.Name = "grpBlankAlert"
        Me.grpBlankAlert.Size = New System.Drawing.Size(456, 261)
        Me.grpBlankAlert.TabIndex = 1
        Me.grpBlankAlert.TabStop = False
        '
        'Label1
        '
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(8, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Subject"
        '
        'cmdInsert
        '
        Me.cmdInsert.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInsert.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdInsert.Image = CType(resources.GetObject("cmdInsert.Image"), System.Drawing.Image)
        Me.cmdInsert.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdInsert.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdInsert.Location = New System.Drawing.Point(408, 232)
        Me.cmdInsert.Name = "cmdInsert"
        Me.cmdInsert.Size = New System.Drawing.Size(24, 23)
        Me.cmdInsert.TabIndex = 26
        Me.cmdInsert.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdInsert.Visible = False
        '
        'txtAlertTo
        '
        Me.txtAlertTo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAlertTo.ForeColor = System.Drawing.Color.Blue
        Me.txtAlertTo.Location = New System.Drawing.Point(64, 17)
        Me.txtAlertTo.Name = "txtAlertTo"
        Me.txtAlertTo.Size = New System.Drawing.Size(368, 21)
        Me.txtAlertTo.TabIndex = 1
        Me.txtAlertTo.Text = ""
        '
        'cmdAlertTo
        '
        Me.cmdAlertTo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdAlertTo.Image = CType(resources.GetObject("cmdAlertTo.Image"), System.Drawing.Image)
        Me.cmdAlertTo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAlertTo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.cmdAlertTo.Location = New System.Drawing.Point(8, 16)
        Me.cmdAlertTo.Name = "cmdAlertTo"
        Me.cmdAlertTo.Size = New System.Drawing.Size(48, 21)
        Me.cmdAlertTo.TabIndex = 0
        Me.cmdAlertTo.Text = "To..."
        Me.cmdAlertTo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBlankMsg
        '
        Me.txtBlankMsg.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or (System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right)), System.Windows.Forms.AnchorStyles)
        Me.txtBlankMsg.ContextMenu = Me.mnuInserter
        Me.txtBlankMsg.ForeColor = System.Drawing.Color.Blue
        Me.txtBlankMsg.Location = New System.Drawing.Point(8, 67)
        Me.txtBlankMsg.Multiline = True
        Me.txtBlankMsg.Name = "txtBlankMsg"
        Me.txtBlankMsg.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBlankMsg.Size = New System.Drawing.Size(424, 186)
        Me.txtBlankMsg.TabIndex = 4
        Me.txtBlankMsg.Tag = "memo"
        Me.txtBlankMsg.Text = ""
        '
        'mnuInserter
        '
        Me.mnuInserter.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuUndo, Me.MenuItem3, Me.mnuCut, Me.mnuCopy, Me.mnuPaste, Me.mnuDelete, Me.MenuItem6, Me.mnuSelectAll, Me.MenuItem7, Me.MenuItem1, Me.MenuItem10, Me.MenuItem11})
        Me.mnuInserter.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'mnuUndo
        '
        Me.mnuUndo.Index = 0
        Me.mnuUndo.Text = "Undo"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 1
        Me.MenuItem3.Text = "-"
        '
        'mnuCut
        '
        Me.mnuCut.Index = 2
        Me.mnuCut.Text = "Cut"
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 3
        Me.mnuCopy.Text = "Copy"
        '
        'mnuPaste
        '
        Me.mnuPaste.Index = 4
        Me.mnuPaste.Text = "Paste"
        '
        'mnuDelete
        '
        Me.mnuDelete.Index = 5
        Me.mnuDelete.Text = "Delete"
        '
        'MenuItem6
        '
        Me.MenuItem6.Index = 6
        Me.MenuItem6.Text = "-"
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Index = 7
        Me.mnuSelectAll.Text = "Select All"
        '
        'MenuItem7
        '
        Me.MenuItem7.Index = 8
        Me.MenuItem7.Text = "-"
        '
        'MenuItem1
        '
        Me.MenuItem1.Index = 9
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem2, Me.MenuItem4, Me.mnuDatabase, Me.MenuItem5, Me.mnuDefMsg})
        Me.MenuItem1.Text = "Insert"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 0
        Me.MenuItem2.Text = "Constants"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 1
        Me.MenuItem4.Text = "-"
        '
        'mnuDatabase
        '
        Me.mnuDatabase.Index = 2
        Me.mnuDatabase.Text = "Database Field"
        '
        'MenuItem5
        '
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "-"
        '
        'mnuDefMsg
        '
        Me.mnuDefMsg.Index = 4
        Me.mnuDefMsg.Text = "Default Message"
        '
        'MenuItem10
        '
        Me.MenuItem10.Index = 10
        Me.MenuItem10.Text = "-"
        '
        'MenuItem11
        '
        Me.MenuItem11.Index = 11
        Me.MenuItem11.Text = "Spell Check"
        '
        'txtSubject
        '
        Me.txtSubject.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSubject.ContextMenu = Me.mnuInserter
        Me.txtSubject.ForeColor = System.Drawing.Color.Blue
        Me.txtSubject.Location = New System.Drawing.Point(64, 43)
        Me.txtSubject.Name = "txtSubject"
        Me.txtSubject.Size = New System.Drawing.Size(368, 21)
        Me.txtSubject.TabIndex = 3
        Me.txtSubject.Tag = "memo"
        Me.txtSubject.Text = ""
        '
        'optAlert
        '
        Me.optAlert.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAlert.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optAlert.Location = New System.Drawing.Point(8, 8)
        Me.optAlert.Name = "optAlert"
        Me.optAlert.Size = New System.Drawing.Size(88, 24)
        Me.optAlert.TabIndex = 0
        Me.optAlert.Text = "Send an alert"
        '
        'optAlertandReport
        '
        Me.optAlertandReport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optAlertandReport.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optAlertandReport.Location = New System.Drawing.Point(104, 8)
        Me.optAlertandReport.Name = "optAlertandReport"
        Me.optAlertandReport.Size = New System.Drawing.Size(160, 24)
        Me.optAlertandReport.TabIndex = 1
        Me.optAlertandReport.Text = "Send an alert and the report"
        '
        'optIgnore
        '
        Me.optIgnore.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.optIgnore.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.optIgnore.Location = New System.Drawing.Point(272, 8)
        Me.optIgnore.Name = "optIgnore"
        Me.optIgnore.Size = New System.Drawing.Size(112, 24)
        Me.optIgnore.TabIndex = 2
        Me.optIgnore.Text = "Ignore the report"
        '
        'mnuContacts
        '
        Me.mnuContacts.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuMAPI, Me.mnuMARS})
        Me.mnuContacts.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'mnuMAPI
        '
        Me.mnuMAPI.Index = 0
        Me.mnuMAPI.Text = "MAPI Address Book"
        '
        'mnuMARS
        '
        Me.mnuMARS.Index = 1
        Me.mnuMARS.Text = "BRILETEC Address Book"
        '
        'chkBlankReport
        '
        Me.chkBlankReport.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.chkBlankReport.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.chkBlankReport.Location = New System.Drawing.Point(0, 0)
        Me.chkBlankReport.Name = "chkBlankReport"
        Me.chkBlankReport.Size = New System.Drawing.Size(232, 24)
        Me.chkBlankReport.TabIndex = 0
        Me.chkBlankReport.Text = "Perform checks for blank report"
        '
        'mnuSubInsert
        '
        Me.mnuSubInsert.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem15})
        Me.mnuSubInsert.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'MenuItem15
        '
        Me.MenuItem15.Index = 0
        Me.MenuItem15.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem16, Me.MenuItem17, Me.MenuItem18, Me.MenuItem8, Me.MenuItem9})
        Me.MenuItem15.Text = "Insert"
        '
        'MenuItem16
        '
        Me.MenuItem16.Index = 0
        Me.MenuItem16.Text = "Constants"
        '
        'MenuItem17
        '
        Me.MenuItem17.Index = 1
        Me.MenuItem17.Text = "-"
        '
        'MenuItem18
        '
        Me.MenuItem18.Index = 2
        Me.MenuItem18.Text = "Database Field"
        '
        'MenuItem8
        '
        Me.MenuItem8.Index = 3
        Me.MenuItem8.Text = "-"
        '
        'MenuItem9
        '
        Me.MenuItem9.Index = 4
        Me.MenuItem9.Text = "Default Message"
        '
        'Speller
        '
        Me.Speller.AlwaysShowDialog = False
        Me.Speller.CheckCompoundWords = False
        Me.Speller.ConsiderationRange = 80
        Me.Speller.DictFilePath = Nothing
        Me.Speller.GUILanguage = Keyoti.RapidSpell.LanguageType.English
        Me.Speller.Icon = CType(resources.GetObject("Speller.Icon"), System.Drawing.Icon)
        Me.Speller.IgnoreCapitalizedWords = False
        Me.Speller.IgnoreWordsWithDigits = True
        Me.Speller.IgnoreXML = False
        Me.Speller.IncludeUserDictionaryInSuggestions = False
        Me.Speller.LanguageParser = Keyoti.RapidSpell.LanguageType.English
        Me.Speller.Location = New System.Drawing.Point(300, 200)
        Me.Speller.LookIntoHyphenatedText = True
        Me.Speller.MdiParent = Nothing
        Me.Speller.MinimizeBox = True
        Me.Speller.Modal = False
        Me.Speller.ModalOwner = Nothing
        Me.Speller.Parent = Nothing
        Me.Speller.QueryTextBoxMultiline = True
        Me.Speller.SeparateHyphenWords = False
        Me.Speller.ShowFinishedBoxAtEnd = True
        Me.Speller.ShowInTaskbar = False
        Me.Speller.SuggestionsMethod = Keyoti.RapidSpell.SuggestionsMethodType.HashingSuggestions
        Me.Speller.SuggestSplitWords = True
        Me.Speller.TextBoxBaseToCheck = Nothing
        Me.Speller.Texts.AddButtonText = "Add"
        Me.Speller.Texts.CancelButtonText = "Cancel"
        Me.Speller.Texts.ChangeAllButtonText = "Change All"
        Me.Speller.Texts.ChangeButtonText = "Change"
        Me.Speller.Texts.CheckCompletePopUpText = "The spelling check is complete."
        Me.Speller.Texts.CheckCompletePopUpTitle = "Spelling"
        Me.Speller.Texts.CheckingSpellingText = "Checking Document..."
        Me.Speller.Texts.DialogTitleText = "Spelling"
        Me.Speller.Texts.FindingSuggestionsLabelText = "Finding Suggestions..."
        Me.Speller.Texts.FindSuggestionsLabelText = "Find Suggestions?"
        Me.Speller.Texts.FinishedCheckingSelectionPopUpText = "Finished checking selection, would you like to check the rest of the text?"
        Me.Speller.Texts.FinishedCheckingSelectionPopUpTitle = "Finished Checking Selection"
        Me.Speller.Texts.IgnoreAllButtonText = "Ignore All"
        Me.Speller.Texts.IgnoreButtonText = "Ignore"
        Me.Speller.Texts.InDictionaryLabelText = "In Dictionary:"
        Me.Speller.Texts.NoSuggestionsText = "No Suggestions."
        Me.Speller.Texts.NotInDictionaryLabelText = "Not In Dictionary:"
        Me.Speller.Texts.RemoveDuplicateWordText = "Remove duplicate word"
        Me.Speller.Texts.ResumeButtonText = "Resume"
        Me.Speller.Texts.SuggestionsLabelText = "Suggestions:"
        Me.Speller.ThirdPartyTextComponentToCheck = Nothing
        Me.Speller.TopLevel = True
        Me.Speller.TopMost = False
        Me.Speller.UserDictionaryFile = Nothing
        Me.Speller.WarnDuplicates = True
        '
        'ucBlankAlert
        '
        Me.Controls.Add(Me.chkBlankReport)
        Me.Controls.Add(Me.grpBlank)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Name = "ucBlankAlert"
        Me.Size = New System.Drawing.Size(472, 328)
        Me.grpBlank.ResumeLayout(False)
        Me.grpBlankAlert.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
