Imports galsazo.My.Crystal11.CRAXDRT
Imports ADODB
''' <summary>
''' Lets the user keep per-group email rules as rows of BurstingAttr that share one DestinationID.
''' ConfigureBursting must be the entry point: it sets DestinationID, loads the saved rows into the
''' list and shows the form modally. oRpt must be assigned before showing, because Load reads its
''' GH1 section into oSection. oSection_format collects the distinct group values into the combo
''' box, and cmdGet steps the hidden viewer through the report's pages. Add inserts a row and lists
''' it with its BurstID in Tag, and Remove deletes the row named by that Tag.
''' </summary>
Public Class frmGroupBursting
    Dim oData As New clsMarsData
    ''' <summary>
    ''' Used when ConfigureBursting gets no argument; rows are saved and loaded under this value.
    ''' </summary>
    Dim DestinationID As Integer = 99999
    Dim WithEvents oSection As Section
    Dim ep As New ErrorProvider
    Public oRpt As Report

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim sSQL As String
        Dim sCols As String
        Dim sVals As String
        Dim lsv As ListViewItem
        Dim burstid As Integer

        ' Subject, message, Cc and Bcc may be empty; only these three fields stop the insert.
        If cmbGroups.Text.Length = 0 Then
            ep.SetError(Me.cmbGroups, "Please select the group name")
            cmbGroups.Focus()
            Exit Sub
        End If

        If txtColumn.Text.Length = 0 Then
            ep.SetError(Me.txtColumn, "Please specify the column the group is based on")
            txtColumn.Focus()
            Exit Sub
        End If

        If txtSendTo.Text.Length = 0 Then
            ep.SetError(Me.txtSendTo, "Please specify the recipient email address")
            txtSendTo.Focus()
            Exit Sub
        End If

        ' This id is both the row key and the list item's Tag, so Remove can delete the same row
        ' later.
        burstid = clsMarsData.CreateDataID("", "")

        sCols = "BurstID,DestinationID,BurstType," & _
        "GroupColumn,GroupValue," & _
        "SendTo,Subject,Message,SendCC,SendBCC"

        ' Text fields are quoted after SQLPrepare, while the two ids are concatenated as bare
        ' numbers.
        sVals = burstid & "," & _
        DestinationID & ",'Email','" & _
        SQLPrepare(txtColumn.Text) & "','" & _
        SQLPrepare(cmbGroups.Text) & "','" & _
        SQLPrepare(txtSendTo.Text) & "','" & _
        SQLPrepare(txtSubject.Text) & "','" & _
        SQLPrepare(txtMessage.Text) & "','" & _
        SQLPrepare(txtCc.Text) & "','" & _
        SQLPrepare(txtBcc.Text) & "'"

        sSQL = "INSERT INTO BurstingAttr (" & _
         sCols & ") VALUES (" & sVals & ")"

        ' The list item is added only if the insert succeeded, so the list never shows an unsaved
        ' rule.
        If clsMarsData.WriteData(sSQL, True, False) = True Then
            lsv = New ListViewItem
            lsv.Text = cmbGroups.Text
            lsv.Tag = burstid
            lsv.SubItems.Add(txtSendTo.Text)

            Me.lsvBursting.Items.Add(lsv)
        End If


    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        Dim s As String

        ' MultiSelect is off, so at most one item is selected and index 0 is that item.
        If lsvBursting.SelectedItems.Count = 0 Then Exit Sub

        s = "DELETE FROM BurstingAttr WHERE BurstID =" & _
        lsvBursting.SelectedItems(0).Tag

        ' The item stays in the list if the delete fails.
        If clsMarsData.WriteData(s, True, False) Then
            lsvBursting.SelectedItems(0).Remove()
        End If

    End Sub

    Public Sub ConfigureBursting(Optional ByVal nDestinationID As Integer = 99999)
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim lsv As ListViewItem

        ' Kept in the field so rules added later are saved under the same destination.
        DestinationID = nDestinationID

        SQL = "SELECT * FROM BurstingAttr WHERE DestinationID =" & _
        DestinationID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Do While oRs.EOF = False
            lsv = New ListViewItem
            lsv.Text = oRs("groupvalue").Value
            lsv.Tag = oRs("burstid").Value
            lsv.SubItems.Add(oRs("sendto").Value)

            Me.lsvBursting.Items.Add(lsv)

            oRs.MoveNext()
        Loop

        oRs.Close()

        ' Blocks until the form closes, so the caller resumes after Finish.
        Me.ShowDialog()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub frmGroupBursting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MarsGlobal.FormatForWinXP(Me)

        oSection = oRpt.Sections("GH1")

        crp.Visible = False

    End Sub

    Private Sub oSection_format(ByVal pFormattingInfo As Object) Handles oSection.Format
        ' Duplicate values are skipped by exact comparison, so values A, B, A leave the combo
        ' holding A and B.
        Dim value As String = oSection.ReportObjects.Item(1).Value
        Dim found As Boolean = False
        Dim x As Int32
        Dim cmbitems As ComboBox.ObjectCollection = Me.cmbGroups.Items

        For x = 0 To cmbitems.Count - 1
            If cmbitems(x) = value Then
                found = True
                Exit For
            End If
        Next

        If found = False Then
            Me.cmbGroups.Items.Add(value)

        End If
    End Sub

    Private Sub cmdGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGet.Click
        Dim totPages As Long
        Dim LoopCount As Integer

        ' The page count sets how many pages are stepped through; with zero pages the loop does
        ' not run.
        totPages = oRpt.PrintingStatus.NumberOfPages

        For LoopCount = 1 To totPages
            If crp.IsBusy = True Then Windows.Forms.Application.DoEvents()
            crp.ShowNextPage()
        Next

        crp.ReportSource = oRpt
        crp.ViewReport()
        crp.Visible = False
    End Sub
End Class
