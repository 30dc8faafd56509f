''' <summary>
''' Dialog that adds or edits one row of HouseKeepingPaths, holding a folder and how long its files
''' are kept. Callers use _AddPath or _EditPath, which fill the controls as needed, block on
''' ShowDialog, then write to the database unless UserCancel was set. cmdOK_Click checks the input
''' and closes the dialog only when every check passes. The Purge button and the context menu act on
''' the folder text directly and never touch the database.
''' </summary>
Public Class frmAddHouseKeeper
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set to True before ShowDialog, cleared only by cmdOK_Click and read after ShowDialog returns;
    ''' when it is True, the caller skips the database write.
    ''' </summary>
    Dim UserCancel As Boolean
    ''' <summary>
    ''' Only _AddPath sets this to "Add". Edits leave it empty, so cmdOK_Click skips the duplicate
    ''' check and a rule can keep its own folder.
    ''' </summary>
    Dim sMode As String = ""

    ''' <summary>
    ''' Shows the validation messages beside the control that failed in cmdOK_Click.
    ''' </summary>
    Dim ep As New ErrorProvider

    Private Sub frmAddHouseKeeper_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' ShowDialog blocks until the dialog closes, so the INSERT is built from the values the user
    ''' left in the controls. For example, folder C:\Out\, value 3 and unit Days give VALUES
    ''' (id,'…',3,'Days').
    ''' </summary>
    Public Sub _AddPath()
        sMode = "Add"

        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        Dim sSQL As String
        Dim sCols As String
        Dim sVals As String
        Dim nPathID As Integer

        sCols = "EntryID,FolderPath,KeepFor,KeepUnit"

        ' A new EntryID is taken only after the user confirms, so a cancelled add uses no ID.
        nPathID = clsMarsData.CreateDataID("", "")

        sVals = nPathID & ",'" & _
        SQLPrepare(_CreateUNC(txtTempFolder.Text)) & "'," & _
        cmbAgedValue.Value & ",'" & _
        cmbAgedUnit.Text & "'"

        sSQL = "INSERT INTO HouseKeepingPaths (" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(sSQL, True, False)
    End Sub

    ''' <summary>
    ''' The row is read before ShowDialog so the dialog opens with the rule's current values. If no
    ''' row matches, the controls keep their designer defaults, and the UPDATE then matches nothing.
    ''' </summary>
    Public Sub _EditPath(ByVal PathID As Integer)
        Dim rs As ADODB.Recordset

        rs = clsMarsData.GetData("SELECT * FROM HouseKeepingPaths WHERE EntryID =" & PathID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not rs Is Nothing Then
            If rs.EOF = False Then
                txtTempFolder.Text = rs("folderpath").Value
                cmbAgedValue.Value = rs("keepfor").Value
                cmbAgedUnit.Text = rs("keepunit").Value
            End If

            rs.Close()
        End If

        ' The UPDATE below is keyed by the same PathID that was loaded, whichever folder the user
        ' picks.
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then Exit Sub

        Dim sSQL As String

        sSQL = "UPDATE HouseKeepingPaths SET " & _
        "FolderPath = '" & SQLPrepare(_CreateUNC(txtTempFolder.Text)) & "'," & _
        "KeepFor =" & cmbAgedValue.Value & "," & _
        "KeepUnit ='" & cmbAgedUnit.Text & "' " & _
        " WHERE EntryID =" & PathID

        clsMarsData.WriteData(sSQL, True, False)
    End Sub

    Private Sub cmdTempFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTempFolder.Click
        On Error Resume Next

        With ofd
            .Description = "Please select the temporary output folder..."
            .ShowNewFolderButton = True
            .ShowDialog()

            ' An empty SelectedPath leaves the current text unchanged.
            If .SelectedPath = "" Then Exit Sub

            txtTempFolder.Text = .SelectedPath

            ' A trailing backslash is added, so C:\Reports becomes C:\Reports\; the menu inserts
            ' below keep the same rule.
            If txtTempFolder.Text.Substring(txtTempFolder.Text.Length - 1, 1) <> "\" Then
                txtTempFolder.Text &= "\"
            End If
        End With
    End Sub

    Private Sub cmdPurge_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPurge.Click
        On Error Resume Next

        ' Subfolders are deleted with all their contents first, then the files directly in the
        ' folder; the chosen folder itself stays. Because of On Error Resume Next, a failed delete
        ' is skipped, the loop goes on, and the success message still appears.
        If MessageBox.Show("All folders and files in the '" & _
        txtTempFolder.Text & "' will be deleted. Proceed?", Application.ProductName, MessageBoxButtons.YesNo, _
        MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim oFolder As String
            Dim oFile As String

            For Each oFolder In IO.Directory.GetDirectories(txtTempFolder.Text)
                IO.Directory.Delete(oFolder, True)
            Next

            For Each oFile In IO.Directory.GetFiles(txtTempFolder.Text)
                IO.File.Delete(oFile)
            Next

            MessageBox.Show("All temporary files have been purged", _
            Application.ProductName, MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' The checks run in order and stop at the first failure, which marks the control and returns
    ''' focus to it. Exiting without Close keeps the dialog open, so the caller's ShowDialog has not
    ''' returned yet.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtTempFolder.Text.Length = 0 Then
            ep.SetError(txtTempFolder, "Please provide the folder path.")
            txtTempFolder.Focus()
            Exit Sub
        ElseIf cmbAgedValue.Value = 0 Then
            ep.SetError(cmbAgedValue, "Please specify the duration to keep files")
            cmbAgedValue.Focus()
            Exit Sub
        ElseIf cmbAgedUnit.Text.Length = 0 Then
            ep.SetError(cmbAgedUnit, "Please select the unit")
            cmbAgedUnit.Focus()
            Exit Sub
        ElseIf sMode = "Add" Then
            If clsMarsData.IsDuplicate("HouseKeepingPaths", _
            "FolderPath", _CreateUNC(txtTempFolder.Text), False) = True Then
                ep.SetError(txtTempFolder, "This folder has already a housekeeping rule added")
                txtTempFolder.Focus()
                Exit Sub
            End If
        End If


        ' Clearing UserCancel before closing lets _AddPath or _EditPath go on to write the row.
        UserCancel = False
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' The button's DialogResult of Cancel closes the dialog; this flag tells the caller not to
        ' save.
        UserCancel = True
    End Sub

    Private Sub mnuUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUndo.Click
        On Error Resume Next
        Me.txtTempFolder.Undo()
    End Sub

    Private Sub mnuCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        On Error Resume Next
        Me.txtTempFolder.Cut()
    End Sub

    Private Sub mnuCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        On Error Resume Next
        Me.txtTempFolder.Copy()
    End Sub

    Private Sub mnuPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        On Error Resume Next
        Me.txtTempFolder.Paste()
    End Sub

    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        On Error Resume Next
        ' Replacing the selection with an empty string removes only the selected text.
        Me.txtTempFolder.SelectedText = String.Empty
    End Sub

    Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
        On Error Resume Next
        Me.txtTempFolder.SelectAll()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        On Error Resume Next

        Dim oInsert As frmInserter = New frmInserter(0)

        oInsert.GetConstants(Me, Nothing)

        ' After GetConstants returns, the path is given a trailing backslash if it lacks one.
        If Me.txtTempFolder.Text.EndsWith("\") = False Then
            Me.txtTempFolder.Text &= "\"
        End If
    End Sub

    Private Sub mnuDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDatabase.Click
        On Error Resume Next

        Dim oData As frmDataItems = New frmDataItems

        ' Whatever _GetDataItem returns replaces the current selection in the folder text.
        Me.txtTempFolder.SelectedText = oData._GetDataItem(0)

        If Me.txtTempFolder.Text.EndsWith("\") = False Then
            Me.txtTempFolder.Text &= "\"
        End If
    End Sub
End Class
