''' <summary>
''' Asks when a schedule's tasks run, BEFORE, AFTER or BOTH, and unless the choice is BEFORE,
''' whether they run after delivery or after production. It then writes the choice to the Tasks
''' table. SetTaskRunWhen loads the stored values for a given TaskID, or targets the highest TaskID
''' when none is passed. It shows the form modally and builds an UPDATE from the combo text and the
''' Tag of the checked option. The combo handler gates BEFORE and BOTH on the edition, and OK will
''' not close while nothing is chosen.
''' </summary>
Public Class frmTaskRunWhen
    Inherits System.Windows.Forms.Form

    Private Sub frmTaskRunWhen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    Private Sub cmbRunWhen_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRunWhen.SelectedIndexChanged
        If cmbRunWhen.Text = "BEFORE" Then
            If gnEdition < gEdition.ENTERPRISEPRO Then
                _NeedUpgrade(gEdition.ENTERPRISEPRO)
                ' Setting the text raises this handler again, and that run enables the options and
                ' clears the error.
                cmbRunWhen.Text = "AFTER"
                Return
            Else
                ' BEFORE has no after type, and the options are ignored when saving.
                Me.GroupBox2.Enabled = False
            End If
        ElseIf cmbRunWhen.Text = "BOTH" Then
            If gnEdition < gEdition.ENTERPRISEPRO Then
                _NeedUpgrade(gEdition.ENTERPRISEPRO)
                cmbRunWhen.Text = "AFTER"
                Return
            Else
                Me.GroupBox2.Enabled = True
            End If
        Else
            Me.GroupBox2.Enabled = True
        End If

        Me.ep.SetError(cmbRunWhen, "")
    End Sub

    Public Function SetTaskRunWhen(Optional ByVal nTaskID As Integer = 0) As String()
        Dim SQL As String
        Dim oData As clsMarsData = New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim RunWhen As String
        Dim strRunWhen() As String
        Dim AfterType As String

        ' The default of zero means no task was given.
        If nTaskID > 0 Then
            SQL = "SELECT RunWhen, AfterType FROM Tasks WHERE TaskID = " & nTaskID

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If Not oRs Is Nothing AndAlso oRs.EOF = False Then
                Me.cmbRunWhen.Text = IsNull(oRs("runwhen").Value, "")

                If Me.cmbRunWhen.Text <> "BEFORE" Then
                    ' Stored values match the option Tags; any other value leaves the designer
                    ' default, Delivery, checked.
                    Select Case IsNull(oRs("aftertype").Value, "")
                        Case "Delivery"
                            optDelivery.Checked = True
                        Case "Production"
                            optProduction.Checked = True
                    End Select
                End If

            End If

            If Not oRs Is Nothing Then oRs.Close()

        Else
            'get the last tasklist to be created
            SQL = "SELECT MAX(TaskID) FROM Tasks"

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If Not oRs Is Nothing AndAlso oRs.EOF = False Then
                ' Targets the newest task, so rows 3, 7 and 12 give 12.
                nTaskID = oRs(0).Value
            End If

            If Not oRs Is Nothing Then oRs.Close()
        End If

        Call oData.DisposeRecordset(oRs)

        ' Execution waits here until the form closes; only OK confirms the choice.
        If Me.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Return Nothing


        ReDim strRunWhen(1)

        If cmbRunWhen.Text = "BEFORE" Then
            strRunWhen(0) = "BEFORE"
            strRunWhen(1) = ""
        Else
            If Me.optDelivery.Checked = True Then
                AfterType = Me.optDelivery.Tag
            ElseIf Me.optProduction.Checked = True Then
                AfterType = Me.optProduction.Tag
            End If

            strRunWhen(0) = Me.cmbRunWhen.Text
            strRunWhen(1) = AfterType
        End If

        'update the database
        SQL = "RunWhen = '" & strRunWhen(0) & "'," & _
        "AfterType = '" & strRunWhen(1) & "'"

        ' AFTER with delivery on task 12 gives UPDATE Tasks SET RunWhen = 'AFTER',AfterType =
        ' 'Delivery' WHERE TaskID = 12.
        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL, True, False)

        Return strRunWhen
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' A new task starts with no selection, so this check makes the user pick one.
        If Me.cmbRunWhen.Text.Length = 0 Then
            Me.ep.SetError(Me.cmbRunWhen, "Please set when the task should run")
            cmbRunWhen.Focus()
            Return
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
End Class
