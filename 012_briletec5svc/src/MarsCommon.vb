' Shared helpers for the service: SQL quote escaping, delimiter splitting and the path splitting
' built on it, date and time formatting, a per-character XOR transform, reading and writing whole
' text files, starting a command and blocking until it exits, merging HTML pages, and error
' logging. ExtractFileName and GetDirectory rest on FindOccurence and GetDelimitedWord, while
' MergeHTMLFiles and _ErrorHandle write through SaveTextToFile. Many helpers swallow errors and
' return an empty, zero or default value instead of throwing.
Option Strict Off
Option Explicit On


Imports Redemption
Imports System.IO
Module MarsCommon

    ''' <summary>
    ''' Passed as the wait timeout, -1 is the Win32 INFINITE value, so the wait has no time limit.
    ''' </summary>
    Private Const WAIT_INFINITE As Long = -1&
    ''' <summary>
    ''' SYNCHRONIZE is the access right needed to wait on a process handle.
    ''' </summary>
    Private Const SYNCHRONIZE As Integer = &H100000
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As IntPtr) As Integer
    Private Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As IntPtr
    Private Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As IntPtr, ByVal dwMilliseconds As Integer) As Integer

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal, for example
    ''' O'Neil becomes O''Neil; Nothing is returned unchanged.
    ''' </summary>
    Public Function SQLPrepare(ByVal sIn As String) As String
        On Error Resume Next

        If sIn Is Nothing = False Then
            sIn = sIn.Replace("'", "''")
        End If

        Return sIn

    End Function
    ''' <summary>
    ''' Index is 1-based: "a\b\c" with index 2 gives "b"; an index out of range jumps to L0 and the
    ''' function returns Nothing.
    ''' </summary>
    Public Function GetDelimitedWord(ByVal strIn As String, ByVal lngIndex As Long, ByVal chrDelimit As String) As String
        On Error GoTo L0

        Dim sTemp() As String

        sTemp = strIn.Split(chrDelimit)
        Return sTemp(lngIndex - 1)
