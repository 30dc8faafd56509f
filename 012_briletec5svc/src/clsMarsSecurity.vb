Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports System.Data.OleDb
Imports System.Runtime.InteropServices
Public Class clsMarsSecurity
    '//security functions

    Public Declare Function LogonUserA Lib "advapi32.dll" (ByVal lpszUsername As String, ByVal lpszDomain As String, ByVal lpszPassword As String, ByVal dwLogonType As Int32, ByVal dwLogonProvider As Int32, ByRef phToken As IntPtr) As Int32

    Private Declare Function CloseHandle Lib "kernel32.dll" (ByVal hObject As IntPtr) As Boolean

    Const LOGON32_LOGON_INTERACTIVE As Long = 2
    Const LOGON32_LOGON_NETWORK As Long = 3
    Const LOGON32_PROVIDER_DEFAULT As Long = 0

    Const LOGON32_PROVIDER_WINNT50 As Long = 3
    Const LOGON32_PROVIDER_WINNT40 As Long = 2
    Const LOGON32_PROVIDER_WINNT35 As Long = 1

    Public Function _VerifyLogin(ByVal sUser As String, ByVal sPassword As String, ByVal sDomain As String) As Boolean
        Dim lReturn As Long
        Dim lToken As IntPtr = IntPtr.Zero

        lReturn = LogonUserA(sUser, sDomain, sPassword, LOGON32_LOGON_INTERACTIVE, _
                            LOGON32_PROVIDER_DEFAULT, lToken)

        If lReturn = 0 Then
            Return False
        Else
            CloseHandle(lToken)
            Return True
        End If
    End Function

    ' Placeholder key and IV: supply the deployment's own values.
    Private key As Byte() = {101, 102, 103, 104, 105, 106, 107, 108, 109, 110, 111, 112, 113, 114, 115, 116, 117, 118, 119, 120, 121, 122, 123, 124}
    Private iv As Byte() = {1, 2, 3, 4, 5, 6, 7, 8}

    Public Function _Encrypt(ByVal plainText As String) As Byte()
        ' Convert text to stream of bytes
        Dim inputInBytes As Byte()
        Dim MyUtf8Data = New UTF8Encoding()
        inputInBytes = MyUtf8Data.GetBytes(plainText)

        ' Create a des encryptor from the key and IV.
        Dim des As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider
        Dim desEncrypt As ICryptoTransform = des.CreateEncryptor(key, iv)

        'Create a memory stream to hold the output bytes.
        Dim outMemStream As MemoryStream = New MemoryStream()

        'Create a CryptoStream through which we are going to be pumping our data.
        Dim encStream As CryptoStream = New CryptoStream(outMemStream, desEncrypt, CryptoStreamMode.Write)
        Try

        'Use the crypto stream to write the byte array to the stream.
        encStream.Write(inputInBytes, 0, inputInBytes.Length)

        'Flush the crypto stream. Flushing ensures that the crypto buffer
        'is written out to the destination stream.

        encStream.FlushFinalBlock()

        'Reset the file pointer of the memory stream. Doesn't affect the crypto
        'stream.
        outMemStream.Position = 0

        ' Read the encrypted message from memory and put it into the output
        ' byte array.
        Dim encrypted(CType(outMemStream.Length - 1, Integer)) As Byte
        outMemStream.Read(encrypted, 0, CType(outMemStream.Length, Integer))

        ' Close the memory and crypto streams.
        encStream.Close()

        Return encrypted
        Finally
            encStream.Dispose()
            desEncrypt.Dispose()
            des.Clear()
        End Try
    End Function

    Public Function _Decrypt(ByVal inputInBytes As Byte()) As String
        Dim idd = New UTF8Encoding()

        ' Create a des decryptor from the key and IV.
        Dim des As TripleDESCryptoServiceProvider = New TripleDESCryptoServiceProvider
        Dim desDecrypt As ICryptoTransform = des.CreateDecryptor(key, iv)

        'Create a memory stream to hold the output bytes.
        Dim outMemStream As MemoryStream = New MemoryStream()

        'Create a CryptoStream through which we are going to be pumping our data.
        Dim encStream As CryptoStream = New CryptoStream(outMemStream, desDecrypt, CryptoStreamMode.Write)
        Try

        'Use the crypto stream to write the byte array to the stream.
        encStream.Write(inputInBytes, 0, inputInBytes.Length)

        'Flush the crypto stream. Flushing ensures that the crypto buffer
        'is written out to the destination stream.

        encStream.FlushFinalBlock()

        'Reset the file pointer of the memory stream. Doesn't affect the crypto
        'stream.
        outMemStream.Position = 0

        ' Read the decrypted message from memory and put it into the output
        ' byte array.
        Dim decrypted(CType(outMemStream.Length - 1, Integer)) As Byte
        outMemStream.Read(decrypted, 0, CType(outMemStream.Length, Integer))

        ' Close the memory and crypto streams.
        encStream.Close()

        Dim MyUtf8Data As New UTF8Encoding()
        Return MyUtf8Data.GetString(decrypted)
        Finally
            encStream.Dispose()
            desDecrypt.Dispose()
            des.Clear()
        End Try
    End Function

    Public Function iEnc(ByVal PlainText As String, ByVal WatchWord As String) As Object
        Dim i As Int32
        Dim intLenPlain As Int32
        Dim EncSum As Long
        Dim intKeySum As Long
        intLenPlain = Len(WatchWord)
        For i = 1 To intLenPlain
            intKeySum = intKeySum + Asc(Mid(WatchWord, i, 1))
        Next

        For i = 1 To Len(PlainText)
            EncSum = EncSum + (Asc(Mid(PlainText, i, 1)) * intKeySum)
        Next
        iEnc = EncSum
    End Function

    Public Function _CheckLicense(ByVal sLicense As String, ByVal sCompany As String, ByVal sUser As String) As Boolean
        Dim sPlain As String
        Dim sDone(2) As String

        sDone(0) = iEnc(sUser & sCompany, "LICENSE_SALT_1")
        sDone(1) = iEnc(sUser & "LICENSE_SALT_2" & sCompany, "LICENSE_SALT_3")
        sDone(2) = iEnc(sUser & sCompany, "LICENSE_SALT_4")

        sPlain = sDone(0) & "-" & sDone(1) & "-" & sDone(2)

        If sPlain = sLicense Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function _CreateLicense(ByVal sCompany As String, ByVal sUser As String) As String
        Dim sPlain As String
        Dim sDone(2) As String

        sDone(0) = iEnc(sUser & sCompany, "LICENSE_SALT_1")
        sDone(1) = iEnc(sUser & "LICENSE_SALT_2" & sCompany, "LICENSE_SALT_3")
        sDone(2) = iEnc(sUser & sCompany, "LICENSE_SALT_4")

        sPlain = sDone(0) & "-" & sDone(1) & "-" & sDone(2)

        Return sPlain

    End Function
End Class
