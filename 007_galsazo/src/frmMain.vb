Imports System.IO
Imports Microsoft.Win32
Imports System.Threading
Imports System.Threading.Thread
Imports System.Data.OleDb
Imports System.Net.Mail
Imports System.Collections.Generic
Imports DevComponents.DotNetBar

''' <summary>
''' Acts as the MDI shell of the application. It validates the user through a splash dialog, applies
''' edition and connection-type rules, opens the first desktop window, and then routes every menu,
''' toolbar and bubble-button click to the dialog or system tool it names. Most state is shared with
''' other modules: the oWindow array of desktops (nWindowCount is its upper bound, nWindowCurrent
''' the active index), plus gConType, gnEdition and sAppPath, which decide which commands are
''' enabled and which files are touched. DotNetBarManager1_ItemClick is the central dispatcher and
''' matches items by lower-cased caption, while the btn* handlers repeat single cases for the bubble
''' bar. Connection switches persist ConType and ConString to the registry, then restart the
''' executable so the next login uses the new store.
''' </summary>
Public Class frmMain
    ''' <summary>
    ''' Shared helper for registry reads and writes, view styles, refreshes and the progress
    ''' display; this one instance serves every handler in the form.
    ''' </summary>
    Dim oUI As New clsMarsUI
    ''' <summary>
    ''' Assigned by DotNetBarManager1_ContainerLoadControl when the dock container asks for its
    ''' content, and Nothing until that event has run.
    ''' </summary>
    Public dock As galsazo.frmDock
    ''' <summary>
    ''' Backing flag for m_UserCancel; being Shared, every instance of the form and any other code
    ''' reading the property see the same value.
    ''' </summary>
    Shared UserCancel As Boolean = False

    ''' <summary>
    ''' Reading the property consumes the flag: the getter returns the current value and resets it
    ''' to False. After the 'cancel' menu sets it, only the first reader sees True, and later reads
    ''' see False until it is set again.
    ''' </summary>
    Public Shared Property m_UserCancel() As Boolean
        Get
            Dim nCancel As Boolean = UserCancel

            If UserCancel = True Then
                UserCancel = False
            End If

            Return nCancel
        End Get
        Set(ByVal value As Boolean)
            UserCancel = value
        End Set
    End Property

    ''' <summary>
    ''' Runs designer initialisation, then finds the MdiClient that Windows Forms adds because
    ''' IsMdiContainer is True, and recolours it; that client is the area behind the desktop
    ''' windows.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Dim ctlChild As Control

        For Each ctlChild In Me.Controls
            Dim clt As MdiClient
            Try
                ' With implicit conversion, assigning a control that is not an MdiClient throws
                ' InvalidCastException. The Catch turns that into Nothing, so the loop skips the
                ' dock sites and the bubble bar.
                clt = ctlChild
            Catch
                clt = Nothing
            End Try
            'Set the back color
            If Not clt Is Nothing Then clt.BackColor = Color.FromArgb(128, 128, 128)
        Next

    End Sub

    ''' <summary>
    ''' Forces the data store back to the file system when the licensed edition does not cover the
    ''' current connection type. gEdition values are compared with &lt;, so the check relies on
    ''' editions being ordered: ODBC needs at least ENTERPRISE and LOCAL at least GOLD. Example: an
    ''' edition below GOLD with gConType "LOCAL" sets sWhat to the local SQL Server wording, warns,
    ''' migrates and stores ConType DAT. Only the registry value changes here; gConType is not
    ''' reassigned.
    ''' </summary>
    Private Sub _CheckODBC()
        Dim sMsg As String
        Dim ioerr As Boolean = False
        Dim sWhat As String

        If gnEdition < gEdition.ENTERPRISE And gConType = "ODBC" Then
            sWhat = "an ODBC/SQL Server"
            ioerr = True
        ElseIf gnEdition < gEdition.GOLD And gConType = "LOCAL" Then
            sWhat = "a Local SQL Server"
            ioerr = True
        End If

        If ioerr = True Then
            sMsg = "Your current BRILETEC edition does not allows the use of " & sWhat & " datasource. Press OK to migrate your BRILETEC to file system"

            MessageBox.Show(sMsg, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            ' Data is migrated to m_datConString before the registry write, so the stored type
            ' changes only after the migration call has returned.
            clsMigration.MigrateSystem(clsMigration.m_datConString, "", "")

            oUI.SaveRegistry("ConType", "DAT", False, "")
        End If
    End Sub


    ''' <summary>
    ''' Keeps the bubble bar near the bottom centre of the window. Example: a window 700 pixels high
    ''' and 1000 wide with the designer's 613x48 bar gives Top = 700 - (48 + 57) = 595 and Left =
    ''' 500 - 306.5, rounded on assignment. Any exception is ignored.
    ''' </summary>
    Private Sub MoveBubbleBar()
        Try
            BubbleBar.Top = Me.Height - (BubbleBar.Height + 57)
            BubbleBar.Left = Me.Width / 2 - BubbleBar.Width / 2
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Restores task-pane visibility from the ShowTaskPane registry value. "1" shows the bar that
    ''' contains item_109 and checks btnTaskPane; anything else, including the default "0", hides
    ''' that bar and unchecks the button. The bar is reached through its item via GetItemBar. If
    ''' item_109 is missing, only the button state changes.
    ''' </summary>
    Protected Sub ProcessTaskPane()
        Dim ioItem As ButtonItem = CType(DotNetBarManager1.GetItem("item_109", True), ButtonItem)
        Dim ioButton1 As ButtonItem = CType(DotNetBarManager1.GetItem("btnTaskPane", True), ButtonItem)

        If oUI.ReadRegistry("ShowTaskPane", "0", False, "") = "1" Then
            ioButton1.Checked = True

            If Not ioItem Is Nothing Then
                Dim ioBar As Bar = DotNetBarManager1.GetItemBar(ioItem)

                ioBar.Visible = True
            End If

        Else
            ioButton1.Checked = False

            If Not ioItem Is Nothing Then
                Dim ioBar As Bar = DotNetBarManager1.GetItemBar(ioItem)

                ioBar.Visible = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' DotNetBar raises this when a dock container needs its content. For the container named
    ''' dDock, a new frmDock is created with TopLevel False, which a Form needs before it can be
    ''' hosted as a child control. The form is kept in the public dock field.
    ''' </summary>
    Private Sub DotNetBarManager1_ContainerLoadControl(ByVal sender As Object, ByVal e As System.EventArgs) Handles DotNetBarManager1.ContainerLoadControl
        Dim ioItem As DockContainerItem

        Dim ioMnu As BaseItem = CType(sender, BaseItem)

        If ioMnu.Name = "dDock" Then
            ioItem = ioMnu
            dock = New frmDock
            dock.TopLevel = False

            ioItem.Control = dock
            ioMnu.Displayed = True
        End If
    End Sub

    ''' <summary>
    ''' Startup order matters. Login through the splash dialog comes first, then the first-run and
    ''' edition checks (which may migrate the store), the first desktop, menu states and saved
    ''' preferences, the optional remote auto-connect, and finally the tips and task pane.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim frmS As frmSplash = New frmSplash

        frmS.ShowDialog()

        ' End stops the process at once without raising form closing events, so a failed
        ' validation never reaches the rest of startup.
        If frmS.IsValidated = False Then End

        _FirstRun()
        _CheckODBC()

        ' Shows only the date at first; tmDate_Elapsed overwrites it with the date and time on
        ' each tick.
        Dim LabelX1 As LabelItem = DotNetBarManager1.GetItem("item_925")
        LabelX1.Text = Date.Now.Date

        ' oWindow holds every desktop, with nWindowCount as its upper bound. With nWindowCount at
        ' 0 this gives one slot, and Preserve keeps any entries already present.
        ReDim Preserve oWindow(nWindowCount)

        oWindow(nWindowCount) = New frmWindow
        oWindow(nWindowCount).MdiParent = Me
        nWindowCurrent = nWindowCount
        ' The Tag carries the window's own index into oWindow, so the first desktop has Tag 0.
        oWindow(nWindowCount).Tag = nWindowCount
        oWindow(nWindowCount).Text = "Desktop"
        oWindow(nWindowCount).Show()

        ' Defaults to "LargeIcon" and is matched case-insensitively by the Select Case further
        ' down.
        Dim nViewStyle As String = oUI.ReadRegistry("WindowViewStyle", "LargeIcon", False, "")

        ' The four view-style buttons are handled as one group so that one of them is checked.
        ' Index 0 is large icons, 1 list, 2 details and 3 tile, the same order used in
        ' DotNetBarManager1_ItemClick.
        Dim iViewOpt(3) As ButtonItem

        iViewOpt(0) = DotNetBarManager1.GetItem("item_568")
        iViewOpt(1) = DotNetBarManager1.GetItem("item_575")
        iViewOpt(2) = DotNetBarManager1.GetItem("item_582")
        iViewOpt(3) = DotNetBarManager1.GetItem("ButtonItem2")

        Dim label2 As LabelItem
        Dim item99 As ButtonItem

        label2 = DotNetBarManager1.GetItem("taskUser", True)
        label2.Text = "User: " & gRole & "\" & gUser

        label2 = DotNetBarManager1.GetItem("taskCon", True)
        item99 = DotNetBarManager1.GetItem("item_153")

        ' item_153's caption flips so the same menu item always offers the opposite migration.
        ' ItemClick routes by that caption, "migrate to sql server/odbc" or "migrate to file
        ' system".
        If gConType = "DAT" Then
            label2.Text = "Connection: File"
            item99.Text = "Migrate to SQL Server/ODBC"
        Else
            label2.Text = "Connection : SQL Server/ODBC"
            item99.Text = "Migrate to File System"
        End If

        ' The next blocks enable items by connection type. A file store enables item_166 and
        ' item_258 and disables item_247; LOCAL disables item_163; ODBC or LOCAL disables
        ' item_487. Any other gConType value takes the Else branch of each test.
        item99 = DotNetBarManager1.GetItem("item_166")

        If gConType = "DAT" Then
            item99.Enabled = True
        Else
            item99.Enabled = False
        End If

        item99 = DotNetBarManager1.GetItem("item_247")

        If gConType = "DAT" Then
            item99.Enabled = False
        Else
            item99.Enabled = True
        End If

        item99 = DotNetBarManager1.GetItem("item_258")

        If gConType = "DAT" Then
            item99.Enabled = True
        Else
            item99.Enabled = False
        End If

        item99 = DotNetBarManager1.GetItem("item_163")

        If gConType = "LOCAL" Then
            item99.Enabled = False
        Else
            item99.Enabled = True
        End If

        item99 = DotNetBarManager1.GetItem("item_487")

        If gConType = "ODBC" Or gConType = "LOCAL" Then
            item99.Enabled = False
        Else
            item99.Enabled = True
        End If

        ' A known style checks exactly one option. An unrecognised registry value matches no Case
        ' and leaves all four buttons as the designer set them.
        Select Case nViewStyle.ToLower
            Case "largeicon"
                iViewOpt(0).Checked = True
                iViewOpt(1).Checked = False
                iViewOpt(2).Checked = False
                iViewOpt(3).Checked = False
            Case "list"
                iViewOpt(0).Checked = False
                iViewOpt(1).Checked = True
                iViewOpt(2).Checked = False
                iViewOpt(3).Checked = False
            Case "details"
                iViewOpt(0).Checked = False
                iViewOpt(1).Checked = False
                iViewOpt(2).Checked = True
                iViewOpt(3).Checked = False
            Case "tile"
                iViewOpt(0).Checked = False
                iViewOpt(1).Checked = False
                iViewOpt(2).Checked = False
                iViewOpt(3).Checked = True
        End Select


        Me.Text = "BRILETEC" & " - " & gsEdition & " Edition"


        ' Evaluation builds add the remaining days to the title, for example " [12 days left]",
        ' and hide item_314. They hide item_475 only once a customer number is stored. All other
        ' editions always hide item_475.
        If gnEdition = gEdition.EVALUATION Then
            Dim sCust As String
            Dim btn As ButtonItem

            sCust = oUI.ReadRegistry("CustNo", "", False, "")

            Me.Text = Me.Text & " " & "[" & nTimeLeft & " days left]"

            btn = DotNetBarManager1.GetItem("item_314")
            btn.Visible = False

            btn = DotNetBarManager1.GetItem("item_475")

            If sCust <> "" Then
                btn.Visible = False
            End If
        Else
            Dim btn As ButtonItem = DotNetBarManager1.GetItem("item_475")
            btn.Visible = False
        End If

        Dim bFirstRun As Boolean

        Try
            ' The stored value is converted to Boolean: "0" means startup has already run, and "1"
            ' or a missing value (default 1) means first run. A value that cannot be converted
            ' throws and is also treated as a first run. FirstRun is written back as 0 before the
            ' options dialog opens, so closing the dialog early still counts as done.
            bFirstRun = oUI.ReadRegistry("FirstRun", 1, False, "")
        Catch ex As Exception
            bFirstRun = True
        End Try

        If bFirstRun = True Then
            oUI.SaveRegistry("FirstRun", 0, False, "")

            Dim ofrm As New frmOptions

            ofrm.ShowDialog()
        End If


        ' Shows and paints the main window before the remote lookup below, which may take time
        ' while it connects.
        Me.Show()
        System.Windows.Forms.Application.DoEvents()

        Dim Office As clsMarsData = New clsMarsData

        ' Only the first row with AutoConnect = 1 is used. With no such row the recordset is at
        ' EOF and startup continues on the current store.
        Dim SQL As String = "SELECT * FROM RemoteSysAttr WHERE AutoConnect =1"
        Dim oData As ADODB.Recordset = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        'Start process for auto connection
        If oData.EOF = False Then
            Dim ofrmRem As New frmRemoteAdmin
            Dim win As frmWindow



            ' ConnectRemote returns the remote machine name; an empty string leaves everything
            ' below untouched. On success every open desktop is closed and sCon is pointed at
            ' crdlive.dat in the remote livepath. The main connection is then reopened,
            ' UpgradeBRILETECDb runs against it, and sAppPath moves to that folder before a fresh
            ' desktop is built.
            gPCName = ofrmRem.ConnectRemote(oData("livepath").Value)
            If gPCName.Length > 0 Then
                'Remove All my connnections to the desktop
                For Each win In oWindow
                    win.Close()
                    win.Dispose()
                Next
                Dim sPath As String

                sPath = oData("livepath").Value

                ' The index is reset before the ReDim below so the new desktop lands in slot 0.
                nWindowCount = 0

                ' The old connection is closed before sCon is replaced, so OpenMainDataConnection
                ' opens the new string.
                Office.CloseMainDataConnection()

                sCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sPath & "\crdlive.dat;Persist Security Info=False"

                Office.OpenMainDataConnection()

                Office.UpgradeBRILETECDb("", "", "")

                ' From here on every path built from sAppPath, such as backups, compaction and
                ' help, resolves inside the remote folder.
                sAppPath = sPath & "\"

                Try
                    ' Dropping the old array discards the closed windows; the ReDim then allocates
                    ' a single slot for index 0.
                    oWindow = Nothing
                    ReDim oWindow(nWindowCount)

                    'Load the desktop
                    oWindow(nWindowCount) = New frmWindow
                    ' This desktop is parented to the form held in oMain rather than Me, and
                    ' oMain's title is the one changed below.
                    oWindow(nWindowCount).MdiParent = oMain
                    oWindow(nWindowCount).Show()
                    oWindow(nWindowCount).Tag = nWindowCount
                    oWindow(nWindowCount).Text = "Desktop"
                    nWindowCurrent = nWindowCount

                    oMain.Text = "BRILETEC 5 " & gsEdition & " Edition - on Machine:\\" & gPCName
                Catch ex As Exception
                    Console.WriteLine(ex.ToString)
                End Try

                Try
                    ' After an auto-connect, item_169 is disabled and item_201 enabled; if either
                    ' item is missing, the empty Catch ignores the failure.
                    Dim Disconnect As DevComponents.DotNetBar.ButtonItem = oMain.DotNetBarManager1.GetItem("item_169")
                    Dim HostIt As DevComponents.DotNetBar.ButtonItem = oMain.DotNetBarManager1.GetItem("item_201")
                    Disconnect.Enabled = False
                    HostIt.Enabled = True
                Catch : End Try

            End If
        End If

        Try
            oData.Close()
        Catch : End Try

        Try
            ' iViewOpt(0) is reused as a scratch variable. The view-style buttons were already set
            ' above, so overwriting the slot loses nothing. item_152 is enabled only when MailType
            ' is SMTP.
            iViewOpt(0) = DotNetBarManager1.GetItem("item_152")

            If MailType = gMailType.SMTP Then
                iViewOpt(0).Enabled = True
            Else
                iViewOpt(0).Enabled = False
            End If

            'set app theme
            oUI.SetAppTheme(clsMarsUI.APPTHEMES.None)

            iViewOpt(0) = DotNetBarManager1.GetItem("item_290", True)
            Dim ButtonX8 As ButtonItem = DotNetBarManager1.GetItem("item_109", True)

            Dim win As DockContainerItem = DotNetBarManager1.GetItem("dDock", True)

            Dim MaxBar As Bar = DotNetBarManager1.GetItemBar(win)

            ' ShowDock defaults to "1", so the dock bar stays visible unless the user has hidden
            ' it, and item_290's check mirrors that. Any failure in this block, such as a missing
            ' item, silently skips the rest of it.
            If oUI.ReadRegistry("ShowDock", "1", False, "") = "1" Then
                iViewOpt(0).Checked = True
                MaxBar.Visible = True
            Else
                iViewOpt(0).Checked = False
                MaxBar.Visible = False
            End If


        Catch : End Try

        ' ShowTips defaults to 1. The tips window is owned by the main form, so it stays in front
        ' of it.
        If Convert.ToInt32(oUI.ReadRegistry("ShowTips", 1, False, "")) = 1 Then
            Dim tips As New frmUserTips

            tips.Owner = Me
            tips.Height = 306
            tips.ShowTips()
        End If

        'process taskpane
        ProcessTaskPane()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' On Error Resume Next ignores any exception raised while the application exits.
        On Error Resume Next
        Application.Exit()
    End Sub

    ''' <summary>
    ''' After re-laying out the children, the active desktop's size is saved under frmWindow as
    ''' "width,height", for example "640,480".
    ''' </summary>
    Private Sub mnuCascade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.Cascade)
        oUI.SaveRegistry("frmWindow", CType(oWindow(nWindowCurrent).Width, String) & "," & CType(oWindow(nWindowCurrent).Height, String), False, "")
    End Sub

    Private Sub mnuTileHorizontal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.TileHorizontal)
        oUI.SaveRegistry("frmWindow", CType(oWindow(nWindowCurrent).Width, String) & "," & CType(oWindow(nWindowCurrent).Height, String), False, "")
    End Sub

    Private Sub mnuTileVertical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.TileVertical)
        oUI.SaveRegistry("frmWindow", CType(oWindow(nWindowCurrent).Width, String) & "," & CType(oWindow(nWindowCurrent).Height, String), False, "")
    End Sub

    Private Sub mnuArrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.LayoutMdi(MdiLayout.ArrangeIcons)
    End Sub

    ''' <summary>
    ''' Refreshes only the active desktop, oWindow(nWindowCurrent); other open desktops keep their
    ''' current contents.
    ''' </summary>
    Public Sub mnuViewRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oRefresh As clsMarsUI = New clsMarsUI

        oRefresh.RefreshView(oWindow(nWindowCurrent))
    End Sub

    ''' <summary>
    ''' Opens an extra desktop. It grows oWindow by one with ReDim Preserve, stores the new window
    ''' at the new upper bound and makes it current. Example: with desktops 0 and 1 open,
    ''' nWindowCount becomes 2, the array gets three slots, and the new window's Tag is 2.
    ''' </summary>
    Private Sub mnuShowDesktop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        nWindowCount = nWindowCount + 1

        ReDim Preserve oWindow(nWindowCount)

        oWindow(nWindowCount) = New frmWindow
        oWindow(nWindowCount).MdiParent = Me
        oWindow(nWindowCount).Show()
        oWindow(nWindowCount).Tag = nWindowCount
        oWindow(nWindowCount).Text = "Desktop"
        nWindowCurrent = nWindowCount
    End Sub


    Private Sub mnuSingleWizard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ofrmSchW As New frmSingleScheduleWizard

        ofrmSchW.ShowDialog(Me)

    End Sub

    Private Sub mnuPackWizard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim newSched As New frmPackWizard

        newSched.ShowDialog(Me)

    End Sub

    Private Sub mnuOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' A False result from _HasGroupAccess returns without opening the dialog or showing
        ' anything from this method.
        If clsMarsSecurity._HasGroupAccess("Options") = False Then Return
        Dim ofrmOptions As New frmOptions

        ofrmOptions.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Copies the database file to a folder the user picks. An empty SelectedPath, as after
    ''' cancelling, ends the method. A missing trailing backslash is added, so "D:\Backup" becomes
    ''' "D:\Backup\". File.Copy is called without the overwrite flag, so an existing marslive.mdb in
    ''' that folder makes it throw.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim stp As String = ""


        With ofd
            .Description = "Please select the folder to backup to"
            .ShowNewFolderButton = True
            .ShowDialog()
        End With

        stp = ofd.SelectedPath

        If stp = "" Then Exit Sub

        If stp.Substring(stp.Length - 1, 1) <> "\" Then
            stp = stp & "\"
        End If

        System.IO.File.Copy(sAppPath & "marslive.mdb", stp + "marslive.mdb")
    End Sub

    ''' <summary>
    ''' Compacts the database in place through DAO. The previous .bak is deleted first because
    ''' File.Copy will not overwrite, and then a fresh .bak is made. Compaction reads the copy
    ''' temp.tmp and writes temp1.tmp. The live marslive.mdb is deleted only after CompactDatabase
    ''' has returned, and the compacted file is then moved into its name. If CompactDatabase throws,
    ''' the live file and temp.tmp are both still present.
    ''' </summary>
    Private Sub mnuCompactSys_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim dbWorkSpace As dao.DBEngine = New dao.DBEngine

        If IO.File.Exists(sAppPath & "marslive.bak") Then IO.File.Delete(sAppPath & "marslive.bak")

        IO.File.Copy(sAppPath & "marslive.mdb", sAppPath & "marslive.bak")

        IO.File.Copy(sAppPath & "marslive.mdb", sAppPath & "temp.tmp")

        dbWorkSpace.CompactDatabase(sAppPath & "temp.tmp", sAppPath & "temp1.tmp")

        IO.File.Delete(sAppPath & "temp.tmp")

        IO.File.Delete(sAppPath & "marslive.mdb")

        IO.File.Move(sAppPath & "temp1.tmp", sAppPath & "marslive.mdb")
    End Sub

    Private Sub mnuViewList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        oUI.SetViewStyle(View.List)
    End Sub

    Private Sub mnuViewIcon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        oUI.SetViewStyle(View.LargeIcon)
    End Sub

    Private Sub mnuViewDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        oUI.SetViewStyle(View.Details)
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The splash form doubles as the About box here, while the 'about briletec' menu case opens
        ' frmAbout instead.
        Dim ofrmAbout As New frmSplash

        ofrmAbout.ShowDialog()
    End Sub

    Private Sub mnuSysMon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If clsMarsSecurity._HasGroupAccess("System Monitor") = False Then Return
        Dim SysMon As New frmSystemMonitor

        SysMon.Show()
    End Sub

    ''' <summary>
    ''' Central handler for every DotNetBar item. The item is identified by its caption, lower-cased
    ''' with ampersands removed, so "&amp;Task Pane" matches "task pane". Renaming a caption changes
    ''' which case runs, and a caption that matches no case does nothing.
    ''' </summary>
    Private Sub DotNetBarManager1_ItemClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DotNetBarManager1.ItemClick

        ' The same four view-style buttons as in frmMain_Load, needed by the icons, list, details
        ' and tile cases to keep one checked.
        Dim iViewOpt(3) As ButtonItem

        iViewOpt(0) = DotNetBarManager1.GetItem("item_568")
        iViewOpt(1) = DotNetBarManager1.GetItem("item_575")
        iViewOpt(2) = DotNetBarManager1.GetItem("item_582")
        iViewOpt(3) = DotNetBarManager1.GetItem("ButtonItem2")

        Dim ioItem As BaseItem = CType(sender, BaseItem)

        Select Case ioItem.Text.ToLower.Replace("&", "")
            ' Toggles the bar holding item_109 and records the new state in ShowTaskPane, which
            ' ProcessTaskPane reads at the next start. The sender is cast to ButtonItem; a sender
            ' of any other type throws, and the empty Catch ignores the click.
            Case "task pane"
                Try
                    Dim ioItem2 As ButtonItem = CType(DotNetBarManager1.GetItem("item_109", True), ButtonItem)
                    Dim ioButton1 As ButtonItem = CType(sender, ButtonItem)

                    If Not ioItem2 Is Nothing Then
                        Dim ioBar As Bar = DotNetBarManager1.GetItemBar(ioItem2)

                        If ioBar.Visible = True Then
                            ioBar.Visible = False
                            ioButton1.Checked = False
                            oUI.SaveRegistry("ShowTaskPane", 0, False, "")
                        Else
                            ioBar.Visible = True
                            ioButton1.Checked = True
                            oUI.SaveRegistry("ShowTaskPane", 1, False, "")
                        End If
                    End If
                Catch : End Try

            ' Same toggle pattern for the bar holding the dDock container, persisted as ShowDock
            ' for frmMain_Load to read.
            Case "task dock"
                Try
                    Dim oCurrentWin As frmWindow = oWindow(nWindowCurrent)
                    Dim ioButton1 As ButtonItem = CType(sender, ButtonItem)
                    Dim ioTaskItem As DockContainerItem = CType(DotNetBarManager1.GetItem("dDock", True), DockContainerItem)
                    Dim ioBar As Bar = DotNetBarManager1.GetItemBar(ioTaskItem)

                    If ioBar.Visible = True Then
                        ioBar.Visible = False
                        ioButton1.Checked = False
                        oUI.SaveRegistry("ShowDock", 0, False, "")
                    Else
                        ioBar.Visible = True
                        ioButton1.Checked = True
                        oUI.SaveRegistry("ShowDock", 1, False, "")
                    End If
                Catch : End Try
            Case "update odbc login info"
                If clsMarsSecurity._HasGroupAccess("System Migration") = False Then Exit Sub

                Dim ofrm As New frmODBCLogin

                ofrm.EditLogins()
            Case "to file system"
                ' Only the registry changes here. A new copy of the executable in sAppPath is
                ' started, and End stops this process at once, so the next login opens the file
                ' store.
                oUI.SaveRegistry("ConType", "DAT", False, "")
                MessageBox.Show("BRILETEC will now exit so that you can log into the new system", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                System.Diagnostics.Process.Start(sAppPath & "briletec.exe")
                End
            ' With no stored ConString, the user must pass the System Migration check and the
            ' ENTERPRISEPROPLUS edition gate before entering logins, and ConType becomes ODBC only
            ' when EditLogins returns True. With a stored string, the target is first validated by
            ' opening it and reading one row of ScheduleAttr. Unless an Exit Sub is taken, both
            ' paths end by restarting the application.
            Case "to odbc/local sql"
                Dim conString As String = oUI.ReadRegistry("ConString", "", False, "")

                'use check already existign logins
                If conString.Length = 0 Then
                    If clsMarsSecurity._HasGroupAccess("System Migration") = True Then
                        If gnEdition < gEdition.ENTERPRISEPROPLUS Then
                            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
                            Exit Sub
                        End If

                        If clsMarsSecurity._HasGroupAccess("System Migration") = True Then
                            Dim ofrm As New frmODBCLogin

                            If ofrm.EditLogins = True Then
                                oUI.SaveRegistry("ConType", "ODBC", False, "")
                            Else
                                Exit Sub
                            End If
                        End If
                    Else
                        Exit Sub
                    End If
                Else
                    Dim sConstring As String = oUI.ReadRegistry("ConString", "", False, "")
                    Dim oConX As New ADODB.Connection
                    Dim oRs As New ADODB.Recordset

                    Try
                        ' If this second read comes back empty, a default MSDASQL string using the
                        ' DSN shown here is tried instead.
                        If sConstring.Length = 0 Then sConstring = "Provider=MSDASQL.1;Password=;Persist Security Info=True;User ID=;Data Source=BRILETEC"

                        oConX.Open(sConstring)

                        ' Reading one row of ScheduleAttr through a static cursor is the
                        ' validation. A failure to connect, or a missing table, lands in the
                        ' Catch.
                        oRs.Open("SELECT TOP 1 * FROM ScheduleAttr", oConX, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockUnspecified)

                    Catch ex As Exception
                        Dim sErr As String = "If you are certain that a BRILETEC " & _
                        "database does exist on the given server " & _
                        "then check the following on the server:" & vbCrLf & _
                        "- The user provided has full permissions " & _
                        "at table level to the BRILETEC database tables" & vbCrLf & _
                        "- Log into this PC as the database owner, " & _
                        "log back into BRILETEC and perform the switch again" & vbCrLf & _
                        "- If your database tables are not owned by " & _
                        "'dbo' then ask your administrator to run a " & _
                        "script to change the ownerships to 'dbo'." & _
                         "This is required in order to provide the " & _
                        "permissions you will require to switch to " & _
                        "this database and to perform the functions " & _
                        "you require."

                        ' Reports the failure with sErr as detail and leaves the method; the
                        ' Finally block still runs first.
                        _ErrorHandle("Could not validate BRILETEC tables on the selected datasource. Please check that the database is a valid BRILETEC database.", -214690210, "_ValidateData", 0, sErr, False)
                        Exit Sub
                    Finally
                        Try
                            oConX.Close()
                        Catch : End Try

                        oConX = Nothing
                        oRs = Nothing
                    End Try

                    ' The provider decides the stored type. "Provider=MSDASQL.1;..." has the first
                    ' segment "provider=msdasql.1" and gives ODBC, while "Provider=SQLOLEDB.1;..."
                    ' gives LOCAL. The test uses conString from the first registry read.
                    If conString.Split(";"c)(0).ToLower = "provider=msdasql.1" Then
                        oUI.SaveRegistry("ConType", "ODBC", False, "")
                    Else
                        oUI.SaveRegistry("ConType", "LOCAL", False, "")
                    End If

                End If

                ' The new instance is started first, then this one is asked to exit normally
                ' through Application.Exit.
                MessageBox.Show("BRILETEC will now exit so that you can log into the new system", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                System.Diagnostics.Process.Start(sAppPath & "briletec.exe")
                Application.Exit()
            Case "activate briletec"
                Dim sys As New clsSystemTools

                sys._ActivateSystem(True, True)
            Case "deactivate briletec"
                Dim sys As New clsSystemTools

                sys._DeactivateSystem(True)
            Case "check for updates"
                Process.Start(sAppPath & "updatecheck.exe")
            Case "create support files"
                Dim ofrm As New frmSupportFiles

                ofrm._CreateSupportFiles()
            ' Migration to a local SQL Server. The steps are the GOLD edition gate, the permission
            ' check, a forced backup, and detection of a local service. Then come a confirmation
            ' that an existing database of that name will be dropped, database creation through
            ' frmSQLAdmin, data migration, saving ConType LOCAL with the new connection string,
            ' and a restart. A failure at creation or migration returns before the registry is
            ' written.
            Case "migrate to local sql server"
                If gnEdition < gEdition.GOLD Then
                    _NeedUpgrade(gEdition.GOLD)
                    Exit Sub
                End If

                If clsMarsSecurity._HasGroupAccess("System Migration") = True Then

                    MessageBox.Show("BRILETEC needs to perform a system backup before proceeding", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Dim sys As New clsSystemTools

                    sys._BackupSystem("", True)

                    Dim sqlService As System.ServiceProcess.ServiceController
                    Dim sqlez As Boolean

                    ' Each lookup reads ServiceName inside Try and treats an exception as the
                    ' service being absent. sqlService keeps the controller created second, and
                    ' that controller's status is the one checked and started below.
                    sqlService = New System.ServiceProcess.ServiceController("MSSQLSERVER")

                    Try
                        Console.WriteLine(sqlService.ServiceName)
                        sqlez = True
                    Catch ex As Exception
                        sqlez = False
                    End Try

                    sqlService = New System.ServiceProcess.ServiceController("SQL Server (SQLEXPRESS)")

                    Try
                        Console.WriteLine(sqlService.ServiceName)
                        sqlez = True
                    Catch ex As Exception
                        sqlez = False
                    End Try

                    If sqlez = False Then
                        Dim defMsg As String = "You do not have a local installation of SQL Server on this machine." & _
                        "Please download MSDE from: " & vbCrLf & vbCrLf & _
                        "http://www.microsoft.com/downloads/details.aspx?familyid=413744d1-a0bc-479f-bafa-e4b278eb9147&displaylang=en" & vbCrLf & vbCrLf & _
                        "Once MSDE has been installed, please run this proccess again to migrate to the local SQL Server." & vbCrLf & vbCrLf & _
                        "Please note that SelreTor Software does not provide support for SQL Server installation therefore it is advisable to have the process carried out by an expert."

                        Dim ofrm As New frmCustomMsg

                        ofrm.ShowMsg(defMsg, "Migrate to local SQL Server", True)
                    Else
                        ' Parsed as (Status = Running) = False, which is True when the service is
                        ' not running. Start only requests the start, so the 3000 ms sleep gives
                        ' the service time before the database is created.
                        If sqlService.Status = ServiceProcess.ServiceControllerStatus.Running = False Then
                            sqlService.Start()

                            Threading.Thread.Sleep(3000)
                        End If

                        Dim sMsg As String = "WARNING: If a database called 'BRILETEC' " & _
                        "currently exists in your local " & _
                        "SQL Server, then it will be dropped " & _
                        "and recreated. Proceed?"

                        If MessageBox.Show(sMsg, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.No Then Exit Sub

                        Dim ofrm As New frmSQLAdmin
                        Dim sConstring As String

                        ' Uses Windows authentication, Initial Catalog BRILETEC, and this machine's
                        ' name as the server, so a machine called PC01 gives Data Source=PC01.
                        sConstring = "Provider=SQLOLEDB.1;Integrated Security=SSPI;Persist Security Info=False;Initial Catalog=BRILETEC;Data Source=" & System.Environment.MachineName

                        ' The registry values are written only when both database creation and
                        ' MigrateSystem succeed; either failure returns with the current store
                        ' still configured.
                        If ofrm._CreateDatabase = True Then
                            If clsMigration.MigrateSystem(sConstring, "", "") Then
                                oUI.SaveRegistry("ConType", "LOCAL", False, "")
                                oUI.SaveRegistry("ConString", sConstring, False, "")
                            Else
                                Exit Sub
                            End If
                        Else
                            Exit Sub
                        End If

                        MessageBox.Show("BRILETEC will now exit so that you may log into the new system", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        System.Diagnostics.Process.Start(sAppPath & "briletec.exe")
                        End
                    End If
                End If

            ' Migration back to the file store. The scheduler is stopped before data moves. A
            ' missing crdlive.dat is seeded from briletec.dat, and MigrateSystem then fills it through
            ' m_datConString. On success ConType becomes DAT, a new instance is launched, the
            ' scheduler is started again, and End stops this process.
            Case "migrate to file system"
                If clsMarsSecurity._HasGroupAccess("System Migration") = False Then Exit Sub

                Dim ret As DialogResult = MessageBox.Show("Migrate to file system?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If ret = Windows.Forms.DialogResult.Yes Then
                    clsServiceController.itemGlobal.StopScheduler()

                    If System.IO.File.Exists(sAppPath & "crdlive.dat") = False Then
                        System.IO.File.Copy(sAppPath & "briletec.dat", sAppPath & "crdlive.dat")
                    End If

                    If clsMigration.MigrateSystem(clsMigration.m_datConString, "", "") Then
                        oUI.SaveRegistry("ConType", "DAT", False, "")

                        MessageBox.Show("Migration to file system completed. BRILETEC will now exit to apply the changes", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.None)

                        Process.Start(Application.ExecutablePath)

                        clsServiceController.itemGlobal.StartScheduler()

                        End
                    Else
                        clsServiceController.itemGlobal.StartScheduler()
                    End If
                End If
            ' Below ENTERPRISE the upgrade prompt is shown instead. Otherwise the user sees the
            ' DSN setup steps, a backup is forced, and frmSQLAdmin opens modally; this case itself
            ' never writes ConType.
            Case "migrate to sql server/odbc"
                If clsMarsSecurity._HasGroupAccess("System Migration") = False Then Exit Sub

                If gnEdition < gEdition.ENTERPRISE Then
                    _NeedUpgrade(gEdition.ENTERPRISE)
                    Exit Sub
                Else
                    Dim sMsg As String = "To Migrate to SQL Server " & _
                    "(or some other ODBC compliant database):" & vbCrLf & vbCrLf & _
                    "1.  Create a new empty database instance in your ODBC Compliant database." & vbCrLf & vbCrLf & _
                    "2.  On the BRILETEC PC, create a SYSTEM ODBC DSN. Windows " & _
                    "integrated authentication is preferred.  Ensure you select the new database as the 'default database'." & vbCrLf & vbCrLf & _
                    "3.  In BRILETEC, go to Tools - System Tools - Migrate to SQL Server/ODBC" & vbCrLf & vbCrLf & _
                    "4.  Select your new DSN from the dropdown list and enter your credentials (if you are not using Windows Authentication)" & vbCrLf & vbCrLf & _
                    "5.  Click 'Go'." & vbCrLf & vbCrLf & _
                    "Your local file system will be migrated to the new database, " & _
                    "and BRILETEC will  use this new database as its default database." & vbCrLf & vbCrLf & _
                    "Important:" & vbCrLf & vbCrLf & _
                    "SelreTor Software does not provide support or instructions on how to use SQL Server " & _
                    "or other databases.  If you do not have any experience with databases, please contact your " & _
                    "database administrator and arrange for the migration to be performed by an expert."

                    Dim ofrm As New frmCustomMsg

                    ofrm.ShowMsg(sMsg, "Migrate to SQL Server/ODBC", True)

                    MessageBox.Show("BRILETEC needs to perform a system backup before proceeding", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Dim sys As New clsSystemTools

                    sys._BackupSystem("", True)

                    Dim ofrmSQL As New frmSQLAdmin
                    ofrmSQL.ShowDialog()
                End If
            Case "smtp servers manager"
                ' The SMTP server manager needs ENTERPRISEPRO or above and opens as a non-modal
                ' MDI child with IsDialog set to False.
                If gnEdition < gEdition.ENTERPRISEPRO Then
                    _NeedUpgrade(gEdition.ENTERPRISEPRO)
                    Exit Sub
                Else
                    Dim ofrmSMTP As New frmSMTPServers

                    ofrmSMTP.IsDialog = False
                    ofrmSMTP.MdiParent = Me

                    ofrmSMTP.Show()
                End If
            Case "choose details"
                Dim ofrmViewOps As New frmViewOptons

                ofrmViewOps.ViewOptions(False)
            Case "themes"
                Dim ofrmViewOps As New frmViewOptons

                ofrmViewOps.ViewOptions(True)
            Case "register for support"
                Process.Start("http://www.reportsvendor.example/briletec/purchase/preregister.htm")
            ' Creates a new folder. When the selected tree node's tag type is folder, new folder
            ' or desktop, that node is the parent. Otherwise the user picks a parent in
            ' frmFolders, which returns the path in Str(0) and the ID in Str(1); Nothing or an
            ' empty path ends the case. After NewFolder, the view is refreshed and FindNode looks
            ' for the node tagged "Folder:" plus the parent ID.
            Case "folder"
                Dim oCurrentWin As frmWindow = oWindow(nWindowCurrent)
                Dim nParentID As Integer
                Dim sPath As String
                Dim sNodeType As String

                ' Node tags are ':'-separated with the type first, so "Folder:12" gives "Folder".
                ' With no node selected, the type stays empty and the user picks the parent.
                If oCurrentWin.tvFolders.SelectedNode Is Nothing Then
                    sNodeType = ""
                Else
                    sNodeType = oCurrentWin.tvFolders.SelectedNode.Tag.Split(":")(0)
                End If

                If sNodeType.ToLower = "folder" Or sNodeType.ToLower = "new folder" Or sNodeType.ToLower = "desktop" Then
                    ' The parent ID is whatever GetDelimitedWord returns for position 2 of the
                    ' node's tag.
                    nParentID = GetDelimitedWord(CStr(oCurrentWin.tvFolders.SelectedNode.Tag), 2, ":")
                    sPath = oCurrentWin.tvFolders.SelectedNode.Text
                Else
                    Dim ofrmfolder As New frmFolders
                    Dim Str() As String

                    ofrmfolder.SelectDeskTop = True
                    Str = ofrmfolder.GetFolder("Please select the parent folder")

                    If Str Is Nothing Then Return

                    nParentID = CInt(Str(1))
                    sPath = Str(0)

                    If sPath.Length = 0 Then Exit Sub

                    ' Keeps only the last path segment, so "Desktop\Sales\Q1" becomes "Q1".
                    sPath = sPath.Split("\")(sPath.Split("\").GetUpperBound(0))
                End If

                oUI.NewFolder(nParentID)
                oUI.RefreshView(oCurrentWin)
                oUI.FindNode("Folder:" & nParentID, oCurrentWin.tvFolders, oCurrentWin.tvFolders.Nodes(0))

            Case "smart folder"
                If clsMarsSecurity._HasGroupAccess("Smart Folder Mngmnt") = False Then Return

                Dim ofrmsF As New frmSmartFolders

                ofrmsF.ShowDialog()
            Case "show desktop"
                ' Same steps as mnuShowDesktop_Click: grow oWindow by one, show the new desktop at
                ' the new upper bound, and make it current.
                nWindowCount = nWindowCount + 1

                ReDim Preserve oWindow(nWindowCount)

                oWindow(nWindowCount) = New frmWindow
                oWindow(nWindowCount).MdiParent = Me
                oWindow(nWindowCount).Show()
                oWindow(nWindowCount).Tag = nWindowCount
                oWindow(nWindowCount).Text = "Desktop"
                nWindowCurrent = nWindowCount

            Case "exit"
                ' The active desktop's column layout is saved before exiting. If saving throws,
                ' End terminates the process immediately instead.
                Try
                    oWindow(nWindowCurrent).SaveColumnData()
                    Application.Exit()

                Catch ex As Exception
                    End
                End Try
            Case "logout"
                ' A fresh instance, which asks for login again, is launched before this one saves
                ' its columns and exits. The exit happens whether or not the save succeeds.
                If MessageBox.Show("Logout of BRILETEC?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    Dim p As System.Diagnostics.Process = New System.Diagnostics.Process

                    p.StartInfo.FileName = sAppPath & "briletec.exe"
                    p.Start()

                    Try
                        oWindow(nWindowCurrent).SaveColumnData()
                        Application.Exit()

                    Catch ex As Exception
                        Console.WriteLine(ex.Message)
                        Application.Exit()
                    End Try
                End If
            Case "single report schedule"
                ' Each schedule wizard below is gated by the Create/Edit Schedules group right and
                ' opens modally with this form as its owner.
                If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub
                Dim ofrmSchW As New frmSingleScheduleWizard

                ofrmSchW.ShowDialog(Me)

            Case "dynamic schedule"
                If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub
                Dim ofrmSchW As New frmDynamicSchedule

                ofrmSchW.ShowDialog(Me)
            Case "packaged reports schedule"
                If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub
                Dim ofrmSchW As New frmPackWizard

                ofrmSchW.ShowDialog(Me)
            Case "automation schedule"
                If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub

                Dim ofrmSchW As New frmAutoScheduleWizard

                ofrmSchW.ShowDialog(Me)
            Case "event-based schedule"
                If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub

                Dim ofrmSchW As New frmEventWizard6

                ofrmSchW.ShowDialog(Me)
            Case "bursting schedule"
                If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub

                Dim ofrmSchW As New frmBurstSchedule

                ofrmSchW.ShowDialog(Me)
            Case "options"
                If clsMarsSecurity._HasGroupAccess("Options") = False Then Exit Sub
                Dim ofrmSchW As New frmOptions

                ofrmSchW.ShowDialog(Me)
            Case "system monitor"
                If clsMarsSecurity._HasGroupAccess("System Monitor") = False Then Exit Sub

                Dim ofrmSchW As New frmSystemMonitor

                ofrmSchW.Show()
            Case "properties"
                ' Opens the property editor for the first selected item on the active desktop.
                ' Item tags have the form type:id, so "report:42" opens frmSingleProp for ID 42. A
                ' tag without ':' or with a non-numeric ID throws, and an unknown type falls
                ' through with no action.
                If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Return

                Dim ofrmSchW As frmWindow

                ofrmSchW = oWindow(nWindowCurrent)

                Dim np As String
                Dim ID As Integer
                Dim LVWND As ListView

                LVWND = ofrmSchW.lsvWindow

                If LVWND.SelectedItems.Count = 0 Then Exit Sub

                np = CType(LVWND.SelectedItems.Item(0).Tag, String).Split(":")(0)
                ID = CType(LVWND.SelectedItems.Item(0).Tag, String).Split(":")(1)

                Select Case np.ToLower
                    Case "package"
                        Dim ofrmPak As New frmPackageProp

                        ofrmPak.EditPackage(ID)
                    Case "report"
                        Dim ofrmSch As New frmSingleProp

                        ofrmSch.EditSchedule(ID)
                    Case "automation"
                        Dim ofrmAut As New frmAutoProp

                        ofrmAut.EditSchedule(ID)
                    Case "event"
                        Dim ofrmEve As New frmEventProp

                        ofrmEve.EditSchedule(ID)
                    Case "packed report"
                        Dim ofrm As New frmPackedReport

                        ofrm.EditReport(ID)
                End Select

            Case "address book"
                Dim ofrmSchW As New frmAddressBook

                ofrmSchW.MdiParent = Me

                ofrmSchW.Show()
            Case "custom calendar"
                If clsMarsSecurity._HasGroupAccess("Custom Calendar") = False Then Exit Sub

                Dim ofrmCalEx As New frmCalendarExplorer
                ofrmCalEx.MdiParent = Me

                ofrmCalEx.Show()
            Case "backup system"
                Dim sys As New clsSystemTools

                sys._BackupSystem("", True)
            Case "restore system"
                Dim sys As New clsSystemTools

                sys._RestoreSystem()
            Case "compact system"
                Dim sys As New clsSystemTools

                sys._CompactSystem()
            Case "icons"
                ' The four view cases keep exactly one view button checked and apply the matching
                ' style through SetViewStyle.
                iViewOpt(0).Checked = True
                iViewOpt(1).Checked = False
                iViewOpt(2).Checked = False
                iViewOpt(3).Checked = False

                oUI.SetViewStyle(View.LargeIcon)
            Case "list"
                iViewOpt(0).Checked = False
                iViewOpt(1).Checked = True
                iViewOpt(2).Checked = False
                iViewOpt(3).Checked = False

                oUI.SetViewStyle(View.List)
            Case "details"
                iViewOpt(0).Checked = False
                iViewOpt(1).Checked = False
                iViewOpt(2).Checked = True
                iViewOpt(3).Checked = False

                oUI.SetViewStyle(View.Details)
            Case "tile"
                iViewOpt(0).Checked = False
                iViewOpt(1).Checked = False
                iViewOpt(2).Checked = False
                iViewOpt(3).Checked = True

                oUI.SetViewStyle(View.Tile)
            Case "refresh"
                Dim ofrmREfresh As New clsMarsUI

                ofrmREfresh.RefreshView(oWindow(nWindowCurrent))
            Case "cascade"
                ' Same layout-and-save step as mnuCascade_Click; the two tile cases below do the
                ' same with their own layouts.
                Me.LayoutMdi(MdiLayout.Cascade)
                oUI.SaveRegistry("frmWindow", CType(oWindow(nWindowCurrent).Width, String) & "," & CType(oWindow(nWindowCurrent).Height, String), False, "")
            Case "tile horizontal"
                Me.LayoutMdi(MdiLayout.TileHorizontal)
                oUI.SaveRegistry("frmWindow", CType(oWindow(nWindowCurrent).Width, String) & "," & CType(oWindow(nWindowCurrent).Height, String), False, "")
            Case "tile vertical"
                Me.LayoutMdi(MdiLayout.TileVertical)
                oUI.SaveRegistry("frmWindow", CType(oWindow(nWindowCurrent).Width, String) & "," & CType(oWindow(nWindowCurrent).Height, String), False, "")
            Case "arrange icons"
                Me.LayoutMdi(MdiLayout.ArrangeIcons)
            Case "about briletec"
                Dim ofrmAbout As New frmAbout

                ofrmAbout.ShowDialog(Me)
            Case "report design"
                ' Opens the report designer for the number after ':' in the first selected item's
                ' tag; with nothing selected the case returns.
                Dim LVWND As ListView
                Dim nReport As Integer

                LVWND = oWindow(nWindowCurrent).lsvWindow

                If LVWND.SelectedItems.Count = 0 Then Exit Sub

                nReport = LVWND.SelectedItems.Item(0).Tag.Split(":")(1)

                Dim oREmgr As New clsMarsReport

                oREmgr.DesignReport(nReport)
            Case "briletec help", "briletec &help"
                ' The help file in sAppPath opens through the shell, and a missing file or file
                ' association is ignored.
                Try
                    System.Diagnostics.Process.Start(sAppPath & "briletec.chm")
                Catch nil As Exception

                End Try
            Case "briletec"
                Process.Start("http://www.reportsvendor.example/products.htm")
            Case "technical support"
                ' Unlike the other links, the support request goes through RequestHelp, which
                ' pre-fills the page's form.
                RequestHelp("http://www.reportsvendor.example/sup_req.htm")
            Case "search knowledge base"
                Process.Start("http://www.reportsvendor.example/knownissues.htm")
            Case "browse user forum"
                Process.Start("http://www.reportsvendor.example/userforum.htm")
            Case "how to...demos"
                Process.Start("http://www.reportsvendor.example/briletec/demos/briletec_demos.htm")
            Case "cancel"
                ' Sets the shared cancel flag, which the next read of m_UserCancel returns once
                ' before clearing. The progress display is then reset to 100 with "Ready".
                m_UserCancel = True
                oUI.BusyProgress(100, "Ready", True)
            Case "user manager"
                If clsMarsSecurity._HasGroupAccess("User Manager") = False Then Return

                Dim ofrmUsers As New frmUserManager

                ofrmUsers.MdiParent = Me
                ofrmUsers.Show()
            Case "license agreement"
                Try
                    Dim p As Process = New Process

                    System.Diagnostics.Process.Start(sAppPath & "END USER LICENSE AGREEMENT.rtf")
                Catch : End Try
            Case "connect"
                ' The remote administration window opens as a non-modal MDI child after the Remote
                ' Administration access check.
                If clsMarsSecurity._HasGroupAccess("Remote Administration") = False Then Exit Sub
                Dim oConnect As New frmRemoteAdmin

                oConnect.MdiParent = Me
                oConnect.Show()
            Case "disconnect"
                ' A fresh frmRemoteAdmin is created only so that Disconnect can be called on it;
                ' no window is shown.
                Dim oConnect As New frmRemoteAdmin

                oConnect.Disconnect()
            Case "export schedules"
                Dim ofrmExp As New frmExportWizard

                ofrmExp.ShowDialog(Me)
            Case "dynamic package schedule"
                If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub
                Dim ofrmSch As New frmDynamicPackage

                ofrmSch.ShowDialog()
            Case "general"
                ' These three cases toggle bars of the active desktop window rather than of this
                ' form: bar1 for 'general', bar3 for 'advanced' and statusBar2 for 'status bar'.
                ' The states are persisted as ShowToolBar, ShowToolBar3 and ShowStatusBar. A
                ' missing bar or desktop throws, and the click is ignored.
                Try
                    Dim oCurrentWin As frmWindow = oWindow(nWindowCurrent)
                    Dim ioBar As Bar

                    ioBar = oCurrentWin.DotNetBarManager1.Bars("bar1")


                    Dim ioButton1 As ButtonItem = CType(sender, ButtonItem)

                    If ioBar.Visible = True Then
                        ioBar.Visible = False
                        ioButton1.Checked = False
                        oUI.SaveRegistry("ShowToolBar", 0, False, "")
                    Else
                        ioBar.Visible = True
                        ioButton1.Checked = True
                        oUI.SaveRegistry("ShowToolBar", 1, False, "")
                    End If
                Catch : End Try

            Case "advanced"
                Try
                    Dim oCurrentWin As frmWindow = oWindow(nWindowCurrent)
                    Dim ioBar As Bar

                    ioBar = oCurrentWin.DotNetBarManager1.Bars("bar3")

                    Dim ioButton1 As ButtonItem = CType(sender, ButtonItem)

                    If ioBar.Visible = True Then
                        ioBar.Visible = False
                        ioButton1.Checked = False
                        oUI.SaveRegistry("ShowToolBar3", 0, False, "")
                    Else
                        ioBar.Visible = True
                        ioButton1.Checked = True
                        oUI.SaveRegistry("ShowToolBar3", 1, False, "")
                    End If
                Catch : End Try

            Case "status bar"
                Try
                    Dim oCurrentWin As frmWindow = oWindow(nWindowCurrent)
                    Dim ioBar As Bar

                    ioBar = oCurrentWin.DotNetBarManager1.Bars("statusBar2")

                    Dim ioButton1 As ButtonItem = CType(sender, ButtonItem)

                    If ioBar.Visible = True Then
                        ioBar.Visible = False
                        ioButton1.Checked = False
                        oUI.SaveRegistry("ShowStatusBar", 0, False, "")
                    Else
                        ioBar.Visible = True
                        ioButton1.Checked = True
                        oUI.SaveRegistry("ShowStatusBar", 1, False, "")
                    End If
                Catch : End Try
        End Select
    End Sub

    ''' <summary>
    ''' Opens the support request page in a hidden Internet Explorer instance and waits while it
    ''' loads. It then fills the page's form fields with registration and system details from the
    ''' registry and file version, and makes the browser visible. On Error Resume Next means any
    ''' failing step, such as a field missing from the page, is skipped and the method carries on.
    ''' </summary>
    Private Sub RequestHelp(ByVal sUrl As String)
        On Error Resume Next
        Dim m_Str As String
        Dim nProgress As Integer
        Dim oItem As Object
        ' Version data comes from the executable file in sAppPath, not from the running assembly.
        Dim oVer As Diagnostics.FileVersionInfo = _
        Diagnostics.FileVersionInfo.GetVersionInfo(sAppPath & "briletec.exe")

        Dim sType As String
        Dim sCustNo As String
        Dim sRegCo As String
        Dim sRegName As String

        sRegCo = oUI.ReadRegistry("RegCo", "", False, "")
        sRegName = oUI.ReadRegistry("RegFirstName", "", False, "") & " " & oUI.ReadRegistry("RegLastName", "", False, "")
        sCustNo = oUI.ReadRegistry("CustNo", "", False, "")

        sType = oUI.ReadRegistry("BRILETECService", "", False, "")
        m_Str = oUI.ReadRegistry("MailType", "", False, "")

        Dim objIe As SHDocVw.InternetExplorer

        objIe = New SHDocVw.InternetExplorer()
        objIe.Visible = False
        objIe.Navigate(sUrl)

        ' Polls while the page loads. nProgress climbs 5, 10, ... 100 and wraps to 0, and
        ' _Delay(1) runs only when nProgress is a multiple of 3, because num then equals its
        ' integer rounding. Example: 15/3 = 5 matches and calls _Delay, while 10/3 = 3.33 against
        ' 3 does not.
        While objIe.Busy

            If nProgress < 100 Then
                nProgress += 5
            Else
                nProgress = 0
            End If
            oUI.BusyProgress(nProgress, "Connecting to SelreTor Support Server...", False)

            Dim num As Double = nProgress / 3

            If num = CInt(nProgress / 3) Then
                _Delay(1)
            End If
        End While

        ' The progress bar jumps to 90 once the page is no longer busy, before the form fields are
        ' filled.
        oUI.BusyProgress(90, "Loading system configuration", False)
        _Delay(1)

        AppStatus(False)

        ' Input elements are matched by their name attribute. The document is late bound, so name,
        ' Value and tags are resolved at run time.
        For Each oItem In objIe.Document.All.tags("input")

            If oItem.name = "Customer_Number" Then
                oItem.Value = sCustNo
            ElseIf oItem.name = "Company_Name" Then
                oItem.Value = sRegCo
            ElseIf oItem.name = "Customer_Name" Then
                oItem.Value = sRegName
            ElseIf oItem.name = "Product_Version" Then
                oItem.Value = oVer.FileVersion
            ElseIf oItem.name = "Build_Number" Then
                Console.WriteLine(oVer.Comments.ToLower)
                ' The build number comes from the version Comments field: "Build 512" becomes
                ' "build 512", loses "build" and is trimmed to "512".
                oItem.Value = oVer.Comments.ToLower.Replace("build", String.Empty).Trim
            ElseIf oItem.name = "Operating_System" Then
                oItem.Value = Environment.OSVersion
            End If
        Next


        ' Select elements are set by option index, so these mappings depend on the order of
        ' options in the page. Scheduler type maps WindowsNT to 2, WindowsApp to 1 and anything
        ' else to 0. Email type maps smtp to 0, mapi to 1 when MAPIType is single and 2 otherwise,
        ' groupwise to 3, and anything else to 4.
        For Each oItem In objIe.Document.All.tags("select")
            If oItem.name = "Schduler_Type" Then
                Select Case sType
                    Case "WindowsNT"
                        oItem.selectedIndex = 2
                    Case "WindowsApp"
                        oItem.selectedIndex = 1
                    Case "NONE"
                        oItem.selectedIndex = 0
                    Case Else
                        oItem.selectedIndex = 0
                End Select
            ElseIf oItem.name = "Email_Type" Then
                Select Case m_Str.ToLower
                    Case "mapi"
                        If oUI.ReadRegistry("MAPIType", "", False, "").ToLower = "single" Then
                            oItem.selectedIndex = 1
                        Else
                            oItem.selectedIndex = 2
                        End If
                    Case "smtp"
                        oItem.selectedIndex = 0
                    Case "groupwise"
                        oItem.selectedIndex = 3
                    Case "none"
                        oItem.selectedIndex = 4
                    Case Else
                        oItem.selectedIndex = 4
                End Select
            End If
        Next

        ' The browser is shown only after filling, so the user first sees the completed form; the
        ' progress display is cleared last.
        objIe.Visible = True

        oItem = Nothing

        oUI.BusyProgress(100, "", True)
    End Sub

    ''' <summary>
    ''' tmDate ticks every 1000 ms with this form as its SynchronizingObject, so the handler runs on
    ''' the UI thread and can set the label directly. DebuggerStepThrough keeps the debugger from
    ''' stepping into it on every tick, and failures are ignored.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub tmDate_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles tmDate.Elapsed
        Try
            Dim LabelX1 As LabelItem = DotNetBarManager1.GetItem("item_925")
            LabelX1.Text = Date.Now()
        Catch : End Try
    End Sub

    Private Sub btnOptions_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnOptions.Click
        ' Bubble-bar counterpart of the 'options' menu case, with the same Options group check.
        If clsMarsSecurity._HasGroupAccess("Options") = False Then Exit Sub
        Dim ofrmSchW As New frmOptions

        ofrmSchW.ShowDialog(Me)
    End Sub

    Private Sub btnSystemMonitor_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnSystemMonitor.Click
        ' Bubble-bar counterpart of the 'system monitor' case; the monitor opens non-modally and
        ' not as an MDI child.
        If clsMarsSecurity._HasGroupAccess("System Monitor") = False Then Exit Sub

        Dim ofrmSchW As New frmSystemMonitor

        ofrmSchW.Show()
    End Sub

    Private Sub btnProperties_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnProperties.Click
        ' Same lookup as the 'properties' menu case: the first selected item's tag is split into
        ' type and ID, and the ID picks the record to edit.
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Return

        Dim ofrmSchW As frmWindow

        ofrmSchW = oWindow(nWindowCurrent)

        Dim np As String
        Dim ID As Integer
        Dim LVWND As ListView

        LVWND = ofrmSchW.lsvWindow

        If LVWND.SelectedItems.Count = 0 Then Exit Sub

        np = CType(LVWND.SelectedItems.Item(0).Tag, String).Split(":")(0)
        ID = CType(LVWND.SelectedItems.Item(0).Tag, String).Split(":")(1)

        Select Case np.ToLower
            Case "package"
                Dim ofrmPak As New frmPackageProp

                ofrmPak.EditPackage(ID)
            Case "report"
                Dim ofrmSch As New frmSingleProp

                ofrmSch.EditSchedule(ID)
            Case "automation"
                Dim ofrmAut As New frmAutoProp

                ofrmAut.EditSchedule(ID)
            Case "event"
                Dim ofrmEve As New frmEventProp

                ofrmEve.EditSchedule(ID)
            Case "packed report"
                Dim ofrm As New frmPackedReport

                ofrm.EditReport(ID)
        End Select
    End Sub

    Private Sub btnDesign_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnDesign.Click
        ' Same as the 'report design' menu case: the number after ':' in the first selected item's
        ' tag goes to DesignReport.
        Dim LVWND As ListView
        Dim nReport As Integer

        LVWND = oWindow(nWindowCurrent).lsvWindow

        If LVWND.SelectedItems.Count = 0 Then Exit Sub

        nReport = LVWND.SelectedItems.Item(0).Tag.Split(":")(1)

        Dim oREmgr As New clsMarsReport

        oREmgr.DesignReport(nReport)
    End Sub

    Private Sub btnCalendar_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnCalendar.Click
        ' The calendar explorer opens as a non-modal MDI child after the Custom Calendar access
        ' check.
        If clsMarsSecurity._HasGroupAccess("Custom Calendar") = False Then Exit Sub

        Dim ofrmCalEx As New frmCalendarExplorer
        ofrmCalEx.MdiParent = Me

        ofrmCalEx.Show()
    End Sub

    Private Sub btnAddressBook_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnAddressBook.Click
        Dim ofrmSchW As New frmAddressBook

        ofrmSchW.MdiParent = Me

        ofrmSchW.Show()
    End Sub

    Private Sub btnSingle_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnSingle.Click
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub
        Dim ofrmSchW As New frmSingleScheduleWizard

        ofrmSchW.ShowDialog(Me)
    End Sub

    Private Sub btnPackage_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnPackage.Click
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub
        Dim ofrmSchW As New frmPackWizard

        ofrmSchW.ShowDialog(Me)
    End Sub

    Private Sub btnDynamic_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnDynamic.Click
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub

        Dim ofrmSch As New frmDynamicSchedule

        ofrmSch.ShowDialog(Me)
    End Sub

    Private Sub btnDynamicPackage_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnDynamicPackage.Click
        ' Opens the dynamic package wizard modally without an owner form, as the matching menu
        ' case does.
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub

        Dim ofrmSch As New frmDynamicPackage

        ofrmSch.ShowDialog()
    End Sub

    Private Sub btnAutomation_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnAutomation.Click
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub

        Dim ofrmSchW As New frmAutoScheduleWizard

        ofrmSchW.ShowDialog(Me)
    End Sub

    Private Sub btnEvent_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnEvent.Click
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub

        Dim ofrmSchW As New frmEventWizard6

        ofrmSchW.ShowDialog(Me)
    End Sub

    Private Sub btnBursting_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnBursting.Click
        If clsMarsSecurity._HasGroupAccess("Create/Edit Schedules") = False Then Exit Sub

        Dim ofrmSchW As New frmBurstSchedule

        ofrmSchW.ShowDialog(Me)
    End Sub

    Private Sub btnHelp_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnHelp.Click
        ' Opens the help file in sAppPath through the shell; any failure is ignored.
        Try
            System.Diagnostics.Process.Start(sAppPath & "briletec.chm")
        Catch nil As Exception

        End Try
    End Sub

    Private Sub btnForums_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnForums.Click
        Process.Start("http://www.reportsvendor.example/userforum.htm")
    End Sub

    Private Sub btnKbase_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnKbase.Click
        Process.Start("http://www.reportsvendor.example/knownissues.htm")
    End Sub

    Private Sub btnHowTo_Click(ByVal sender As System.Object, ByVal e As DevComponents.DotNetBar.ClickEventArgs) Handles btnHowTo.Click
        Process.Start("http://www.reportsvendor.example/briletec/demos/briletec_demos.htm")
    End Sub

    ''' <summary>
    ''' Every resize re-centres the bubble bar and cascades all MDI children again, so desktops are
    ''' re-laid out whenever the main window changes size.
    ''' </summary>
    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        MoveBubbleBar()

        LayoutMdi(System.Windows.Forms.MdiLayout.Cascade)

    End Sub
End Class
