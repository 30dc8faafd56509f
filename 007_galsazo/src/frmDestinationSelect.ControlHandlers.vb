#Region "Option Statements"
Option Strict On
Option Explicit On 
#End Region

#Region "Imports"
Imports Microsoft.Win32
Imports xlsconverterx_ocx.XLSCONVERTERX_OCXLib
Imports DevComponents.DotNetBar
Imports Redemption

#End Region

Partial Public Class frmDestinationSelect
    Inherits System.Windows.Forms.Form

#Region "Control Handlers"

    ''' <summary>
    ''' Drives the interactive controls of the destination dialog. Each handler enables, clears or
    ''' fills related fields when a checkbox, list or text box changes, and clears the
    ''' error-provider message on a field once the user edits it. Edition gating follows one
    ''' pattern: when gnEdition is below a threshold, _NeedUpgrade is shown and the control is
    ''' reset, which raises its change event again so the disabled branch runs. The shared field
    ''' oField holds the text box last used, set by GotFocus and MouseUp handlers, and the insert,
    ''' default-text and spell-check menu items all write into or check that box. FTP servers and
    ''' paths are staged in list views, and FTP passwords are kept there in their _EncryptDBValue
    ''' form.
    ''' </summary>
    Private Sub chkCustomExt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCustomExt.CheckedChanged
        If chkCustomExt.Checked = True Then
            txtCustomExt.Enabled = True
        Else
            txtCustomExt.Enabled = False
            ' Clearing the text on uncheck means a disabled extension box never carries a leftover
            ' value into the saved settings.
            txtCustomExt.Text = ""
        End If

        ' Any earlier validation error on the extension box is dropped on both branches, because
        ' the field is either being edited again or no longer used.
        ep.SetError(txtCustomExt, String.Empty)

    End Sub

    Private Sub chkAppendDateTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAppendDateTime.CheckedChanged
        If chkAppendDateTime.Checked = True Then
            cmbDateTime.Enabled = True

            Dim oReg As New clsMarsUI

            ' Each re-check reloads the DefDateTimeStamp registry value, overwriting any format
            ' typed before the box was last disabled.
            cmbDateTime.Text = CStr(oReg.ReadRegistry("DefDateTimeStamp", "", False, ""))

            txtAdjustStamp.Enabled = True
        Else
            cmbDateTime.Enabled = False
            cmbDateTime.Text = String.Empty

            txtAdjustStamp.Enabled = False
            ' Resetting the adjustment to 0 means a later re-check starts with no offset rather
            ' than a stale one.
            txtAdjustStamp.Value = 0
        End If

        ep.SetError(cmbDateTime, String.Empty)
    End Sub

    Private Sub txtCustomName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomName.TextChanged
        ' Editing a flagged field removes its error icon at once, so the message only lasts until
        ' the user responds to it.
        ep.SetError(CType(sender, Control), String.Empty)
    End Sub

    Private Sub txtCustomExt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomExt.TextChanged
        ep.SetError(CType(sender, Control), String.Empty)
    End Sub


    Private Sub cmbDateTime_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDateTime.SelectedIndexChanged
        ep.SetError(CType(sender, Control), String.Empty)
    End Sub

#End Region

#Region "Inserter"


    Private Sub cmdInsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInsert.Click
    End Sub

    Private Sub cmdInsert_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdInsert.MouseUp
        Try
            ' With no text box focused yet there is no target for an insert, so the menu is not
            ' shown; any failure while showing it is ignored.
            If oField Is Nothing Then Return
            mnuSubInsert.Show(cmdInsert, New Drawing.Point(e.X, e.Y))
        Catch : End Try
    End Sub

    Private Sub cmdInsert2_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdInsert2.MouseUp
        ' Setting oField before showing the menu makes inserts from this button always go into the
        ' directory box, whichever box had focus before.
        oField = txtDirectory
        mnuSubInsert.Show(cmdInsert2, New Drawing.Point(e.X, e.Y))
    End Sub


    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        ' Delegates to MenuItem2_Click, so both menu entries behave the same.
        MenuItem2_Click(sender, e)
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        ' Delegates to mnuDatabase_Click, so both menu entries behave the same.
        mnuDatabase_Click(sender, e)
    End Sub


    Private Sub txtAttach_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAttach.GotFocus
        ' These GotFocus handlers keep oField pointing at the last text box entered, which is
        ' where the insert and default-text menus write.
        oField = txtAttach
    End Sub

    Private Sub txtCustomName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomName.GotFocus
        oField = txtCustomName
    End Sub

    Private Sub txtCustomExt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCustomExt.GotFocus
        oField = txtCustomExt
    End Sub
#End Region

#Region "Zip"

    Private Sub chkZip_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkZip.CheckedChanged
        ' Checking the box with gnEdition below 3 prompts for gEdition.GOLD and undoes the check.
        If gnEdition < 3 And chkZip.Checked = True Then
            _NeedUpgrade(gEdition.GOLD)
            ' Unchecking here raises this handler again with Checked False, which takes the Else
            ' branch and hides grpZip.
            chkZip.Checked = False
            Exit Sub
        Else
            grpZip.Visible = chkZip.Checked
            If Package = True Then
                ' The tab is found by position, so reordering tabDestination's pages would toggle
                ' a different tab; this only happens when Package is True.
                tabDestination.TabPages.Item(2).Enabled = chkZip.Checked
            End If
        End If


    End Sub

    Private Sub chkMerge_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSplit.CheckedChanged
        ' Checking split clears embed, so a split output is never also embedded.
        If chkSplit.Checked = True Then chkEmbed.Checked = False
    End Sub

#End Region

#Region "Email"
    Private Sub mnuDefMsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefMsg.Click
        Try
            ' Inserts the file's text at the caret of the last-used box, replacing any selection;
            ' any exception, such as oField being Nothing, is ignored and leaves the box
            ' unchanged.
            oField.SelectedText = ReadTextFromFile(sAppPath & "defmsg.briletec")
        Catch
        End Try
    End Sub

    Private Sub mnuSignature_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSignature.Click
        Try
            oField.SelectedText = ReadTextFromFile(sAppPath & "defsig.briletec")
        Catch
        End Try
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        Try
            ' Same action as mnuDefMsg, reached from the second menu.
            oField.SelectedText = ReadTextFromFile(sAppPath & "defmsg.briletec")
        Catch : End Try
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Try
            ' Same action as mnuSignature, reached from the second menu.
            oField.SelectedText = ReadTextFromFile(sAppPath & "defsig.briletec")
        Catch
        End Try
    End Sub

    Private Sub txtAttach_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAttach.TextChanged
        ' The attachment box can hold no text while gnEdition is below 2; it is emptied after the
        ' prompt.
        If gnEdition < 2 Then
            _NeedUpgrade(gEdition.SILVER)
            txtAttach.Text = String.Empty
            Exit Sub
        End If
    End Sub

    Private Sub txtCC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCC.TextChanged
        ' CC and BCC are gated at 5: any typed or pasted text is removed after the upgrade prompt.
        If gnEdition < 5 Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            txtCC.Text = String.Empty
            Exit Sub
        End If
    End Sub

    Private Sub txtBCC_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBCC.TextChanged
        If gnEdition < 5 Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            txtBCC.Text = String.Empty
            Exit Sub
        End If
    End Sub

    Private Sub mnuDefSubject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefSubject.Click
        Dim oUI = New clsMarsUI

        ' The default subject from the registry goes in at the caret of the last-used box.
        oField.SelectedText = CStr(oUI.ReadRegistry("DefSubject", "", False, ""))
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        Dim oUI = New clsMarsUI

        oField.SelectedText = CStr(oUI.ReadRegistry("DefSubject", "", False, ""))
    End Sub

    Private Sub mnuSpell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSpell.Click

        With Speller
            ' The spell checker works on whichever box oField holds, modal over this dialog.
            .TextBoxBaseToCheck = oField
            .Modal = True
            .ModalOwner = Me
            .Check()
        End With

    End Sub

    Private Sub optNaming_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optNaming.CheckedChanged
        Try
            ' Builds a default file name from the title and the extension inside the format text,
            ' e.g. sTitle "Sales" with "Acrobat Format (*.pdf)" splits on '*' to ".pdf)", drops
            ' ")" and gives "Sales.pdf"; a format with no '*' throws on index 1 and txtDefault
            ' stays as it was.
            If optNaming.Checked = True AndAlso optNaming.Checked = True And sTitle.Length > 0 Then
                txtDefault.Text = sTitle & cmbFormat.Text.Split(New Char() {"*"c})(1).Replace(")", String.Empty).Trim
            End If
        Catch
        End Try
    End Sub

    Private Sub chkDefer_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDefer.CheckedChanged
        ' Below 4 the deferral is refused; the reset re-enters this handler and the Else branch
        ' disables txtDefer.
        If chkDefer.Checked = True AndAlso gnEdition < 4 Then
            _NeedUpgrade(gEdition.PLATINUM)
            chkDefer.Checked = False
            Exit Sub
        Else
            txtDefer.Enabled = chkDefer.Checked
        End If
    End Sub

#End Region

#Region "Print"
    Private Sub lsvPrinters_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvPrinters.DoubleClick
        If lsvPrinters.SelectedItems.Count = 0 Then Exit Sub

        Dim f As New frmPrinterAttr

        ' Each printer item's Tag holds the integer id that the attribute dialog edits.
        f._EditPrinter(CInt(lsvPrinters.SelectedItems(0).Tag))

    End Sub

    Private Sub chkHouseKeeping_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkHouseKeeping.CheckedChanged
        ' Below 4 housekeeping is refused; otherwise its group follows the checkbox.
        If gnEdition < 4 And chkHouseKeeping.Checked = True Then
            _NeedUpgrade(gEdition.PLATINUM)
            chkHouseKeeping.Checked = False
            Return
        Else
            grpHouseKeeping.Enabled = chkHouseKeeping.Checked
        End If
    End Sub

    Private Sub cmbPrinters_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPrinters.SelectedIndexChanged

    End Sub

#End Region

#Region "FTP"
    Private Sub btnAddPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPath.Click
        Dim add As Boolean = False

        ' Below edition 6 only one path may be listed; adding a second triggers the upgrade prompt
        ' instead.
        If lsvPaths.Items.Count >= 1 AndAlso gnEdition < 6 Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Exit Sub
        End If

        For Each lsv As ListViewItem In lsvPaths.Items

            ' The flag marks a duplicate: an exact, case-sensitive match with an existing path
            ' stops the add.
            If lsv.Text = txtDirectory.Text Then
                add = True
                Exit For
            End If
        Next
        If add = True Then Return

        lsvPaths.Items.Add(txtDirectory.Text)

        ' The box is cleared only after a successful add, so a rejected duplicate stays visible
        ' for editing.
        txtDirectory.Text = String.Empty
    End Sub

    Private Sub btnRemovePath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemovePath.Click

        If lsvPaths.SelectedItems.Count = 0 Then Exit Sub

        For Each it As ListViewItem In lsvPaths.SelectedItems
            it.Remove()
        Next

    End Sub

    Private Sub btnAddFTP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFTP.Click
        Dim ftp As ListViewItem
        Dim add As Boolean = False

        ' The server is required unless Dynamic is True and IsStatic is False; each failed check
        ' switches to the destination tab and focuses the missing field.
        If txtFTPServer.Text = "" And (Dynamic = False Or IsStatic = True) Then
            ep.SetError(txtFTPServer, "Please specify the FTP Server address")
            tabDestination.SelectedTab = tbDestination
            txtFTPServer.Focus()
            Exit Sub
        End If

        If txtFTPUsername.Text = "" Then
            ep.SetError(txtFTPUsername, "Please specify the FTP username")
            tabDestination.SelectedTab = tbDestination
            txtFTPUsername.Focus()
            Exit Sub
        End If

        If txtFTPPassword.Text = "" Then
            ep.SetError(txtFTPPassword, "Please specify the FTP password")
            tabDestination.SelectedTab = tbDestination
            txtFTPPassword.Focus()
            Exit Sub
        End If

        ' Column order is server, username, password, directory, type; btnRemoveFTP_Click reads
        ' the subitems back by these positions.
        ftp = New ListViewItem(txtFTPServer.Text)

        With ftp.SubItems
            .Add(txtFTPUsername.Text)
            ' The password is stored in the list in its _EncryptDBValue form and decrypted again
            ' when the entry is taken back out.
            .Add(_EncryptDBValue(txtFTPPassword.Text))
            .Add(txtFTPDir.Text)
            .Add(cmbFTPType.Text)
        End With


        For Each lsv As ListViewItem In lsvFTP.Items
            If lsv.Text = txtFTPServer.Text AndAlso lsv.SubItems(1).Text = txtFTPUsername.Text AndAlso _
            _DecryptDBValue(lsv.SubItems(2).Text) = txtFTPPassword.Text AndAlso lsv.SubItems(3).Text = txtFTPDir.Text AndAlso _
            lsv.SubItems(4).Text = cmbFTPType.Text Then
                add = True
                Exit For
            End If
        Next

        If add = True Then Return

        lsvFTP.Items.Add(ftp)

        ' Clearing all fields after adding lets the next server be typed from scratch.
        txtFTPServer.Text = ""
        txtFTPUsername.Text = ""
        txtFTPPassword.Text = ""
        txtFTPDir.Text = ""
        cmbFTPType.Text = ""

    End Sub

    Private Sub btnRemoveFTP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveFTP.Click
        ' Removing an entry also copies its values back into the fields for editing; with several
        ' selected, the fields end up holding the last one processed.
        For Each lsv As ListViewItem In lsvFTP.SelectedItems
            txtFTPServer.Text = lsv.Text
            txtFTPUsername.Text = lsv.SubItems(1).Text
            txtFTPPassword.Text = _DecryptDBValue(lsv.SubItems(2).Text)
            txtFTPDir.Text = lsv.SubItems(3).Text
            cmbFTPType.Text = lsv.SubItems(4).Text
            lsv.Remove()
        Next
    End Sub
#End Region

#Region "Fax"
    Private Sub cmbServer_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbServer.DropDown
        Dim SQL As String = "SELECT * FROM SMTPServers"
        Dim oRs As ADODB.Recordset

        ' The list is rebuilt on every drop-down, with "Default" always first, so servers added
        ' elsewhere appear without reopening the dialog.
        cmbServer.Items.Clear()

        cmbServer.Items.Add("Default")

        ' Each row's smtpname is added in the order the forward-only recordset returns it.
        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Do While oRs.EOF = False
            cmbServer.Items.Add(oRs("smtpname").Value)
            oRs.MoveNext()
        Loop

        oRs.Close()
    End Sub

    Private Sub cmbFaxDevice_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFaxDevice.SelectedIndexChanged

    End Sub

    Private Sub cmbFaxDevice_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFaxDevice.DropDown
        ' Devices are enumerated only once; later drop-downs reuse the filled list.
        If cmbFaxDevice.Items.Count > 0 Then Return

        Try
            Dim thisItem As FaxmanJr.DeviceDesc
            Dim sType As String
            Dim pos As Integer

            If AxFaxFinder1.DeviceCount = 0 Then
                ep.SetError(cmbFaxDevice, "No Fax Devices Detected.")
                Exit Sub
            End If

            If pos > AxFaxFinder1.DeviceCount - 1 Then pos = 0

            For pos = 0 To AxFaxFinder1.DeviceCount - 1
                thisItem = AxFaxFinder1(CShort(pos))
                sType = ""

                ' The fax control's port is set to each device in turn, ending on the last one
                ' listed.
                Me.AxFaxmanJr1.Port = thisItem.Port

                ' Later class checks overwrite earlier ones, so the highest class wins: a device
                ' with Class1 and Class2 on port 3 is listed as "Class2 Device on Port:3".
                If thisItem.bClass1 <> 0 Then
                    sType = "Class1"
                End If
                If thisItem.bClass2 <> 0 Then
                    sType = "Class2"
                End If
                If thisItem.bClass20 <> 0 Then
                    sType = "Class20"
                End If

                sType = sType & " Device on Port:" & thisItem.Port

                cmbFaxDevice.Items.Add(sType)

            Next
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try

    End Sub

    Private Sub mnuAttachment_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAttachment.Click, MenuItem12.Click
        Dim oUI = New clsMarsUI

        oField.SelectedText = CStr(oUI.ReadRegistry("DefAttach", "", False, ""))
    End Sub

    Private Sub cmdFaxTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFaxTo.Click
        Dim f As New frmPickContact

        f.sMode = "Fax"

        Dim s() As String = f.PickContact("to")

        ' A cancelled pick returns Nothing and leaves the number unchanged.
        If s Is Nothing Then Exit Sub

        ' A separator is added only between entries, e.g. "123" plus a picked "456" becomes
        ' "123;456", while an empty box just gets "456".
        If txtFaxNumber.Text.EndsWith(";") = False And txtFaxNumber.Text.Length > 0 Then txtFaxNumber.Text &= ";"

        Try
            ' An empty result array throws on s(0), and the exception is ignored.
            txtFaxNumber.Text &= s(0)
        Catch : End Try

    End Sub

    Private Sub txtFaxTo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFaxTo.GotFocus, _
    txtFaxNumber.GotFocus, txtFaxComments.GotFocus, txtFaxFrom.GotFocus
        ' The cast relies on this handler being attached only to TextBox controls.
        oField = CType(sender, TextBox)
    End Sub

    Private Sub txtFaxTo_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFaxTo.TextChanged
        Dim nCount As Integer = 0

        Try
            Dim s As String

            ' Empty pieces are not counted, so ";;555;" counts as one recipient.
            For Each s In txtFaxTo.Text.Split(New Char() {";"c})
                If s.Length > 0 Then nCount += 1
            Next
            If nCount > 1 AndAlso gnEdition < 7 Then
                _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                ' Keeps only the text before the first ';', e.g. "111;222" becomes "111"; the new
                ' text raises this event again with one recipient, which passes.
                txtFaxTo.Text = txtFaxTo.Text.Split(New Char() {";"c})(0)
                Exit Sub
            End If
        Catch : End Try
    End Sub

    Private Sub cmbMailFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMailFormat.SelectedIndexChanged

    End Sub


    Private Sub chkZipSecurity_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkZipSecurity.CheckedChanged
        If chkZipSecurity.Checked = True AndAlso gnEdition < 7 Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            chkZipSecurity.Checked = False
            Exit Sub
        Else
            ' Below 7 zip security is refused; otherwise Panel1 follows the checkbox.
            Panel1.Enabled = chkZipSecurity.Checked
        End If
    End Sub

    Private Sub chkIncludeAttach_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeAttach.CheckedChanged
        GroupBox2.Enabled = chkIncludeAttach.Checked

        ' The Visible checks keep this from changing the format while the dialog loads its saved
        ' state.
        If Me.chkIncludeAttach.Checked = False And Me.Visible Then
            ' Without attachments the format becomes the mail format plus " Embeded", and the tab
            ' at position 4 is hidden.
            cmbFormat.Text = Me.cmbMailFormat.Text & " Embeded"
            tabDestination.TabPages.Item(4).Visible = False
        ElseIf chkIncludeAttach.Checked = True And Me.Visible Then
            cmbFormat.Text = String.Empty
            tabDestination.TabPages().Item(4).Visible = True
        End If
    End Sub
#End Region

#Region "PGP"
    Private Sub chkPGP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPGP.CheckedChanged
        ' Below 7 PGP is refused; otherwise the PGP control follows the checkbox.
        If gnEdition < 7 And chkPGP.Checked = True Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            chkPGP.Checked = False
            Exit Sub
        Else
            UcPGP.Enabled = chkPGP.Checked
        End If

    End Sub
#End Region

#Region "DUN"
    Private Sub cmbDUN_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDUN.DropDown
        Try
            Dim Connection As DialUpComponent.DialUpConnectionName
            Dim DUNSession As DialUpComponent.DialUpSession

            DUNSession = New DialUpComponent.DialUpSession

            ' The list is cleared before listing, so each drop-down shows the current dial-up
            ' connection names; if listing fails, the list keeps whatever was added before the
            ' failure.
            cmbDUN.Items.Clear()

            For Each Connection In DUNSession.Connections
                cmbDUN.Items.Add(Connection.Name)
            Next
        Catch : End Try
    End Sub

    Private Sub chkDUN_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDUN.CheckedChanged
        If gnEdition < 7 And chkDUN.Checked = True Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            chkDUN.Checked = False
        End If

        ' This runs after the reset too, so a refused check leaves GroupBox7 disabled.
        GroupBox7.Enabled = chkDUN.Checked
    End Sub

    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        If cmbDUN.Text.Length = 0 Then Return
        Dim bConnect As Boolean

        ' The button caption doubles as the connection state, switching between "Connect" and
        ' "Disconnect".
        If cmdConnect.Text = "Connect" Then
            ' The button stays disabled while dialling so a second dial can't start.
            cmdConnect.Enabled = False
            bConnect = oNet._DialConnection(cmbDUN.Text, "")

            If bConnect = True Then
                MessageBox.Show("Connected successfully")
                cmdConnect.Text = "Disconnect"
                cmdConnect.Enabled = True
            Else
                ' On failure the error is reported from the global error fields, and the caption
                ' stays "Connect".
                _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine, "", False)
                cmdConnect.Enabled = True
            End If
        Else
            oNet._Disconnect()
            cmdConnect.Text = "Connect"
        End If
    End Sub

#End Region

#Region "SMS"

    Private Sub txtSMSMsg_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMSMsg.GotFocus
        oField = txtSMSMsg
    End Sub

    Private Sub _SetFormats(ByVal sType As String)
        Dim s() As String

        If sType = "SMS" Then
            ' SMS output offers only the three text formats; any previous choice is cleared
            ' because it may not be in the new list.
            s = New String() {"CSV (*.csv)", "Tab Seperated (*.txt)", "Text (*.txt)"}

            cmbFormat.Items.Clear()
            cmbFormat.Items.AddRange(s)
            cmbFormat.Text = ""

        Else
            If IsSmart = True Then
                s = New String() {"MS Excel  (*.xls)", "XML (*.xml)"}

                cmbFormat.Items.Clear()
                cmbFormat.Items.AddRange(s)
                cmbFormat.Text = ""
            Else
                ' The "(*.ext)" part of each entry is what optNaming_CheckedChanged parses for the
                ' default file extension.
                s = New String() {"Acrobat Format (*.pdf)", "Crystal Reports (*.rpt)", "CSV (*.csv)", "Data Interchange Format (*.dif)", _
                "dBase II (*.dbf)", "dBase III (*.dbf)", "dBase IV (*.dbf)", "HTML (*.htm)", "Lotus 1-2-3 (*.wk1)", "Lotus 1-2-3 (*.wk3)", _
                "Lotus 1-2-3 (*.wk4)", "Lotus 1-2-3 (*.wks)", "MS Excel - Data Only (*.xls)", "MS Excel 7 (*.xls)", "MS Excel 8 (*.xls)", _
                "MS Excel 97-2000 (*.xls)", "MS Word (*.doc)", "ODBC (*.odbc)", _
                "Rich Text Format (*.rtf)", "Tab Seperated (*.txt)", "Text (*.txt)", "TIFF (*.tif)", "XML (*.xml)"}

                cmbFormat.Items.Clear()
                cmbFormat.Items.AddRange(s)
                cmbFormat.Text = ""
            End If

        End If
    End Sub

    Private Sub txtSMSMsg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSMSMsg.TextChanged
        Try
            ' Shows 160 minus the current length, e.g. 40 typed characters give "Characters left:
            ' 120"; past 160 the count goes negative.
            Label23.Text = "Characters left: " & 160 - txtSMSMsg.Text.Length
        Catch
        End Try
    End Sub

    Private Sub cmdSMSTo_Click(sender As System.Object, e As System.EventArgs) Handles cmdSMSTo.Click
        Dim f As New frmPickContact

        f.sMode = "SMS"

        Dim s() As String = f.PickContact("to")

        If s Is Nothing Then Exit Sub

        If txtSMSNumber.Text.EndsWith(";") = False And txtSMSNumber.Text.Length > 0 Then txtSMSNumber.Text &= ";"

        Try
            txtSMSNumber.Text &= s(0)
        Catch : End Try
    End Sub

    Private Sub txtDefault_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefault.GotFocus
        oField = txtDefault
    End Sub

    Private Sub txtFTPUsername_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFTPUsername.GotFocus
        oField = txtFTPUsername
    End Sub

    Private Sub txtFTPPassword_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFTPPassword.GotFocus
        oField = txtFTPPassword
    End Sub

    Private Sub txtFTPDir_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFTPDir.GotFocus
        oField = txtFTPDir
    End Sub

    Private Sub txtFTPServer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFTPServer.GotFocus
        oField = txtFTPServer
    End Sub

    Private Sub btnODBC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnODBC.Click
        ' The table name can only be entered after the DSN details validate; a failure clears and
        ' disables it.
        If UcDSN._Validate() = False Then
            ep.SetError(UcDSN.cmbDSN, "Invalid database details. Please check and try again")
            UcDSN.cmbDSN.Focus()
            txtTableName.Text = ""
            txtTableName.Enabled = False
        Else
            txtTableName.Enabled = True
        End If
    End Sub



#End Region

#Region "Read Receipt"
    Private Sub chkReadReceipt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkReadReceipt.CheckedChanged
        If chkReadReceipt.Checked = True Then
            ' Below 8 read receipts are refused and the reset re-enters this handler, which
            ' disables the button.
            If gnEdition < 8 Then
                _NeedUpgrade(gEdition.CORPORATE)
                chkReadReceipt.Checked = False
                Exit Sub
            Else
                ' formLoaded keeps the receipt dialog from opening when the box is checked while
                ' saved settings are being loaded.
                If Me.formLoaded = True Then
                    Dim reader As New frmReadReciepts
                    reader.AddReceipt(xDestinationID)
                End If
            End If
        End If

        btnReadReceipts.Enabled = chkReadReceipt.Checked
    End Sub

    ''' <summary>
    ''' Opens the same receipt editor for this destination's xDestinationID.
    ''' </summary>
    Private Sub btnReadReceipts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadReceipts.Click
        Dim reader As New frmReadReciepts
        reader.AddReceipt(xDestinationID)
    End Sub
#End Region

#Region "Misc."

    Private Sub cmbFTPType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFTPType.SelectedIndexChanged
        ' Below 7 any type other than "FTP" is refused and the selection falls back to the first
        ' entry.
        If cmbFTPType.Text <> "FTP" And gnEdition < 7 Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            cmbFTPType.SelectedIndex = 0
            Exit Sub
        End If
    End Sub

    Private Sub mnuConstants_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConstants.Click
        ' Any step that fails is skipped, so the constants list may open without the event
        ' settings or not open at all.
        On Error Resume Next

        Dim oInsert As New frmInserter(eventID)
        ' The inserter gets the event flag and id so the constants it offers match this schedule.
        oInsert.m_EventBased = m_eventBased
        oInsert.m_EventID = eventID

        oInsert.GetConstants(Me, Nothing)
    End Sub


#End Region

End Class
