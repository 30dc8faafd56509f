' General-purpose helpers for the application's forms and data code: the tree-view image list,
' quoting for SQL literals, splitting paths and delimited text, date and time text, reading and
' writing text files, running a hidden command and waiting for it, merging HTML report pages,
' edition limits, turning local paths into UNC paths, and a reversible per-character XOR encoding
' for database values. Most helpers trap errors and return an empty or default value instead of
' throwing. Several helpers build on others here: MergeHTMLFiles reads and writes through
' ReadTextFromFile and SaveTextToFile, _CreateUNC tests write access with SaveTextToFile, and
' _EncryptDBValue and _DecryptDBValue depend on Encrypt and Decrypt deriving the same key.
Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports System.IO
Imports Microsoft.Win32
Imports System.Windows.Forms

Module MarsCommon
    ''' <summary>
    ''' -1 passed as a wait time is read by Win32 as INFINITE (0xFFFFFFFF), so the wait only ends
    ''' when the process exits.
    ''' </summary>
    Private Const WAIT_INFINITE As Long = -1&
    ''' <summary>
    ''' The SYNCHRONIZE access right is what allows WaitForSingleObject to wait on the handle
    ''' returned by OpenProcess.
    ''' </summary>
    Private Const SYNCHRONIZE As Integer = &H100000

    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As IntPtr) As Integer
    Private Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As IntPtr
    Private Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As IntPtr, ByVal dwMilliseconds As Integer) As Integer

    
    ''' <summary>
    ''' Images are indexed in the order they are added, so home is index 0 and box_new_bw is index
    ''' 15. Inserting or moving an entry shifts the index of every image after it. If any resource
    ''' fails to load, the caller gets Nothing instead of an exception.
    ''' </summary>
    Public Function InitImages() As ImageList
        Try
            Dim imgList As New ImageList

            imgList.ImageSize = New Size(16, 16)
            imgList.ColorDepth = ColorDepth.Depth32Bit
            imgList.TransparentColor = Color.Transparent

            With imgList.Images
                .Add(My.Resources.home)
                .Add(My.Resources.folder_closed)
                .Add(My.Resources.folder)
                .Add(My.Resources.box_closed)
                .Add(My.Resources.box)
                .Add(My.Resources.folder_cubes)
                .Add(My.Resources.document_chart)
                .Add(My.Resources.document_gear)
                .Add(My.Resources.folder_closed1)
                .Add(My.Resources.box_closed_bw)
                .Add(My.Resources.box_bw)
                .Add(My.Resources.document_pulse)
                .Add(My.Resources.document_attachment)
                .Add(My.Resources.document_atoms)
                .Add(My.Resources.box_new)
                .Add(My.Resources.box_new_bw)

            End With

            Return imgList
        Catch
            Return Nothing
        End Try
    End Function
    
    <System.Diagnostics.DebuggerStepThrough()> Public Function SQLPrepare(ByVal sIn As Object) As String
        On Error Resume Next

        If sIn Is Nothing Then sIn = String.Empty
        ' Doubling each single quote keeps a value inside a quoted SQL literal, so O'Brien becomes
        ' O''Brien; Nothing becomes an empty string.
        Return sIn.Replace("'", "''")
    End Function
    ''' <summary>
    ''' Where the FROM keyword of a query starts: the whole word, in any case, so a column whose name
    ''' contains "from" is passed over. 0 when there is none.
    ''' </summary>
    Public Function FromKeywordIndex(ByVal SQL As String) As Integer
        ' Example: for "SELECT fromdate FROM t", the \b boundaries reject "fromdate", so the
        ' result is 16.
        Return System.Text.RegularExpressions.Regex.Match(SQL, "\bfrom\b", System.Text.RegularExpressions.RegexOptions.IgnoreCase).Index
    End Function
    ''' <summary>
    ''' The order number for a report added to a package list: one more than the highest "n:" prefix
    ''' in it, so a removed report's number is not given twice.
    ''' </summary>
    Public Function NextOrderID(ByVal lsvReports As ListView) As Int32
        ' The count is part of the result too, so items without a numeric prefix still push the
        ' number up: with items "1:A" and "3:B" the result is 4, with the single item "X" it is 2,
        ' and with an empty list it is 1.
        Dim nMax As Int32 = 0
        Dim n As Int32

        For Each oItem As ListViewItem In lsvReports.Items
            If Int32.TryParse(oItem.Text.Split(":")(0), n) AndAlso n > nMax Then nMax = n
        Next

        Return Math.Max(nMax, lsvReports.Items.Count) + 1
    End Function
    Function GetDelimitedWord(ByVal strIn As String, _
        ByVal lngIndex As Int64, _
        ByVal chrDelimit As String) As String
        'retrieves the x-occurence of a word found between the defined delimitor
        'ie. the third word from the string "c:\program files\apache group\apache.app"
        'when lngIndex=3 and chrDelimit = "\"

        Dim Arr As Object
        On Error GoTo ErrHandler

        ' CChar keeps only the first character of chrDelimit.
        Arr = strIn.Split(CChar(chrDelimit))

        ' lngIndex is 1-based; 0 or a value past the last word raises an error, which is handled
        ' by returning an empty string.
        Return Arr(lngIndex - 1)
ErrHandler:
        Return ""
    End Function
    Function GetDirectory(ByVal sIn As String) As String
        On Error Resume Next

        Dim sTmp As String, sFile As String

        sFile = ExtractFileName(sIn)

        'basically return path without filename

        sTmp = sIn.Substring(0, sIn.Length - sFile.Length)

        If sTmp Is Nothing Then sTmp = ""

        Return sTmp
    End Function

    <System.Diagnostics.DebuggerStepThrough()> Public Sub AppStatus(ByVal Busy As Boolean)
        On Error Resume Next
        Dim oFrm As Form

        ' The loops over oWindow and oMain.MdiChildren set the same application-wide
        ' Cursor.Current again. With On Error Resume Next, a missing window collection is skipped
        ' rather than raising an error.
        If Busy = True Then
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            For Each oFrm In oWindow
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Next

            For Each oFrm In oMain.MdiChildren
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Next

        Else

            System.Windows.Forms.Cursor.Current = Cursors.Default

            For Each oFrm In oWindow
                System.Windows.Forms.Cursor.Current = Cursors.Default
            Next

            For Each oFrm In oMain.MdiChildren
                System.Windows.Forms.Cursor.Current = Cursors.Default
            Next
        End If
    End Sub
    <System.Diagnostics.DebuggerStepThrough()> Public Function IsNull(ByVal sIn As Object, Optional ByVal sDefault As Object = "") As Object
        Try
            Dim sValue As Object

            ' Concatenating with "" turns Nothing into "" and other values into text. For example,
            ' IsNull(Nothing, "n/a") gives "n/a" and IsNull(5) gives "5".
            sValue = sIn & ""

            If sValue.length > 0 Then
                Return sValue
            Else
                Return sDefault
            End If
        Catch
            Return sIn & ""
        End Try
    End Function
    Function FindOccurence(ByVal strIn As String, _
        ByVal Delimiter As String) As Integer

        'finds the number of occurences of a character in a string
        'the separator is defined as Delimiter

        Dim lOccur As Integer
        Dim Arr() As Object

        Try
            Arr = strIn.Split(CChar(Delimiter))

            ' The count of delimiters equals the upper bound of the split array: "a,b,c" with ","
            ' gives 2 and "" gives 0. A Nothing string throws and also yields 0.
            lOccur = UBound(Arr)
        Catch
            lOccur = 0
        End Try
        Return lOccur
    End Function
    
    Function Decrypt(ByVal EncText As String, _
    ByVal WatchWord As String) As String
        Dim KeyVal As Object
        Dim X As Object
        Dim y As String
        Dim TmpResult As String

        ' The key is the sum of each character code divided by 20, because Mid without a length
        ' starts at X and Asc reads its first character. For "AB", 65/20 + 66/20 = 6.55, which
        ' rounds to 7 when XORed, so "A" (65) becomes "F" (70).
        For X = 1 To Len(WatchWord)
            KeyVal = KeyVal + (Asc(Mid(WatchWord, X)) / 20)
        Next X

        For X = 1 To Len(EncText)
            y = Mid(EncText, X, 1)
            ' Decrypt uses the same key derivation as Encrypt, and XOR with the same key twice
            ' returns the original code. TmpResult starts as Nothing, so an empty input returns
            ' Nothing.
            TmpResult = TmpResult & Chr(Asc(y) Xor KeyVal)
        Next X
        Decrypt = TmpResult
    End Function

    <System.Diagnostics.DebuggerStepThrough()> Function ExtractFileName(ByVal FilePath As String) As String
        Return IO.Path.GetFileName(FilePath)
    End Function

    <System.Diagnostics.DebuggerStepThrough()> Function ConDateTime(ByVal iDate As Date) As String
        ' Produces sortable 24-hour text in the form yyyy-MM-dd HH:mm:ss.
        Return ConDate(iDate) & " " & ConTime(iDate)
    End Function

    <System.Diagnostics.DebuggerStepThrough()> Function ConTime(ByVal iTime As Date) As String
        Try
            Return iTime.ToString("HH:mm:ss")
        Catch
            Return String.Empty
        End Try
    End Function
    <System.Diagnostics.DebuggerStepThrough()> Function ConDate(ByVal iDate As Date) As String
        On Error Resume Next

        Return iDate.ToString("yyyy-MM-dd")
    End Function
    Function Encrypt(ByVal PlainText As String, ByVal WatchWord As String) As String
        Dim KeyVal As Object
        Dim Y As Object
        Dim X As String
        Dim TmpResult As String = ""

        For Y = 1 To Len(WatchWord)
            KeyVal = KeyVal + (Asc(Mid(WatchWord, Y)) / 20)
        Next Y

        For Y = 1 To Len(PlainText)
            X = Mid(PlainText, Y, 1)
            TmpResult = TmpResult & Chr(Asc(X) Xor KeyVal)
        Next Y

        Encrypt = TmpResult
    End Function
    Function ReadTextFromFile(ByVal sPath As String) As String
        On Error Resume Next

        Dim FFile As StreamReader

        ' The result is set before opening the file, so a missing or unreadable file returns an
        ' empty string; later failing steps are skipped by Resume Next.
        ReadTextFromFile = String.Empty

        FFile = IO.File.OpenText(sPath)

        ReadTextFromFile = FFile.ReadToEnd()

        FFile.Close()
    End Function
    Function SaveTextToFile(ByVal strData As String,
        ByVal FullPath As String,
        Optional ByRef ErrInfo As String = "",
        Optional ByVal Append As Boolean = False,
        Optional ByVal addCR As Boolean = True) As Boolean
        Dim bAns As Boolean = False

        Dim objReader As System.IO.StreamWriter = Nothing

        Try
            ' A leading CRLF is added unless addCR is False or the text already starts with a line
            ' break, so each appended write starts on a new line.
            If Not strData.StartsWith(vbCrLf) And Not strData.StartsWith(Environment.NewLine) And addCR = True Then strData = vbCrLf & strData

            ' With Append False, any existing file is overwritten.
            objReader = New System.IO.StreamWriter(FullPath, Append)

            objReader.Write(strData)
            objReader.Close()
            bAns = True
        Catch ex As Exception
            ' Failures are reported through ErrInfo and a False result instead of being thrown.
            ErrInfo = ex.Message
            bAns = False
        Finally
            If objReader IsNot Nothing Then objReader.Close()
        End Try

        Return bAns
    End Function
    Sub SuperShell(ByVal sCmd As String)
        On Error Resume Next

        Cursor.Current = Cursors.WaitCursor

        Dim lPID As Long
        Dim lHnd As IntPtr

        ' Shell starts the command hidden and returns its process ID without waiting. The timeout
        ' argument only applies when Shell waits, so the blocking is done by the handle wait
        ' below.
        lPID = Shell(sCmd, AppWinStyle.Hide, False, WAIT_INFINITE)
        lHnd = OpenProcess(SYNCHRONIZE, WAIT_INFINITE, lPID)
        ' Blocks the calling thread, including the UI if called from a form, until the process
        ' exits.
        WaitForSingleObject(lHnd, WAIT_INFINITE)
        CloseHandle(lHnd)

        Cursor.Current = Cursors.Default
    End Sub
    
    Function MergeHTMLFiles(ByVal sPath As String) As String
        Dim clsM As New clsMarsData
        Dim FinalText As String
        Dim Temp As String, I As Integer

        For Each sFile As String In Directory.GetFiles(sPath)
            Temp = ReadTextFromFile(sFile)

            ' Each page is cut just before its link whose text is "first". The backward walk then
            ' also drops that link's opening "<a ...>" tag. Example: "...<p>x<a href=y>First</a>
            ' <..." keeps "...<p>x". Files without this marker are skipped.
            I = Temp.ToLower.IndexOf(">first</a> <", 0)

            If I < 0 Then Continue For

            Temp = Temp.Substring(0, I)

            I = Temp.Length

            While I > 0
                I -= 1

                If Temp.Substring(I, 1) = "<" Then Exit While
            End While

            Temp = Temp.Substring(0, I)

            FinalText += Temp
        Next

        ' The generated name is appended directly to sPath, so sPath must end with a separator for
        ' the merged file to land inside that folder.
        sPath += clsMarsData.CreateDataID("", "") & ".html"

        SaveTextToFile(FinalText, sPath)

        Return sPath
    End Function

    Function _CheckScheduleCount() As Boolean
        Dim SQL As String
        Dim Rs As ADODB.Recordset
        Dim oData As New clsMarsData

        ' Business and higher editions have no schedule limit.
        If gnEdition >= Editions.Business Then Return True

        SQL = "SELECT COUNT(*) FROM ReportAttr WHERE Status =1"

        Rs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            Dim nCount As Integer = Rs.Fields(0).Value

            ' Example: with nMax at 5 and five schedules of status 1, the user is warned and False
            ' is returned. If the count cannot be read, True is returned.
            If nCount >= nMax Then
                MessageBox.Show("You have now reached the maximum number of schedules allowed in a " & _
                gsEdition & " edition.", Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Warning)

                Return False
            Else
                Return True
            End If


        Catch ex As Exception
            Return True
        End Try
    End Function

    Public Sub _NeedUpgrade(ByVal oEdition As gEdition)
        Dim oRes As DialogResult

        oRes = MessageBox.Show("The feature you are trying to access is not available in this edition of BRILETEC. You need to upgrade to " & oEdition.ToString & " Edition. Would you like to view your upgrade options now?", _
                Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If oRes = DialogResult.Yes Then
            Process.Start("http://www.vendor.example/purchase.htm")
        End If

    End Sub

    Function _GetLineNumber(ByVal sIn As String) As Integer
        Try
            Return sIn.Substring(sIn.LastIndexOf(":line") + 5)
        Catch
            Return 0
        End Try

    End Function

    Public Function _CreateUNC(ByVal sPath As String) As String
        Try
            Dim bDoNotUNC As Boolean = False

            Dim newPath As String = ""

            Try
                ' The DoNotUNC registry value stops the second resolver and the
                ' administrative-share fallback. An unreadable value counts as False.
                bDoNotUNC = Convert.ToBoolean(Convert.ToInt32(clsMarsUI.MainUI.ReadRegistry("DoNotUNC", 0, False, "")))
            Catch : bDoNotUNC = False
            End Try

            Try
                Dim oUnc As New GetUNC.clsUNC

                newPath = oUnc.GetUncFullPathFromMappedDrive(sPath)
            Catch ex As Exception
                newPath = sPath
            End Try

            ' Only a path that the mapped-drive lookup left unchanged and that is not already UNC
            ' goes on to the other methods.
            If newPath.ToLower = sPath.ToLower And Not sPath.StartsWith("\\") Then

                If bDoNotUNC = False Then
                    Dim oUnc As New ResolveToUNC.clsUNCName

                    newPath = oUnc.GetUncName(newPath)

                    If newPath.ToLower = sPath.ToLower And Not newPath.StartsWith("\\") Then
                        'use the administrative share
                        Dim drive As String
                        Dim root As String
                        Dim parentPath As String

                        parentPath = newPath

                        ' Builds the administrative share from the drive letter, so "D:\Reports"
                        ' becomes "\\MACHINE\D$\Reports". A path without a colon throws, and the
                        ' original path is returned.
                        drive = parentPath.Split(":")(0) & "$"

                        root = Environment.MachineName
                        root = parentPath.Split(":")(1)

                        newPath = "\\" & Environment.MachineName & "\" & drive & root
                    End If
                Else
                    Return newPath
                End If
            End If


            ' An existing folder is used only if a test file can be written and deleted there.
            ' Otherwise the original path is returned. A path that is not an existing folder is
            ' returned converted, without this test.
            If System.IO.Directory.Exists(newPath) = True Then
                'make sure that we have write access
                If SaveTextToFile("test", newPath & "\_crdtest.log", "", False, False) = True Then
                    File.Delete(newPath & "\_crdtest.log")
                    Return newPath
                Else
                    Return sPath
                End If
            Else
                Return newPath
            End If
        Catch ex As Exception
            Return sPath
        End Try
    End Function

    ''' <summary>
    ''' Uses a fixed key word, which _DecryptDBValue must use as well for stored values to read
    ''' back.
    ''' </summary>
    Public Function _EncryptDBValue(ByVal sValue As String) As String
        Dim encValue As String

        encValue = Encrypt(sValue, "preovitriolic")

        If encValue Is Nothing Then
            Return String.Empty
        Else
            Return encValue
        End If
    End Function

    <System.Diagnostics.DebuggerStepThrough()> Public Function _DecryptDBValue(ByVal sValue As String) As String
        Dim decValue As String

        decValue = Decrypt(sValue, "preovitriolic")

        ' Decrypt returns Nothing for an empty input, so this check maps it to an empty string.
        If decValue Is Nothing Then
            Return String.Empty
        Else
            Return decValue
        End If
    End Function
End Module
