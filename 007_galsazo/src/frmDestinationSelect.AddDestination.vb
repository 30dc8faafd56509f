Partial Public Class frmDestinationSelect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shares one inserter context menu across the fax, SMS and ODBC table inputs so each can take
    ''' inserted values; it is called first thing in Load, before any other setup.
    ''' </summary>
    Private Sub SetContextMenu()
        txtFaxFrom.ContextMenu = mnuInserter
        txtFaxNumber.ContextMenu = mnuInserter
        txtFaxTo.ContextMenu = mnuInserter
        txtFaxComments.ContextMenu = mnuInserter
        cmbFaxDevice.ContextMenu = mnuInserter
        txtSMSNumber.ContextMenu = mnuInserter
        txtSMSMsg.ContextMenu = mnuInserter
        txtTableName.ContextMenu = mnuInserter
    End Sub

    ''' <summary>
    ''' Runs when AddDestination calls ShowDialog, so the Package flag set there is already in
    ''' effect here. Any exception during setup is swallowed by the empty Catch, leaving the form
    ''' partly configured but still shown.
    ''' </summary>
    Private Sub frmDestinationSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Me.SetContextMenu()


            Dim ps As New System.Drawing.Printing.PrinterSettings
            Dim oItem As String
            Dim tList As ListViewItem
            Dim FoundIt As Boolean
            Dim iCount As Integer = 0

            FormatForWinXP(Me)

            ' The MAPI menu is usable only with MAPI mail.
            If MailType <> gMailType.MAPI Then
                Me.mnuMAPI.Enabled = False
            End If

            ' MAPI mail forces the TEXT format and the Default server, hides the server panel and
            ' shows the read-receipts panel.
            If MailType = gMailType.MAPI Then
                'only text format supported
                Me.cmbMailFormat.Text = "TEXT"
                Me.cmbMailFormat.Enabled = False

                Me.cmbServer.Text = "Default"
                Me.cmbServer.Enabled = False
                Me.pnMailServer.Visible = False
                Me.pnReadReciepts.Visible = True
            End If

            ' GroupWise is set up like MAPI except that the read-receipts panel is hidden too.
            If MailType = gMailType.GROUPWISE Then
                'only text format supported
                Me.cmbMailFormat.Text = "TEXT"
                Me.cmbMailFormat.Enabled = False

                Me.cmbServer.Text = "Default"
                Me.cmbServer.Enabled = False
                pnMailServer.Visible = False
                pnReadReciepts.Visible = False
            End If

            ' Applies to every mail type: only SMTP lets the user pick a server and shows the
            ' server panel. Any other type gets Default, disabled.
            If MailType <> gMailType.SMTP Then
                Me.cmbServer.Text = "Default"
                Me.cmbServer.Enabled = False
            Else
                Me.cmbServer.Enabled = True
                pnMailServer.Visible = True
                pnReadReciepts.Visible = False
            End If

            'get the printers
            Try
            For Each oItem In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                'add the printer the list if it doesn't already exist

                For Each tList In Me.lsvPrinters.Items
                    ' Names are compared without regard to case, so a printer already in the
                    ' chosen list is not offered again in the combo box.
                    If oItem.ToLower = tList.Text.ToLower Then
                        FoundIt = True
                        Exit For
                    Else
                        FoundIt = False
                    End If
                Next

                ' FoundIt keeps its last value between installed printers and is reset only while
                ' the inner loop runs, so with an empty printer list every installed printer is
                ' offered.
                If FoundIt = False Then
                    Me.cmbPrinters.Items.Add(oItem)
                End If
            Next
            Catch ex As Exception
                _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            End Try

            ' For a package the output format is fixed to "Package" and embedding is turned off.
            ' The third tab is usable only while zipping is ticked.
            If Me.Package = True Then
                If Me.chkZip.Checked = False Then
                    Me.tabDestination.TabPages(2).Enabled = False
                Else
                    Me.tabDestination.TabPages(2).Enabled = True
                End If

                Me.cmbFormat.Items.Add("Package")
                Me.cmbFormat.Text = "Package"
                Me.cmbFormat.Enabled = False
                Me.chkEmbed.Enabled = False
                Me.chkZip.Enabled = True
            End If


        Catch : End Try

    End Sub

    ''' <summary>
    ''' Fills the directory box from a folder picker, converting the chosen path with _CreateUNC.
    ''' </summary>
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim sPath As String
        Dim sTemp As String

        Me.fbg.ShowNewFolderButton = True
        Me.fbg.Description = "Please select the destination directory"
        fbg.ShowDialog()
        sPath = fbg.SelectedPath

        sTemp = _CreateUNC(sPath)

        ' An empty result from _CreateUNC leaves the directory box unchanged.
        If sTemp <> "" Then
            ' Ensures a trailing backslash, so "\\srv\out" becomes "\\srv\out\" while "\\srv\out\"
            ' is kept as it is.
            If sTemp.Substring(sTemp.Length - 1, 1) <> "\" Then
                txtDirectory.Text = sTemp & "\"
            Else
                txtDirectory.Text = sTemp
            End If
        End If
    End Sub


    ''' <summary>
    ''' Moves the printer chosen in the combo box into the list after frmPrinterAttr collects its
    ''' settings. The row id it returns is later used by cmdRemovePrinter.
    ''' </summary>
    Private Sub cmdAddPrinter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddPrinter.Click

        Try



            Dim I As Integer = 0
            Dim oItem As ListViewItem
            Dim oAttr As frmPrinterAttr
            Dim vals() As Object

            ' Below the Enterprise edition only one printer may be listed. A second attempt shows
            ' the upgrade prompt instead.
            If Me.lsvPrinters.Items.Count >= 1 AndAlso gnEdition < gEdition.ENTERPRISE Then
                _NeedUpgrade(gEdition.ENTERPRISE)
                Exit Sub
            End If

            If Me.cmbPrinters.Text = "" Then Exit Sub

            ' The exact, case-sensitive name already in the list ends the handler, so a printer is
            ' never listed twice.
            For I = 0 To Me.lsvPrinters.Items.Count - 1
                If Me.cmbPrinters.Text = Me.lsvPrinters.Items(I).Text Then Exit Sub
            Next

            oAttr = New frmPrinterAttr

            ' Nothing returned means the attribute dialog produced no values, and nothing is
            ' added.
            vals = oAttr._AddPrinter(Me.cmbPrinters.Text, Me.xDestinationID)

            If Not vals Is Nothing Then
                oItem = Me.lsvPrinters.Items.Add(Me.cmbPrinters.Text)
                ' vals(1) becomes the visible sub-item. vals(0) is stored in Tag as the
                ' PrinterAttr key that the DELETE in cmdRemovePrinter matches on.
                oItem.SubItems.Add(vals(1))
                oItem.Tag = vals(0)
                ' Taking the name out of the combo box keeps it from being chosen again while it
                ' is listed.
                Me.cmbPrinters.Items.Remove(Me.cmbPrinters.Text)
            End If
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the selected printers to the combo box and deletes their PrinterAttr rows, using the
    ''' ids stored in each item's Tag.
    ''' </summary>
    Private Sub cmdRemovePrinter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemovePrinter.Click
        If Me.lsvPrinters.Items.Count = 0 Or Me.lsvPrinters.SelectedItems.Count = 0 Then Exit Sub

        Dim x As ListViewItem
        Dim SQL As String

        ' Names go back to the combo box before any delete runs, so this happens even for a row
        ' whose delete returns False.
        For Each x In Me.lsvPrinters.SelectedItems
            cmbPrinters.Items.Add(x.Text)
        Next

        For Each x In Me.lsvPrinters.SelectedItems
            SQL = "DELETE FROM PrinterAttr WHERE PrinterID =" & x.Tag

            ' A list item is dropped only when its database delete reports success.
            If clsMarsData.WriteData(SQL, True, False) = True Then
                x.Remove()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows the dialog modally and, unless it is cancelled, inserts one DestinationAttr row built
    ''' from the form. Child rows saved earlier under the id 99999 are then moved to the new id. The
    ''' result is the new destination id, or 0 on cancel or error.
    ''' </summary>
    Public Function AddDestination(ByVal DestOrderID As Integer, Optional ByVal nReportID As Int32 = 99999, _
                                   Optional ByVal nPackID As Int32 = 99999, _
                                   Optional ByVal IsDynamic As Boolean = False, _
                                   Optional ByVal IsPackage As Boolean = False, _
                                   Optional ByVal PreDestination As String = "", _
                                   Optional ByVal sReportTitle As String = "", _
                                   Optional ByVal ExcelBurst As Boolean = False, _
                                   Optional ByVal StaticDest As Boolean = False, _
                                   Optional ByVal nSmartID As Integer = 99999, _
                                   Optional ByVal IsBursting As Boolean = False) As Integer
        'if reportid is set to 99999 then the dest is being added through the package wizard
        'if reportid is set to nothing then the dest is being added through the addreport wizard
        Dim SQL As String
        Dim Vals As String
        Dim DestID As Long
        Dim I As Integer

        Try
            'set mode
            sMode = "Add"

            ' The report title also becomes the default text shown on the form.
            sTitle = sReportTitle
            txtDefault.Text = sTitle


            ' These flags are set before ShowDialog because Load and the form's handlers read them
            ' while the dialog is open.
            Dynamic = IsDynamic
            Package = IsPackage
            IsStatic = StaticDest
            Bursting = IsBursting

            chkStatus.Checked = True

            Dim sDestinations() As String
            Dim sExcelFormats() As String
            Dim sJetFormats() As String


            ' Dynamic schedules get every type except ODBC. Unless the destination is static, the
            ' fixed-address inputs are hidden and housekeeping is disabled.
            If IsDynamic = True Then
                sDestinations = New String() {"Email", "Disk", "Printer", "FTP", "Fax", "SMS"}


                If StaticDest = False Then
                    Me.cmdTo.Visible = False
                    txtTo.Visible = False
                    Me.Label17.Visible = False
                    Me.txtFTPServer.Visible = False
                    Me.cmdFTPTest.Visible = False
                    Me.cmdFaxTo.Visible = False
                    Me.txtFaxNumber.Visible = False
                    txtSMSNumber.Visible = False
                    Me.cmdSMSTo.Visible = False
                    Me.chkHouseKeeping.Enabled = False
                End If
            ElseIf ExcelBurst = True Then
                ' Excel bursting allows only Email, Disk and FTP, and limits the formats to the
                ' Excel entries listed.
                sDestinations = New String() {"Email", "Disk", "FTP"}
                cmdTo.Visible = True
                txtTo.Visible = True

                cmbFormat.Items.Clear()
                sExcelFormats = New String() {"MS Excel - Data Only (*.xls)", "MS Excel 7 (*.xls)", "MS Excel 8 (*.xls)", "MS Excel 97-2000 (*.xls)"}
                cmbFormat.Items.AddRange(sExcelFormats)
            ElseIf nSmartID <> 99999 And nSmartID <> 2777 And nSmartID <> 0 Then
                ' A smart ID other than 99999, 2777 or 0 limits the types to Email, Disk and FTP
                ' and the formats to two, and marks the form as smart.
                sDestinations = New String() {"Email", "Disk", "FTP"}

                Me.cmbFormat.Items.Clear()

                sJetFormats = New String() {"MS Excel  (*.xls)", "XML (*.xml)"}

                Me.cmbFormat.Items.AddRange(sJetFormats)

                Me.IsSmart = True
            Else
                ' The default case offers all seven types, ODBC included.
                sDestinations = New String() {"Email", "Disk", "Printer", "FTP", "Fax", "SMS", "ODBC"}
                cmdTo.Visible = True
                txtTo.Visible = True
            End If

            ' Sorting is switched on after the items are added, so the list appears in
            ' alphabetical order whatever the order of the array.
            Me.cmbDestination.Items.AddRange(sDestinations)
            Me.cmbDestination.Sorted = True

            'check if destination was requested
            Try
                ' A requested destination is preselected and locked. A Nothing value fails on
                ' .Length and is ignored by the inner Catch.
                If PreDestination.Length > 0 Then
                    cmbDestination.Text = PreDestination
                    cmbDestination.Enabled = False
                End If
            Catch : End Try

            Me.cmbMailFormat.Text = "TEXT"
            Me.cmbServer.Text = "Default"

            ' Marks setup as finished just before the dialog is shown, for handlers that check it.
            Me.formLoaded = True
            Me.ShowDialog()

            ' ShowDialog blocks until the form closes, so everything after this reads the user's
            ' final choices.
            If Me.UserCancel = True Then
                Return 0
            End If

            I = 1

            DestID = clsMarsData.CreateDataID("", "")

            Dim sPaths As String = ""


            ' Builds the column list and the value list side by side. Each Case appends its own
            ' columns and values in matching order, and the shared columns follow.
            SQL = "destinationid,destinationtype,destinationname,"

            Select Case Me.cmbDestination.Text.ToLower
                Case "email"

                    SQL &= "SendTo,CC,Bcc,Subject,Message,Extras,MailFormat,SMTPServer,"

                    ' Email values follow the column order: recipients, CC, BCC, subject, message,
                    ' attachment extras, mail format and server.
                    Vals = DestID & ",'Email','" & SQLPrepare(Me.txtName.Text) & "','" & _
                    SQLPrepare(Me.txtTo.Text) & "','" & SQLPrepare(Me.txtCC.Text) & "','" & _
                    SQLPrepare(Me.txtBCC.Text) & "','" & SQLPrepare(Me.txtSubject.Text) & "','" & _
                    SQLPrepare(Me.txtMsg.Text) & "','" & SQLPrepare(Me.txtAttach.Text) & "','" & _
                    SQLPrepare(Me.cmbMailFormat.Text) & "','" & SQLPrepare(cmbServer.Text) & "'"
                Case "disk"
                    Dim odir As ListViewItem

                    ' Every listed path ends with a pipe, so "C:\a\" and "D:\b\" are stored as
                    ' "C:\a\|D:\b\|".
                    For Each odir In Me.lsvPaths.Items
                        sPaths &= odir.Text & "|"
                    Next

                    SQL &= "OutputPath,"

                    Vals = DestID & ",'Disk','" & SQLPrepare(Me.txtName.Text) & _
                    "','" & SQLPrepare(sPaths) & "'"

                Case "printer"
                    ' The printer case adds only column names here. Its values are built in full
                    ' further down, because the printers themselves are held in PrinterAttr.
                    SQL &= "Printername,Copies,"
                Case "ftp"

                    Dim Opaths As String = ""
                    Dim oUsers As String = ""
                    Dim oNames As String = ""
                    Dim oPass As String = ""
                    Dim oTypes As String = ""
                    Dim oFtp As ListViewItem


                    ' Each FTP entry adds one pipe-ended field per column, so two servers give
                    ' values such as "s1|s2|". Positions line up across the five columns.
                    For Each oFtp In Me.lsvFTP.Items
                        Opaths &= oFtp.Text & "|"
                        oUsers &= oFtp.SubItems(1).Text & "|"
                        oNames &= oFtp.SubItems(2).Text & "|"
                        oPass &= oFtp.SubItems(3).Text & "|"
                        oTypes &= oFtp.SubItems(4).Text & "|"
                    Next

                    SQL &= "FTPServer,FTPUserName,FTPPassword,FTPPath,FTPType,"

                    ' By position, the item text goes to FTPServer and sub-items 1 to 4 go to
                    ' FTPUserName, FTPPassword, FTPPath and FTPType.
                    Vals = DestID & ",'FTP','" & SQLPrepare(Me.txtName.Text) & "','" & SQLPrepare(Opaths) & "','" & SQLPrepare(oUsers) & "','" & SQLPrepare(oNames) & "','" & SQLPrepare(oPass) & "','" & SQLPrepare(oTypes) & "'"
                Case "fax"
                    SQL &= "SendTo,Subject,Cc,Bcc,Message,"

                    ' Fax values reuse mail columns: SendTo holds the number, Subject the device,
                    ' Cc the recipient name, Bcc the sender and Message the comments.
                    Vals = DestID & ",'Fax','" & SQLPrepare(Me.txtName.Text) & "','" & SQLPrepare(txtFaxNumber.Text) & "','" & _
                    SQLPrepare(Me.cmbFaxDevice.Text) & "','" & SQLPrepare(Me.txtFaxTo.Text) & "','" & _
                    SQLPrepare(Me.txtFaxFrom.Text) & "','" & SQLPrepare(txtFaxComments.Text) & "'"
                Case "sms"
                    SQL &= "SendTo,Message,"

                    Vals = DestID & ",'SMS','" & SQLPrepare(Me.txtName.Text) & "','" & SQLPrepare(Me.txtSMSNumber.Text) & "','" & SQLPrepare(Me.txtSMSMsg.Text) & "'"
                Case "odbc"

                    SQL &= "SendTo,Subject,Cc,Message,Copies,"

                    ' ODBC reuses columns as well: DSN in SendTo, user in Subject, the password
                    ' encrypted in Cc, the bracketed table name in Message and the overwrite flag
                    ' in Copies.
                    Vals = DestID & ",'ODBC','" & SQLPrepare(Me.txtName.Text) & "','" & _
                    MarsCommon.SQLPrepare(Me.UcDSN.cmbDSN.Text) & "','" & SQLPrepare(Me.UcDSN.txtUserID.Text) & "','" & _
                    SQLPrepare(_EncryptDBValue(Me.UcDSN.txtPassword.Text)) & "','[" & SQLPrepare(Me.txtTableName.Text) & "]'," & _
                    Convert.ToInt32(Me.chkOverwrite.Checked)
            End Select

            ' Shared columns are appended last. The value strings below must supply them in
            ' exactly this order.
            SQL &= "ReportID,PackID,OutputFormat,Customext,AppendDateTime,DateTimeFormat,CustomName,IncludeAttach,Compress,Embed,HTMLSplit,DeferDelivery,DeferBy,EncryptZip,EncryptZipLevel,EncryptZipCode,UseDUN,DUNName,SmartID,ReadReceipts,AdjustStamp,EnabledStatus,DestOrderID"

            Dim Encryption As Integer

            Try
                ' The level text is converted implicitly to an Integer. Blank or non-numeric text
                ' throws, and the level becomes 0.
                Encryption = cmbEncryptionLevel.Text
            Catch ex As Exception
                Encryption = 0
            End Try


            If Me.cmbDestination.Text.ToLower = "printer" Then
                ' For printers the name is stored as the literal 'Printer' with 1 copy, and
                ' dial-up is always off with an empty name. The other shared values match those of
                ' the remaining types.
                Vals = DestID & ",'Printer','" & SQLPrepare(Me.txtName.Text) & "','Printer'," & 1 & "," & nReportID & "," & nPackID & ",'" & SQLPrepare(Me.cmbFormat.Text) & "','" & SQLPrepare(Me.txtCustomExt.Text) & "'," & Convert.ToInt32(Me.chkAppendDateTime.Checked) & ",'" & _
                SQLPrepare(Me.cmbDateTime.Text) & "','" & SQLPrepare(Me.txtCustomName.Text) & "'," & Convert.ToInt32(Me.chkIncludeAttach.Checked) & "," & Convert.ToInt32(Me.chkZip.Checked) & "," & Convert.ToInt32(Me.chkEmbed.Checked) & "," & Convert.ToInt32(Me.chkSplit.Checked) & "," & Convert.ToInt32(Me.chkDefer.Checked) & ",'" & Me.txtDefer.Value & "'," & Convert.ToInt32(Me.chkZipSecurity.Checked) & "," & Encryption & ",'" & SQLPrepare(Encrypt(Me.txtZipCode.Text, "<encryption-key>")) & "'," & 0 & ",'" & "" & "'," & nSmartID & "," & Convert.ToInt32(Me.chkReadReceipt.Checked) & "," & Me.txtAdjustStamp.Value & "," & Convert.ToInt32(Me.chkStatus.Checked) & "," & DestOrderID

                SQL = "INSERT INTO DestinationAttr (" & SQL & ") VALUES (" & Vals & ")"

                If clsMarsData.WriteData(SQL, True, False) = False Then Return 0

                'PRINTER ATTRIBUTES
                SQL = "printerid,reportid,packid,printername,copies,destinationid"

                ' Printer rows saved by frmPrinterAttr under DestinationID 99999 are attached to
                ' the new destination.
                SQL = "UPDATE PrinterAttr SET DestinationID = " & DestID & " WHERE DestinationID = 99999"

                clsMarsData.WriteData(SQL, True, False)
            Else
                ' Appends the shared values after the type-specific ones, including the dial-up
                ' choice that printers do not get.
                Vals = Vals & "," & nReportID & "," & nPackID & ",'" & SQLPrepare(Me.cmbFormat.Text) & "','" & SQLPrepare(Me.txtCustomExt.Text) & "'," & Convert.ToInt32(Me.chkAppendDateTime.Checked) & ",'" & _
                    SQLPrepare(Me.cmbDateTime.Text) & "','" & SQLPrepare(Me.txtCustomName.Text) & "'," & Convert.ToInt32(Me.chkIncludeAttach.Checked) & "," & Convert.ToInt32(Me.chkZip.Checked) & "," & Convert.ToInt32(Me.chkEmbed.Checked) & "," & Convert.ToInt32(Me.chkSplit.Checked) & "," & Convert.ToInt32(Me.chkDefer.Checked) & ",'" & Me.txtDefer.Value & "'," & Convert.ToInt32(Me.chkZipSecurity.Checked) & "," & Convert.ToInt32(Encryption) & ",'" & SQLPrepare(Encrypt(Me.txtZipCode.Text, "<encryption-key>")) & "'," & Convert.ToInt32(Me.chkDUN.Checked) & ",'" & SQLPrepare(Me.cmbDUN.Text) & "'," & nSmartID & "," & Convert.ToInt32(Me.chkReadReceipt.Checked) & "," & Me.txtAdjustStamp.Value & "," & Convert.ToInt32(Me.chkStatus.Checked) & "," & DestOrderID

                SQL = "INSERT INTO DestinationAttr (" & SQL & ") VALUES(" & Vals & ")"

                If clsMarsData.WriteData(SQL, True, False) = False Then Return 0

                ' Options saved while the destination had no id yet are moved to it, and their
                ' ReportID is set to 0.
                SQL = "UPDATE ReportOptions SET DestinationID = " & DestID & ", ReportID = " & 0 & " WHERE DestinationID = 99999 OR ReportID = 99999"

                clsMarsData.WriteData(SQL, True, False)

                ' Read-receipt and stamp settings saved under 99999 are moved to the new id the
                ' same way.
                clsMarsData.WriteData("UPDATE ReadReceiptsAttr SET DestinationID = " & DestID & " WHERE DestinationID = 99999", True, False)
                clsMarsData.WriteData("UPDATE StampAttr SET ForeignID =" & DestID & " WHERE ForeignID = 99999", True, False)

                ' A housekeeping row, with its own new id and age value and unit, is written only
                ' for disk destinations with housekeeping ticked.
                If Me.chkHouseKeeping.Checked = True And Me.cmbDestination.Text.ToLower = "disk" Then

                    SQL = "HouseID,DestinationID,AgeValue,AgeUnit"

                    Vals = clsMarsData.CreateDataID("", "") & "," & DestID & "," & Me.txtHouseNum.Value & ",'" & SQLPrepare(Me.cmbUnit.Text) & "'"

                    SQL = "INSERT INTO HouseKeepingAttr (" & SQL & ") VALUES(" & Vals & ")"

                    clsMarsData.WriteData(SQL, True, False)

                End If

            End If

            ' The PGP key is added after the insert so it can be tied to the new destination id.
            If Me.chkPGP.Checked = True Then
                Me.UcPGP._AddKey(DestID)
            End If

            Return DestID
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            ' Any failure above is reported through _ErrorHandle, and 0 is returned, the same
            ' value as a cancel.
            Return 0
        End Try
    End Function
End Class
