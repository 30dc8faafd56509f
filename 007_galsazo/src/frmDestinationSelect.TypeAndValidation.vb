#If TRIAL = 0 Then
#If PRO = 0 Then
#If STANDARD = 0 Then
#If ENTERPRISE = 0 Then
#If ENTERPRISEPRO = 0 Then
#If SPLASH = 0 Then
#If PDK = 0 Then
#If EVALUATE = 0 Then
#If ENTERPRISEPLUS = 0 Then
#If XENTERPRISE = 0 Then
#If XSTANDARD = 0 Then
#If XENT2012 = 0 Then
Partial Public Class frmDestinationSelect
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Drives a dialog for setting up a report destination. Choosing a type in cmbDestination shows
    ''' that type's group box, enables or disables the option tabs and adjusts the format list.
    ''' cmdOK_Click then checks the general settings first and the type-specific ones after, and
    ''' closes the form only when every check passes. Errors are shown through the shared
    ''' ErrorProvider ep, and the TextChanged handlers clear them again. The contact, file,
    ''' data-field and edit menus all write into oField, the text box last chosen by a button or by
    ''' focus, and sField tells the contact picker which address list was asked for.
    ''' </summary>
    Private Sub cmbDestination_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDestination.SelectedIndexChanged
        ' Clears any error left from a failed OK attempt, because a new destination type makes the
        ' earlier message meaningless.
        ep.SetError(sender, "")

        ' An empty choice hides every tab, so no options show until a type is picked.
        If Me.cmbDestination.Text.Length = 0 Then
            Me.tabDestination.Visible = False
        Else
            Me.tabDestination.Visible = True
        End If

        ' The choice is lowercased before matching, so the casing of the list items does not
        ' affect which branch runs.
        Select Case cmbDestination.Text.ToLower
            Case "email"
                ' Email cannot be chosen until messaging is set up; the choice falls back to Disk,
                ' and Exit Sub skips the rest of this pass.
                If MailType = gMailType.NONE Then
                    MessageBox.Show("Please set up your messaging options before creating an email destination", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    cmbDestination.Text = "Disk"
                    Exit Sub
                End If

                Me.grpEmail.Visible = True
                Me.grpEmail.BringToFront()

                ' Printer Format exists only for the printer destination. Removing it when it is
                ' absent does nothing, so this line is harmless on repeated switches.
                cmbFormat.Items.Remove("Printer Format")

                ' Blanks the format if it was still Printer Format, so a format no longer in the
                ' list cannot stay selected.
                If cmbFormat.Text = "Printer Format" Then cmbFormat.Text = ""

                ' When Package is True, the tab states and the format list are left as they are;
                ' only single-destination setups reset them here.
                If Package = False Then
                    Me.tabDestination.TabPages.Item(1).Enabled = True
                    Me.tabDestination.TabPages.Item(2).Enabled = True
                    Me.tabDestination.TabPages.Item(3).Enabled = True
                    Me.tabDestination.TabPages.Item(4).Enabled = True

                    _SetFormats("")
                End If

                chkZip.Enabled = True
                ' With embedding on, the user may choose whether the report is also attached, so
                ' that choice is shown again.
                If chkEmbed.Checked = True Then
                    chkIncludeAttach.Visible = True
                End If
            Case "disk"
                Me.grpFile.Visible = True
                Me.grpFile.BringToFront()

                cmbFormat.Items.Remove("Printer Format")

                If cmbFormat.Text = "Printer Format" Then cmbFormat.Text = ""

                If Package = False Then
                    Me.tabDestination.TabPages.Item(1).Enabled = True
                    Me.tabDestination.TabPages.Item(2).Enabled = True
                    Me.tabDestination.TabPages.Item(3).Enabled = True
                    Me.tabDestination.TabPages.Item(4).Enabled = True

                    _SetFormats("")
                End If

                chkZip.Enabled = True

                ' Disk, printer, FTP, fax and SMS always deliver the report output, so the attach
                ' box is forced on and hidden. cmdOK_Click then always requires a format for them.
                chkIncludeAttach.Checked = True
                chkIncludeAttach.Visible = False
            Case "printer"
                Me.grpPrinter.Visible = True
                Me.grpPrinter.BringToFront()

                cmbFormat.Items.Add("Printer Format")
                cmbFormat.Text = "Printer Format"

                Me.tabDestination.TabPages.Item(1).Enabled = False
                Me.tabDestination.TabPages.Item(2).Enabled = False
                Me.tabDestination.TabPages.Item(3).Enabled = False
                Me.tabDestination.TabPages.Item(4).Enabled = False

                chkIncludeAttach.Checked = True
                chkIncludeAttach.Visible = False
            Case "ftp"
                ' Editions below 4 cannot use FTP; _NeedUpgrade is shown and the destination falls
                ' back to Email.
                If gnEdition < 4 Then
                    _NeedUpgrade(gEdition.PLATINUM)
                    Me.cmbDestination.Text = "Email"
                    Exit Sub
                End If

                Me.grpFTP.Visible = True
                Me.grpFTP.BringToFront()

                cmbFormat.Items.Remove("Printer Format")

                If cmbFormat.Text = "Printer Format" Then cmbFormat.Text = ""

                chkIncludeAttach.Checked = True
                chkIncludeAttach.Visible = False

                If Package = False Then
                    Me.tabDestination.TabPages.Item(1).Enabled = True
                    Me.tabDestination.TabPages.Item(2).Enabled = True
                    Me.tabDestination.TabPages.Item(3).Enabled = True
                    Me.tabDestination.TabPages.Item(4).Enabled = True

                    _SetFormats("")
                End If

                chkZip.Enabled = True

                ' Starts the FTP transfer type at the first list entry each time FTP is chosen.
                cmbFTPType.SelectedIndex = 0
            Case "fax"
                ' Editions below 5 cannot fax; the destination falls back to Disk.
                If gnEdition < 5 Then
                    _NeedUpgrade(gEdition.ENTERPRISE)
                    Me.cmbDestination.Text = "Disk"
                    Exit Sub
                End If

                Me.grpFax.Visible = True
                Me.grpFax.BringToFront()

                cmbFormat.Items.Remove("Printer Format")
                ' Fax uses its own format, which is added and selected, and then tabs 1 to 4 are
                ' locked so it cannot be changed.
                cmbFormat.Items.Add("Fax Format")

                cmbFormat.Text = "Fax Format"

                Me.tabDestination.TabPages.Item(1).Enabled = False
                Me.tabDestination.TabPages.Item(2).Enabled = False
                Me.tabDestination.TabPages.Item(3).Enabled = False
                Me.tabDestination.TabPages.Item(4).Enabled = False

                chkIncludeAttach.Checked = True
                chkIncludeAttach.Visible = False
            Case "sms"
                ' SMS needs edition 7 or above; otherwise the destination falls back to Disk.
                If gnEdition < 7 Then
                    _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                    Me.cmbDestination.Text = "Disk"
                    Exit Sub
                End If

                Me.grpSMS.Visible = True
                Me.grpSMS.BringToFront()

                ' Tabs 2 to 4 are always disabled for SMS. Tab 1 is enabled only outside a
                ' package, together with the SMS-specific format list.
                Me.tabDestination.TabPages.Item(2).Enabled = False
                Me.tabDestination.TabPages.Item(3).Enabled = False
                Me.tabDestination.TabPages.Item(4).Enabled = False

                If Package = False Then
                    Me.tabDestination.TabPages.Item(1).Enabled = True
                    _SetFormats("SMS")
                End If

                chkIncludeAttach.Checked = True
                chkIncludeAttach.Visible = False

                ' Zipping is switched off and locked for SMS.
                chkZip.Enabled = False
                chkZip.Checked = False
            Case "odbc"
                ' ODBC has the same edition 7 threshold as SMS.
                If gnEdition < 7 Then
                    _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                    Me.cmbDestination.Text = "Disk"
                    Exit Sub
                End If

                ' Sets the format text directly. The ODBC case in cmbFormat_SelectedIndexChanged
                ' makes no options call, so no options dialog opens for it.
                cmbFormat.Text = "ODBC (*.odbc)"

                Me.tabDestination.TabPages.Item(0).Enabled = True
                Me.tabDestination.TabPages.Item(2).Enabled = False
                Me.tabDestination.TabPages.Item(3).Enabled = False
                Me.tabDestination.TabPages.Item(4).Enabled = False
                Me.tabDestination.TabPages.Item(1).Enabled = False

                ' Moves to tab 0, the only tab left enabled, so the user is not left looking at a
                ' disabled page.
                Me.tabDestination.SelectedTab = Me.tabDestination.TabPages.Item(0)

                Me.grpODBC.Visible = True
                Me.grpODBC.BringToFront()
        End Select
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order, and the first failure marks its control with ep, focuses it
    ''' (switching tabs where needed) and exits. Me.Close is reached, with UserCancel cleared, only
    ''' after every check passes, so the caller can treat a closed form without UserCancel as valid input.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Dim SMSNumber As String


        ' The destination type comes first, because the type-specific checks further down depend
        ' on it.
        If Me.cmbDestination.Text = "" Then
            ep.SetError(cmbDestination, "Please select the schedule destination")
            cmbDestination.Focus()
            Exit Sub
        End If

        If Me.txtName.Text.Length = 0 Then
            Me.ep.SetError(txtName, "Please provide a name for this destination")
            txtName.Focus()
            Exit Sub
        End If

        ' A format is needed only when the report is attached. With embedding on and attaching
        ' off, an empty format passes.
        If cmbFormat.Text.Length = 0 And chkIncludeAttach.Checked = True Then
            tabDestination.SelectedTab = tbOutput
            ep.SetError(cmbFormat, "Please select the output format")
            cmbFormat.Focus()
            Exit Sub
        End If

        ' These three naming checks each apply only when their option is turned on, and all of
        ' them send the user to tbNaming.
        If optCustomName.Checked = True And txtCustomName.Text.Length = 0 Then
            tabDestination.SelectedTab = tbNaming
            ep.SetError(txtCustomName, "Please enter the custom output name")
            txtCustomName.Focus()
            Exit Sub
        End If

        If chkCustomExt.Checked = True And txtCustomExt.Text.Length = 0 Then
            tabDestination.SelectedTab = tbNaming
            ep.SetError(txtCustomExt, "Please enter the custom extension")
            txtCustomExt.Focus()
            Exit Sub
        End If

        If chkAppendDateTime.Checked = True And cmbDateTime.Text.Length = 0 Then
            tabDestination.SelectedTab = tbNaming
            ep.SetError(cmbDateTime, "Please select the date/time format")
            cmbDateTime.Focus()
            Exit Sub
        End If

        ' Housekeeping needs a unit only when it is enabled.
        If chkHouseKeeping.Checked = True Then
            If cmbUnit.Text.Length = 0 Then
                ep.SetError(cmbUnit, "Please specify the correct interval")
                cmbUnit.Focus()
                Exit Sub
            End If
        End If

        ' Zip encryption is checked in order: level, then both password fields filled, then the
        ' two matching. For example, "abc" against "abd" passes the first two checks and fails on
        ' the match.
        If chkZipSecurity.Checked Then
            If cmbEncryptionLevel.Text.Length = 0 Then
                ep.SetError(cmbEncryptionLevel, "Please select the encryption level")
                cmbEncryptionLevel.Focus()
                Exit Sub
            ElseIf txtZipCode.Text.Length = 0 Or txtConfirmCode.Text.Length = 0 Then
                ep.SetError(txtZipCode, "Please provide the password for encryption")
                txtZipCode.Focus()
                Exit Sub
            ElseIf txtZipCode.Text <> txtConfirmCode.Text Then
                ep.SetError(txtZipCode, "The confirm password and the password do not match")
                txtZipCode.Focus()
                Exit Sub
            End If
        End If

        ' A dial-up connection must be picked from the list when dial-up is enabled.
        If chkDUN.Checked = True And cmbDUN.Text.Length = 0 Then
            ep.SetError(cmbDUN, "Please select the connection from the drop-down list")
            cmbDUN.Focus()
            Exit Sub
        End If

        ' PGP needs a user ID, a public keyring path and a private keyring path, checked in that
        ' order on the UcPGP control's fields.
        If chkPGP.Checked = True Then
            With UcPGP
                If .txtPGPUserID.Text.Length = 0 Then
                    .ep.SetError(.txtPGPUserID, "Please provide the Key User ID")
                    .txtPGPUserID.Focus()
                    Exit Sub
                End If

                If .txtKeyLocation.Text.Length = 0 Then
                    ep.SetError(.txtKeyLocation, "Please provide the path to the public keyring file")
                    .txtKeyLocation.Focus()
                    Exit Sub
                End If

                If .txtSecring.Text.Length = 0 Then
                    ep.SetError(.txtSecring, "Please provide the path to the private keyring file")
                    .txtSecring.Focus()
                    Exit Sub
                End If


            End With
        End If

        ''check destination type
        Select Case cmbDestination.Text.ToLower
            Case "email"
                ' A recipient is required unless the schedule is dynamic and not static. With
                ' Dynamic True and IsStatic False, an empty To box is accepted.
                If Me.txtTo.Text = "" And (Dynamic = False Or IsStatic = True) Then
                    Me.ep.SetError(txtTo, "Please provide the email recipient")
                    Me.tabDestination.SelectedTab = tbDestination
                    txtTo.Focus()
                    Exit Sub
                Else
                    ' Attachments are separated by ';'. Entries that are empty, contain a wildcard
                    ' or start with '<' (inserted tokens) are skipped, and every other entry must
                    ' exist. For "C:\a.pdf;;D:\*.txt;", only C:\a.pdf is checked.
                    For Each sFile As String In txtAttach.Text.Split(";")

                        If sFile.IndexOf("*") = -1 And sFile.Length > 0 And _
                       Not sFile.StartsWith("<") And sFile.Length > 0 Then
                            ' Any exception while checking a path is reported the same way as a
                            ' missing file.
                            Try
                                If IO.File.Exists(sFile) = False Then
                                    ep.SetError(txtAttach, "The file '" & sFile & "' does not exist. Please make sure attachment paths are valid")
                                    txtAttach.Focus()
                                    Me.tabDestination.SelectedTab = tbDestination
                                    Exit Sub
                                End If
                            Catch : ep.SetError(txtAttach, "The file '" & sFile & "' does not exist. Please make sure attachment paths are valid") : txtAttach.Focus() : tabDestination.SelectedTab = tbDestination : Exit Sub
                            End Try
                        End If
                    Next
                End If
            Case "disk"

                ' Disk needs at least one saved path in lsvPaths, and the error is shown beside
                ' the directory box where paths are entered. The dynamic rule is the same as for
                ' email.
                If lsvPaths.Items.Count = 0 And (Dynamic = False Or IsStatic = True) Then
                    Me.ep.SetError(txtDirectory, "Please select the output directory for the schedule")
                    Me.tabDestination.SelectedTab = tbDestination
                    txtDirectory.Focus()
                    Exit Sub
                End If

            Case "ftp"
                ' FTP always needs at least one server in the list, even for dynamic schedules.
                If lsvFTP.Items.Count = 0 Then
                    Me.ep.SetError(txtFTPServer, "Please add an ftp destination")
                    txtFTPServer.Focus()
                    Exit Sub
                End If

            Case "printer"
                ' Printer needs at least one listed printer, with the same dynamic exemption as
                ' email and disk.
                If lsvPrinters.Items.Count <= 0 And (Dynamic = False Or IsStatic = True) Then
                    Me.ep.SetError(cmbPrinters, "Please select at least one printer for the schedule")
                    Me.tabDestination.SelectedTab = tbDestination
                    cmbPrinters.Focus()
                    Exit Sub
                End If
            Case "fax"
                ' Fax needs both a number and a device, checked in that order.
                If Me.txtFaxNumber.Text.Length = 0 Then
                    Me.ep.SetError(txtFaxNumber, "Please provide the fax number")
                    Me.tabDestination.SelectedTab = tbDestination
                    txtFaxNumber.Focus()
                    Exit Sub
                ElseIf Me.cmbFaxDevice.Text.Length = 0 Then
                    Me.ep.SetError(cmbFaxDevice, "Please select the fax device")
                    Me.tabDestination.SelectedTab = tbDestination
                    cmbFaxDevice.Focus()
                    Exit Sub
                End If
            Case "sms"
                ' A number holding an inserted "<[" token is not checked, because its value is
                ' filled in later.
                If Me.txtSMSNumber.Text.IndexOf("<[") > -1 Then
                Else
                    ' Spaces are removed and the rest must parse as a Long. "082 555 1234" becomes
                    ' "0825551234" and passes, while "082 555 abc" fails.
                    SMSNumber = Me.txtSMSNumber.Text.Replace(" ", "")

                    Try
                        Long.Parse(SMSNumber)
                    Catch ex As Exception
                        Me.ep.SetError(txtSMSNumber, "Please enter a valid cellphone number")
                        Me.txtSMSNumber.Focus()
                        Exit Sub
                    End Try
                End If
            Case "odbc"
                With UcDSN
                    ' ODBC needs a DSN (flagged on the UcDSN control's own ErrorProvider) and a
                    ' table name.
                    If .cmbDSN.Text.Length = 0 Then
                        .ep.SetError(.cmbDSN, "Please select the datasource name")
                        .cmbDSN.Focus()
                        Exit Sub
                    ElseIf txtTableName.Text.Length = 0 Then
                        ep.SetError(txtTableName, "Please provide a table name")
                        txtTableName.Focus()
                        Exit Sub
                    Else
                        'check that the table does not already exist
                        Dim oRs As ADODB.Recordset = Nothing
                        Dim oCon As ADODB.Connection = Nothing
                        Try
                            ' Tries to read one row from the named table with the DSN credentials.
                            ' If the query succeeds, the table exists and the name is refused. Any
                            ' exception, such as a missing table or a failed connection, is
                            ' swallowed, so validation continues.
                            oRs = New ADODB.Recordset
                            oCon = New ADODB.Connection

                            oCon.Open(.cmbDSN.Text, .txtUserID.Text, .txtPassword.Text)
                            oRs.Open("SELECT TOP 1 * FROM " & txtTableName.Text, oCon)
                            oRs.Close()

                            ep.SetError(txtTableName, "A table with this name already exists in the selected datasource")
                            txtTableName.Focus()
                            Exit Sub
                        Catch
                        Finally
                            Try
                                If oRs IsNot Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
                                If oCon IsNot Nothing AndAlso oCon.State = ADODB.ObjectStateEnum.adStateOpen Then oCon.Close()
                            Catch
                            End Try
                        End Try
                    End If
                End With
        End Select

        ' Reached only when every check passed.
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' Each of these TextChanged handlers removes the error from the box being edited, so the
        ' marker goes away as soon as the user reacts.
        ep.SetError(sender, "")
    End Sub

    Private Sub txtTo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTo.TextChanged
        Me.ep.SetError(sender, "")
    End Sub

    Private Sub txtDirectory_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDirectory.TextChanged
        Me.ep.SetError(sender, "")

        ' An empty directory cannot be added, so the Add button is disabled.
        If Me.txtDirectory.Text.Length = 0 Then
            Me.btnAddPath.Enabled = False
            Exit Sub
        End If

        Dim oWhich As Boolean

        ' Add stays disabled while the typed path is already in lsvPaths. The match is exact and
        ' case-sensitive, so "C:\Out" and "c:\out" count as different paths.
        For Each it As ListViewItem In Me.lsvPaths.Items
            If it.Text = Me.txtDirectory.Text Then
                oWhich = True
                Exit For
            End If
        Next

        If oWhich = True Then
            Me.btnAddPath.Enabled = False
        Else
            Me.btnAddPath.Enabled = True
        End If
    End Sub

    Private Sub txtFTPServer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFTPServer.TextChanged
        Me.ep.SetError(sender, "")
    End Sub

    Private Sub txtFTPUsername_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFTPUsername.TextChanged
        Me.ep.SetError(sender, "")
    End Sub

    Private Sub txtFTPPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFTPPassword.TextChanged
        Me.ep.SetError(sender, "")
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Only the flag is set here; whoever opened the dialog reads UserCancel to tell a cancel
        ' from an OK.
        Me.UserCancel = True
    End Sub

    Private Sub cmdTo_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdTo.MouseUp
        ' Only a left click opens the contacts menu.
        If e.Button <> Windows.Forms.MouseButtons.Left Then Return

        ' Records the target box and its list name for the menu handlers, which read oField and
        ' sField rather than the clicked button.
        oField = txtTo
        sField = "to"

        ' The menu opens at the click point, measured from the button's own corner.
        Me.mnuContacts.Show(Me.cmdTo, New Point(e.X, e.Y))
    End Sub

    Private Sub cmdCC_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdCC.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Left Then Return

        oField = txtCC
        sField = "cc"

        Me.mnuContacts.Show(Me.cmdCC, New Point(e.X, e.Y))
    End Sub

    Private Sub cmdBcc_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cmdBcc.MouseUp
        If e.Button <> Windows.Forms.MouseButtons.Left Then Return

        oField = txtBCC
        sField = "bcc"

        Me.mnuContacts.Show(Me.cmdBcc, New Point(e.X, e.Y))
    End Sub

    Private Sub mnuMAPI_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMAPI.Click
        ' Outlook addresses go into whichever box oField holds at this moment.
        Dim oMsg As New clsMarsMessaging

        oMsg.OutlookAddresses(oField)
    End Sub

    Private Sub mnuMARS_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuMARS.Click
        Dim oPick As New frmPickContact
        Dim oItems(2) As String

        ' PickContact is given sField and returns the To, CC and BCC entries, or Nothing when no
        ' pick is made.
        oItems = oPick.PickContact(sField)

        If oItems Is Nothing Then Exit Sub

        ' Each list gets a ';' only when it already has text, so "a@x" plus "b@y" becomes
        ' "a@x;b@y".
        If Me.txtTo.Text.EndsWith(";") = False And Me.txtTo.Text.Length > 0 Then
            Me.txtTo.Text &= ";"
        End If

        ' The Try blocks stop a shorter returned array from breaking the remaining appends.
        Try
            Me.txtTo.Text &= oItems(0)
        Catch
        End Try

        If Me.txtCC.Text.EndsWith(";") = False And Me.txtCC.Text.Length > 0 Then
            Me.txtCC.Text &= ";"
        End If

        Try
            Me.txtCC.Text &= oItems(1)
        Catch
        End Try

        If Me.txtBCC.Text.EndsWith(";") = False And Me.txtBCC.Text.Length > 0 Then
            Me.txtBCC.Text &= ";"
        End If

        Try
            Me.txtBCC.Text &= oItems(2)
        Catch
        End Try
    End Sub

    Private Sub mnuFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFile.Click
        ' Reading addresses from a file needs edition 7 or above.
        If gnEdition < 7 Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            Exit Sub
        End If

        Me.ofg.Title = "Please select the file to read email addresses from"
        If Me.ofg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        If Me.ofg.FileName.Length > 0 Then
            If oField.Text.EndsWith(";") = False And oField.Text.Length > 0 Then
                oField.Text &= ";"
            End If

            ' The file is stored as a "<[f]path>;" token, not read here. The leading "<" is what
            ' the attachment and SMS checks in cmdOK_Click skip.
            oField.Text &= "<[f]" & ofg.FileName & ">" & ";"

        End If
    End Sub

    Private Sub cmdAttach_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAttach.Click
        Dim sPath As String

        ' ofg is shared with mnuFile_Click, and Multiselect stays on after this.
        Me.ofg.Multiselect = True
        Me.ofg.Title = "Select files to attach"
        If Me.ofg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        ' Nothing is changed when no file was chosen.
        If Me.ofg.FileNames.GetLength(0) = 0 Then Exit Sub

        If Me.txtAttach.Text.EndsWith(";") = False And Me.txtAttach.Text.Length > 0 Then
            Me.txtAttach.Text &= ";"
        End If

        For Each sPath In Me.ofg.FileNames
            If sPath.Length > 0 Then
                ' Each chosen path is converted by _CreateUNC before insertion, and each is
                ' followed by ';' so cmdOK_Click can split the list.
                sPath = _CreateUNC(sPath)

                With Me.txtAttach
                    .SelectedText &= sPath & ";"
                End With
            End If
        Next

    End Sub

    Private Sub mnuDB_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDB.Click
        Dim sCol As String

        ' Data-item insertion needs edition 5 or above.
        If gnEdition < 5 Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            Exit Sub
        End If

        Dim oItem As New frmDataItems

        ' An empty string from _GetDataItem means nothing was chosen, and the box is left
        ' unchanged.
        sCol = oItem._GetDataItem(eventID)

        If sCol.Length > 0 Then
            If oField.Text.Length > 0 And oField.Text.EndsWith(";") = False Then
                oField.Text &= ";"
            End If

            oField.Text &= sCol & ";"
        End If
    End Sub

    Private Sub txtSubject_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSubject.GotFocus
        '*** Get the last field that was focused on ***
        oField = txtSubject
    End Sub

    Private Sub txtMsg_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMsg.GotFocus
        '*** Get the last field that was focused ***
        oField = txtMsg
    End Sub

    Private Sub mnuUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        Try
            ' Undo and the edit commands below act on oField. Errors are ignored, for example when
            ' no box has been chosen yet.
            oField.Undo()
        Catch
        End Try
    End Sub

    Private Sub mnuCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        On Error Resume Next
        oField.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        On Error Resume Next
        oField.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        On Error Resume Next
        oField.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        On Error Resume Next
        oField.SelectedText = String.Empty
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        On Error Resume Next
        oField.SelectAll()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        On Error Resume Next
        ' Errors are ignored here. frmInserter is given this form and the event settings, and
        ' GetConstants does the insertion.
        Dim oInsert As New frmInserter(eventID)

        oInsert.m_EventBased = m_eventBased
        oInsert.m_EventID = eventID

        oInsert.GetConstants(Me, Nothing)

    End Sub

    Private Sub mnuDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next
        ' For non-dynamic or static schedules, the chosen data item replaces the selection in
        ' oField. Dynamic schedules use the database-field picker instead, with gTables and gsCon.
        If Dynamic = False Or IsStatic = True Then
            Dim oData As New frmDataItems
            oField.SelectedText = oData._GetDataItem(eventID)
        Else
            Dim oInsert As New frmInserter(0)
            oInsert.GetDatabaseField(gTables, gsCon, Me)
        End If
    End Sub

    Private Sub txtDirectory_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDirectory.GotFocus
        ' Focusing or clicking the directory box makes it the target for inserts and edit
        ' commands.
        oField = Me.txtDirectory
    End Sub

    Private Sub txtDirectory_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtDirectory.MouseUp
        oField = Me.txtDirectory
    End Sub

    Private Sub cmbFormat_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cmbFormat.SelectedIndexChanged, cmdProps.Click
        Dim sVal As String
        Dim oOpts As frmRptOptions

        sVal = cmbFormat.Text

        ' Only the part before "(" is compared; "TIFF (*.tif)" becomes "tiff". Editions below 5
        ' are moved to RTF.
        Select Case sVal.Split("(")(0).ToLower.Trim
            Case "tiff"
                If gnEdition < 5 Then
                    _NeedUpgrade(gEdition.ENTERPRISE)
                    cmbFormat.Text = "Rich Text Format (*.rtf)"
                    Exit Sub
                End If
        End Select

        ' Split output is offered only for HTML.
        If cmbFormat.Text = "HTML (*.htm)" Then
            chkSplit.Enabled = True
        Else
            chkSplit.Enabled = False
        End If

        ep.SetError(sender, String.Empty)

        ' With default naming and a title, the default name is the title plus the extension found
        ' after "*". For "Sales" and "Acrobat Format (*.pdf)", the piece ".pdf)" becomes ".pdf",
        ' giving "Sales.pdf".
        If optNaming.Checked = True And sTitle.Length > 0 And cmbFormat.Text.IndexOf("*") > -1 Then
            txtDefault.Text = sTitle & cmbFormat.Text.Split("*")(1).Replace(")", String.Empty).Trim
        End If

        ' Changes made in code before the form is shown do not open the options dialog.
        If Me.Visible = True Then
            oOpts = New frmRptOptions
            oOpts.m_eventBased = m_eventBased
            oOpts.eventID = eventID

            With oOpts
                ' Each format is opened in ReportOptions under its name without the extension
                ' part. Only the Excel formats pass sTitle, and only PDF and Excel pass Bursting;
                ' the rest pass False.
                Select Case cmbFormat.Text
                    Case "Acrobat Format (*.pdf)"
                        .ReportOptions(cmbFormat.Text.Split("(")(0).Trim, "Single", oRpt, 99999, xDestinationID, Dynamic, "", Bursting)
                    Case "CSV (*.csv)"
                        .ReportOptions(cmbFormat.Text.Split("(")(0).Trim, "Single", oRpt, 99999, xDestinationID, Dynamic, "", False)
                    Case "HTML (*.htm)"
                        .ReportOptions(cmbFormat.Text.Split("(")(0).Trim, "Single", oRpt, 99999, xDestinationID, Dynamic, "", False)
                    Case "MS Excel - Data Only (*.xls)"
                        .ReportOptions(cmbFormat.Text.Split("(")(0).Trim, "Single", oRpt, 99999, xDestinationID, Dynamic, sTitle, Bursting)
                    Case "MS Excel 97-2000 (*.xls)"
                        .ReportOptions(cmbFormat.Text.Split("(")(0).Trim, "Single", oRpt, 99999, xDestinationID, Dynamic, sTitle, Bursting)
                    Case "MS Excel 7 (*.xls)", "MS Excel 8 (*.xls)"
                        .ReportOptions(cmbFormat.Text.Split("(")(0).Trim, "Single", oRpt, 99999, xDestinationID, Dynamic, sTitle, Bursting)
                    Case "MS Word (*.doc)"
                        .ReportOptions(cmbFormat.Text.Split("(")(0).Trim, "Single", oRpt, 99999, xDestinationID, Dynamic, "", False)
                    Case "ODBC (*.odbc)"
                    Case "Rich Text Format (*.rtf)", "TIFF (*.tif)"
                        .ReportOptions(cmbFormat.Text.Split("(")(0).Trim, "Single", oRpt, 99999, xDestinationID, Dynamic, "", False)
                    Case "Text (*.txt)"
                        .ReportOptions(cmbFormat.Text.Split("(")(0).Trim, "Single", oRpt, 99999, xDestinationID, Dynamic, "", False)
                End Select
            End With
        End If
    End Sub

    Private Sub chkEmbed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEmbed.CheckedChanged
        ' An embedded report replaces the typed message, so the message box is disabled.
        txtMsg.Enabled = Not chkEmbed.Checked
        chkIncludeAttach.Visible = chkEmbed.Checked

        ' Turning embedding off forces attaching on and hides the choice. Turning it on shows the
        ' choice unchecked. This matches the format rule in cmdOK_Click.
        If chkEmbed.Checked = False Then
            chkIncludeAttach.Checked = True
            chkIncludeAttach.Visible = False
        Else
            chkIncludeAttach.Visible = True
            chkIncludeAttach.Checked = False
        End If
    End Sub

    Private Sub optCustomName_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles optCustomName.CheckedChanged
        ' Custom naming clears the default name, and leaving it clears the custom name, so only
        ' one of the two ever holds text.
        If optCustomName.Checked = True Then
            Me.txtCustomName.Enabled = True
            Me.txtDefault.Text = String.Empty
        Else
            Me.txtCustomName.Enabled = False
            Me.txtCustomName.Text = ""
        End If

        Me.ep.SetError(Me.txtCustomName, String.Empty)
    End Sub
End Class
#End If
#End If
#End If
#End If
#End If
#End If
#End If
#End If
#End If
#End If
#End If
#End If
