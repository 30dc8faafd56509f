' A user-control that connects to an FTP server, lists the current server folder and lets the user
' move through it, exposing the picked file or folder through public fields. The connect button
' checks the inputs and calls Connect, which opens the session in the chosen security mode, logs
' in and fills the list through GetDirContent. Double-clicking a folder row or the up row changes
' the server's current folder, then rebuilds sPath and the list. sPath is built locally as a
' slash-ended relative path rather than read from the server, so it must change in step with every
' folder change.
Imports Xceed.Ftp
Public Class ucFTPBrowser

    Public WithEvents oFTP As FtpClient

    Public sPath As String
    Public sFTPItem As String
    Public sFTPFolder As String
    Dim oUI As New clsMarsUI

    Public Sub New()
        MyBase.New()
        Licenser.LicenseKey = "<XCEED-FTP-LICENSE-KEY>"
        oFTP = New FtpClient
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub cmdConnect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdConnect.Click
        ' The button caption doubles as the connection state; Connect, Disconnect and this handler
        ' all set it, so the exact text "Connect..." decides which branch runs.
        If cmdConnect.Text = "Connect..." Then
            ' Fields are checked in order and only the first empty one is flagged and focused; the
            ' TextChanged handlers below clear the flag once the user types.
            If Me.txtServerAddress.Text.Length = 0 Then
                ep.SetError(txtServerAddress, "Please enter the FTP Server address")
                txtServerAddress.Focus()
                Return
            ElseIf Me.txtUserName.Text.Length = 0 Then
                ep.SetError(txtUserName, "Please provide the username")
                txtUserName.Focus()
                Return
            ElseIf Me.txtPassword.Text.Length = 0 Then
                ep.SetError(txtPassword, "Please enter the password")
                txtPassword.Focus()
                Return
            End If

            Dim Success As Boolean

            Success = Me.Connect()

            If Success = True Then
                Me.lblPath.Text = Me.sPath
                cmdConnect.Text = "Disconnect..."
            End If
        Else
            ' Disconnect swallows any error, so the list, path and caption are still reset when
            ' the server call fails.
            Me.Disconnect()
            Me.lsvFTP.Items.Clear()
            Me.sPath = ""
            Me.lblPath.Text = ""
            cmdConnect.Text = "Connect..."
        End If
    End Sub

    Function Connect() As Boolean
        Try
            Dim oUI As New clsMarsUI
            Dim nPort As Integer = 0

            ' A live session is dropped first so a second Connect starts clean.
            If Me.oFTP.Connected Then oFTP.Disconnect()

            oUI.BusyProgress(25, "Connecting to FTP Server...", False)

            ' An empty or non-numeric port falls back to 21, e.g. "abc" gives 21.
            Try
                nPort = Integer.Parse(Me.txtPort.Text)
            Catch ex As Exception
                nPort = 21
            End Try

            ' Combo text picks the mode, and empty text counts as plain FTP; text matching no case
            ' opens no connection, so login is skipped below.
            Select Case Me.cmbFTPType.Text
                Case "FTP", ""
                    Me.oFTP.Connect(Me.txtServerAddress.Text, nPort)
                Case "FTP - SSL 3.1 (TLS)"
                    Me.oFTP.Connect(Me.txtServerAddress.Text, nPort, _
                        AuthenticationMethod.Tls, _
                        VerificationFlags.None, Nothing)
                Case "FTP - SSL 3.0"
                    Me.oFTP.Connect(Me.txtServerAddress.Text, nPort, _
                                               AuthenticationMethod.Ssl, _
                                               VerificationFlags.None, Nothing)
            End Select

            oUI.BusyProgress(50, "Connected, logging in...", False)

            If Me.oFTP.Connected = True Then
                Me.oFTP.Login(Me.txtUserName.Text, Me.txtPassword.Text)
            End If

            oUI.BusyProgress(75, "Retrieving folder contents...", False)

            Me.GetDirContent()

            oUI.BusyProgress(90, "Caching folder listing...", False)

            oUI.BusyProgress(100, "Ready", True)

            cmdConnect.Text = "Disconnect..."

            Return True
        Catch ex As Exception
            ' Any failure in connecting, logging in or listing ends here and returns False, so the
            ' click handler leaves the caption as "Connect...".
            _ErrorHandle("Could not connect to the specified FTP Server.", Err.Number, "ucFTPBrowser.Connect", _GetLineNumber(ex.StackTrace), "Please check the provided port number and provided credentials", False)
            Return False
        End Try
    End Function

    Sub Disconnect()
        Try
            oFTP.Disconnect()
            cmdConnect.Text = "Connect..."
        Catch : End Try
    End Sub

    Sub GetDirContent()
        Dim nType As Integer = 0

        ' The list is rebuilt from scratch, and row 0 is always the "..." row tagged "Up", even at
        ' the top folder.
        lsvFTP.Items.Clear()

        Dim dirs As FtpItemInfoList = oFTP.GetFolderContents

        Dim item As FtpItemInfo

        lsvFTP.Items.Add("...", 0)
        lsvFTP.Items(0).Tag = "Up"

        For Each item In dirs
            Dim l As ListViewItem
            Dim sType As String

            ' Links are shown as folders; the Tag strings "Folder" and "File" are what the
            ' selection and double-click handlers compare against.
            If item.Type = FtpItemType.Folder Or _
                item.Type = FtpItemType.Link Then
                nType = 1
                sType = "Folder"
            Else
                nType = 3
                sType = "File"
            End If

            l = New ListViewItem

            With l
                .Text = item.Name
                .Tag = sType
                .ImageIndex = nType

                With .SubItems
                    ' Date then size are added as sub-items, matching the column order.
                    .Add(item.DateTime)
                    .Add(item.Size)
                End With
            End With

            lsvFTP.Items.Add(l)

        Next
    End Sub

    Private Sub txtServerAddress_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtServerAddress.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtUserName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserName.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        ep.SetError(sender, "")
    End Sub

    Private Sub lsvFTP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvFTP.SelectedIndexChanged
        With lsvFTP

            If .SelectedItems.Count = 0 Then Exit Sub

            Dim Item As ListViewItem

            Item = .SelectedItems(0)

            ' Selecting the "Up" row clears both fields, so a caller sees nothing chosen.
            If Item.Tag = "File" Then

                Me.sFTPItem = Item.Text

                Me.sFTPFolder = ""

            ElseIf Item.Tag = "Folder" Then
                Me.sFTPFolder = Item.Text
                Me.sFTPItem = ""
            Else
                Me.sFTPItem = ""
                Me.sFTPFolder = ""
            End If
        End With
    End Sub

    Private Sub lsvFTP_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvFTP.DoubleClick
        With lsvFTP
            Dim Item As ListViewItem

            If .SelectedItems.Count = 0 Then Exit Sub

            If oFTP.Connected = False Then
                MessageBox.Show("BRILETEC is not connected to the FTP Server", _
                    Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If


            Item = .SelectedItems(0)

            Try
                If Item.Tag = "Folder" Then
                    oFTP.ChangeCurrentFolder(Item.Text)
                    ' Each folder entered appends its name and a slash, e.g. "in/" becomes
                    ' "in/out/".
                    Me.sPath = Me.sPath & Item.Text & "/"
                    Me.lblPath.Text = Me.sPath
                    Me.GetDirContent()
                ElseIf Item.Tag = "Up" Then
                    oFTP.ChangeToParentFolder()
                    ' Split leaves an empty last part because sPath ends in "/", so the loop stops
                    ' two short: "in/out/" gives {"in","out",""}, upper bound 2, keeping only
                    ' "in/"; "in/" gives {"in",""}, so the loop never runs and sPath becomes "".
                    Dim sParts() As String = Me.sPath.Split("/")
                    Me.sPath = ""

                    For i As Integer = 0 To sParts.GetUpperBound(0) - 2
                        Me.sPath = Me.sPath & sParts(i) & "/"
                    Next

                    Me.lblPath.Text = Me.sPath

                    Me.GetDirContent()
                End If
            Catch ex As Exception
                _ErrorHandle(ex.Message, Err.Number, _
                System.Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
            End Try
        End With
    End Sub

    Private Sub ucFTPBrowser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub oFTP_FileTransferStatus(ByVal sender As Object, ByVal e As FileTransferStatusEventArgs) Handles oFTP.FileTransferStatus
        ' Transfer progress goes through the shared oUI field, while Connect reports through its
        ' own local instance.
        oUI.BusyProgress(e.AllBytesPercent, "Transfering files...", False)
    End Sub

    Private Sub cmbFTPType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFTPType.SelectedIndexChanged
        ' Any mode other than plain FTP needs gnEdition of at least 7; otherwise the upgrade
        ' prompt is shown and the selection returns to the first entry.
        If Me.cmbFTPType.Text <> "FTP" AndAlso _
         MarsGlobal.gnEdition < 7 Then
            _NeedUpgrade(gEdition.ENTERPRISEPROPLUS)
            Me.cmbFTPType.SelectedIndex = 0
            Exit Sub
        End If


    End Sub
End Class
