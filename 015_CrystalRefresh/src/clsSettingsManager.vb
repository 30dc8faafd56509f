Imports System.Configuration
Imports System.Xml
Imports System.Text
Imports System.IO
Imports System.Security.Cryptography

Public Class clsSettingsManager

    ''' <summary>
    ''' EncryptString and DecryptString both take their transforms from this provider, so they share
    ''' the key and IV set in New.
    ''' </summary>
    Private mProvider As New TripleDESCryptoServiceProvider


    ''' <summary>
    ''' Shared instance through which clsMain reads settings.
    ''' </summary>
    Public Shared Appconfig As New clsSettingsManager

    Public Sub New()
        'Keys for the de/encrypters. The key below is a placeholder.
        mProvider.Key = New Byte() {&H1, &H2, &H3, &H4, &H5, &H6, &H7, &H8, _
            &H9, &HA, &HB, &HC, &HD, &HE, &HF, &H10}

        ' TripleDES uses 8-byte blocks, hence an 8-byte IV; text encrypted here reads back only
        ' with the same key and IV.
        mProvider.IV = New Byte() {&HAD, &HE0, &HE, &H2B, &HFD, &H67, &H52, &HD4}
    End Sub

    ''' <summary>
    ''' Returns the first child's inner text of the first setting whose name matches
    ''' case-insensitively, decrypted if asked: for &lt;setting
    ''' name="BRILETECService"&gt;&lt;value&gt;WindowsApp&lt;/value&gt;&lt;/setting&gt;, crdservice gives
    ''' WindowsApp. No match returns DefaultValue unchanged; a setting without a name attribute or
    ''' child throws.
    ''' </summary>
    Function GetSettingValue(ByVal SettingName As String, ByVal DefaultValue As Object, ByVal sConfigFile As String, Optional ByVal Decrypt As Boolean = False) As Object
        Dim sName As String
        Dim oSub As XmlNode
        Dim oDoc As New XmlDocument
        ' With no resolver, Load never fetches external DTDs or entities.
        oDoc.XmlResolver = Nothing
        ' A missing file is created with an empty settings root, so the lookup yields the default
        ' instead of failing on Load.
        If Not File.Exists(sConfigFile) Then
            CreateSettingsFile(sConfigFile)
        End If

        oDoc.Load(sConfigFile)

        'Process each sub item.
        For Each oSub In oDoc.GetElementsByTagName("setting")
            sName = ""

            'Name subitem.
            sName = oSub.Attributes("name").Value

            If sName.ToLower = SettingName.ToLower Then
                DefaultValue = oSub.ChildNodes.Item(0).InnerText

                If Decrypt Then
                    ' Decryption runs only on a found value; a default passed in is returned as
                    ' given, never decrypted.
                    DefaultValue = DecryptString(DefaultValue)
                End If

                Exit For
            End If
        Next

        Return DefaultValue
    End Function

    ''' <summary>
    ''' Saves only when a match was found, yet returns True either way.
    ''' </summary>
    Function DeleteSetting(ByVal SettingName As String, ByVal sConfigFile As String) As Boolean
        Dim oDoc As New XmlDocument
        oDoc.XmlResolver = Nothing
        If Not File.Exists(sConfigFile) Then
            CreateSettingsFile(sConfigFile)
        End If

        oDoc.Load(sConfigFile)
        Dim oSub As XmlNode
        Dim oMatch As XmlNode = Nothing
        'Process each sub item.
        For Each oSub In oDoc.GetElementsByTagName("setting")
            Dim sName As String = oSub.Attributes("name").Value

            If sName.ToLower = SettingName.ToLower Then
                oMatch = oSub
                Exit For
            End If
        Next

        If oMatch IsNot Nothing Then
            ' RemoveChild throws on a settings element that does not hold oMatch, so this works
            ' only with a single settings root.
            For Each oParent As XmlNode In oDoc.GetElementsByTagName("settings")
                oParent.RemoveChild(oMatch)
            Next

            oDoc.Save(sConfigFile)
        End If

        Return True
    End Function

    Private Function SettingExists(ByVal SettingName As String, ByVal oDoc As XmlDocument) As Boolean
        Dim oSub As XmlNode
        'Process each sub item.
        For Each oSub In oDoc.GetElementsByTagName("setting")
            Dim sName As String = oSub.Attributes("name").Value

            If sName.ToLower = SettingName.ToLower Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Encrypted values must later be read with Decrypt set. An existing setting has its first
    ''' child's text replaced, otherwise a new element is added; any error shows a message box and
    ''' returns False instead of throwing.
    ''' </summary>
    Function SaveSettingValue(ByVal SettingName As String, ByVal SettingValue As Object, ByVal sConfigFile As String, Optional ByVal Encrypt As Boolean = False) As Boolean
        Dim oDoc As New XmlDocument
        Dim oSub As XmlNode
        Dim oNodes As XmlNodeList
        Try
            oDoc.XmlResolver = Nothing
            If Not File.Exists(sConfigFile) Then
                CreateSettingsFile(sConfigFile)
            End If

            oDoc.Load(sConfigFile)
            oNodes = oDoc.GetElementsByTagName("setting")

            If Encrypt Then
                ' Encryption happens before the lookup, so both the update and the create paths
                ' store the cipher text.
                SettingValue = EncryptString(SettingValue)
            End If

            If SettingExists(SettingName, oDoc) Then
                For Each oSub In oNodes
                    Dim sName As String = oSub.Attributes("name").Value

                    If sName.ToLower = SettingName.ToLower Then
                        oSub.ChildNodes.Item(0).InnerText = SettingValue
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
    ''' Builds the setting-with-value shape that GetSettingValue reads. AppendChild moves a node
    ''' that already has a parent, so with several settings elements it ends under the last one.
    ''' </summary>
    Private Function CreateSettingValue(ByVal oDoc As XmlDocument, ByVal SettingName As String, ByVal SettingValue As Object, ByVal sconfigfile As String) As Boolean

        Dim oSub As XmlElement
        Dim oSubSub As XmlElement

        'Name attrib.
        Dim oAtt As XmlAttribute
        oSub = oDoc.CreateElement("setting")
        oAtt = oDoc.CreateAttribute("name")
        oAtt.Value = SettingName
        oSub.Attributes.Append(oAtt)

        oSubSub = oDoc.CreateElement("value")
        oSub.AppendChild(oSubSub)
        oSubSub.AppendChild(oDoc.CreateTextNode(SettingValue))

        Dim pRoot As XmlNodeList
        pRoot = oDoc.GetElementsByTagName("settings")
        For Each parent As XmlNode In pRoot
            parent.AppendChild(oSub)
        Next
        ' SaveSettingValue saves the same document again afterwards.
        oDoc.Save(sconfigfile)

    End Function

    ''' <summary>
    ''' Text goes through a UTF-8 StreamWriter into the encrypting CryptoStream and on into
    ''' memStream; the cipher bytes are returned as Base64 so they fit in XML text. Empty input is
    ''' returned as is.
    ''' </summary>
    Private Function EncryptString(ByVal AString As String) As String

        If AString = String.Empty Then Return AString
        Dim transform As ICryptoTransform = mProvider.CreateEncryptor
        Dim memStream As New MemoryStream

        Try
            Dim cryptoStream As New CryptoStream(memStream, transform, CryptoStreamMode.Write)
            Try
                Dim writer As New StreamWriter(cryptoStream)
                Try
                    'NOW, WRITE THE UNENCRYPTED STRING
                    'TO THE CRYPTO STREAM
                    writer.Write(AString)
                    writer.Flush()
                    ' FlushFinalBlock pads and writes the last block; without it memStream would
                    ' lack the final bytes.
                    cryptoStream.FlushFinalBlock()

                    'CONVERT STREAM BACK TO STRING
                    memStream.Position = 0
                    Dim dataBytes((memStream.Length)) As Byte
                    memStream.Read(dataBytes, 0, memStream.Length)
                    Return System.Convert.ToBase64String(dataBytes, 0, dataBytes.Length)
                Finally
                    writer.Close()
                End Try
            Finally
                cryptoStream.Close()
            End Try
        Finally
            memStream.Close()
        End Try
    End Function

    ''' <summary>
    ''' Reverses EncryptString: Base64 is decoded, the bytes pass through a decrypting CryptoStream
    ''' into memStream, and the plain bytes are read as UTF-8, as EncryptString's writer wrote them.
    ''' Bad padding makes FlushFinalBlock throw to the caller.
    ''' </summary>
    Private Function DecryptString(ByVal AString As String) As String

        If AString = String.Empty Then Return AString

        'FIRST, CONVERT THE BASE64 STRING 
        'INTO A BYTE ARRAY
        Dim dataBytes() As Byte = System.Convert.FromBase64String(AString)

        Dim memStream As New MemoryStream
        Try
            Dim transform As ICryptoTransform = mProvider.CreateDecryptor

            'NOW, DECRYPT THE INCOMING BYTE ARRAY
            Dim cStream As New CryptoStream(memStream, transform, CryptoStreamMode.Write)
            Try
                cStream.Write(dataBytes, 0, dataBytes.Length - 1)
                cStream.FlushFinalBlock()

                'READ THE BYTES FROM STREAM, CONVERT TO STRING
                'AND RETURN
                memStream.Position = 0
                Dim totalLength As Integer = CType(memStream.Length, Integer)
                ReDim dataBytes(totalLength - 1)
                memStream.Read(dataBytes, 0, totalLength)
                Return System.Text.Encoding.UTF8.GetString(dataBytes, 0, totalLength)
            Finally
                cStream.Close()
            End Try
        Finally
            memStream.Close()
        End Try
    End Function

    ''' <summary>
    ''' Writes an XML declaration and an empty settings root, replacing any file at that path.
    ''' </summary>
    Private Function CreateSettingsFile(ByVal sConfigFile As String) As Boolean
        Dim sw As StreamWriter
        Dim sText As String = "<?xml version=""1.0"" encoding=""utf-8"" ?>"
        sText &= Environment.NewLine & "<settings>"
        sText &= Environment.NewLine & "</settings>"
        sw = New StreamWriter(sConfigFile)
        sw.Write(sText)
        sw.Close()
    End Function
End Class
