' Provides settings, registry, file and database maintenance helpers for a service. clsMarsUI
' reads, writes and deletes named settings through the shared clsSettingsManager.Appconfig
' instance, which keeps them in the XML file gConfigFile with optional TripleDES plus Base64
' encryption. Overloads that take a RegistryKey work on the Windows registry directly. clsMarsUI
' also compacts the Jet database crdlive.dat beside the executing assembly through a
' backup-and-swap sequence, and counts due schedules plus active event rows. clsSettingsManager
' creates the XML file on first use, matches setting names case-insensitively and writes each
' change straight back to disk.
Imports Redemption


Public Class clsMarsUI
    ''' <summary>
    ''' The setting name is looked up in gConfigFile. When it is absent the default comes back
    ''' unchanged, and decryptValue is applied only to a found value, never to the default.
    ''' </summary>
    Public Function ReadRegistry(ByVal settingName As String, ByVal defaultValue As Object, Optional ByVal decryptValue As Boolean = False) As Object
        Return clsSettingsManager.Appconfig.GetSettingValue(settingName, defaultValue, gConfigFile, decryptValue)
    End Function

    ''' <summary>
    ''' Returns False if loading, updating or saving the XML throws. With encryptValue set, the text
    ''' is stored encrypted and Base64 encoded.
    ''' </summary>
    Public Function SaveRegistry(ByVal settingName As String, ByVal settingValue As Object, Optional ByVal encryptValue As Boolean = False) As Boolean
        Return clsSettingsManager.Appconfig.SaveSettingValue(settingName, settingValue, gConfigFile, encryptValue)
    End Function
    ''' <summary>
    ''' Removes the first case-insensitive match and saves the file. It returns True whether or not
    ''' the name existed.
    ''' </summary>
    Public Function DeleteRegistry(ByVal settingName As String) As Boolean
        Return clsSettingsManager.Appconfig.DeleteSetting(settingName, gConfigFile)
    End Function
    ''' <summary>
    ''' Value supplies the fallback returned when the subkey or value is missing or any exception
    ''' occurs.
    ''' </summary>
    Public Function ReadRegistry(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String, ByVal ValueName As String, ByRef Value As Object) As Object

        Dim oKey As Microsoft.Win32.RegistryKey
        Dim ret As Object

        ' The fallback is captured before Value is overwritten by the read below.
        ret = Value

        Try

            oKey = ParentKey.OpenSubKey(SubKey, False)

            If oKey Is Nothing Then
                Return ret
            End If

            ' Value is ByRef, so when the value name is missing the caller's variable is set to
            ' Nothing even though the function returns the fallback.
            Value = oKey.GetValue(ValueName)

            oKey.Close()

            If Value Is Nothing Then
                Return ret
            Else
                Return Value
            End If
        Catch ex As Exception
            Return ret
        End Try
    End Function

    ''' <summary>
    ''' Returns False when the subkey is missing, because Exit Function leaves the Boolean default,
    ''' and also on any exception. It returns True once the value is deleted or was already absent.
    ''' </summary>
    Public Function DeleteRegistry(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String, ByVal ValueName As String) As Boolean
        Dim oKey As Microsoft.Win32.RegistryKey
        Try

            ' The subkey is opened writable because DeleteValue needs write access.
            oKey = ParentKey.OpenSubKey(SubKey, True)

            If oKey Is Nothing Then Exit Function

            ' Passing False means a missing value name does not throw.
            oKey.DeleteValue(ValueName, False)

            oKey.Close()

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function SaveRegistry(ByVal ParentKey As Microsoft.Win32.RegistryKey, ByVal SubKey As String, ByVal ValueName As String, ByRef Value As Object) As Boolean
        Dim oKey As Microsoft.Win32.RegistryKey
        Dim retValue As Object

        ' Value is ByRef, so a Nothing argument is replaced by an empty string for the caller as
        ' well.
        If Value Is Nothing Then Value = ""

        retValue = Value

        Try
            oKey = ParentKey.OpenSubKey(SubKey, True)
            'check if oKey is nothing...if it is then create the key

            If oKey Is Nothing Then
                ' CreateSubKey creates the missing path under ParentKey and returns it writable,
                ' so SetValue below works on both branches.
                oKey = ParentKey
                oKey = oKey.CreateSubKey(SubKey)
            End If

            oKey.SetValue(ValueName, Value)

            oKey.Close()

            Return True
        Catch ex As Exception
            Return False
        End Try


    End Function

    ''' <summary>
    ''' Returns the whole file text, or an empty string when the file is missing or any read error
    ''' jumps to L0.
    ''' </summary>
    Public Function ReadTextFile(ByVal sPath As String) As String
        On Error GoTo L0

        Dim read As System.IO.StreamReader

        'check if the file exists
        If Dir(sPath) = "" Then
            Return ""
        End If

        read = New IO.StreamReader(sPath)

        Dim sTemp As String

        sTemp = read.ReadToEnd

        read.Close()

        Return sTemp
