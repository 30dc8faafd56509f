Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' Lets the user pick an output folder, optional encryption and an optional replacement extension,
''' then builds the support archive from those choices. _CreateSupportFiles shows the form modally
''' and waits for it to close, which happens only after cmdOK_Click passes validation or Cancel is
''' pressed. Only OK clears UserCancel, which _CreateSupportFiles sets and checks before any work.
''' Otherwise it reads the still-live controls, gathers the data file and any optional files into
''' one pipe-separated list, zips them into the chosen folder and may rename the archive.
''' </summary>
Public Class frmSupportFiles
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Marks txtLoc or txtExt when validation fails; the TextChanged handlers and chkExt clear the
    ''' marks.
    ''' </summary>
    Dim ep As New ErrorProvider
    Dim UserCancel As Boolean = False

    Private Sub frmSupportFiles_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        Dim oBrow As New FolderBrowserDialog

        With oBrow
            .Description = "Please select the output folder"
            .ShowNewFolderButton = True
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                txtLoc.Text = .SelectedPath

                ' The folder is later joined directly to the archive name, so it must end in a
                ' backslash: "C:\Out" becomes "C:\Out\".
                If txtLoc.Text.EndsWith("\") = False Then
                    txtLoc.Text &= "\"
                End If
            End If
        End With

    End Sub

    Private Sub chkExt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkExt.CheckedChanged
        ' Clears any leftover extension error so it does not stay on a box that is now disabled.
        txtExt.Enabled = chkExt.Checked
        ep.SetError(txtExt, "")
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtLoc.Text.Length = 0 Then
            ep.SetError(txtLoc, "Please select the path to save the support files")
            txtLoc.Focus()
            Exit Sub
        ElseIf chkExt.Checked = True And txtExt.Text.Length = 0 Then
            ep.SetError(txtExt, "Please provide the extension for the support files")
            txtExt.Focus()
            Exit Sub
        End If

        ' Closing the modal dialog returns control to _CreateSupportFiles, which can still read
        ' the control values.
        UserCancel = False
        Me.Close()

    End Sub

    Private Sub txtLoc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLoc.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtExt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtExt.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub
    Public Sub _CreateSupportFiles()
        Dim b As Boolean

        UserCancel = True
        Me.ShowDialog()

        ' Cleared only by the OK button; while set, nothing is exported or zipped.
        If UserCancel = True Then Exit Sub


        Dim sLoc As String = txtLoc.Text
        Dim UI As New clsMarsUI
        Dim sFilesName As String
        Dim sCustNo As String
        Dim oTask As clsMarsTask
        Dim oSys As clsSystemTools
        Dim zipName As String
        Dim zipFile As String
        Dim newFileName As String

        Try
            ' For non-"DAT" connections the data is exported to a file first, and a failed export
            ' aborts through the Catch block.
            If gConType <> "DAT" Then
                UI.BusyProgress(20, "Exporting data to file...")

                b = clsMigration.MigrateSystem(clsMigration.m_datConString, "", "")

                If b = False Then Throw New Exception("Could not create dat file")
            Else
                b = True
            End If

            UI.BusyProgress(60, "Adding files to archive...")

            If gConType <> "DAT" Then
                sFilesName = sAppPath & "crdlive.dat"
            Else
                sFilesName = sAppPath & "crdlive.dat"
            End If

            'include others?
            If IO.File.Exists(sAppPath & "crderror.log") = True Then
                ' sFilesName is one pipe-separated list for _ZipFiles, and each optional file is
                ' added only if it exists or was just written.
                sFilesName &= "|" & sAppPath & "crderror.log"
            End If

            If UI.ExportRegistry(sKey, sAppPath & "crdreg.txt") = True Then
                sFilesName &= "|" & sAppPath & "crdreg.txt"
            End If

         
            oSys = New clsSystemTools()

            If oSys._CreateSysInfoFile(sAppPath & "crdinfo.txt") = True Then
                sFilesName &= "|" & sAppPath & "crdinfo.txt"
            End If

            If IO.File.Exists(sAppPath & "crdlive.config") = True Then
                sFilesName &= "|" & sAppPath & "crdlive.config"
            End If

            ' Every ".debug" file in the application folder is added as well.
            For Each Sfile As String In Directory.GetFiles(sAppPath)

                If Sfile.EndsWith(".debug") Then
                    sFilesName &= "|" & Sfile
                End If
            Next

            UI.BusyProgress(80, "Reading customer information...")

            sCustNo = UI.ReadRegistry("CustNo", 0)

            oTask = New clsMarsTask

            ' With customer number 123 the name is "BRILETEC_123", giving "C:\Out\BRILETEC_123.zip".
            zipName = "BRILETEC_" & sCustNo

            UI.BusyProgress(90, "Zipping up files...")

            If chkEncrypt.Checked = True Then
                oTask._ZipFiles(sLoc & zipName, sFilesName, True, "<ZIP_PASSWORD>")
            Else
                oTask._ZipFiles(sLoc & zipName, sFilesName, False)
            End If

            If chkExt.Checked = True Then
                ' An extension typed as "txt" becomes ".txt", so the archive is moved from
                ' "BRILETEC_123.zip" to "BRILETEC_123.txt".
                If txtExt.Text.StartsWith(".") = False Then
                    txtExt.Text = "." & txtExt.Text
                End If

                UI.BusyProgress(90, "Renaming file...")

                zipFile = sLoc & zipName & ".zip"
                newFileName = sLoc & zipName & txtExt.Text

                If IO.File.Exists(newFileName) = True Then IO.File.Delete(newFileName)

                IO.File.Move(zipFile, newFileName)
            End If

            ' Closes the progress display; the Catch block also closes it so a failure does not
            ' leave it open.
            UI.BusyProgress(, , True)

            MessageBox.Show("Support files created successfully.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
            UI.BusyProgress(, , True)
        End Try


    End Sub

End Class
