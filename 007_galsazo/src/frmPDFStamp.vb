Public Class frmPDFStamp
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Read by mnuDatabase_Click to choose the Insert &gt; Database Field picker: False uses the
    ''' data-item picker for gEventID, True uses the database-field inserter over gTables and gsCon.
    ''' </summary>
    Dim Dynamic As Boolean = False
    Dim eventBased As Boolean = False
    ''' <summary>
    ''' Starts True, so any close other than a validated OK, such as Cancel or the title-bar close,
    ''' makes AddStampDtls return the caller's caption and write nothing. cmdOK_Click is the only
    ''' place that sets it to False.
    ''' </summary>
    Dim userCancel As Boolean = True
    ''' <summary>
    ''' One provider is shared by every check in cmdOK_Click to put an error icon beside the failing
    ''' control.
    ''' </summary>
    Dim ep As New ErrorProvider

    ''' <summary>
    ''' Set by the caller before AddStampDtls shows the dialog, because the Insert menu reads it on
    ''' each click.
    ''' </summary>
    Public Property m_Dynamic() As Boolean
        Get
            Return Dynamic
        End Get
        Set(ByVal value As Boolean)
            Dynamic = value
        End Set
    End Property

    Public Property m_eventBased() As Boolean
        Get
            Return eventBased
        End Get
        Set(ByVal value As Boolean)
            eventBased = value
        End Set
    End Property

    Private Sub frmPDFStamp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)

        ' The edit and insert context menu is attached only to the image path box, which is why
        ' every menu handler below acts on txtImageLoc.
        Me.txtImageLoc.ContextMenu = Me.mnuInserter
    End Sub


    ''' <summary>
    ''' Stores the font as three parts joined by ";": Font.ToString, the style names and the numeric
    ''' KnownColor. For example, Arial 12 bold italic in red gives "[Font: Name=Arial, Size=12,
    ''' ...];Bold, Italic;" followed by red's number. AddStampDtls parses this exact layout back, so
    ''' both must change together. ToKnownColor gives 0 for a colour that is not a named known
    ''' colour.
    ''' </summary>
    Private Sub btnFont_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFont.Click
        With fontDlg
            .MaxSize = 96
            .MinSize = 8
            .ShowColor = True
            .ShowEffects = True

            ' Only OK updates the stored text and the preview label, so cancelling the font dialog
            ' keeps the previous settings.
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                txtFont.Text = .Font.ToString & _
                ";" & .Font.Style.ToString & ";" & Convert.ToUInt32(.Color.ToKnownColor)
                lblSample.ForeColor = .Color
                lblSample.Font = .Font
            End If
        End With
    End Sub

   

    ''' <summary>
    ''' Also wired to the preview picture, so clicking the preview reopens the file picker.
    ''' </summary>
    Private Sub btnImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImage.Click, PictureBox1.Click
        With openDlg
            .Multiselect = False
            .Title = "Please select the image file to be used a  stamp..."
            .Filter = "JPEG Image (*.jpg)|*.jpg|JPEG Image (*.jpeg)|*.jpeg" & _
            "|Bitmaps (*.bmp)|*.bmp|All Files|*.*"

            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                txtImageLoc.Text = .FileName

                Dim image As System.Drawing.Image
                Dim previous As System.Drawing.Image = PictureBox1.Image

                ' If the file cannot be loaded as an image, the preview is cleared but the chosen
                ' path stays in the box and is still saved.
                Try
                    image = System.Drawing.Image.FromFile(txtImageLoc.Text)
                    PictureBox1.Image = image
                Catch : PictureBox1.Image = Nothing
                End Try

                If previous IsNot Nothing Then previous.Dispose()


            End If
        End With
    End Sub

    ''' <summary>
    ''' The two radio buttons share a group and each shows its own panel. optText starts checked and
    ''' grpGraphic starts hidden, so the text panel is shown first.
    ''' </summary>
    Private Sub optText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optText.CheckedChanged
        grpText.Visible = optText.Checked
    End Sub

    Private Sub optGraphic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGraphic.CheckedChanged
        grpGraphic.Visible = optGraphic.Checked
    End Sub

    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        Me.txtImageLoc.Undo()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        Me.txtImageLoc.Copy()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        Me.txtImageLoc.Cut()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' Assigning an empty string removes only the selected characters and leaves the rest of
        ' the path.
        Me.txtImageLoc.SelectedText = ""
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        Me.txtImageLoc.Paste()
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        Me.txtImageLoc.SelectAll()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim oInsert As frmInserter

        oInsert = New frmInserter(gEventID)
        oInsert.GetConstants(Me, Nothing)
    End Sub

    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        ' Any error from either picker is skipped silently, leaving the path box unchanged.
        On Error Resume Next
        If Dynamic = False Then
            Dim oData As New frmDataItems

            ' The returned item replaces the current selection, or is inserted at the caret if
            ' nothing is selected.
            Me.txtImageLoc.SelectedText = oData._GetDataItem(gEventID)

        Else
            Dim Temp As frmInserter = New frmInserter(0)

            Temp.GetDatabaseField(gTables, gsCon, Me)
        End If
    End Sub

    ''' <summary>
    ''' Loads the stamp row for nID into the controls, shows the dialog modally, then saves to
    ''' StampAttr and returns the stamp as text. A text stamp returns the caption, and a graphic
    ''' returns "&lt;img src=path&gt;", the same form this method accepts as Caption. Cancel returns
    ''' Caption unchanged.
    ''' </summary>
    Public Function AddStampDtls(ByVal nID As Integer, Optional ByVal Caption As String = "") As String
        If Caption.StartsWith("<img") Then
            Dim oParse As New clsMarsParser
            Dim image As System.Drawing.Image

            Try
                ' "<img src=C:\s.jpg>" becomes "C:\s.jpg". The box keeps the raw text, while the
                ' image is loaded from the parser's result, and any failure leaves no preview.
                txtImageLoc.Text = Caption.Replace("<img src=", "").Replace(">", "")
                image = System.Drawing.Image.FromFile(oParse.ParseString(txtImageLoc.Text, False, False))
                PictureBox1.Image = image
            Catch
            End Try
        Else
            txtCaption.Text = Caption
        End If


        Dim oData As ADODB.Recordset
        Dim SQL As String
        Dim StampID As Integer = 0

        ' Only the first row for this ForeignID is read.
        SQL = "SELECT * FROM StampAttr WHERE ForeignID =" & nID

        oData = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oData IsNot Nothing Then
            If oData.EOF = False Then
                ' A nonzero StampID later makes the save an UPDATE of this row instead of an
                ' INSERT.
                StampID = oData("stampid").Value

                ' Any stamp type other than "TEXT" shows the graphic panel.
                If oData("stamptype").Value = "TEXT" Then
                    Me.optText.Checked = True
                Else
                    Me.optGraphic.Checked = True
                End If

                Me.txtFont.Text = oData("fontdetails").Value
                ' A stored value that is not in the list gives IndexOf -1 and leaves the box
                ' empty, so cmdOK_Click will require a choice again.
                Me.cmbType.SelectedIndex = Me.cmbType.Items.IndexOf(oData("overlayunderlay").Value)
                Me.cmbVerticalPos.SelectedIndex = Me.cmbVerticalPos.Items.IndexOf(oData("verticalpos").Value)
                Me.cmbHorizontalPos.SelectedIndex = Me.cmbHorizontalPos.Items.IndexOf(oData("horizontalpos").Value)
                ' The stored image path overwrites any path taken from the caption above.
                Me.txtImageLoc.Text = oData("imagefile").Value
                Me.txtAngle.Value = oData("stampangle").Value

                ' Rebuilds the font from the ";" string written by btnFont_Click. A malformed or
                ' empty string falls into the empty Catch, and the label keeps its default font.
                Try
                    Dim sFont As String = oData("fontdetails").Value
                    Dim sFontName As String
                    Dim sFontFamily As String = Nothing
                    Dim sFontSize As Integer
                    Dim sFontStyle As String
                    Dim sFontColor As Double

                    sFontName = sFont.Split(";")(0)
                    sFontStyle = sFont.Split(";")(1)
                    sFontColor = sFont.Split(";")(2)

                    ' "[Font: Name=Arial, Size=12, Units=3]" becomes "Name=Arial, Size=12,
                    ' Units=3", and the key/value loop picks out only Name and Size.
                    sFontName = sFontName.Replace("[Font:", "").Replace("]", "").Trim

                    For Each s As String In sFontName.Split(",")
                        If s.Split("=")(0).Trim.ToLower = "name" Then
                            sFontFamily = s.Split("=")(1)
                        ElseIf s.Split("=")(0).Trim.ToLower = "size" Then
                            sFontSize = s.Split("=")(1)
                        End If
                    Next

                    ' The constants match the FontStyle flag values, so summing them combines
                    ' flags. For example, "Bold, Italic" gives 1 + 2 = 3, and "Regular" matches
                    ' nothing and leaves 0.
                    Dim oStyle As FontStyle
                    Dim boldStyle As Integer = 1
                    Dim italicStyle As Integer = 2
                    Dim underlineStyle As Integer = 4
                    Dim strikethroughStyle As Integer = 8

                    For Each s As String In sFontStyle.Split(",")
                        If s.ToLower.Trim = "bold" Then
                            oStyle += boldStyle
                        ElseIf s.ToLower.Trim = "underline" Then
                            oStyle += underlineStyle
                        ElseIf s.ToLower.Trim = "strikeout" Then
                            oStyle += strikethroughStyle
                        ElseIf s.ToLower.Trim = "italic" Then
                            oStyle += italicStyle
                        End If
                    Next

                    Dim oFont As New Font(sFontFamily, sFontSize, oStyle, GraphicsUnit.Point, 0)

                    Me.fontDlg.Font = oFont
                    Me.fontDlg.Color = Color.FromKnownColor(sFontColor)
                    Me.lblSample.Font = oFont
                    Me.lblSample.ForeColor = Color.FromKnownColor(sFontColor)

                Catch
                End Try

            End If

            oData.Close()
        End If

        ' Blocks until cmdOK_Click or cmdCancel_Click closes the form.
        Me.ShowDialog()

        If Me.userCancel = True Then Return Caption

        Dim SaveSQL As String

        If StampID > 0 Then
            ' Rewrites every column of the existing row, keeping its StampID.
            SaveSQL = "UPDATE StampAttr SET ForeignID =" & nID & "," & _
            "StampType='" & IIf(Me.optText.Checked = True, "TEXT", "GRAPHIC") & "'," & _
            "FontDetails='" & SQLPrepare(Me.txtFont.Text) & "'," & _
            "OverlayUnderlay ='" & Me.cmbType.Text & "'," & _
            "VerticalPos ='" & Me.cmbVerticalPos.Text & "'," & _
            "HorizontalPos ='" & Me.cmbHorizontalPos.Text & "'," & _
            "ImageFile ='" & SQLPrepare(Me.txtImageLoc.Text) & "'," & _
            "StampAngle ='" & Me.txtAngle.Value & "' " & _
            "WHERE StampID =" & StampID

            clsMarsData.WriteData(SaveSQL, True, False)
        Else

            Dim stInsert As String
            Dim VALS As String

            stInsert = "StampID,ForeignID,StampType,FontDetails,OverlayUnderlay,VerticalPos,HorizontalPos,ImageFile,StampAngle"
            ' A new row takes its key from CreateDataID, with the columns in the same order as
            ' stInsert.
            VALS = clsMarsData.CreateDataID("", "") & "," & nID & "," & _
            "'" & IIf(Me.optText.Checked = True, "TEXT", "GRAPHIC") & "'," & _
            "'" & SQLPrepare(Me.txtFont.Text) & "'," & _
            "'" & Me.cmbType.Text & "'," & _
            "'" & Me.cmbVerticalPos.Text & "'," & _
            "'" & Me.cmbHorizontalPos.Text & "'," & _
            "'" & SQLPrepare(Me.txtImageLoc.Text) & "'," & _
            Me.txtAngle.Value

            clsMarsData.DataItem.InsertData("StampAttr", stInsert, VALS, True)
        End If

        ' The text panel wins whenever optText is checked, even if an image path is also filled
        ' in.
        If optText.Checked = True Then
            Return txtCaption.Text
        Else
            Return "<img src=" & txtImageLoc.Text & ">"
        End If
    End Function

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Closing here leaves userCancel True, so AddStampDtls saves nothing.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: the stamp content for the chosen mode, then overlay type,
    ''' vertical position and horizontal position. The first failure flags and focuses that control
    ''' and returns with the dialog still open.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If optText.Checked = True Then
            If Me.txtCaption.Text.Length = 0 Then
                ep.SetError(txtCaption, "Please enter the caption for the pdf stamp")
                txtCaption.Focus()
                Return
            End If
        Else
            If Me.txtImageLoc.Text.Length = 0 Then
                ep.SetError(txtImageLoc, "Please select the image file to use as the stamp")
                txtImageLoc.Focus()
                Return
            End If
        End If

        If Me.cmbType.Text.Length = 0 Then
            ep.SetError(cmbType, "Please select whether to underlay or overlay the stamp")
            cmbType.Focus()
            Return
        End If

        If Me.cmbVerticalPos.Text.Length = 0 Then
            ep.SetError(cmbVerticalPos, "Please select the vertical stamp position")
            cmbVerticalPos.Focus()
            Return
        End If

        If Me.cmbHorizontalPos.Text.Length = 0 Then
            ep.SetError(cmbHorizontalPos, "Please select the horizontal stamp position")
            cmbHorizontalPos.Focus()
            Return
        End If

        ' This is the only place userCancel is cleared, which lets AddStampDtls save.
        userCancel = False
        Me.Close()
    End Sub

End Class
