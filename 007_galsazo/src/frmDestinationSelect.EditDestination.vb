Partial Public Class frmDestinationSelect
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads one DestinationAttr row into the form, shows the form modally, and then writes the
    ''' edited values back under the same ID unless the dialog is cancelled. Loading and saving both
    ''' branch on the destination type. Fax, SMS and ODBC reuse the email columns (sendto, subject,
    ''' cc, bcc, message) with different meanings, so the load and save cases for a type must map
    ''' the same columns.
    ''' </summary>
    Public Sub EditDestinaton(ByVal nID As Integer, Optional ByVal IsDynamic As Boolean = False, Optional ByVal IsPackage As Boolean = False, Optional ByVal sReportTitle As String = "", Optional ByVal ExcelBurst As Boolean = False, Optional ByVal StaticDest As Boolean = False, Optional ByVal SmartID As Integer = 99999, Optional ByVal IsBursting As Boolean = False)
        sMode = "Edit"
        Dim SQL As String
        Dim Latest As Integer
        Dim oRs As ADODB.Recordset
        Dim sCols As String, sVals As String
        ' The same filter string is used by the initial SELECT and by the final UPDATE, so both
        ' always target the row for nID.
        Dim sWhere As String = " WHERE DestinationID = " & nID

        ' The arguments are copied into form-level fields so they outlive this call. That includes
        ' the wait inside ShowDialog below.
        xDestinationID = nID
        sTitle = sReportTitle
        Dynamic = IsDynamic
        Package = IsPackage
        IsStatic = StaticDest
        Bursting = IsBursting

        ' The flags choose which destination types and formats are offered. Dynamic offers six
        ' types with no ODBC. ExcelBurst offers Email, Disk and FTP with Excel-only formats. A
        ' SmartID other than 99999, 2777 or 0 offers the same three types with Excel and XML
        ' formats. Otherwise all seven types are offered.
        If IsDynamic = True Then
            Dim args() As String = {"Email", "Disk", "Printer", "FTP", "Fax", "SMS"}

            Me.cmbDestination.Items.AddRange(args)

            ' For a dynamic destination that is not static, the recipient, FTP test and FTP server
            ' controls are hidden and housekeeping cannot be toggled.
            If StaticDest = False Then
                cmdTo.Visible = False
                txtTo.Visible = False
                cmdFTPTest.Visible = False
                Me.Label17.Visible = False
                Me.txtFTPServer.Visible = False
                Me.chkHouseKeeping.Enabled = False
            End If
        ElseIf ExcelBurst = True Then
            Dim args() As String = {"Email", "Disk", "FTP"}

            Me.cmdTo.Visible = True
            Me.txtTo.Visible = True

            ' The existing format list is cleared so that only the Excel entries remain
            ' selectable.
            With Me.cmbFormat
                .Items.Clear()

                With Me.cmbFormat.Items
                    Dim strExcelArgs() As String = {"MS Excel - Data Only (*.xls)", _
                        "MS Excel 7 (*.xls)", "MS Excel 8 (*.xls)", "MS Excel 97-2000 (*.xls)"}

                    .AddRange(strExcelArgs)
                End With
            End With

            Me.cmbDestination.Items.AddRange(args)
        ElseIf (Not SmartID = 99999) And (Not SmartID = 2777) And SmartID <> 0 Then
            Dim args() As String = {"Email", "Disk", "FTP"}

            With Me.cmbFormat
                .Items.Clear()

                With Me.cmbFormat.Items
                    Dim strExcelArgs() As String = {"MS Excel  (*.xls)", _
                        "XML (*.xml)"}

                    .AddRange(strExcelArgs)
                End With
            End With

            Me.cmbDestination.Items.AddRange(args)
            IsSmart = True
        Else
            Dim args() As String = {"Email", "Disk", "Printer", "FTP", "Fax", "SMS", "ODBC"}

            Me.cmbDestination.Items.AddRange(args)
            cmdTo.Visible = True
            txtTo.Visible = True
        End If


        ' Sorting makes the type list alphabetical, whatever order AddRange used.
        Me.cmbDestination.Sorted = True

        SQL = "SELECT * FROM DestinationAttr " & sWhere

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' If no recordset comes back, the method leaves before ShowDialog, so the dialog is never
        ' shown and nothing is saved.
        If oRs Is Nothing Then Exit Sub

        If oRs.EOF = True Then
        Else
            cmbDestination.Text = oRs("destinationtype").Value

            txtName.Text = oRs("destinationname").Value

            ' A package destination always shows the "Package" format, and the stored outputformat
            ' is ignored.
            If Package = True Then
                cmbFormat.Items.Add("Package")
                cmbFormat.Text = "Package"
            Else
                cmbFormat.Text = oRs("outputformat").Value
            End If

            ' A non-empty stored extension both ticks the custom-extension box and fills its text.
            If oRs("customext").Value.Length > 0 Then
                chkCustomExt.Checked = True
                txtCustomExt.Text = oRs("customext").Value
            End If

            ' Flags are stored as numbers. Convert.ToBoolean turns 0 into False and any non-zero
            ' value into True.
            chkAppendDateTime.Checked = Convert.ToBoolean(oRs("appenddatetime").Value)
            cmbDateTime.Text = IsNull(oRs("datetimeformat").Value, "")

            Try
                chkSplit.Checked = Convert.ToBoolean(oRs("htmlsplit").Value)
            Catch
                chkSplit.Checked = False
            End Try

            If oRs("customname").Value.Length > 0 Then
                optCustomName.Checked = True
                txtCustomName.Text = oRs("customname").Value
            Else
                optNaming.Checked = True

                ' The default name is built from the title plus the extension inside the format
                ' text. For example, with title "Sales" and format "MS Excel 97-2000 (*.xls)",
                ' splitting on "*" gives ".xls)". Removing ")" then leaves ".xls", so the result
                ' is "Sales.xls".
                If Me.sTitle.Length > 0 And Me.cmbFormat.Text.IndexOf("*") > -1 Then
                    Me.txtDefault.Text = Me.sTitle & Me.cmbFormat.Text.Split("*")(1).Replace(")", String.Empty).Trim
                End If
            End If

            chkZip.Checked = Convert.ToBoolean(oRs("compress").Value)
            chkEmbed.Checked = Convert.ToBoolean(oRs("embed").Value)
            chkIncludeAttach.Checked = Convert.ToBoolean(oRs("includeattach").Value)

            Try
                ' Deferral is ticked only when the stored value equals 1. Any conversion or
                ' missing-column error is swallowed and leaves it unticked.
                If IsNull(oRs("deferdelivery").Value, "") = 1 Then
                    chkDefer.Checked = True
                    txtDefer.Value = oRs("deferby").Value
                End If
            Catch : End Try

            Try
                chkReadReceipt.Checked = Convert.ToBoolean(oRs("readreceipts").Value)
            Catch ex As Exception
                chkReadReceipt.Checked = False
            End Try

            ' A null adjuststamp shows as 0.
            txtAdjustStamp.Value = IsNull(oRs("adjuststamp").Value, 0)

            Try
                ' Unlike the other flags, a failed read here defaults to enabled (True).
                chkStatus.Checked = Convert.ToBoolean(oRs("enabledstatus").Value)
            Catch ex As Exception
                chkStatus.Checked = True
            End Try

            Try
                chkZipSecurity.Checked = Convert.ToBoolean(oRs("encryptzip").Value)
                cmbEncryptionLevel.Text = Convert.ToString(oRs("encryptziplevel").Value)

                ' Both the code box and its confirmation box get the same decrypted value, so they
                ' match on load. Any failure in this block leaves the zip security fields
                ' untouched.
                txtZipCode.Text = Decrypt(oRs("encryptzipcode").Value, "<encryption-key>")
                txtConfirmCode.Text = Decrypt(oRs("encryptzipcode").Value, "<encryption-key>")
            Catch : End Try

            Select Case cmbDestination.Text.ToLower
                Case "email"
                    txtTo.Text = IsNull(oRs("sendto").Value, "")
                    txtCC.Text = IsNull(oRs("cc").Value, "")
                    txtBCC.Text = IsNull(oRs("bcc").Value, "")
                    txtSubject.Text = IsNull(oRs("subject").Value, "")
                    txtMsg.Text = IsNull(oRs("message").Value, "")
                    txtAttach.Text = IsNull(oRs("extras").Value, "")
                    cmbMailFormat.Text = IsNull(oRs("mailformat").Value, "")

                    ' An empty stored mail format falls back to TEXT.
                    If cmbMailFormat.Text.Length = 0 Then cmbMailFormat.Text = "TEXT"

                    ' The SMTP server is loaded only when MailType is SMTP. Otherwise cmbServer
                    ' keeps whatever text it already had, and that text is still written back on
                    ' save.
                    If MailType = MarsGlobal.gMailType.SMTP Then
                        cmbServer.Text = IsNull(oRs("smtpserver").Value, "Default")
                    End If
                Case "disk"
                    Dim FilePath As String = IsNull(oRs("outputpath").Value, "")
                    Dim strPaths() As String
                    Dim strPath As String

                    ' outputpath holds several folders joined by "|". Empty pieces are skipped, so
                    ' "C:\a|D:\b|" gives two list items. The save code writes the same trailing
                    ' "|".
                    strPaths = FilePath.Split("|")

                    For Each strPath In strPaths
                        If strPath.Length > 0 Then
                            lsvPaths.Items.Add(strPath)
                        End If
                    Next

                    Try
                        chkDUN.Checked = Convert.ToBoolean(oRs("UseDUN").Value)
                        cmbDUN.Text = oRs("dunname").Value
                    Catch : End Try
                Case "ftp"
                    Dim oItem As ListViewItem
                    Dim sFTPServer As String
                    Dim sFTPUser As String
                    Dim sFTPPass As String
                    Dim sFTPPath As String
                    Dim sFTPType As String
                    Dim i As Integer

                    sFTPServer = IsNull(oRs("ftpserver").Value, "")
                    sFTPUser = IsNull(oRs("ftpusername").Value, "")
                    sFTPPass = IsNull(oRs("ftppassword").Value, "")
                    sFTPPath = IsNull(oRs("ftppath").Value, "")
                    sFTPType = IsNull(oRs("ftptype").Value, "FTP")

                    ' The FTP columns are parallel "|"-joined lists, and the user list sets the
                    ' row count. The reads for user, password, path and type are wrapped, so a row
                    ' is dropped if any of those lists is shorter than the user list.
                    For i = 0 To sFTPUser.Split("|").GetUpperBound(0) - Convert.ToInt32(sFTPUser.EndsWith("|"))
                        oItem = New ListViewItem()

                        oItem.Text = sFTPServer.Split("|")(i)

                        Try
                            With oItem.SubItems
                                .Add(sFTPUser.Split("|")(i))
                                .Add(sFTPPass.Split("|")(i))
                                .Add(sFTPPath.Split("|")(i))
                                .Add(sFTPType.Split("|")(i))
                            End With

                            lsvFTP.Items.Add(oItem)
                        Catch : End Try
                    Next
                Case "printer"
                    Dim oItem As ListViewItem
                    Dim oPrinterRs As ADODB.Recordset

                    ' Printers live in their own table with one row per printer. Each list item
                    ' keeps its printerid in Tag and its copy count as a subitem.
                    oPrinterRs = clsMarsData.GetData("SELECT * FROM PrinterAttr WHERE DestinationID = " & nID, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    If oPrinterRs Is Nothing Then Exit Select

                    While oPrinterRs.EOF = False
                        oItem = New ListViewItem

                        oItem.Text = oPrinterRs("printername").Value
                        oItem.SubItems.Add(oPrinterRs("copies").Value)
                        oItem.Tag = oPrinterRs("printerid").Value

                        lsvPrinters.Items.Add(oItem)

                        oPrinterRs.MoveNext()
                    End While

                    oPrinterRs.Close()
                Case "fax"
                    ' For fax, sendto holds the number, subject holds the device, cc holds the
                    ' recipient name, bcc holds the sender and message holds the comments.
                    txtFaxNumber.Text = oRs("sendto").Value
                    cmbFaxDevice.Text = oRs("subject").Value
                    txtFaxTo.Text = oRs("cc").Value
                    txtFaxFrom.Text = oRs("bcc").Value
                    txtFaxComments.Text = oRs("message").Value
                Case "sms"
                    txtSMSNumber.Text = oRs("sendto").Value
                    txtSMSMsg.Text = IsNull(oRs("message").Value, "")
                Case "odbc"
                    With UcDSN
                        .cmbDSN.Text = oRs("sendto").Value
                        .txtUserID.Text = oRs("subject").Value
                        ' The ODBC password is kept in cc in encrypted form. It is decrypted here
                        ' and encrypted again on save.
                        .txtPassword.Text = _DecryptDBValue(oRs("cc").Value)
                    End With
                    ' The table name is stored inside square brackets. The brackets are stripped
                    ' for editing and added back on save.
                    Me.txtTableName.Text = CStr(oRs("message").Value).Replace("[", "").Replace("]", "")

                    Try
                        ' For ODBC, the copies column is reused as the overwrite flag.
                        chkOverwrite.Checked = Convert.ToBoolean(oRs("copies").Value)
                    Catch ex As Exception
                        chkOverwrite.Checked = False
                    End Try
            End Select
        End If

        oRs.Close()

        Try
            ' The whole housekeeping read is wrapped, so a missing row or table leaves the
            ' housekeeping controls at their defaults.
            oRs = clsMarsData.GetData("SELECT * FROM HouseKeepingAttr WHERE DestinationID =" & nID, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs.EOF = False Then
                chkHouseKeeping.Checked = True

                txtHouseNum.Value = oRs("agevalue").Value
                cmbUnit.Text = oRs("ageunit").Value
            End If

            oRs.Close()
        Catch : End Try

        ' The type cannot be changed while editing. This keeps the save branch below on the same
        ' column mapping that was loaded.
        Me.cmbDestination.Enabled = False

        oRs = clsMarsData.GetData("SELECT * FROM PGPAttr WHERE DestinationID = " & nID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oRs.EOF = False Then

            Me.chkPGP.Checked = True

            With UcPGP

                ' keylocation may hold two paths joined by "|": the public key ring first, then
                ' the secret ring. With no "|", only the first box is filled.
                .txtPGPUserID.Text = oRs("pgpid").Value
                Dim KeyRingPath As String = IsNull(oRs("keylocation").Value, "")

                If KeyRingPath.IndexOf("|") > -1 Then
                    .txtKeyLocation.Text = KeyRingPath.Split("|")(0)
                    .txtSecring.Text = KeyRingPath.Split("|")(1)
                Else
                    .txtKeyLocation.Text = KeyRingPath
                End If

                Try
                    .chkPGPExt.Checked = Convert.ToBoolean(oRs("pgpext").Value)
                Catch : .chkPGPExt.Checked = False
                End Try
            End With
        End If

        oRs.Close()

        formLoaded = True

        ' ShowDialog blocks until the form closes. Everything after this line runs on the values
        ' the user left in the controls.
        ShowDialog()

        ' A cancelled dialog returns without any database write.
        If UserCancel = True Then Exit Sub

        ' Each case builds only the type-specific part of the SET list. Printer has no case here
        ' because its save path below does not use this text.
        Select Case cmbDestination.Text.ToLower
            Case "email"
                SQL = "DestinationName = '" & SQLPrepare(txtName.Text) & "'," & _
                "SendTo = '" & SQLPrepare(txtTo.Text) & "'," & _
                "Cc = '" & SQLPrepare(txtCC.Text) & "'," & _
                "Bcc = '" & SQLPrepare(txtBCC.Text) & "'," & _
                "Subject = '" & SQLPrepare(txtSubject.Text) & "'," & _
                "Message = '" & SQLPrepare(txtMsg.Text) & "'," & _
                "Extras = '" & SQLPrepare(txtAttach.Text) & "'," & _
                "MailFormat = '" & SQLPrepare(cmbMailFormat.Text) & "'," & _
                "SMTPServer = '" & SQLPrepare(cmbServer.Text) & "'"
            Case "disk"
                Dim FileName As String = ""

                For Each i As ListViewItem In lsvPaths.Items
                    FileName &= i.Text & "|"
                Next

                SQL = "DestinationName = '" & SQLPrepare(txtName.Text) & "'," & _
                "OutputPath = '" & SQLPrepare(FileName) & "'," & _
                "UseDUN = " & Convert.ToInt32(chkDUN.Checked) & "," & _
                "DUNName = '" & SQLPrepare(cmbDUN.Text) & "'"
            Case "ftp"
                Dim FtpPath As String = ""
                Dim FtpServer As String = ""
                Dim FTPUser As String = ""
                Dim FTPPassword As String = ""
                Dim FTPType As String = ""

                ' The local names are crossed: FtpPath collects the server text (i.Text) and
                ' FtpServer collects the path subitem. They are written to FTPServer and FTPPath
                ' respectively, which matches the columns read on load.
                For Each i As ListViewItem In lsvFTP.Items
                    FtpPath &= i.Text & "|"
                    FTPUser &= i.SubItems(1).Text & "|"
                    FTPPassword &= i.SubItems(2).Text & "|"
                    FtpServer &= i.SubItems(3).Text & "|"
                    FTPType &= i.SubItems(4).Text & "|"
                Next

                SQL = "DestinationName = '" & SQLPrepare(txtName.Text) & "'," & _
                "FTPServer = '" & SQLPrepare(FtpPath) & "'," & _
                "FTPUserName = '" & SQLPrepare(FTPUser) & "'," & _
                "FTPPassword = '" & SQLPrepare(FTPPassword) & "'," & _
                "FTPPath = '" & SQLPrepare(FtpServer) & "'," & _
                "FTPType = '" & SQLPrepare(FTPType) & "'"
            Case "fax"
                SQL = "DestinationName = '" & SQLPrepare(txtName.Text) & "'," & _
                "SendTo = '" & SQLPrepare(txtFaxNumber.Text) & "'," & _
                "Subject = '" & SQLPrepare(cmbFaxDevice.Text) & "'," & _
                "Cc = '" & SQLPrepare(txtFaxTo.Text) & "'," & _
                "Bcc = '" & SQLPrepare(txtFaxFrom.Text) & "'," & _
                "Message ='" & SQLPrepare(txtFaxComments.Text) & "'"
            Case "sms"
                SQL = "DestinationName = '" & SQLPrepare(txtName.Text) & "'," & _
                "SendTo = '" & SQLPrepare(txtSMSNumber.Text) & "'," & _
                "Message = '" & SQLPrepare(txtSMSMsg.Text) & "'"
            Case "odbc"
                SQL = "DestinationName = '" & SQLPrepare(txtName.Text) & "'," & _
                "SendTo = '" & SQLPrepare(UcDSN.cmbDSN.Text) & "'," & _
                "Subject = '" & SQLPrepare(UcDSN.txtUserID.Text) & "'," & _
                "Cc = '" & SQLPrepare(_EncryptDBValue(UcDSN.txtPassword.Text)) & "'," & _
                "Message = '[" & SQLPrepare(Me.txtTableName.Text) & "]'," & _
                "Copies =" & Convert.ToBoolean(Me.chkOverwrite.Checked)
        End Select

        ' The encryption level comes from the combo text through implicit conversion. Empty or
        ' non-numeric text fails to convert and is stored as 0.
        Dim Encryptzip As Integer

        Try
            Encryptzip = cmbEncryptionLevel.Text
        Catch ex As Exception
            Encryptzip = 0
        End Try

        ' The shared columns are appended after the type-specific list, which is why the text
        ' starts with a comma. Check boxes are written as 0 or 1 through Convert.ToInt32.
        SQL &= ",OutputFormat ='" & SQLPrepare(cmbFormat.Text) & "'," & _
        "CustomExt ='" & SQLPrepare(txtCustomExt.Text) & "'," & _
        "AppendDateTime =" & Convert.ToInt32(chkAppendDateTime.Checked) & "," & _
        "DateTimeFormat ='" & SQLPrepare(cmbDateTime.Text) & "'," & _
        "CustomName ='" & SQLPrepare(Me.txtCustomName.Text) & "'," & _
        "Includeattach =" & Convert.ToInt32(chkIncludeAttach.Checked) & "," & _
        "Compress =" & Convert.ToInt32(chkZip.Checked) & "," & _
        "Embed =" & Convert.ToInt32(chkEmbed.Checked) & "," & _
        "HTMLSplit =" & Convert.ToInt32(chkSplit.Checked) & "," & _
        "DeferDelivery =" & Convert.ToInt32(chkDefer.Checked) & "," & _
        "DeferBy ='" & txtDefer.Value & "'," & _
        "EncryptZip =" & Convert.ToInt32(chkZipSecurity.Checked) & "," & _
        "EncryptZipLevel =" & Encryptzip & "," & _
        "EncryptZipCode ='" & Encrypt(txtZipCode.Text, "<encryption-key>") & "'," & _
        "ReadReceipts = " & Convert.ToInt32(chkReadReceipt.Checked) & "," & _
        "AdjustStamp = " & Me.txtAdjustStamp.Value & "," & _
        "EnabledStatus =" & Convert.ToInt32(Me.chkStatus.Checked)


        ' For a printer destination, only the name is updated in DestinationAttr. PrinterAttr rows
        ' held under DestinationID 99999 are then reassigned to this destination.
        If cmbDestination.Text.ToLower = "printer" Then
            clsMarsData.WriteData("UPDATE DestinationAttr SET DestinationName = '" & SQLPrepare(txtName.Text) & "' WHERE DestinationID =" & nID, True, False)

            Latest = 1

            clsMarsData.WriteData("UPDATE PrinterAttr SET DestinationID =" & nID & " WHERE DestinationID= 99999", True, False)

        Else
            ' For every other type, the collected SET list becomes one UPDATE against the row
            ' loaded earlier.
            SQL = "UPDATE DestinationAttr SET " & SQL & sWhere

            clsMarsData.WriteData(SQL, True, False)
        End If

        ' Housekeeping is replaced rather than updated. The old row is always deleted, and a new
        ' one is inserted only when the box is ticked, with its HouseID taken from CreateDataID.
        clsMarsData.WriteData("DELETE FROM HouseKeepingAttr WHERE DestinationID = " & nID, True, False)

        If chkHouseKeeping.Checked = True Then
            sCols = "HouseID,DestinationID,AgeValue,AgeUnit"
            sVals = clsMarsData.CreateDataID("", "") & "," & nID & "," & txtHouseNum.Value & ",'" & SQLPrepare(cmbUnit.Text) & "'"
            SQL = "INSERT INTO HouseKeepingAttr (" & sCols & ") VALUES(" & sVals & ")"
            clsMarsData.WriteData(SQL, True, False)
        End If

        ' PGP settings follow the same pattern: the existing row is removed first, and _AddKey is
        ' then given this destination ID when PGP is ticked.
        clsMarsData.WriteData("DELETE FROM PGPAttr WHERE DestinationID =" & nID, True, False)

        If Me.chkPGP.Checked = True Then
            With UcPGP
                ._AddKey(nID)
            End With
        ElseIf Me.chkPGP.Checked = False Then
            clsMarsData.WriteData("DELETE FROM PGPAttr WHERE DestinationID = " & nID, True, False)
        End If
    End Sub
End Class
