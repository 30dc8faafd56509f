Imports galsazo.clsMarsData
Imports Microsoft.Win32
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Drawing.Imaging

''' <summary>
''' Post-processes an existing PDF through two libraries: Quick PDF (iSED) for printing and page
''' counting, PDFtoolkitX for bookmarks, document info, watermarks, encryption and merging. Each
''' method loads its own document object, and each toolkit object is licensed with ActivateLicense
''' before any other call on it.
''' </summary>
Public Class clsMarsPDF
    Dim oData As New clsMarsData

    ''' <summary>
    ''' Prints sFile nCopies times on the named printer. Printing happens only when UnlockKey leaves
    ''' Unlocked equal to 1; otherwise the file is not loaded or printed.
    ''' </summary>
    Public Function PrintPDF(ByVal sFile As String, ByVal nCopies As Integer, ByVal sPrinter As String, Optional ByVal nPageFrom As Integer = 0, Optional ByVal nPageTo As Integer = 0) As Boolean
        Dim oPrint As New iSED.QuickPDFClass
        Dim nFlag As Integer
        Dim i As Int32

        oPrint.UnlockKey("YOUR-QUICKPDF-LICENSE-KEY")

        If oPrint.Unlocked = 1 Then
            oPrint.LoadFromFile(sFile)

            ' The job title passed to PrintOptions is the bare file name, and the returned flag
            ' value is handed unchanged to every PrintDocument call below.
            nFlag = oPrint.PrintOptions(1, 1, ExtractFileName(sFile))

            ' Only the pair 0,0 means the whole document, so it becomes 1 to PageCount; a range
            ' where only one end is zero is passed through as given.
            If nPageFrom = 0 And nPageTo = 0 Then
                nPageFrom = 1
                nPageTo = oPrint.PageCount
            End If

            ' Each copy is a separate PrintDocument call, so nCopies of 0 or less prints nothing.
            For i = 1 To nCopies
                oPrint.PrintDocument(sPrinter, nPageFrom, nPageTo, nFlag)
            Next
        End If

        Return True
    End Function

    ''' <summary>
    ''' Builds a two-level outline on sFile: one parent bookmark named sReportName pointing at page
    ''' 1, and one child per group pointing at that group's first page. The result is written to a
    ''' new file in the Output folder and that path is returned, while sFile is left unchanged.
    ''' </summary>
    Public Function AddBookMarks(ByVal sFile As String, ByVal nPages() As Int32, ByVal sGroups() As String, ByVal sReportName As String) As String
        Dim Doc As New PDFtoolkitX.gtPDFDocumentXClass
        Dim ParentOutline As PDFtoolkitX.gtPDFOutlineX
        Dim i As Int32
        Dim Dest As PDFtoolkitX.gtPDFDestinationX
        Dim nPage As Int32 = 1
        Dim sPages() As Int32
        Dim sOutput As String

        Doc.ActivateLicense("YOUR-PDFTOOLKIT-LICENSE-KEY")
        Doc.LoadFromFile(sFile)

        Dest = Doc.GetDestination
        Dest.Page = 1
        Dest.DestinationType = PDFtoolkitX.TxgtPDFDestinationType.ftDestTypeFit

        ' The same Dest object is reused for the parent and every child; its Page is reset before
        ' each AddChild call.
        ParentOutline = Doc.CreateNewBookmark(sReportName, Dest)

        ReDim sPages(nPages.GetUpperBound(0))

        ' Turns per-group page counts into starting pages by running sum: counts {3, 2, 4} give
        ' starts {1, 4, 6}.
        For i = 0 To nPages.GetUpperBound(0)
            sPages(i) = nPage
            nPage += nPages(i)
        Next

        ' The Do...Loop While body runs at least once and walks from the last group down to index
        ' 0. So nPages must hold at least one element, and sGroups needs an entry for every index
        ' of nPages.
        i = nPages.GetUpperBound(0)

        Do
            Dest.Page = sPages(i)
            Dest.DestinationType = PDFtoolkitX.TxgtPDFDestinationType.ftDestTypeFit

            ParentOutline.AddChild(sGroups(i), Dest)
            i -= 1
        Loop While i >= 0

        ' The name is CreateDataID wrapped in braces, so repeated calls write separate files under
        ' sAppPath's Output folder.
        sOutput = sAppPath & "Output\{" & CreateDataID() & "}.pdf"

        Doc.ShowSetupDialog = False
        Doc.OpenAfterSave = False
        Doc.SaveToFile(sOutput)

        Doc = Nothing

        Return sOutput
    End Function

    ''' <summary>
    ''' Writes title, author, subject, keywords and producer into sFile's document info, with
    ''' Creator fixed to "BRILETEC". It returns True on success or when all five text values are empty;
    ''' in that case the file is not touched and sCreated is ignored. Any exception is logged to
    ''' pdf.log and gives False.
    ''' </summary>
    Public Function SetPDFSummary(ByVal sTitle As String, ByVal sAuthor As String, ByVal szSubject As String, ByVal sKeywords As String, ByVal sCreated As Date, ByVal sProducer As String, ByVal sFile As String) As Boolean
        Dim Doc As PDFtoolkitX.gtPDFDocumentXClass
        Dim Info As PDFtoolkitX.gtPDFInfoX
        Dim sTemp As String

        Try
            Doc = New PDFtoolkitX.gtPDFDocumentXClass
            Doc.ActivateLicense("YOUR-PDFTOOLKIT-LICENSE-KEY")

21:         If sAuthor.Length = 0 And sKeywords.Length = 0 And sProducer.Length = 0 And szSubject.Length = 0 And sTitle.Length = 0 Then
22:             Return True
            End If

50:         With Doc
60:             .LoadFromFile(sFile)
                ' Info is the document's own info object, so the assignments that follow change
                ' what SaveToFile writes.
                Info = .DocInfo
70:             Info.Author = sAuthor
80:             Info.Title = sTitle
90:             Info.Subject = szSubject
100:            Info.Keywords = sKeywords
110:            Info.Producer = sProducer
120:            Info.Creator = "BRILETEC"
                ' Creation and modification dates both receive sCreated, so the two are always
                ' equal in the output.
                Info.CreationDate = sCreated
121:            Info.ModDate = sCreated
130:            Info = Nothing
            End With

140:        sTemp = sAppPath & "Output\{" & CreateDataID() & "}.pdf"
141:        Doc.ShowSetupDialog = False
142:        Doc.OpenAfterSave = False
150:        Doc.SaveToFile(sTemp)

160:        Doc = Nothing

170:        System.IO.File.Copy(sTemp, sFile, True)

180:        System.IO.File.Delete(sTemp)
            ' The new file is saved to Output first, then copied over sFile and deleted. sFile is
            ' overwritten only after a successful save, and the temporary copy does not remain on
            ' success.
            SaveTextToFile(Date.Now & ": PDF Properties set successfully!", sAppPath & "pdf.log", , True, True)

190:        Return True
        Catch ex As Exception
            ' Erl returns the numeric label reached last before the failure, so the log shows how
            ' far the method got.
            SaveTextToFile(Date.Now & ": " & ex.Message & " @ " & Erl(), sAppPath & "pdf.log", , True, True)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Stamps sMark onto sFile in place and returns sFile, or returns Nothing without touching the
    ''' file when sMark is Nothing or empty. Stamp settings come from the StampAttr row whose
    ''' ForeignID equals nID; without a row a fixed text style is used.
    ''' </summary>
    Public Function AddWatermark(ByVal sFile As String, ByVal sMark As String, ByVal nID As Integer)
        If sMark Is Nothing Then Return Nothing

        If sMark.Length = 0 Then Return Nothing

        Dim Water As New PDFtoolkitX.gtPDFDocumentXClass
        Water.ActivateLicense("YOUR-PDFTOOLKIT-LICENSE-KEY")

        ' nID is an Integer, so the concatenated query only ever holds a number.
        Dim SQL As String = "SELECT * FROM StampAttr WHERE ForeignID =" & nID
        Dim oRs As ADODB.Recordset = clsMarsData.GetData(SQL)
        Dim sTemp As String

        If oRs IsNot Nothing Then
            ' No matching row: a 45-degree, 60-point bold Courier text stamp in mid grey
            ' (127,127,127), centred on the page and drawn over the content.
            If oRs.EOF = True Then
                Water.LoadFromFile(sFile)
                Water.MeasurementUnit = PDFtoolkitX.TxgtMeasurementUnit.ftMeasurementPoint

                Dim Mark As PDFtoolkitX.gtTextWatermarkTemplateX = Water.GetTextWatermark

                With Mark
                    .Text = sMark
                    .Angle = 45
                    .Font.Name = "Courier"
                    .Font.Size = 60
                    .Font.Bold = True
                    .TextColor = RGB(127, 127, 127)
                    .RenderMode = PDFtoolkitX.TxgtRenderMode.ftFill
                    .StrokeColor = RGB(127, 127, 127)
                    .Overlay = True
                    .HorizPos = PDFtoolkitX.TxgtHorizontalPosition.ftAlignCenter
                    .VertPos = PDFtoolkitX.TxgtVerticalPosition.ftAlignMiddle
                    .WritingMode = PDFtoolkitX.TxgtWrtMode.ftDirect
                End With

                Water.InsertTextWatermark(Mark)
            Else
                ' IsNull supplies empty strings and angle 0 for missing columns. Because empty
                ' strings match no Case below, those settings keep the template defaults.
                Dim sType As String = IsNull(oRs("stamptype").Value, "")
                Dim sSpot As String = IsNull(oRs("overlayunderlay").Value, "")
                Dim sVert As String = IsNull(oRs("verticalpos").Value, "")
                Dim sHoriz As String = IsNull(oRs("horizontalpos").Value, "")
                Dim nAngle As Integer = IsNull(oRs("stampangle").Value, 0)

                Water.LoadFromFile(sFile)
                Water.MeasurementUnit = PDFtoolkitX.TxgtMeasurementUnit.ftMeasurementPoint

                ' Only "TEXT" and "GRAPHIC" add a stamp. Any other stamptype value loads the file
                ' and saves it back without a watermark.
                Select Case sType
                    Case "TEXT"
                        Dim Mark As PDFtoolkitX.gtTextWatermarkTemplateX = Water.GetTextWatermark
                        Dim sFont As String = oRs("fontdetails").Value
                        Dim sFontName, sFontAttr As String
                        Dim sFontSize As Double
                        Dim tempColor As Color


                        ' fontdetails holds three semicolon-separated parts: a "[Font:...]" block,
                        ' an attribute list and a numeric third part. For example, "[Font:
                        ' Name=Arial, Size=12];Bold,Italic;..." yields the name part "Name=Arial,
                        ' Size=12" and the attributes "Bold,Italic".
                        sFontName = sFont.Split(";")(0)
                        sFontAttr = sFont.Split(";")(1)
                        sFontSize = CType(sFont.Split(";")(2), Double)

                        sFontName = sFontName.Replace("[Font:", "").Replace("]", "").Trim

                        ' Keys are trimmed and compared case-insensitively, but values are taken
                        ' as written. "Name=Arial" sets Arial, and " Size=12" matches the size
                        ' key.
                        For Each s As String In sFontName.Split(",")
                            If s.Split("=")(0).Trim.ToLower = "name" Then
                                Mark.Font.Name = s.Split("=")(1)
                            ElseIf s.Split("=")(0).Trim.ToLower = "size" Then
                                Mark.Font.Size = s.Split("=")(1)
                            End If
                        Next

                        ' Recognised attributes are bold, underline, strikeout and italic, in any
                        ' case and with surrounding spaces; other words are ignored.
                        For Each s As String In sFontAttr.Split(",")
                            If s.ToLower.Trim = "bold" Then
                                Mark.Font.Bold = True
                            ElseIf s.ToLower.Trim = "underline" Then
                                Mark.Font.Underline = True
                            ElseIf s.ToLower.Trim = "strikeout" Then
                                Mark.Font.Strikethrough = True
                            ElseIf s.ToLower.Trim = "italic" Then
                                Mark.Font.Italic = True
                            End If
                        Next

                        tempColor = Color.FromKnownColor(CType(sFontSize, KnownColor))
                        Mark.TextColor = RGB(tempColor.R, tempColor.G, tempColor.B)

                        Mark.Text = sMark
                        Mark.Angle = nAngle
                        Mark.RenderMode = PDFtoolkitX.TxgtRenderMode.ftFill
                        Mark.WritingMode = PDFtoolkitX.TxgtWrtMode.ftDirect
                        Mark.StrokeColor = sFontSize

                        ' Only the exact word "overlay" (any case) sets Overlay; any other value
                        ' leaves the template's setting in place.
                        If sSpot.ToLower = "overlay" Then
                            Mark.Overlay = True
                        End If

                        ' Unrecognised or empty position names leave the template's alignment
                        ' unchanged.
                        Select Case sVert.ToLower
                            Case "top"
                                Mark.VertPos = PDFtoolkitX.TxgtVerticalPosition.ftAlignTop
                            Case "middle"
                                Mark.VertPos = PDFtoolkitX.TxgtVerticalPosition.ftAlignMiddle
                            Case "bottom"
                                Mark.VertPos = PDFtoolkitX.TxgtVerticalPosition.ftAlignBottom
                        End Select

                        Select Case sHoriz.ToLower
                            Case "left"
                                Mark.HorizPos = PDFtoolkitX.TxgtHorizontalPosition.ftAlignLeft
                            Case "center"
                                Mark.HorizPos = PDFtoolkitX.TxgtHorizontalPosition.ftAlignCenter
                            Case "right"
                                Mark.HorizPos = PDFtoolkitX.TxgtHorizontalPosition.ftAlignRight
                        End Select

                        Water.InsertTextWatermark(Mark)
                    Case "GRAPHIC"
                        ' The image file path is expanded by clsMarsParser.ParseString before
                        ' loading. However, the format chosen below comes from the extension of
                        ' the unexpanded imagefile value.
                        Dim sFile2 As String = oRs("imagefile").Value
                        Dim oParse As New clsMarsParser
                        Dim Mark As PDFtoolkitX.gtImagewatermarkTemplateX = Water.GetImageWatermark
                        Dim sImageData As Long
                        Dim lSize As Long
                        Dim mStream As IO.MemoryStream
                        Dim pic As PictureBox
                        Dim ImgData() As Byte

                        Mark.Angle = nAngle

                        Select Case sVert.ToLower
                            Case "top"
                                Mark.VertPos = PDFtoolkitX.TxgtVerticalPosition.ftAlignTop
                            Case "middle"
                                Mark.VertPos = PDFtoolkitX.TxgtVerticalPosition.ftAlignMiddle
                            Case "bottom"
                                Mark.VertPos = PDFtoolkitX.TxgtVerticalPosition.ftAlignBottom
                        End Select

                        Select Case sHoriz.ToLower
                            Case "left"
                                Mark.HorizPos = PDFtoolkitX.TxgtHorizontalPosition.ftAlignLeft
                            Case "center"
                                Mark.HorizPos = PDFtoolkitX.TxgtHorizontalPosition.ftAlignCenter
                            Case "right"
                                Mark.HorizPos = PDFtoolkitX.TxgtHorizontalPosition.ftAlignRight
                        End Select

                        If sSpot.ToLower = "overlay" Then
                            Mark.Overlay = True
                        End If

                        mStream = New IO.MemoryStream
                        pic = New PictureBox
                        pic.Image = Image.FromFile(oParse.ParseString(sFile2))

                        ' The image is re-encoded into memory in the format named by the
                        ' extension: jpg/jpeg, bmp or ico. Any name ending in "mf" is treated as a
                        ' metafile and saved as WMF or EMF depending on the full suffix. For any
                        ' other extension nothing is written to the stream.
                        If sFile2.ToLower.EndsWith("jpg") Or sFile2.ToLower.EndsWith("jpeg") Then
                            Mark.ImageType = PDFtoolkitX.TxgtImageType.ftImageJPEG
                            pic.Image.Save(mStream, System.Drawing.Imaging.ImageFormat.Jpeg)
                        ElseIf sFile2.ToLower.EndsWith("bmp") Then
                            Mark.ImageType = PDFtoolkitX.TxgtImageType.ftImageBMP
                            pic.Image.Save(mStream, System.Drawing.Imaging.ImageFormat.Bmp)
                        ElseIf sFile2.ToLower.EndsWith("ico") Then
                            Mark.ImageType = PDFtoolkitX.TxgtImageType.ftImageICO
                            pic.Image.Save(mStream, System.Drawing.Imaging.ImageFormat.Icon)
                        ElseIf sFile2.ToLower.EndsWith("mf") Then
                            Mark.ImageType = PDFtoolkitX.TxgtImageType.ftImageMetaFile

                            If sFile2.ToLower.EndsWith("wmf") Then
                                pic.Image.Save(mStream, System.Drawing.Imaging.ImageFormat.Wmf)
                            ElseIf sFile2.ToLower.EndsWith("emf") Then
                                pic.Image.Save(mStream, System.Drawing.Imaging.ImageFormat.Emf)
                            End If
                        End If

                        ImgData = mStream.ToArray

                        lSize = ImgData.Length

                        Dim hImg As GCHandle = GCHandle.Alloc(ImgData, GCHandleType.Pinned)

                        sImageData = hImg.AddrOfPinnedObject().ToInt64()

                        ' The byte array's address and length are passed to the toolkit together
                        ' with the image type chosen above.
                        Mark.SetImageByMemory(sImageData, lSize, Mark.ImageType)

                        Water.InsertImageWatermark(Mark)
                        hImg.Free()

                        pic.Image.Dispose()
                        pic.Dispose()
                        mStream.Dispose()
                End Select
            End If

            oRs.Close()
        Else
            Return Nothing
        End If

        ' The stamped document is saved beside sFile under a CreateDataID name. The original is
        ' deleted and the new file renamed into its place, so callers keep the same path.
        sTemp = GetDirectory(sFile)
        sTemp &= "{" & CreateDataID() & "}.pdf"

        Water.ShowSetupDialog = False
        Water.OpenAfterSave = False
        Water.SaveToFile(sTemp)

        IO.File.Delete(sFile)
        IO.File.Move(sTemp, sFile)

        Water = Nothing

        Threading.Thread.Sleep(2500)

        Return sFile
    End Function

    ''' <summary>
    ''' Encrypts sFile with 128-bit encryption and replaces it in place. Each Can* integer is
    ''' assigned directly to the matching user permission.
    ''' </summary>
    Public Function SetPDFPermissions(ByVal sFile As String, ByVal CanPrint As Integer, _
                                      ByVal CanCopy As Integer, ByVal CanEdit As Integer, _
                                      ByVal CanNotes As Integer, ByVal CanFill As Integer, _
                                      ByVal CanAccess As Integer, ByVal CanAssemble As Integer, _
                                      ByVal CanPrintFull As Integer, ByVal sOwnerPass As String, _
                                      ByVal sUserPass As String) As Boolean

        Dim Doc As New PDFtoolkitX.gtPDFDocumentXClass
        Dim sOutput As String

        Doc.ActivateLicense("YOUR-PDFTOOLKIT-LICENSE-KEY")
        Doc.LoadFromFile(sFile)

        With Doc.Encryption
            .Enabled = True
            .Level = PDFtoolkitX.TxgtPDFEncryptionLevel.ftEncr128bit
            ' Both passwords arrive in stored form and are passed through _DecryptDBValue before
            ' use.
            .OwnerPassword = _DecryptDBValue(sOwnerPass)
            .UserPassword = _DecryptDBValue(sUserPass)

            With .UserPermission
                .AllowCopy = CanCopy
                .AllowAccessibility = CanAccess
                .AllowAnnotation = CanNotes
                .AllowDocAssembly = CanAssemble
                .AllowFormFill = CanFill
                .AllowHighResPrint = CanPrintFull
                .AllowModify = CanEdit
                .AllowPrint = CanPrint
            End With
        End With
        Doc.ShowSetupDialog = False
        Doc.OpenAfterSave = False

        ' As in AddWatermark, the output is saved next to the source and then renamed over it
        ' after the original is deleted.
        sOutput = GetDirectory(sFile) & "{" & CreateDataID() & "}.pdf"

        Doc.SaveToFile(sOutput)

        IO.File.Delete(sFile)
        IO.File.Move(sOutput, sFile)

        Return True
    End Function

    ''' <summary>
    ''' Merges sFiles in array order and copies the result to sOutput inside the Output folder,
    ''' returning that full path. With AddBookmarks, each source file becomes a child bookmark under
    ''' sParentTree.
    ''' </summary>
    Public Function MergePDFFiles(ByVal sFiles() As String, ByVal sOutput As String, Optional ByVal AddBookmarks As Boolean = False, Optional ByVal sParentTree As String = "") As String
        Dim Doc As New PDFtoolkitX.gtPDFDocumentXClass
        Dim sTemp As String
        Dim nCount As Integer
        Dim nPages() As Integer, sFileTitles() As String
        Dim sOut As String

        Doc.ActivateLicense("YOUR-PDFTOOLKIT-LICENSE-KEY")

        Dim QP As iSED.QuickPDF

        If AddBookmarks = True Then
            Try
                nCount = 0
                QP = New iSED.QuickPDFClass
                QP.UnlockKey("YOUR-QUICKPDF-LICENSE-KEY")

                ' Page counts and titles are gathered in the same order as sFiles, which matches
                ' the order MergeDocs appends them. AddBookMarks can therefore turn these counts
                ' into start pages. Any failure here is swallowed and the merge goes on without
                ' bookmarks.
                For Each s As String In sFiles
                    ReDim Preserve nPages(nCount)
                    ReDim Preserve sFileTitles(nCount)

                    QP.LoadFromFile(s)
                    nPages(nCount) = QP.PageCount
                    sFileTitles(nCount) = ExtractFileName(s)

                    ' The title is cut at the first dot, so "sales.q1.pdf" becomes "sales".
                    If sFileTitles(nCount).ToLower.IndexOf(".") > -1 Then
                        sFileTitles(nCount) = sFileTitles(nCount).Split(".")(0)
                    End If

                    nCount += 1
                Next
            Catch
                AddBookmarks = False
            End Try
        End If

        Doc.MergeDocs(sFiles)

        sTemp = sAppPath & "Output\{" & CreateDataID() & "}.pdf"

        Doc.ShowSetupDialog = False
        Doc.OpenAfterSave = False
        Doc.SaveToFile(sTemp)

        ' sOutput is a file name relative to the Output folder, and an existing file there is
        ' overwritten.
        sOut = sAppPath & "Output\" & sOutput

        Dim sTempOut As String = Nothing

        Try
            ' With bookmarks, the merged temporary file gets its outline in a second new file, and
            ' that file is what gets copied to sOut. Copy or bookmark errors reach the caller.
            If AddBookmarks = True Then
                sTempOut = Me.AddBookMarks(sTemp, nPages, sFileTitles, sParentTree)

                File.Copy(sTempOut, sOut, True)
            Else
                File.Copy(sTemp, sOut, True)
            End If
        Finally
            File.Delete(sTemp)
            If sTempOut IsNot Nothing Then File.Delete(sTempOut)
        End Try

        Return sOut
    End Function

End Class
