''' <summary>
''' Chooses when an event-based schedule runs its custom tasks against its schedules: AFTER (the
''' default), BEFORE or BOTH, the values clsMarsEvent.ProcessSchedules reads from ExecutionFlow.
''' </summary>
Public Class ucExecutionPath
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Windows Forms treats radio buttons that share a container as one group, so checking any one
    ''' of these three unchecks the other two.
    ''' </summary>
    Dim optAfter As New RadioButton
    Dim optBefore As New RadioButton
    Dim optBoth As New RadioButton

    ''' <summary>
    ''' Stacks the buttons 24 pixels apart from y = 4, at 4, 28 and 52, each 22 high so they don't
    ''' overlap. AFTER is checked here so the getter already returns a value before anything is set.
    ''' </summary>
    Public Sub New()
        Dim nTop As Integer = 4

        optAfter.Text = "Run the tasks after the schedules"
        optBefore.Text = "Run the tasks before the schedules"
        optBoth.Text = "Run the tasks before and after the schedules"

        For Each opt As RadioButton In New RadioButton() {optAfter, optBefore, optBoth}
            opt.SetBounds(8, nTop, 300, 22)
            Me.Controls.Add(opt)
            nTop += 24
        Next

        optAfter.Checked = True
    End Sub

    Public Property m_ExecutionFlow() As String
        Get
            If optBefore.Checked Then
                Return "BEFORE"
            ElseIf optBoth.Checked Then
                Return "BOTH"
            Else
                Return "AFTER"
            End If
        End Get
        Set(ByVal value As String)
            ' The match ignores case, so "both" selects BOTH, and any other text selects AFTER.
            ' The value must not be Nothing, because ToUpper is called on it.
            Select Case value.ToUpper
                Case "BEFORE"
                    optBefore.Checked = True
                Case "BOTH"
                    optBoth.Checked = True
                Case Else
                    optAfter.Checked = True
            End Select
        End Set
    End Property
End Class
