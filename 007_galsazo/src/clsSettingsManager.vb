Imports System.IO
Imports System.Xml
Imports System.Security.Cryptography

''' <summary>
''' Each public method reloads the XML file from disk on every call, so nothing is cached between
''' calls. A setting is a setting element with a name attribute whose first child holds the value
''' text, and setting elements sit under a settings root.
''' </summary>
Public Class clsSettingsManager
    ''' <summary>
    ''' Holds the 3DES key and IV used by both EncryptString and DecryptString. A value encrypted by
    ''' one instance can be read back only by an instance set up with the same Key and IV.
    ''' </summary>
    Private mProvider As TripleDESCryptoServiceProvider
    ''' <summary>
    ''' One shared instance is built when the class is first used, so callers can reach the methods
    ''' without constructing their own.
    ''' </summary>
    Public Shared Appconfig As New clsSettingsManager

    Public Sub New()
        ' TripleDESCryptoServiceProvider defaults to CBC mode with PKCS7 padding. The encrypt and
        ' decrypt methods rely on that padding to round a value up to whole 8-byte blocks and
        ' strip it again.
        mProvider = New TripleDESCryptoServiceProvider
        ' THIS IS WHERE YOU READ IN THE KEY AND IV FROM YOUR PROPERTY 
        ' SETTINGS

        ' these just have to be the same value each time to read  values
        mProvider.Key = New Byte() {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16}
        ' A 16-byte key selects two-key 3DES, and the 8-byte IV matches the 64-bit block size.
        ' Changing either one makes every previously encrypted setting fail to decrypt.
        mProvider.IV = New Byte() {1, 2, 3, 4, 5, 6, 7, 8}
    End Sub
    '***************************************************************************
    '**    Function    : GetSettingValue   
    '**    Purpose     : Gets the requested setting value from the app
    '**                : configuration file.  If the setting cannot be found 
    '**                : the default value is returned
    '**    Parameters  : SettingName - Name of the setting to retrieve
    '**                : DefaultValue - Default value for the setting.  This is 
    '**                : also the data type for retrieving the setting value
    '**                : sConfigFile - Configuration file to read from
    '**                : Decrpyt - determines if you will be decrypting the value
    '**    Outputs     : Returns the value of the setting.  Will return the 
    '**                : default value if no setting value can be found
    '**    Date        : 9/17/2004
    '***************************************************************************
    <DebuggerStepThrough()> _
    Public Function GetSettingValue(ByVal SettingName As String, ByVal DefaultValue As Object, _
                                    ByVal sConfigFile As String, Optional ByVal Decrypt As Boolean = False) As Object
        '*
        '* XmlDoc to load settings file.
        '*
        Dim oDoc As New XmlDocument

        '* Make sure the settings file exists.
        '*
        If Not File.Exists(sConfigFile) Then
            ' A missing file is created with an empty settings root, so a first read returns
            ' DefaultValue and leaves the new file behind. Nothing in GetSettingValue has a Try,
            ' so IO, XML and Base64 errors reach the caller.
            CreateSettingsFile(sConfigFile)
        End If

        '* Load the XML Document
        '*
        oDoc.Load(sConfigFile)

        '* Now load all setting nodes.
        '*
        Dim oSetting As XmlNode
        ' GetElementsByTagName searches at any depth, so setting elements nested anywhere in the
        ' file are candidates, visited in document order.
        Dim oSettingNodes As XmlNodeList
        oSettingNodes = oDoc.GetElementsByTagName("setting")

        ' Names match ignoring case because both sides go through ToLower, and the first match
        ' wins. With duplicates such as "Port" and "port", only the earlier one is ever read.
        For Each oSetting In oSettingNodes
            Dim sName As String = ""

            '* Read in the name attribute
            '*
            sName = oSetting.Attributes("name").Value

            '* Compare to setting name
            '*
            If sName.ToLower = SettingName.ToLower Then

                '* Now retrieve the setting value
                '*
                DefaultValue = oSetting.ChildNodes(0).InnerText
                ' The found text replaces DefaultValue as a String whatever type DefaultValue had.
                ' For example, a default of 0 with 5 in the file comes back as "5", not 5.
                If Decrypt = True Then
                    ' Only a found value is decrypted; the default is returned as given even when
                    ' Decrypt is True. An empty stored value comes back empty, because
                    ' DecryptString returns empty input unchanged.
                    DefaultValue = DecryptString(DefaultValue)
                End If
                Exit For
            End If
        Next

        '* Found one, so lets return it.  If not, default will be returned.
        '*
        Return DefaultValue
    End Function
    '***************************************************************************
    '**    Function    : DeleteSetting
    '**    Purpose     : Deletes specified setting value from the configuration
    '**                : file.
    '**    Parameters  : SettingName - Name of the setting to store
    '**                : sConfigFile - Configuration file to store the setting in
    '**    Outputs     : Boolean specifying whether function succeeded
    '**    Date        : 9/20/2004
    '***************************************************************************
    Public Function DeleteSetting(ByVal SettingName As String, ByVal sConfigFile As String) As Boolean
        ' Any exception from creating, loading, searching, removing or saving ends in the Catch
        ' below, and the caller sees False instead of the exception.
        Try
            Dim oDoc As New XmlDocument
            Dim oSetting As XmlNode
            ' Set only when a name matches. After the loop, oSetting still refers to the last node
            ' visited even when nothing matched, so the removal test needs this flag as well.
            Dim bResult As Boolean = False

            '* Make sure the settings file exists.
            '*
            If Not File.Exists(sConfigFile) Then
                ' Deleting from a missing file therefore leaves a new, empty settings file at that
                ' path.
                CreateSettingsFile(sConfigFile)
            End If

            '* Load the XML document
            '*
            oDoc.Load(sConfigFile)

            '* Find the selected setting
            '*
            Dim oSettingNodes As XmlNodeList
            oSettingNodes = oDoc.GetElementsByTagName("setting")
            For Each oSetting In oSettingNodes
                '*
                '* Pull the name attribute
                '*
                Dim sName As String = oSetting.Attributes("name").Value
                ' Uses the same case-insensitive, first-match rule as GetSettingValue, so each
                ' call removes only the earliest of several same-named settings.
                If sName.ToLower = SettingName.ToLower Then
                    '* GOt her, dont' go any further on function call....waste of time.
                    '*
                    bResult = True
                    Exit For
                End If
            Next

            '* Remove it if the setting was found.
            '*
            If Not oSetting Is Nothing And bResult = True Then
                '*
                '* Now loop thru "Settings" and remove whichever nodes match.  Don't 
                '* care how many, how deep, just remove it.
                '*
                Dim oSettingsNodes As XmlNodeList
                ' The matched node is removed from every settings element in turn. A file written
                ' by CreateSettingsFile holds a single root, so this loop runs once for it.
                oSettingsNodes = oDoc.GetElementsByTagName("settings")

                For Each oParentSettingsNode As XmlNode In oSettingsNodes
                    oParentSettingsNode.RemoveChild(oSetting)
                Next

                '*
                '* Save the file now.
                '*
                oDoc.Save(sConfigFile)
            End If

            '* success!
            '*
            Return True
        Catch ex As Exception
            ' True is returned whenever no exception occurs, including when no setting had the
            ' name. True therefore does not mean that something was removed; only an exception
            ' gives False.
            Return False
        End Try
    End Function
    '***************************************************************************
    '**    Function    : SaveSettingValue
    '**    Purpose     : Stores a setting in an XML file.  
    '**    Parameters  : SettingName - Name of the setting to store
    '**                : sConfigFile - Configuration file to store the setting in
    '**                : Encrypt - determines if the value will be encrypted
    '**    Outputs     : Boolean specifying whether function succeeded
    '**    Comments    : This writes the specified value to the configuration 
    '**                : file if the setting could be saved.  The return value 
    '**                : will be true or false depending upon success. 
    '**    Date        : 9/17/2004
    '***************************************************************************
    <DebuggerStepThrough()> _
    Public Function SaveSettingValue(ByVal SettingName As String, ByVal SettingValue As Object, _
                                     ByVal sConfigFile As String, Optional ByVal Encrypt As Boolean = False) As Boolean

        '*
        '* Instantiate a new XML document object, a new config file 
        '* element, and a new settings element
        '*
        Dim oDoc As New XmlDocument
        Dim oSetting As XmlNode
        Dim oSettingNodes As XmlNodeList

        ' Unlike GetSettingValue, any failure in loading, encrypting, creating or saving is caught
        ' and reported as False.
        Try
            '* Make sure the settings file exists.
            '*
            If Not File.Exists(sConfigFile) Then
                CreateSettingsFile(sConfigFile)
            End If
            '* Load the settings file
            '*
            oDoc.Load(sConfigFile)

            '* When encrypting, the value is replaced by its
            '* encrypted string.
            '*
            oSettingNodes = oDoc.GetElementsByTagName("setting")
            ' Encryption happens before the existence check, so both the update path and the
            ' new-node path store the Base64 text. An empty value stays empty because
            ' EncryptString returns it unchanged.
            If Encrypt = True Then
                SettingValue = EncryptString(SettingValue)
            End If

            '* See if this setting exists in the XML config file
            '*
            If SettingExists(SettingName, oDoc) Then
                '*
                '* If it exists, cycle through each child node and find the
                '* "setting" node we want via its "NAME" attribute and 
                '* contents.  Then, change the value field with what we
                '* just received.
                '*
                For Each oSetting In oSettingNodes
                    '*
                    '* Attributes("name") contains the name of the setting.
                    '* Pull that value and compare it to what we're trying to 
                    '* save.
                    '*
                    Dim sName As String = oSetting.Attributes("name").Value
                    ' Updates the first child of the first setting whose name matches ignoring
                    ' case. The stored name keeps its original casing, and SettingValue is
                    ' converted to text when assigned to InnerText.
                    If sName.ToLower = SettingName.ToLower Then
                        '* Good, found it.
                        '*
                        oSetting.ChildNodes(0).InnerText = SettingValue

                        '* get outta here
                        '*
                        Exit For
                    End If
                Next
            Else
                '*
                '* The setting didn't exist...thus a new XML node must
                '* be created.
                '* 
                If Not CreateSettingValue(oDoc, SettingName, SettingValue, sConfigFile) Then
                    ' When CreateSettingValue fails, this returns before the save below, so
                    ' nothing further is written. On success the file has already been saved once
                    ' inside CreateSettingValue and is saved again below with the same content.
                    Return False
                End If
            End If

            '*
            '* Save the settings file.
            '*
            oDoc.Save(sConfigFile)

            '*
            '* Made it.
            '*
            Return True

        Catch ex As Exception
            '*
            '* Something happened.
            '*
            Return False

        End Try
    End Function
    '***************************************************************************
    '**    Function    : SettingExists(Private)
    '**    Purpose     : Determines if the setting exists in the configuration
    '**                : file
    '**    Parameters  : SettingName - Name of the setting to find
    '**                : oDoc - XML Document for the config
    '**    Outputs     : Returns boolean value
    '**    Date        : 9/17/2004
    '***************************************************************************
    Private Function SettingExists(ByVal SettingName As String, ByVal oDoc As XmlDocument) As Boolean
        Dim oSetting As XmlNode
        Dim oSettingNodes As XmlNodeList

        '* See if the selected setting exists
        '*
        oSettingNodes = oDoc.GetElementsByTagName("setting")
        ' Visits every setting element at any depth, in the same order and by the same rule that
        ' SaveSettingValue uses afterwards to find the node to update.
        For Each oSetting In oSettingNodes
            '*
            '* The attributes("name") object contains the 
            '* setting's name.  Pull it out and see if it bis a match
            '* to the setting we are searching for.
            '* 
            Dim sName As String = oSetting.Attributes("name").Value

            ' Compares after ToLower on both sides, so SettingName "Timeout" matches
            ' name="TIMEOUT" and SaveSettingValue then updates that node instead of adding a
            ' second one.
            If sName.ToLower = SettingName.ToLower Then
                '* Found the setting, return out.
                '*
                Return True
            End If
        Next

        '* If we get here then no setting exists.
        '*
        Return False
    End Function
    '***************************************************************************
    '**    Function    : CreateSettingValue(Private)
    '**    Purpose     : Stores a setting in an XML file.  
    '**    Parameters  : oDoc - XML document object
    '**                : SettingName - Name of the setting to store
    '**                : SettingValue - Value for the setting
    '**    Outputs     : Boolean specifying whether function succeeded
    '**    Comments    : This writes the specified value to the configuration 
    '**                : file if the setting could be saved.  
    '**    Date        : 9/17/2004
    '***************************************************************************
    Private Function CreateSettingValue(ByVal oDoc As XmlDocument, _
                                         ByVal SettingName As String, _
                                         ByVal SettingValue As Object, _
                                         ByVal sconfigfile As String) As Boolean
        ' Any failure while building, attaching or saving the node returns False, and
        ' SaveSettingValue passes that on without saving.
        Try

            Dim oNewAttribute As XmlAttribute
            Dim oNewSetting As XmlNode
            Dim oSettingNodes As XmlNodeList
            Dim oValueNode As XmlNode
            Dim oParentSetting As XmlNode

            '* Create a new setting element,
            '*
            oNewSetting = oDoc.CreateElement("setting")

            '* Create the attribute for the setting 
            '*
            oNewAttribute = oDoc.CreateAttribute("name")

            '* Set the value of the new setting node
            '* equal to what we are saving
            '*
            oNewAttribute.Value = SettingName

            '* Append the attribute to the setting element
            '* 
            oNewSetting.Attributes.Append(oNewAttribute)

            '* Now we need to create the childnode 
            '* for the oNewSetting parent node.  
            '* Child node will be called value.
            '*
            oValueNode = oDoc.CreateElement("value")

            '* Now append the valueElement to the 
            '* parent node
            '*
            oNewSetting.AppendChild(oValueNode)

            '*
            '* Next, append newly created "value" node as text
            '*
            oValueNode.AppendChild(oDoc.CreateTextNode(SettingValue))

            '**************************************************
            '* FIND THE PARENT NODE... AND APPEAND IT THERE... D'OH!!!
            '*
            '**************************************************
            '*
            oSettingNodes = oDoc.GetElementsByTagName("settings")
            ' The new node is appended under each settings element. The file made by
            ' CreateSettingsFile has exactly one, so the new setting becomes that root's last
            ' child.
            For Each oParentSetting In oSettingNodes
                oParentSetting.AppendChild(oNewSetting)
            Next

            '*
            '* Save the document
            '*
            oDoc.Save(sconfigfile)
            ' The document has been saved here before returning, so the new setting is on disk
            ' even before SaveSettingValue saves it again.
            Return True

        Catch ex As Exception
            '*
            '* Something happened.
            '* 
            Return False

        End Try
    End Function
    '***************************************************************************
    '**    Function    : EncryptString(Private)
    '**    Purpose     : Encrypts the text string
    '**    Parameters  : AString - string to encrypt
    '**    Outputs     : Returns encrypted string
    '**    Comments    : This will encrypt a string using 3DES and some 
    '**                : preselected bytes for the APP SE PIO IV vector
    '**                : and Key vector (3DES).  Also this will return the
    '**                : encrypted value as an 64base string.
    '**    Date        : 9/17/2004
    '***************************************************************************
    Private Function EncryptString(ByVal AString As String) As String
        Dim memoryStream As MemoryStream
        Dim cryptoStream As CryptoStream
        Dim streamWriter As StreamWriter
        ' Empty input is returned unchanged, so an empty setting is stored as empty text rather
        ' than as ciphertext. DecryptString's matching check reads it back as empty.
        If AString = String.Empty Then
            Return AString
        End If
        Dim bytes() As Byte

        '* Create the encryptor
        '*
        Dim encryptor As ICryptoTransform = mProvider.CreateEncryptor()

        ' The three nested Finally blocks close the writer, the crypto stream and the memory
        ' stream, in that order, even when writing fails.
        Try
            '*
            '* Instantiate a new memory stream
            '*
            memoryStream = New MemoryStream()
            Try

                '*
                '* instantiate a new crypto stream
                '*
                cryptoStream = New CryptoStream(memoryStream, _
                                              encryptor, _
                                              CryptoStreamMode.Write)
                Try

                    '* Create the crypto stream writer
                    '* 
                    streamWriter = New StreamWriter(cryptoStream)

                    '* Write it
                    '*
                    streamWriter.Write(AString)
                    ' Flush pushes the writer's buffered characters, UTF-8 by StreamWriter
                    ' default, into the crypto stream. FlushFinalBlock then writes the padded last
                    ' block, so the memory stream holds the complete ciphertext before it is read.
                    streamWriter.Flush()
                    cryptoStream.FlushFinalBlock()
                    '*
                    '* Pull the memory stream into the byte object
                    '*
                    memoryStream.Position = 0
                    ' ReDim takes an upper bound, so the array holds Length + 1 bytes and ends
                    ' with a zero byte that is Base64-encoded too. DecryptString drops one byte to
                    ' match. For example, "abc" is 3 bytes padded to one 8-byte block; the array
                    ' has 9 bytes and the Base64 text has 12 characters.
                    ReDim bytes(memoryStream.Length)
                    ' Reads exactly Length bytes starting at position 0, which leaves the final
                    ' array element at zero.
                    memoryStream.Read(bytes, 0, memoryStream.Length)

                    '*
                    '* Convert the memory stream into a 64base string and return
                    '* the results
                    '*
                    Return Convert.ToBase64String(bytes, 0, bytes.Length)

                Finally
                    '*
                    '* Make sure we drop the stream!
                    '*
                    streamWriter.Close()
                End Try
            Finally
                '*
                '* Make sure we drop the stream
                '*
                cryptoStream.Close()
            End Try
        Finally
            '*
            '* Make sure we drop this junk too.....
            '*
            memoryStream.Close()
        End Try

    End Function
    '***************************************************************************
    '**    Function    : DecryptString(Private)
    '**    Purpose     : Decrypts the text string
    '**    Parameters  : AString - string to decrypt
    '**    Outputs     : Returns decrypted string
    '**    Comments    : This will decrypt a 64base64 string using 3Des and some
    '**                : Preselected values for the APP SE PIO IV vector and 
    '**                : Key vector (3DES).
    '**    Date        : 9/17/2004
    '***************************************************************************
    Private Function DecryptString(ByVal AString As String) As String
        Dim memoryStream As MemoryStream
        Dim cryptoStream As CryptoStream
        Dim sDecrypted As String
        ' Empty input is returned as is, mirroring the check in EncryptString.
        If AString = String.Empty Then
            Return AString
        End If
        ' Convert.FromBase64String below throws FormatException on text that is not Base64. An
        ' example is a value saved without Encrypt but read with Decrypt, and GetSettingValue lets
        ' that exception through.
        Dim bytes() As Byte

        '*
        '* Pull the 64base string back into a byte array
        '*
        bytes = Convert.FromBase64String(AString)

        '*
        '* Instantiate a new memory stream
        '*
        Try
            ' Here ciphertext is written into the crypto stream, which writes the plaintext into
            ' this memory stream, the same write direction EncryptString uses.
            memoryStream = New MemoryStream
            Try
                Dim iCount As Integer
                ' A new decryptor is made on every call from the same provider, so it always uses
                ' the Key and IV set in the constructor.
                Dim decryptor As ICryptoTransform = mProvider.CreateDecryptor()
                '*
                '* Instantiate a new crypto stream object
                '*
                cryptoStream = New CryptoStream(memoryStream, _
                                                decryptor, _
                                                CryptoStreamMode.Write)
                '*
                '* Write it back out
                '* 
                ' had to subtract one because there is an extra char after decryption
                ' because of conversion of string to Byte
                cryptoStream.Write(bytes, 0, bytes.Length - 1)
                ' FlushFinalBlock decrypts the last block and strips its padding. The count
                ' written, bytes.Length - 1, leaves out the trailing zero byte that EncryptString
                ' appended. In the "abc" example, 9 decoded bytes give 8 written and 3 plaintext
                ' bytes.
                cryptoStream.FlushFinalBlock()

                '**************************************************
                '* Yea, don't return bytes()...I know...call me  *
                '* stoopid but it works!  It was trying to return*
                '* in Chr(9)in() if I'm not mistaken.....but then *
                '* again, I've already spent 1 hour of my WORK *
                '* time on this utility function, so don't call me   *
                '* lazy either (can't play APP SE PIO every move you *
                '* make, dude!)										  *
                '***************************************************
                '*
                '* Convert to string
                '*
                memoryStream.Position = 0
                ' After FlushFinalBlock, Length is the plaintext byte count; the position was
                ' rewound first so the read starts at the beginning.
                iCount = memoryStream.Length
                ReDim bytes(iCount - 1)
                memoryStream.Read(bytes, 0, iCount)
                ' The bytes are decoded as UTF-8, matching the StreamWriter in EncryptString, so
                ' bytes 97, 98 and 99 give "abc".
                sDecrypted = System.Text.Encoding.UTF8.GetString(bytes, 0, iCount)
                Return sDecrypted
            Finally
                '*
                '* Make sure we drop the crypto stream
                '*
                cryptoStream.Close()
            End Try
        Finally
            '*
            '* Drop this also.
            '*
            memoryStream.Close()
        End Try

    End Function
    ''' <summary>
    ''' Writes a minimal document: an XML declaration and an empty settings root, the element that
    ''' the add and delete methods look under. It overwrites any file at that path, so callers use
    ''' it only after File.Exists returns False; they ignore its Boolean result.
    ''' </summary>
    Private Function CreateSettingsFile(ByVal sConfigFile As String) As Boolean
        '* Create the config file if it doesn't exist
        '*
        Dim sw As System.IO.StreamWriter
        Dim sXmlString As String = "<?xml version=""1.0"" encoding=""utf-8"" ?>"

        sXmlString = sXmlString & Environment.NewLine & "<settings>"
        sXmlString = sXmlString & Environment.NewLine & "</settings>"
        ' StreamWriter opened on a path creates or truncates the file and writes UTF-8, matching
        ' the encoding named in the declaration.
        sw = New System.IO.StreamWriter(sConfigFile)
        sw.Write(sXmlString)
        ' Closing flushes the text and releases the file, so the XmlDocument.Load that follows in
        ' each caller can open it.
        sw.Close()
    End Function
End Class