L0:

    End Function
    ''' <summary>
    ''' Cuts the file name's length off the end, so "C:\a\b.txt" gives "C:\a\" with its trailing
    ''' backslash kept.
    ''' </summary>
    Public Function GetDirectory(ByVal sIn As String) As String
        On Error Resume Next
        Dim sTemp As String

        sTemp = ExtractFileName(sIn)

        Return sIn.Substring(0, sIn.Length - sTemp.Length)

    End Function
    Public Function RemoveNull(ByVal sIn As Object) As Object
        Return sIn & ""
    End Function
    ''' <summary>
    ''' Counts delimiters as the upper bound of the split array: "C:\a\b.txt" gives 2; a Nothing
    ''' input throws and gives 0.
    ''' </summary>
    Public Function FindOccurence(ByVal strIn As String, ByVal Delimiter As String) As Integer
        Dim Temp As Object

        Try
            Temp = strIn.Split(Delimiter)
            Return UBound(Temp)
        Catch
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' The key is the sum of each watchword character code divided by 20, rounded to an integer by
    ''' the Xor; "AB" gives 3.25 + 3.3 = 6.55, so 7. Because XOR undoes itself, this and Encrypt run
    ''' the same transform and need the same watchword.
    ''' </summary>
    Public Function Decrypt(ByVal EncText, ByVal WatchWord)
        Dim PlainText
        Dim Cod
        Dim X
        Dim Crypted

        For X = 1 To Len(WatchWord)
            ' Mid without a length returns the rest of the string, and Asc reads its first
            ' character, so this adds the X-th character.
            Cod = Cod + (Asc(Mid(WatchWord, X)) / 20)
        Next

        For X = 1 To Len(EncText)
            Crypted = Mid(EncText, X, 1)
            PlainText = PlainText & Chr(Asc((Crypted)) Xor Cod)
        Next

        Decrypt = PlainText
    End Function
    ''' <summary>
    ''' Adding one to the separator count picks the last segment; a path with no backslash comes
    ''' back whole.
    ''' </summary>
    Public Function ExtractFileName(ByVal FilePath) As String
        Dim lastOccur As Integer = FindOccurence(FilePath, "\") + 1
        Return GetDelimitedWord(FilePath, lastOccur, "\")

    End Function

    Public Function ConTime(ByVal iTime As DateTime) As String
        ConTime = iTime.ToString("HH:mm:ss")

    End Function
    Public Function ConDate(ByVal iDate As DateTime) As String
        On Error Resume Next
        ConDate = iDate.ToString("yyyy-MM-dd")

    End Function

    Public Function Encrypt(ByVal PlainText, ByVal WatchWord)

        Dim CodeText
        Dim Cod
        Dim X
        Dim Crypted
        For X = 1 To Len(WatchWord)
            Cod = Cod + (Asc(Mid(WatchWord, X)) / 20)
        Next

        For X = 1 To Len(PlainText)
            Crypted = Mid(PlainText, X, 1)
            CodeText = CodeText & Chr(Asc((Crypted)) Xor Cod)
        Next
        Encrypt = CodeText
    End Function
    ''' <summary>
    ''' If the file cannot be opened, the later calls fail silently and an empty string is returned.
    ''' </summary>
    Public Function ReadTextFromFile(ByVal sPath As String) As String
        On Error Resume Next

        Dim fp As StreamReader
        Dim s As String = String.Empty

        fp = File.OpenText(sPath)

        s = fp.ReadToEnd

        fp.Close()

        Return s
    End Function
    Public Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String, Optional ByRef ErrInfo As String = "", Optional ByVal Append As Boolean = False, _
    Optional ByVal addCR As Boolean = True) As Boolean

        Dim bResult As Boolean = False
        Dim objWriter As System.IO.StreamWriter = Nothing
        Try

            ' Text gets a leading line break unless it already starts with one or addCR is False,
            ' so appended entries begin on their own line.
            If strData.StartsWith("" & vbCrLf) = False And strData.StartsWith(Environment.NewLine) = False And addCR = True Then
                strData = "" & vbCrLf & strData
            End If

            objWriter = New System.IO.StreamWriter(FullPath, Append)

            objWriter.Write(strData)

            objWriter.Close()

            bResult = True
        Catch ex As Exception
            ErrInfo = ex.Message
            bResult = False
        Finally
            ' Closes the writer when Write throws before the Close in the Try runs.
            If objWriter IsNot Nothing Then objWriter.Close()
        End Try
        Return bResult
    End Function
    ''' <summary>
    ''' Shell returns the new process ID, which is opened with SYNCHRONIZE so the call blocks until
    ''' that process exits.
    ''' </summary>
    Public Function SuperShell(ByVal sCmd As String)

        On Error Resume Next

        Dim lProcId As Long
        Dim lhWnd As IntPtr
        Dim lResult As Long

        lProcId = Shell(sCmd)
        lhWnd = OpenProcess(SYNCHRONIZE, -1, lProcId)
        lResult = WaitForSingleObject(lhWnd, WAIT_INFINITE)
        lResult = CloseHandle(lhWnd)

    End Function
    ''' <summary>
    ''' Keeps each page's content up to its navigator links, joins the pages in directory order and
    ''' writes them to a new file named from clsMarsData.CreateDataID; sPath needs a trailing
    ''' backslash for that file to land inside the folder.
    ''' </summary>
    Public Function MergeHTMLFiles(ByVal sPath As String)
        Dim idx As Integer
        Dim strResult As String
        Dim FileContent As String
        Dim sFile As String

        For Each sFile In Directory.GetFiles(sPath)
            FileContent = ReadTextFromFile(sFile)

            idx = FileContent.ToLower.IndexOf(">first</a> <", 0) 'remove the navigator controls

            ' Files without the navigator marker are left out of the merge.
            If idx < 0 Then Continue For

            FileContent = FileContent.Substring(0, idx)

            idx = FileContent.Length

            ' Walks back to the "<" that opens the link tag, so a page ending "<td><a
            ' href=x>First</a> <" keeps only up to "<td>".
            Do While idx > 0
                idx -= 1

                If FileContent.Substring(idx, 1) = "<" Then
                    Exit Do
                End If
            Loop

            FileContent = FileContent.Substring(0, idx)

            strResult = strResult & FileContent
        Next

        sPath = sPath & clsMarsData.CreateDataID & ".html"
        SaveTextToFile(strResult, sPath)

        Return sPath

    End Function
    Public Sub _Delay(ByVal nHowMuch As Double)
        ' Seconds to milliseconds: 1.5 becomes 1500.
        Dim nDuration As Long = nHowMuch * 1000

        System.Threading.Thread.Sleep(nDuration)

    End Sub

    Public Function _GetLineNumber(ByVal sIn As String) As Integer
        Try
            With sIn
                Return .Substring(.LastIndexOf(":line") + 5)
            End With
        Catch : End Try
    End Function

    ''' <summary>
    ''' Appends a framed entry to crderror.log and writes it to the Windows event log; an empty
    ''' message writes nothing.
    ''' </summary>
    Public Sub _ErrorHandle(ByVal sMsg As String, ByVal nNumber As Long, ByVal sSource As String, ByVal nLine As Integer, Optional ByVal sSuggest As String = "")
        If sMsg.Length = 0 Then Return

        Dim sError As String
        Dim sPath As String

        sError = "PC Name: " & System.Environment.MachineName & vbCrLf & _
        "Date: " & Date.Now & Environment.NewLine & _
        "Error Description: " & sMsg & Environment.NewLine & _
        "Error Number: " & nNumber & Environment.NewLine & _
        "Error Source: " & sSource & Environment.NewLine & _
        "Line Number: " & nLine

        sError = "-----------------------------------------------------" & Environment.NewLine & _
        sError & Environment.NewLine & _
        "-----------------------------------------------------"

        sPath = System.Reflection.Assembly.GetExecutingAssembly.Location
        ' The log ends up beside the executable only when it is named crdsvc.exe.
        sPath = sPath.Replace("crdsvc.exe", String.Empty)

        sPath &= "crderror.log"

        SaveTextToFile(sError, sPath, , True)

        System.Diagnostics.EventLog.WriteEntry("BRILETEC", sError, EventLogEntryType.Error)

    End Sub
    Public Function ConDateTime(ByVal iDate As DateTime) As String
        ConDateTime = ConDate(iDate) & " " & ConTime(iDate)
    End Function
    ''' <summary>
    ''' Returns the text form of the value, or sDefault when that text is empty, as for Nothing.
    ''' </summary>
    Public Function IsNull(ByVal sIn As Object, Optional ByVal sDefault As Object = "") As Object
        Try
            Dim sTemp As Object
            sTemp = sIn & ""

            If sTemp.length > 0 Then
                Return sTemp
            Else
                Return sDefault
            End If
        Catch
            Return sIn & ""
        End Try

    End Function
End Module
