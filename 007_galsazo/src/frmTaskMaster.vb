''' <summary>
''' Base form of the task editors. The editors that inherit it use only Form members; the small
''' editors added beside it (program, pause, web browse, SQL script, delete key, move folder,
''' unzip) lay out their fields with AddField and keep their Tasks row through ShowTask/SaveTask.
''' </summary>
Public Class frmTaskMaster
    Inherits System.Windows.Forms.Form

    Private txtTaskName As TextBox
    Private UserCancel As Boolean = True
    Private nTop As Integer = 12

    ''' <summary>
    ''' Adds a captioned field below the last one.
    ''' </summary>
    Protected Function AddField(ByVal sCaption As String, ByVal oControl As Control) As Control
        Dim lbl As New Label

        lbl.Text = sCaption
        lbl.SetBounds(12, nTop + 3, 110, 20)
        oControl.SetBounds(125, nTop, 280, 21)
        Me.Controls.Add(lbl)
        Me.Controls.Add(oControl)
        nTop += 28

        Return oControl
    End Function

    ''' <summary>
    ''' Loads the task's row (FillFields puts it into the editor's fields), shows the dialog and
    ''' returns the Tasks row to write, or Nothing when the user cancelled. A new row gets its
    ''' TaskID, ScheduleID, TaskType and OrderID here; txtName is the editor's task name field.
    ''' </summary>
    Protected Function ShowTask(ByVal txtName As TextBox, ByVal nTaskID As Integer, ByVal ScheduleID As Integer, ByVal sTaskType As String) As ADODB.Recordset
        Dim oRs As New ADODB.Recordset
        Dim cmdOK As New Button
        Dim cmdCancel As New Button

        txtTaskName = txtName
        cmdOK.Text = "&OK"
        cmdCancel.Text = "&Cancel"
        cmdOK.SetBounds(245, nTop + 8, 75, 23)
        cmdCancel.SetBounds(330, nTop + 8, 75, 23)
        cmdCancel.DialogResult = DialogResult.Cancel
        AddHandler cmdOK.Click, AddressOf cmdOK_Click
        Me.Controls.Add(cmdOK)
        Me.Controls.Add(cmdCancel)
        Me.AcceptButton = cmdOK
        Me.CancelButton = cmdCancel
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(420, nTop + 42)

        oRs.Open("SELECT * FROM Tasks WHERE TaskID = " & nTaskID, gCon, ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If oRs.EOF = False Then
            txtName.Text = IsNull(oRs("taskname").Value, "")
            FillFields(oRs)
        End If

        FormatForWinXP(Me)
        Me.ShowDialog()

        If UserCancel = True Then
            oRs.Close()
            Return Nothing
        End If

        If oRs.EOF = True Then
            oRs.AddNew()
            oRs("TaskID").Value = nTaskID
            oRs("ScheduleID").Value = ScheduleID
            oRs("TaskType").Value = sTaskType
            oRs("OrderID").Value = New clsMarsTask().GetOrderID(ScheduleID)
        End If

        oRs("TaskName").Value = txtName.Text

        Return oRs
    End Function

    ''' <summary>
    ''' Writes the row and opens frmTaskRunWhen for the task when ShowAfter is True.
    ''' </summary>
    Protected Sub SaveTask(ByVal oRs As ADODB.Recordset, ByVal ShowAfter As Boolean)
        Dim nTaskID As Integer = oRs("TaskID").Value

        oRs.Update()
        oRs.Close()

        If ShowAfter = True Then
            Dim oRunWhen As New frmTaskRunWhen

            oRunWhen.SetTaskRunWhen(nTaskID)
        End If
    End Sub

    ''' <summary>
    ''' The editor puts a stored row into its fields.
    ''' </summary>
    Protected Overridable Sub FillFields(ByVal oRs As ADODB.Recordset)
    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        If txtTaskName.Text.Length = 0 Then
            MessageBox.Show("Please provide the name for the task", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtTaskName.Focus()
            Return
        End If

        UserCancel = False
        Me.Close()
    End Sub
End Class