L0:
        Return ""
    End Function

    Public Sub BusyProgress(Optional ByVal nValue As Integer = 0, Optional ByVal sMsg As String = "Ready", Optional ByVal Finish As Boolean = False)
    End Sub

    ''' <summary>
    ''' Compaction works on a copy, so crdlive.dat is replaced only after the compacted file exists;
    ''' crdlive.bak is kept afterwards until the next run deletes it.
    ''' </summary>
    Public Sub CompactSystem()

        Dim sCon As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source="
        Dim sRegBase As String = "Software\SelreTor\BRILETEC"
        ' The data folder is the assembly path with the executable name removed, giving a path
        ' such as C:\App\.
        Dim sPath As String = System.Reflection.Assembly.GetExecutingAssembly.Location.Replace("crdsvc.exe", "")
        Dim sType As String

        If sPath.EndsWith("\") = False Then sPath &= "\"

        sType = ReadRegistry("BRILETECService", "NONE")

        Try
            Dim oJet As JRO.JetEngine

            oJet = New JRO.JetEngineClass

            ' File.Copy without overwrite throws when the target exists, so leftovers from an
            ' earlier run are removed first. temp1.tmp is also cleared so compaction writes a
            ' fresh file.
            If IO.File.Exists(sPath & "crdlive.bak") = True Then
                IO.File.Delete(sPath & "crdlive.bak")
            End If

            If IO.File.Exists(sPath & "temp.tmp") = True Then
                IO.File.Delete(sPath & "temp.tmp")
            End If

            If IO.File.Exists(sPath & "temp1.tmp") = True Then
                IO.File.Delete(sPath & "temp1.tmp")
            End If

            IO.File.Copy(sPath & "crdlive.dat", sPath & "crdlive.bak")

            IO.File.Copy(sPath & "crdlive.dat", sPath & "temp.tmp")

            ' If compaction fails here, crdlive.dat has not been touched yet and the catch leaves
            ' it in place.
            oJet.CompactDatabase(sCon & sPath & "temp.tmp", sCon & sPath & "temp1.tmp")

            IO.File.Delete(sPath & "temp.tmp")
            ' Between this delete and the move below, no live file exists; a failure in that gap
            ' is what the catch repairs.
            IO.File.Delete(sPath & "crdlive.dat")

            IO.File.Move(sPath & "temp1.tmp", sPath & "crdlive.dat")
        Catch ex As Exception
            Try
                ' The backup is restored only when the live file is missing. If crdlive.dat still
                ' exists it is left as is.
                If IO.File.Exists(sPath & "crdlive.dat") = False AndAlso IO.File.Exists(sPath & "crdlive.bak") = True Then
                    IO.File.Copy(sPath & "crdlive.bak", sPath & "crdlive.dat")
                End If

                _ErrorHandle(ex.Message, Err.Number, "clsMarsUI.CompactSystem", 0)
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Counts enabled, recurring, unexpired schedules whose next run is due, plus every active
    ''' event row. Any failure returns 1 after closing whatever is open.
    ''' </summary>
    Public Function schedulesToRun() As Integer
        Dim oRs As ADODB.Recordset = New ADODB.Recordset
        Dim sCon As ADODB.Connection = New ADODB.Connection
        Try
            Dim sql As String
            Dim sPath As String = System.Reflection.Assembly.GetExecutingAssembly.Location.Replace("crdsvc.exe", "")
            Dim n As Integer = 0
            Dim sConType As String
            Dim sConString As String = ""

            sConType = ReadRegistry("ConType", "DAT")

            If sPath.EndsWith("\") = False Then sPath &= "\"

            ' "DAT" selects the local Jet file. Any other type uses the ConString setting, falling
            ' back to the local file when that setting is empty.
            If sConType = "DAT" Then
                sConString = sPath & "crdlive.dat"

                sConString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sConString & ";Persist Security Info=False"
            Else
                sConString = ReadRegistry("ConString", "")

                If sConString.Length = 0 Then
                    sConString = sPath & "crdlive.dat"

                    sConString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sConString & ";Persist Security Info=False"
                End If
            End If

            sCon.Open(sConString)

            SaveTextToFile(Now & "; Opening connection to system database", sPath & "schedulesToRun.debug", "", False, False)

            ' [d] and [cd] are placeholders filled per dialect below. A difference of 0 or less
            ' keeps rows whose EndDate is today or later; for example, an EndDate of tomorrow
            ' gives -1 and is kept.
            sql = "SELECT * FROM ScheduleAttr WHERE Status = 1 AND Frequency <> 'None' AND DATEDIFF ([d], EndDate,[cd]) <= 0"

            If sConType = "DAT" Then
                ' Jet needs the interval quoted and Now(); the other branch uses an unquoted
                ' interval and GetDate().
                sql = sql.Replace("[d]", "'d'").Replace("[cd]", "Now()")
            Else
                sql = sql.Replace("[d]", "d").Replace("[cd]", "GetDate()")
            End If

            SaveTextToFile(Now & ";" & sql, sPath & "schedulesToRun.debug", "", True, True)

            Dim useUTCTime As Boolean = False

            Try
                ' The setting may be stored as "0", "1" or the Boolean default. "1" becomes 1 and
                ' then True, while a text value such as "True" makes ToInt32 throw, which ends in
                ' False.
                useUTCTime = Convert.ToBoolean(Convert.ToInt32(ReadRegistry("UniversalTime", False)))
            Catch

                useUTCTime = False
            End Try


            ' A static cursor is used here and for the event query; with a static cursor ADO
            ' reports a real RecordCount.
            oRs.Open(sql, sCon, ADODB.CursorTypeEnum.adOpenStatic)

            SaveTextToFile(Now & "; Recordset open", sPath & "schedulesToRun.debug", "", True, True)

            Do While oRs.EOF = False
                Dim sTime As DateTime
                Dim sNow As DateTime

                sTime = oRs("nextrun").Value

                sNow = Date.Now

                SaveTextToFile(Now & "; " & oRs("scheduleid").Value & " - " & sTime, sPath & "schedulesToRun.debug", "", True, True)

                ' Both times are converted together so the comparison stays in one time base.
                If useUTCTime = True Then
                    sTime = sTime.ToUniversalTime
                    sNow = Date.Now.ToUniversalTime
                End If

                ' A schedule counts when its nextrun is not later than now after ConDateTime is
                ' applied to both values.
                If ConDateTime(sTime) <= ConDateTime(sNow) Then
                    SaveTextToFile(Now & "; " & oRs("scheduleid").Value & " added to queue", sPath & "schedulesToRun.debug", "", True, True)
                    n += 1
                End If

                oRs.MoveNext()
            Loop

            oRs.Close()

            sql = "SELECT * FROM EventAttr6 WHERE Status = 1"

            oRs.Open(sql, sCon, ADODB.CursorTypeEnum.adOpenStatic)


            ' Event rows are counted without any time check.
            n += oRs.RecordCount

            oRs.Close()

            sCon.Close()

            oRs = Nothing
            sCon = Nothing

            Return n

        Catch ex As Exception
            Try
                If oRs IsNot Nothing AndAlso oRs.State <> ADODB.ObjectStateEnum.adStateClosed Then oRs.Close()
                If sCon IsNot Nothing AndAlso sCon.State <> ADODB.ObjectStateEnum.adStateClosed Then sCon.Close()
            Catch
            End Try
            Return 1
        End Try

    End Function
End Class

''' <summary>
''' Appconfig is the shared instance every clsMarsUI settings call goes through. Settings are stored
''' as &lt;settings&gt;&lt;setting
''' name="..."&gt;&lt;value&gt;text&lt;/value&gt;&lt;/setting&gt;&lt;/settings&gt;.
''' </summary>
Public Class clsSettingsManager

    'this class is specifically written to manage to BRILETEC registry settings
    'or so we'll use it for that
    Public Shared Appconfig As New clsSettingsManager
    ''' <summary>
    ''' The constructor gives the provider the same fixed key and IV on every instance, so text
    ''' encrypted by one instance decrypts in any other.
    ''' </summary>
    Private mProvider As New System.Security.Cryptography.TripleDESCryptoServiceProvider

    Public Sub New()
        With mProvider
            .Key = New Byte() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16}
            .IV = New Byte() {1, 2, 3, 4, 5, 6, 7, 8}
        End With
    End Sub

    ''' <summary>
    ''' Returns the inner text of the first setting whose name matches case-insensitively,
    ''' optionally decrypted, or DefaultValue when there is no match.
    ''' </summary>
    Public Function GetSettingValue(ByVal SettingName As String, ByVal DefaultValue As Object, ByVal sConfigFile As String, Optional ByVal Decrypt As Boolean = False) As Object
        'add code to check the config file here
        Dim oDoc As New Xml.XmlDocument
        ' With no resolver, loading does not fetch external resources referenced by the document.
        oDoc.XmlResolver = Nothing

        ' A missing file is created first so Load does not throw.
        If IO.File.Exists(sConfigFile) = False Then CreateSettingsFile(sConfigFile)

        oDoc.Load(sConfigFile)

        Dim oNode As Xml.XmlNode

        Dim oNodes As Xml.XmlNodeList = oDoc.GetElementsByTagName("setting")

        For Each oNode In oNodes
            Dim sName As String = ""

            ' Every setting element needs a name attribute; without one, reading Value throws.
            sName = oNode.Attributes("name").Value

            If sName.ToLower = SettingName.ToLower Then
                ' The first child is the value element that CreateSettingValue builds.
                DefaultValue = oNode.ChildNodes(0).InnerText
                If Decrypt = True Then DefaultValue = DecryptString(DefaultValue)
                Exit For
            End If
        Next

        Return DefaultValue
    End Function

    Public Function DeleteSetting(ByVal SettingName As String, ByVal sConfigFile As String) As Boolean
        Dim oDoc As New Xml.XmlDocument
        Dim oNode As Xml.XmlNode
        Dim oFound As Xml.XmlNode = Nothing

        oDoc.XmlResolver = Nothing

        If IO.File.Exists(sConfigFile) = False Then
            CreateSettingsFile(sConfigFile)
        End If

        oDoc.Load(sConfigFile)

        Dim oNodes As Xml.XmlNodeList = oDoc.GetElementsByTagName("setting")

        For Each oNode In oNodes
            Dim sName As String = oNode.Attributes("name").Value

            If sName.ToLower = SettingName.ToLower Then
                oFound = oNode
                Exit For
            End If
        Next

        If oFound IsNot Nothing Then
            ' The match is removed from the settings root, which CreateSettingsFile creates as the
            ' single root element.
            Dim coll As Xml.XmlNodeList = oDoc.GetElementsByTagName("settings")

            For Each node As Xml.XmlNode In coll
                node.RemoveChild(oFound)
            Next

            ' The file is rewritten only when something was removed.
            oDoc.Save(sConfigFile)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Uses the same case-insensitive name match as the lookup loops.
    ''' </summary>
    Private Function SettingExists(ByVal SettingName As String, ByVal oDoc As Xml.XmlDocument) As Boolean
        Dim oNode As Xml.XmlNode
        Dim oNodes As Xml.XmlNodeList = oDoc.GetElementsByTagName("setting")

        For Each oNode In oNodes
            Dim sName As String = oNode.Attributes("name").Value

            If sName.ToLower = SettingName.ToLower Then
                Return True
            End If
        Next

        Return False
    End Function

    Public Function SaveSettingValue(ByVal SettingName As String, ByVal SettingValue As Object, ByVal sConfigFile As String, Optional ByVal Encrypt As Boolean = False) As Boolean
        Try
            Dim oDoc As New Xml.XmlDocument
            Dim oNode As Xml.XmlNode
            Dim oNodes As Xml.XmlNodeList

            oDoc.XmlResolver = Nothing

            If IO.File.Exists(sConfigFile) = False Then
                CreateSettingsFile(sConfigFile)
            End If

            oDoc.Load(sConfigFile)

            oNodes = oDoc.GetElementsByTagName("setting")

            ' Encryption happens before both branches, so updates and new settings store the same
            ' form.
            If Encrypt = True Then
                SettingValue = EncryptString(SettingValue)
            End If

            If SettingExists(SettingName, oDoc) = True Then
                For Each oNode In oNodes
                    Dim sName As String = oNode.Attributes("name").Value

                    If sName.ToLower = SettingName.ToLower Then
                        oNode.ChildNodes(0).InnerText = SettingValue
                        Exit For
                    End If
                Next
            Else
                ' CreateSettingValue saves the file itself, and the save below writes it again.
                CreateSettingValue(oDoc, SettingName, SettingValue, sConfigFile)
            End If

            oDoc.Save(sConfigFile)
            Return True
        Catch
            Return False
        End Try
    End Function

    Private Function CreateSettingValue(ByVal oDoc As Xml.XmlDocument, ByVal SettingName As String, ByVal SettingValue As Object, ByVal sconfigfile As String) As Boolean
        Dim oNode As Xml.XmlNode = oDoc.CreateElement("setting")
        Dim oAttr As Xml.XmlAttribute

        oAttr = oDoc.CreateAttribute("name")
        oAttr.Value = SettingName

        oNode.Attributes.Append(oAttr)

        Dim oValueNode As Xml.XmlNode = oDoc.CreateElement("value")

        oNode.AppendChild(oValueNode)

        ' SettingValue goes in as a text node, so XML special characters are escaped on save.
        oValueNode.AppendChild(oDoc.CreateTextNode(SettingValue))

        Dim oNodes As Xml.XmlNodeList = oDoc.GetElementsByTagName("settings")

        Dim oCurNode As Xml.XmlNode

        ' The new element is appended to every settings element.
        For Each oCurNode In oNodes
            oCurNode.AppendChild(oNode)
        Next

        oDoc.Save(sconfigfile)

    End Function

    Private Function EncryptString(ByVal AString As String) As String
        ' An empty string is returned unencrypted, and DecryptString has the matching check, so
        ' empty values stay empty both ways.
        If AString = String.Empty Then Return AString

        Dim oTransform As System.Security.Cryptography.ICryptoTransform = mProvider.CreateEncryptor
        Dim oMemStream As IO.MemoryStream
        Dim oCryptStream As System.Security.Cryptography.CryptoStream
        Dim oWriter As IO.StreamWriter
        Dim retBytes() As Byte
        Dim retString As String

        Try
            oMemStream = New IO.MemoryStream
            Try
                oCryptStream = New System.Security.Cryptography.CryptoStream(oMemStream, _
                    oTransform, System.Security.Cryptography.CryptoStreamMode.Write)
                Try
                    oWriter = New IO.StreamWriter(oCryptStream)

                    'write the string to be encrypted to the stream
                    oWriter.Write(AString)
                    ' The writer is flushed so all characters reach the crypto stream before
                    ' FlushFinalBlock pads the last block.
                    oWriter.Flush()

                    'end the encrypt and grab our string
                    oCryptStream.FlushFinalBlock()

                    oMemStream.Position = 0

                    ' An upper bound of Length gives Length+1 elements, so the encoded bytes carry
                    ' one trailing zero. For example, 16 cipher bytes become 17 bytes and 24
                    ' Base64 characters.
                    ReDim retBytes(oMemStream.Length)

                    oMemStream.Read(retBytes, 0, CType(oMemStream.Length, Integer))

                    'convert our returned byte array to string

                    retString = Convert.ToBase64String(retBytes, 0, retBytes.Length)
                Finally
                    oWriter.Close()
                End Try
            Finally
                oCryptStream.Close()
            End Try
        Finally
            oMemStream.Close()
        End Try

        Return retString
    End Function

    ''' <summary>
    ''' Undoes EncryptString: Base64 decode, then TripleDES decrypt through a write-mode crypto
    ''' stream, then UTF-8 decode.
    ''' </summary>
    Private Function DecryptString(ByVal AString As String) As String
        If AString = String.Empty Then Return AString

        Dim retBytes() As Byte
        Dim retString As String

        ' Text that is not valid Base64 throws a FormatException, which is not caught here or in
        ' GetSettingValue.
        retBytes = Convert.FromBase64String(AString)

        Dim oMemStream As IO.MemoryStream
        Dim oCryptStream As System.Security.Cryptography.CryptoStream

        Try
            oMemStream = New IO.MemoryStream
            Try
                Dim oTransform As System.Security.Cryptography.ICryptoTransform = mProvider.CreateDecryptor
                oCryptStream = New System.Security.Cryptography.CryptoStream(oMemStream, _
                    oTransform, System.Security.Cryptography.CryptoStreamMode.Write)

                ' The last byte is skipped to drop the trailing zero that EncryptString appends.
                ' The remaining bytes must form whole 8-byte blocks for FlushFinalBlock to
                ' succeed.
                oCryptStream.Write(retBytes, 0, retBytes.Length - 1)
                oCryptStream.FlushFinalBlock()

                oMemStream.Position = 0

                Dim nCount As Integer

                nCount = oMemStream.Length

                ReDim retBytes(nCount - 1)

                oMemStream.Read(retBytes, 0, nCount)

                'convert our bytes to a string
                retString = System.Text.Encoding.UTF8.GetString(retBytes, 0, nCount)
            Finally
                oCryptStream.Close()
            End Try
        Finally
            oMemStream.Close()
        End Try

        Return retString
    End Function

    ''' <summary>
    ''' Writes an XML declaration and an empty settings root, overwriting any existing file, so Load
    ''' succeeds and new settings have a parent.
    ''' </summary>
    Private Function CreateSettingsFile(ByVal sConfigFile As String) As Boolean
        Dim sText As String = "<?xml version=""1.0"" encoding=""utf-8"" ?>"
        sText &= System.Environment.NewLine & "<settings>"
        sText &= System.Environment.NewLine & "</settings>"

        Dim oWrite As IO.StreamWriter

        oWrite = New IO.StreamWriter(sConfigFile)

        oWrite.Write(sText)

        oWrite.Close()

    End Function
End Class
