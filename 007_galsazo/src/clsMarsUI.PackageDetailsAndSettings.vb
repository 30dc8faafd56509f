Imports System.Threading
Partial Public Class clsMarsUI

    ''' <summary>
    ''' Fills the window's list view with one row per report in package nPackID. Columns come from
    ''' the current user's UserColumns rows, or default to Name and Owner when the user has none.
    ''' Each row's sub-items are added in the same order as the column headers: Name first, then the
    ''' user columns in ColumnID order, then Owner last, so the values stay aligned under their
    ''' headers.
    ''' </summary>
    Public Sub BuildPackageDetails(ByVal nPackID As Integer, ByVal oForm As frmWindow)
        Dim SQL As String = " WHERE PackID = " & nPackID
        Dim oRs As ADODB.Recordset
        Dim x As Integer = 0
        Dim oType As ColumnHeader
        Dim Repeat As Boolean


        Dim lsv As ListView = oForm.lsvWindow
        Dim Arr() As String
        Dim sCols As String
        Dim SortOverride As Boolean = False

        ' Single quotes in gUser are doubled so that a user name containing an apostrophe does not
        ' end the SQL string literal early.
        sCols = "SELECT * FROM UserColumns WHERE Owner ='" & Replace(gUser, "'", "''") & "' ORDER BY ColumnID"


        oRs = clsMarsData.GetData(sCols, ADODB.CursorTypeEnum.adOpenForwardOnly)

        ' With no saved columns, SortOverride stays False, so the row loop adds no extra sub-items
        ' and each row shows only the title and the owner.
        If oRs.EOF = True Then
            With lsv
                .View = View.Details
                .Items.Clear()
                .Columns.Clear()
                With .Columns
                    .Add("Name", 100, HorizontalAlignment.Left)
                    .Add("Owner", 100, HorizontalAlignment.Left)
                End With
            End With
            SortOverride = False
            oRs.Close()
        Else
            SortOverride = True
            ' Arr collects the datacolumn field names in the same order as their headers, and the
            ' row loop later reads the values in that order.
            ReDim Arr(0)

            With lsv
                .View = View.Details
                .Items.Clear()
                .Columns.Clear()

                .Columns.Add("Name", 100, HorizontalAlignment.Left)

                Do While oRs.EOF = False

                    oType = New ColumnHeader

                    ' Arr grows by one slot per column row. For example, three UserColumns rows
                    ' give Arr(0) to Arr(2) and five headers in total.
                    ReDim Preserve Arr(x)

                    Arr(x) = oRs("datacolumn").Value

                    oType.Text = oRs("caption").Value
                    oType.TextAlign = HorizontalAlignment.Left
                    oType.Width = 100

                    With .Columns
                        .Add(oType)
                    End With

                    x += 1

                    oRs.MoveNext()
                Loop

                .Columns.Add("Owner", 100, HorizontalAlignment.Left)

                oRs.Close()
            End With
        End If

        ' The joins repeat PackID and other columns across PackageAttr, ReportAttr and
        ' ScheduleAttr, so some fields share a name. For that reason the report ID and owner are
        ' found below by field position rather than by name.
        SQL = "SELECT * FROM (PackageAttr INNER JOIN ReportAttr ON PackageAttr.PackID = ReportAttr.PackID) INNER JOIN ScheduleAttr ON PackageAttr.PackID = ScheduleAttr.PackID WHERE PackageAttr.PackID=" & nPackID & " ORDER BY PackOrderID"

        Dim RptIDIndex As Integer
        Dim OwnerIndex As Integer

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try
            ' The search keeps the first field whose name contains the text, in join order. A
            ' later field with a matching name is never chosen.
            If oRs.EOF = False Then
                For n As Integer = 0 To oRs.Fields.Count - 1
                    If oRs(n).Name.ToLower.IndexOf("reportid") > -1 Then
                        RptIDIndex = n
                        Exit For
                    End If
                Next

                For n As Integer = 0 To oRs.Fields.Count - 1
                    If oRs(n).Name.ToLower.IndexOf("owner") > -1 Then
                        OwnerIndex = n
                        Exit For
                    End If
                Next
            End If

            Do While oRs.EOF = False
                Dim sStatus As ListViewItem
                Dim rs As ADODB.Recordset

                sStatus = lsv.Items.Add(oRs("reporttitle").Value)
                sStatus.Tag = "Packed Report:" & oRs(RptIDIndex).Value
                ' Rows go into the list view group keyed "Packaged Reports", so that group must
                ' already exist on lsvWindow for the items to be grouped.
                sStatus.Group = lsv.Groups("Packaged Reports")

                Try
                    ' A missing or unconvertible repeat value is treated as no repeat, which makes
                    ' the repeat columns show "-".
                    Repeat = Convert.ToBoolean(oRs("repeat").Value)
                Catch ex As Exception
                    Repeat = False
                End Try

                ' An owner of Null is shown as "sys".
                Dim PackOwner As String = IsNull(oRs(OwnerIndex).Value, "sys")

                Try
                    ' The PackagedReportAttr status sets the icon and greys the text. Any failure
                    ' here is swallowed so that the row is still listed.
                    rs = clsMarsData.GetData("SELECT Status FROM PackagedReportAttr WHERE ReportID =" & oRs(RptIDIndex).Value, ADODB.CursorTypeEnum.adOpenForwardOnly)

                    If Not rs Is Nothing Then
                        If rs.EOF = False Then
                            If rs(0).Value = 1 Then
                                sStatus.ImageIndex = 1
                            Else
                                sStatus.ImageIndex = 3
                                sStatus.ForeColor = Color.Gray
                            End If

                        End If

                        rs.Close()

                    End If

                Catch
                End Try


                ' The status from the joined schedule row replaces the icon set above. Only the
                ' gray fore colour from the earlier check can survive.
                If oRs("status").Value = 0 Then
                    sStatus.ImageIndex = 3
                Else
                    sStatus.ImageIndex = 1
                End If


                If SortOverride = True Then
                    For Each col As String In Arr
                        If col.Length > 0 Then
                            Select Case col.ToLower
                                Case "nextrun"
                                    ' NextRun is shown only for enabled rows (status 1). Any other
                                    ' status shows "Disabled" instead of a date.
                                    If oRs("status").Value = 1 Then
                                        sStatus.SubItems.Add(oRs(col).Value)
                                    Else
                                        sStatus.SubItems.Add("Disabled")
                                    End If
                                Case "startdate", "enddate", "lastrefreshed"
                                    ' Only the date part of these fields is shown; the time of day
                                    ' is dropped.
                                    If IsDBNull(oRs.Fields(col).Value) Then
                                        sStatus.SubItems.Add("")
                                    Else
                                        sStatus.SubItems.Add(oRs.Fields(col).Value.Date)
                                    End If
                                Case "outputformat", "destinationtype"
                                    ' Output format and destination type are not read from this
                                    ' row. GetDestinationValues looks them up from the column
                                    ' name, the report ID and the first field of the row.
                                    sStatus.SubItems.Add(GetDestinationValues(col, oRs(RptIDIndex).Value, oRs(0).Value))
                                Case "entrydate"
                                    sStatus.SubItems.Add(GetLastRun(oRs(RptIDIndex).Value, nPackID, 0))
                                Case "success"
                                    sStatus.SubItems.Add(GetLastResult(oRs(RptIDIndex).Value, nPackID, 0))
                                Case "repeatinterval", "repeatuntil"

                                    If col.ToLower = "repeatuntil" Then
                                        ' The col loop variable is reused to hold the display
                                        ' text. RepeatUntil goes through ConTime, while
                                        ' RepeatInterval is used as it is.
                                        col = ConTime(oRs(col).Value)
                                    Else
                                        col = oRs(col).Value
                                    End If

                                    If Repeat = True Then
                                        sStatus.SubItems.Add(col)
                                    Else
                                        sStatus.SubItems.Add("-")
                                    End If
                                Case Else
                                    sStatus.SubItems.Add(oRs(col).Value)
                            End Select
                        End If
                    Next
                End If

                sStatus.SubItems.Add(PackOwner)

                ' Disabled rows have every sub-item, including the title and owner, drawn in
                ' DimGray.
                If oRs("status").Value = 0 Then
                    For Each lvs As ListViewItem.ListViewSubItem In sStatus.SubItems
                        lvs.ForeColor = Color.DimGray
                    Next
                End If

                oRs.MoveNext()
            Loop


            oRs.Close()
        Catch ex As Exception
            ' Any failure while reading rows is reported through _ErrorHandle with the current
            ' method name. Rows already added stay in the list.
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Sub

    Public Sub PopUpMenu(ByVal oDotNetBar As DevComponents.DotNetBar.DotNetBarManager, ByVal sMenuName As String)
        Dim oMenu As DevComponents.DotNetBar.ButtonItem = oDotNetBar.ContextMenus(sMenuName)

        ' Displayed is set to False before the context menu is shown at the current mouse
        ' position.
        oMenu.Displayed = False

        oMenu.PopupMenu(Control.MousePosition)

    End Sub

    ''' <summary>
    ''' Removes automation nID together with its schedule, the schedule's tasks and its UserView
    ''' rows, then writes an audit entry under the automation's name.
    ''' </summary>
    Public Sub DeleteAutoSchedule(ByVal nID As Integer)
        Dim SQL(3) As String
        Dim scheduleid As Integer
        Dim ResultDelay As Integer
        Dim oSched As New clsMarsScheduler
        Dim ScheduleName As String
        Dim oData As ADODB.Recordset

        ' The schedule ID is fetched before the ScheduleAttr rows are deleted, because the Tasks
        ' delete needs it and the lookup would fail afterwards.
        scheduleid = clsMarsScheduler.GetScheduleID(0, 0, nID, 0)

        Dim oTask As New clsMarsTask

        ScheduleName = ""

        ' The name is read before the AutomationAttr row is deleted, so the audit entry can still
        ' name the schedule. If no row exists, the audit uses an empty name.
        oData = clsMarsData.GetData("SELECT AutoName FROM AutomationAttr WHERE AutoID =" & nID, ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oData IsNot Nothing Then
            If oData.EOF = False Then
                ScheduleName = oData.Fields(0).Value
            End If

            oData.Close()
        End If

        SQL(0) = "DELETE FROM AutomationAttr WHERE AutoID = " & nID
        SQL(1) = "DELETE FROM ScheduleAttr WHERE AutoID =" & nID
        SQL(2) = "DELETE FROM Tasks WHERE ScheduleID =" & scheduleid
        SQL(3) = "DELETE FROM UserView WHERE AutoID = " & nID

        ' Each statement runs in its own WriteData call, so a failure in one does not stop the
        ' others from running.
        For Each s As String In SQL
            If s.Length > 0 Then clsMarsData.WriteData(s, True, False)
        Next

        clsMarsAudit._LogAudit(ScheduleName, clsMarsAudit.ScheduleType.AUTOMATION, _
            clsMarsAudit.AuditAction.DELETE)

    End Sub

    ''' <summary>
    ''' Removes smart folder nID, its attribute rows, its schedule, that schedule's options and its
    ''' destinations.
    ''' </summary>
    Public Sub DropSmartFolder(ByVal nID As Integer)

        Dim oData As ADODB.Recordset
        Dim nSchedule As Integer
        Dim SQL(1) As String

        SQL(0) = "DELETE FROM SmartFolderAttr WHERE SmartID = " & nID
        SQL(1) = "DELETE FROM SmartFolders WHERE SmartID =" & nID

        For Each s As String In SQL
            If s.Length > 0 Then clsMarsData.WriteData(s, True, False)
        Next

        ' SQL(0) is reused for the lookup once the deletes have run. The ScheduleID must be read
        ' before the ScheduleAttr rows are deleted below.
        SQL(0) = "SELECT ScheduleID FROM ScheduleAttr WHERE SmartID = " & nID

        oData = clsMarsData.GetData(SQL(0), ADODB.CursorTypeEnum.adOpenForwardOnly)

        If oData IsNot Nothing Then
            If oData.EOF = False Then

                ' Only the first ScheduleAttr row for the folder is read, so ScheduleOptions rows
                ' are removed for that one schedule ID.
                nSchedule = oData(0).Value

                clsMarsData.WriteData("DELETE FROM ScheduleOptions WHERE ScheduleID =" & nSchedule, True, False)


            End If

            oData.Close()
        End If

        clsMarsData.WriteData("DELETE FROM ScheduleAttr WHERE SmartID =" & nID, True, False)

        ' The smart folder ID is passed as the third argument to DeleteDestination.
        DeleteDestination(0, 0, nID)

    End Sub

    ''' <summary>
    ''' When the Archive setting is on, moves reports, packages, automations and events that have
    ''' stayed disabled for at least ArchiveAfter days into a top-level folder named Archive,
    ''' creating that folder if it is missing.
    ''' </summary>
    Public Sub Archive()


        Dim folderID As Integer
        Dim nID As Integer
        Dim rptID As Integer
        Dim pakID As Integer
        Dim evID As Integer
        Dim I As Integer
        Dim nConfig As Boolean
        Dim SQLFields As String
        Dim SQLValues As String
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim DateDiff As String

        ' The interval argument for the SQL DateDiff function is written in quotes for DAT
        ' connections and without quotes for others.
        If gConType = "DAT" Then
            DateDiff = "'d'"
        Else
            DateDiff = "d"
        End If

        Try
            ' The setting is read as a number and then converted to a Boolean, so 0 means off and
            ' any other integer means on. A value that cannot be converted also means off.
            nConfig = Convert.ToBoolean(Convert.ToInt32(ReadRegistry("Archive", 0, False, "")))
        Catch ex As Exception
            nConfig = False
        End Try

        If nConfig = False Then
            'do not archive
            Exit Sub
        End If

        ' A new ID is taken up front. It is used only if the Archive folder has to be created;
        ' otherwise it is replaced by the existing folder's ID.
        folderID = clsMarsData.CreateDataID("", "")
        'check if the folder exists 

        If clsMarsData.IsDuplicate("Folders", "FolderName", "Archive", False) = False Then

            SQLFields = "FolderID,FolderName,Parent"

            SQLValues = folderID & ",'Archive',0"

            SQL = "INSERT INTO Folders (" & SQLFields & ") VALUES (" & SQLValues & ")"

            ' If the folder cannot be created, nothing is moved, because the rows would otherwise
            ' point at a folder that does not exist.
            If clsMarsData.WriteData(SQL, False, False) = False Then
                Exit Sub
            End If
        Else
            SQL = "SELECT folderID FROM Folders WHERE FolderName LIKE 'Archive'"

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            If oRs IsNot Nothing Then
                If oRs.EOF = False Then
                    folderID = oRs("folderid").Value
                End If
            End If
        End If

        ' ArchiveAfter is a number of days. For example, with I = 30, a schedule disabled 45 days
        ' ago gives DateDiff = 45, and 45 >= 30 moves it; one disabled 10 days ago stays where it
        ' is.
        I = ReadRegistry("ArchiveAfter", 0, False, "")

        SQL = "SELECT * FROM ScheduleAttr WHERE Status =0 AND DateDiff(" & DateDiff & ",DisabledDate,'" & ConDateTime(Date.Now) & "') >=" & I

        oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

        Try

            Do While oRs.EOF = False
                'check if the row has been disabled beyond the duration of the I

                rptID = IsNull(oRs("reportid").Value, 0)
                pakID = IsNull(oRs("packid").Value, 0)
                nID = IsNull(oRs("autoid").Value, 0)

                ' The first non-zero ID wins, in the order report, package, automation. A row with
                ' all three IDs at zero leaves SQL unchanged from the previous pass.
                If rptID > 0 Then
                    SQL = "UPDATE ReportAttr SET Parent = " & folderID & " WHERE ReportID = " & rptID
                ElseIf pakID > 0 Then
                    SQL = "UPDATE PackageAttr SET Parent = " & folderID & " WHERE PackID = " & pakID
                ElseIf nID > 0 Then
                    SQL = "UPDATE AutomationAttr SET Parent = " & folderID & " WHERE AutoID = " & nID
                End If

                clsMarsData.WriteData(SQL, False, False)

                oRs.MoveNext()
            Loop

            oRs.Close()

            ' Events are selected from EventAttr6, and the matching EventID is then moved in
            ' EventAttr.
            SQL = "SELECT * FROM EventAttr6 WHERE Status =0 AND DateDiff(" & DateDiff & ",DisabledDate,'" & ConDateTime(Date.Now) & "') >=" & I

            oRs = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)

            Do While oRs.EOF = False

                evID = oRs("eventid").Value

                SQL = "UPDATE EventAttr SET Parent = " & folderID & " WHERE EventID =" & evID

                clsMarsData.WriteData(SQL, False, False)

                oRs.MoveNext()
            Loop

            oRs.Close()

        Catch ex As Exception

        End Try

    End Sub
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Function ReadRegistry(ByVal settingName As String, ByVal defaultValue As Object, Optional ByVal decryptValue As Boolean = False, Optional ByVal configFile As String = "") As Object
        ' An empty configFile means the global gConfigFile. When the setting is absent,
        ' defaultValue is returned by the settings manager.
        If configFile.Length = 0 Then
            Return clsSettingsManager.Appconfig.GetSettingValue(settingName, defaultValue, gConfigFile, decryptValue)
        Else
            Return clsSettingsManager.Appconfig.GetSettingValue(settingName, defaultValue, configFile, decryptValue)
        End If
       
    End Function
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Function SaveRegistry(ByVal settingName As String, ByVal settingValue As Object, Optional ByVal encryptValue As Boolean = False, Optional ByVal configFile As String = "") As Boolean
        Dim ok As Boolean
        Dim nconfigfile As String
        Dim counter As Integer = 0

        ' An empty configFile selects gConfigFile, in the same way as ReadRegistry.
        If configFile.Length > 0 Then
            nconfigfile = configFile
        Else
            nconfigfile = gConfigFile
        End If

        ok = clsSettingsManager.Appconfig.SaveSettingValue(settingName, settingValue, nconfigfile, encryptValue)

        ' After the first try, up to six retries follow, each followed by a half-second delay.
        ' That makes at most seven attempts and about three seconds of waiting before the user is
        ' told to stop the scheduler.
        Do Until ok = True Or counter >= 6
            ok = clsSettingsManager.Appconfig.SaveSettingValue(settingName, settingValue, nconfigfile, encryptValue)

            counter += 1

            _Delay(0.5)
        Loop

        If ok = False Then
            _ErrorHandle("Cannot save setting whilst the scheduler is running.", Err.Number, "clsMarsUI._SaveRegistry", 0, _
                         "Please stop the scheduler, save the settings, and then restart the scheduler.", False)
        End If

        Return ok

    End Function

    Public Function DeleteRegistry(ByVal settingName As String, Optional ByVal configFile As String = "") As Boolean

        ' The same configFile rule applies as for ReadRegistry and SaveRegistry: an empty string
        ' means gConfigFile.
        If configFile.Length > 0 Then
            Return clsSettingsManager.Appconfig.DeleteSetting(settingName, configFile)
        Else
            Return clsSettingsManager.Appconfig.DeleteSetting(settingName, gConfigFile)
        End If
    End Function

    ''' <summary>
    ''' Copies every value under the machine registry key sKey, and three values from its Audit
    ''' subkey, into gConfigFile. The copy runs once: "XML Trans" is set to 1 at the end, and a
    ''' value of 1 makes later calls return at once.
    ''' </summary>
    Public Shared Sub TransferSettings()
        Dim oSec As New clsMarsSecurity
        Dim UI As New clsMarsUI

        If UI.ReadRegistry("XML Trans", 0, False, "") = 1 Then Exit Sub

        Dim oMachineKey As Microsoft.Win32.RegistryKey
        Dim sVals() As String
        Dim sVal As String
        Dim oValue As Object
        Dim encrypted As Boolean

        ' The key is opened for reading only. A missing key gives no value names to copy.
        oMachineKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(sKey)

        sVals = If(oMachineKey IsNot Nothing, oMachineKey.GetValueNames, New String() {})

        For Each sVal In sVals
            encrypted = False

            If sVal.Length > 0 Then
                oValue = oMachineKey.GetValue(sVal)

                ' Values stored as arrays are treated as encrypted. They are decrypted and then
                ' saved with the encrypt flag set, so the config file holds them encrypted as
                ' well.
                If TypeOf (oValue) Is Array Then
                    oValue = oSec._Decrypt(oValue)
                    encrypted = True
                End If

                clsSettingsManager.Appconfig.SaveSettingValue(sVal, oValue, gConfigFile, encrypted)
            End If
        Next

        'audit trail transfer

        Try

            oMachineKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(sKey & "\Audit")

            If oMachineKey IsNot Nothing Then
                Dim sVal2 As String
                Dim encrypted2 As Boolean

                sVals = oMachineKey.GetValueNames

                For Each sVal2 In sVals
                    encrypted2 = False

                    oValue = oMachineKey.GetValue(sVal2)

                    ' Audit values are renamed with an Audit prefix when copied. The password is
                    ' always decrypted and saved encrypted, and any other value names are ignored.
                    Select Case sVal2.ToLower
                        Case "dsn"
                            clsSettingsManager.Appconfig.SaveSettingValue("AuditDSN", oValue, gConfigFile, False)
                        Case "username"
                            clsSettingsManager.Appconfig.SaveSettingValue("AuditUserName", oValue, gConfigFile, False)
                        Case "password"
                            clsSettingsManager.Appconfig.SaveSettingValue("AuditPassword", oSec._Decrypt(oValue), gConfigFile, True)
                    End Select


                Next
            End If

        Catch : End Try

        ' The flag is written even if the audit transfer failed, because errors in that block are
        ' swallowed.
        UI.SaveRegistry("XML Trans", 1, False, "")

    End Sub


End Class
