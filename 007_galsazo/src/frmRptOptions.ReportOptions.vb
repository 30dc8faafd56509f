Partial Public Class frmRptOptions
    Inherits System.Windows.Forms.Form

    Public Sub ReportOptions(ByVal sFormat As String, ByVal ReportType As String, ByVal oReport As My.Crystal11.CRAXDRT.Report, _
    Optional ByVal nReportID As Integer = 99999, _
    Optional ByVal nDestinationID As Integer = 99999, _
    Optional ByVal IsDynamic As Boolean = False, _
    Optional ByVal WorkSheetName As String = "", _
    Optional ByVal IsBursting As Boolean = False)

        ' The lowered, trimmed format is kept in xFormat, and the report object is kept in oRpt,
        ' so the rest of the form can read them while the dialog is open.
        xFormat = sFormat.ToLower.Trim
        Dynamic = IsDynamic
        oRpt = oReport

        ' With no Crystal report object, there are no groups to bookmark, so the PDF bookmark
        ' option is switched off.
        If oRpt Is Nothing = True Then
            chkPDFBookmark.Enabled = False
        End If

        Dim SQL As String
        Dim nID As Integer
        Dim SaveString As String
        Dim CharField As String
        Dim Connection As String
        Dim oRs As ADODB.Recordset
        Dim CrystalField As String

        ' A "Single" report keys its options by destination; any other type keys them by report.
        ' The unused ID is set to 0, so the saved row carries the 99999 default only if the caller
        ' omitted the ID that is actually used.
        If ReportType = "Single" Then
            SQL = "SELECT * FROM ReportOptions WHERE DestinationID = " & nDestinationID
            nReportID = 0
        Else
            SQL = "SELECT * FROM ReportOptions WHERE ReportID =" & nReportID
            nDestinationID = 0
        End If

        m_ReportID = nReportID
        m_DestinationID = nDestinationID

        ' When bursting, both bookmarks and Excel bursting are disabled, though their saved
        ' checked state is still loaded below.
        If IsBursting = True Then
            Me.chkPDFBookmark.Enabled = False
            Me.chkBurst.Enabled = False
        End If

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' This default survives when no saved row exists; a saved row overwrites it at the
        ' excelphpf field.
        Me.cmbPageHeader.Text = "None"

        Try
            ' EOF means nothing is saved for this key, so the Else branch fills defaults for a new
            ' set of options.
            If oRs.EOF = False Then

                Me.chkPDFSecurity.Checked = IsNull(oRs.Fields("pdfsecurity").Value, False)
                txtOwnerPassword.Text = _DecryptDBValue(IsNull(oRs.Fields("pdfpassword").Value, ""))
                txtUserPassword.Text = _DecryptDBValue(IsNull(oRs.Fields("userpassword").Value, ""))
                txtWatermark.Text = IsNull(oRs.Fields("pdfwatermark").Value, "")
                ' A DBNull flag reads as unchecked. Any other throw in this unguarded run
                ' jumps to the outer Catch and skips all the loading that follows.
                chkPrint.Checked = IsNull(oRs("canprint").Value, False)
                chkCopy.Checked = IsNull(oRs("cancopy").Value, False)
                chkEdit.Checked = IsNull(oRs("canedit").Value, False)
                chkNotes.Checked = IsNull(oRs("cannotes").Value, False)
                chkFill.Checked = IsNull(oRs("canfill").Value, False)
                chkAccess.Checked = IsNull(oRs("canaccess").Value, False)
                chkAssemble.Checked = IsNull(oRs("canassemble").Value, False)
                chkFullRes.Checked = IsNull(oRs("canprintfull").Value, False)
                txtWidth.Text = oRs.Fields("colwidth").Value
                chkExportHF.Checked = IsNull(oRs("exporthf").Value, False)
                chkPageBreak.Checked = IsNull(oRs("pagebreak").Value, False)
                chkDateConv.Checked = IsNull(oRs("convertdate").Value, False)
                txtPageFrom.Value = oRs.Fields("pagefrom").Value
                txtPageTo.Value = oRs.Fields("pageto").Value
                txtWorksheetName.Text = IsNull(oRs.Fields("worksheetname").Value, "")
                Me.cmbPageHeader.Text = IsNull(oRs.Fields("excelphpf").Value, "None")

                ' excelshowgrid gets its own Try, so a null value turns the grid off instead of
                ' aborting the load.
                Try
                    Me.chkShowGrid.Checked = Convert.ToBoolean(oRs.Fields("excelshowgrid").Value)
                Catch ex As Exception
                    Me.chkShowGrid.Checked = False
                End Try
               
                ' Either bound above zero counts as a page range. For example, from 0 to 5 still
                ' selects the range option.
                If txtPageFrom.Value > 0 Or txtPageTo.Value > 0 Then optPageRange.Checked = True

                ' The delimiter character is stored as the literal token "tab" for a tab, or else
                ' as the character itself. Saving reverses this at CharField.
                If IsNull(oRs.Fields("scharacter").Value, "") = "tab" Then
                    optTab.Checked = True

                Else

                    optCharacter.Checked = True

                    txtCharacter.Text = IsNull(oRs.Fields("scharacter").Value, "")
                End If

                txtDelimiter.Text = oRs.Fields("sdelimiter").Value

                txtTableName.Text = oRs.Fields("tablename").Value
                txtLines.Text = oRs.Fields("linesperpage").Value
                ' A null characters-per-inch value falls back to 9.
                txtCharPerInch.Value = IsNull(oRs.Fields("charperinch").Value, 9)

                ' Each optional column group has its own Try, so one null or missing field does
                ' not skip the others. Within one block, though, a failure on htmlmerge also skips
                ' htmlnavigator.
                Try
                    chkMerge.Checked = Convert.ToBoolean(oRs("htmlmerge").Value)
                    chkNavigator.Checked = Convert.ToBoolean(oRs("htmlnavigator").Value)
                Catch
                End Try

                Try
                    ' The burst column is read only when bursting is on; otherwise the combo keeps
                    ' its design-time text.
                    chkBurst.Checked = Convert.ToBoolean(oRs("excelbursting").Value)
                    If chkBurst.Checked = True Then
                        Me.cmbGroupColumns.Text = oRs("excelburstcolumn").Value
                    End If
                Catch
                End Try

                Try
                    chkExcelPass.Checked = Convert.ToBoolean(oRs("protectexcel").Value)
                    txtExcelPass.Text = _DecryptDBValue(oRs("excelpassword").Value)
                Catch
                End Try

                Try
                    chkNoFormats.Checked = Convert.ToBoolean(oRs("keepnoformats").Value)
                Catch
                End Try

                Try
                    chkDateformats.Checked = Convert.ToBoolean(oRs("keepdateformats").Value)
                Catch
                End Try

                Try
                    ' Bookmarks share the excelburstcolumn field with Excel bursting. Only one of
                    ' cmbGroupList or cmbGroupColumns is written back, depending on the format.
                    Me.chkPDFBookmark.Checked = Convert.ToBoolean(oRs("pdfbookmarks").Value)
                    If Me.chkPDFBookmark.Checked = True Then
                        Me.cmbGroupList.Text = oRs("excelburstcolumn").Value
                    End If
                Catch

                End Try

                ' ODBC settings are one pipe-joined string, DSN|user|password. For example,
                ' "Sales|sa|pw" splits into three parts. A value with fewer than two pipes makes
                ' the index throw; the parts already read are kept and loading continues.
                Try
                    With UcDSN
                        .cmbDSN.Text = Convert.ToString(oRs("odbc").Value).Split("|")(0)
                        .txtUserID.Text = Convert.ToString(oRs("odbc").Value).Split("|")(1)
                        .txtPassword.Text = Convert.ToString(oRs("odbc").Value).Split("|")(2)
                    End With
                Catch
                End Try

                Try
                    ' ColWidth holds either a number or an object name. If Double.Parse succeeds,
                    ' the numeric width option is chosen, for example "12.5" gives a width of
                    ' 12.5. Otherwise the Catch treats the text, for example "Whole Report", as
                    ' the object selection.
                    Dim Width As Double
                    Console.WriteLine(oRs("colwidth").Value)
                    Width = Double.Parse(oRs("colwidth").Value)
                    optWidth.Checked = True
                    txtWidth.Value = Convert.ToDecimal(oRs("colwidth").Value)


                Catch
                    Me.cmbObject.Text = oRs("colwidth").Value
                End Try

                txtInfoTitle.Text = IsNull(oRs.Fields("infotitle").Value, "")
                txtInfoAuthor.Text = IsNull(oRs.Fields("infoauthor").Value, "")
                txtInfoSubject.Text = IsNull(oRs.Fields("infosubject").Value, "")
                txtInfoKeywords.Text = IsNull(oRs.Fields("infokeywords").Value, "")
                txtInfoProducer.Text = IsNull(oRs.Fields("infoproducer").Value, "")

                ' A missing or invalid creation date falls back to the current time.
                Try
                    Me.txtInfoCreated.Value = oRs.Fields("infocreated").Value
                Catch ex As Exception
                    Me.txtInfoCreated.Value = Now
                End Try

            Else

                ' A new set of options takes the caller's worksheet name, cut to 25 characters
                ' with a visible warning. For example, a 30-character name keeps its first 25.
                ' Saving later cuts at 50.
                If WorkSheetName.Length > 25 Then
                    Me.txtWorksheetName.Text = WorkSheetName.Substring(0, 25)
                    ep.SetError(txtWorksheetName, "The worksheet name has been truncated to 25 characters")
                Else
                    Me.txtWorksheetName.Text = WorkSheetName
                End If

                Me.cmbObject.Text = "Whole Report"
            End If

            ' Close runs here when every unguarded read succeeds; if one throws, the Finally
            ' block closes the recordset instead.
            oRs.Close()

        Catch
        Finally
            If Not oRs Is Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
        End Try

        ' Each format shows its own option group and enables or disables the three tabs by index.
        ' Label13 is retitled "Producer" for PDF and "Company" for the Excel and Word formats.
        Select Case sFormat.ToLower.Trim
           
            Case "acrobat format" 'enable the relevant tab pages
                grpPDF.Visible = True
                grpPDF.BringToFront()
                tbOptions.TabPages.Item(2).Enabled = True
                Label13.Text = "Producer"
                txtInfoCreated.Enabled = True
            Case "csv"
                grpCSV.Visible = True
                grpCSV.BringToFront()
                tbOptions.TabPages.Item(2).Enabled = False
            Case "html"
                grpHTML.Visible = True
                grpHTML.BringToFront()
                tbOptions.TabPages.Item(1).Enabled = False
                tbOptions.TabPages.Item(2).Enabled = False
            Case "ms excel - data only"
                grpExcel.Visible = True
                grpExcel.BringToFront()
                tbOptions.TabPages.Item(2).Enabled = True
                Label13.Text = "Company"
            Case "ms excel 97-2000"
                grpExcel.Visible = True
                grpExcel.BringToFront()
                tbOptions.TabPages.Item(2).Enabled = True
                Label13.Text = "Company"
            Case "ms word"
                tbOptions.TabPages.Item(0).Enabled = False
                tbOptions.SelectedTab = tbOptions.TabPages(1)
                tbOptions.TabPages.Item(2).Enabled = True
                Label13.Text = "Company"
            Case "odbc"
                grpODBC.Visible = True
                grpODBC.BringToFront()
                tbOptions.TabPages.Item(1).Enabled = False
                tbOptions.TabPages.Item(2).Enabled = False
                ' For ODBC, the dialog opens with OK disabled.
                Me.cmdOK.Enabled = False
            Case "rich text format", "tiff"
                tbOptions.TabPages(0).Enabled = False
                tbOptions.SelectedTab = tbOptions.TabPages(1)
                tbOptions.TabPages.Item(2).Enabled = False
            Case "text"
                grpText.Visible = True
                grpText.BringToFront()
                tbOptions.TabPages.Item(1).Enabled = False
                tbOptions.TabPages.Item(2).Enabled = False
            ' The older Excel 7/8 formats reuse the Excel group but switch off GroupBox5 and
            ' GroupBox6.
            Case "ms excel 7", "ms excel 8"
                tbOptions.TabPages.Item(1).Enabled = False
                grpExcel.Visible = True
                grpExcel.BringToFront()
                Label13.Text = "Company"
                GroupBox5.Enabled = False
                GroupBox6.Enabled = False
        End Select

        Me.cmbPageHeader.Visible = True
        Me.chkShowGrid.Visible = True

        ' ShowDialog blocks until the form closes. Everything below runs only after the user is
        ' done.
        ShowDialog()

        ' UserCancel is set by cmdCancel_Click. On cancel, nothing is deleted or written.
        If UserCancel = True Then Exit Sub

        Dim withWidth As String

        ' The chosen width mode decides what goes into ColWidth: the object name or the numeric
        ' width. The loading code tells the two apart with Double.Parse.
        If optObject.Checked = True Then
            withWidth = Me.cmbObject.Text
        Else
            withWidth = txtWidth.Value
        End If

        ' Saving replaces the options rather than updating them: the old row for the same key is
        ' deleted, then a fresh row is inserted.
        If ReportType = "Single" Then
            SQL = "DELETE FROM ReportOptions WHERE DestinationID =" & nDestinationID
        Else
            SQL = "DELETE FROM ReportOptions WHERE ReportID =" & nReportID
        End If

        clsMarsData.WriteData(SQL, True, False)

        Dim groupColumnField As String

        ' For Acrobat format, the bookmark group list fills the shared burst-column field; for
        ' every other format, the Excel group column fills it. This check lowers sFormat but does
        ' not trim it.
        If sFormat.ToLower = "acrobat format" Then
            groupColumnField = Me.cmbGroupList.Text
        Else
            groupColumnField = cmbGroupColumns.Text
        End If

        If optCharacter.Checked = True Then
            CharField = Me.txtCharacter.Text
        Else
            CharField = "tab"
        End If

        ' Each column name here must line up, in order, with the value in the same position in
        ' SaveString. Adding or moving a column means changing both lists the same way.
        Connection = "OptionID, PDFWaterMark,PDFPassword,DestinationID,UserPassword,CanPrint,CanCopy,CanEdit,CanNotes,CanFill,CanAccess,CanAssemble,CanPrintFull," & _
        "ReportID,HTMLMerge,ColWidth,ExportHF,PageBreak,ConvertDate,PageFrom,PageTo,sCharacter,sDelimiter,ODBC,TableName,LinesPerPage,PDFSecurity," & _
        "HTMLNavigator,WorkSheetName,InfoTitle,InfoAuthor,InfoSubject,InfoKeyWords,InfoCreated,InfoProducer,ExcelBursting,ExcelBurstColumn,ProtectExcel," & _
        "ExcelPassword,KeepNoFormats,KeepDateFormats,PDFBookmarks,CharPerInch,ExcelShowGrid,ExcelPHPF"

        ' The new OptionID is kept in nID so the CrystalFieldType update below can target exactly
        ' this inserted row.
        nID = clsMarsData.CreateDataID("", "")

        ' Booleans are written as 0/1 through Convert.ToInt32, and text values go through
        ' SQLPrepare inside quotes. The three passwords pass through _EncryptDBValue, matching
        ' _DecryptDBValue on load. The ODBC parts are joined with pipes, in the order the loader
        ' splits them.
        SaveString = nID & ",'" & _
        SQLPrepare(Me.txtWatermark.Text) & "','" & _
        SQLPrepare(_EncryptDBValue(Me.txtOwnerPassword.Text)) & "'," & _
        nDestinationID & ",'" & _
        SQLPrepare(_EncryptDBValue(Me.txtUserPassword.Text)) & "'," & _
        Convert.ToInt32(chkPrint.Checked) & "," & _
        Convert.ToInt32(chkCopy.Checked) & "," & _
        Convert.ToInt32(chkEdit.Checked) & "," & _
        Convert.ToInt32(chkNotes.Checked) & "," & _
        Convert.ToInt32(chkFill.Checked) & "," & _
        Convert.ToInt32(chkAccess.Checked) & "," & _
        Convert.ToInt32(chkAssemble.Checked) & "," & _
        Convert.ToInt32(chkFullRes.Checked) & "," & _
        nReportID & "," & _
        Convert.ToInt32(chkMerge.Checked) & ",'" & _
        SQLPrepare(withWidth) & "'," & _
        Convert.ToInt32(Me.chkExportHF.Checked) & "," & _
        Convert.ToInt32(chkPageBreak.Checked) & "," & _
        Convert.ToInt32(chkDateConv.Checked) & "," & _
        txtPageFrom.Value & "," & _
        txtPageTo.Value & ",'" & _
        SQLPrepare(CharField) & "','" & _
        SQLPrepare(txtDelimiter.Text) & "','" & _
        SQLPrepare(UcDSN.cmbDSN.Text & "|" & UcDSN.txtUserID.Text & "|" & UcDSN.txtPassword.Text) & "','" & _
        SQLPrepare(txtTableName.Text) & "'," & _
        txtLines.Value & "," & _
        Convert.ToInt32(chkPDFSecurity.Checked) & "," & _
        Convert.ToInt32(chkNavigator.Checked) & ",'" & _
        SQLPrepare(Microsoft.VisualBasic.Left(Me.txtWorksheetName.Text, 50)) & "','" & _
        SQLPrepare(txtInfoTitle.Text) & "','" & _
        SQLPrepare(txtInfoAuthor.Text) & "','" & _
        SQLPrepare(txtInfoSubject.Text) & "','" & _
        SQLPrepare(Me.txtInfoKeywords.Text) & "','" & _
        ConDateTime(txtInfoCreated.Value) & "','" & _
        SQLPrepare(txtInfoProducer.Text) & "'," & _
        Convert.ToInt32(Me.chkBurst.Checked) & ",'" & _
        SQLPrepare(groupColumnField) & "'," & _
        Convert.ToInt32(Me.chkExcelPass.Checked) & ",'" & _
        SQLPrepare(_EncryptDBValue(Me.txtExcelPass.Text)) & "'," & _
        Convert.ToInt32(Me.chkNoFormats.Checked) & "," & _
        Convert.ToInt32(Me.chkDateformats.Checked) & "," & _
        Convert.ToInt32(Me.chkPDFBookmark.Checked) & "," & _
        txtCharPerInch.Value & "," & _
        Convert.ToInt32(Me.chkShowGrid.Checked) & ",'" & _
        SQLPrepare(Me.cmbPageHeader.Text) & "'"

        SQL = "INSERT INTO ReportOptions (" & Connection & ") VALUES (" & SaveString & ")"

        clsMarsData.WriteData(SQL, True, False)

        ' A field type is looked up only when the fields collection exists, using the Excel group
        ' column first and the PDF group list second. It is then written onto the row just
        ' inserted.
        CrystalField = ""
        If Not fields Is Nothing Then
            If cmbGroupColumns.Text.Length > 0 Then
                CrystalField = fields(cmbGroupColumns.Text)
            ElseIf cmbGroupList.Text.Length > 0 Then
                CrystalField = fields(cmbGroupList.Text)
            End If

            If CrystalField.Length > 0 Then
                clsMarsData.WriteData("UPDATE ReportOptions SET CrystalFieldType ='" & CrystalField & "'  WHERE OptionID =" & nID, True, False)
            End If
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The flag tells ReportOptions, once ShowDialog returns, to skip the delete and insert.
        UserCancel = True
        Me.Close()
    End Sub

End Class
