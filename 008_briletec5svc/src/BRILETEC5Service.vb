' Provides the service's helpers: named settings kept in an XML file (optionally
' TripleDES-encrypted), raw Windows registry access, compaction of the local database file, a
' count of due schedules and active events, resolving a data item by running its stored query, and
' logon-based impersonation. The single-name ReadRegistry, SaveRegistry and DeleteRegistry
' overloads pass to the shared clsSettingsManager.Appconfig instance with gConfigFile, so those
' settings calls use one file and one key. schedulesToRun and CompactSystem both find the database
' beside the running executable and read their choices through those settings. ImpersonateUser
' keeps its context in module state that undoImpersonation later reverts, so the two must be
' called in that order.
Imports System.ServiceProcess
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Configuration.Install
Imports System.IO
Imports System.Xml
Imports System.Xml.XPath
Imports System.Security.Cryptography
Imports System.Text
Imports System.Security.Principal
Imports System.Reflection
Imports System.Runtime.InteropServices

Public Class clsMarsUI
    'reads a specific value from the BRILETEC objects register files

    Function ReadRegistry(ByVal settingName As String, ByVal defaultValue As Object, Optional ByVal decryptValue As Boolean = False) As Object

        ' Reads from the XML settings file named by gConfigFile, not the Windows registry; the
        ' name is matched without regard to case, and the default comes back when no setting of
        ' that name exists.
        Return clsSettingsManager.Appconfig.GetSettingValue(settingName, defaultValue, gConfigFile, decryptValue)

    End Function
    Function SaveRegistry(ByVal settingName As String, ByVal settingValue As Object, Optional ByVal encryptValue As Boolean = False) As Boolean

        Return clsSettingsManager.Appconfig.SaveSettingValue(settingName, settingValue, gConfigFile, encryptValue)


    End Function
    Function DeleteRegistry(ByVal settingName As String) As Boolean

        Return clsSettingsManager.Appconfig.DeleteSetting(settingName, gConfigFile)

    End Function
    ''' <summary>
    ''' The caller's Value comes back unchanged when the subkey is missing, the value is absent or
    ''' anything throws. Because Value is ByRef, a subkey that exists without the value leaves the
    ''' caller's variable set to Nothing even though the original is returned.
    ''' </summary>
    Public Function ReadRegistry(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String, _
    ByVal ValueName As String, _
    ByRef Value As Object) As Object

        Dim ResultValue As Object
        Dim ResultKey As Microsoft.Win32.RegistryKey

        ' Captured before Value is overwritten by GetValue, so it serves as the fallback result.
        ResultValue = Value

        Try
            ResultKey = ParentKey.OpenSubKey(SubKey, False)

            If ResultKey Is Nothing Then
                Return ResultValue
            End If

            Value = ResultKey.GetValue(ValueName)

            ResultKey.Close()

            If Value Is Nothing Then
                Return ResultValue
            Else
                Return Value
            End If
        Catch ex As Exception
            Return ResultValue
        End Try

    End Function
    Public Function DeleteRegistry(ByVal ParentKey As Microsoft.Win32.RegistryKey, _
ByVal SubKey As String, _
ByVal ValueName As String) As Boolean

        Dim ResultKey As Microsoft.Win32.RegistryKey

        Try
            ' DeleteValue with False ignores a missing value, so True only means the subkey could
            ' be opened for writing.
            ResultKey = ParentKey.OpenSubKey(SubKey, True)

            If ResultKey Is Nothing Then Return False

            ResultKey.DeleteValue(ValueName, False)

            ResultKey.Close()

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function
    Public Function SaveRegistry(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String, _
    ByVal ValueName As String, _
    ByRef Value As Object) As Boolean

        Dim ResultKey As Microsoft.Win32.RegistryKey

        ' Nothing becomes an empty string because SetValue cannot store a null; being ByRef, the
        ' caller's variable also becomes "".
        If Value Is Nothing Then Value = ""

        Dim ResultValue As Object = Value

        Try

            ResultKey = ParentKey.OpenSubKey(SubKey, True)

            ' A missing subkey is created under ParentKey; CreateSubKey returns a writable key, so
            ' SetValue works on either path.
            If ResultKey Is Nothing Then
                ResultKey = ParentKey
                ResultKey = ResultKey.CreateSubKey(SubKey)
            End If

            ResultKey.SetValue(ValueName, Value)

            ResultKey.Close()

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Any error, such as a missing file, jumps to out and returns "", so callers cannot tell an
    ''' empty file from a failed read.
    ''' </summary>
    Public Function ReadTextFile(ByVal sPath As String) As String

        On Error GoTo out
        Dim oRead As IO.StreamReader

        oRead = New IO.StreamReader(sPath)

        Dim s As String = oRead.ReadToEnd

        oRead.Close()

        Return s

out: Return ""
    End Function
    Public Sub BusyProgress(Optional ByVal nValue As Integer = 0, Optional ByVal sMsg As String = "Ready", Optional ByVal Finish As Boolean = False)

    End Sub
    ''' <summary>
    ''' Compacts crdlive.dat in the executable's folder by copying it to crdlive.bak, copying it
    ''' again to temp.tmp, compacting that into temp1.tmp and moving the result over the live file.
    ''' Old bak and temp files are deleted first because File.Copy and CompactDatabase fail when the
    ''' target already exists.
    ''' </summary>
    Public Sub CompactSystem()
        Dim sPath As String
        Dim scn As String
        Dim key As String

        scn = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
        key = "Software\SelreTor\BRILETEC"

        ' Removing the executable name from its full path leaves the folder; the backslash check
        ' keeps later concatenations well formed.
        sPath = Assembly.GetExecutingAssembly.Location.Replace("briletec5svc.exe", "")

        If sPath.EndsWith("\") = False Then sPath = sPath & "\"

        Dim sType As String = CStr(ReadRegistry("BRILETECService", "NONE"))

        Dim oJet As JRO.JetEngine

        Try
            oJet = New JRO.JetEngine

            If System.IO.File.Exists(sPath & "crdlive.bak") = True Then File.Delete(sPath & "crdlive.bak")

            If System.IO.File.Exists(sPath & "temp.tmp") = True Then File.Delete(sPath & "temp.tmp")

            If System.IO.File.Exists(sPath & "temp1.tmp") = True Then System.IO.File.Delete(sPath & "temp1.tmp")

            System.IO.File.Copy(sPath & "crdlive.dat", sPath & "crdlive.bak")

            System.IO.File.Copy(sPath & "crdlive.dat", sPath & "temp.tmp")

            oJet.CompactDatabase(scn & sPath & "temp.tmp", scn & sPath & "temp1.tmp")

            ' The live file is deleted only after compaction succeeded, so a failure before this
            ' point leaves crdlive.dat untouched.
            System.IO.File.Delete(sPath & "temp.tmp")
            System.IO.File.Delete(sPath & "crdlive.dat")

            System.IO.File.Move(sPath & "temp1.tmp", sPath & "crdlive.dat")
        Catch ex As Exception
            Try
                ' Restores only when the live file is already gone, meaning the failure came
                ' between its deletion and the move; errors while restoring or logging are
                ' swallowed.
                If System.IO.File.Exists(sPath & "crdlive.dat") = False AndAlso System.IO.File.Exists(sPath & "crdlive.bak") = True Then
                    System.IO.File.Copy(sPath & "crdlive.bak", sPath & "crdlive.dat")
                End If

                _ErrorHandle(ex.Message, Err.Number, "clsMarsUI.CompactSystem", 0)
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Counts schedules whose next run time has passed plus every active event in the configured
    ''' database, and returns 1 rather than 0 on any error.
    ''' </summary>
    Public Function schedulesToRun() As Integer
        Dim oRs As ADODB.Recordset = New ADODB.Recordset
        Dim oData As ADODB.Connection = New ADODB.Connection
        Try
            Dim SQL As String
            Dim constr As String = ""
            Dim nextrun, timenow As Date
            Dim count As Integer = 0

            Dim location As String = Assembly.GetExecutingAssembly.Location

            location = location.Replace("briletec5svc.exe", "")

            If location.EndsWith("\") = False Then
                location = location & "\"
            End If

            ' Any ConType other than DAT uses ConString, and an empty ConString falls back to the
            ' same local file.
            If ReadRegistry("ConType", "DAT") = "DAT" Then
                constr = location & "crdlive.dat"
                constr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & constr & ";Persist Security Info=False"

            Else
                constr = ReadRegistry("ConString", "")

                If constr.Length = 0 Then
                    constr = location & "crdlive.dat"
                    constr = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & constr & ";Persist Security Info=False"
                End If
            End If


            oData.Open(constr)

            SQL = "SELECT * FROM ScheduleAttr WHERE Status =1 AND Frequency <> 'None'"

            Dim blconvert As Boolean = False


            Try
                ' The setting arrives as text or the Boolean default: "1" becomes 1 and then True,
                ' False becomes 0 and then False, and unparsable text is caught and treated as
                ' False.
                blconvert = Convert.ToBoolean(Convert.ToInt32(ReadRegistry("UniversalTime", False)))
            Catch
                blconvert = False
            End Try

            oRs.Open(SQL, oData, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            While oRs.EOF = False
                nextrun = oRs("nextrun").Value

                timenow = Now

                If blconvert = True Then
                    ' Both times are converted together so they stay comparable; 09:00 local
                    ' against 10:00 local still counts as due after conversion.
                    nextrun = nextrun.ToUniversalTime
                    timenow = Now.ToUniversalTime
                End If


                If MarsCommon.ConDateTime(nextrun) <= MarsCommon.ConDateTime(timenow) Then
                    count += 1
                End If

                oRs.MoveNext()

            End While

            oRs.Close()

            SQL = "SELECT * FROM EventAttr6 WHERE Status = 1"

            oRs.Open(SQL, oData, ADODB.CursorTypeEnum.adOpenStatic, ADODB.LockTypeEnum.adLockReadOnly)

            ' RecordCount is filled in because the cursor is static; a forward-only ADO cursor
            ' reports -1 instead.
            count += oRs.RecordCount

            oRs.Close()
            oData.Close()

            oRs = Nothing
            oData = Nothing

            Return count
        Catch
            Try
                ' State checks avoid raising a second error when the failure happened before
                ' either object was opened.
                If oRs IsNot Nothing AndAlso oRs.State <> ADODB.ObjectStateEnum.adStateClosed Then oRs.Close()
                If oData IsNot Nothing AndAlso oData.State <> ADODB.ObjectStateEnum.adStateClosed Then oData.Close()
            Catch
            End Try
            Return 1
        End Try
    End Function

End Class

''' <summary>
''' Stores settings as setting elements with a name attribute and a value child under a settings
''' root, creating the file when missing; each call loads and saves the whole file.
''' </summary>
Public Class clsSettingsManager

    ''' <summary>
    ''' Shared instance used by clsMarsUI, so every setting is encrypted and decrypted with the same
    ''' key and IV.
    ''' </summary>
    Public Shared Appconfig As New clsSettingsManager

    Private mProvider As New TripleDESCryptoServiceProvider

    ''' <summary>
    ''' Key and IV must stay the same between writes and reads, or stored encrypted values can no
    ''' longer be decrypted; the 16-byte key and 8-byte IV fit TripleDES's 64-bit block.
    ''' </summary>
    Public Sub New()

        ' key placeholder
        mProvider.Key = New Byte() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16}

        mProvider.IV = New Byte() {173, 224, 14, 43, 253, 103, 82, 212}

    End Sub

    Public Function GetSettingValue(ByVal SettingName As String, _
        ByVal DefaultValue As Object, _
        ByVal sConfigFile As String, _
        Optional ByVal Decrypt As Boolean = False) As Object

        Dim oDoc As New XmlDocument
        Dim oNode As XmlNode
        Dim oNodes As XmlNodeList
        Dim sName As String = ""

        If System.IO.File.Exists(sConfigFile) = False Then CreateSettingsFile(sConfigFile)

        oDoc.Load(sConfigFile)

        ' Every setting element needs a name attribute, and the value is read from its first child
        ' node; the first case-insensitive match wins.
        oNodes = oDoc.GetElementsByTagName("setting")

        For Each oNode In oNodes
            sName = ""

            sName = oNode.Attributes("name").Value

            If sName.ToLower = SettingName.ToLower Then
                DefaultValue = oNode.ChildNodes(0).InnerText
                ' Decryption expects Base64 written by EncryptString; other text raises a
                ' FormatException that reaches the caller, since nothing here catches it.
                If Decrypt = True Then DefaultValue = DecryptString(DefaultValue)
                Exit For
            End If
        Next

        Return DefaultValue

    End Function

    ''' <summary>
    ''' Returns True whether or not the setting existed; the file is saved only when a node was
    ''' removed.
    ''' </summary>
    Public Function DeleteSetting(ByVal SettingName As String, ByVal sConfigFile As String) As Boolean

        Dim oDoc As New XmlDocument
        Dim oNode, oNode1 As XmlNode
        Dim oFound As XmlNode = Nothing
        Dim oNodes As XmlNodeList
        Dim sName As String = ""
        Dim sValue As String

        If System.IO.File.Exists(sConfigFile) = False Then CreateSettingsFile(sConfigFile)

        oDoc.Load(sConfigFile)

        oNodes = oDoc.GetElementsByTagName("setting")

        For Each oNode In oNodes
            sName = oNode.Attributes("name").Value

            If sName.ToLower = SettingName.ToLower Then
                oFound = oNode
                Exit For
            End If
        Next

        If oFound Is Nothing = False Then
            Dim oCol As XmlNodeList = oDoc.GetElementsByTagName("settings")

            For Each oNode1 In oCol
                oNode1.RemoveChild(oFound)
            Next

            oDoc.Save(sConfigFile)
        End If

        Return True

    End Function

    Private Function SettingExists(ByVal SettingName As String, ByVal oDoc As XmlDocument) As Boolean
        Dim oNode, oChildNode As XmlNode
        Dim sName As String
        Dim oNodes As XmlNodeList

        oNodes = oDoc.GetElementsByTagName("setting")

        For Each oNode In oNodes

            sName = oNode.Attributes("name").Value

            If sName.ToLower = SettingName.ToLower Then
                Return True
            End If

        Next

        Return False

    End Function

    Public Function SaveSettingValue(ByVal SettingName As String, _
        ByVal SettingValue As Object, _
        ByVal sConfigFile As String, _
        Optional ByVal Encrypt As Boolean = False) As Boolean

        Dim oDoc As New XmlDocument
        Dim oNode As XmlNode
        Dim oNodes As XmlNodeList

        Try

            If System.IO.File.Exists(sConfigFile) = False Then CreateSettingsFile(sConfigFile)
            oDoc.Load(sConfigFile)

            oNodes = oDoc.GetElementsByTagName("setting")

            ' Encrypting before the existence check means both the update and the create paths
            ' store the ciphertext.
            If Encrypt = True Then SettingValue = EncryptString(SettingValue)

            If SettingExists(SettingName, oDoc) = True Then
                For Each oNode In oNodes
                    Dim sName As String

                    sName = oNode.Attributes("name").Value

                    If sName.ToLower = SettingName.ToLower Then
                        oNode.ChildNodes(0).InnerText = CStr(SettingValue)
                        Exit For
                    End If
                Next
            Else
                CreateSettingValue(oDoc, SettingName, SettingValue, sConfigFile)
            End If

            oDoc.Save(sConfigFile)

            Return True

        Catch ex As Exception
            ' A message box is shown only in an interactive session, since a service has no
            ' desktop; otherwise failure is reported only by returning False.
            If Environment.UserInteractive Then MsgBox(Err.Description)
            Return False
        End Try

    End Function

    Private Function CreateSettingValue(ByVal oDoc As XmlDocument, _
    ByVal SettingName As String, _
    ByVal SettingValue As Object, _
    ByVal sconfigfile As String) As Boolean

        Dim oSetting, oParent As XmlElement

        Dim oNameAttr As XmlAttribute
        Dim oNode As XmlNode
        Dim oValNode As XmlNode
        Dim oNodes As XmlNodeList

        oSetting = oDoc.CreateElement("setting")

        oNameAttr = oDoc.CreateAttribute("name")
        oNameAttr.Value = SettingName
        oSetting.Attributes.Append(oNameAttr)

        oValNode = oDoc.CreateElement("value")

        oSetting.AppendChild(oValNode)

        ' CreateTextNode takes a String, so the Object value is converted implicitly here.
        oValNode.AppendChild(oDoc.CreateTextNode(SettingValue))

        oNodes = oDoc.GetElementsByTagName("settings")

        ' With the single root CreateSettingsFile writes, this appends the new setting once.
        For Each oNode In oNodes
            oNode.AppendChild(oSetting)
        Next

        oDoc.Save(sconfigfile)

    End Function

    ''' <summary>
    ''' Writes the text through a StreamWriter (UTF-8 by default) into a TripleDES encryptor and
    ''' returns Base64; an empty string is returned as is and never encrypted.
    ''' </summary>
    Private Function EncryptString(ByVal AString As String) As String

        If AString = String.Empty Then Return AString

        Dim BytStream As MemoryStream
        Dim BytArray As Byte()
        Dim objTransform As ICryptoTransform = mProvider.CreateEncryptor
        Dim objCryptoStream As CryptoStream
        Dim objStreamWriter As StreamWriter

        Try
            BytStream = New MemoryStream

            Try
                objCryptoStream = New CryptoStream(BytStream, objTransform, CryptoStreamMode.Write)

                Try
                    objStreamWriter = New StreamWriter(objCryptoStream)

                    objStreamWriter.Write(AString)
                    objStreamWriter.Flush()
                    objCryptoStream.FlushFinalBlock()


                    BytStream.Position = 0
                    ' ReDim with upper bound Length yields one more element than the stream holds,
                    ' so the Base64 text carries a trailing zero byte; DecryptString drops the
                    ' last byte before decrypting, and the two must change together.
                    ReDim BytArray(BytStream.Length)
                    BytStream.Read(BytArray, 0, BytStream.Length)
                    Return (Convert.ToBase64String(BytArray, 0, BytArray.Length))

                Finally
                    objStreamWriter.Close()
                End Try

            Finally
                objCryptoStream.Close()
            End Try

        Finally
            BytStream.Close()
        End Try

    End Function
    ''' <summary>
    ''' Reverses EncryptString: Base64 to bytes, TripleDES decryption into a memory stream, then
    ''' UTF-8 decoding. A different key or altered data makes FlushFinalBlock throw a
    ''' CryptographicException, which is not caught here.
    ''' </summary>
    Private Function DecryptString(ByVal AString As String) As String

        If AString = String.Empty Then Return AString

        Dim BytStream As MemoryStream
        Dim objCryptoStream As CryptoStream

        Dim BytArray As Byte() = Convert.FromBase64String(AString)

        Try

            BytStream = New MemoryStream

            Try
                Dim BytLength As Integer
                Dim objTransform As ICryptoTransform = mProvider.CreateDecryptor

                objCryptoStream = New CryptoStream(BytStream, objTransform, CryptoStreamMode.Write)

                ' Length - 1 leaves out the trailing byte EncryptString appends.
                objCryptoStream.Write(BytArray, 0, BytArray.Length - 1)
                objCryptoStream.FlushFinalBlock()

                BytStream.Position = 0
                BytLength = BytStream.Length

                ReDim BytArray(BytLength - 1)

                BytStream.Read(BytArray, 0, BytLength)

                Return System.Text.Encoding.UTF8.GetString(BytArray, 0, BytLength)

            Finally
                objCryptoStream.Close()
            End Try

        Finally
            BytStream.Close()
        End Try

    End Function

    ''' <summary>
    ''' Overwrites whatever is at the path with an empty settings root; callers invoke it only after
    ''' File.Exists returned False.
    ''' </summary>
    Private Function CreateSettingsFile(ByVal sConfigFile As String) As Boolean

        Dim sFile As String
        Dim oWrite As StreamWriter

        sFile = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "utf-8" & Chr(34) & " ?>"
        sFile &= Environment.NewLine & "<settings>"
        sFile &= Environment.NewLine & "</settings>"

        oWrite = New StreamWriter(sConfigFile)

        oWrite.Write(sFile)

        oWrite.Close()

    End Function


End Class

Public Class frmDataItems

    Dim UserCancel As Boolean
    Dim ep As Object

    ''' <summary>
    ''' Looks up the DataItems row for the item, opens the connection stored with it, runs its
    ''' stored query and returns the first column. "&lt;[D]Region&gt;" becomes "&lt;[d]region&gt;"
    ''' after lowercasing and then "region" once the markers are stripped.
    ''' </summary>
    Public Function _GetDataItemValue(ByVal sName As String) As String

        sName = sName.ToLower.Replace("<[d]", "").Replace(">", "")

        Dim SQL As String = "SELECT * FROM DataItems WHERE ItemName ='" & SQLPrepare(sName) & "'"
        Dim oData As ADODB.Recordset = clsMarsData.GetData(SQL, ADODB.CursorTypeEnum.adOpenForwardOnly)
        Dim oCon1 As ADODB.Connection = Nothing

        Try
            If oData.EOF = False Then
                oCon1 = New ADODB.Connection
                Dim AllowMulti As Boolean = False
                Dim sDefault As String
                Dim sItems() As String
                Dim constr, constring, constring1, constring2, sQuery As String
                Dim MultiSep As String

                sQuery = oData("sqlquery").Value
                constr = oData("constring").Value

                ' The stored value must hold three pipe-separated parts, which become Open's
                ' connection string, user and password; fewer parts throw, and the outer Catch
                ' returns "".
                constring = constr.Split("|")(0)
                constring1 = constr.Split("|")(1)
                constring2 = constr.Split("|")(2)

                Try
                    ' If either column is missing or null, AllowMulti ends up False; a separator
                    ' containing <marscrlf> in any case gets a line break there.
                    AllowMulti = oData("allowmultiple").Value
                    MultiSep = oData("multiplesep").Value
                    MultiSep = System.Text.RegularExpressions.Regex.Replace(MultiSep, "<marscrlf>", vbCrLf, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
                Catch
                    AllowMulti = False
                End Try

                oData.Close()

                oCon1.Open(constring, constring1, constring2)

                oData.Open(sQuery, oCon1, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                If oData.EOF = False Then
                    ' Single mode takes the first column of the first row; multiple mode joins the
                    ' first column of every row, each followed by the separator.
                    If AllowMulti = False Then
                        sDefault = oData.Fields(0).Value
                    Else
                        Do While oData.EOF = False
                            sDefault &= oData.Fields(0).Value & MultiSep
                            oData.MoveNext()
                        Loop
                    End If
                Else
                    sDefault = ""
                End If

                If AllowMulti = True Then
                    ' Drops the trailing separator: rows A and B with ", " build "A, B, " and
                    ' become "A, B". With no rows the string is empty, Substring throws, and the
                    ' Catch also returns "".
                    sDefault = sDefault.Substring(0, sDefault.Length - MultiSep.Length)
                End If

                oData.Close()

                Return sDefault
            End If

            Return ""
        Catch
            Return ""
        Finally
            ' Runs on every return path, closing whichever of the recordset and connection is
            ' still open.
            If oData IsNot Nothing AndAlso oData.State <> ADODB.ObjectStateEnum.adStateClosed Then oData.Close()
            If oCon1 IsNot Nothing AndAlso oCon1.State <> ADODB.ObjectStateEnum.adStateClosed Then oCon1.Close()
        End Try

    End Function


End Class

Module Impersonate
    Declare Auto Function LogonUser Lib "advapi32.dll" (ByVal lpszUsername As [String], _
        ByVal lpszDomain As [String], ByVal lpszPassword As [String], _
        ByVal dwLogonType As Integer, ByVal dwLogonProvider As Integer, _
        ByRef phToken As IntPtr) As Integer

    Declare Auto Function DuplicateToken Lib "advapi32.dll" (ByVal ExistingTokenHandle As IntPtr, _
        ByVal ImpersonationLevel As Integer, _
        ByRef DuplicateTokenHandle As IntPtr) As Integer

    Declare Auto Function CloseHandle Lib "kernel32.dll" (ByVal handle As IntPtr) As Boolean

    Dim moImpersonationContext As WindowsImpersonationContext
    ''' <summary>
    ''' Interactive logon type and default provider passed to LogonUser.
    ''' </summary>
    Dim LOGON32_LOGON_INTERACTIVE As Integer = 2
    Dim LOGON32_PROVIDER_DEFAULT As Integer = 0

    ''' <summary>
    ''' Logs on with the given credentials, duplicates the token at impersonation level 2 and
    ''' impersonates it on the current thread, keeping the context in the module field for
    ''' undoImpersonation. Returns False when logon or duplication fails, and True once
    ''' impersonation succeeds.
    ''' </summary>
    Public Function ImpersonateUser(ByVal userName As String, ByVal domain As String, ByVal password As String) As Boolean
        Dim token As IntPtr = IntPtr.Zero
        Dim tokenDuplicate As IntPtr = IntPtr.Zero

        Try


            Dim tempWindowsIdentity As WindowsIdentity

            If LogonUser(userName, domain, password, LOGON32_LOGON_INTERACTIVE, LOGON32_PROVIDER_DEFAULT, token) <> 0 Then
                If DuplicateToken(token, 2, tokenDuplicate) <> 0 Then
                    tempWindowsIdentity = New WindowsIdentity(tokenDuplicate)
                    moImpersonationContext = tempWindowsIdentity.Impersonate()
                    If moImpersonationContext Is Nothing Then
                        Return False
                    Else : Return True : End If
                Else : Return False : End If
            Else : Return False : End If

        Catch ex As Exception
            ' The rethrown exception carries the original's full text but not its type.
            Throw New Exception("Error Occured in ImpersonateUser() : " & ex.ToString)
        Finally
            ' Both handles are closed even on success because WindowsIdentity holds its own copy
            ' of the token.
            If tokenDuplicate <> IntPtr.Zero Then CloseHandle(tokenDuplicate)
            If token <> IntPtr.Zero Then CloseHandle(token)
        End Try

    End Function

    ''' <summary>
    ''' Needs an earlier successful ImpersonateUser; without one the field is Nothing and the
    ''' resulting error is rethrown wrapped. The field is not cleared afterwards.
    ''' </summary>
    Public Sub undoImpersonation()
        Try
            moImpersonationContext.Undo()
        Catch ex As Exception
            Throw New Exception("Error Occured in undoImpersonation() : " & ex.ToString)
        End Try
    End Sub
End Module
