Imports System.IO
Imports Microsoft.Win32

''' <summary>
''' Shared helpers for the service: timed sleeps, error logging to a file and the Windows event log,
''' string and date formatting for SQL, path splitting, text file reading and writing, a blocking
''' shell launch and an HTML merge. The path helpers build on each other: ExtractFileName uses
''' FindOccurence and GetDelimitedWord, and GetDirectory uses ExtractFileName. _ErrorHandle writes
''' through SaveTextToFile in append mode. Nothing here keeps state between calls beyond the
''' constants.
''' </summary>
Module MarsCommon
#Region "Public"
#Region "Delay"
    ''' <summary>
    ''' Takes seconds, not milliseconds, so 1.5 becomes 1500 ms before the sleep blocks the calling
    ''' thread.
    ''' </summary>
    Public Sub _Delay(ByVal nHowMuch As Double)
        Dim nMS As Long = nHowMuch * 1000

        System.Threading.Thread.Sleep(nMS)
    End Sub
#End Region

#Region "Error Handling"
    Public Sub _ErrorHandle(ByVal sMsg As String, ByVal nNumber As Long, ByVal sSource As String, ByVal nLine As Integer, Optional ByVal sSuggest As String = "")
        Dim retMsg As String

        ' An empty message logs nothing at all, neither to the file nor to the event log.
        If sMsg.Length = 0 Then Exit Sub

        retMsg = "PC Name: " & Environment.MachineName & ControlChars.CrLf & _
        "Date: " & Date.Now & Environment.NewLine & _
        "Error Description: " & sMsg & Environment.NewLine & _
        "Error Number: " & nNumber & Environment.NewLine & _
        "Error Source: " & sSource & Environment.NewLine & _
        "Line Number: " & nLine

        retMsg = "-----------------------------------------------------" & Environment.NewLine & _
        retMsg & Environment.NewLine & "-----------------------------------------------------"

        ' The log sits beside the running executable: stripping the executable's name from the
        ' assembly path leaves the folder with its trailing backslash, and crderror.log is then
        ' added.
        Dim ErrLogPath As String = System.Reflection.Assembly.GetExecutingAssembly.Location

        ErrLogPath = ErrLogPath.Replace("briletec5svc.exe", String.Empty)

        ErrLogPath = ErrLogPath & "crderror.log"

        ' Appends to the log, and the leading line break that SaveTextToFile adds puts each block
        ' on its own line.
        SaveTextToFile(retMsg, ErrLogPath, "", True, True)

        ' The same block also goes to the Windows event log under the source GALSAZO.
        EventLog.WriteEntry("GALSAZO", retMsg, EventLogEntryType.Error)
    End Sub

    Public Function _GetLineNumber(ByVal sIn As String) As Integer
        Try
            'Get the numeric portion of the message
            Return CType(sIn.Substring(sIn.LastIndexOf(":line") + 5), Integer)
        Catch
            Return 0
        End Try
    End Function
#End Region

#Region "API"
    ''' <summary>
    ''' These Win32 calls are private, and only SuperShell uses them, to wait for a process it has
    ''' launched.
    ''' </summary>
    Private Declare Function CloseHandle Lib "kernel32" (ByVal hObject As IntPtr) As Integer
    Private Declare Function OpenProcess Lib "kernel32" (ByVal dwDesiredAccess As Integer, ByVal bInheritHandle As Integer, ByVal dwProcessId As Integer) As IntPtr
    Private Declare Function WaitForSingleObject Lib "kernel32" (ByVal hHandle As IntPtr, ByVal dwMilliseconds As Integer) As Integer
    ''' <summary>
    ''' SYNCHRONIZE is the access right a handle needs before WaitForSingleObject can wait on it;
    ''' WAIT_INFINITE makes that wait never time out.
    ''' </summary>
    Private Const SYNCHRONIZE As Integer = &H100000
    Private Const WAIT_INFINITE As Long = -1&
#End Region

