Imports Microsoft.Win32

''' <summary>
''' Tree of registry keys that reads a node's subkeys only on its first selection, shows the
''' selected path in lblPath and drives a busy indicator while filling.
''' </summary>
Public Class ucRegistryBrowser
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#End Region

    Private Sub tvRegistry_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvRegistry.AfterSelect
        ' Any error skips to the next statement, so a failing open or read still lets the handler
        ' reach the expand and the busy reset at the end.
        On Error Resume Next

        Dim ui As clsMarsUI = New clsMarsUI
        Dim count As Integer = 0
        Dim percent As Integer

        Dim NODE, NEWNODE As TreeNode
        Dim key As RegistryKey
        Dim keyname As String

        NODE = tvRegistry.SelectedNode
        ' FullPath joins node texts with backslashes, so "My Computer\HKEY_CURRENT_USER\Software"
        ' is shown as "HKEY_CURRENT_USER\Software".
        lblPath.Text = NODE.FullPath.Replace("My Computer\", "")

        Select Case NODE.Text.ToLower
            Case "hkey_local_machine"
                key = Registry.LocalMachine

                ' Existing children mean this key was filled before; the handler leaves without
                ' re-reading, expanding or resetting the busy indicator.
                If NODE.Nodes.Count > 0 Then Exit Sub

                For Each keyname In key.GetSubKeyNames
                    NEWNODE = New TreeNode

                    With NEWNODE
                        .ImageIndex = 1
                        .SelectedImageIndex = 1
                        .Text = keyname
                        NODE.Nodes.Add(NEWNODE)
                        count += 1
                        ' The division is floating point and the Integer store rounds: the 3rd of
                        ' 8 subkeys gives 37.5, stored as 38. The subkey list is read again on
                        ' every pass.
                        percent = (count / key.GetSubKeyNames.Length) * 100
                        ui.BusyProgress(percent, "Opening key...", False)
                    End With
                Next

                key.Close()
            Case "hkey_current_user"
                key = Registry.CurrentUser

                If NODE.Nodes.Count > 0 Then Exit Sub

                For Each keyname In key.GetSubKeyNames
                    NEWNODE = New TreeNode

                    With NEWNODE
                        .ImageIndex = 1
                        .SelectedImageIndex = 1
                        .Text = keyname
                        NODE.Nodes.Add(NEWNODE)
                        count += 1
                        percent = (count / key.GetSubKeyNames.Length) * 100
                        ui.BusyProgress(percent, "Opening key...", False)
                    End With
                Next

                key.Close()
            ' The root's two hive children come from the designer, so selecting it only expands
            ' it.
            Case "my computer"

            Case Else
                If NODE.Nodes.Count > 0 Then Exit Sub

                Dim MyKey As String = NODE.FullPath.ToLower
                ' Element 0 of the lowercased path is "my computer", so element 1 names the hive
                ' that decides which root to open.
                Dim ROOT As String = MyKey.Split("\"c)(1).ToLower
                Dim subkey As String
                Dim oKey As RegistryKey

                Select Case ROOT
                    Case "hkey_local_machine"
                        ' Stripping the prefix leaves a path relative to the hive: "my
                        ' computer\hkey_local_machine\software\classes" becomes
                        ' "software\classes"; registry names ignore case, so the lowercase form
                        ' still opens.
                        subkey = MyKey.Replace("my computer\hkey_local_machine\", "")
                        oKey = Registry.LocalMachine.OpenSubKey(subkey)

                        For Each keyname In oKey.GetSubKeyNames
                            NEWNODE = New TreeNode

                            With NEWNODE
                                .ImageIndex = 1
                                .SelectedImageIndex = 1
                                .Text = keyname
                                NODE.Nodes.Add(NEWNODE)
                                count += 1
                                percent = (count / oKey.GetSubKeyNames.Length) * 100
                                ui.BusyProgress(percent, "Opening key...", False)
                            End With
                        Next

                        oKey.Close()
                    Case "hkey_current_user"
                        subkey = MyKey.Replace("my computer\hkey_current_user\", "")
                        oKey = Registry.CurrentUser.OpenSubKey(subkey)

                        For Each keyname In oKey.GetSubKeyNames
                            NEWNODE = New TreeNode

                            With NEWNODE
                                .ImageIndex = 1
                                .SelectedImageIndex = 1
                                .Text = keyname
                                NODE.Nodes.Add(NEWNODE)
                                count += 1
                                percent = (count / oKey.GetSubKeyNames.Length) * 100
                                ui.BusyProgress(percent, "Opening key...", False)
                            End With
                        Next

                        oKey.Close()
                End Select

                ' A key that cannot be opened leaves oKey empty. Err cannot tell it, as BusyProgress
                ' leaves its own errors there.
                If oKey Is Nothing Then System.Windows.Forms.MessageBox.Show("The key could not be read: " & lblPath.Text, "Registry", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Warning)
        End Select

        ' Runs for new children and for the root node alike, before the indicator is set back to
        ' zero.
        NODE.Expand()

        ui.BusyProgress(0, "Ready", True)
    End Sub
End Class
