' Keeps copies of report output as snapshots and replays them later. The CreateSnapshot overloads
' copy files into the snapshot folder, tag each name with a braced ID and record it in
' SnapshotsAttr. _ClearSnapshots removes report snapshots older than their keep period. The
' ExecuteSnapshot overloads strip the tag, copy the file into the temp folder under its original
' name and have clsMarsReport run the schedule with it.
Imports System.IO
Public Class clsMarsSnapshots
    Private oData As New clsMarsData


    ''' <summary>
    ''' Registry folder defaulting to the application path plus Snapshots. The trailing backslash is
    ''' added so a file name can be appended, so C:\App\Snapshots becomes C:\App\Snapshots\.
    ''' </summary>
    Public Shared ReadOnly Property m_SnapShotsPath() As String
        Get
            Dim sPath As String

            sPath = clsMarsUI.MainUI.ReadRegistry("SnapshotsPath", sAppPath & "Snapshots")

            If sPath.EndsWith("\") = False Then sPath &= "\"

            Return sPath
        End Get
    End Property


    ''' <summary>
    ''' One tagID per call is written as ExecID on every row, grouping one run's files. If
    ''' IsDuplicate reports False for the package in ReportSnapshots, nothing is copied and True is
    ''' returned.
    ''' </summary>
    Public Shared Function CreateSnapshot(ByVal nPackID As Integer, ByVal sFiles() As String) As Boolean

        Dim sCols As String = "AttrID,PackID,SnapPath,DateCreated,ExecID"
        Dim sVals As String
        Dim sPath As String
        Dim SQL As String
        Dim nDot As Integer
        Dim sFile As String
        Dim sTagID As String
        Dim sNewName As String

        'tell me if the package exists in the libray
        Dim tagID As String = clsMarsData.CreateDataID

        'is package dbit?
        If clsMarsData.IsDuplicate("ReportSnapshots", "PackID", _
        nPackID) = False Then Return True

        Try
            For Each s As String In sFiles
                If s.Length = 0 Then Continue For

                ' Reset each pass because the file name is appended below.
                sPath = m_SnapShotsPath

                If Directory.Exists(sPath) = False Then _
                Directory.CreateDirectory(sPath)

                sTagID = "{" & clsMarsData.CreateDataID & "}"

                sNewName = ExtractFileName(s)

                nDot = sNewName.IndexOf(".")

                ' The tag goes before the first dot: Sales.pdf becomes Sales{id}.pdf, and a.b.pdf
                ' becomes a{id}.b.pdf. With no dot, IndexOf gives -1, Insert throws, and the Catch
                ' shows the message and returns False.
                sNewName = sNewName.Insert(nDot, sTagID)

                sPath &= sNewName

                File.Copy(s, sPath)

                sVals = clsMarsData.CreateDataID & "," & _
                    nPackID & ",'" & _
                    SQLPrepare(sPath) & "','" & ConDateTime(Date.Now) & "'," & _
                    tagID

                SQL = "INSERT INTO SnapshotsAttr (" & sCols & ") VALUES (" & sVals & ")"

                clsMarsData.WriteData(SQL)
            Next
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try


    End Function
    Public Shared Function CreateSnapshot(ByVal nReportID As Integer, ByVal sPath As String, Optional ByVal HTMLPath As String = "") As Boolean

        Dim sCols As String = "AttrID,ReportID,SnapPath,DateCreated"
        Dim sVals As String
        Dim sPath2 As String
        Dim SQL As String
        Dim nDot As Integer
        Dim sFile As String
        Dim sTagID As String = "{" & clsMarsData.CreateDataID & "}"
        Dim sNewName As String

        'tell me if the package exists in the libray


        'is package dbit?
        If clsMarsData.IsDuplicate("ReportSnapshots", "ReportID", _
        nReportID) = False Then Return True

        Try
            sPath2 = m_SnapShotsPath

            If Directory.Exists(sPath2) = False Then _
            Directory.CreateDirectory(sPath2)

            sNewName = ExtractFileName(sPath)

            nDot = sNewName.IndexOf(".")

            sNewName = sNewName.Insert(nDot, sTagID)

            sPath2 &= sNewName

            File.Copy(sPath, sPath2)

            If HTMLPath.Length > 0 Then
                Dim objs() As String = Directory.GetFiles(HTMLPath)

                For Each s As String In objs
                    ' Non-.htm files in the HTML folder are copied beside the snapshot,
                    ' overwriting any of the same name. The check is case-sensitive, so .HTM and
                    ' .html files are copied too.
                    If Not s.EndsWith(".htm") Then
                        File.Copy(s, getDirectory(sPath2) & ExtractFileName(s), True)
                    End If
                Next
            End If

            sVals = clsMarsData.CreateDataID & "," & _
                nReportID & ",'" & _
                SQLPrepare(sPath2) & "','" & _
                ConDateTime(Date.Now) & "'"

            SQL = "INSERT INTO SnapshotsAttr (" & sCols & ") VALUES (" & sVals & ")"

            Return clsMarsData.WriteData(SQL)

        Catch ex As Exception
            Return False
        End Try


    End Function

    Public Sub _ClearSnapshots()
        Dim lastRun As Date
        Dim numDiff As Integer
        Dim keepSnap As Integer
        Dim reportID As Integer
        Dim attrID As Integer
        Dim snapPath As String

        Dim oRess As ADODB.Recordset
        Dim SQL As String
        Dim sVals As String
        Dim sCols As String

        Dim delim As String

        If gConType = "DAT" Then
            delim = "'d'"
        Else
            delim = "d"
        End If

        SQL = "SELECT * FROM ReportSnapshots " & _
        "r INNER JOIN SnapshotsAttr s ON r.ReportID = s.ReportID"

        oRess = clsMarsData.GetData(SQL)

        Try

            Do While oRess.EOF = False
                keepSnap = oRess("keepsnap").Value
                reportID = oRess("reportid").Value
                snapPath = oRess("snappath").Value
                lastRun = oRess("datecreated").Value
                attrID = oRess("attrid").Value

                ' Counts calendar days from date parts only. A snapshot made yesterday at 23:59
                ' and checked today at 00:01 gives 1, so keepsnap 1 deletes it, and keepsnap 0
                ' deletes snapshots on the same day.
                numDiff = DateDiff(DateInterval.Day, lastRun.Date, Date.Now.Date)

                If numDiff >= keepSnap Then

                    SQL = "DELETE FROM SnapShotsAttr WHERE AttrID =" & attrID

                    clsMarsData.WriteData(SQL, True)

                    ' A failed file delete is ignored; the row is already removed.
                    Try
                        System.IO.File.Delete(snapPath)
                    Catch
                    End Try
                End If

                oRess.MoveNext()
            Loop

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, "clsMarsSnapshots._ClearSnapshots", _GetLineNumber(ex.StackTrace))
        Finally
            If oRess IsNot Nothing Then oRess.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Collects untagged temp copies in oReport and runs the package schedule with them. A failure
    ''' is reported from the global gError fields. Without a Catch here, file errors reach the
    ''' caller.
    ''' </summary>
    Public Sub ExecuteSnapshot(ByVal packid As Integer, ByVal files() As String)
        Dim x, p As Integer
        Dim s As String
        Dim sPack As String
        Dim Success As Boolean
        Dim oSched As clsMarsReport
        Dim oUI As New clsMarsUI
        Dim oReport() As String
        Dim newName As String
        Dim tempDir As String

        x = 0

        ReDim Preserve oReport(x)

        For Each s In files

            p = s.IndexOf("{")

            Dim l = s.IndexOf("}")

            ReDim Preserve oReport(x)

            ' For Sales{id}.pdf, Substring from { up to } gives {id, and } is added back; removing
            ' that text gives Sales.pdf.
            Dim path = s.Substring(p, l - p) & "}"
            Dim fileName = s.Replace(path, String.Empty)
            tempDir = oUI.ReadRegistry("TempFolder", sAppPath & "Output\")

            If tempDir.EndsWith("\") = False Then tempDir &= "\"

            fileName = ExtractFileName(fileName)

            ' File.Copy does not overwrite, so a leftover copy is deleted first.
            If File.Exists(tempDir & fileName) Then
                File.Delete(tempDir & fileName)
            End If

            File.Copy(s, tempDir & fileName)

            oReport(x) = tempDir & fileName

            x += 1
        Next

        oSched = New clsMarsReport

        Success = oSched.RunPackageSchedule(packid, , , , True, oReport, , True)

        If Success = True Then
            MessageBox.Show("Snapshot executed successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine)
        End If

    End Sub

    ''' <summary>
    ''' On an exception this logs through _ErrorHandle and returns False, the Boolean default.
    ''' </summary>
    Public Function ExecuteSnapshot(ByVal nReportID As Integer, ByVal sPath As String) As Boolean
        Dim oUI As New clsMarsUI
        Try
            Dim x, p As Integer
            Dim s As String
            Dim sReport As String
            Dim Success As Boolean
            Dim oSched As clsMarsReport
            Dim oReport() As String
            Dim newName As String
            Dim tempDir As String


            p = sPath.IndexOf("{")
            Dim l As Integer = sPath.IndexOf("}")
            Dim path = sPath.Substring(p, l - p) & "}"
            Dim fileName = sPath.Replace(path, String.Empty)
            tempDir = oUI.ReadRegistry("TempFolder", sAppPath & "Output\")

            If tempDir.EndsWith("\") = False Then tempDir &= "\"

            fileName = ExtractFileName(fileName)

            If File.Exists(tempDir & fileName) Then
                File.Delete(tempDir & fileName)
            End If

            File.Copy(sPath, tempDir & fileName)

            oSched = New clsMarsReport

            Success = oSched.RunSingleSchedule(nReportID, , True, tempDir & fileName, , , , True)

            If Success = True Then
                MessageBox.Show("Snapshot executed successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                _ErrorHandle(gErrorDesc, gErrorNumber, gErrorSource, gErrorLine)
            End If

            Return Success
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, "clsMarsSnapshots._ExecuteSnapshot", _GetLineNumber(ex.StackTrace))
        End Try
    End Function
End Class
