Partial Public Class ucXLConv

    ''' <summary>
    ''' Each member's integer value is passed unchanged to OpenXLSSaveAs as its output format code.
    ''' </summary>
    Public Enum XLConvertTypes As Integer
        Lotus123_4 = 38
        Lotus123_3 = 15
        Lotus123_1 = 5
        Lotus123_S = 4
        dBaseIV = 11
        dBaseIII = 8
        dBaseII = 7
        DIF = 9
    End Enum

    ''' <summary>
    ''' Returns a two-element array, with the converter's error text at index 0 and its integer
    ''' result code at index 1.
    ''' </summary>
    Public Function ConvertXLFile(ByVal sFile As String, ByVal sOutput As String, ByVal sFormat As XLConvertTypes) As Object()
        Dim ret(1) As Object
        Dim lRet As Integer

        XLConv.Key = "YOUR-XLSCONVERTERX-KEY"
        lRet = XLConv.OpenXLSSaveAs(sFile, 1, sOutput, Convert.ToInt32(sFormat), False)

        ret(0) = XLConv.ErrorString
        ret(1) = lRet

        ' The converter control is left alive so this instance can run another conversion; it is
        ' released with the control itself.

        Return ret
    End Function

    ''' <summary>
    ''' Builds the merge inside the first file itself, then copies that file to sOutputFile. It
    ''' returns True whenever it finishes, and any failure surfaces as an exception.
    ''' </summary>
    Public Function MergeXLFiles(ByVal sFiles() As String, ByVal sOutputFile As String) As Boolean
        Dim oMerge As ExcelMan.clsExcelMan = New ExcelMan.clsExcelMan
        Dim sSheets As String = ""
        Dim i As Integer = 0
        Dim sSaveAs As String = sOutputFile
        Dim sSheet As String
        Dim sNewName As String

        Try
            ' A failed delete is ignored, because the final copy overwrites the output anyway.
            If IO.File.Exists(sOutputFile) = True Then IO.File.Delete(sOutputFile)
        Catch

        End Try

        'We use the first file as the base file
        sOutputFile = sFiles(0)

        For i = 1 To sFiles.GetUpperBound(0)
            ' Empty paths are skipped.
            If sFiles(i).Length > 0 Then
                sSheet = oMerge._GetWorkSheetName(sFiles(i), 1)
                ' The copy keeps the sheet's name, but the default name "Sheet1" is replaced with the
                ' file name minus ".xls", so sheets from different files get different names.
                sNewName = sSheet
                If sSheet = "Sheet1" Then sNewName = MarsCommon.ExtractFileName(sFiles(i)).Replace(".xls", "")

                _CopySheet(sFiles(i), sSheet, sNewName, sOutputFile)
            End If
        Next

        IO.File.Copy(sFiles(0), sSaveAs, True)

        Return True
    End Function

    Private Sub _CopySheet(ByVal sFile As String, ByVal sSheetName As String, ByVal sNewName As String, ByVal sOuputFile As String)
        Dim lRet As Long

        XLConv.Key = "YOUR-XLSCONVERTERX-KEY"
        ' The sheet is placed after the existing sheets under its new name; a failed copy raises
        ' the converter's error, so no merge short of a sheet is passed on.
        lRet = XLConv.CopySheet(sFile, sSheetName, sOuputFile, sNewName, "", "lastlast", 0)
        If lRet <> 0 Then Throw New Exception(XLConv.ErrorString)

    End Sub

    Private Sub ucXLConv_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        XLConv.Key = "YOUR-XLSCONVERTERX-KEY"
    End Sub

End Class
