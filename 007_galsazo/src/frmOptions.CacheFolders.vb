Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Asks once for the whole selection, then deletes each selected path's database row and
    ''' removes its list item.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Dim lsv As ListViewItem

        ' With nothing selected there is nothing to confirm or delete.
        If lsvPaths.SelectedItems.Count = 0 Then Return

        If MessageBox.Show("Delete the selected path(s)?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
        DialogResult.Yes Then
            For Each lsv In lsvPaths.SelectedItems
                ' The Tag is joined into the SQL without quotes, so it must hold a numeric
                ' EntryID.
                clsMarsData.WriteData("DELETE FROM HouseKeepingPaths WHERE EntryID =" & lsv.Tag, True, False)

                lsv.Remove()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a new report cache folder, stores it in UNC form with a trailing
    ''' backslash, and, if the user agrees, has MoveCache copy every cached report there.
    ''' </summary>
    Private Sub cmdReportCache_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReportCache.Click
        Try
            With ofd
                .Description = "Please select the path to the cache folder"
                .ShowNewFolderButton = True

                Dim oRes As DialogResult = .ShowDialog

                ' Cancelling leaves the text box, registry and database unchanged.
                If oRes = Windows.Forms.DialogResult.Cancel Then Return

                Me.txtReportCache.Text = MarsCommon._CreateUNC(ofd.SelectedPath)

            End With

            ' Saved here so the Finally block restores the cursor even when MoveCache throws.
            Dim curCursor As Cursor = Cursor.Current

            Try
                ' MoveCache builds each new path as this text plus a file name, so the backslash
                ' must come first. For example, \\host\Cache becomes \\host\Cache\, and report.rpt
                ' then lands at \\host\Cache\report.rpt.
                If Me.txtReportCache.Text.EndsWith("\") = False Then Me.txtReportCache.Text &= "\"

                ' Answering No changes only the text box; the registry and the ReportAttr rows
                ' keep the old location.
                If MessageBox.Show("Move the existing cached reports and update the schedules?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                    DialogResult.Yes Then
                    Cursor.Current = Cursors.WaitCursor

                    MoveCache()
                End If
            Finally
                Cursor.Current = curCursor
            End Try

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), , False)
        End Try

    End Sub

    ''' <summary>
    ''' Copies each report's cached file into the folder in txtReportCache and repoints
    ''' ReportAttr.CachePath at the copy. It then records that folder in the registry under
    ''' CachePath.
    ''' </summary>
    Private Sub MoveCache()
        Try
            Dim oCache As String = oUI.ReadRegistry("CachePath", sAppPath & "Cache\")
            Dim lastID As Integer
            Dim sNew As String

            sNew = Me.txtReportCache.Text

            ' The target folder is created when missing so that the copies below have somewhere to
            ' land.
            If System.IO.Directory.Exists(sNew) = False Then System.IO.Directory.CreateDirectory(sNew)

            Dim oData As ADODB.Recordset
            Dim SQL As String

            SQL = "SELECT * FROM ReportAttr"

            oData = clsMarsData.GetData(SQL)

            ' A null recordset skips the loop, but the buttons are still enabled and the registry
            ' is still updated below.
            If Not oData Is Nothing Then
                Try
                Do While oData.EOF = False
                    oCache = oData("cachepath").Value

                    ' Only the file name is kept, and sNew takes the place of the report's old
                    ' folder.
                    Dim fileName As String = MarsCommon.ExtractFileName(oCache)

                    Dim poss As String = sNew & fileName

                    lastID = oData("reportid").Value

                    ' If the cached file cannot be copied, the report's databasepath file is
                    ' copied under the cached file's name instead. If that copy also fails, the
                    ' error is swallowed and the loop continues.
                    Try
                        IO.File.Copy(oData("cachepath").Value, poss, True)
                    Catch
                        Try
                            IO.File.Copy(oData("databasepath").Value, poss, True)
                        Catch : End Try
                    End Try

                    ' The row is repointed to the new path whether or not either copy succeeded,
                    ' and SQLPrepare is applied before the path is quoted.
                    SQL = "UPDATE ReportAttr SET CachePath = '" & SQLPrepare(poss) & "' " & _
                    "WHERE ReportID =" & lastID

                    clsMarsData.WriteData(SQL, True, False)

                    oData.MoveNext()
                Loop

                Finally
                    oData.Close()
                End Try

            End If

            ' Moving the cache counts as a settings change, so both buttons are enabled.
            cmdApply.Enabled = True
            cmdOK.Enabled = True


            ' Saved only after every ReportAttr row has been processed without an exception
            ' reaching the outer Catch.
            oUI.SaveRegistry("CachePath", sNew)

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), , False)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a folder under destination named by MarsCommon.ExtractFileName(folderPath); it moves
    ''' no files.
    ''' </summary>
    Private Sub MoveFolder(ByVal folderPath As String, ByVal destination As String)
        Dim root As String = MarsCommon.ExtractFileName(folderPath)

        ' The backslash is added so that the folder name joins onto destination correctly.
        If destination.EndsWith("\") = False Then destination &= "\"

        If System.IO.Directory.Exists(destination & root) = False Then
            System.IO.Directory.CreateDirectory(destination & root)
        End If
    End Sub

    ''' <summary>
    ''' Picks a folder for event-based cached data. If the user confirms, it moves every subfolder
    ''' and then every file from the previous folder into the new one and saves the new path under
    ''' CachedDataPath.
    ''' </summary>
    Private Sub cmdCachedData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCachedData.Click
        Try
            Me.ofd.Description = "Please select the folder to store cached data for event-based schedule"

            ' Captured before the dialog overwrites the text box, because it is the source of the
            ' move.
            Dim oOld As String = Me.txtCachedData.Text

            If Me.ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txtCachedData.Text = MarsCommon._CreateUNC(ofd.SelectedPath)

                If Me.txtCachedData.Text.EndsWith("\") = False Then Me.txtCachedData.Text &= "\"

                If MessageBox.Show("Move existing cached data to this location?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                    DialogResult.Yes Then
                    For Each folder As String In IO.Directory.GetDirectories(oOld)
                        ' MoveDirectory is called with overwrite True, so it merges into any
                        ' folder of the same name that already exists at the destination.
                        My.Computer.FileSystem.MoveDirectory(folder, Me.txtCachedData.Text & MarsCommon.ExtractFileName(folder), True)
                    Next

                    For Each file As String In IO.Directory.GetFiles(oOld)
                        ' File.Move throws if a file of that name already exists at the
                        ' destination. The Catch then skips the remaining moves and the registry
                        ' save.
                        IO.File.Move(file, Me.txtCachedData.Text & MarsCommon.ExtractFileName(file))
                    Next

                    ' Reached only after every item has moved; answering No changes only the text
                    ' box.
                    oUI.SaveRegistry("CachedDataPath", Me.txtCachedData.Text)
                End If
            End If
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), , False)
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same flow as cmdCachedData_Click, except that each top-level file's
    ''' SnapshotsAttr row is repointed before that file is moved.
    ''' </summary>
    Private Sub cmdSnapshots_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSnapshots.Click
        Try
            Me.ofd.Description = "Please select the folder to store schedule snapshots"

            Dim oOld As String = Me.txtSnapShots.Text

            If Me.ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.txtSnapShots.Text = MarsCommon._CreateUNC(ofd.SelectedPath)

                If Me.txtSnapShots.Text.EndsWith("\") = False Then Me.txtSnapShots.Text &= "\"

                If MessageBox.Show("Move existing snapshots to this location?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
                    DialogResult.Yes Then
                    For Each folder As String In IO.Directory.GetDirectories(oOld)
                        ' Unlike the MoveDirectory call for cached data, overwrite is not set here,
                        ' so a file that already exists at the target stops the move.
                        My.Computer.FileSystem.MoveDirectory(folder, Me.txtSnapShots.Text & MarsCommon.ExtractFileName(folder))
                    Next

                    For Each file As String In IO.Directory.GetFiles(oOld)
                        Dim sPath As String = Me.txtSnapShots.Text & MarsCommon.ExtractFileName(file)

                        ' Rows are matched on their exact old full path, so a stored SnapPath must
                        ' equal the path GetFiles returns for the old folder.
                        Dim SQL As String = "UPDATE SnapshotsAttr SET SnapPath = '" & SQLPrepare(sPath) & "' " & _
                        "WHERE SnapPath = '" & SQLPrepare(file) & "'"

                        ' The database is written first. If the write reports failure, the loop
                        ' stops before that file moves, so every file already moved has a matching
                        ' row. Exit For still reaches the registry save below.
                        If clsMarsData.WriteData(SQL, True, False) = False Then
                            Exit For
                        Else
                            IO.File.Move(file, sPath)
                        End If
                    Next

                    oUI.SaveRegistry("SnapshotsPath", Me.txtSnapShots.Text)
                End If
            End If
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), , False)
        End Try
    End Sub


    ''' <summary>
    ''' The refresh interval can be edited only while the checkbox is ticked.
    ''' </summary>
    Private Sub chkDTRefresh_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDTRefresh.CheckedChanged
        txtRefresh.Enabled = chkDTRefresh.Checked
        cmdApply.Enabled = True
    End Sub

    Private Sub cmbPriority_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPriority.SelectedIndexChanged
        ' The warning appears only after load and only when optNoScheduling is not selected; Apply
        ' is enabled in every case.
        If Me.isLoaded = True And Me.optNoScheduling.Checked = False Then
            Me.ep.SetError(Me.cmbPriority, "You will need to restart the scheduler for this change to take effect")
        End If

        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' All five gateway fields share this handler, and any edit marks the settings as unsaved.
    ''' </summary>
    Private Sub txtgwUser_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtgwUser.TextChanged, txtgwPassword.TextChanged, txtgwProxy.TextChanged, txtgwPOIP.TextChanged, txtgwPOPort.TextChanged
        cmdApply.Enabled = True
    End Sub
    ''' <summary>
    ''' Handling TextChanged as well as ValueChanged means typed digits count as a change before the
    ''' control commits its value.
    ''' </summary>
    Private Sub txtRefresh_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRefresh.TextChanged, txtRefresh.ValueChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub chkIgnoreSel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIgnoreSel.CheckedChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub chkCompact_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCompact.CheckedChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub cmbSMSFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSMSFormat.SelectedIndexChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub cmbSMSSpeed_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSMSSpeed.SelectedIndexChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub cmbSMSProtocol_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSMSProtocol.SelectedIndexChanged
        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' The SMS number, password and sender fields share this handler.
    ''' </summary>
    Private Sub txtSMSNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSMSNumber.TextChanged, txtSMSPassword.TextChanged, txtSMSSender.TextChanged

        cmdApply.Enabled = True
    End Sub

    Private Sub chkUnicode_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUnicode.CheckedChanged

        cmdApply.Enabled = True
    End Sub

    Private Sub cmbEncoding_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEncoding.SelectedIndexChanged
        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Both events are handled here for the same reason as txtRefresh.
    ''' </summary>
    Private Sub cmbPollInt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbPollInt.TextChanged, cmbPollInt.ValueChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub chkCheckService_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCheckService.CheckedChanged
        cmdApply.Enabled = True
    End Sub
    Private Sub txtArchive_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtArchive.ValueChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub txtDefAttach_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefAttach.TextChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub txtDefaultEmail_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefaultEmail.TextChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub txtSig_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSig.TextChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub txtReportLoc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReportLoc.TextChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub cmbDateTime_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDateTime.SelectedIndexChanged
        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' This also fires when cmdCachedData_Click writes a new path, so choosing a folder enables
    ''' Apply even if the move is declined.
    ''' </summary>
    Private Sub txtCachedData_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCachedData.TextChanged
        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' This also fires when cmdSnapshots_Click writes the chosen folder.
    ''' </summary>
    Private Sub txtSnapShots_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSnapShots.TextChanged
        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' This also fires when cmdReportCache_Click writes the chosen folder and its trailing
    ''' backslash.
    ''' </summary>
    Private Sub txtReportCache_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReportCache.TextChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub txtThreadCount_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtThreadCount.ValueChanged
        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' The domain is upper-cased when the field loses focus, so it is kept in a single case.
    ''' </summary>
    Private Sub txtWinDomain_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWinDomain.LostFocus
        Me.txtWinDomain.Text = Me.txtWinDomain.Text.ToUpper
    End Sub

End Class
