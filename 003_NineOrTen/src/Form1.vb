Option Explicit On 
Option Strict On

Imports Microsoft.Win32
Partial Public Class Form1

    ''' <summary>
    ''' Lets the user pick an installed Crystal Reports version, then sets up the export tool's
    ''' executable in the startup folder. The OK handler deletes the generic interop library, copies
    ''' the chosen version's file over briletec.exe and closes the form. With no choice it warns and
    ''' leaves the form open; any error is shown before closing.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private oMain As New clsMain

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            Dim sOldDLL As String
            Dim sNewDLL As String
            Dim sCRVer As String
            Dim sPath As String
            sPath = Application.StartupPath
            ' A drive root already ends in a backslash, so one is only appended when missing.
            If Not sPath.EndsWith("\") Then sPath &= "\"
            Try
                ' Any failure to delete is ignored so the copy still runs.
                IO.File.Delete(sPath & "Interop.CRAXDRT.dll")
            Catch
            End Try
            ' The first checked option picks the source file, e.g. opt9 copies interop90.dll.
            If opt8.Checked = True Then
                sOldDLL = "interop85.dll"
                sNewDLL = "Interop.CRAXDRT85.dll"
                sCRVer = CStr(85)
            ElseIf opt9.Checked = True Then
                sOldDLL = "interop90.dll"
                sNewDLL = "Interop.CRAXDRT90.dll"
                sCRVer = CStr(90)
            ElseIf opt10.Checked = True Then
                sOldDLL = "interop10.dll"
                sNewDLL = "Interop.CRAXDRT10.dll"
                sCRVer = CStr(10)
            ElseIf opt11.Checked = True Then
                sOldDLL = "interop11.dll"
                sNewDLL = "Interop.CRAXDRT11.dll"
                sCRVer = CStr(11)
            Else
                MsgBox("Please select your version of Crystal Reports before proceeding", MsgBoxStyle.Exclamation, "BRILETEC Installer")
                ' The library deleted above stays deleted.
                Exit Sub
            End If

            'Rename interop for applicable CR Version
            IO.File.Copy(sPath & sOldDLL, sPath & "briletec.exe", True)
            ' A failing copy skips this and goes to the Catch.
            Me.Close()


        Catch ex As Exception
            MsgBox("BRILETEC Installer encountered an error." & vbCrLf & _
                "Error Message: " & ex.Message & vbCrLf & _
                "Error Number: " & Err.Number & vbCrLf & "Error Line: " & Erl())
            Me.Close()
        End Try
    End Sub

End Class
