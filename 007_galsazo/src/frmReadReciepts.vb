#Region "Imports"
Imports System.Data
#End Region

''' <summary>
''' Loads the read-receipt settings for one destination, shows itself modally, and saves them unless
''' cancelled. AddReceipt reads the ReadReceiptsAttr row, fills the controls, points UcTasks1 at the
''' receipt ID and blocks on ShowDialog. OK clears UserCancel, so once the dialog closes the row is
''' inserted for a new ID or updated for an existing one.
''' </summary>
Public Class frmReadReciepts
    ''' <summary>
    ''' Only cmdOK clears this, so Cancel or the close box saves nothing.
    ''' </summary>
    Dim UserCancel As Boolean = True
    ''' <summary>
    ''' A fresh ID is kept when no row exists; a found row replaces it.
    ''' </summary>
    Dim RecptID As Integer = clsMarsData.CreateDataID("", "")

    Private Sub frmReadReciepts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
        Me.UcTasks1.ShowAfterType = False
    End Sub

    Public Sub AddReceipt(Optional ByVal DestinationID As Integer = 99999)
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        SQL = "SELECT * FROM ReadReceiptsAttr WHERE DestinationID =" & DestinationID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing Then
            If oRs.EOF = False Then
                Try
                    ' An out-of-range or null stored value throws, falling back to 0.5, the
                    ' control's minimum; e.g. 2000 exceeds the 1440 maximum.
                    txtCheck.Value = oRs("waitlength").Value
                Catch
                    txtCheck.Value = 0.5D
                End Try
                chkRepeat.Checked = Convert.ToBoolean(oRs("repeat").Value)
                Try
                    txtRepeat.Value = oRs("repeatevery").Value
                Catch
                    txtRepeat.Value = 0.5D
                End Try

                ' Reusing the stored ID makes the later IsDuplicate check true, so the save
                ' becomes an update.
                RecptID = oRs("receiptid").Value
            Else
                RecptID = clsMarsData.CreateDataID("", "")
            End If

            oRs.Close()
        End If

        ' Must be set before LoadTasks so the tasks for this receipt are loaded.
        UcTasks1.ScheduleID = RecptID
        UcTasks1.LoadTasks()

        oRs = Nothing

        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        ' The insert also stores DestinationID; the update leaves it unchanged.
        If clsMarsData.IsDuplicate("ReadReceiptsAttr", "ReceiptID", RecptID, False) = False Then
            Dim sCols As String
            Dim sVals As String

            sCols = "ReceiptID,DestinationID,waitlength,Repeat,RepeatEvery"

            ' The checkbox is stored as 0 or 1.
            sVals = RecptID & "," & DestinationID & "," & Me.txtCheck.Value.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & _
            Convert.ToInt32(Me.chkRepeat.Checked) & "," & Me.txtRepeat.Value.ToString(System.Globalization.CultureInfo.InvariantCulture)

            clsMarsData.DataItem.InsertData("ReadReceiptsAttr", sCols, sVals, True)
        Else
            SQL = "UPDATE ReadReceiptsAttr SET waitlength = " & Me.txtCheck.Value.ToString(System.Globalization.CultureInfo.InvariantCulture) & "," & _
            "Repeat = " & Convert.ToInt32(Me.chkRepeat.Checked) & "," & _
            "RepeatEvery = " & Me.txtRepeat.Value.ToString(System.Globalization.CultureInfo.InvariantCulture) & _
            " WHERE ReceiptID = " & RecptID

            clsMarsData.WriteData(SQL, True, False)
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        UserCancel = False

        Me.Close()
    End Sub

    Private Sub chkRepeat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRepeat.CheckedChanged
        ' The interval can be edited only while repeating is on.
        Me.txtRepeat.Enabled = Me.chkRepeat.Checked
    End Sub

End Class
