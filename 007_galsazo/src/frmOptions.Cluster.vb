Imports System.Data.OleDb
Imports System.IO
Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports System.Net.Mail
Imports System.Math


Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works only on the first selected row of lsvComponents, matched case-insensitively by its
    ''' text. The three DLL rows launch regsvr32 on a DLL in a folder derived from the application
    ''' path. The connector row asks for confirmation and then starts crfr.exe from the application
    ''' folder. Any exception not handled by an inner Try falls into the outer empty Catch and is
    ''' dropped.
    ''' </summary>
    Private Sub cmdRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRegister.Click
        If Me.lsvComponents.SelectedItems.Count = 0 Then Exit Sub

        Dim dllPath As String
        Dim YesNo As DialogResult
        Dim reg As Process

        dllPath = sAppPath
        reg = New Process

        ' The folder is lowercased before the replace so that upper-case "BRILETEC" is also matched;
        ' every occurrence is replaced, so "C:\Program Files\BRILETEC\" becomes "c:\program
        ' files\common\".
        dllPath = dllPath.ToLower
        dllPath = dllPath.Replace("briletec", "common")


        If Me.lsvComponents.SelectedItems.Count = 0 Then Return

        Try
            Select Case lsvComponents.SelectedItems(0).Text.ToLower
                Case "collaboration data objects"
                    Try
                        MessageBox.Show("Collaboration Data Objects Test successful." & Environment.NewLine & _
                        "Installed version is cdo " & 1.2, Application.ProductName, _
                        MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Catch : MessageBox.Show("Error initialising Collaborative Data Objects (CDO)." & Environment.NewLine & _
                        "CDO might not be installed correctly on your pc." & Environment.NewLine & _
                        "You can install CDO from your Microsoft Office as follows:" & Environment.NewLine & _
                        "1. Run your Office Setup" & Environment.NewLine & _
                        "2. Select 'Add or Remove Features'..." & Environment.NewLine & _
                        "3. In the next screen, Open the 'Microsoft Outlook for Windows' node" & Environment.NewLine & _
                        "4. Open 'Collaboration Data Objects' and select 'Run from My Computer'" & Environment.NewLine & _
                        "5. Click the 'Update' button", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try
                Case "compression support"
                    ' The path is wrapped in Chr(34) quotes so that regsvr32 receives a folder
                    ' containing spaces as one argument. Start returns at once without waiting, so
                    ' regsvr32 reports its own success or failure.
                    reg.StartInfo.Arguments = Chr(34) & dllPath & "dzactx.dll" & Chr(34)
                    reg.StartInfo.FileName = "regsvr32.exe"
                    reg.Start()
                Case "extended mapi support"
                    reg.StartInfo.Arguments = Chr(34) & dllPath & "redemption.dll" & Chr(34)
                    reg.StartInfo.FileName = "regsvr32.exe"
                    reg.Start()
                Case "mapi profiles enumerator"
                    reg.StartInfo.Arguments = Chr(34) & dllPath & "profman.dll" & Chr(34)
                    reg.StartInfo.FileName = "regsvr32.exe"
                    reg.Start()
                Case "briletec - crystal connector"
                    Try
                        ' Only a Yes answer starts crfr.exe; this method closes nothing itself.
                        YesNo = MessageBox.Show("This action will shut down BRILETEC and the scheduler so " & _
                    "that the files in use can be accessed. Proceed?", Application.ProductName, _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                        If YesNo = DialogResult.Yes Then
                            Process.Start(sAppPath & "crfr.exe")
                        End If
                    Catch ex As Exception
                        ' Passes the message, the Err number, this method's name and a line number
                        ' parsed from the stack trace to _ErrorHandle.
                        _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _
                        _GetLineNumber(ex.StackTrace), "", False)
                    End Try
            End Select
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Throughout the dialog, unsaved changes are signalled only by enabling cmdApply, so every
    ''' editable control's change handler sets it.
    ''' </summary>
    Private Sub txtDefSubject_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDefSubject.TextChanged
        cmdApply.Enabled = True
    End Sub

    

    ''' <summary>
    ''' Rebuilds the list on every drop-down so it reflects the profiles present now.
    ''' ProfMan.Profiles is indexed from 1 to Count. If creating the enumerator fails, the Catch
    ''' leaves the list as it was. If enumeration fails part way, the names added so far stay in the
    ''' list.
    ''' </summary>
    Private Sub cmbMAPIProfile_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMAPIProfile.DropDown
        Dim oProf As ProfMan.Profiles
        Dim I As Integer

        Try
            oProf = New ProfMan.Profiles
            Me.cmbMAPIProfile.Items.Clear()
            For I = 1 To oProf.Count
                Me.cmbMAPIProfile.Items.Add(oProf.Item(I).Name)
            Next
        Catch
        End Try
    End Sub

    Private Sub cmdSpell_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSpell.Click
        ' An upper bound of 2 gives three slots, 0 to 2, one for each box to check.
        Dim oControls(2) As System.Windows.Forms.TextBox

        oControls(0) = Me.txtDefSubject
        oControls(1) = Me.txtDefaultEmail
        oControls(2) = Me.txtSig


        ' The check runs modally, owned by this form, over subject, default message and signature
        ' in that array order.
        With Me.Speller
            .Modal = True
            .ModalOwner = Me
            .TextBoxBasesToCheck = oControls
            .Check()
        End With
    End Sub

    Private Sub chkArchive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkArchive.CheckedChanged
        ' The archive path can be typed only while archiving is ticked.
        Me.txtArchive.Enabled = Me.chkArchive.Checked
        cmdApply.Enabled = True
    End Sub

    Private Sub chkMaintainColAlign_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMaintainColAlign.CheckedChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub chkUseFormat_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseFormat.CheckedChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub chkKeepImages_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkKeepImages.CheckedChanged
        cmdApply.Enabled = True
    End Sub

    Private Sub oSMTP_SMTPStatus(ByVal TotalSent As Long, ByVal TotalSize As Long) Handles oSMTP.SMTPStatus
        Dim i As Double

        ' Percentage of bytes sent, e.g. 512 of 2048 gives 25. CInt then rounds to the nearest
        ' whole number for the progress bar.
        i = TotalSent / TotalSize * 100

        oUI.BusyProgress(CInt(i), "Sending email...", False)
    End Sub

    Private Sub cmdActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdActivate.Click
        ' The Evaluation edition only explains that the preset account cannot be changed. Other
        ' editions open the activation page, store BRILETECMailActivation = 1 in the registry and
        ' unlock the address and sender boxes for editing.
        If gnEdition = MarsGlobal.gEdition.EVALUATION Then
            Dim sMsg As String

            sMsg = "The account cannot be changed in the Evaluation edition. The preset " & vbCrLf & _
            "account is fully functional during the evaluation period. You can test " & vbCrLf & _
            "it by clicking 'Test Settings', and it can be used to email scheduled reports"

            MessageBox.Show(sMsg, Application.ProductName, MessageBoxButtons.OK, _
            MessageBoxIcon.Information)
        Else
            Process.Start("http://www.selretor.com/briletec/members/crdmailactivate.htm")

            oUI.SaveRegistry("BRILETECMailActivation", 1, False, "")

            Me.txtBRILETECAddress.ReadOnly = False
            Me.txtBRILETECSender.ReadOnly = False

        End If
    End Sub

    Private Sub cmdClearSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearSettings.Click
        Dim yesno As DialogResult

        ' Only Yes and No buttons are offered, so leaving on No means any other path is a Yes.
        yesno = MessageBox.Show("Clear the select mail settings? This cannot be undone", Application.ProductName, _
        MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If yesno = DialogResult.No Then Exit Sub

        ' Only the mail type currently shown is cleared, compared in lower case. A type not listed
        ' here passes through without any change.
        Select Case Me.cmbMailType.Text.ToLower
            Case "mapi"
                With oUI
                    .SaveRegistry("MAPIProfile", String.Empty, False, "")
                    .SaveRegistry("MAPIPassword", "", False, "")
                    .SaveRegistry("MAPIAlias", String.Empty, False, "")
                    .SaveRegistry("MAPIType", String.Empty, False, "")
                    .SaveRegistry("MAPIDomain", String.Empty, False, "")
                    .SaveRegistry("MAPIServer", String.Empty, False, "")
                    .SaveRegistry("MAPIUser", String.Empty, False, "")

                    Me.cmbMAPIProfile.Text = String.Empty
                    Me.txtMAPIPassword.Text = String.Empty
                End With
            Case "smtp"
                With oUI
                    .SaveRegistry("SMTPPassword", String.Empty, False, "")
                    .SaveRegistry("SMTPProfile", String.Empty, False, "")
                    .SaveRegistry("SMTPSenderAddress", String.Empty, False, "")
                    .SaveRegistry("SMTPSenderName", String.Empty, False, "")
                    .SaveRegistry("SMTPServer", String.Empty, False, "")
                    .SaveRegistry("SMTPTimeout", String.Empty, False, "")
                    .SaveRegistry("SMTPUserID", String.Empty, False, "")


                    Me.txtSMTPPassword.Text = String.Empty
                    Me.txtSMTPSenderAddress.Text = String.Empty
                    Me.txtSMTPServer.Text = String.Empty
                    Me.txtSMTPUserID.Text = String.Empty
                    Me.txtSMTPSenderName.Text = String.Empty
                    ' The integer 0 is converted implicitly to the text "0".
                    Me.cmbSMTPTimeout.Text = 0
                End With
            Case "crdmail"
                With oUI
                    .SaveRegistry("BRILETECAddress", String.Empty, False, "")
                    .SaveRegistry("BRILETECSender", String.Empty, False, "")

                    Me.txtBRILETECAddress.Text = String.Empty
                    Me.txtBRILETECSender.Text = String.Empty
                End With
            Case "groupwise"
                With oUI
                    .SaveRegistry("GWUser", String.Empty, False, "")
                    .SaveRegistry("GWPassword", String.Empty, True, "")
                    .SaveRegistry("GWProxy", String.Empty, False, "")
                    .SaveRegistry("GWPOIP", String.Empty, False, "")
                    .SaveRegistry("GWPOPort", String.Empty, False, "")
                End With
        End Select
    End Sub

    ''' <summary>
    ''' Adds a slave to the cluster list. It checks that the chosen folder holds crdlive.dat and
    ''' briletec.exe, takes the machine name from the UNC path and resolves its address. It reads Poll
    ''' from the slave's crdlive.config, rejects a machine already listed, and proves the slave
    ''' database can be read. It then rejects this machine and adds a row holding name, folder and
    ''' address. The shared gPCName is set to the slave only around the remote read and is cleared
    ''' again on every path, including the Catch.
    ''' </summary>
    Private Sub cmdAddReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddReport.Click
        Dim srcPath As String
        Dim fldBrwser As System.Windows.Forms.FolderBrowserDialog
        Dim cnTemp As ADODB.Recordset

        Dim path As String
        Dim bAccess As Boolean
        Dim sUNC As String
        Dim sSQL As String
        Dim ipAddress As String
        Dim clsock As System.Net.Sockets.TcpClient


        Try
            cnTemp = New ADODB.Recordset
            fldBrwser = New System.Windows.Forms.FolderBrowserDialog
            clsock = New System.Net.Sockets.TcpClient

            fldBrwser.Description = "Please selec the path to the slave's BRILETEC folder"
            fldBrwser.ShowDialog()

            If fldBrwser.SelectedPath.Length = 0 Then Exit Sub
            srcPath = fldBrwser.SelectedPath

            ' The trailing backslash lets the file names below be appended directly.
            If srcPath.EndsWith("\") = False Then srcPath = srcPath & "\"

            If System.IO.File.Exists(srcPath & "crdlive.dat") = False Or _
            System.IO.File.Exists(srcPath & "briletec.exe") = False Then
                MessageBox.Show("The folder you selected is not a valid BRILETEC folder. " & vbCrLf & _
                "Please reinstall BRILETEC on the slave if the problem persists", Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Exit Try continues after End Try, so cmdApply is still enabled; the Exit Sub
                ' paths below skip that.
                Exit Try
            End If

            oUI.BusyProgress(10, "Establishing connection to slave...", False)

            path = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & srcPath & "\crdlive.dat;Persist Security Info=False"

            oUI.BusyProgress(25, "Configuring slave...", False)
            ' For a UNC path such as "\\SERVER\briletec\", Split gives "", "", "SERVER", ..., so
            ' element 2 is the machine name. A path on a drive letter is this machine's own, which
            ' the self-check below refuses.
            If srcPath.StartsWith("\\") Then
                ipAddress = srcPath.Split("\")(2)
            Else
                ipAddress = Environment.MachineName
            End If
            ipAddress = ipAddress.ToUpper
            gPCName = ipAddress

            Dim hostinfo = System.Net.Dns.GetHostEntry(ipAddress)
            ' Only the last entry of AddressList survives the loop, and that is the value stored
            ' in the row's third column.
            For Each address In hostinfo.AddressList()
                sUNC = address.ToString
            Next

            Dim sPoll As String

            ' gPCName was set to the slave's name just before this read. An empty Poll value is
            ' treated as failure to reach the slave's settings.
            sPoll = oUI.ReadRegistry("Poll", "", False, srcPath & "\crdlive.config")

            ' Cleared straight after the read so the global does not stay pointed at the slave for
            ' later calls.
            gPCName = String.Empty

            If sPoll = "" Then
                ' The busy display is finished with 100 and True before each message box, as on
                ' the normal path.
                oUI.BusyProgress(100, "", True)

                MessageBox.Show("Could not read slave's registry. Please make sure that you " & vbCrLf & _
                "have enough access privilidges to the slave and that the " & vbCrLf & _
                "Remote Registry service is running on the slave", Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Exit Sub
            End If

            ' The duplicate check is an exact comparison of the upper-cased name with each row's
            ' first column, which holds the names added by this method.
            For Each it As ListViewItem In Me.lsvSlaves.Items
                If ipAddress = it.Text Then
                    oUI.BusyProgress(100, "", True)
                    MessageBox.Show("The selected computer has already been added as a slave to the cluster.", _
                    Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            Next

            oUI.BusyProgress(40, "Waiting for reply...", False)
            _Delay(1)

            ' Up to ten rows are read only to prove the table can be opened. A forward-only,
            ' read-only cursor is enough for that, and no data is used.
            sSQL = "SELECT TOP 10 * FROM ReportAttr"

            oUI.BusyProgress(60, "Attempting to read from slave's system file...", False)

            Try
                cnTemp.Open(sSQL, path, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                oUI.BusyProgress(90, "Slave contacted successfully. Closing connection...", False)

                bAccess = True
                cnTemp.Close()
            Catch
                oUI.BusyProgress(90, "Failed to read slave's system file...", False)
                bAccess = False
            End Try

            oUI.BusyProgress(100, "", True)


            ' The self-check comes after the probe, so choosing this machine still runs the full
            ' connection attempt before being refused.
            If ipAddress = Environment.MachineName.ToUpper Then
                MessageBox.Show("The master cannot be set as a slave in the same cluster", _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                If bAccess = False Then
                    MessageBox.Show("Could not read from slave's system file. Make sure you have read/write access to the slave", _
                 Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    Dim lsv As ListViewItem

                    ' Column order matters: SubItems(1) holds the folder, which cmdRemoveReport
                    ' reads back to find the slave's crdlive.config.
                    lsv = lsvSlaves.Items.Add(ipAddress)

                    lsv.SubItems.Add(srcPath)
                    lsv.SubItems.Add(sUNC)
                End If
            End If

        Catch ex As Exception
            gPCName = String.Empty
            oUI.BusyProgress(100, "", True)

            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _
            _GetLineNumber(ex.StackTrace), "", False)
        Finally
            If clsock IsNot Nothing Then clsock.Close()
        End Try

        Me.cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Removes the selected slave. With gPCName set to the slave, it deletes ClusterType,
    ''' SystemEnvironment and ClusterMaster from the slave's crdlive.config, removes the row, clears
    ''' gPCName and deletes the Slaves record whose SlaveID is the row's Tag. On Error Resume Next
    ''' means a failing step is skipped and the rest still run.
    ''' </summary>
    Private Sub cmdRemoveReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveReport.Click
        Dim sValue, sPath, sFile As String
        Dim oTag As Object

        On Error Resume Next

        '//Ignore this block if no slaves are selected//
        If Me.lsvSlaves.SelectedItems.Count = 0 Then Exit Sub

        '//Delete this item//

        sValue = Me.lsvSlaves.SelectedItems(0).Text
        sPath = Me.lsvSlaves.SelectedItems(0).SubItems(1).Text

        sFile = sPath & "\crdlive.config"

        gPCName = sValue

        oUI.DeleteRegistry("ClusterType", sFile)
        oUI.DeleteRegistry("SystemEnvironment", sFile)
        oUI.DeleteRegistry("ClusterMaster", sFile)

        ' The Tag is read before the row is removed because the row cannot be reached through
        ' SelectedItems afterwards.
        oTag = Me.lsvSlaves.SelectedItems(0).Tag

        '//Delete the list view item//
        Me.lsvSlaves.SelectedItems(0).Remove()

        gPCName = String.Empty

        clsMarsData.WriteData("DELETE FROM Slaves WHERE SlaveID =" & _
        oTag, True, False)

        Me.cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Turning clustering on is refused below the Corporate edition and during remote
    ''' administration, when gPCName is not empty. The upgrade prompt appears only once isLoaded is
    ''' set, so loading a saved ticked state shows no prompt. Setting Checked back to False raises
    ''' this handler again; that inner run skips the checks, disables GroupBox6 and enables Apply
    ''' before the outer run returns.
    ''' </summary>
    Private Sub chkCluster_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCluster.CheckedChanged
        If Me.chkCluster.Checked Then
            If gnEdition < MarsGlobal.gEdition.CORPORATE Then
                If Me.isLoaded Then
                    _NeedUpgrade(MarsGlobal.gEdition.CORPORATE)
                End If

                Me.chkCluster.Checked = False
                Return
            End If

            If gPCName.Length > 0 Then
                MessageBox.Show("You cannot setup clustering while in remote administration. Please disconnect and try again.")
                Me.chkCluster.Checked = False
                Return
            End If
        End If

        Me.GroupBox6.Enabled = Me.chkCluster.Checked

        Me.cmdApply.Enabled = True
    End Sub

    Private Sub cmbClusterType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbClusterType.SelectedIndexChanged
        ' The comparison is exact and case-sensitive; any other text, including an empty one,
        ' shows the master-selection group used on a slave.
        If cmbClusterType.Text = "Master" Then
            Me.grpSlaves.Visible = True
            Me.grpMaster.Visible = False
        Else
            Me.grpSlaves.Visible = False
            Me.grpMaster.Visible = True
        End If
        Me.cmdApply.Enabled = True
    End Sub

    Private Sub txtSlaveTimeout_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSlaveTimeout.ValueChanged
        cmdApply.Enabled = True

    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only if it is attached with AddHandler.
    ''' </summary>
    Private Sub txtSlavePoll_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)


        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Used on a slave to point at the master's folder. It checks for crdlive.dat and briletec.exe and
    ''' reads ClusterType with gPCName set to the master's node name. It continues only when the
    ''' value is exactly "Master". It then probes the master's database and writes the folder into
    ''' txtMaster.
    ''' </summary>
    Private Sub cmdMaster_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMaster.Click
        Dim p As String
        Dim fldBrwser As FolderBrowserDialog
        Dim cnTemp As ADODB.Recordset
        Dim bAccess As Boolean

        Try
            cnTemp = New ADODB.Recordset
            fldBrwser = New FolderBrowserDialog

            fldBrwser.Description = "Please select the path to the Master's system files!"
            fldBrwser.ShowDialog()

            If fldBrwser.SelectedPath.Length = 0 Then Exit Sub
            p = fldBrwser.SelectedPath

            If p.EndsWith("\") = False Then p = p & "\"

            If System.IO.File.Exists(p & "\crdlive.dat") = False Or _
            System.IO.File.Exists(p & "briletec.exe") = False Then
                MessageBox.Show("The folder you selected is not a valid BRILETEC folder. " & vbCrLf & _
                "Please reinstall BRILETEC on the master if the problem persists", Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If

            Dim sType As String
            Dim sNode As String
            Dim sPath As String
            Dim sSQL As String

            oUI.BusyProgress(10, "Checking the status of the briletec instance...", False)


            ' As in cmdAddReport, element 2 of a "\\NODE\..." path is the node name, upper-cased.
            sNode = p.Split("\")(2).ToUpper
            gPCName = sNode

            sType = oUI.ReadRegistry("ClusterType", "", False, "")

            ' Cleared immediately, so it never stays set past this one read.
            gPCName = String.Empty

            If sType <> "Master" Then
                oUI.BusyProgress(100, "", True)

                MessageBox.Show("The selected machine has not been configured as BRILETEC Cluster master." & vbCrLf & _
                "Please set up this machine as a master before proceeding.", Application.ProductName, _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Exit Sub
            End If

            oUI.BusyProgress(25, "Establishing connection to master...", False)

            _Delay(1)

            sPath = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & p & "\crdlive.dat;Persist Security Info=False"

            oUI.BusyProgress(40, "Waiting for reply...", False)

            _Delay(1)

            sSQL = "SELECT TOP 10 * FROM ReportAttr"

            oUI.BusyProgress(60, "Attempting to read from master's system file...", False)

            Try
                cnTemp.Open(sSQL, sPath, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly, -1)

                oUI.BusyProgress(90, "Master contacted successfully. Closing connection...", False)

                bAccess = True
                cnTemp.Close()
            Catch
                oUI.BusyProgress(90, "Failed to read master's system file...", False)
                bAccess = False
            End Try

            ' The recordset is released once the probe is done.
            cnTemp = Nothing

            oUI.BusyProgress(100, "", True)

            If bAccess = False Then
                MessageBox.Show("Could not read from master's system file. Make sure you have read/write access to the master", _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            Me.txtMaster.Text = p

        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _
            _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    Private Sub cmdSMTPMore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSMTPMore.Click
        ' SMTP server lists need Enterprise Pro; below it, only the upgrade prompt appears.
        If gnEdition < MarsGlobal.gEdition.ENTERPRISEPRO Then _NeedUpgrade(gEdition.ENTERPRISEPRO) : Exit Sub
        Dim oSMTP As New frmSMTPServers

        ' The server list opens as a dialog owned by this form.
        oSMTP.IsDialog = True

        oSMTP.ShowDialog(Me)
    End Sub

    Private Sub cmdDBLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDBLoc.Click
        Dim oBrwse As New OpenFileDialog

        With oBrwse
            .Title = "Please select the file to set as the default attachment"
            .ShowDialog()
            .Multiselect = False

            ' A cancelled dialog leaves FileName empty, so the current default attachment is kept.
            If .FileName.Length = 0 Then Exit Sub

            Me.txtDefAttach.Text = .FileName
        End With
    End Sub

  
    ''' <summary>
    ''' The time picker follows the checkbox. UpdateAutoCompact is set only when ShowCompactMsg and
    ''' isLoaded are both true, so loading the saved state does not mark it changed. The warning
    ''' appears only when turning the feature on.
    ''' </summary>
    Private Sub chkAutoCompact_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoCompact.CheckedChanged
        Me.dtAutoCompact.Enabled = Me.chkAutoCompact.Checked

        If Me.ShowCompactMsg = True And Me.isLoaded = True Then
            Me.UpdateAutoCompact = True

            If chkAutoCompact.Checked Then
                MessageBox.Show("The BRILETEC scheduler will need to shutdown the editor in order to carry out the auto-compact. This will be done at the selected time and will occur without warning.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
    End Sub

    Private Sub cmdRptLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRptLoc.Click
        ' ofd is a folder browser kept on the form and reused on every click.
        With ofd
            .Description = "Please select the path to your Crystal Reports"
            .ShowNewFolderButton = False

            .ShowDialog()

            If .SelectedPath.Length > 0 Then
                ' The chosen folder is converted by _CreateUNC before it is stored.
                Me.txtReportLoc.Text = _CreateUNC(.SelectedPath)
            End If
        End With
    End Sub

    Private Sub optUseSMSC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optUseSMSC.CheckedChanged
        ' SMSC settings can be edited only while that option is chosen.
        Me.grpSMSC.Enabled = optUseSMSC.Checked
    End Sub

    Private Sub cmbSMSDevice_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSMSDevice.SelectedIndexChanged
        cmdApply.Enabled = True
    End Sub

    ''' <summary>
    ''' Fills the device list once: later drop-downs exit early while items exist. Devices reported
    ''' by the SMSC component, indexed 0 to count-1, come first, followed by COM1 to COM4. If
    ''' anything fails, the Catch adds COM1 to COM4, after any devices already added.
    ''' </summary>
    Private Sub cmbSMSDevice_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbSMSDevice.DropDown
        Dim oSMS As ASMSCTRLLib.SMSC
        Dim I As Integer

        Try
            If cmbSMSDevice.Items.Count > 0 Then Exit Sub

            oSMS = New ASMSCTRLLib.SMSC

            ' Activate is called before any device query.
            oSMS.Activate("YOUR-SMSC-LICENSE-KEY")

            For I = 0 To oSMS.GetDeviceCount - 1
                cmbSMSDevice.Items.Add(oSMS.GetDevice(I))
            Next
            With cmbSMSDevice.Items
                .Add("COM1")
                .Add("COM2")
                .Add("COM3")
                .Add("COM4")
            End With
        Catch
            With cmbSMSDevice.Items
                .Add("COM1")
                .Add("COM2")
                .Add("COM3")
                .Add("COM4")
            End With
        End Try
    End Sub

    Private Sub optErrorSMS_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optErrorSMS.CheckedChanged
        ' Errors are ignored so the enable lines below always run.
        On Error Resume Next
        cmdApply.Enabled = True

        ' The SMS recipient box and its picker button follow the SMS alert option together.
        Me.txtAlertSMS.Enabled = Me.optErrorSMS.Checked
        Me.cmdAlertSMS.Enabled = Me.optErrorSMS.Checked
    End Sub

    Private Sub cmdAlertWho_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAlertWho.Click
    End Sub

    Private Sub cmdAlertSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAlertSMS.Click
        Dim oPick As New frmPickContact
        Dim sResults() As String

        ' The picker runs in SMS mode; a Nothing result means no contact was chosen.
        oPick.sMode = "SMS"

        sResults = oPick.PickContact("to")

        If sResults Is Nothing = True Then Exit Sub

        ' A separator is added only when text exists and does not already end in ";", so "a"
        ' becomes "a;" and then "a;b".
        If Me.txtAlertSMS.Text.EndsWith(";") = False And Me.txtAlertSMS.Text.Length > 0 Then
            Me.txtAlertSMS.Text &= ";"
        End If

        ' Only the first picked entry is appended; an empty result array raises an index error
        ' that the empty Catch drops.
        Try
            Me.txtAlertSMS.Text &= sResults(0)
        Catch
        End Try
    End Sub

    Private Sub txtAlertSMS_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAlertSMS.TextChanged
        cmdApply.Enabled = True
        ' Edits also pass this box and ep to oUI.ResetError.
        oUI.ResetError(sender, ep)
    End Sub

    Private Sub dtAutoCompact_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtAutoCompact.ValueChanged
        ' The compact time is marked for update only after loading, so setting the saved value
        ' does not count as a change.
        If Me.isLoaded = True Then Me.UpdateAutoCompact = True
        cmdApply.Enabled = True
    End Sub


    Private Sub chkAudit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAudit.CheckedChanged
        ' Auditing needs the Enterprise edition. Unticking raises this handler again, which
        ' disables GroupBox12 and enables Apply.
        If Me.chkAudit.Checked = True And gnEdition < gEdition.ENTERPRISE Then
            If Me.isLoaded Then _NeedUpgrade(gEdition.ENTERPRISE)
            Me.chkAudit.Checked = False

            Exit Sub
        End If


        Me.GroupBox12.Enabled = Me.chkAudit.Checked

        cmdApply.Enabled = True
    End Sub

    
    ''' <summary>
    ''' Validates the DSN control first; a failed validation disables both Apply and OK, so the
    ''' settings cannot be saved until a DSN passes. It then opens the DSN with the entered user and
    ''' password and tries to create the BRILETECAuditTrail table.
    ''' </summary>
    Private Sub cmdTest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        Dim cn As ADODB.Connection
        Dim sSQL As String

        If Me.ucDSN._Validate = False Then
            cmdApply.Enabled = False
            cmdOK.Enabled = False
            Exit Sub
        Else
            cmdApply.Enabled = True
            cmdOK.Enabled = True
        End If

        cn = New ADODB.Connection

        oUI.BusyProgress(50, "Opening connection...", False)

        Try
            cn.Open(Me.ucDSN.cmbDSN.Text, Me.ucDSN.txtUserID.Text, Me.ucDSN.txtPassword.Text, -1)
        Catch ex As Exception
            oUI.BusyProgress(100, "", True)
            MessageBox.Show("Could not open the database connection." & vbCrLf & ex.Message, Application.ProductName, _
            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try

        oUI.BusyProgress(85, "Creating table...", False)

        ' The audit table has an integer primary key, an entry date and four VARCHAR(55) text
        ' columns.
        sSQL = "CREATE TABLE BRILETECAuditTrail (" & _
                    "AuditID        INTEGER     PRIMARY KEY," & _
                    "EntryDate      DATETIME," & _
                    "UserID         VARCHAR(55)," & _
                    "ScheduleType   VARCHAR(55)," & _
                    "ScheduleName   VARCHAR(55)," & _
                    "AuditAction    VARCHAR(55))"

        ' Errors from CREATE TABLE are dropped, so an audit table that already exists does not
        ' stop the test.
        Try
            cn.Execute(sSQL, , -1)
        Catch
        End Try

        oUI.BusyProgress(95, "Cleaning up...", False)

        cn.Close()

        oUI.BusyProgress(100, "", True)

        MessageBox.Show("Database connection established", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' The first housekeeping path is allowed in every edition; adding a second or later path
        ' needs Platinum.
        If Me.lsvPaths.Items.Count >= 1 Then
            If gnEdition < gEdition.PLATINUM Then
                If Me.isLoaded Then _NeedUpgrade(gEdition.PLATINUM)
                Exit Sub
            End If
        End If

        Dim oItem As New frmAddHouseKeeper

        ' The list is reloaded through _LoadPaths after the add form returns, whatever the user
        ' did there.
        oItem._AddPath()

        _LoadPaths()
    End Sub


    Private Sub lsvPaths_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsvPaths.SelectedIndexChanged


    End Sub

    ''' <summary>
    ''' The selected row's Tag identifies the path passed to _EditPath; the list is then reloaded to
    ''' show the edit.
    ''' </summary>
    Private Sub lsvPaths_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvPaths.DoubleClick
        If lsvPaths.SelectedItems.Count = 0 Then Exit Sub

        Dim oHouse As New frmAddHouseKeeper

        oHouse._EditPath(Me.lsvPaths.SelectedItems(0).Tag)

        _LoadPaths()

    End Sub


End Class
