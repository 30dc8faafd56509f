Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports System.Data
''' <summary>
''' Dialog that keeps a list of remote installations in the RemoteSysAttr table and can move the
''' whole application onto one of them. LoadAll fills the list from the table, and Add, Remove and
''' the context menu edit rows before reloading or patching the list. Each list item's Tag holds its
''' RemoteID, and SubItems(2) holds "0" or "1" for auto-connect, which every handler reads back.
''' ConnectRemote checks a remote folder and returns its PC name, or an empty string on failure.
''' cmdConnect_Click uses it after a login check and then swaps the shared globals (sCon, sAppPath,
''' gConfigFile, gPCName, oWindow), and Disconnect points the same globals back at the local
''' executable's folder.
''' </summary>
Public Class frmRemoteAdmin
    Inherits galsazo.frmTaskMaster
    ''' <summary>
    ''' Instance used to close and reopen the main data connection when switching systems; table
    ''' reads and writes go through shared clsMarsData calls.
    ''' </summary>
    Dim oData As New clsMarsData
    ''' <summary>
    ''' Drives the busy progress display while ConnectRemote works.
    ''' </summary>
    Dim oUI As New clsMarsUI

    Private Sub frmRemoteAdmin_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Call FormatForWinXP(Me)

        Call LoadAll()
    End Sub


    ''' <summary>
    ''' Rebuilds the list from scratch, so it can be called again after any table change without
    ''' creating duplicate rows.
    ''' </summary>
    Private Sub LoadAll()
        Dim oItem As ListViewItem
        Dim sSQL As String = "SELECT * FROM RemoteSysAttr"
        Dim oRs As ADODB.Recordset = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        lsvRemotes.Items.Clear()

        Try
            ' An error while reading stops the loop and leaves the rows added so far in the list.
            Do While oRs.EOF = False


                oItem = New ListViewItem
                oItem.ImageIndex = 0
                oItem.Text = oRs.Fields("pcname").Value

                oItem.SubItems.Add(oRs.Fields("livepath").Value)

                ' A null or any value other than "1" is shown as "0", so the toggle handler only
                ' ever sees these two states.
                If IsNull(oRs.Fields("autoconnect").Value, "") = "1" Then
                    oItem.SubItems.Add("1")
                Else
                    oItem.SubItems.Add("0")
                End If

                ' RemoteID lives in the Tag; delete, connect and auto-connect all build their
                ' WHERE clause from it.
                oItem.Tag = oRs.Fields("remoteid").Value

                lsvRemotes.Items.Add(oItem)

                oRs.MoveNext()
            Loop

            oRs.Close()
        Catch : End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
        Dim nID As Integer
        Dim sSQL As String

        If lsvRemotes.SelectedItems.Count = 0 Then Exit Sub


        If MessageBox.Show("Delete the selected remote system?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            ' Tag is converted to Integer implicitly under Option Strict Off.
            nID = lsvRemotes.SelectedItems(0).Tag

            sSQL = "DELETE FROM RemoteSysAttr WHERE RemoteID =" & nID

            ' The list item is removed only when WriteData succeeds.
            If clsMarsData.WriteData(sSQL, True, False) = True Then
                lsvRemotes.SelectedItems(0).Remove()
            End If
        End If


    End Sub

    Private Sub cmdAdd_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAdd.Click
        Dim oSelect As New FolderBrowserDialog
        Dim sPath As String
        Dim oItem As ListViewItem
        Dim nID As Integer

        Dim sCols As String
        Dim sVals As String
        Dim sSQL As String

        Dim oRs As New ADODB.Recordset
        Dim sPC As String

        oSelect.Description = "Please select the BRILETEC folder on the remote system"
        oSelect.ShowNewFolderButton = False

        oSelect.ShowDialog()

        sPath = oSelect.SelectedPath

        ' A cancelled folder dialog leaves SelectedPath empty, which ends the add here.
        If sPath.Length = 0 Then Return
        ' Only a UNC path, or a rooted path where the remote folder is mounted, is accepted,
        ' because the PC name is later taken from the path.
        If sPath.StartsWith("\\") = False And IO.Path.IsPathRooted(sPath) = False Then
            MessageBox.Show("Remote Administration requires the full UNC path of" & _
            "the remote system " & vbCrLf & _
            "e.g " & IO.Path.DirectorySeparatorChar & IO.Path.DirectorySeparatorChar & "MyServer" & _
            IO.Path.DirectorySeparatorChar & "C" & IO.Path.DirectorySeparatorChar & "Program Files" & IO.Path.DirectorySeparatorChar & _
            "SelreTor" & IO.Path.DirectorySeparatorChar & "BRILETEC", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        Else
            ' The folder must pass the same open-and-query check used when connecting before it is
            ' stored; an empty name means that check failed and was already reported.
            sPC = ConnectRemote(sPath)

            If sPC.Length = 0 Then Return


            ' The new ID is used both in the INSERT and as the list item's Tag, so the new row can
            ' be deleted or connected without a reload.
            nID = clsMarsData.CreateDataID("", "")

            sCols = "RemoteID,PCName,LivePath"

            sVals = nID & ",'" & SQLPrepare(sPC) & "','" & SQLPrepare(sPath) & "'"

            sSQL = "INSERT INTO RemoteSysAttr (" & sCols & ") VALUES (" & sVals & ")"

            If clsMarsData.WriteData(sSQL, True, False) = True Then

                oItem = New ListViewItem
                oItem.Text = sPC
                oItem.SubItems.Add(sPath)
                ' AutoConnect is not in the INSERT, so the new item starts as "0".
                oItem.SubItems.Add("0")
                oItem.Tag = nID

                lsvRemotes.Items.Add(oItem)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the remote PC name when the remote database opens and answers a catalog query.
    ''' Returns String.Empty when any step throws. Editions below 6 only get the upgrade prompt, and
    ''' String.Empty is returned.
    ''' </summary>
    Public Function ConnectRemote(ByVal sRemotePath As String) As String
        Dim oRs As New ADODB.Recordset
        Dim oCon As New ADODB.Connection
        Dim sPC As String
        Dim oReg As New RemoteRegistry.clsRegistry
        Dim sAccess As String
        Dim SQL As String
        Dim sCon As String
        Dim Msg As String

        If gnEdition < 6 Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            ConnectRemote = String.Empty
        Else
            Try
                ' The third backslash-delimited word of the path is used as the PC name, both for
                ' the registry call and as the return value; a mounted path's separators count as
                ' backslashes, so /mnt/server/... gives "server".
                sPC = GetDelimitedWord(sRemotePath.Replace(IO.Path.DirectorySeparatorChar, "\"), 3, "\")

                sCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sRemotePath & "\crdlive.dat;Persist Security Info=False"

                oUI.BusyProgress(25, "Connecting to remote system...", False)

                ' Share-deny-none opens the file without locking other users of the remote
                ' database out while it is checked.
                oCon.Mode = ADODB.ConnectModeEnum.adModeShareDenyNone

                oCon.Open(sCon, "", "", -1)

                oUI.BusyProgress(75, "Validating system catalog...", False)

                SQL = "SELECT TOP 1 * FROM ReportAttr"
                ' Reading one row of ReportAttr confirms that the file holds this application's
                ' catalog; a missing table throws and lands in the Catch, which returns an empty
                ' name.
                oRs.Open(SQL, oCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                oRs.Close()

                oRs = Nothing

                oUI.BusyProgress(80, "Reading registry from remote system...", False)

                sAccess = oReg.GetValue(RemoteRegistry.HKEYs.HKEY_LOCAL_MACHINE, sKey, "Poll", sPC)

                ' A failed registry read is reported but not treated as failure, so the PC name is
                ' still returned below.
                If sAccess = "" Then
                    Msg = "The 'Remote Registry' service can be started from the services control panel; " & vbCrLf & _
                    "'Start -> Settings -> Control Panel -> Administrative Tools -> Services'" & vbCrLf & _
                    "You must have security rights to the registry and folders of the remote PC."

                    _ErrorHandle("Could not read from " & sPC & "'s registry." & vbCrLf & _
                    "Please make sure you have admin right on the remote machine and" & vbCrLf & _
                    "that the remote registry service is running." & vbCrLf & _
                    "THIS ERROR IS NOT FATAL, YOU WILL STILL BE ABLE TO ACCESS THE REMOTE MACHINE'S SCHEDULES.", 23, "ConnectRemote", 363, Msg, False)
                End If


                oUI.BusyProgress(100, "", True)
                oRs = Nothing

                oCon.Close()

                oCon = Nothing

                ConnectRemote = sPC

            Catch ex As Exception
                _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
                If Not oCon Is Nothing AndAlso (oCon.State And ADODB.ObjectStateEnum.adStateOpen) <> 0 Then oCon.Close()
                oUI.BusyProgress(0, "Ready", True)
                ConnectRemote = String.Empty
            End Try
        End If

    End Function

    ''' <summary>
    ''' Order matters: read the stored credentials, pass the login check, validate the folder, and
    ''' only then tear down the local windows and connection. A failure in any of the first three
    ''' steps leaves the current system untouched.
    ''' </summary>
    Private Sub cmdConnect_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdConnect.Click
        Dim sPath As String = Nothing
        Dim nID As Integer
        Dim oRs As ADODB.Recordset
        Dim sSQL As String
        Dim sPC As String = Nothing
        Dim sUser As String = Nothing
        Dim sPassword As String = Nothing
        Dim oLogin As frmRemoteLogin

        If lsvRemotes.SelectedItems.Count = 0 Then Exit Sub

        nID = lsvRemotes.SelectedItems(0).Tag
        sSQL = "SELECT * FROM RemoteSysAttr WHERE RemoteID =" & nID

        oRs = clsMarsData.GetData(sSQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            If oRs.EOF = False Then
                sPC = oRs.Fields("pcname").Value
                sPath = oRs.Fields("livepath").Value
                sUser = IsNull(oRs.Fields("username").Value, "")
                ' The stored password is decrypted before it goes to the login check; missing user
                ' or password values become empty strings.
                sPassword = _DecryptDBValue(IsNull(oRs.Fields("userpassword").Value, ""))
            End If

            oRs.Close()
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            Exit Sub
        End Try

        oLogin = New frmRemoteLogin

        If oLogin.CheckLogin(sPath & "\crdlive.dat", nID, sUser, sPassword) = False Then
            MessageBox.Show("Login to remote system failed. Please check the provided username and password.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If ConnectRemote(sPath).Length = 0 Then Return

        Dim oWin As frmWindow

        ' Every open desktop window is closed before the data connection is swapped, so no window
        ' keeps working against the old database.
        For Each oWin In oWindow
            oWin.Close()
            oWin.Dispose()
        Next

        nWindowCount = 0

        ' The main connection is closed before sCon, gConfigFile and sAppPath are repointed, and
        ' it is reopened only after they hold the remote values.
        oData.CloseMainDataConnection()

        gPCName = sPC

        gConfigFile = sPath & "\crdlive.config"

        sCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sPath & "\crdlive.dat;Persist Security Info=False"

        oData.OpenMainDataConnection()

        ' UpgradeBRILETECDb is run against the newly opened remote database.
        oData.UpgradeBRILETECDb("", "", "")

        sAppPath = sPath & "\"

        Try
            oWindow = Nothing

            ' ReDim with nWindowCount 0 gives a one-element array, so the new desktop sits at
            ' index 0 and nWindowCurrent becomes 0.
            ReDim oWindow(nWindowCount)

            oWindow(nWindowCount) = New frmWindow
            oWindow(nWindowCount).MdiParent = oMain
            oWindow(nWindowCount).Show()
            oWindow(nWindowCount).Tag = nWindowCount
            oWindow(nWindowCount).Text = "Desktop"
            nWindowCurrent = nWindowCount

            oMain.Text = "BRILETEC 5 " & gsEdition & " Edition - on Machine:\\" & sPC

        Catch ex As Exception
            Console.WriteLine(ex.ToString)
        End Try

        Try
            Dim oItm As DevComponents.DotNetBar.ButtonItem
            Dim oItm2 As DevComponents.DotNetBar.ButtonItem
            oItm = oMain.DotNetBarManager1.GetItem("item_169")
            oItm2 = oMain.DotNetBarManager1.GetItem("item_201")
            ' The two main-toolbar items are flipped, and the desktop window's Connect and
            ' Disconnect buttons are then set to match; any missing item silently ends this step.
            oItm.Enabled = False
            oItm2.Enabled = True

            Dim oCurrent As frmWindow = oWindow(nWindowCurrent)
            oItm = oCurrent.DotNetBarManager1.GetItem("btnConnect")
            oItm2 = oCurrent.DotNetBarManager1.GetItem("btnDisconnect")
            oItm.Enabled = False
            oItm2.Enabled = True
        Catch : End Try

        Me.Close()
    End Sub

    ''' <summary>
    ''' Reverses cmdConnect_Click by pointing the globals back at the folder holding the running
    ''' executable and rebuilding a single desktop window. Unlike connecting, it does not run the
    ''' database upgrade and resets only the main-toolbar items.
    ''' </summary>
    Public Sub Disconnect()
        gPCName = String.Empty

        Dim oWin As frmWindow

        For Each oWin In oWindow
            oWin.Close()
        Next

        nWindowCount = 0

        oData.CloseMainDataConnection()

        Dim sPath As String

        ' Example: "C:\App\BRILETEC.exe" becomes "c:\app\briletec.exe" and then "c:\app\crdlive.dat"; the
        ' replace acts on the lowercased text, so the executable's own casing does not matter.
        sPath = Application.ExecutablePath.ToLower.Replace("briletec.exe", "crdlive.dat")

        sCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sPath & ";Persist Security Info=False"

        sAppPath = Application.ExecutablePath.ToLower.Replace("briletec.exe", "")

        ' With the example above, sAppPath is already "c:\app\", so nothing is appended; the check
        ' only adds a separator when the replace leaves none at the end.
        If sAppPath.Substring(sAppPath.Length - 1, 1) <> "\" Then
            sAppPath = sAppPath & "\"
        End If

        gConfigFile = sAppPath & "crdlive.config"

        sCon = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sPath & ";Persist Security Info=False"

        oData.OpenMainDataConnection()

        Try

            ReDim oWindow(nWindowCount)

            oWindow(nWindowCount) = New frmWindow
            oWindow(nWindowCount).MdiParent = oMain
            oWindow(nWindowCount).Show()
            oWindow(nWindowCount).Tag = nWindowCount
            oWindow(nWindowCount).Text = "Desktop"
            nWindowCurrent = nWindowCount

            oMain.Text = "BRILETEC 5 " & gsEdition & " Edition"

        Catch : End Try

        Try
            Dim oItm As DevComponents.DotNetBar.ButtonItem
            Dim oItm2 As DevComponents.DotNetBar.ButtonItem
            oItm = oMain.DotNetBarManager1.GetItem("item_169")
            oItm2 = oMain.DotNetBarManager1.GetItem("item_201")
            oItm.Enabled = True
            oItm2.Enabled = False

        Catch : End Try
    End Sub

    ''' <summary>
    ''' Toggles auto-connect for the selected row. Turning it on also clears every other row, so
    ''' exactly one system is then marked; turning it off can leave none marked.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuItem1.Click
        Dim nID As Integer
        Dim nState As Short
        Dim sSQL As String
        Dim sSQL1 As String = ""

        If lsvRemotes.SelectedItems.Count = 0 Then Exit Sub

        ' The "0" or "1" text is converted to Short implicitly.
        nState = lsvRemotes.SelectedItems(0).SubItems(2).Text
        nID = lsvRemotes.SelectedItems(0).Tag

        If nState = 1 Then
            sSQL = "UPDATE RemoteSysAttr SET AutoConnect =0 WHERE RemoteID =" & nID
        Else
            sSQL = "UPDATE RemoteSysAttr SET AutoConnect =1 WHERE RemoteID =" & nID
            sSQL1 = "UPDATE RemoteSysAttr SET AutoConnect =0  WHERE RemoteID <>" & nID
        End If


        clsMarsData.WriteData(sSQL, True, False)

        If sSQL1.Length > 0 Then clsMarsData.WriteData(sSQL1, True, False)

        ' The list is reloaded instead of patched because the second UPDATE can change rows other
        ' than the selected one.
        LoadAll()
    End Sub
End Class