#Region "Data"
#Region "Conversion"
    ''' <summary>
    ''' Concatenating with an empty string turns Nothing into "" and returns any other value as
    ''' text.
    ''' </summary>
    Public Function RemoveNull(ByVal sIn)
        RemoveNull = sIn & ""
    End Function
    Public Function ConDate(ByVal iDate As Date) As String
        On Error Resume Next

        Return iDate.ToString("yyyy-MM-dd")
    End Function

    Public Function ConTime(ByVal iTime As Date) As String
        Return iTime.ToString("HH:mm:ss")
    End Function

    Public Function ConDateTime(ByVal iDate As Date) As String
        Return ConDate(iDate) & " " & ConTime(iDate)
    End Function

    ''' <summary>
    ''' Returns sIn as text when it has any characters, otherwise sDefault; Nothing counts as empty.
    ''' </summary>
    Public Function IsNull(ByVal sIn As Object, Optional ByVal sDefault As Object = "") As Object
        Try
            Dim sTemp As Object = sIn & ""

            If sTemp.length > 0 Then
                Return sTemp
            Else
                Return sDefault
            End If
        Catch
            Return sIn & ""
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Doubles each single quote so the text can sit inside a quoted SQL literal, e.g. it's becomes
    ''' it''s. An empty input leaves before any assignment, so the result is Nothing.
    ''' </summary>
    Public Function SQLPrepare(ByVal sIn As String) As String
        On Error Resume Next

        If sIn = "" Then Exit Function

        SQLPrepare = sIn

        SQLPrepare = sIn.Replace("'", "''")

    End Function
#End Region



    ''' <summary>
    ''' lngIndex is 1-based, so "a\b\c" with index 2 gives "b"; an index past the last word or below
    ''' 1 jumps to L0 and returns "".
    ''' </summary>
    Public Function GetDelimitedWord(ByVal strIn As String, ByVal lngIndex As Long, ByVal chrDelimit As String) As String
        Dim arr As Object

        On Error GoTo L0

        arr = strIn.Split(CChar(chrDelimit))

        Return arr(lngIndex - 1)

L0:
        Return ""
    End Function

    ''' <summary>
    ''' Removes the file name from the end of the path, so "C:\dir\file.txt" gives "C:\dir\".
    ''' </summary>
    Public Function GetDirectory(ByVal sIn As String) As String
        Dim s As String
        On Error Resume Next


        s = ExtractFileName(sIn)
        Return sIn.Substring(0, sIn.Length - s.Length)
    End Function

    ''' <summary>
    ''' Returns the number of delimiters, because a split yields one more piece than there are
    ''' delimiters: "a\b\c" gives 2.
    ''' </summary>
    Public Function FindOccurence(ByVal strIn As String, ByVal Delimiter As String) As Integer
        Dim arr
        Try
            arr = strIn.Split(CChar(Delimiter))
            Return UBound(arr)
        Catch
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Every character is Xor-ed with one key value, the sum of the watch word's character codes
    ''' each divided by 20. Encrypt does the same operation, so with the same watch word either
    ''' function undoes the other.
    ''' </summary>
    Public Function Decrypt(ByVal EncText, ByVal WatchWord) As Object
        Dim DecodedText, c, X, v, t

        For v = 1 To Len(WatchWord)
            X = X + (Asc(Mid(WatchWord, v)) / 20)
        Next

        For v = 1 To Len(EncText) ' Loop over all characters in string.
            c = Mid(EncText, v, 1) ' Get a character.
            DecodedText = DecodedText & Chr(Asc(c) Xor X) ' logically xor character with the char in X
        Next
        Decrypt = DecodedText
    End Function

    ''' <summary>
    ''' Same Xor as Decrypt; applying it twice with the same watch word returns the original text.
    ''' </summary>
    Public Function Encrypt(ByVal PlainText, ByVal WatchWord) As Object
        Dim EncodedText, c, X, v, t

        For v = 1 To Len(WatchWord)
            X = X + (Asc(Mid(WatchWord, v)) / 20)
        Next

        For v = 1 To Len(PlainText) ' Loop over all characters in string.
            c = Mid(PlainText, v, 1) ' Get a character.
            EncodedText = EncodedText & Chr(Asc(c) Xor X) ' logically xor character with the char in X
        Next
        Encrypt = EncodedText
    End Function

    ''' <summary>
    ''' Counts the backslashes and adds one to get the 1-based index of the last piece:
    ''' "C:\dir\file.txt" has 2 slashes, so piece 3, "file.txt", is returned. A path with no
    ''' backslash comes back whole.
    ''' </summary>
    Public Function ExtractFileName(ByVal FilePath) As String
        '//get the file name
        Dim lastslash As Integer

        lastslash = FindOccurence(FilePath, "\") + 1

        Return GetDelimitedWord(FilePath, lastslash, "\")
    End Function

    ''' <summary>
    ''' All errors are skipped, so a missing or unreadable file returns an empty string instead of throwing.
    ''' </summary>
    Public Function ReadTextFromFile(ByVal sPath As String) As String
        On Error Resume Next

        Dim sr As StreamReader
        ReadTextFromFile = String.Empty
        sr = File.OpenText(sPath)

        ReadTextFromFile = sr.ReadToEnd

        sr.Close()
    End Function

    ''' <summary>
    ''' Returns True when the write completes and False on any exception.
    ''' </summary>
    Public Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String, _
    Optional ByRef ErrInfo As String = "", Optional ByVal Append As Boolean = False, Optional ByVal addCR As Boolean = True) As Boolean
        Dim bAns As Boolean = False
        Dim fsOut As StreamWriter = Nothing

        Try
            ' With addCR set, a line break is put in front unless the text already starts with
            ' one; the error log relies on this to separate its entries.
            If Not strData.StartsWith(vbCrLf) And Not strData.StartsWith(Environment.NewLine) And addCR = True Then strData = vbCrLf & strData

            ' With Append False the file's contents are replaced; with True the text is added to
            ' the end, and the file is created if it does not exist.
            fsOut = New StreamWriter(FullPath, Append)
            fsOut.Write(strData)
            fsOut.Close()

            bAns = True
        Catch ex As Exception
            ErrInfo = ex.Message
            bAns = False
        Finally
            If fsOut IsNot Nothing Then fsOut.Close()
        End Try

        Return bAns
    End Function

    ''' <summary>
    ''' Starts the command and blocks until that process ends, by opening a synchronize handle on
    ''' its process id and waiting on it; errors are ignored.
    ''' </summary>
    Public Function SuperShell(ByVal sCmd As String)
        On Error Resume Next
        Dim lRet As IntPtr
        Dim lPId As Long
        lPId = Shell(sCmd)
        lRet = OpenProcess(SYNCHRONIZE, -1, lPId)
        WaitForSingleObject(lRet, WAIT_INFINITE)
        CloseHandle(lRet)
    End Function

    ''' <summary>
    ''' Joins every file in the folder. From each file it keeps only the text before the
    ''' "&gt;first&lt;/a&gt; &lt;" marker, cut back further to the last "&lt;" before that marker.
    ''' It saves the result in the same folder under a new id-named .html file and returns that
    ''' file's path.
    ''' </summary>
    Public Function MergeHTMLFiles(ByVal sPath As String)
        Dim lines As String
        Dim sStart As Integer
        Dim sLine As String

        For Each file As String In IO.Directory.GetFiles(sPath)
            Dim sLen As Integer

            sLine = ReadTextFromFile(file)

            sStart = sLine.ToLower.IndexOf(">first</a> <", 0)

            If sStart < 0 Then Continue For

            sLine = sLine.Substring(0, sStart)

            sLen = sLine.Length

            ' Walks backward from the end of the cut text until it finds "<", so the tag that
            ' opened the marker's link is dropped as well.
            While sLen > 0
                sLen -= 1

                If sLine.Substring(sLen, 1) = "<" Then Exit While

            End While

            sLine = sLine.Substring(0, sLen)

            lines &= sLine
        Next

        ' sPath must end with a path separator for the new file to land inside the folder.
        sPath &= clsMarsData.CreateDataID() & ".html"

        SaveTextToFile(lines, sPath)

        Return sPath
    End Function
#End Region
End Module
