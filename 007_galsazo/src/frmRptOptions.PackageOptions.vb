Imports System.Data.OleDb
Imports System.IO.Path
Partial Public Class frmRptOptions
    Inherits System.Windows.Forms.Form

    'VERY IMPORTANT

    ''' <summary>
    ''' Runs once as the form loads, before ShowDialog displays it, and passes the whole form to
    ''' FormatForWinXP.
    ''' </summary>
    Private Sub frmRptOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub


    ''' <summary>
    ''' sFormat is compared exactly, so only "PDF" and "XLS" change which controls are usable, and
    ''' any other value leaves the layout as designed. When no nPackID is passed, the lookup and the
    ''' save both use the key 99999.
    ''' </summary>
    Public Sub PackageOptions(ByVal sFormat As String, Optional ByVal nPackID As Int32 = 99999)

        Dim SQL As String
        Dim rs As ADODB.Recordset

        'try and load package options if there is any
        SQL = "SELECT  * FROM PackageOptions WHERE PackID = " & nPackID
        ' For nPackID = 42 the query text is "SELECT  * FROM PackageOptions WHERE PackID = 42". A
        ' forward-only cursor is enough because the single row is read once, field by field.
        rs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' Any exception while reading stops the remaining assignments and is reported, and the
        ' form is then not opened, so the stored row is left as it was.
        Try
            If rs.EOF = False Then
                ' Stored PDF values reach the controls only when the saved pdfsecurity flag is true.
                ' Otherwise every PDF control keeps its designer default.
                If Convert.ToBoolean(rs("pdfsecurity").Value) = True Then

                    chkPDFSecurity.Checked = True
                    ' The two passwords are stored through _EncryptDBValue, so they pass through
                    ' _DecryptDBValue before display and are encrypted again when saved.
                    Me.txtOwnerPassword.Text = IsNull(_DecryptDBValue(CStr(rs("pdfpassword").Value)), "")
                    Me.txtUserPassword.Text = IsNull(_DecryptDBValue(CStr(rs("userpassword").Value)), "")
                    Me.txtWatermark.Text = IsNull(rs("pdfwatermark").Value, "")

                    chkPrint.Checked = Convert.ToBoolean(rs("canprint").Value)
                    chkCopy.Checked = Convert.ToBoolean(rs("cancopy").Value)
                    chkEdit.Checked = Convert.ToBoolean(rs("canedit").Value)
                    chkNotes.Checked = Convert.ToBoolean(rs("cannotes").Value)
                    chkFill.Checked = Convert.ToBoolean(rs("canfill").Value)
                    chkAccess.Checked = Convert.ToBoolean(rs("canaccess").Value)
                    chkAssemble.Checked = Convert.ToBoolean(rs("canassemble").Value)
                    chkFullRes.Checked = Convert.ToBoolean(rs("canprintfull").Value)

                    Me.txtInfoTitle.Text = IsNull(rs("infotitle").Value, "")
                    Me.txtInfoAuthor.Text = IsNull(rs("infoauthor").Value, "")
                    Me.txtInfoSubject.Text = IsNull(rs("infosubject").Value, "")
                    Me.txtInfoKeywords.Text = IsNull(rs("infokeywords").Value, "")
                    Me.txtInfoProducer.Text = IsNull(rs("infoproducer").Value, "")

                    Try
                        ' If infocreated cannot be assigned to the picker, for example because it
                        ' is null or outside the picker's range, the current time is used instead.
                        Me.txtInfoCreated.Value = rs("infocreated").Value
                    Catch ex As Exception
                        Me.txtInfoCreated.Value = Now
                    End Try


                End If

                chkExcelPass.Checked = IsNull(rs("protectexcel").Value, False)
                Me.txtExcelPass.Text = _DecryptDBValue(IsNull(rs("excelpassword").Value, ""))
            End If
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message)
            Return
        Finally
            If rs IsNot Nothing Then rs.Close()
        End Try

        ' Both formats disable pages 1 and 2 of tbOptions. PDF also disables GroupBox12, while XLS
        ' disables page 0 of tabExcel and GroupBox3.
        If sFormat = "PDF" Then
            grpPDF.Visible = True
            grpPDF.BringToFront()
            tbOptions.TabPages(1).Enabled = False
            tbOptions.TabPages(2).Enabled = False
            GroupBox12.Enabled = False
        ElseIf sFormat = "XLS" Then
            grpExcel.Visible = True
            grpExcel.BringToFront()
            tbOptions.TabPages(1).Enabled = False
            tbOptions.TabPages(2).Enabled = False
            Me.tabExcel.TabPages(0).Enabled = False
            Me.GroupBox3.Enabled = False
        End If

        ' Blocks until the form closes, so nothing is written before the user has finished.
        Me.ShowDialog()
        ' UserCancel is read only after the dialog closes. When it is True the stored row is left
        ' as it was.
        If Me.UserCancel = True Then Return

        ' Deleting first and inserting afterwards replaces the package's row rather than adding a
        ' second one for the same PackID.
        clsMarsData.WriteData("DELETE FROM PackageOptions WHERE PackID =" & nPackID, True, False)


        Dim sCols As String
        Dim sVals As String

        sCols = "OptionID,PackID,PDFSecurity,PDFPassword,UserPassword,PDFWatermark,CanPrint,CanCopy,CanEdit,CanNotes,CanFill,CanAccess,CanAssemble,CanPrintFull,InfoTitle,InfoAuthor,InfoSubject,InfoKeyWords,InfoCreated,InfoProducer,ProtectExcel,ExcelPassword"

        ' Values must follow the column order of sCols exactly. OptionID comes from CreateDataID,
        ' each checkbox becomes 1 or 0 through Convert.ToInt32, text goes through SQLPrepare
        ' inside single quotes, and the date goes through ConDateTime. The Excel flag and password
        ' come last.
        sVals = clsMarsData.CreateDataID("", "") & "," & nPackID & "," & _
        Convert.ToInt32(chkPDFSecurity.Checked) & ",'" & _
        SQLPrepare(_EncryptDBValue(Me.txtOwnerPassword.Text)) & "','" & _
        SQLPrepare(_EncryptDBValue(Me.txtUserPassword.Text)) & "','" & _
        SQLPrepare(Me.txtWatermark.Text) & "'," & _
        Convert.ToInt32(chkPrint.Checked) & "," & _
        Convert.ToInt32(chkCopy.Checked) & "," & _
        Convert.ToInt32(chkEdit.Checked) & "," & _
        Convert.ToInt32(chkNotes.Checked) & "," & _
        Convert.ToInt32(chkFill.Checked) & "," & _
        Convert.ToInt32(chkAccess.Checked) & "," & _
        Convert.ToInt32(chkAssemble.Checked) & "," & _
        Convert.ToInt32(chkFullRes.Checked) & ",'" & _
        SQLPrepare(Me.txtInfoTitle.Text) & "','" & _
        SQLPrepare(Me.txtInfoAuthor.Text) & "','" & _
        SQLPrepare(Me.txtInfoSubject.Text) & "','" & _
        SQLPrepare(Me.txtInfoKeywords.Text) & "','" & _
        ConDateTime(Me.txtInfoCreated.Value) & "','" & _
        SQLPrepare(Me.txtInfoProducer.Text) & "'," & _
        Convert.ToInt32(Me.chkExcelPass.Checked) & ",'" & _
        SQLPrepare(_EncryptDBValue(Me.txtExcelPass.Text)) & "'"

        SQL = "INSERT INTO PackageOptions (" & sCols & ") VALUES (" & sVals & ")"

        ' Runs only after the delete, so the key ends up holding just the values built here.
        clsMarsData.WriteData(SQL, True, False)

    End Sub
End Class
