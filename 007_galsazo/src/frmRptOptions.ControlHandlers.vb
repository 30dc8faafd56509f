Imports galsazo.My.Crystal11

Partial Public Class frmRptOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks run in a fixed order, and the first failure returns without closing. The page-range
    ''' check runs after the format checks, whatever the format.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs) Handles cmdOK.Click

        'handle rendering options
        Select Case xFormat
            ' The specific-object choice is checked only for these two Excel formats.
            Case "ms excel - data only", "ms excel 97-2000"
                If optObject.Checked = True And cmbObject.Text.Length = 0 Then
                    ep.SetError(cmbObject, "Please select the object from the report")
                    cmbObject.Focus()
                    Exit Sub
                ElseIf chkBurst.Checked = True And cmbGroupColumns.Text.Length = 0 Then
                    ep.SetError(cmbGroupColumns, "Please select the column the group is based on")
                    cmbGroupColumns.Focus()
                    Exit Sub
                ElseIf chkExcelPass.Checked = True And txtExcelPass.Text.Length = 0 Then
                    ep.SetError(txtExcelPass, "Please provide the workbook password")
                    txtExcelPass.Focus()
                    Exit Sub
                End If

            ' For these formats the header and footer combo is required only while chkExportHF is
            ' ticked, the same state that makes it visible.
            Case "ms excel 7", "ms excel 8"
                If chkBurst.Checked = True And cmbGroupColumns.Text.Length = 0 Then
                    ep.SetError(cmbGroupColumns, "Please select the column the group is based on")
                    cmbGroupColumns.Focus()
                    Exit Sub
                ElseIf chkExcelPass.Checked = True And txtExcelPass.Text.Length = 0 Then
                    ep.SetError(txtExcelPass, "Please provide the workbook password")
                    txtExcelPass.Focus()
                    Exit Sub
                ElseIf chkExportHF.Checked Then
                    If cmbPageHeader.Text.Length = 0 Then
                        ep.SetError(cmbPageHeader, "Please select how to export the page header and footer")
                        cmbPageHeader.Focus()
                        Exit Sub
                    End If
                End If
            Case "odbc"
                With UcDSN
                    If .cmbDSN.Text.Length = 0 Then
                        ' This error is set on the DSN control's own ErrorProvider, not on the
                        ' form's ep.
                        .ep.SetError(.cmbDSN, "Please select the datasource name")
                        .cmbDSN.Focus()
                        Exit Sub
                    ElseIf txtTableName.Text.Length = 0 Then
                        ep.SetError(txtTableName, "Please provide a table name")
                        txtTableName.Focus()
                        Exit Sub
                    Else
                        ' A successful SELECT TOP 1 shows the table already exists, so the name is
                        ' rejected. Any exception, whether from opening the connection or from the
                        ' query, is swallowed, and the check passes.
                        Dim oCon As ADODB.Connection = Nothing
                        Try
                            Dim oRs As New ADODB.Recordset
                            oCon = New ADODB.Connection

                            oCon.Open(.cmbDSN.Text, .txtUserID.Text, .txtPassword.Text)
                            ' Closing brackets are doubled so the name stays inside the brackets;
                            ' for example, a]b becomes [a]]b].
                            oRs.Open("SELECT TOP 1 * FROM [" & txtTableName.Text.Replace("]", "]]") & "]", oCon)
                            oRs.Close()
                            ep.SetError(txtTableName, "A table with this name already exists in the selected datasource")
                            txtTableName.Focus()
                            Exit Sub
                        Catch
                        Finally
                            If oCon IsNot Nothing AndAlso oCon.State = ADODB.ObjectStateEnum.adStateOpen Then oCon.Close()
                        End Try
                    End If
                End With
            Case "text"
                Try
                    ' The Decimal Value is converted to text before parsing, so a value with a
                    ' fractional part fails Integer.Parse and shows the error.
                    Integer.Parse(txtLines.Value)
                Catch ex As Exception
                    ep.SetError(txtLines, "Please enter a valid numeric value")
                    txtLines.Focus()
                    Exit Sub
                End Try

                Try
                    Integer.Parse(txtCharPerInch.Value)
                Catch ex As Exception
                    ep.SetError(txtCharPerInch, "Please enter a valid numeric value")
                    txtCharPerInch.Focus()
                    Exit Sub
                End Try
        End Select

        ' optAllPages sets both page boxes to 0 and disables them, so these checks apply only to
        ' an explicit range.
        If optPageRange.Checked = True Then
            'ensure that the page versions are numeric only
            Try
                Integer.Parse(txtPageFrom.Value)
            Catch ex As Exception
                ep.SetError(txtPageFrom, "Please enter a valid numeric value")
                txtPageFrom.Focus()
                Exit Sub
            End Try

            Try
                Integer.Parse(txtPageTo.Value)
            Catch ex As Exception
                ep.SetError(txtPageTo, "Please enter a valid numeric value")
                txtPageTo.Focus()
                Exit Sub
            End Try

            ' An equal start and end, such as 3 to 3, passes; 5 to 3 is rejected and the end box
            ' gets the error.
            If txtPageFrom.Value > txtPageTo.Value Then
                ep.SetError(txtPageTo, "The starting page cannot be greater than the end page")
                txtPageTo.Focus()
                Exit Sub
            End If
        End If

        ' Reached only when no check above has returned.
        UserCancel = False
        Me.Close()

    End Sub

    ''' <summary>
    ''' Unticking below the required edition fires this handler again with Checked False, and that
    ''' second pass disables GroupBox1.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPDFSecurity.CheckedChanged

        If chkPDFSecurity.Checked And gnEdition < gEdition.ENTERPRISEPROPLUS Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            chkPDFSecurity.Checked = False
            Exit Sub
        End If
        GroupBox1.Enabled = chkPDFSecurity.Checked

    End Sub

    ''' <summary>
    ''' The edit commands below act on oField, which is set by the GotFocus handlers of the
    ''' password, watermark, worksheet and PDF info boxes.
    ''' </summary>
    Private Sub mnuUndo_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles mnuUndo.Click

        oField.Undo()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles mnuCut.Click

        oField.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles mnuCopy.Click

        oField.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles mnuPaste.Click

        oField.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles mnuDelete.Click

        ' Deletes by replacing the current selection with an empty string, so nothing goes to the
        ' clipboard.
        oField.SelectedText = String.Empty
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles mnuSelectAll.Click

        oField.SelectAll()
    End Sub

    Private Sub mnuSpell_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles mnuSpell.Click

        ' Checks the last focused box in a dialog owned by this form and modal to it.
        With Speller
            .TextBoxBaseToCheck = oField
            .Modal = True
            .ModalOwner = Me
            .Check()
        End With
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles MenuItem2.Click

        ' Errors from creating frmInserter or from GetConstants are silently ignored; the form is
        ' passed so the chosen constant can be placed into it.
        On Error Resume Next
        Dim oForm As frmInserter = New frmInserter(eventID)
        oForm.m_EventBased = m_eventBased
        oForm.m_EventID = eventID
        oForm.GetConstants(Me)

    End Sub

    Private Sub mnuDatabase_Click(ByVal sender As System.Object, _
       ByVal e As System.EventArgs) Handles mnuDatabase.Click

        On Error Resume Next
        ' When Dynamic is False, the item returned by frmDataItems replaces the selection in
        ' oField. Otherwise frmInserter receives the global tables, the connection string and this
        ' form.
        If Dynamic = False Then
            Dim oItem As frmDataItems

            oItem = New frmDataItems

            oField.SelectedText = oItem._GetDataItem(eventID)
        Else
            With New frmInserter(0)
                .GetDatabaseField(gTables, gsCon, Me)
            End With
        End If
    End Sub

    Private Sub txtOwnerPassword_TextChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles txtOwnerPassword.TextChanged

    End Sub

    Private Sub txtOwnerPassword_GotFocus(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles txtOwnerPassword.GotFocus

        ' Records the box so the edit menus act on it.
        oField = txtOwnerPassword
    End Sub

    Private Sub txtUserPassword_TextChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles txtUserPassword.TextChanged

    End Sub

    Private Sub txtUserPassword_GotFocus(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles txtUserPassword.GotFocus

        oField = txtUserPassword
    End Sub

    Private Sub optAllPages_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles optAllPages.CheckedChanged

        ' Both boxes are reset to 0 and locked so no stale range remains when all pages are
        ' chosen.
        If optAllPages.Checked = True Then
            txtPageFrom.Value = 0
            txtPageFrom.Enabled = False
            txtPageTo.Value = 0
            txtPageTo.Enabled = False
        End If
    End Sub

    Private Sub optPageRange_CheckedChanged(ByVal sender As System.Object, _
        ByVal e As System.EventArgs) Handles optPageRange.CheckedChanged

        If optPageRange.Checked = True Then
            txtPageFrom.Enabled = True
            txtPageTo.Enabled = True
        End If
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optObject.CheckedChanged
        ' The object combo is usable only while its option is selected; cmdOK_Click requires a
        ' choice only in that case.
        cmbObject.Enabled = optObject.Checked
    End Sub

    Private Sub optWidth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWidth.CheckedChanged
        txtWidth.Enabled = optWidth.Checked
    End Sub

    Private Sub optCharacter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCharacter.CheckedChanged
        txtCharacter.Enabled = optCharacter.Checked
    End Sub


    ''' <summary>
    ''' OK stays disabled after a failed connection test. A successful test enables both the table
    ''' name and OK.
    ''' </summary>
    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        If UcDSN._Validate = True Then
            txtTableName.Enabled = True
            cmdOK.Enabled = True
        Else
            _ErrorHandle("Could not connect to the selected datasource", -214789045, "frmRptOptions.ucDSN_Validate()", _
            1188, "Please check the DSN name and the provided credentials", False)
            cmdOK.Enabled = False
        End If
    End Sub


    Private Sub txtWatermark_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWatermark.GotFocus
        oField = txtWatermark
    End Sub

    Private Sub txtWorksheetName_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWorksheetName.GotFocus
        oField = txtWorksheetName
    End Sub

    Private Sub txtInfoTitle_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInfoTitle.GotFocus
        ' The sender Object is assigned to the TextBox field through late-bound conversion; the
        ' four handlers below do the same.
        oField = sender
    End Sub

    Private Sub txtInfoAuthor_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInfoAuthor.GotFocus
        oField = sender
    End Sub

    Private Sub txtInfoProducer_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInfoProducer.GotFocus
        oField = sender
    End Sub

    Private Sub txtInfoSubject_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInfoSubject.GotFocus
        oField = sender
    End Sub

    Private Sub txtInfoKeywords_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtInfoKeywords.GotFocus
        oField = sender
    End Sub

    Private Sub txtInfoTitle_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txtInfoTitle.TextChanged, txtInfoAuthor.TextChanged, txtInfoSubject.TextChanged, _
    txtInfoKeywords.TextChanged, txtInfoProducer.TextChanged
        ' Serves all five PDF info boxes. Clearing the text re-fires this handler with empty text,
        ' which passes the condition and does nothing.
        If sender.Text.Length > 0 And gnEdition < gEdition.ENTERPRISEPROPLUS Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            sender.Text = String.Empty
            Exit Sub
        End If


    End Sub

    Private Sub ListReportFields(ByVal cmb As ComboBox)
        Try
            fields = New Hashtable

            cmb.Items.Clear()

            For ctr As Integer = 1 To oRpt.FormulaFields.Count
                Dim tChar As String = "@" & oRpt.FormulaFields.Item(ctr).FormulaFieldName

                cmb.Items.Add(tChar)
                fields.Add(tChar, oRpt.FormulaFields.Item(ctr).ValueType.ToString)
            Next

            For i As Integer = 1 To oRpt.Database.Tables.Count
                For ii As Integer = 1 To oRpt.Database.Tables.Item(i).Fields.Count
                    Dim tChar As String = oRpt.Database.Tables.Item(i).Name & "." & oRpt.Database.Tables.Item(i).Fields.Item(ii).DatabaseFieldName

                    cmb.Items.Add(tChar)
                    fields.Add(tChar, oRpt.Database.Tables.Item(i).Fields.Item(ii).ValueType.ToString)
                Next
            Next
        Catch : End Try
    End Sub

    Private Sub chkBurst_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBurst.CheckedChanged
        ' The edition check comes before the group check. Unticking re-enters this handler with
        ' Checked False, which disables the column combo and lists the fields again.
        If gnEdition < gEdition.ENTERPRISEPROPLUS And chkBurst.Checked = True Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            chkBurst.Checked = False
            Exit Sub
        ElseIf oRpt.NumberOfGroup = 0 And chkBurst.Checked = True Then
            MessageBox.Show("This report does not contain any groups", Application.ProductName, _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            chkBurst.Checked = False
            Exit Sub
        End If

        cmbGroupColumns.Enabled = chkBurst.Checked
        ' The worksheet name is available only when the export is not split by group.
        txtWorksheetName.Enabled = Not chkBurst.Checked

        If chkBurst.Checked = True Then
            ' Unticking the bookmark option fires its handler, which disables cmbGroupList.
            chkPDFBookmark.Checked = False
        End If

        ' Runs on every toggle, including unticking, so the combo's selection is cleared each
        ' time.
        ListReportFields(cmbGroupColumns)
    End Sub


    Private Sub cmbGroupColumns_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbGroupColumns.SelectedIndexChanged

    End Sub

    Private Sub chkExcelPass_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExcelPass.CheckedChanged
        If chkExcelPass.Checked And gnEdition < gEdition.ENTERPRISEPROPLUS Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            chkExcelPass.Checked = False
            Exit Sub
        End If
        txtExcelPass.Enabled = chkExcelPass.Checked
    End Sub

    Private Sub txtWorksheetName_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtWorksheetName.KeyPress
        ' Filters typed keys only: letters, digits, backspace and space are kept. Text that
        ' arrives another way, such as a paste, is not filtered here.
        If Char.IsLetterOrDigit(e.KeyChar) = False And e.KeyChar <> Chr(Keys.Back) And e.KeyChar <> " " Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtWorksheetName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWorksheetName.TextChanged
        ' Clears any error as soon as the name changes.
        ep.SetError(sender, "")
    End Sub

    Private Sub chkPDFBookmark_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPDFBookmark.CheckedChanged
        ' Bookmarks need a lower edition than the other premium options.
        If chkPDFBookmark.Checked And gnEdition < gEdition.ENTERPRISE Then
            _NeedUpgrade(gEdition.ENTERPRISE)
            chkPDFBookmark.Checked = False
            Exit Sub
        End If
        cmbGroupList.Enabled = chkPDFBookmark.Checked
        If chkPDFBookmark.Checked = True Then
            ' Unticking the burst option fires its handler, which disables the column combo and
            ' re-enables the worksheet name.
            chkBurst.Checked = False
        End If
        ListReportFields(cmbGroupList)
    End Sub

    ''' <summary>
    ''' frmPDFStamp receives the id and the current watermark and returns the new text. Assigning it
    ''' raises txtWatermark_TextChanged, so the edition check still applies.
    ''' </summary>
    Private Sub btnPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPDF.Click
        With New frmPDFStamp
            .m_Dynamic = Dynamic
            .m_eventBased = eventBased
            If m_ReportID <> 0 Then
                Me.txtWatermark.Text = .AddStampDtls(m_ReportID, txtWatermark.Text)
            Else
                Me.txtWatermark.Text = .AddStampDtls(m_DestinationID, txtWatermark.Text)
            End If
        End With
    End Sub

    Private Sub txtWatermark_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWatermark.TextChanged
        ' Clearing the text re-fires this handler with length 0, which then does nothing.
        If txtWatermark.Text.Length > 0 And gnEdition < gEdition.ENTERPRISEPROPLUS Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            txtWatermark.Text = String.Empty
            Exit Sub
        End If
    End Sub

    Private Sub chkExportHF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExportHF.CheckedChanged
        ' Only shows or hides the header combo; its value is required in cmdOK_Click only for the
        ' Excel 7 and 8 formats.
        cmbPageHeader.Visible = chkExportHF.Checked
    End Sub
End Class
