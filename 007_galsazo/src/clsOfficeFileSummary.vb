' Writes document summary properties into a generated file, filling them from a schedule's
' recordset. _GetFileInfo reads the title, author, subject, keywords and producer text, expands
' dynamic placeholders and can re-save the file through Word. It then calls _SetFileSummary, which
' edits a temporary copy with DSOFile and swaps the copy in for the original.
Imports System.IO

Public Class clsOfficeFileSummary

    ''' <summary>
    ''' The properties are set on a copy named "{id}.doc", built by joining the GetDirectory result
    ''' and CreateDataID. The original is deleted and replaced by the copy only after Save and Close
    ''' succeed, so a failure before that leaves sFile unchanged. Exceptions are written to the
    ''' console and return False.
    ''' </summary>
    Public Function _SetFileSummary(ByVal sFile As String, ByVal sAuthor As String, ByVal sTitle As String, ByVal szSubject As String, ByVal sCompany As String, ByVal sComments As String) As Boolean
        Dim oSum As New DSOFile.OleDocumentProperties, Stream As DSOFile.SummaryProperties
        Dim oData As clsMarsData
        Dim TempFile As String

        Try
            oData = New clsMarsData

            TempFile = GetDirectory(sFile)
            TempFile = TempFile & "{" & clsMarsData.CreateDataID & "}.doc"

            File.Copy(sFile, TempFile, True)

            oSum.Open(TempFile, False, DSOFile.dsoFileOpenOptions.dsoOptionUseMBCStringsForNewSets)

            Stream = oSum.SummaryProperties

            With Stream
                .Author = sAuthor
                .Title = sTitle
                .Subject = szSubject
                .Comments = sComments
                .Company = sCompany
            End With

            oSum.Save()
            oSum.Close(False)

            oSum = Nothing
            Stream = Nothing

            File.Delete(sFile)
            File.Move(TempFile, sFile)

            Return True
        Catch ex As Exception
            If oSum IsNot Nothing Then oSum.Close(False)
            oSum = Nothing

            Console.WriteLine(ex.Message)

            Return False
        End Try

    End Function

    Public Function _GetFileInfo(ByVal sFile As String, _
ByVal oRs As ADODB.Recordset, ByVal IsDynamic As Boolean, _
ByVal nReportID As Integer, ByVal sKeyParameter As String, _
ByVal sKeyValue As String, Optional ByVal IsWord As Boolean = False) As Boolean

        ' An exception outside the inner Word block reaches the empty outer Catch, and the
        ' function returns False, the Boolean default.
        Try
            Dim sAuthor As String
            Dim sKeyword As String
            Dim sComments As String
            Dim sTitle As String
            Dim sSubject As String
            Dim sCompany As String

            Dim oDyn As New clsMarsDynamic, oData As clsMarsData
            Dim oParse As New clsMarsParser

            oData = New clsMarsData

            sTitle = oParse.ParseString(oRs("infotitle").Value)

            sAuthor = oParse.ParseString(oRs("infoauthor").Value)
            sSubject = oParse.ParseString(oRs("infosubject").Value)
            sKeyword = oParse.ParseString(oRs("infokeywords").Value)
            sCompany = oParse.ParseString(oRs("infoproducer").Value)

            ' Placeholder expansion runs only for dynamic schedules and only on values containing
            ' "<[x]". Each such value is rebuilt by _CreateDynamicString from the report id and
            ' the key parameter and value.
            If IsDynamic = True And sTitle.IndexOf("<[x]") > -1 Then
                sTitle = oDyn._CreateDynamicString(sTitle, nReportID, sKeyParameter, sKeyValue, "Report")
            End If

            If IsDynamic = True And sAuthor.IndexOf("<[x]") > -1 Then
                sAuthor = oDyn._CreateDynamicString(sAuthor, nReportID, sKeyParameter, sKeyValue, "Report")
            End If

            If IsDynamic = True And sSubject.IndexOf("<[x]") > -1 Then
                sSubject = oDyn._CreateDynamicString(sSubject, nReportID, sKeyParameter, sKeyValue, "Report")
            End If

            If IsDynamic = True And sKeyword.IndexOf("<[x]") > -1 Then
                sKeyword = oDyn._CreateDynamicString(sKeyword, nReportID, sKeyParameter, sKeyValue, "Report")
            End If

            If IsDynamic = True And sCompany.IndexOf("<[x]") > -1 Then
                sCompany = oDyn._CreateDynamicString(sCompany, nReportID, sKeyParameter, sKeyValue, "Report")
            End If

            Try
                ' Word is reused if it is already running; otherwise it is started and quit
                ' afterwards. The document is saved under a new id-based name, then moved over the
                ' original path. A failure here is only logged, and the summary step still runs.
                If IsWord = True Then
                    Dim oApp As Object
                    Dim oDoc As Object
                    Dim oDocscol As Object

                    Dim newName As String
                    Dim bNewApp As Boolean = False

                    Try
                        oApp = GetObject(, "Word.Application")
                    Catch
                        oApp = CreateObject("Word.Application")
                        bNewApp = True
                    End Try

                    Try
                        oDocscol = oApp.Documents
                        oDoc = oDocscol.Open(sFile)
                        newName = GetDirectory(sFile) & clsMarsData.CreateDataID & ".doc"

                        oDoc.SaveAs(newName, 0)
                        oDoc.Close(False)
                    Finally
                        If bNewApp Then oApp.Quit(False)
                    End Try

                    File.Delete(sFile)
                    File.Move(newName, sFile)

                End If
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try

            ' sKeyword is passed in the sComments slot, so the keywords text lands in the Comments
            ' property, and the producer text becomes Company.
            Return _SetFileSummary(sFile, sAuthor, sTitle, sSubject, sCompany, sKeyword)
        Catch

        End Try
    End Function
End Class
