Partial Public Class frmPrinterAttr
    ''' <summary>
    ''' Collects how a report is printed in a modal dialog and saves the choices to the PrinterAttr
    ''' table. A caller uses _AddPrinter or _EditPrinter, which fill the controls, call ShowDialog
    ''' and, once it returns, check UserCancel to choose between saving and doing nothing.
    ''' UserCancel is set before ShowDialog and cleared only by cmdOK after its checks pass, and only
    ''' that close leads to an INSERT or UPDATE built from the control values. The
    ''' event handlers keep the page range and the visible settings group in line with the print
    ''' method.
    ''' </summary>
    Dim UserCancel As Boolean

    Private Sub frmPrinterAttr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
        ' Load runs inside ShowDialog, after _EditPrinter has filled the combos, so these lines
        ' only fill blanks. The paper lists are Sorted, so index 0 is the alphabetically first
        ' entry ("Auto" for source, "10x14" for size); orientation is unsorted, so it gets
        ' "Default".
        If cmbPaperSource.Text.Length = 0 Then cmbPaperSource.SelectedIndex = 0
        If cmbOrientation.Text.Length = 0 Then cmbOrientation.SelectedIndex = 0

        If cmbPapersize.Text.Length = 0 Then cmbPapersize.SelectedIndex = 0

        ' Only these three combos get the edit menu; every menu handler below acts on
        ' ActiveControl and does nothing unless it is a ComboBox.
        cmbOrientation.ContextMenu = Me.mnuInserter
        cmbPapersize.ContextMenu = Me.mnuInserter
        cmbPaperSource.ContextMenu = Me.mnuInserter

    End Sub

    Private Sub cmbPrintMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPrintMethod.SelectedIndexChanged
        ' grpDefault and grpCrystal sit at the same location, so exactly one is shown; any other
        ' text leaves visibility as it was.
        If cmbPrintMethod.Text = "Default" Then
            Me.grpDefault.Visible = True
            Me.grpCrystal.Visible = False
            Me.chkCollate.Visible = False
        ElseIf cmbPrintMethod.Text = "Crystal Engine" Then
            Me.grpCrystal.Visible = True
            Me.grpDefault.Visible = False
            Me.chkCollate.Visible = True
        End If

    End Sub

    Private Sub optPageRange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPageRange.CheckedChanged
        ' A range of 0 is refused by cmdOK, so enabling the range raises zeros to 1. Turning it
        ' off stores 0 in both, which is how "all pages" is saved and how _EditPrinter later spots
        ' a range (PageFrom > 0).
        If optPageRange.Checked = True Then
            txtPageFrom.Enabled = True
            txtPageTo.Enabled = True

            If txtPageFrom.Value = 0 Then txtPageFrom.Value = 1
            If txtPageTo.Value = 0 Then txtPageTo.Value = 1
        Else
            txtPageFrom.Enabled = False
            txtPageTo.Enabled = False

            txtPageFrom.Value = 0
            txtPageTo.Value = 0
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Read by _AddPrinter and _EditPrinter after ShowDialog returns, to skip the database
        ' write.
        UserCancel = True
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If Me.cmbPrintMethod.Text.Length = 0 Then
            ep.SetError(Me.cmbPrintMethod, "Please select the printing method")
            cmbPrintMethod.Focus()
            Exit Sub
        End If

        ' Orientation and paper size are checked only for Crystal Engine; the page range is
        ' checked only for the other method. Example: From 5, To 3 fails because To < From; From
        ' 0, To 4 fails on the zero.
        If cmbPrintMethod.Text = "Crystal Engine" Then
            If cmbOrientation.Text.Length = 0 Then
                ep.SetError(cmbOrientation, "Please select document orientation")
                cmbOrientation.Focus()
                Exit Sub
            End If

            If cmbPapersize.Text.Length = 0 Then
                ep.SetError(cmbPapersize, "Please select the document paper size")
                cmbPapersize.Focus()
                Exit Sub
            End If

        Else
            If optPageRange.Checked = True Then
                If txtPageFrom.Value = 0 Or txtPageTo.Value = 0 Then
                    ep.SetError(txtPageTo, "Please enter a valid page range")
                    txtPageFrom.Focus()
                    Exit Sub
                ElseIf (txtPageTo.Value < txtPageFrom.Value) Then
                    ep.SetError(txtPageTo, "Please enter a valid page range")
                    txtPageFrom.Focus()
                    Exit Sub
                End If
            End If
        End If

        ' Closing with UserCancel cleared tells the caller to save.
        UserCancel = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns {new PrinterID, copies} after a successful insert, or Nothing when cancelled or when
    ''' the write fails; nDestinationID is 99999 when omitted.
    ''' </summary>
    Public Function _AddPrinter(ByVal sPrinter As String, Optional ByVal nDestinationID As Integer = 99999) As Object()

        Dim sCols As String
        Dim sVals As String
        Dim oData As New clsMarsData
        Dim oPrinter As New clsPrinters
        Dim SQL As String
        Dim nID As Integer
        Dim sPrinterDriver As String
        Dim sPrinterPort As String
        Dim oReturn(1) As Object

        nID = clsMarsData.CreateDataID("printerattr", "printerid")

        ' The details are split on commas in the same name,driver,port layout that _EditPrinter
        ' rebuilds; a missing field throws on the index and is caught as an empty string.
        Me.txtPrinter.Text = oPrinter.GetPrinterDetails(sPrinter)

        Try
            sPrinterDriver = Me.txtPrinter.Text.Split(",")(1)
        Catch ex As Exception
            sPrinterDriver = String.Empty
        End Try

        Try
            sPrinterPort = Me.txtPrinter.Text.Split(",")(2)
        Catch ex As Exception
            sPrinterPort = String.Empty
        End Try

        UserCancel = True
        ShowDialog()

        If UserCancel = True Then Return Nothing

        sCols = "PrinterID,DestinationID,PrinterName,Orientation," & _
        "PrinterDriver,PrinterPort,PageFrom,PageTo," & _
        "Copies,[Collate],PagesPerReport,PrintMethod,PaperSize,PaperSource"

        ' Numbers go in unquoted, text is passed through SQLPrepare and quoted, and Collate is
        ' stored as 0 or 1 (Checked True gives 1).
        sVals = nID & "," & nDestinationID & _
        ",'" & SQLPrepare(sPrinter) & "','" & SQLPrepare(Me.cmbOrientation.Text) & _
        "','" & SQLPrepare(sPrinterDriver) & "','" & SQLPrepare(sPrinterPort) & _
        "'," & Me.txtPageFrom.Value & "," & Me.txtPageTo.Value & "," & _
        Me.txtCopies.Value & "," & Convert.ToInt32(Me.chkCollate.Checked) & "," & Me.txtPagesPerReport.Value & _
        ",'" & SQLPrepare(cmbPrintMethod.Text) & "','" & SQLPrepare(cmbPapersize.Text) & "','" & SQLPrepare(Me.cmbPaperSource.Text) & "'"

        SQL = "INSERT INTO PrinterAttr (" & sCols & ") VALUES (" & sVals & ")"

        oReturn(0) = nID
        ' NumericUpDown.Value is a Decimal, so element 1 holds a Decimal, not an Integer.
        oReturn(1) = Me.txtCopies.Value

        If clsMarsData.WriteData(SQL, True, False) = True Then
            Return oReturn
        Else
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Loads one row, shows the dialog and writes back every setting except printer name, driver
    ''' and port. If no row matches, the dialog opens with defaults and the UPDATE changes nothing.
    ''' </summary>
    Public Sub _EditPrinter(ByVal nPrinterID As Integer)
        Dim oData As New clsMarsData
        Dim oRs As ADODB.Recordset
        Dim sCols As String
        Dim SQL As String

        SQL = "SELECT * FROM PrinterAttr WHERE PrinterID =" & nPrinterID

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            If oRs.EOF = False Then
                Me.txtPrinter.Text = oRs.Fields("printername").Value & "," & oRs.Fields("printerdriver").Value _
                & "," & oRs.Fields("printerport").Value
                ' Setting Text on a DropDownList selects the matching item; the print method
                ' assignment raises SelectedIndexChanged, which shows the right group.
                Me.cmbOrientation.Text = oRs.Fields("orientation").Value
                ' A stored value outside a control's Minimum..Maximum throws here, skips the
                ' dialog and goes to the Catch.
                Me.txtPageFrom.Value = oRs.Fields("pagefrom").Value
                Me.txtPageTo.Value = oRs.Fields("pageto").Value
                Me.txtCopies.Value = oRs.Fields("copies").Value
                Me.chkCollate.Checked = oRs.Fields("collate").Value
                Me.txtPagesPerReport.Value = oRs.Fields("pagesperreport").Value
                Me.cmbPrintMethod.Text = oRs.Fields("printmethod").Value
                Me.cmbPapersize.Text = oRs.Fields("papersize").Value
                ' A null source becomes "Auto"; a value not in the list gives index -1, leaving
                ' the text blank, so Load then picks index 0.
                Me.cmbPaperSource.SelectedIndex = Me.cmbPaperSource.Items.IndexOf(IsNull(oRs.Fields("papersource").Value, "Auto"))

                ' Checking the option raises CheckedChanged, which enables both boxes and keeps
                ' the loaded non-zero values.
                If Me.txtPageFrom.Value > 0 Then
                    Me.optPageRange.Checked = True
                End If
            End If

            ' The recordset is closed before the modal dialog so it is not held open while the
            ' user edits.
            oRs.Close()

            UserCancel = True
            ShowDialog()

            If UserCancel = True Then Exit Sub

            sCols = "Orientation = '" & SQLPrepare(Me.cmbOrientation.Text) & "'," & _
            "PageFrom =" & Me.txtPageFrom.Value & ",PageTo =" & Me.txtPageTo.Value & "," & _
            "Copies =" & Me.txtCopies.Value & ",[Collate] =" & Convert.ToInt32(Me.chkCollate.Checked) & "," & _
            "PagesPerReport =" & Me.txtPagesPerReport.Value & "," & _
            "PrintMethod ='" & SQLPrepare(Me.cmbPrintMethod.Text) & "'," & _
            "PaperSize ='" & SQLPrepare(Me.cmbPapersize.Text) & "'," & _
            "PaperSource = '" & SQLPrepare(Me.cmbPaperSource.Text) & "'"

            SQL = "UPDATE PrinterAttr SET " & sCols & _
            " WHERE PrinterID = " & nPrinterID

            clsMarsData.WriteData(SQL, True, False)
        Catch ex As Exception
            ' Errors from loading or writing are reported through _ErrorHandle rather than thrown
            ' to the caller.
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    Private Sub txtCopies_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCopies.ValueChanged
        ' More than one copy needs the ENTERPRISE edition; otherwise the user is prompted and the
        ' value is put back to 1, which raises this event again and passes. This also applies to a
        ' count loaded by _EditPrinter.
        If txtCopies.Value > 1 Then
            If gnEdition < gEdition.ENTERPRISE Then
                _NeedUpgrade(gEdition.ENTERPRISE)
                txtCopies.Value = 1
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' The selection is copied to the clipboard before it is cleared; it is cleared only when the
    ''' copy raised no error.
    ''' </summary>
    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        On Error Resume Next

        Dim oCtrl As Control

        oCtrl = Me.ActiveControl

        If TypeOf oCtrl Is ComboBox Then
            Dim oTemp As ComboBox = oCtrl
            Clipboard.SetDataObject(oTemp.SelectedText)
            If Err.Number = 0 Then oTemp.SelectedText = ""
        End If

    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        On Error Resume Next

        Dim oCtrl As Control

        oCtrl = Me.ActiveControl

        If TypeOf oCtrl Is ComboBox Then
            Dim oTemp As ComboBox = oCtrl
            Clipboard.SetDataObject(oTemp.SelectedText)
        End If

    End Sub

    ''' <summary>
    ''' Replaces the current selection with the clipboard's text.
    ''' </summary>
    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        On Error Resume Next

        Dim oCtrl As Control

        oCtrl = Me.ActiveControl

        If TypeOf oCtrl Is ComboBox Then
            Dim oTemp As ComboBox = oCtrl
            oTemp.SelectedText = Clipboard.GetDataObject().GetData(System.Windows.Forms.DataFormats.Text)
        End If

    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        On Error Resume Next
        Dim oCtrl As Control

        oCtrl = Me.ActiveControl

        If TypeOf oCtrl Is ComboBox Then
            Dim oTemp As ComboBox = oCtrl
            oTemp.SelectedText = ""
        End If
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        On Error Resume Next
        Dim oCtrl As Control

        oCtrl = Me.ActiveControl

        If TypeOf oCtrl Is ComboBox Then
            Dim oTemp As ComboBox = oCtrl
            oTemp.SelectAll()
        End If
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        On Error Resume Next

        ' Hands this form to frmInserter's GetConstants; any error is ignored.
        Dim oInsert As New frmInserter(0)

        oInsert.GetConstants(Me, Nothing)
    End Sub

    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        Dim oField As New frmDataItems
        Dim oCtrl As Control

        On Error Resume Next

        oCtrl = Me.ActiveControl

        If TypeOf oCtrl Is ComboBox Then
            Dim oTemp As ComboBox = oCtrl
            ' Whatever _GetDataItem(0) returns replaces the active combo's selection.
            oTemp.SelectedText = oField._GetDataItem(0)
        End If
    End Sub
End Class
