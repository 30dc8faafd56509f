''' <summary>
''' Collects a condition type and a TRUE/FALSE value, then hands both, along with the event and
''' order IDs, to the editor form that matches the chosen type.
''' </summary>
Public Class frmEventSelector

    ''' <summary>
    ''' Gives True only when cmbValue reads exactly "TRUE"; any other text gives False, though
    ''' btnProceed_Click rejects an empty value before this is read.
    ''' </summary>
    Private ReadOnly Property m_Boolean() As Boolean
        Get
            If cmbValue.Text = "TRUE" Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Private ep As New ErrorProvider
    ''' <summary>
    ''' If callers never set m_EventID or m_OrderID, these defaults of 99999 and 0 are passed
    ''' unchanged to AddCondition.
    ''' </summary>
    Dim nEventID As Integer = 99999
    Dim nOrderID As Integer = 0

    WriteOnly Property m_EventID() As Integer
        Set(ByVal value As Integer)
            nEventID = value
        End Set
    End Property

    WriteOnly Property m_OrderID() As Integer
        Set(ByVal value As Integer)
            nOrderID = value
        End Set
    End Property

    Private Sub btnProceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProceed.Click
        ' The type is checked before the value, so only one error icon appears per click; the
        ' handler exits without opening an editor.
        If cmbType.Text.Length = 0 Then
            ep.SetError(cmbType, "Please select the condition before proceeding")
            cmbType.Focus()
            Exit Sub
        ElseIf cmbValue.Text.Length = 0 Then
            ep.SetError(cmbValue, "Please specify the return value")
            cmbValue.Focus()
            Exit Sub
        End If

        ' Cases match the exact item text in cmbType, so a designer item with no matching Case
        ' falls through and nothing happens.
        Select Case cmbType.Text
            Case "Database record exists"
                Dim oRvw As New frmEventDatabaseExists
                oRvw.m_Type = frmEventDatabaseExists.TYPES.DB_EXISTS
                oRvw.m_Boolean = m_Boolean
                ' The selector is closed before AddCondition is called, so the editor's
                ' AddCondition runs with this dialog already closed.
                Me.Close()
                oRvw.AddCondition(nEventID, nOrderID)

            Case "Database record has changed"
                Dim oRvw As New frmEventDatabaseExists
                oRvw.m_Type = frmEventDatabaseExists.TYPES.DB_MODIFIED
                oRvw.m_Boolean = m_Boolean
                Me.Close()
                oRvw.AddCondition(nEventID, nOrderID)
            Case "File exists"
                Dim oRvw As New frmEventFileExists
                oRvw.m_Type = frmEventFileExists.TYPES.FILE_EXISTS
                oRvw.m_Boolean = m_Boolean
                Me.Close()
                oRvw.AddCondition(nEventID, nOrderID)
            Case "File has been modified"
                Dim oRvw As New frmEventFileExists
                oRvw.m_Type = frmEventFileExists.TYPES.FILE_MODIFIED
                oRvw.m_Boolean = m_Boolean
                Me.Close()
                oRvw.AddCondition(nEventID, nOrderID)
            Case "Process exists"
                Dim oRvw As New frmEventProcessExists
                oRvw.m_Type = frmEventProcessExists.TYPES.PROCESS_EXISTS
                oRvw.m_Boolean = m_Boolean
                Me.Close()
                oRvw.AddCondition(nEventID, nOrderID)
            Case "Unread email is present"
                ' The email editor gets no m_Type, only the expected boolean.
                Dim oRvw As New frmEventEmailExists
                oRvw.m_Boolean = m_Boolean
                Me.Close()
                oRvw.AddCondition(nEventID, nOrderID)
            Case "Window is present"
                ' Window and process conditions share frmEventProcessExists and differ only by
                ' TYPES.
                Dim oRvw As New frmEventProcessExists
                oRvw.m_Type = frmEventProcessExists.TYPES.WINDOW_EXISTS
                oRvw.m_Boolean = m_Boolean
                Me.Close()
                oRvw.AddCondition(nEventID, nOrderID)
        End Select
    End Sub

    Private Sub frmEventSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        MarsGlobal.FormatForWinXP(Me)

    End Sub

    ''' <summary>
    ''' One handler serves both combos; sender is whichever box changed, so only that box's error is
    ''' cleared.
    ''' </summary>
    Private Sub cmbType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbType.SelectedIndexChanged, cmbValue.SelectedIndexChanged
        Dim box As ComboBox = CType(sender, ComboBox)
        ep.SetError(box, "")
    End Sub

    ''' <summary>
    ''' Cancel closes the dialog without creating any editor or condition.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
