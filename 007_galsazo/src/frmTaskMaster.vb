''' <summary>
''' Base form of the task editors. The editors that inherit it use only Form members; the small
''' dialogs built on it (frmTaskFields' editors, frmScheduleOptions) lay out their fields with
''' AddField and show them with ShowFields.
''' </summary>
Public Class frmTaskMaster
    Inherits System.Windows.Forms.Form

    Private txtRequired As TextBox
    Private UserCancel As Boolean = True
    Private nTop As Integer = 12
    Private nWidth As Integer = 420

    Public Sub New()
    End Sub

    ''' <summary>
    ''' nWidth is the dialog's client width: the fields and buttons end at its right edge.
    ''' </summary>
    Protected Sub New(ByVal nWidth As Integer)
        Me.nWidth = nWidth
    End Sub

    ''' <summary>
    ''' Adds a captioned field below the last one.
    ''' </summary>
    Protected Function AddField(ByVal sCaption As String, ByVal oControl As Control, Optional ByVal nHeight As Integer = 21) As Control
        Dim lbl As New Label

        lbl.Text = sCaption
        lbl.SetBounds(12, nTop + 3, 110, 20)
        oControl.SetBounds(125, nTop, nWidth - 140, nHeight)
        Me.Controls.Add(lbl)
        Me.Controls.Add(oControl)
        nTop += nHeight + 7

        Return oControl
    End Function

    ''' <summary>
    ''' Puts OK and Cancel below the fields and shows the dialog. Returns False when the user
    ''' cancelled, and then closes oRs, the row the fields were read from. txtName, where given,
    ''' must not be empty for OK.
    ''' </summary>
    Protected Function ShowFields(ByVal oRs As ADODB.Recordset, Optional ByVal txtName As TextBox = Nothing) As Boolean
        Dim cmdOK As New Button
        Dim cmdCancel As New Button

        txtRequired = txtName
        cmdOK.Text = "&OK"
        cmdCancel.Text = "&Cancel"
        cmdOK.SetBounds(nWidth - 175, nTop + 8, 75, 23)
        cmdCancel.SetBounds(nWidth - 90, nTop + 8, 75, 23)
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
        Me.ClientSize = New Size(nWidth, nTop + 42)

        FormatForWinXP(Me)
        Me.ShowDialog()

        If UserCancel = True Then oRs.Close()

        Return Not UserCancel
    End Function

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As EventArgs)
        If txtRequired IsNot Nothing AndAlso txtRequired.Text.Length = 0 Then
            MessageBox.Show("Please provide the name for the task", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            txtRequired.Focus()
            Return
        End If

        UserCancel = False
        Me.Close()
    End Sub
End Class

''' <summary>
''' A task editor whose fields hold its row of Tasks. AddTask writes a new row of the editor's task
''' type, EditTask changes a stored one; both open frmTaskRunWhen afterwards when ShowAfter is
''' True. A field added with AddColumn is read from and written to its column here; an editor
''' overrides FillFields and WriteFields for its other fields.
''' </summary>
Public Class frmTaskFields
    Inherits frmTaskMaster

    Private txtName As New TextBox
    Private sTaskType As String
    Private oColumns As New Dictionary(Of Control, String)

    Protected Sub New(ByVal sTitle As String, ByVal sTaskType As String)
        Me.Text = sTitle
        Me.sTaskType = sTaskType
        AddField("Task Name", txtName)
    End Sub

    Protected Function AddColumn(ByVal sCaption As String, ByVal oControl As Control, ByVal sColumn As String) As Control
        oColumns.Add(oControl, sColumn)

        Return AddField(sCaption, oControl)
    End Function

    Public Sub AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        SaveFields(clsMarsData.CreateDataID("", ""), ScheduleID, ShowAfter)
    End Sub

    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        SaveFields(nTaskID, 0, ShowAfter)
    End Sub

    ''' <summary>
    ''' Puts a stored row into the fields.
    ''' </summary>
    Protected Overridable Sub FillFields(ByVal oRs As ADODB.Recordset)
        For Each oField As KeyValuePair(Of Control, String) In oColumns
            If TypeOf oField.Key Is NumericUpDown Then
                CType(oField.Key, NumericUpDown).Value = IsNull(oRs(oField.Value).Value, 0)
            Else
                oField.Key.Text = IsNull(oRs(oField.Value).Value, "")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Puts the fields into the row.
    ''' </summary>
    Protected Overridable Sub WriteFields(ByVal oRs As ADODB.Recordset)
        For Each oField As KeyValuePair(Of Control, String) In oColumns
            If TypeOf oField.Key Is NumericUpDown Then
                oRs(oField.Value).Value = CInt(CType(oField.Key, NumericUpDown).Value)
            Else
                oRs(oField.Value).Value = oField.Key.Text
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows the task's row and writes it back when the user confirms; a new row gets its TaskID,
    ''' ScheduleID, TaskType and OrderID here.
    ''' </summary>
    Private Sub SaveFields(ByVal nTaskID As Integer, ByVal ScheduleID As Integer, ByVal ShowAfter As Boolean)
        Dim oRs As New ADODB.Recordset

        oRs.Open(clsMarsData.MakeCommand("SELECT * FROM Tasks WHERE TaskID = ?", nTaskID), , ADODB.CursorTypeEnum.adOpenKeyset, ADODB.LockTypeEnum.adLockOptimistic)

        If oRs.EOF = False Then
            txtName.Text = IsNull(oRs("taskname").Value, "")
            FillFields(oRs)
        End If

        If ShowFields(oRs, txtName) = False Then Return

        If oRs.EOF = True Then
            oRs.AddNew()
            oRs("TaskID").Value = nTaskID
            oRs("ScheduleID").Value = ScheduleID
            oRs("TaskType").Value = sTaskType
            oRs("OrderID").Value = New clsMarsTask().GetOrderID(ScheduleID)
        End If

        oRs("TaskName").Value = txtName.Text
        WriteFields(oRs)
        oRs.Update()
        oRs.Close()

        If ShowAfter = True Then
            Dim oRunWhen As New frmTaskRunWhen

            oRunWhen.SetTaskRunWhen(nTaskID)
        End If
    End Sub
End Class
