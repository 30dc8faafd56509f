Imports System.Xml
Imports System.IO
Imports System.Security
Imports System.Security.Cryptography

Namespace Global.SelreTor.Settings
Public Class clsSettingsManager
    ' declaration of a variable for use through the class to hold the provider class
    Dim mProvider As New TripleDESCryptoServiceProvider

    'establish access(public function of class var) to the appconfig component
    Public Shared Appconfig As New clsSettingsManager

    Public Sub New()
        With mProvider
            'The triple des encryption and decryption key
            .Key = New Byte() {&H1, &H2, &H3, &H4, &H5, &H6, _
            &H7, &H8, &H9, &HA, &HB, &HC, &HD, &HE, &HF, &H10}
            ' The triple des encryption and decryption initialization vector 
            .IV = New Byte() {&H1, &H2, &H3, &H4, &H5, &H6, _
            &H7, &H8}
        End With
    End Sub

    Public Function GetSettingValue(ByVal SettingName As String, ByVal DefaultValue As Object, ByVal sConfigFile As String, Optional ByVal Decrypt As Boolean = False) As Object
        Dim xmlDoc As New XmlDocument
        Dim Node As XmlNode
        Dim sName As String = ""

        If Not File.Exists(sConfigFile) Then CreateSettingsFile(sConfigFile)
        xmlDoc.Load(sConfigFile)
        For Each Node In xmlDoc.GetElementsByTagName("setting")
            sName = ""
            sName = Node.Attributes("name").Value
            If sName.ToLower = SettingName.ToLower Then
                DefaultValue = Node.ChildNodes(0).InnerText
                If Decrypt Then
                    DefaultValue = DecryptString(DefaultValue)
                End If
                Exit For
            End If
        Next

        Return DefaultValue
    End Function


    Public Function DeleteSetting(ByVal SettingName As String, ByVal sConfigFile As String) As Boolean
        Dim oNode As XmlNode
        Dim blnExists As Boolean
        Try
            Dim xmlDoc As New XmlDocument

            blnExists = False
            If Not File.Exists(sConfigFile) Then CreateSettingsFile(sConfigFile)
            xmlDoc.Load(sConfigFile)
            For Each oNode In xmlDoc.GetElementsByTagName("setting")
                Dim sName As String
                sName = oNode.Attributes("name").Value
                If sName.ToLower = SettingName.ToLower Then
                    blnExists = True
                    Exit For
                End If
            Next

            ' Get the specific settings node
            If (Not oNode Is Nothing) And blnExists Then
                For Each settingsNode As XmlNode In xmlDoc.GetElementsByTagName("settings")
                    settingsNode.RemoveChild(oNode)
                Next

                xmlDoc.Save(sConfigFile)
            End If

            Return True

        Catch
            Return False
        End Try
    End Function

    Private Function SettingExists(ByVal SettingName As String, ByVal oDoc As XmlDocument) As Boolean

        ' Check if the setting is in the Config file
        Dim Node As XmlNode
        For Each Node In oDoc.GetElementsByTagName("setting")
            Dim sName As String
            sName = Node.Attributes("name").Value
            If sName.ToLower = SettingName.ToLower Then
                Return True
            End If
        Next
        Return False
    End Function

    ' encrypts and updates or creates a setting in the config file
    Public Function SaveSettingValue(ByVal SettingName As String, ByVal SettingValue As Object, ByVal sConfigFile As String, Optional ByVal Encrypt As Boolean = False) As Boolean

        ''*** Only values that support the ToString() method can be used as the
        '' setting value
        'add an encrypted setting value to the config file
        Dim xmlDoc As New XmlDocument
        Dim Node As XmlNode
        Dim xmlNodeList As XmlNodeList

        Try
            If Not File.Exists(sConfigFile) Then CreateSettingsFile(sConfigFile)
            xmlDoc.Load(sConfigFile)
            xmlNodeList = xmlDoc.GetElementsByTagName("setting")
            If Encrypt Then SettingValue = EncryptString(SettingValue)

            If SettingExists(SettingName, xmlDoc) Then
                For Each Node In xmlNodeList
                    Dim sName As String
                    sName = Node.Attributes("name").Value
                    If sName.ToLower = SettingName.ToLower Then
                        Node.ChildNodes(0).InnerText = SettingValue
                        Exit For
                    End If
                Next
            Else
                'create the setting
                If Not CreateSettingValue(xmlDoc, SettingName, SettingValue, sConfigFile) Then Return False

            End If

            xmlDoc.Save(sConfigFile)
            Return True

        Catch
            Return False
        End Try

    End Function


    ' creates a setting within the application's config file and returns a boolean to represent
    ' successful creation of the setting
    Private Function CreateSettingValue(ByVal oDoc As XmlDocument, ByVal SettingName As String, ByVal SettingValue As Object, ByVal sconfigfile As String) As Boolean
        Try
            Dim cnode As XmlNode
            Dim attrib As XmlAttribute
            Dim node As XmlNode
            Dim cnodes As XmlNodeList
            Dim setvalnode As XmlNode

            cnode = oDoc.CreateElement("setting")
            attrib = oDoc.CreateAttribute("name")
            attrib.Value = SettingName
            cnode.Attributes.Append(attrib)

            setvalnode = oDoc.CreateElement("value")
            cnode.AppendChild(setvalnode)

            setvalnode.AppendChild(oDoc.CreateTextNode(SettingValue))

            cnodes = oDoc.GetElementsByTagName("settings")
            For Each node In cnodes
                node.AppendChild(cnode)
            Next
            oDoc.Save(sconfigfile)
            Return True

        Catch
            Return False
        End Try
    End Function

    ' region Encrypt

    Private Function EncryptString(ByVal AString As String) As String
        ' declaration of a memory stream to hold the encrypted data
        Dim encryptedStream As MemoryStream
        ' declaration of a variable to hold the encrypted base 64 string
        Dim retval As String
        ' declaration of a variable for the byte array
        ' that will hold the encrypted string as byte data
        Dim ByteArray As Byte()
        ' declaration of an icryptotrasform to do the encryption
        Dim DesEncrypt As ICryptoTransform
        ' declaration of a cryptostream for the encrypted stream and the encrypter 
        Dim csEncrypt As CryptoStream
        ' declaration of a stream writer to write the crypto stream
        Dim swEncrypt As StreamWriter

        ' return an empty string if there is no string
        If AString = String.Empty Then Return AString

        ' get the encryptor from the provider
        DesEncrypt = mProvider.CreateEncryptor()
        Try
            ' initialize the memory stream object
            encryptedStream = New MemoryStream
            Try
                ' initialize the crypto Stream object
                csEncrypt = New CryptoStream(encryptedStream, DesEncrypt, CryptoStreamMode.Write)
                Try
                    ' Declare Stream writer object
                    swEncrypt = New StreamWriter(csEncrypt)
                    ' Write the string/text to the stream
                    swEncrypt.Write(AString)
                    swEncrypt.Flush()
                    csEncrypt.FlushFinalBlock()

                    ' Write the needed encrypted data bytes to the encrypted stream
                    encryptedStream.Position = 0
                    ReDim ByteArray(CType(encryptedStream.Length, Integer))
                    encryptedStream.Read(ByteArray, 0, CType(encryptedStream.Length, Integer))

                    ' Convert stream to base64 string to easily pass it on as a string
                    ' it can still be passed on and reconverted to a stream with strictly
                    ' the same content on the client side.
                    retval = Convert.ToBase64String(ByteArray, 0, ByteArray.Length)
                Finally
                    ' Flush crypto stream internal buffer to make sure all bytes written 
                    ' down, Throw this exception back to the client (Must catch this exception client-side
                    ' to handle it correctly)
                    swEncrypt.Close()
                End Try
            Finally
                ' close Crypto stream
                csEncrypt.Close()
            End Try
        Finally
            'close the encrypted memory stream 
            encryptedStream.Close()
        End Try

        Return retval

    End Function

    ' endregion

    ' region Decrypt
    ' Decrypt function
    Public Function DecryptString(ByVal AString As String) As String
        ' declaration of a stream to hold the encrypted data
        Dim encryptedStream As MemoryStream
        ' declaration of a cryptostream for the encrypted stream and the decrypter
        Dim csDecrypt As CryptoStream
        ' declaration of a string variable to hold the result
        Dim retval As String

        ' return an empty string if string is empty
        If AString = String.Empty Then Return AString

        ' get the encrypted data in a bytearray
        Dim B64ByteArray As Byte() = Convert.FromBase64String(AString)

        Try
            ' put the encrypted data in the stream
            encryptedStream = New MemoryStream()
            Try
                Dim ByteArray As Byte()
                Dim len As Integer

                ' Get an instance of a symetrical decryptor from the provider
                Dim desDecrypt As ICryptoTransform = mProvider.CreateDecryptor()

                'initialize cryptostream
                csDecrypt = New CryptoStream(encryptedStream, desDecrypt, CryptoStreamMode.Write)
                csDecrypt.Write(B64ByteArray, 0, B64ByteArray.Length - 1)

                csDecrypt.FlushFinalBlock()
                encryptedStream.Position = 0
                len = CType(encryptedStream.Length, Integer)
                ReDim ByteArray(len - 1)
                encryptedStream.Read(ByteArray, 0, len)

                ' put text back together
                retval = System.Text.Encoding.UTF8.GetString(ByteArray, 0, len)
            Finally
                ' Flush crypto stream internal buffer to make sure all bytes written 
                ' down, Throw this exception back to the client (Must catch this
                ' exception client-side to handle it correctly)
                csDecrypt.Close()
            End Try
        Finally
            ' close the encryption memory stream also if there is an exception
            encryptedStream.Close()
        End Try


        Return retval
    End Function

    Private Function CreateSettingsFile(ByVal sConfigFile As String) As Boolean
        Dim sText As String = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "utf-8" & Chr(34) & " ?>"
        sText &= Environment.NewLine & "<settings>"
        sText &= Environment.NewLine & "</settings>"
        Dim writer As New StreamWriter(sConfigFile)
        writer.Write(sText)
        writer.Close()
    End Function

End Class
End Namespace
