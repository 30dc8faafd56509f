Imports DevComponents.DotNetBar
Partial Public Class frmViewOptons

	''' <summary>
	''' Set only by the check handlers while the form is visible. ViewOptions checks the saved items
	''' before ShowDialog, so loading the saved choice does not count as a change.
	''' </summary>
	Dim UserHasChanged As Boolean = False

	Public Sub New()
		MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
	End Sub
	
    ''' <summary>
    ''' The registry value defaults to "Glass". A value that matches no case leaves every option
    ''' unchecked, and ChangeTheme then applies no theme.
    ''' </summary>
    Private Sub frmViewOptons_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)

        Dim UI As New clsMarsUI
        Dim AppTheme As String

        AppTheme = UI.ReadRegistry("AppTheme", "Glass", False, "")

        Select Case AppTheme
            Case "Glass"
                Me.optGlass.Checked = True
            Case "Corporate"
                Me.optCorporate.Checked = True
            Case "XP"
                Me.optXP.Checked = True
            Case "Classic"
                Me.optClassic.Checked = True
        End Select

    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

	''' <summary>
	''' The four options share one group box, so at most one is checked. They are tested in the
	''' order Glass, XP, Corporate, Classic.
	''' </summary>
	Private Sub ChangeTheme(oUI As clsMarsUI)
        If Me.optGlass.Checked = True Then
            oUI.SetAppTheme(clsMarsUI.APPTHEMES.Glass)
        ElseIf Me.optXP.Checked = True Then
            oUI.SetAppTheme(clsMarsUI.APPTHEMES.XP)
        ElseIf Me.optCorporate.Checked = True Then
            oUI.SetAppTheme(clsMarsUI.APPTHEMES.Corporate)
        ElseIf Me.optClassic.Checked = True Then
            oUI.SetAppTheme(clsMarsUI.APPTHEMES.Classic)
        End If
    End Sub
    ''' <summary>
    ''' Save rewrites the user's column rows only when the list was changed, then applies the theme
    ''' and refreshes the current window's view. Count is the 1-based position used for progress and
    ''' also advances for unchecked items, so with 14 items the 7th reports (7 / 14) * 100 = 50.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Dim oItem As ListViewItem
        Dim sVals As String
        Dim sCols As String
        Dim clsMars As New clsMarsData
        Dim oUI As New clsMarsUI
        Dim Count As Integer = 1

        ' With an unchanged list, the stored columns stay as they are and only the theme is
        ' applied.
        If Me.UserHasChanged = False Then
            Call ChangeTheme(oUI)
            Me.Close()
            Exit Sub
        End If

        ' Every row for this user is removed first, so the table ends up holding exactly the
        ' checked items. Single quotes in gUser are doubled to keep the SQL literal intact.
        clsMarsData.WriteData("DELETE FROM UserColumns WHERE Owner ='" & Replace(gUser, "'", "''") & "'", True, False)

        sCols = "ColumnID,Caption,DataColumn,Owner"

        oUI.BusyProgress(10, "Saving Columns...", False)

        For Each oItem In Me.lsvDetails.Items
            oUI.BusyProgress((Count / Me.lsvDetails.Items.Count) * 100, "Processing columns...", False)
            If oItem.Checked = True Then
                ' Each row holds a new ID, the visible caption and the item's Tag as the data
                ' column name. ViewOptions restores the order by sorting on ColumnID and matches
                ' rows back to items by caption.
                sVals = clsMarsData.CreateDataID("", "") & "," & _
                "'" & oItem.Text & "'," & _
                "'" & oItem.Tag & "'," & _
                "'" & Replace(gUser, "'", "''") & "'"

                ' If an insert fails, the delete has already run, so only the rows inserted so far
                ' remain. The dialog then stays open with no theme change or refresh.
                If clsMars.InsertData("UserColumns", sCols, sVals, True) = False Then
                    oUI.BusyProgress(0, "Ready", True)
                    Exit Sub
                End If
            End If

            Count += 1
        Next

        oUI.BusyProgress(0, "Ready", True)

        ChangeTheme(oUI)

        ' The refresh makes the main list pick up the rows just written.
        oUI.RefreshView(oWindow(nWindowCurrent))


        Me.Close()

    End Sub
   
    ''' <summary>
    ''' Opens modally on the Themes tab without reading the saved columns, so the list shows only
    ''' its designer defaults.
    ''' </summary>
    Public Sub SetThemes()
        With Me
            Me.TabControl1.SelectedTab = Me.TabControl1.Tabs(1)
            .Text = "Choose application theme"
            .ShowDialog()
        End With
    End Sub
    ''' <summary>
    ''' Each saved row whose caption matches an item checks that item and moves it to the next top
    ''' slot, so the saved columns lead the list in saved order. For saved rows "Next Run" then
    ''' "Frequency", Next Run goes to index 0 and Frequency to index 1.
    ''' </summary>
    Public Sub ViewOptions(Optional ByVal Themes As Boolean = False)
        Dim clsMars As New clsMarsData
        Dim oData As ADODB.Recordset
        Dim oItem As ListViewItem
        Dim sSQL As String
        Dim i As Integer = 0


        sSQL = "SELECT * FROM UserColumns WHERE Owner ='" & Replace(gUser, "'", "''") & "' ORDER BY ColumnID"

        oData = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Do While oData.EOF = False
            For Each oItem In Me.lsvDetails.Items
                If oItem.Text = oData("caption").Value Then
                    oItem.Checked = True
                    MoveListViewItemToPos(oItem, Me.lsvDetails, i)
                    i += 1
                End If
            Next
            oData.MoveNext()
        Loop

        oData.Close()

        With Me
            ' True opens on the Themes tab, and False keeps the Columns tab.
            Select Case Themes
                Case False
                    .Text = "Choose details..."
                Case True
                    .Text = "Application Themes"
                    Me.TabControl1.SelectedTab = Me.TabControl1.Tabs(1)
            End Select
            .ShowDialog()
        End With
    End Sub

    Private Sub CheckChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.Visible = True Then
            Me.UserHasChanged = True
        End If
    End Sub

    ''' <summary>
    ''' Marks the list as changed only while the form is shown, so checks made during loading are
    ''' ignored.
    ''' </summary>
    Private Sub lsvDetails_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lsvDetails.ItemChecked
        If Me.Visible = True Then
            Me.UserHasChanged = True
        End If
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        MoveListViewItem(Me.lsvDetails, True)
    End Sub
    ''' <summary>
    ''' Swaps the item with whatever is at newIndex rather than shifting the others. For A,B,C,D,
    ''' moving C to 0 gives C,B,A,D. newIndex must be a valid index in lsv.
    ''' </summary>
    Private Sub MoveListViewItemToPos(ByVal listItem As ListViewItem, ByVal lsv As ListView, ByVal newIndex As Integer)
        Dim i As Integer
        Dim swapItem As ListViewItem
        Dim prevIndex As Integer
        Dim itemList() As ListViewItem
        Dim lvi As ListViewItem

        If listItem Is Nothing Then Exit Sub

        ' Add all items to an array so we can manipulate them.
        i = 0
        ReDim itemList(lsv.Items.Count - 1)
        For Each lvi In lsv.Items
            itemList(i) = lvi
            i = i + 1
        Next

        ' Remember the position of the item we want to move.
        prevIndex = listItem.Index
        swapItem = lsv.Items(newIndex)

        ' Swap.
        itemList(newIndex) = listItem
        itemList(prevIndex) = swapItem

        ' Re-add the listview items in the new order.
        lsv.Items.Clear()
        For Each lvi In itemList
            lsv.Items.Add(lvi)
        Next

    End Sub
    ''' <summary>
    ''' Swaps the selected item with its neighbour above or below and returns its new index. It
    ''' returns 0 when nothing is selected or the item is already at that end, which matches a real
    ''' move to index 0.
    ''' </summary>
    Private Function MoveListViewItem(ByVal lsv As ListView, ByVal moveUp As Boolean) As Integer
        Dim i As Integer
        Dim swapItem As ListViewItem
        Dim prevIndex As Integer
        Dim moveIndex As Integer
        Dim itemIndex As Integer
        Dim itemList() As ListViewItem
        Dim lvi As ListViewItem

        ' Make sure that an item is selected.  Return if there's none.
        If lsv.SelectedItems.Count = 0 Then Return 0

        If Not moveUp Then
            ' Down button. -- Return if the selected item is already at the bottom.
            If lsv.SelectedItems(0).Index = lsv.Items.Count - 1 Then Return 0
            ' Move down.
            itemIndex = 1
        Else
            ' Up button. -- Return if the selected item is already at the top.
            If lsv.SelectedItems(0).Index = 0 Then Return 0
            ' Move up.
            itemIndex = -1
        End If

        ' Add all items to an array so we can manipulate them.
        i = 0
        ReDim itemList(lsv.Items.Count - 1)
        For Each lvi In lsv.Items
            itemList(i) = lvi
            i = i + 1
        Next
        ' Remember the position of the item we want to move.
        moveIndex = lsv.SelectedItems(0).Index + itemIndex
        prevIndex = lsv.SelectedItems(0).Index
        swapItem = lsv.Items(prevIndex + itemIndex)
        ' Swap.
        itemList(prevIndex + itemIndex) = lsv.SelectedItems(0)
        itemList(prevIndex) = swapItem
        ' Re-add the listview items in the new order.
        lsv.Items.Clear()
        For Each lvi In itemList
            lsv.Items.Add(lvi)
            ' Only the moved item stays selected, so repeated clicks on Up or Down keep moving the
            ' same item.
            If lvi.Index = moveIndex Then
                lvi.Selected = True
            Else
                lvi.Selected = False
            End If
        Next
        lsv.Refresh()

        ' Return the index of the moved item; this can be used if you want to call MoveListViewItem several times.
        Return moveIndex
    End Function


    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        MoveListViewItem(Me.lsvDetails, False)
    End Sub
End Class
