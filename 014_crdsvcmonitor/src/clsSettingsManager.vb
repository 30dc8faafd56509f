Imports System.Xml
Imports System.IO
Imports System.Security.Cryptography

''' <summary>
''' A wrapper around an Application Configuration File (xml) 
''' </summary>
''' <remarks>This class can be used to store settings that need to persist across multiple sessions.
''' </remarks>
Public Class clsSettingsManager

    Private mProvider As New TripleDESCryptoServiceProvider()

    Public Shared Appconfig As New clsSettingsManager

    ''' <summary>
    ''' Initializes a new instance of the <see cref="clsSettingsManager" /> class.
    ''' </summary>

    Public Sub New()
        ' Placeholder key and IV: supply the real values
        Dim key As Byte() = {&H1, &H2, &H3, &H4, &H5, &H6, _
        &H7, &H8, &H9, &HA, &HB, &HC, _
        &HD, &HE, &HF, &H10}

        mProvider.Key = key
        Dim iv() As Byte = {&H1, &H2, &H3, &H4, &H5, &H6, _
        &H7, &H8}
        mProvider.IV = iv
    End Sub

    ''' <summary>
    ''' Gets the value for the specified setting from the XML file
    ''' </summary>
    ''' <param name="SettingName">Name of the setting.</param>
    ''' <param name="DefaultValue">Default value which is returned if the setting is not found.</param>
    ''' <returns>The value for the setting</returns>
    Public Function GetSettingValue(ByVal SettingName As String, ByVal DefaultValue As Object, ByVal sConfigFile As String, _
       Optional ByVal Decrypt As Boolean = False) As Object

        Dim oDoc As New XmlDocument
        oDoc.XmlResolver = Nothing
        If Not File.Exists(sConfigFile) Then
            CreateSettingsFile(sConfigFile)
        End If
        oDoc.Load(sConfigFile)

        Dim oNode As Xml.XmlNode
        Dim oNodeList As XmlNodeList = oDoc.GetElementsByTagName("setting")

        For Each oNode In oNodeList
            Dim strSettingName As String = ""
            strSettingName = oNode.Attributes("name").Value
            If strSettingName.ToLower = SettingName.ToLower Then
                DefaultValue = oNode.ChildNodes(0).InnerText
                If Decrypt = True Then
                    DefaultValue = DecryptString(DefaultValue)
                End If
                Exit For
            End If
        Next
        Return DefaultValue
    End Function

    ''' <summary>
    ''' Deletes the specified setting from the config file
    ''' </summary>
    ''' <param name="SettingName">Name of the setting.</param>
    Public Function DeleteSetting(ByVal SettingName As String, ByVal sConfigFile As String) As Boolean

        Dim oDoc As New XmlDocument
        oDoc.XmlResolver = Nothing
        Dim oNode As Xml.XmlNode
        Dim bFound As Boolean = False
        If Not File.Exists(sConfigFile) Then
            CreateSettingsFile(sConfigFile)
        End If
        oDoc.Load(sConfigFile)
        Dim oNodeList As XmlNodeList = oDoc.GetElementsByTagName("setting")

        For Each oNode In oNodeList
            Dim strSettingName As String = oNode.Attributes("name").Value
            If strSettingName.ToLower = SettingName.ToLower Then
                bFound = True
                Exit For
            End If
        Next

        If bFound AndAlso Not oNode Is Nothing Then
            Dim oNodelist_settings = oDoc.GetElementsByTagName("settings")

            For Each oNode2 As XmlNode In oNodelist_settings
                oNode2.RemoveChild(oNode)
            Next
            oDoc.Save(sConfigFile)
        End If

        Return True
    End Function

    Private Function SettingExists(ByVal SettingName As String, ByVal oDoc As XmlDocument) As Boolean

        Dim oNodeList As XmlNodeList = oDoc.GetElementsByTagName("setting")
        Dim oNode As Xml.XmlNode

        For Each oNode In oNodeList
            Dim strSettingName As String = oNode.Attributes("name").Value
            If strSettingName.ToLower = SettingName.ToLower Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Saves the specified setting value.
    ''' </summary>
    ''' <param name="SettingName">Name of the setting.</param>
    ''' <param name="SettingValue">The setting value.</param>
    Public Function SaveSettingValue(ByVal SettingName As String, ByVal SettingValue As Object, ByVal sConfigFile As String, _
         Optional ByVal Encrypt As Boolean = False) As Boolean
        Try
            Dim oNode As XmlNode
            Dim oDoc As New XmlDocument
            oDoc.XmlResolver = Nothing
            If Not File.Exists(sConfigFile) Then
                CreateSettingsFile(sConfigFile)
            End If
            oDoc.Load(sConfigFile)
            Dim oNodeList As XmlNodeList = oDoc.GetElementsByTagName("setting")

            If Encrypt Then
                SettingValue = EncryptString(SettingValue)
            End If

            If SettingExists(SettingName, oDoc) Then
                For Each oNode In oNodeList
                    Dim strSettingName As String = oNode.Attributes("name").Value
                    If strSettingName.ToLower = SettingName.ToLower Then
                        oNode.ChildNodes(0).InnerText = SettingValue
                        Exit For
                    End If
                Next
            Else
                CreateSettingValue(oDoc, SettingName, SettingValue, sConfigFile)
            End If

            oDoc.Save(sConfigFile)
            Return True
        Catch
            MsgBox(Err.Description)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Creates an xml node for the specified setting.
    ''' </summary>
    ''' <param name="oDoc">The xml document.</param>
    ''' <param name="SettingName">Name of the setting.</param>
    ''' <param name="SettingValue">The setting value.</param>
    Private Function CreateSettingValue(ByVal oDoc As XmlDocument, ByVal SettingName As String, ByVal SettingValue As Object, ByVal sconfigfile As String) As Boolean
        Dim NewSetting As XmlNode
        NewSetting = oDoc.CreateElement("setting")
        Dim NewAttr As XmlAttribute
        NewAttr = oDoc.CreateAttribute("name")
        NewAttr.Value = SettingName
        NewSetting.Attributes.Append(NewAttr)

        Dim newValue As XmlNode
        newValue = oDoc.CreateElement("value")
        NewSetting.AppendChild(newValue)
        newValue.AppendChild(oDoc.CreateTextNode(SettingValue))

        Dim oNodeList = oDoc.GetElementsByTagName("settings")

        For Each oNode As XmlNode In oNodeList
            oNode.AppendChild(NewSetting)
        Next

        oDoc.Save(sconfigfile)

    End Function

    ''' <summary>
    ''' Encrypts the string.
    ''' </summary>
    ''' <param name="AString">The input string.</param>
    ''' <returns>The encrypted string, Base64 encoded.</returns>
    Private Function EncryptString(ByVal AString As String) As String
        'Takes String Input returns Encrypted String
        If AString = String.Empty Then
            Return AString
        End If
        Dim encrypt As ICryptoTransform = mProvider.CreateEncryptor
        Dim mstream As New MemoryStream
        Dim encryptedString As String
        Using mstream
            Using cstream As New CryptoStream(mstream, encrypt, CryptoStreamMode.Write)
                Using wstream As New StreamWriter(cstream)
                    wstream.Write(AString)
                    wstream.Flush()
                    cstream.FlushFinalBlock()
                    Dim encryptedBytes() As Byte

                    mstream.Position = 0
                    ReDim encryptedBytes(CInt(mstream.Length))

                    mstream.Read(encryptedBytes, 0, CInt(mstream.Length))
                    encryptedString = Convert.ToBase64String(encryptedBytes, 0, encryptedBytes.Length)

                End Using
            End Using
        End Using
        Return encryptedString
    End Function

    Private Function DecryptString(ByVal AString As String) As String
        'Takes Encrypted String returns Decrypted String
        If AString = String.Empty Then
            Return AString
        End If
        Dim decryptedString As String
        Dim encryptedBytes As Byte() = Convert.FromBase64String(AString)

        Using mstream As New MemoryStream
            Dim decrypt As ICryptoTransform = mProvider.CreateDecryptor
            Using cstream As New CryptoStream(mstream, decrypt, CryptoStreamMode.Write)
                cstream.Write(encryptedBytes, 0, encryptedBytes.Length - 1)
                cstream.FlushFinalBlock()

                mstream.Position = 0
                Dim decryptedByteCount As Integer = CInt(mstream.Length)
                ReDim encryptedBytes(decryptedByteCount - 1)

                mstream.Read(encryptedBytes, 0, decryptedByteCount)

                decryptedString = System.Text.Encoding.UTF8.GetString(encryptedBytes, 0, decryptedByteCount)

            End Using
        End Using

        Return decryptedString
    End Function

    ''' <summary>
    ''' Creates the settings file.
    ''' </summary>
    ''' <param name="sConfigFile">The filename and path of the settings file.</param>
    Private Function CreateSettingsFile(ByVal sConfigFile As String) As Boolean
        Dim strConfig As String = "<?xml version=""1.0"" encoding=""utf-8"" ?>"
        strConfig &= Environment.NewLine & "<settings>"
        strConfig &= Environment.NewLine & "</settings>"

        Dim writeOutput As StreamWriter = New StreamWriter(sConfigFile)
        writeOutput.Write(strConfig)
        writeOutput.Close()

    End Function

End Class
