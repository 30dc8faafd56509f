Imports Microsoft.Win32
''' <summary>
''' Lets the user define or edit a task that sets a registry value: the key path comes from the
''' registry browser's path label, the value name from the combo, and the new data from the text
''' box. AddTask or EditTask sets UserCancel and shows the form modally; OK validates, clears it and
''' closes. After the dialog returns, the calling method inserts or updates a Tasks row, storing
''' the path in ProgramPath, the value name in ProgramParameters and the data in FileList. It then
''' opens the run-when form for that task id if ShowAfter is True.
''' </summary>
Public Class frmTaskSetKey
    ''' <summary>
    ''' Set to True before ShowDialog and cleared only by cmdOK_Click; AddTask and EditTask skip
    ''' saving when it is still True after ShowDialog returns.
    ''' </summary>
    Dim UserCancel As Boolean

    ''' <summary>
    ''' Shows the current data of the chosen value name in txtValue. Because of On Error Resume
    ''' Next, a failing line is skipped and the next one runs.
    ''' </summary>
    Private Sub cmbKey_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKey.SelectedIndexChanged
        On Error Resume Next

        Dim oUI As New clsMarsUI
        Dim sKey As String
        Dim sPath As String
        Dim sValue As String = cmbKey.Text


        ' The hive is the first segment of the path, lowercased, so "HKEY_CURRENT_USER\Software\X"
        ' gives "hkey_current_user".
        sKey = ucReg.lblPath.Text.Split("\")(0).ToLower


        Select Case sKey

            Case "hkey_local_machine"
                sPath = ucReg.lblPath.Text.ToLower
                ' The path was lowercased first so the hive prefix is removed whatever its case,
                ' leaving "software\x", which is relative to the hive. Registry names are
                ' case-insensitive, so the lowercase path still opens the key.
                sPath = sPath.Replace("hkey_local_machine\", String.Empty)

                txtValue.Text = oUI.ReadRegistry(Registry.LocalMachine, sPath, cmbKey.Text, "")

            Case "hkey_current_user"
                sPath = ucReg.lblPath.Text.ToLower
                sPath = sPath.Replace("hkey_current_user\", String.Empty)

                txtValue.Text = oUI.ReadRegistry(Registry.CurrentUser, sPath, cmbKey.Text, "")
        End Select

        ' Clears any error that cmdOK set on the combo.
        ep.SetError(sender, "")
    End Sub

    ''' <summary>
    ''' Rebuilds the list each time it opens, so it always shows the value names of the key now
    ''' selected in the browser.
    ''' </summary>
    Private Sub cmbKey_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKey.DropDown
        Try
            Dim regKey As RegistryKey
            Dim sPATH As String
            Dim sKey As String
            Dim sSubKey As String
            Dim sItem As String
            Dim sTemp As String

            sKey = ucReg.lblPath.Text.Split("\")(0).ToLower

            'fill in the combo with the registry values of the selected key
            cmbKey.Items.Clear()

            Select Case sKey

                Case "hkey_local_machine"
                    'Get the path to look into
                    sPATH = ucReg.lblPath.Text.ToLower

                    sPATH = sPATH.Replace("hkey_local_machine\", String.Empty)

                    'add the available keys to the combobox....
                    regKey = Registry.LocalMachine.OpenSubKey(sPATH, False)

                    For Each sItem In regKey.GetValueNames
                        cmbKey.Items.Add(sItem)
                    Next
                    regKey.Close()


                Case "hkey_current_user"

                    sPATH = ucReg.lblPath.Text.ToLower
                    sPATH = sPATH.Replace("hkey_current_user\", String.Empty)

                    regKey = Registry.CurrentUser.OpenSubKey(sPATH, False)


                    For Each sItem In regKey.GetValueNames
                        cmbKey.Items.Add(sItem)
                    Next
                    regKey.Close()


                ' Paths under any other hive, or an empty path, leave the list empty.
                Case Else
                    Exit Sub
            End Select
        Catch ex As Exception
            ' Error 91 is VB's "object variable not set", raised when OpenSubKey returns Nothing
            ' for a missing key. In that case the list just stays empty and no error is reported.
            If Err.Number = 91 Then Exit Sub
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try

    End Sub

    Private Sub frmTaskSetKey_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    Public Function AddTask(Optional ByVal ScheduleID As Integer = 99999, Optional ByVal ShowAfter As Boolean = True)
        UserCancel = True
        Me.ShowDialog()

        If UserCancel = True Then

        Else
            Dim oData As New clsMarsData
            Dim oTask As New clsMarsTask
            Dim SQL As String
            Dim sCols As String
            Dim sVals As String
            Dim nTaskID As Integer = clsMarsData.CreateDataID("", "")

            sCols = "TaskID,ScheduleID,TaskType,TaskName,ProgramPath,ProgramParameters,FileList,OrderID"

            ' Text fields go through SQLPrepare before being quoted. The ids and the order from
            ' GetOrderID are numbers and are joined in as they are.
            sVals = nTaskID & "," & _
            ScheduleID & ",'RegistrySetKey','" & _
            SQLPrepare(txtName.Text) & "','" & _
            SQLPrepare(ucReg.lblPath.Text) & "','" & _
            SQLPrepare(cmbKey.Text) & "','" & _
            SQLPrepare(txtValue.Text) & "'," & _
            oTask.GetOrderID(ScheduleID)

            SQL = "INSERT INTO Tasks (" & sCols & ") VALUES (" & sVals & ")"

            clsMarsData.WriteData(SQL, True, False)

            _Delay(0.5)

            Dim oWhen As New frmTaskRunWhen

            If ShowAfter = True Then
                oWhen.SetTaskRunWhen(nTaskID)
            End If

        End If
    End Function
    ''' <summary>
    ''' Fills the controls from the stored row before showing the dialog, so the user edits the
    ''' saved values. It uses the same column mapping as AddTask.
    ''' </summary>
    Public Sub EditTask(ByVal nTaskID As Integer, Optional ByVal ShowAfter As Boolean = True)
        Dim SQL As String

        Dim oData As New clsMarsData

        SQL = "SELECT * FROM Tasks WHERE TaskID = " & nTaskID

        Dim oRs As ADODB.Recordset = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If Not oRs Is Nothing AndAlso oRs.EOF = False Then
            txtName.Text = oRs("taskname").Value
            txtValue.Text = oRs("filelist").Value
            ucReg.lblPath.Text = oRs("programpath").Value
            cmbKey.Text = oRs("programparameters").Value
        End If

        If Not oRs Is Nothing Then oRs.Close()

        UserCancel = True
        Me.ShowDialog()

        If Me.UserCancel = True Then Exit Sub

        SQL = "TaskName = '" & SQLPrepare(txtName.Text) & "'," & _
     "ProgramParameters = '" & SQLPrepare(cmbKey.Text) & "'," & _
     "FileList = '" & SQLPrepare(txtValue.Text) & "'," & _
     "ProgramPath = '" & SQLPrepare(ucReg.lblPath.Text) & "'"

        ' Only the four user-editable columns change; ScheduleID, TaskType and OrderID keep their
        ' stored values.
        SQL = "UPDATE Tasks SET " & SQL & " WHERE TaskID = " & nTaskID

        clsMarsData.WriteData(SQL, True, False)

        Dim oWhen As New frmTaskRunWhen

        If ShowAfter = True Then
            oWhen.SetTaskRunWhen(nTaskID)
        End If

    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        UserCancel = True
    End Sub

    ''' <summary>
    ''' Checks the name, then the value name, then the path, and stops at the first empty one,
    ''' marking it with the error provider. The form closes only when all three are filled, and
    ''' with UserCancel cleared, so the caller saves.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        If txtName.Text.Length = 0 Then
            ep.SetError(txtName, "Please provide a name for this task")
            txtName.Focus()
            Exit Sub
        ElseIf cmbKey.Text.Length = 0 Then
            ep.SetError(cmbKey, "Please select the registry value to set")
            cmbKey.Focus()
            Exit Sub
        ElseIf ucReg.lblPath.Text.Length = 0 Then
            ep.SetError(ucReg, "Please select the registry path")
            Exit Sub
        Else
            UserCancel = False
            Me.Close()
        End If
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ep.SetError(sender, "")
    End Sub
End Class
