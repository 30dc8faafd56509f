Imports System.Windows.Forms
Imports ADODB
Imports System
Imports DevComponents.DotNetBar
Imports Microsoft.Win32
Imports System.IO
Imports System.Threading

Partial Public Class clsMarsUI

    ''' <summary>
    ''' Removes one report schedule and every row tied to it across the schedule tables, then
    ''' its destinations and cached file, and writes one audit entry. A nonzero nPackID marks a
    ''' call from DeletePackage: the running-task check is skipped and the audit entry is logged
    ''' as a packaged report.
    ''' </summary>
    Sub DeleteReport(ByVal nReportID As Integer, Optional ByVal nPackID As Integer = 0)
        Dim Rs As ADODB.Recordset
        Dim ReportName As String
        Dim Dyn As Boolean
        Dim Burst As Boolean
        Dim nScheduleID As Integer
        Dim sPath As String = ""

        'Check if the schedule is being executed
        If nPackID = Nothing OrElse nPackID = 0 Then
            ' For an Integer, nPackID = Nothing is the same test as nPackID = 0, so only
            ' standalone reports reach this query. Any TaskManager row for the report means it
            ' is running now, and the user may retry or cancel.
            Rs = clsMarsData.GetData("SELECT * FROM TaskManager WHERE ReportID = " & nReportID, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If Not Rs Is Nothing Then
                If Rs.EOF = False Then
                    Dim oRes As DialogResult

                    oRes = MessageBox.Show("The selected schedule cannot be deleted as it is in the middle is executing. Please wait and try again in a few minutes", Application.ProductName, MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)

                    Rs.Close()

                    If oRes = Windows.Forms.DialogResult.Retry Then
                        ' Retry calls this method again from the start, which runs the
                        ' TaskManager check again. Exit Sub then stops the outer call from
                        ' going on to delete. Each retry that still finds the task adds one
                        ' level of recursion.
                        DeleteReport(nReportID, nPackID)
                        Exit Sub
                    Else
                        ' Cancel leaves every row untouched.
                        Return
                    End If
                Else
                    Rs.Close()
                End If
            End If
        End If

        'obtain this so we can use it later for auditing...the less queries the better...
        Rs = clsMarsData.GetData("SELECT CachePath,Dynamic,Bursting, ReportName FROM ReportAttr WHERE ReportID =" & nReportID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' Reads the cache path, the Dynamic and Bursting flags and the name before the
        ' ReportAttr row is deleted, because the file deletion and the audit type need them
        ' afterwards. Any failure here, such as no row or a null name, is swallowed. That
        ' leaves sPath empty, both flags False and ReportName Nothing.
        Try
            sPath = IsNull(Rs(0).Value, "")

            Try
                ' A null or non-convertible field throws, and the flag falls back to False.
                Dyn = Convert.ToBoolean(Rs(1).Value)
            Catch
                Dyn = 0
            End Try

            Try
                Burst = Convert.ToBoolean(Rs(2).Value)
            Catch
                Burst = 0
            End Try

            ReportName = Rs(3).Value

            Rs.Close()
        Catch : End Try

        ' sWhere is reused for every table keyed by ReportID.
        Dim sWhere As String = " WHERE ReportID = " & nReportID

        clsMarsData.WriteData("DELETE FROM ReportAttr " & sWhere, False, False)

        ' The schedule row must be read before ScheduleAttr is deleted, because Tasks and
        ' ScheduleOptions are keyed by ScheduleID, not ReportID.
        Rs = clsMarsData.GetData("SELECT ScheduleID FROM ScheduleAttr " & sWhere, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Rs IsNot Nothing Then
            Try
                ' On an empty recordset, reading the field throws, so nScheduleID becomes 0
                ' and the ScheduleID-based deletes below run with 0.
                nScheduleID = Rs(0).Value
            Catch
                nScheduleID = 0
            End Try

            Rs.Close()
        End If

        'delete the schedule properties
        clsMarsData.WriteData("DELETE FROM Tasks WHERE ScheduleID = " & nScheduleID, False, False)
        ' ScheduleAttr is removed only after its ScheduleID has been captured above.
        clsMarsData.WriteData("DELETE FROM ScheduleAttr " & sWhere, False, False)

        clsMarsData.WriteData("DELETE FROM ReportParameter WHERE ReportID = " & nReportID, False, False)
        clsMarsData.WriteData("DELETE FROM ReportOptions WHERE ReportID = " & nReportID, False, False)
        clsMarsData.WriteData("DELETE FROM BlankReportAlert " & sWhere, False, False)
        clsMarsData.WriteData("DELETE FROM UserView WHERE ReportID = " & nReportID, False, False)
        clsMarsData.WriteData("DELETE FROM DynamicAttr WHERE ReportID = " & nReportID, False, False)
        clsMarsData.WriteData("DELETE FROM DynamicLink WHERE ReportID = " & nReportID, False, False)
        clsMarsData.WriteData("DELETE FROM PackagedReportAttr WHERE ReportID = " & nReportID, False, False)
        clsMarsData.WriteData("DELETE FROM Tasks WHERE ScheduleID =" & nScheduleID, False, False)
        clsMarsData.WriteData("DELETE FROM ScheduleOptions WHERE ScheduleID = " & nScheduleID, False, False)

        clsMarsData.WriteData("DELETE FROM SubReportParameters WHERE ReportID = " & nReportID, False, False)
        clsMarsData.WriteData("DELETE FROM SubReportLogin WHERE ReportID = " & nReportID, False, False)
        clsMarsData.WriteData("DELETE FROM CustomSections WHERE ReportID = " & nReportID, False, False)

        ' RefresherAttr holds rows for several object types, so the ObjectType filter keeps a
        ' package with the same numeric ID from losing its rows.
        clsMarsData.WriteData("DELETE FROM RefresherAttr WHERE ObjectType = 'Report' AND ObjectID = " & nReportID, False, False)

        clsMarsData.WriteData("DELETE FROM BurstAttr WHERE ReportID = " & nReportID, False, False)
        clsMarsData.WriteData("DELETE FROM ReportTable WHERE ReportID = " & nReportID, False, False)
        clsMarsData.WriteData("DELETE FROM SubReportTable WHERE ReportID = " & nReportID, False, False)

        ' StampAttr has no ReportID column. ForeignID carries the report's ID here, and the
        ' same table is cleared by destination ID and package ID elsewhere in this class.
        clsMarsData.WriteData("DELETE FROM StampAttr WHERE ForeignID =" & nReportID, True, False)

        ' Passing only the report ID makes DeleteDestination match DestinationAttr on
        ' ReportID.
        DeleteDestination(nReportID, 0, 0)

        Try
            ' The cached file is deleted only when its path contains both braces; other paths
            ' are left on disk. Errors from a missing or locked file are ignored, so the audit
            ' below still runs.
            If sPath.IndexOf("{") > -1 And sPath.IndexOf("}") > -1 Then
                IO.File.Delete(sPath)
            End If
        Catch : End Try


        ' Audit type precedence is package membership first, then Dynamic, then Bursting. For
        ' example, a dynamic report deleted from package 5 is logged as PACKED.
        If (nPackID > 0) Then
            clsMarsAudit._LogAudit(ReportName, clsMarsAudit.ScheduleType.PACKED, clsMarsAudit.AuditAction.DELETE)
        ElseIf Dyn = True Then
            clsMarsAudit._LogAudit(ReportName, clsMarsAudit.ScheduleType.DYNAMIC, clsMarsAudit.AuditAction.DELETE)
        ElseIf Burst = True Then
            clsMarsAudit._LogAudit(ReportName, clsMarsAudit.ScheduleType.BURST, clsMarsAudit.AuditAction.DELETE)
        Else
            clsMarsAudit._LogAudit(ReportName, clsMarsAudit.ScheduleType.SINGLES, clsMarsAudit.AuditAction.DELETE)
        End If


    End Sub


    ''' <summary>
    ''' Clears every destination and its per-destination settings for whichever owner ID is
    ''' positive, checked in the order report, package, smart. For example, (0, 7, 3) builds
    ''' "... WHERE  PackID =7" and ignores smartID. When all three are zero or negative, the
    ''' method exits without touching data.
    ''' </summary>
    Sub DeleteDestination(ByVal reportID As Integer, ByVal packID As Integer, ByVal smartID As Integer)
        Dim SQL As String

        SQL = "SELECT DestinationID FROM DestinationAttr WHERE "

        If reportID > 0 Then
            SQL &= " ReportID =" & reportID
        ElseIf packID > 0 Then
            SQL &= " PackID =" & packID
        ElseIf smartID > 0 Then
            SQL &= " SmartID =" & smartID
        Else
            Exit Sub
        End If

        Dim nDestID As Integer = 0
        Dim rsDest As ADODB.Recordset = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' A null recordset, or one with no rows, leaves every table unchanged.
        If rsDest Is Nothing Then Return

        Dim destIDs As New System.Collections.Generic.List(Of Integer)

        If rsDest.EOF = False Then
            ' Every returned DestinationID is collected.
            Do While rsDest.EOF = False
                destIDs.Add(rsDest("destinationid").Value)
                rsDest.MoveNext()
            Loop
        Else
            rsDest.Close()
            Return
        End If

        rsDest.Close()

        For Each nDestID In destIDs
            ' Child settings tables are cleared before DestinationAttr itself. ReportOptions is
            ' cleared here by DestinationID, separately from the ReportID-based delete in
            ' DeleteReport.
            Dim sWhere As String = " WHERE DestinationID =" & nDestID

            clsMarsData.WriteData("DELETE FROM DeferDeliveryAttr" & sWhere, True, False)
            clsMarsData.WriteData("DELETE FROM HouseKeepingAttr" & sWhere, True, False)
            clsMarsData.WriteData("DELETE FROM PGPAttr" & sWhere, True, False)
            clsMarsData.WriteData("DELETE FROM PrinterAttr" & sWhere, True, False)
            clsMarsData.WriteData("DELETE FROM ReadReceiptsAttr" & sWhere, True, False)
            clsMarsData.WriteData("DELETE FROM ReadReceiptsLog" & sWhere, True, False)
            clsMarsData.WriteData("DELETE FROM ReportOptions" & sWhere, True, False)
            clsMarsData.WriteData("DELETE FROM DestinationAttr" & sWhere, True, False)

            ' Same ForeignID table as in DeleteReport, here keyed by the destination ID.
            clsMarsData.WriteData("DELETE FROM StampAttr WHERE ForeignID =" & nDestID, True, False)
        Next
    End Sub

    ''' <summary>
    ''' Deletes a package. It checks that the package is not running, reads its name and
    ''' schedule ID, and deletes each member report through DeleteReport. It then removes the
    ''' package's own rows and destinations and audits once as PACKAGE.
    ''' </summary>
    Sub DeletePackage(ByVal nPackID As Integer)
        Dim SQL As String
        Dim Rs As ADODB.Recordset
        Dim nSchedule As Integer
        Dim packName As String
        Dim oReport As New clsMarsScheduler

        'check if is executing
        Rs = clsMarsData.GetData("SELECT * FROM TaskManager WHERE packID = " & nPackID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' Same running-task check as DeleteReport, keyed on packID.
        If Not Rs Is Nothing Then
            If Rs.EOF = False Then
                Dim oRes As DialogResult

                oRes = MessageBox.Show("The selected package cannot be deleted as it is in the middle is executing. Please wait and try again in a few minutes", Application.ProductName, MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)

                Rs.Close()

                If oRes = Windows.Forms.DialogResult.Retry Then
                    ' A fresh call checks TaskManager again, and Exit Sub prevents the outer
                    ' call from continuing.
                    DeletePackage(nPackID)
                    Exit Sub
                Else
                    Return
                End If
            Else
                Rs.Close()
            End If
        End If

        'get the package name for auditing
        Rs = clsMarsData.GetData("SELECT PackageName FROM PackageAttr WHERE PackID =" & nPackID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' If the package row is missing, packName stays Nothing and the audit at the end still
        ' runs with it.
        If Rs IsNot Nothing Then
            If Rs.EOF = False Then
                packName = Rs(0).Value
            End If

            Rs.Close()
        End If

        ' The package's schedule ID is fetched before its ScheduleAttr rows are removed below,
        ' since Tasks and ScheduleOptions are deleted by ScheduleID.
        nSchedule = clsMarsScheduler.GetScheduleID(0, nPackID, 0, 0)

        Rs = clsMarsData.GetData("SELECT ReportID FROM ReportAttr WHERE PackID = " & nPackID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Rs IsNot Nothing Then
            Do While Rs.EOF = False
                ' Passing nPackID makes each DeleteReport skip its own running check and log
                ' as PACKED. Each member's own destinations and options are removed inside
                ' that call.
                DeleteReport(Rs("reportid").Value, nPackID)
                Rs.MoveNext()
            Loop

            Rs.Close()
        End If

        Dim Where As String = " WHERE PackID = " & nPackID

        ' Clears any ReportAttr row still carrying this PackID after the member loop.
        SQL = "DELETE FROM ReportAttr " & Where
        clsMarsData.WriteData(SQL, False, False)

        SQL = "DELETE FROM ScheduleAttr " & Where
        clsMarsData.WriteData(SQL, False, False)


        SQL = "DELETE FROM BlankReportAlert " & Where
        clsMarsData.WriteData(SQL, False, False)

        SQL = "DELETE FROM PackageAttr " & Where
        clsMarsData.WriteData(SQL, False, False)

        SQL = "DELETE FROM UserView " & Where
        clsMarsData.WriteData(SQL, False, False)

        SQL = "DELETE FROM PackagedReportAttr " & Where
        clsMarsData.WriteData(SQL, False, False)

        SQL = "DELETE FROM Tasks WHERE ScheduleID =" & nSchedule
        clsMarsData.WriteData(SQL, False, False)

        SQL = "DELETE FROM ScheduleOptions WHERE ScheduleID =" & nSchedule
        clsMarsData.WriteData(SQL, False, False)

        ' Filtered by ObjectType 'Package' so report refresher rows with the same number stay.
        SQL = "DELETE FROM RefresherAttr WHERE ObjectType = 'Package' AND ObjectID = " & nPackID
        clsMarsData.WriteData(SQL, False, False)

        clsMarsData.WriteData("DELETE FROM DynamicAttr WHERE PackID =" & nPackID, False, False)
        clsMarsData.WriteData("DELETE FROM DynamicLink WHERE PackID =" & nPackID, False, False)

        clsMarsData.WriteData("DELETE FROM StampAttr WHERE ForeignID =" & nPackID, True, False)

        ' Package-level destinations are found by PackID; report-level ones were handled
        ' inside each DeleteReport call.
        DeleteDestination(0, nPackID, 0)

        clsMarsAudit._LogAudit(packName, clsMarsAudit.ScheduleType.PACKAGE, clsMarsAudit.AuditAction.DELETE)
    End Sub

    ''' <summary>
    ''' When focus leaves the combo, selects the item whose text matches exactly, ignoring case.
    ''' FindStringExact returns -1 when nothing matches, which leaves nothing selected.
    ''' </summary>
    Public Sub AutoCompleteLeave(ByVal oCombo As System.Windows.Forms.ComboBox)
        Dim lookupindex As Integer

        lookupindex = oCombo.FindStringExact(oCombo.Text)

        ' Passing through -1 makes the assignment below a real change whenever a match exists,
        ' even if that item was already selected.
        oCombo.SelectedIndex = -1
        oCombo.SelectedIndex = lookupindex
    End Sub

    ''' <summary>
    ''' Type-ahead after each key: finds the first item that starts with the typed text and
    ''' fills in the rest as selected text, so further typing replaces it. Navigation and
    ''' deletion keys return early, so Backspace or Delete can remove the suggested tail without
    ''' it being filled back in.
    ''' </summary>
    Public Sub AutoCompleteKeyUp(ByVal oCombo As System.Windows.Forms.ComboBox, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Or e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Back Or e.KeyCode = Keys.CapsLock Then
            Return
        End If

        Dim i As Integer
        Dim Item As Object
        Dim text As String = oCombo.Text
        Dim autotext As String
        Dim addtext As String

        ' FindString matches a prefix and ignores case. For example, typed "rep" with the item
        ' "Report A" gives addtext "ort A", and the box shows "report A" with the user's own
        ' casing kept.
        i = oCombo.FindString(text)

        If i >= 0 Then
            Item = oCombo.Items(i)

            autotext = oCombo.GetItemText(Item)
            addtext = autotext.Substring(text.Length)

            oCombo.Text = text + addtext
            oCombo.Text = text + addtext
            ' Only the completed tail is highlighted. In the "rep" example, SelectionStart is
            ' 3 and SelectionLength is 5.
            oCombo.SelectionStart = text.Length
            oCombo.SelectionLength = addtext.Length
        End If

    End Sub


    ''' <summary>
    ''' Drives the main form's status-bar progress bar and label, and does nothing unless
    ''' gVisible is True. Finish first shows nValue and sMsg, then resets the bar to 0 and the
    ''' label to "Ready" and disables the close button. On Error Resume Next skips any failing
    ''' line, such as a missing item, and carries on with the next.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> Public Sub BusyProgress(Optional ByVal nValue As Int32 = 0, Optional ByVal sMsg As String = "Ready", Optional ByVal Finish As Boolean = False)
        On Error Resume Next

        Dim oProgress As DevComponents.DotNetBar.ProgressBarItem
        Dim oStatus As DevComponents.DotNetBar.LabelItem
        Dim close_button As DevComponents.DotNetBar.ButtonItem

        ' The three items are looked up by their DotNetBar item names on every call.
        oProgress = CType(oMain.DotNetBarManager1.GetItem("item_116"), ProgressBarItem)
        oStatus = CType(oMain.DotNetBarManager1.GetItem("label105"), LabelItem)
        close_button = CType(oMain.DotNetBarManager1.GetItem("item_264"), ButtonItem)

        If gVisible = True Then
            oProgress.Visible = True
            close_button.Enabled = True

            oProgress.Value = nValue
            oStatus.Text = sMsg

            ' DoEvents lets the status bar repaint during a long operation. It also processes
            ' any other pending messages, including user input.
            Application.DoEvents()

            If Finish = True Then
                oProgress.Value = 0
                oStatus.Text = "Ready"

                close_button.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Saves the chosen view style, then applies it to every open window. Details view rebuilds
    ''' the list from the node selected in each window's folder tree, because the columns depend
    ''' on whether a folder, smart folder or package is shown. Other styles only switch View and
    ''' refresh.
    ''' </summary>
    Public Sub SetViewStyle(ByVal oView As System.Windows.Forms.View)
        Dim nFolderID As Integer
        Dim sType As String
        Dim oWnd As frmWindow
        Dim sKey As String = "Software\SelreTor\" & Application.ProductName

        SaveRegistry("WindowViewStyle", oView.ToString, False, "")

        For Each oWnd In oWindow
            ' A failure in one window is swallowed so the remaining windows are still
            ' processed.
            Try

                If oView = View.Details Then
                    If oWnd.tvFolders.SelectedNode Is Nothing Then
                        nFolderID = 0
                    Else
                        ' Node tags have the form "Type:ID". For example, "Folder:42", the
                        ' form NewFolder builds, gives type "Folder" and ID 42.
                        nFolderID = GetDelimitedWord(oWnd.tvFolders.SelectedNode.Tag, 2, ":")
                    End If

                    Try
                        ' With no selected node, the Tag access throws and the type falls back
                        ' to Desktop, paired with folder ID 0 above.
                        sType = GetDelimitedWord(oWnd.tvFolders.SelectedNode.Tag, 1, ":")
                    Catch
                        sType = "Desktop"
                    End Try


                    With oWnd.lsvWindow
                        ' Types are compared in lower case, so tag casing does not matter; an
                        ' unrecognised type leaves the list as it was.
                        If sType.ToLower = "folder" Or sType.ToLower = "desktop" Then
                            BuildFolderDetails(nFolderID, oWnd, "", "", "", "", False, False)
                        ElseIf sType.ToLower = "smartfolder" Then
                            ' Smart folders get a fixed four-column layout before
                            ' OpenSmartFolder fills the rows.
                            With oWnd.lsvWindow
                                .View = View.Details
                                .Items.Clear()
                                .Columns.Clear()
                                With .Columns
                                    .Add("Name", 100, HorizontalAlignment.Left)
                                    .Add("Frequency", 100, HorizontalAlignment.Left)
                                    .Add("Next Run", 100, HorizontalAlignment.Left)
                                    .Add("Owner", 100, HorizontalAlignment.Left)
                                End With
                            End With
                            Call OpenSmartFolder(nFolderID, oWnd.lsvWindow)

                        ElseIf sType.ToLower = "package" Then
                            BuildPackageDetails(nFolderID, oWnd)
                        End If
                    End With
                Else
                    oWnd.lsvWindow.View = oView
                    RefreshView(oWnd)
                End If
            Catch : End Try
        Next

    End Sub

    ''' <summary>
    ''' Creates a folder under nParent after checking Folder Management access, prompting until
    ''' the name is unused among that parent's children. Returns a Hashtable with Name and a Tag
    ''' of "Folder:&lt;id&gt;", the form SetViewStyle parses. Returns Nothing when access is
    ''' denied or the user cancels.
    ''' </summary>
    Function NewFolder(ByVal nParent As Integer) As Collections.Hashtable
        If clsMarsSecurity._HasGroupAccess("Folder Management") = False Then Return Nothing

        Dim SQL As String
        Dim folderName As String = ""
        Dim oUser As clsMarsUsers
        ' The ID is allocated before the prompt, so one is taken even when the user then
        ' cancels.
        Dim newID As Long = clsMarsData.CreateDataID("", "")
        Dim sCols As String
        Dim sVals As String
        Dim oFold As Collections.Hashtable
        Dim Rs As ADODB.Recordset

        Do
            folderName = InputBox("Please enter the new folder name", _
                Application.ProductName, "Untitled Folder")

            ' InputBox returns an empty string on Cancel, and VB treats an empty string as
            ' equal to Nothing. Both Cancel and an empty name therefore end here.
            If folderName = Nothing Then Return Nothing

            ' Uniqueness is checked only within the same parent, so the same name under a
            ' different parent is allowed.
            SQL = "SELECT * FROM Folders WHERE FolderName ='" & SQLPrepare(folderName) & "' AND Parent =" & nParent

            Rs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            Try
                If Rs.EOF = False Then
                    Select Case MessageBox.Show("A folder with the provided name already exists in this folder", Application.ProductName, MessageBoxButtons.RetryCancel, MessageBoxIcon.Exclamation)
                        Case Windows.Forms.DialogResult.Retry
                            Rs.Close()
                            ' Continue Do goes back to the prompt. Exit Do below is reached
                            ' only when the name is unused or the check throws.
                            Continue Do
                        Case Else
                            Rs.Close()
                            Return Nothing
                    End Select
                Else
                    Rs.Close()
                End If
            Catch : End Try

            Exit Do
        Loop



        sCols = "FolderID,FolderName, Parent"

        sVals = newID & ",'" & SQLPrepare(folderName) & "'," & nParent

        SQL = "INSERT INTO Folders (" & sCols & ") VALUES (" & sVals & ")"

        clsMarsData.WriteData(SQL, True, False)

        oUser = New clsMarsUsers
        ' The current user, gUser, is given a folder view of the new ID.
        oUser.AssignView(CInt(newID), gUser, clsMarsUsers.enViewType.ViewFolder)

        clsMarsAudit._LogAudit(folderName, clsMarsAudit.ScheduleType.FOLDER, clsMarsAudit.AuditAction.CREATE)

        oFold = New Collections.Hashtable
        oFold.Add("Name", folderName)
        oFold.Add("Tag", "Folder:" & newID)

        Return oFold
    End Function

    ''' <summary>
    ''' Moves a folder under one chosen in frmFolders, with the desktop offered as a target.
    ''' Returns WriteData's result. It returns False for moving a folder into itself or a
    ''' rejected target, and the default False when the picker returns Nothing.
    ''' </summary>
    Function MoveFolder(ByVal nFolderID As Integer) As Boolean
        Dim oFolder As New frmFolders
        Dim nNewFolderID As Integer
        Dim SQL As String
        Dim sField() As String

        oFolder.SelectDeskTop = True

        sField = oFolder.GetFolder("Please select the folder")

        If sField Is Nothing Then
            Exit Function
        End If

        ' The second element of the picker result holds the target folder ID.
        nNewFolderID = sField(1)

        If nFolderID = nNewFolderID Then
            MessageBox.Show("A folder cannot be moved into itself", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        ElseIf Not IsMoveValid(nFolderID, nNewFolderID) Then
            MessageBox.Show("Cannot move the folder as the destination is a subfolder of the source folder", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End If

        SQL = "UPDATE Folders SET Parent = " & nNewFolderID & " WHERE FolderID = " & nFolderID
        Return clsMarsData.WriteData(SQL, True, False)
    End Function

    ''' <summary>
    ''' Returns False when parentID is among the descendants of folderID. A null
    ''' recordset or any error during the read returns True.
    ''' </summary>
    Private Function IsMoveValid(ByVal folderID As Integer, ByVal parentID As Integer) As Boolean
        Try
            Dim SQL As String = "SELECT FolderID FROM Folders WHERE Parent=" & folderID
            Dim oData As ADODB.Recordset
            Dim isGood As Boolean = True

            oData = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oData Is Nothing Then Return True

            Do While oData.EOF = False
                Dim fid As Integer = oData("folderid").Value

                If fid = parentID OrElse Not IsMoveValid(fid, parentID) Then
                    isGood = False
                    Exit Do
                End If

                oData.MoveNext()
            Loop

            oData.Close()
            oData = Nothing

            Return isGood
        Catch ex As Exception
            Return True
        End Try
    End Function

End Class
