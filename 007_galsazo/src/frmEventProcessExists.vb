Imports System.Data.OleDb
''' <summary>
''' Collects a named condition that tests whether a process is running or a window caption is
''' present, and writes it to the EventConditions table. Callers must set m_Type before the form
''' loads, because the Load handler fills cmbName from the running processes according to it. The
''' setter also fixes eventType, the text AddCondition stores as the condition type. AddCondition
''' and EditCondition each show the form modally and then read userCancel. Only btnOK_Click clears
''' that flag, and only after validation passes, so closing the form any other way saves nothing.
''' </summary>
Public Class frmEventProcessExists
    Dim conditionType As TYPES
    Dim conditionValue As Boolean
    Dim ep As New ErrorProvider
    Dim eventType As String
    ''' <summary>
    ''' Starts True so that any close other than a validated OK counts as a cancel.
    ''' </summary>
    Dim userCancel As Boolean = True
    Dim eventID As Integer
    Dim edit As Boolean = False
    Dim originalName As String = ""

    Public Enum TYPES
        PROCESS_EXISTS
        WINDOW_EXISTS
    End Enum
    Public Property m_Boolean() As Boolean
        Get
            ' Reads the combo rather than conditionValue, so any text except "FALSE", including
            ' empty text, yields True.
            If cmbValue.Text = "FALSE" Then
                Return False
            Else
                Return True
            End If
        End Get
        Set(ByVal Value As Boolean)
            conditionValue = Value
            ' True becomes "TRUE" and False becomes "FALSE", which match the two DropDownList
            ' items.
            cmbValue.Text = Value.ToString.ToUpper
        End Set
    End Property
    Public Property m_Type() As TYPES
        Get
            Return conditionType
        End Get
        Set(ByVal Value As TYPES)
            conditionType = Value

            Select Case Value
                Case TYPES.PROCESS_EXISTS
                    Me.Text = "Condition - Process Exists"
                    ' eventType is set only in this setter, and it is the string written to
                    ' ConditionType when a new condition is inserted.
                    eventType = "process exists"
                    Me.GroupBox1.Text = "Process Name"
                Case TYPES.WINDOW_EXISTS
                    Me.Text = "Condition - Window Exists"
                    eventType = "window is present"
                    Me.GroupBox1.Text = "Window Caption"
            End Select

            Me.Label4.Text = "If " & eventType & " ="
        End Set
    End Property

    Private Sub frmEventProcessExists_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)

        Dim oProc As Process

        Dim oCur As Cursor = Cursor.Current

        Try
            Cursor.Current = Cursors.WaitCursor

            Select Case m_Type
                Case TYPES.PROCESS_EXISTS
                    ' Adds one entry per process, so a program with several running instances
                    ' appears several times.
                    For Each oProc In Process.GetProcesses
                        Me.cmbName.Items.Add(oProc.ProcessName)
                    Next
                Case TYPES.WINDOW_EXISTS
                    For Each oProc In Process.GetProcesses
                        ' Only processes that have a non-empty main window title contribute a
                        ' caption.
                        Dim title As String = WindowTitles.MainWindowTitle(oProc)
                        If title.Length > 0 Then
                            Me.cmbName.Items.Add(title)
                        End If
                    Next
            End Select
        Finally
            Cursor.Current = oCur
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If cmbName.Text.Length = 0 Then
            If m_Type = TYPES.PROCESS_EXISTS Then
                Me.ep.SetError(Me.cmbName, "Please select the process name")
            Else
                Me.ep.SetError(Me.cmbName, "Please select the window caption")
            End If

            cmbName.Focus()
            Return
        End If

        ' Rejects a name already used by a condition of this event. When editing, the
        ' condition's own original name is accepted, so an edited condition can keep it.
        If clsMarsEvent.IsConditionDuplicate(eventID, txtName.Text) = True And (edit = False OrElse String.Compare(txtName.Text, originalName, True) <> 0) Then
            ep.SetError(txtName, "A condition with this name already exists")
            txtName.Focus()
            Return
        End If

        userCancel = False
        Me.Close()
    End Sub

    Private Sub cmbName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbName.SelectedIndexChanged
        Me.ep.SetError(Me.cmbName, "")
    End Sub

    Public Sub EditCondition(ByVal nConditionID As Integer)
        edit = True

        Dim oRs As ADODB.Recordset
        Dim SQL As String
        Dim sError As String

        SQL = "SELECT * FROM EventConditions WHERE ConditionID =" & nConditionID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            If oRs.EOF = False Then
                Me.txtName.Text = oRs("conditionname").Value
                originalName = Me.txtName.Text
                Me.cmbName.Text = oRs("searchcriteria").Value
                Me.m_Boolean = Convert.ToBoolean(oRs("returnvalue").Value)
                ' Taking eventID from the row lets the duplicate check in btnOK_Click use the
                ' condition's own event.
                Me.eventID = oRs("eventid").Value
            End If

            oRs.Close()
        End If

        Me.ShowDialog()

        ' The row was loaded before the dialog was shown, so on cancel the form is simply left
        ' unsaved.
        If userCancel = True Then Exit Sub

        ' ReturnValue is stored as an integer, with True as 1 and False as 0. Both text fields
        ' pass through SQLPrepare before being quoted.
        sError = "ConditionName = '" & MarsCommon.SQLPrepare(Me.txtName.Text) & "'," & _
        "ReturnValue = " & Convert.ToInt32(Me.m_Boolean) & "," & _
        "SearchCriteria = '" & MarsCommon.SQLPrepare(Me.cmbName.Text) & "' "

        SQL = "UPDATE EventConditions SET " & _
        sError & _
        " WHERE ConditionID = " & nConditionID

        clsMarsData.WriteData(SQL, True, False)
    End Sub
    Public Sub AddCondition(ByVal nEventID As Integer, ByVal nOrderID As Integer)
        eventID = nEventID
        Me.ShowDialog()

        If userCancel = True Then Exit Sub

        clsMarsUI.MainUI.BusyProgress(50, "Saving condition...", False)

        Dim sFields As String
        Dim sValues As String

        sFields = "ConditionID,EventID,ConditionName,ConditionType," & _
        "ReturnValue,SearchCriteria,OrderID"

        ' Values follow sFields order, and ConditionID comes from CreateDataID rather than from
        ' the caller.
        sValues = clsMarsData.CreateDataID("", "") & "," & nEventID & "," & _
        "'" & MarsCommon.SQLPrepare(Me.txtName.Text) & "','" & eventType & "'," & _
        Convert.ToInt32(Me.m_Boolean) & ",'" & MarsCommon.SQLPrepare(Me.cmbName.Text) & "'," & _
        nOrderID

        clsMarsData.DataItem.InsertData("EventConditions", sFields, sValues, True)

        ' Resets the busy indicator raised before the insert.
        clsMarsUI.MainUI.BusyProgress(100, "Ready", True)
    End Sub
End Class
