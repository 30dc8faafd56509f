Imports galsazo.My.Crystal11.CRAXDRT
Imports Microsoft.Win32
Imports System.Windows.Forms.ErrorProvider
''' <summary>
''' Lets the user map report group values to delivery destinations and keeps that list in step with
''' the BurstAttr and DestinationAttr tables. GetGroupValues pages through the report in the hidden
''' crp viewer, and every time group header section GH1 is formatted, oSection_format adds its first
''' object's value to the group combo. cmdAdd and cmdImport each write a DestinationAttr row and a
''' BurstAttr row, then call LoadAll to rebuild lsvBursting. Each list item's Tag holds
''' "BurstID:DestinationID", which cmdRemove, the double-click edit and the selection handler split
''' to reach the rows. oRpt and nReportID must be set before any of these run.
''' </summary>
Public Class ucBursting
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Assigned in GetGroupValues, and from then on its Format event fills the group combo.
    ''' </summary>
    Dim WithEvents oSection As My.Crystal11.CRAXDRT.Section
    Dim ep As New System.Windows.Forms.ErrorProvider
    Public oRpt As Report
    ''' <summary>
    ''' Report whose burst rows are loaded and written, and passed to the destination dialog.
    ''' </summary>
    Public nReportID As Int32 = 99999
    Public ExcelBurst As Boolean = False
    ''' <summary>
    ''' Field initializers run before InitializeComponent, so this starts as Nothing unless a caller
    ''' sets it; GetGroupValues falls back to cmbGroups.
    ''' </summary>
    Public oCombo As ComboBox = cmbGroups
    Public IsBursting As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Adds each distinct group value once, checking the existing items one by one. If "North"
    ''' formats on two pages, it is listed only once.
    ''' </summary>
    Private Sub oSection_format(ByVal pFormattingInfo As Object) Handles oSection.Format
        Dim Value As String = oSection.ReportObjects(1).Value
        Dim I As Int32
        Dim bFound As Boolean

        With oCombo.Items
            For I = 0 To .Count - 1
                If .Item(I) = Value Then
                    bFound = True
                    Exit For
                End If
            Next
        End With

        If bFound = False Then
            oCombo.Items.Add(Value)
        End If

    End Sub

    ''' <summary>
    ''' All errors are swallowed here, so an oRpt without a "GH1" section just leaves the combo
    ''' empty.
    ''' </summary>
    Public Sub GetGroupValues()
        Try
            If crp Is Nothing = True Then ucBursting_Load(Nothing, Nothing)
            'attach the report object and processing
            oSection = oRpt.Sections("GH1")


            If oCombo Is Nothing = True Then oCombo = cmbGroups
            ' Cleared so that a second call rebuilds the list rather than appending to it.
            oCombo.Items.Clear()

            Dim I As Int32
            Dim Pages As Long

            With oRpt.PrintingStatus
                Pages = .NumberOfPages
            End With

            ' Steps once per page, yielding to the message loop while the viewer is busy.
            For I = 1 To Pages
                If crp.IsBusy Then Windows.Forms.Application.DoEvents()
                crp.ShowNextPage()
            Next

            crp.ReportSource = oRpt
            crp.ViewReport()

            ' The viewer is only a rendering engine here, so it stays hidden.
            crp.Visible = False
        Catch : End Try
    End Sub

    Private Sub cmdGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGet.Click
        GetGroupValues()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list from the database; the add, edit and import handlers call it after
    ''' they change rows.
    ''' </summary>
    Public Sub LoadAll()
        Dim SQL As String
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim oItem As ListViewItem

        SQL = "SELECT * FROM BurstAttr INNER JOIN DestinationAttr ON BurstAttr.DestinationID = DestinationAttr.DestinationID WHERE BurstAttr.ReportID = " & nReportID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        lsvBursting.Items.Clear()

        Try
            Do While oRs.EOF = False
                oItem = New ListViewItem

                oItem.Text = oRs("groupvalue").Value
                ' Stored as "BurstID:x", and the remove and edit handlers use the second part as
                ' the DestinationID. For example, "12:34" gives burst 12 and destination 34.
                oItem.Tag = oRs("burstid").Value & ":" & oRs(2).Value
                oItem.SubItems.Add(oRs("destinationname").Value)

                ' Picks the icon by type, ignoring case; a type outside these five gets no image.
                Dim key As String = Convert.ToString(oRs("destinationtype").Value.tolower)
                Select Case key
                    Case "email"
                        oItem.ImageIndex = 0
                    Case "disk"
                        oItem.ImageIndex = 1
                    Case "ftp"
                        oItem.ImageIndex = 3
                    Case "printer"
                        oItem.ImageIndex = 2
                    Case "fax"
                        oItem.ImageIndex = 4
                End Select

                lsvBursting.Items.Add(oItem)

                oRs.MoveNext()
            Loop

            ' Reached only when every row is read; an exception leaves the recordset open and goes
            ' to _ErrorHandle.
            oRs.Close()
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub


    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim DestinationID As Int32
        Dim BurstID As Int32
        Dim SQL As String
        Dim oItem As ListViewItem
        Dim oData As clsMarsData

        ' Each failed check marks the control with the error provider and returns before any
        ' dialog or write.
        If cmbGroups.Text.Length = 0 Then
            ep.SetError(cmbGroups, "Please select the group value")
            cmbGroups.Focus()
            Return
        ElseIf txtColumn.Text.Length = 0 Then
            ep.SetError(txtColumn, "Please specify the column that the group is based on")
            txtColumn.Focus()
            Return
        End If

        ' Only one destination is allowed per group value, and the match is exact and
        ' case-sensitive against the list text.
        For Each oItem In lsvBursting.Items
            If oItem.Text = cmbGroups.Text Then
                ep.SetError(cmbGroups, "A destination for this group value has been added already")
                cmbGroups.Focus()
                Return
            End If
        Next
        Dim oDest As New frmDestinationSelect

        DestinationID = oDest.AddDestination(0, nReportID, 0, False, False, "", "", False, False, 99999, IsBursting)

        ' Zero means the destination dialog produced no destination, so no burst row is written.
        If DestinationID = 0 Then Return

        oData = New clsMarsData

        BurstID = clsMarsData.CreateDataID("", "")

        SQL = "BurstID,ReportID,DestinationID,GroupValue,GroupColumn"

        ' Text values pass through SQLPrepare before they are put between quotes; the numeric IDs
        ' are added as they are.
        oData.InsertData("BurstAttr", SQL, BurstID & "," & nReportID & "," & DestinationID & ",'" & _
        MarsCommon.SQLPrepare(cmbGroups.Text) & "','" & MarsCommon.SQLPrepare(txtColumn.Text) & "'", True)

        LoadAll()
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        If lsvBursting.SelectedItems.Count = 0 Then Return

        Dim oData As New clsMarsData

        ' The BurstAttr row and the list item are removed only if the DestinationAttr delete
        ' reports success.
        If clsMarsData.WriteData("DELETE FROM DestinationAttr WHERE DestinationID =" & lsvBursting.SelectedItems(0).Tag.Split(":")(1), True, False) = True Then
            clsMarsData.WriteData("DELETE FROM BurstAttr WHERE BurstID =" & lsvBursting.SelectedItems(0).Tag.Split(":")(0), True, False)

            lsvBursting.SelectedItems(0).Remove()
        End If
    End Sub

    Private Sub lsvBursting_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvBursting.DoubleClick
        If lsvBursting.SelectedItems.Count = 0 Then Return

        Dim oDest As New frmDestinationSelect

        ' Reloading afterwards picks up any change to the destination's name or type.
        oDest.EditDestinaton(lsvBursting.SelectedItems(0).Tag.split(":")(1), False, False, "", False, False, 99999, IsBursting)

        LoadAll()
    End Sub

    Private Sub txtColumn_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ep.SetError(sender, String.Empty)
    End Sub

    Private Sub cmbGroups_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGroups.SelectedIndexChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub lsvBursting_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvBursting.SelectedIndexChanged
        If lsvBursting.SelectedItems.Count = 0 Then Return

        Dim oData As New clsMarsData
        Dim BurstID As Int32
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        ' Takes the part of the Tag before the colon as the BurstID and loads that row's
        ' GroupColumn into txtColumn.
        BurstID = lsvBursting.SelectedItems(0).Tag.Split(":")(0)

        SQL = "SELECT GroupColumn FROM BurstAttr WHERE BurstID =" & BurstID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            If oRs.EOF = False Then txtColumn.Text = oRs(0).Value
            oRs.Close()
        Catch : End Try
    End Sub

    Private Sub txtColumn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtColumn.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Rebuilt on every open, so it follows the current oRpt. Formulas come first with an "@"
    ''' prefix, then each "Table.Field"; the Crystal collections are 1-based.
    ''' </summary>
    Private Sub txtColumn_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtColumn.DropDown
        'populate the column list with fields that can be grouped

        Dim I, X As Int32

        txtColumn.Items.Clear()

        For I = 1 To oRpt.FormulaFields.Count

            txtColumn.Items.Add("@" & oRpt.FormulaFields.Item(I).FormulaFieldName)

        Next

        For I = 1 To oRpt.Database.Tables.Count
            For X = 1 To oRpt.Database.Tables.Item(I).Fields.Count
                txtColumn.Items.Add(oRpt.Database.Tables.Item(I).Name & "." & oRpt.Database.Tables.Item(I).Fields.Item(X).DatabaseFieldName)
            Next
        Next
    End Sub

    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click
        Dim oImport As New frmTestDestination
        Dim oData As New clsMarsData
        Dim DestID As Int32
        Dim PackID As Int32 = 0
        Dim DestinationID As Int32
        Dim BurstID As Int32
        Dim SQL As String
        Dim SQL2 As String
        Dim field1 As String
        Dim field2 As String

        ' The same group value checks as cmdAdd, before the import dialog.
        If cmbGroups.Text.Length = 0 Then
            ep.SetError(cmbGroups, "Please select the group value")
            cmbGroups.Focus()
            Return
        End If

        For Each oItem As ListViewItem In lsvBursting.Items
            If oItem.Text = cmbGroups.Text Then
                ep.SetError(cmbGroups, "A destination for this group value has been added already")
                cmbGroups.Focus()
                Return
            End If
        Next

        ' Returns the ID of an existing destination to copy, or zero to stop.
        DestID = oImport._ImportDestination

        If DestID = 0 Then Return

        DestinationID = clsMarsData.CreateDataID("", "")

        field1 = "DestinationID,DestinationType,SendTo,CC,BCC,Subject,Message,Extras,OutputPath,PrinterName,PrinterDriver,PrinterPort,Orientation,PageFrom,PageTo,Copies,[Collate],ReportID,PackID,FTPServer,FTPUserName,FTPPassword,FTPPath,DestinationName,OutputFormat,CustomExt,AppendDateTime,DateTimeFormat,CustomName,IncludeAttach,Compress,Embed,MailFormat,HTMLSplit,DeferDelivery,DeferBy"

        ' Copies every listed column by name from the source row, but swaps in the new
        ' DestinationID, this report's ID and PackID 0.
        field2 = DestinationID & ",DestinationType,SendTo,CC,BCC,Subject,Message,Extras,OutputPath,PrinterName,PrinterDriver,PrinterPort,Orientation,PageFrom,PageTo,Copies,[Collate]," & nReportID & "," & PackID & ",FTPServer,FTPUserName,FTPPassword,FTPPath,DestinationName,OutputFormat,CustomExt,AppendDateTime,DateTimeFormat,CustomName,IncludeAttach,Compress,Embed,MailFormat,HTMLSplit,DeferDelivery,DeferBy"

        SQL2 = "INSERT INTO DestinationAttr (" & field1 & ") SELECT " & field2 & " FROM DestinationAttr WHERE DestinationID = " & DestID

        ' A failed copy leaves no destination for a burst row to point at.
        If clsMarsData.WriteData(SQL2, True, False) = False Then Return

        BurstID = clsMarsData.CreateDataID("", "")

        SQL = "BurstID,ReportID,DestinationID,GroupValue,GroupColumn"

        ' Uses whatever txtColumn holds at this point, without the column check that cmdAdd makes.
        oData.InsertData("BurstAttr", SQL, BurstID & "," & nReportID & "," & DestinationID & ",'" & _
        MarsCommon.SQLPrepare(cmbGroups.Text) & "','" & _
        MarsCommon.SQLPrepare(txtColumn.Text) & "'", True)

        LoadAll()
    End Sub

    Private Sub ucBursting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
    End Sub
End Class
