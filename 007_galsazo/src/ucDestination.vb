Imports System.Windows.Forms
Imports ADODB
''' <summary>
''' Shows and maintains the report destinations stored in DestinationAttr for one report, package or
''' smart schedule, picked out by nReportID, nPackID and nSmartID together. LoadAll is the only code
''' that fills the list: it reads rows in DestOrderID order, so list positions follow the stored
''' order, and each item's Tag holds its DestinationID, which every other handler uses to address
''' rows. Add, edit and import hand the work to dialogs or INSERT...SELECT copies and then call
''' LoadAll to rebuild the list, while reordering writes swapped order values before reloading.
''' Callers must set the ID fields and flags before LoadAll or any button runs, because every query
''' and rule reads them.
''' </summary>
Public Class ucDestination
    ''' <summary>
    ''' All three IDs start at 99999 and are matched together in LoadAll's WHERE clause, so a caller
    ''' must overwrite whichever ones identify the schedule being edited.
    ''' </summary>
    Public nReportID As Int32 = 99999
    Public nPackID As Int32 = 99999
    Public nSmartID As Int32 = 99999
    Public eventID As Integer = 99999
    Public isDynamic As Boolean = False
    Public isPackage As Boolean = False
    Public sTables() As String
    Public sCon As String
    Public DynamicDestination As String
    Public sReportTitle As String = ""
    ''' <summary>
    ''' When True, cmdAdd skips the gnEdition limit, so more than one destination can be added.
    ''' </summary>
    Public DefaultDestinations As Boolean = False
    Public oRpt As Global.galsazo.My.Crystal11.CRAXDRT.Report
    Public ExcelBurst As Boolean = False
    ''' <summary>
    ''' Lets a dynamic schedule hold more than one destination; cmdAdd and cmdImport only apply the
    ''' one-destination rule when this is False.
    ''' </summary>
    Public StaticDest As Boolean = False
    Private oData As clsMarsData = New clsMarsData
    Private eventBased As Boolean = False
    ''' <summary>
    ''' The m_ properties just wrap the public fields of the same meaning, so setting either one
    ''' changes the same value; eventBased has no public field and is only passed on to
    ''' frmDestinationSelect.
    ''' </summary>
    Public Property m_eventBased() As Boolean
        Get
            Return eventBased
        End Get
        Set(ByVal value As Boolean)
            eventBased = value
        End Set
    End Property

    Public Property m_IsDynamic() As Boolean
        Get
            Return isDynamic
        End Get
        Set(ByVal value As Boolean)
            isDynamic = value
        End Set
    End Property

    Public Property m_isPackage() As Boolean
        Get
            Return isPackage
        End Get
        Set(ByVal value As Boolean)
            isPackage = value
        End Set
    End Property

    Public Property m_ExcelBurst() As Boolean
        Get
            Return ExcelBurst
        End Get
        Set(ByVal value As Boolean)
            ExcelBurst = value
        End Set
    End Property

    Public Property m_StaticDest() As Boolean
        Get
            Return StaticDest
        End Get
        Set(ByVal value As Boolean)
            StaticDest = value
        End Set
    End Property

    ''' <summary>
    ''' Shows or hides the list's check boxes; without them the user cannot toggle EnabledStatus
    ''' through ItemCheck.
    ''' </summary>
    Public Property m_CanDisable() As Boolean
        Get
            Return lsvDestination.CheckBoxes
        End Get
        Set(ByVal value As Boolean)
            lsvDestination.CheckBoxes = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the list from scratch each call, so any selection is lost and callers that need it
    ''' back must find the item again by Tag.
    ''' </summary>
    Public Sub LoadAll()
        lsvDestination.Items.Clear()

        Dim oRs As ADODB.Recordset
        Dim SQL As String

        SQL = "SELECT * FROM DestinationAttr WHERE ReportID =" & nReportID & _
        " AND PackID = " & nPackID & " AND SmartID = " & nSmartID & " ORDER BY DestOrderID"

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' A Nothing recordset leaves the list empty, because it was already cleared above.
        If oRs Is Nothing Then Exit Sub

        Do While oRs.EOF = False

            Dim lsv As ListViewItem = New ListViewItem

            lsv.Text = oRs("destinationname").Value
            lsv.Tag = oRs("destinationid").Value

            Dim destinationType As String = oRs("destinationtype").Value.ToLower

            ' Icon indices follow the order of images in ImageList1; a type not listed here gets
            ' no icon but is still shown.
            Select Case destinationType
                Case "email"
                    lsv.ImageIndex = 0
                Case "disk"
                    lsv.ImageIndex = 1
                Case "printer"
                    lsv.ImageIndex = 2
                Case "ftp"
                    lsv.ImageIndex = 3
                Case "fax"
                    lsv.ImageIndex = 4
                Case "sms"
                    lsv.ImageIndex = 5
                Case "odbc"
                    lsv.ImageIndex = 6
            End Select

            lsv.SubItems.Add(oRs("outputformat").Value)

            ' A row is ticked only when IsNull, given "1" as its second argument, returns "1"; any
            ' other status shows unticked.
            If IsNull(oRs("enabledstatus").Value, "1") = "1" Then
                lsv.Checked = True
            Else
                lsv.Checked = False
            End If

            lsvDestination.Items.Add(lsv)

            oRs.MoveNext()
        Loop

        oRs.Close()
    End Sub

    ''' <summary>
    ''' The guards run in order, so a dynamic schedule gets the dynamic message even when the
    ''' edition limit would also apply. Example: with one destination already listed, isDynamic True
    ''' and StaticDest False, the add stops at the first branch.
    ''' </summary>
    Public Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        'check for the enterprise edition
        If Me.isDynamic = True And Me.lsvDestination.Items.Count > 0 And Me.StaticDest = False Then
            MessageBox.Show("A dynamic schedule can only have one destination", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf Me.ExcelBurst And Me.lsvDestination.Items.Count > 0 Then
            MessageBox.Show("A schedule set to burst groups to excel can only have one destination", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf Me.lsvDestination.Items.Count >= 1 AndAlso DefaultDestinations = False AndAlso gnEdition < 6 Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Exit Sub
        Else
            ep.SetError(Me.lsvDestination, String.Empty)
            Dim frmDest As frmDestinationSelect = New frmDestinationSelect
            frmDest.oRpt = Me.oRpt
            frmDest.eventID = Me.eventID
            frmDest.m_eventBased = m_eventBased
            ' The current item count goes in as the first argument, and the list is reloaded
            ' afterwards whether or not the dialog saved anything.
            frmDest.AddDestination(Me.lsvDestination.Items.Count, Me.nReportID, Me.nPackID, Me.isDynamic, Me.isPackage, Me.DynamicDestination, Me.sReportTitle, Me.ExcelBurst, Me.StaticDest, Me.nSmartID, False)
            Me.LoadAll()
        End If
    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        If Me.lsvDestination.SelectedItems.Count = 0 Then Exit Sub

        Dim nID As Int32
        Dim frmDest As New frmDestinationSelect

        ' Tag holds the DestinationID set by LoadAll.
        nID = Me.lsvDestination.SelectedItems(0).Tag

        frmDest.oRpt = Me.oRpt
        frmDest.m_eventBased = m_eventBased
        frmDest.eventID = Me.eventID

        frmDest.EditDestinaton(nID, Me.isDynamic, Me.isPackage, Me.sReportTitle, Me.ExcelBurst, Me.StaticDest, Me.nSmartID, False)
        Me.LoadAll()
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        If Me.lsvDestination.SelectedItems.Count = 0 Then Return

        Dim nID As Integer = Me.lsvDestination.SelectedItems(0).Tag

        ' The item is removed locally rather than through LoadAll, so the other rows keep their
        ' DestOrderID values and positions.
        If Me.DeleteDestination(nID) = True Then
            Me.lsvDestination.SelectedItems(0).Remove()
        End If
    End Sub

    Private Function DeleteDestination(ByVal nID As Integer) As Boolean
        Dim SQL As String

        ' PrinterAttr and PGPAttr rows are only removed after the main row is gone; the
        ' PrinterAttr result is ignored and the PGPAttr result decides the return value.
        SQL = "DELETE FROM DestinationAttr WHERE DestinationID = " & nID

        If clsMarsData.WriteData(SQL, True, False) = True Then
            SQL = "DELETE FROM PrinterAttr WHERE DestinationID = " & nID
            clsMarsData.WriteData(SQL, False, False)

            SQL = "DELETE FROM PGPAttr WHERE DestinationID = " & nID

            Return clsMarsData.WriteData(SQL, True, False)
        End If

        Return False
    End Function

    ''' <summary>
    ''' Every tick change is written to the database at once, keyed by the item's Tag.
    ''' </summary>
    Private Sub lsvDestination_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lsvDestination.ItemCheck
        Dim lsv As ListViewItem = Me.lsvDestination.Items(e.Index)
        Dim nID As Integer = lsv.Tag
        Dim SQL As String = ""

        If e.NewValue = CheckState.Checked Then
            SQL = "UPDATE DestinationAttr SET EnabledStatus = 1 WHERE DestinationID =" & nID
        Else
            SQL = "UPDATE DestinationAttr SET EnabledStatus = 0 WHERE DestinationID =" & nID
        End If

        clsMarsData.WriteData(SQL, True, False)

    End Sub

    Private Sub lsvDestination_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvDestination.DoubleClick
        Dim clicked As ListView = CType(sender, ListView)
        Dim lsv As ListViewItem

        If Not clicked Is Nothing Then
            lsv = clicked.SelectedItems(0)

            If Not lsv Is Nothing Then

                ' Toggling Checked raises ItemCheck, which writes the new EnabledStatus before the
                ' edit dialog opens.
                If lsv.Checked = True Then
                    lsv.Checked = False
                Else
                    lsv.Checked = True
                End If
            End If
        End If

        Me.cmdEdit_Click(sender, e)
    End Sub


    Private Sub cmdImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdImport.Click

        'check for the enterprise edition
        If Me.isDynamic = True And Me.lsvDestination.Items.Count > 0 And Me.StaticDest = False Then
            MessageBox.Show("A dynamic schedule can only have one destination", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf Me.ExcelBurst And Me.lsvDestination.Items.Count > 0 Then
            MessageBox.Show("A schedule set to burst groups to excel can only have one destination", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        ElseIf Me.lsvDestination.Items.Count >= 1 AndAlso gnEdition < 6 Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Exit Sub
        Else
            Dim f As New frmTestDestination
            Dim nDestinationID As Integer
            Dim nOldDestination As Integer

            ' A return of 0 means no source destination was chosen, and nothing is written.
            nOldDestination = f._ImportDestination()

            If nOldDestination = 0 Then
                Exit Sub
            End If

            nDestinationID = clsMarsData.CreateDataID("", "")

            '//import the new destination

            Dim sCols As String
            Dim SQL As String
            Dim sVals As String

            sCols = "DestinationID,DestinationType,SendTo,CC,BCC,Subject,Message,Extras,OutputPath," & _
                    "PrinterName,PrinterDriver,PrinterPort,Orientation,PageFrom,PageTo,Copies,[Collate]," & _
                    "ReportID,PackID,FTPServer,FTPUserName,FTPPassword,FTPPath,DestinationName,OutputFormat," & _
                    "CustomExt,AppendDateTime,DateTimeFormat,CustomName,IncludeAttach,Compress,Embed,MailFormat," & _
                    "HTMLSplit,DeferDelivery,DeferBy,SmartID,SMTPServer,UseBursting,UseDUN,DUNName,ReadReceipts," & _
                    "FTPType,AdjustStamp,EnabledStatus,DestOrderID"

            ' Bare column names in the SELECT list copy the source row's values, so only
            ' DestinationID, ReportID, PackID, SmartID, EnabledStatus and DestOrderID are
            ' replaced. The order value is the current count, so with three destinations listed
            ' the copy gets DestOrderID 3 and sorts last.
            sVals = nDestinationID & ",DestinationType,SendTo,CC,BCC,Subject,Message,Extras,OutputPath," & _
                    "PrinterName,PrinterDriver,PrinterPort,Orientation,PageFrom,PageTo,Copies,[Collate]," & _
                    Me.nReportID & "," & Me.nPackID & ",FTPServer,FTPUserName,FTPPassword,FTPPath,DestinationName,OutputFormat," & _
                    "CustomExt,AppendDateTime,DateTimeFormat,CustomName,IncludeAttach,Compress,Embed,MailFormat," & _
                    "HTMLSplit,DeferDelivery,DeferBy," & Me.nSmartID & ",SMTPServer,UseBursting,UseDUN,DUNName,ReadReceipts," & _
                    "FTPType,AdjustStamp,1," & Me.lsvDestination.Items.Count

            SQL = "INSERT INTO DestinationAttr (" & sCols & ") SELECT " & sVals & " FROM DestinationAttr WHERE DestinationID = " & nOldDestination

            clsMarsData.WriteData(SQL, True, False)

            '//now do the PGP Attr
            sCols = "KeyUserID,KeyPassword,KeyLocation,KeySize,KeyType,DestinationID,PGPID"

            ' Each copied PGP key row gets a fresh ID from CreateDataID in KeyUserID, quoted as
            ' text, and points at the new destination.
            sVals = "'" & clsMarsData.CreateDataID("", "") & "',KeyPassword,KeyLocation,KeySize,KeyType," & nDestinationID & ",PGPID"

            SQL = "INSERT INTO PGPAttr (" & sCols & ") SELECT " & sVals & " FROM PGPAttr WHERE DestinationID = " & nOldDestination

            clsMarsData.WriteData(SQL, True, False)

            'do the printerattr
            sCols = "[Collate],Copies,DestinationID,Orientation,PageFrom,PagesPerReport,PageTo,PaperSize," & _
                    "PrinterDriver,PrinterID,PrinterName,PrinterPort,PrintMethod"
            sVals = "[Collate],Copies," & nDestinationID & ",Orientation,PageFrom,PagesPerReport,PageTo,PaperSize," & _
                    "PrinterDriver," & clsMarsData.CreateDataID("", "") & ",PrinterName,PrinterPort,PrintMethod"

            ' If the source destination has no PrinterAttr or PGPAttr row, the SELECT returns
            ' nothing and no row is inserted for the copy.
            SQL = "INSERT INTO PrinterAttr (" & sCols & ") SELECT " & sVals & " FROM PrinterAttr WHERE DestinationID = " & nOldDestination

            clsMarsData.WriteData(SQL, True, False)

            Me.LoadAll()

        End If
    End Sub

    ''' <summary>
    ''' Swaps the stored order of the selected row and the row above it, using their list positions
    ''' as the new DestOrderID values. Example: a selection at index 2 gets 1 and the row at index 1
    ''' gets 2.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        If lsvDestination.SelectedItems.Count = 0 Then Exit Sub

        Dim nID As Integer
        Dim previous As Integer
        Dim ItemNEW As Integer
        Dim ItemOLD As Integer

        Dim lsv As ListViewItem = Me.lsvDestination.SelectedItems(0)
        Dim lsvPrevious As ListViewItem

        ' The first row has nothing above it to swap with.
        If lsv.Index = 0 Then Exit Sub

        lsvPrevious = Me.lsvDestination.Items(lsv.Index - 1)

        ItemNEW = lsvPrevious.Index
        ItemOLD = lsv.Index


        nID = CType(lsv.Tag, Integer)
        previous = CType(lsvPrevious.Tag, Integer)

        Dim SQL As String

        SQL = "UPDATE DestinationAttr SET DestOrderID =" & ItemNEW & " WHERE DestinationID =" & nID

        clsMarsData.WriteData(SQL, True, False)

        SQL = "UPDATE DestinationAttr SET DestOrderID =" & ItemOLD & " WHERE DestinationID =" & previous

        clsMarsData.WriteData(SQL, True, False)

        ' LoadAll rebuilds every item, so the moved destination is selected again by matching its
        ' Tag against the saved ID.
        Me.LoadAll()

        For Each item As ListViewItem In Me.lsvDestination.Items
            If item.Tag = nID Then
                item.Selected = True
                item.EnsureVisible()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mirror of btnUp_Click: the selected row takes the next row's index and that row takes the
    ''' selected index, so a selection at index 0 gets 1 and the row at index 1 gets 0.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        If lsvDestination.SelectedItems.Count = 0 Then Exit Sub

        Dim nID As Integer
        Dim after As Integer
        Dim ItemNEW As Integer
        Dim ItemOLD As Integer

        Dim lsv As ListViewItem = Me.lsvDestination.SelectedItems(0)
        Dim lsvafter As ListViewItem

        ' The last row has nothing below it to swap with.
        If lsv.Index = Me.lsvDestination.Items.Count - 1 Then Exit Sub

        lsvafter = Me.lsvDestination.Items(lsv.Index + 1)

        ItemNEW = lsvafter.Index
        ItemOLD = lsv.Index


        nID = CType(lsv.Tag, Integer)
        after = CType(lsvafter.Tag, Integer)

        Dim SQL As String

        SQL = "UPDATE DestinationAttr SET DestOrderID =" & ItemNEW & " WHERE DestinationID =" & nID

        clsMarsData.WriteData(SQL, True, False)

        SQL = "UPDATE DestinationAttr SET DestOrderID =" & ItemOLD & " WHERE DestinationID =" & after

        clsMarsData.WriteData(SQL, True, False)

        Me.LoadAll()

        For Each item As ListViewItem In Me.lsvDestination.Items
            If item.Tag = nID Then
                item.Selected = True
                item.EnsureVisible()
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Nothing happens on selection change; the buttons read SelectedItems only when they are
    ''' clicked.
    ''' </summary>
    Private Sub lsvDestination_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvDestination.SelectedIndexChanged

    End Sub
End Class
