#Region "Imports"
Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports System.Data.OleDb
Imports System.Reflection.Assembly

#End Region

Partial Public Class clsMarsReport

#Region "Property Definitions"
    ''' <summary>
    ''' Finds the cache and output folders from registry settings, creates uniquely named temporary
    ''' subfolders for output, and zips generated files with the DynaZip control. The shared
    ''' rptFileNames list ties the methods together. ZipFiles reads it for packages. PrepareXLS and
    ''' PreparePDF split it by extension, merge the matching files into one, and rewrite it with the
    ''' merged file after all the others. When HTMLPath is set, zipping takes every file in that
    ''' folder instead of a single file.
    ''' </summary>
    Public gReportID As Integer
    Public gPackId As Integer
    Public gShowFinish As Boolean

    Dim sKeyPrinter() As String
    Dim sTempHTMLHolder As String
    ''' <summary>
    ''' Shared, so every instance, including oReport, sees the same table.
    ''' </summary>
    Public Shared parametersTable As Hashtable
#End Region

    Shared ReadOnly Property m_CacheFolder() As String
        Get
            Dim sFolder As String

            ' Uses the CachePath registry setting and falls back to the Cache folder under the
            ' application path.
            sFolder = clsMarsUI.MainUI.ReadRegistry("CachePath", _
            sAppPath & "Cache")

            If sFolder.EndsWith("\") = False Then sFolder &= "\"

            Return sFolder
        End Get
    End Property

    Private Property m_DynamicSchedule() As Boolean
        Get
            Return IsDynamicSchedule
        End Get
        Set(ByVal value As Boolean)
            IsDynamicSchedule = value
        End Set
    End Property

#Region "Zipping here"
    ''' <summary>
    ''' Returns the same file name inside a newly created tempNNNNN subfolder beside it. For
    ''' example, C:\out\report.pdf becomes C:\out\temp48213\report.pdf.
    ''' </summary>
    Private Function AddFolderToOutput(ByVal sPath As String) As String
        Dim Seed As Integer
        Dim FolderName As String
        Dim FileName As String
        Dim sPath2 As String
        Dim r As New Random

        Seed = r.Next(10000, 100000)

        sPath2 = GetDirectory(sPath)

        If sPath2.EndsWith("\") = False Then sPath2 &= "\"

        FileName = ExtractFileName(sPath)
        FolderName = "temp" & Seed & "\"

        ' Draws a new number until no folder with that name exists.
        Do While IO.Directory.Exists(sPath2 & FolderName) = True
            Seed = r.Next(1000, 100000)
            FolderName = "temp" & Seed & "\"
        Loop

        IO.Directory.CreateDirectory(sPath2 & FolderName)

        sPath2 = sPath2 & FolderName & FileName

        Return sPath2
    End Function

    Shared ReadOnly Property m_OutputFolder() As String
        Get
            Try
                Dim FileOutput As String

                ' Uses the TempFolder registry setting and falls back to the Output folder under
                ' the application path, creating the folder if it is missing.
                FileOutput = clsMarsUI.MainUI.ReadRegistry("TempFolder", sAppPath & "Output")

                If FileOutput.EndsWith("\") = False Then FileOutput &= "\"

                If IO.Directory.Exists(FileOutput) = False Then IO.Directory.CreateDirectory(FileOutput)

                Return FileOutput
            Catch ex As Exception
                ' After the error is handled, the getter ends without a Return, so the property
                ' yields Nothing.
                _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Builds the archive name, gathers the quoted file paths into one space-separated item list,
    ''' runs the DynaZip control and returns the archive path. sOutput is a folder prefix that the
    ''' name is appended to. For example, C:\out\ with sFile C:\tmp\Sales.q1.pdf gives
    ''' C:\out\Sales.zip.
    ''' </summary>
    Public Function ZipFiles(ByVal sType As String, ByVal sOutput As String, _
    Optional ByVal sFile As String = "", Optional ByVal Encrypt As Boolean = False, _
    Optional ByVal ZipCode As String = "") As String
        Dim sFiles As String
        Dim i As Integer
        Dim Dz As New DZACTXLib.dzactxctrl
        Dim sTemp As String
        Dim f As String

        If HTMLPath.Length > 0 And sType <> "Package" Then
            Dim HTMLFiles() As String = IO.Directory.GetFiles(HTMLPath)

            For Each f In HTMLFiles
                sTemp = ExtractFileName(f)
                ' Keeps only the text before the first dot, so Sales.q1.pdf yields Sales.
                sTemp = sTemp.Split(".")(0)
                sOutput &= sTemp & ".zip"
                ' Only the first file in the folder names the archive.
                Exit For
            Next
        ElseIf sFile.Length > 0 Then
            sTemp = ExtractFileName(sFile)
            sTemp = sTemp.Split(".")(0)
            sOutput &= sTemp & ".zip"
        End If

        ' Deletes any existing archive with that name before the new one is written.
        If IO.File.Exists(sOutput) = True Then IO.File.Delete(sOutput)

        If sType = "Package" Then
            ' Each rptFileNames entry is overwritten with its quoted form plus a trailing space,
            ' so the shared list keeps those quotes after this call. For packages, the archive
            ' name comes from sFile when it is given.
            For i = 0 To rptFileNames.GetUpperBound(0)
                rptFileNames(i) = """" & rptFileNames(i) & """" & " "
                sFiles &= rptFileNames(i)
            Next
        Else
            If HTMLPath.Length = 0 Then
                ' The quotes keep a path that contains spaces as a single item.
                sFiles = """" & sFile & """"
            Else
                Dim HTMLFiles() As String = IO.Directory.GetFiles(HTMLPath)

                For Each f In HTMLFiles
                    sFiles &= """" & f & """" & " "
                Next
            End If
        End If

        With Dz
            .ItemList = sFiles
            ' These flags store the files flat, with no folder entries or paths, and leave the
            ' source files in place.
            .NoDirectoryEntriesFlag = True
            .NoDirectoryNamesFlag = True
            .DeleteOriginalFlag = False
            .ZIPFile = sOutput

            ' The stored ZipCode goes through Decrypt before it becomes the archive password.
            If Encrypt = True Then
                .EncryptFlag = True
                .EncryptCode = Decrypt(ZipCode, "<encryption-key>")
            End If

            .CompressionFactor = 9
            .ActionDZ = 4
        End With

        Dz = Nothing

        Return sOutput
    End Function
#End Region

    ''' <summary>
    ''' Merges every .xls entry of rptFileNames into sFileName and rewrites the list as the other
    ''' files followed by the merged workbook. For example, a.xls, b.pdf and c.xls with sFileName
    ''' Merged become b.pdf and Merged.xls.
    ''' </summary>
    Public Sub PrepareXLS(ByVal sFileName As String)
        Dim sXLFiles() As String
        Dim sOtherFiles() As String
        Dim n As Integer = 0
        Dim c As Integer = 0

        ReDim sXLFiles(n)
        ReDim sOtherFiles(c)

        Dim I As Integer

        ' The arrays grow one slot at a time, and n and c count the entries placed in each.
        For I = 0 To rptFileNames.GetUpperBound(0)
            If rptFileNames(I).ToLower.EndsWith(".xls") Then
                ReDim Preserve sXLFiles(n)
                sXLFiles(n) = rptFileNames(I)
                n += 1
            Else
                ReDim Preserve sOtherFiles(c)
                sOtherFiles(c) = rptFileNames(I)

                c += 1
            End If
        Next

        Dim xlconv As New ucXLConv
        Dim Success As Boolean
        Dim Index As Integer

        ' Adds the extension when it is missing, so the name put back into the list matches the
        ' merged file.
        If sFileName.ToLower.EndsWith(".xls") = False Then sFileName &= ".xls"

        Success = xlconv.MergeXLFiles(sXLFiles, sFileName)

        'update rptfilenames
        rptFileNames = Nothing


        ' VB treats Nothing as equal to String.Empty, so this branch runs only when at least one
        ' non-Excel file was collected. Otherwise the list holds only the merged workbook.
        If sOtherFiles(0) <> String.Empty Then
            ReDim rptFileNames(0)

            For I = 0 To sOtherFiles.GetUpperBound(0)
                ReDim Preserve rptFileNames(I)
                rptFileNames(I) = sOtherFiles(I)
            Next

            Index = rptFileNames.GetUpperBound(0) + 1

            ReDim Preserve rptFileNames(Index)
            rptFileNames(Index) = sFileName
        Else
            ReDim rptFileNames(0)
            rptFileNames(0) = sFileName
        End If

    End Sub

    ''' <summary>
    ''' Does the same split and merge as PrepareXLS for .pdf entries, but the list gets the path
    ''' that MergePDFFiles returns. Errors set the global error fields and the method returns False
    ''' instead of throwing.
    ''' </summary>
    Public Function PreparePDF(ByVal sFileName As String, Optional ByVal AddBookmarks As Boolean = False) As Boolean
        Dim sPDFFiles() As String
        Dim sOtherFiles() As String
        Dim I As Integer

        ' The numeric labels inside this block let Erl record the failing step in gErrorLine.
        Try
            Dim n As Integer = 0
            Dim c As Integer = 0
10:         ReDim sPDFFiles(n)
20:         ReDim sOtherFiles(c)
30:         For I = 0 To rptFileNames.GetUpperBound(0)
40:             If rptFileNames(I).ToLower.EndsWith(".pdf") Then
50:                 ReDim Preserve sPDFFiles(n)
60:                 sPDFFiles(n) = rptFileNames(I)
70:                 n += 1
80:
                Else
90:                 ReDim Preserve sOtherFiles(c)
100:                sOtherFiles(c) = rptFileNames(I)
110:                c += 1
120:
                End If
130:
            Next

            Dim FileName As String
            ' Holds the merged file path returned by MergePDFFiles, not a flag.
            Dim Success As String
            Dim Index As Integer

140:        Dim pdfconv As New clsMarsPDF
            ' Keeps the name as it was passed, before .pdf is appended, for the last argument of
            ' MergePDFFiles.
            FileName = sFileName
150:        If sFileName.ToLower.EndsWith(".pdf") = False Then sFileName &= ".pdf"
160:        Success = pdfconv.MergePDFFiles(sPDFFiles, sFileName, AddBookmarks, FileName)

            'update rptfilenames
170:        rptFileNames = Nothing
180:        If sOtherFiles(0) <> String.Empty Then
190:            ReDim rptFileNames(0)
200:            For I = 0 To sOtherFiles.GetUpperBound(0)
210:                ReDim Preserve rptFileNames(I)
220:                rptFileNames(I) = sOtherFiles(I)
230:
                Next
240:            Index = rptFileNames.GetUpperBound(0) + 1
250:            ReDim Preserve rptFileNames(Index)
260:            rptFileNames(Index) = Success
270:
            Else
280:            ReDim rptFileNames(0)
290:            rptFileNames(0) = Success
300:
            End If
310:        Return True
        Catch ex As Exception
330:        gErrorDesc = ex.Message
340:        gErrorNumber = Err.Number
350:        gErrorSource = Reflection.MethodBase.GetCurrentMethod().Name
360:        gErrorLine = Erl()
370:        gErrorSuggest = "Please check your report to make sure that group values exist"
380:        Return False
        End Try


    End Function

    ''' <summary>
    ''' A shared instance that is created with the class and can be used without making a new one.
    ''' </summary>
    Public Shared oReport As New clsMarsReport
End Class
