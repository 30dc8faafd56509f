Imports DevComponents.DotNetBar

''' <summary>
''' Hosts the condition list for one event. The list is rebuilt from the EventConditions table after
''' every add, edit and reorder, and each row's Tag holds its ConditionID, which every handler uses
''' as the database key.
''' </summary>
Public Class ucConditions
    ''' <summary>
    ''' Event ID that new conditions are saved under. It is set through m_EventID each time
    ''' LoadConditions runs, and it starts at 99999, the same value LoadConditions uses when no ID
    ''' is passed.
    ''' </summary>
    Private nEventID As Int32 = 99999
    ''' <summary>
    ''' Order position handed to the add forms; the add handler sets it just before opening a form.
    ''' </summary>
    Private nOrderID As Int32 = 0
    Public Property m_EventID() As Integer
        Get
            Return nEventID
        End Get
        Set(ByVal value As Integer)
            nEventID = value
        End Set
    End Property

    Public Property m_OrderID() As Integer
        Get
            Return nOrderID
        End Get
        Set(ByVal value As Integer)
            nOrderID = value
        End Set
    End Property

    ''' <summary>
    ''' Stores EventID first, so that later reloads and adds use the same event. Rows are read in
    ''' OrderID order, so list position follows the stored order, which the up and down handlers
    ''' depend on.
    ''' </summary>
    Sub LoadConditions(Optional ByVal EventID As Integer = 99999)
        m_EventID = EventID
        Dim oRs As ADODB.Recordset

        Dim SQL As String = "SELECT * FROM EventConditions WHERE EventID = " & EventID & " ORDER BY OrderID"

        oRs = clsMarsData.GetData(SQL)

        ' If the query returns no recordset, the method leaves before Clear, so the list keeps
        ' whatever rows it already shows.
        If oRs Is Nothing Then Return

        lsvConditions.Items.Clear()

        Do While oRs.EOF = False
            Dim oItem As ListViewItem
            oItem = lsvConditions.Items.Add(oRs("conditionname").Value)
            ' The condition type goes into the second column in upper case. The edit and selection
            ' handlers lower-case it again before matching.
            oItem.SubItems.Add(CStr(oRs("conditiontype").Value).ToUpper)
            ' A returnvalue of 1 shows as TRUE; any other value shows as FALSE.
            If oRs("returnvalue").Value = 1 Then
                oItem.SubItems.Add("TRUE")
            Else
                oItem.SubItems.Add("FALSE")
            End If

            oItem.Tag = oRs("conditionid").Value
            oRs.MoveNext()
        Loop

        oRs.Close()
    End Sub

    ''' <summary>
    ''' Handles both the Edit button and a double-click on the list. The lower-cased type text picks
    ''' the editor form and its mode. A type that matches no case opens nothing, but the list is
    ''' still reloaded.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click, lsvConditions.DoubleClick
        If Me.lsvConditions.SelectedItems.Count = 0 Then Return

        Dim oItem As ListViewItem = Me.lsvConditions.SelectedItems(0)
        Dim sName As String = oItem.SubItems(1).Text
        Dim nConditionID As Integer = CType(oItem.Tag, Integer)
        Select Case sName.ToLower
            Case "file exists"
                Dim oFile As New frmEventFileExists
                oFile.m_Type = frmEventFileExists.TYPES.FILE_EXISTS
                oFile.EditCondition(nConditionID)
            Case "database record exists"
                Dim oDB As New frmEventDatabaseExists
                oDB.m_Type = frmEventDatabaseExists.TYPES.DB_EXISTS
                oDB.EditCondition(nConditionID)
            Case "file has been modified"
                Dim oFile As New frmEventFileExists
                oFile.m_Type = frmEventFileExists.TYPES.FILE_MODIFIED
                oFile.EditCondition(nConditionID)
            Case "window is present"
                Dim oProcess As New frmEventProcessExists
                oProcess.m_Type = frmEventProcessExists.TYPES.WINDOW_EXISTS
                oProcess.EditCondition(nConditionID)
            Case "process exists"
                Dim oProcess As New frmEventProcessExists
                oProcess.m_Type = frmEventProcessExists.TYPES.PROCESS_EXISTS
                oProcess.EditCondition(nConditionID)
            Case "unread email is present"
                Dim oMail As New frmEventEmailExists
                oMail.EditCondition(nConditionID)
            Case "database record has changed"
                Dim oDb As New frmEventDatabaseExists
                oDb.m_Type = frmEventDatabaseExists.TYPES.DB_MODIFIED
                oDb.EditCondition(nConditionID)
        End Select

        LoadConditions(m_EventID)
    End Sub

    Private Sub btnAdd_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnAdd.MouseClick
        ' Drops the type menu at the click point, measured from the button's top-left corner.
        mnuType.Show(btnAdd, New Point(e.X, e.Y))
    End Sub

    ''' <summary>
    ''' One handler serves all seven type menu items and tells them apart by the item's lower-cased
    ''' text, so changing a menu caption also changes which branch runs.
    ''' </summary>
    Private Sub DatabaseRecordExistsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DatabaseRecordExistsToolStripMenuItem.Click, UnreadMailIsPresentToolStripMenuItem.Click, FileHasBeenModifiedToolStripMenuItem.Click, FileExistsToolStripMenuItem.Click, DatabaseRecordHasBeenModifiedToolStripMenuItem.Click, WindowIsPresentToolStripMenuItem.Click, ProcessExistsToolStripMenuItem.Click
        Dim mnu As ToolStripMenuItem = sender

        ' Below the corporate edition, only the first condition can be added; once one exists, the
        ' upgrade prompt is shown and nothing is added.
        If lsvConditions.Items.Count > 0 And gnEdition < gEdition.CORPORATE Then
            _NeedUpgrade(gEdition.CORPORATE)
            Return
        End If

        ' Puts the new condition after the existing rows, one past the highest stored OrderID for
        ' this event, or at 1 when none is stored.
        nOrderID = lsvConditions.Items.Count + 1
        Dim oMaxRs As ADODB.Recordset = clsMarsData.GetDataWith("SELECT MAX(OrderID) FROM EventConditions WHERE EventID = ?", nEventID)
        If Not oMaxRs Is Nothing Then
            If oMaxRs.EOF = False AndAlso Not IsDBNull(oMaxRs(0).Value) Then nOrderID = CInt(oMaxRs(0).Value) + 1
            oMaxRs.Close()
        End If

        Select Case mnu.Text.ToLower
            Case "database record exists"
                Dim oDB As New frmEventDatabaseExists
                oDB.m_Type = frmEventDatabaseExists.TYPES.DB_EXISTS
                oDB.AddCondition(nEventID, nOrderID)
            Case "database record has been modified"
                Dim oDB As New frmEventDatabaseExists
                oDB.m_Type = frmEventDatabaseExists.TYPES.DB_MODIFIED
                oDB.AddCondition(nEventID, nOrderID)
            Case "file exists"
                Dim oFile As New frmEventFileExists
                oFile.m_Type = frmEventFileExists.TYPES.FILE_EXISTS
                oFile.AddCondition(nEventID, nOrderID)
            Case "file has been modified"
                Dim oFile As New frmEventFileExists
                oFile.m_Type = frmEventFileExists.TYPES.FILE_MODIFIED
                oFile.AddCondition(nEventID, nOrderID)
            Case "process exists"
                Dim oProcess As New frmEventProcessExists
                oProcess.m_Type = frmEventProcessExists.TYPES.PROCESS_EXISTS
                oProcess.AddCondition(nEventID, nOrderID)
            Case "unread mail is present"
                Dim oMail As New frmEventEmailExists
                oMail.AddCondition(nEventID, nOrderID)
            Case "window is present"
                Dim oProcess As New frmEventProcessExists
                oProcess.m_Type = frmEventProcessExists.TYPES.WINDOW_EXISTS
                oProcess.AddCondition(nEventID, nOrderID)
        End Select

        LoadConditions(m_EventID)
    End Sub

    ''' <summary>
    ''' Deletes the row in the database and then removes only the list item, without reloading. The
    ''' remaining rows keep their stored OrderID values.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If Me.lsvConditions.SelectedItems.Count = 0 Then Return

        If MessageBox.Show("Delete the selected event definition?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Dim nConditionID As Integer = CType(Me.lsvConditions.SelectedItems(0).Tag, Integer)
            clsMarsEvent.DeleteCondition(nConditionID)
            Me.lsvConditions.SelectedItems(0).Remove()
        End If
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        If lsvConditions.SelectedItems.Count = 0 Then Return

        Dim oItem As ListViewItem = lsvConditions.SelectedItems(0)
        Dim oPrevious As ListViewItem
        Dim nPreviousOrderID As Integer
        Dim nOrderID As Integer
        ' The ID is saved before the reload because oItem is reused as the loop variable
        ' afterwards.
        Dim nItemID As Object = oItem.Tag
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        ' The top row has no neighbour above it, so nothing is swapped.
        If oItem.Index = 0 Then Return

        oPrevious = lsvConditions.Items(oItem.Index - 1)

        ' Both OrderIDs are read fresh from the database rather than taken from list positions. If
        ' a lookup finds no row, its variable stays 0.
        oRs = clsMarsData.GetData("SELECT OrderID FROM EventConditions WHERE ConditionID = " & oItem.Tag)

        If Not oRs Is Nothing Then
            If oRs.EOF = False Then
                nOrderID = oRs(0).Value
            End If
            oRs.Close()
        End If

        oRs = clsMarsData.GetData("SELECT OrderID FROM EventConditions WHERE ConditionID = " & oPrevious.Tag)

        If Not oRs Is Nothing Then
            If oRs.EOF = False Then
                nPreviousOrderID = oRs(0).Value
            End If
            oRs.Close()
        End If

        ' Swaps the two stored values. For example, if the selected row has 3 and the one above
        ' has 2, the selected row gets 2 and the other gets 3.
        SQL = "UPDATE EventConditions SET OrderID = " & nPreviousOrderID & " WHERE ConditionID = " & oItem.Tag
        clsMarsData.WriteData(SQL)

        SQL = "UPDATE EventConditions SET OrderID = " & nOrderID & " WHERE ConditionID = " & oPrevious.Tag
        clsMarsData.WriteData(SQL)

        ' The reload clears the selection, so the moved row is found again by its ConditionID and
        ' reselected, which lets repeated clicks keep moving it.
        LoadConditions(m_EventID)

        For Each oItem In lsvConditions.Items
            If oItem.Tag = nItemID Then
                oItem.Selected = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Mirror of btnUp_Click: swaps the stored OrderID of the selected row with the row below it,
    ''' then reloads and reselects.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        If lsvConditions.SelectedItems.Count = 0 Then Return

        Dim oItem As ListViewItem = lsvConditions.SelectedItems(0)
        Dim oNext As ListViewItem
        Dim nNextOrderID As Integer
        Dim nOrderID As Integer
        Dim nItemID As Object = oItem.Tag
        Dim SQL As String
        Dim oRs As ADODB.Recordset

        ' The last row has no neighbour below it, so nothing is swapped.
        If oItem.Index = lsvConditions.Items.Count - 1 Then Return

        oNext = lsvConditions.Items(oItem.Index + 1)

        oRs = clsMarsData.GetData("SELECT OrderID FROM EventConditions WHERE ConditionID = " & oItem.Tag)

        If Not oRs Is Nothing Then
            If oRs.EOF = False Then
                nOrderID = oRs(0).Value
            End If
            oRs.Close()
        End If

        oRs = clsMarsData.GetData("SELECT OrderID FROM EventConditions WHERE ConditionID = " & oNext.Tag)

        If Not oRs Is Nothing Then
            If oRs.EOF = False Then
                nNextOrderID = oRs(0).Value
            End If
            oRs.Close()
        End If

        SQL = "UPDATE EventConditions SET OrderID = " & nNextOrderID & " WHERE ConditionID = " & oItem.Tag
        clsMarsData.WriteData(SQL)

        SQL = "UPDATE EventConditions SET OrderID = " & nOrderID & " WHERE ConditionID = " & oNext.Tag
        clsMarsData.WriteData(SQL)

        LoadConditions(m_EventID)

        For Each oItem In lsvConditions.Items
            If oItem.Tag = nItemID Then
                oItem.Selected = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the cached snapshot for the selected database condition through
    ''' clsMarsEvent.CacheData. The cache is keyed by the condition name shown in the first column.
    ''' </summary>
    Private Sub RefreshData()
        If lsvConditions.SelectedItems.Count = 0 Then Return

        Dim nItem As Integer = lsvConditions.SelectedItems(0).Tag

        Dim oRs As ADODB.Recordset
        Dim Sql As String

        Dim sCon As String
        Dim sCriteria As String
        Dim sConString As String
        Dim sUseWhat As String
        Dim sKey As String

        Sql = "SELECT * FROM EventConditions WHERE ConditionID =" & nItem

        oRs = clsMarsData.GetData(Sql)

        If oRs Is Nothing Then Return

        If oRs.EOF = True Then
            oRs.Close()
            Return
        End If

        sCon = oRs("conditiontype").Value

        ' Condition types without "database" in their name have no data snapshot, so the method
        ' returns here.
        If sCon.ToLower.IndexOf("database") = -1 Then
            oRs.Close()
            Return
        End If

        sConString = oRs("connectionstring").Value
        sCriteria = oRs("searchcriteria").Value
        ' A null anyall value becomes an empty string, which never matches "NEW" below.
        sUseWhat = IsNull(oRs("anyall").Value, "")
        sKey = oRs("keycolumn").Value
        oRs.Close()

        ' This is an exact, case-sensitive comparison with the stored type. A "record exists"
        ' condition is cached only in NEW mode and without a key column; every other database type
        ' passes its key column.
        If sCon = "database record exists" Then
            If sUseWhat = "NEW" Then
                clsMarsEvent.CacheData(lsvConditions.SelectedItems(0).Text, sCriteria, sConString)
            End If
        Else
            clsMarsEvent.CacheData(lsvConditions.SelectedItems(0).Text, sCriteria, sConString, sKey)
        End If
    End Sub

    ''' <summary>
    ''' Resets the baseline that change detection compares against. Database types go through
    ''' RefreshData. "file has been modified" stores the file's current LastWriteTime, passed
    ''' through ConDateTime, in KeyColumn.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        If lsvConditions.SelectedItems.Count = 0 Then Return

        Dim nConditionID As Integer = lsvConditions.SelectedItems(0).Tag
        Dim oRs As ADODB.Recordset
        Dim sCon As String = ""
        Dim sPath As String

        oRs = clsMarsData.GetData("SELECT ConditionType, FilePath FROM EventConditions WHERE ConditionID =" & nConditionID)

        ' If no row is found, sCon stays empty, neither branch below runs, and the success message
        ' is still shown.
        If Not oRs Is Nothing Then
            If oRs.EOF = False Then
                sCon = oRs(0).Value
                sPath = IsNull(oRs("filepath").Value, "")
            End If
            oRs.Close()
        End If

        If sCon.ToLower.IndexOf("database") > -1 Then
            Me.RefreshData()
        ElseIf sCon = "file has been modified" Then
            Dim oFile As New IO.FileInfo(sPath)
            Dim sDate As Date = ConDateTime(oFile.LastWriteTime)

            clsMarsData.WriteData("UPDATE EventConditions SET KeyColumn ='" & sDate & "' WHERE ConditionID = " & nConditionID)
        End If

        ' This message appears after every branch, including when nothing was refreshed.
        MessageBox.Show("The cached data has been refreshed successfully", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Enables Refresh only for the three types listed below, as the lower-cased type column reads.
    ''' When the selection is cleared, the method returns early, so the button keeps its previous
    ''' state; the designer starts it disabled.
    ''' </summary>
    Private Sub lsvConditions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvConditions.SelectedIndexChanged
        If lsvConditions.SelectedItems.Count = 0 Then Return

        Dim sCon As String

        sCon = lsvConditions.SelectedItems(0).SubItems(1).Text.ToLower 'condition type

        Select Case sCon
            Case "file has been modified"
                btnRefresh.Enabled = True
            Case "database record exists"
                btnRefresh.Enabled = True
            Case "database record has changed"
                btnRefresh.Enabled = True
            Case Else
                btnRefresh.Enabled = False
        End Select
    End Sub
End Class
