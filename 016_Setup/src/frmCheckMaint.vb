Imports Microsoft.Win32

''' <summary>
''' Dialog that blocks setup until the installed product's licence passes ValidateInstall,
''' collecting and saving registration details while it fails.
''' </summary>
Public Class frmCheckMaint
    Inherits System.Windows.Forms.Form

    Private Const CS_DROPSHADOW As Integer = &H20000

    ''' <summary>
    ''' Set by ValidateInstall from the uninstall entry, and configFile is built from it, so Check
    ''' only reads or writes the config file after ValidateInstall has run.
    ''' </summary>
    Dim appPath As String = ""
    Dim configFile As String = ""

    ''' <summary>
    ''' Adds a drop shadow on Windows XP (5.1) and every later major version, while Windows 2000
    ''' (5.0) and older keep the default style.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim temp As CreateParams = MyBase.CreateParams
            Dim ver As Version = Environment.OSVersion.Version
            Select Case ver.Major
                Case 5
                    If ver.Minor > 0 Then
                        temp.ClassStyle = temp.ClassStyle Or CS_DROPSHADOW
                    End If
                Case Is > 5
                    temp.ClassStyle = temp.ClassStyle Or CS_DROPSHADOW
            End Select
            Return temp
        End Get
    End Property

    Public Sub Check()
        Me.Show()
        Label1.Text = "Validating installation..."
        ' Pumps messages so the form and its new label paint before the synchronous validation
        ' runs.
        Application.DoEvents()
        ' Each pass prefills the licence form from the config file, stores whatever that form
        ' returns, then validates again, and the loop only ends when ValidateInstall returns True.
        Do Until ValidateInstall()
            Dim lic As New frmLicense
            lic.txtFirst.Text = clsSettingsManager.Appconfig.GetSettingValue("RegFirstName", "", configFile, False)
            lic.txtLast.Text = clsSettingsManager.Appconfig.GetSettingValue("RegLastName", "", configFile, False)
            lic.txtCompany.Text = clsSettingsManager.Appconfig.GetSettingValue("RegCo", "", configFile, False)
            lic.txtLicense.Text = clsSettingsManager.Appconfig.GetSettingValue("RegNo", "", configFile, False)
            Dim reg As Hashtable = lic.enterLicense
            clsSettingsManager.Appconfig.SaveSettingValue("RegNo", reg("License"), configFile, False)
            clsSettingsManager.Appconfig.SaveSettingValue("RegFirstName", reg("First"), configFile, False)
            clsSettingsManager.Appconfig.SaveSettingValue("RegLastName", reg("Last"), configFile, False)
            clsSettingsManager.Appconfig.SaveSettingValue("RegCo", reg("Company"), configFile, False)
        Loop
        ' 101 steps of 25 ms keep the dialog up for about 2.5 seconds, with DoEvents letting it
        ' repaint between steps.
        For i As Integer = 0 To 100
            pgb.Value = i
            Threading.Thread.Sleep(25)
            Application.DoEvents()
        Next
        Me.Close()
    End Sub

    Private Function ValidateInstall() As Boolean
        Try
            Dim regKey As Microsoft.Win32.RegistryKey
            Dim strReturnVal, strCrypted, strRegNo, strUser, strFirst, strLast, strCo As String
            Dim hklm As Microsoft.Win32.RegistryKey = Registry.LocalMachine
            strRegNo = ""
            strFirst = ""
            strLast = ""
            strCo = ""
            regKey = hklm.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\{87884856-5ABE-4C5D-B755-9D2587357B82}")
            ' True means nothing blocks setup, so a missing uninstall entry, an empty install path
            ' or an empty licence number all pass.
            If regKey Is Nothing Then Return True
            appPath = regKey.GetValue("InstallLocation")
            If appPath.Length = 0 Then Return True
            Dim strDate, strExpire As String
            Dim dtInstall As DateTime
            configFile = appPath & "\crdlive.config"
            If IO.File.Exists(configFile) Then
                strRegNo = clsSettingsManager.Appconfig.GetSettingValue("RegNo", "", configFile, False)
                strFirst = clsSettingsManager.Appconfig.GetSettingValue("RegFirstName", "", configFile, False)
                strLast = clsSettingsManager.Appconfig.GetSettingValue("RegLastName", "", configFile, False)
                strCo = clsSettingsManager.Appconfig.GetSettingValue("RegCo", "", configFile, False)
            Else
                ' Without a config file, registration is read from the registry and copied into
                ' the config file so that later reads find it there.
                regKey = hklm.OpenSubKey("SOFTWARE\SelreTor\BRILETEC") 'secondary check
                If regKey Is Nothing Then Return True
                strRegNo = regKey.GetValue("RegNo", "")
                strUser = regKey.GetValue("RegUser", "")
                strCo = regKey.GetValue("RegCo", "")
                ' Only the first two space-separated pieces are kept, so "Ann Marie Lee" gives
                ' first "Ann" and last "Marie", and a single word becomes the last name.
                If strUser.IndexOf(" ") > -1 Then
                    strFirst = strUser.Split(" ")(0).Trim
                    strLast = strUser.Split(" ")(1).Trim
                Else
                    strFirst = ""
                    strLast = strUser
                End If
                If strRegNo.Length > 0 Then
                    With clsSettingsManager.Appconfig
                        .SaveSettingValue("RegNo", strRegNo, configFile, False)
                        .SaveSettingValue("RegCo", strCo, configFile, False)
                        .SaveSettingValue("RegFirstName", strFirst, configFile, False)
                        .SaveSettingValue("RegLastName", strLast, configFile, False)
                    End With
                End If

            End If
            If strRegNo.Length = 0 Then Return True
            ' The names are joined without a separator, so "Ann" and "Lee" become "AnnLee".
            Dim strFullName As String = strFirst & strLast
            strReturnVal = clsLicenser.m_licenser.GetLicenseInfo(strRegNo, strFullName, strCo)
            ' The second comma-separated field must start with yyyyMMdd, so "20230315" gives
            ' 2023-03-15 and an expiry of "2024-03-15". A missing field or a bad date throws, and
            ' the Catch returns False.
            strDate = strReturnVal.Split(",")(1).Trim
            dtInstall = New Date(strDate.Substring(0, 4), strDate.Substring(4, 2), strDate.Substring(6, 2))
            strExpire = dtInstall.Date.AddYears(1).ToString("yyyy-MM-dd")
            If IO.File.Exists(Application.StartupPath & "\cbn.dll") Then
                strCrypted = ReadTextFromFile(Application.StartupPath & "\cbn.dll")
                strCrypted = clsSettingsManager.Appconfig.DecryptString(strCrypted)
                ' This is a plain string comparison, and when both values are yyyy-MM-dd,
                ' character order matches date order, so an expiry earlier than the decrypted text
                ' fails validation.
                If strExpire < strCrypted Then Return False
            Else
                Return True
            End If
            Return True
        Catch
            Return False
        End Try
    End Function

    Public Function ReadTextFromFile(ByVal sPath As String) As String
        ' Errors are suppressed, so a file that cannot be opened yields Nothing instead of an
        ' exception.
        On Error Resume Next
        Dim sr As IO.StreamReader = IO.File.OpenText(sPath)
        ReadTextFromFile = sr.ReadToEnd
        sr.Close()
    End Function


End Class
