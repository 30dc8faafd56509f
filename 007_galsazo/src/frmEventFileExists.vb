''' <summary>
''' Shows a modal dialog for defining a condition that checks whether a file exists or has been
''' modified, then writes the result to the EventConditions table. AddCondition and EditCondition
''' are the entry points: each calls ShowDialog, which blocks until the form closes. Each then saves
''' only if btnOK_Click passed validation and cleared userCancel. Callers should set m_Type before
''' AddCondition, because the setter fills eventType, which becomes the stored ConditionType and the
''' prompt label.
''' </summary>
Public Class frmEventFileExists
    Dim conditionType As String
    Dim conditionValue As Boolean
    Dim ep As New ErrorProvider
    ''' <summary>
    ''' Starts True so that closing with Cancel or the window's close box discards the input; only a
    ''' successful OK sets it False.
    ''' </summary>
    Dim userCancel As Boolean = True
    Dim eventType As String
    Dim eventID As Integer
    ''' <summary>
    ''' Set by EditCondition so that the OK handler's duplicate-name check accepts the edited row's
    ''' own name.
    ''' </summary>
    Dim edit As Boolean = False
    Dim originalName As String = ""

    Enum TYPES
        FILE_EXISTS = 0
        FILE_MODIFIED = 1
    End Enum

    Public Property m_Boolean() As Boolean
        Get
            ' Any text other than "FALSE", including no selection at all, reads as True.
            If cmbValue.Text = "FALSE" Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal value As Boolean)
            conditionValue = value
            ' Boolean.ToString gives "True" or "False", and upper-casing it matches the combo
            ' items "TRUE" and "FALSE".
            cmbValue.Text = value.ToString.ToUpper
        End Set
    End Property

    Public Property m_Type() As TYPES
        Get
            Return conditionType
        End Get
        Set(ByVal Value As TYPES)
            conditionType = Value
            Select Case Value
                Case TYPES.FILE_EXISTS
                    Me.Text = "Condition - File Exists"
                    eventType = "file exists"
                Case TYPES.FILE_MODIFIED
                    Me.Text = "Condition - File has been modified"
                    eventType = "file has been modified"
            End Select

            ' If m_Type was never set, eventType is still Nothing and the label becomes "If  =".
            Me.Label4.Text = "If " & eventType & " ="
        End Set
    End Property

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim ofd As SaveFileDialog = New SaveFileDialog

        With ofd
            .Title = "Please select the file..."
            ' A save dialog with both checks turned off lets the user name a file that does not
            ' exist yet, which an exists condition may be waiting for.
            .CheckFileExists = False
            .OverwritePrompt = False
        End With

        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Me.txtFilePath.Text = ofd.FileName
        End If
    End Sub

    Private Sub frmEventFileExists_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Checks run in order, so only the first failing field gets an error marker and focus.
        If Me.txtFilePath.Text.Length = 0 Then
            ep.SetError(txtFilePath, "Please select the file")
            txtFilePath.Focus()
            Exit Sub
        ElseIf Me.txtName.Text.Length = 0 Then
            ep.SetError(txtName, "Please enter a name for this condition")
            txtName.Focus()
            Exit Sub
        ElseIf clsMarsEvent.IsConditionDuplicate(eventID, txtName.Text) = True And (edit = False OrElse Not String.Equals(txtName.Text, originalName, StringComparison.OrdinalIgnoreCase)) Then
            ep.SetError(txtName, "A condition with this name already exists")
            txtName.Focus()
            Exit Sub
        End If

        userCancel = False
        Me.Close()
    End Sub

    Private Sub txtFilePath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFilePath.TextChanged
        ' Typing clears the path error set by btnOK_Click.
        ep.SetError(txtFilePath, "")
    End Sub

    Public Sub EditCondition(ByVal nConditionID As Integer)
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim sCols As String

        edit = True
        SQL = "SELECT * FROM EventConditions WHERE ConditionID =" & nConditionID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs IsNot Nothing Then
            If oRs.EOF = False Then

                Me.txtName.Text = oRs("conditionname").Value
                originalName = Me.txtName.Text
                Me.txtFilePath.Text = oRs("filepath").Value
                ' The stored 0 or 1 converts to False or True, and the m_Boolean setter selects
                ' the matching combo item.
                Me.m_Boolean = Convert.ToBoolean(oRs("returnvalue").Value)
                Me.eventID = oRs("eventid").Value
            End If

            oRs.Close()
        End If

        Me.ShowDialog()

        If userCancel = True Then Exit Sub

        sCols = "ConditionName = '" & SQLPrepare(txtName.Text) & "'," & _
        "ReturnValue = " & Convert.ToInt32(m_Boolean) & "," & _
        "FilePath = '" & SQLPrepare(txtFilePath.Text) & "' "

        SQL = "UPDATE EventConditions SET " & sCols & " WHERE ConditionID = " & nConditionID

        clsMarsData.WriteData(SQL, True, False)

    End Sub


    Public Sub AddCondition(ByVal nEventID As Integer, ByVal nOrderID As Integer)
        Dim sCols As String
        Dim sVals As String
        Dim val As String

        Me.eventID = nEventID

        Me.ShowDialog()

        If userCancel = True Then Exit Sub

        clsMarsUI.MainUI.BusyProgress(50, "Saving condition...", False)

        ' KeyColumn holds a baseline time. For a modified condition it is the file's current
        ' last-write time; for a missing file this is the value FileInfo reports for one.
        ' Otherwise it is the time of saving.
        If m_Type = TYPES.FILE_MODIFIED Then
            Dim oInfo As IO.FileInfo = New IO.FileInfo(Me.txtFilePath.Text)

            val = ConDateTime(oInfo.LastWriteTime)
        Else
            val = ConDateTime(Now)
        End If

        sCols = "ConditionID,EventID,ConditionName,ConditionType,ReturnValue,KeyColumn,FilePath,OrderID"

        sVals = clsMarsData.CreateDataID("", "") & "," & _
        nEventID & ",'" & _
        SQLPrepare(txtName.Text) & "','" & _
        eventType & "'," & _
        Convert.ToInt32(m_Boolean) & ",'" & _
        val & "','" & _
        SQLPrepare(txtFilePath.Text) & "'," & _
        nOrderID

        clsMarsData.DataItem.InsertData("EventConditions", sCols, sVals, True)

        clsMarsUI.MainUI.BusyProgress(100, "Ready", True)

    End Sub
End Class
