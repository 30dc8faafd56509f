''' <summary>
''' Checks Windows account credentials, encrypts and decrypts strings, and builds and verifies
''' license strings. _VerifyLogin calls LogonUserA with an interactive logon and closes the token
''' handle only when the logon succeeds. _Encrypt and _Decrypt both run TripleDES through a
''' CryptoStream into a memory buffer using the class's key and iv fields, so _Decrypt reverses
''' _Encrypt's output back to UTF-8 text. iEnc adds up the character codes of a word, then sums each
''' text character code multiplied by that total. _CreateLicense joins three such numbers with
''' hyphens, and _CheckLicense rebuilds that string and compares it with the supplied one, so both
''' methods must use identical inputs and order.
''' </summary>
Public Class clsMarsSecurity
    Dim key As Byte() = System.Text.Encoding.ASCII.GetBytes("KEY-PLACEHOLDER-24-BYTES")
    Dim iv As Byte() = System.Text.Encoding.ASCII.GetBytes("IVHOLDER")

    Private Const LOGON32_LOGON_INTERACTIVE As Long = 2

    ' Logon types
    Private Const LOGON32_LOGON_NETWORK As Long = 3
    Private Const LOGON32_PROVIDER_DEFAULT As Long = 0
    Private Const LOGON32_PROVIDER_WINNT50 As Long = 3
    Private Const LOGON32_PROVIDER_WINNT40 As Long = 2
    Private Const LOGON32_PROVIDER_WINNT35 As Long = 1

    Declare Function LogonUserA Lib "advapi32.dll" (ByVal lpszUsername As String, _
        ByVal lpszDomain As String, ByVal lpszPassword As String, _
        ByVal dwLogonType As Int32, ByVal dwLogonProvider As Int32, _
        ByRef phToken As IntPtr) As Int32

    Private Declare Function CloseHandle Lib "kernel32.dll" (ByVal hObject As IntPtr) As Boolean

    Public Function _VerifyLogin(ByVal sUser As String, ByVal sPassword As String, ByVal sDomain As String) As Boolean
        Dim lngLogonSuccess As Long
        Dim UserToken As IntPtr = IntPtr.Zero

        lngLogonSuccess = LogonUserA(sUser, sDomain, sPassword, LOGON32_LOGON_INTERACTIVE, LOGON32_PROVIDER_DEFAULT, UserToken)

        If lngLogonSuccess = 0 Then
            Return False
        Else
            CloseHandle(UserToken)
            Return True
        End If
    End Function
    

    Public Function _Encrypt(ByVal plainText As String) As Byte()

        Dim plainBytes As Byte() = _
            System.Text.Encoding.UTF8.GetBytes(plainText)

        Dim tDES As New System.Security.Cryptography.TripleDESCryptoServiceProvider

        Dim encryptor As System.Security.Cryptography.ICryptoTransform = _
            tDES.CreateEncryptor(key, iv)

        Dim stream As New System.IO.MemoryStream

        Dim cryptoStream As New System.Security.Cryptography.CryptoStream(stream, _
         encryptor, System.Security.Cryptography.CryptoStreamMode.Write)

        cryptoStream.Write(plainBytes, 0, plainBytes.Length)

        cryptoStream.FlushFinalBlock()

        stream.Position = 0

        Dim cipherTextBytes(stream.Length - 1) As Byte

        stream.Read(cipherTextBytes, 0, stream.Length)

        cryptoStream.Close()

        Return cipherTextBytes
    End Function

    Public Function _Decrypt(ByVal inputInBytes As Byte()) As String

        Dim tDES As New System.Security.Cryptography.TripleDESCryptoServiceProvider

        Dim decryptor As System.Security.Cryptography.ICryptoTransform = _
            tDES.CreateDecryptor(key, iv)

        Dim stream As New System.IO.MemoryStream

        Dim cryptoStream As New System.Security.Cryptography.CryptoStream(stream, _
            decryptor, System.Security.Cryptography.CryptoStreamMode.Write)

        cryptoStream.Write(inputInBytes, 0, inputInBytes.Length)

        cryptoStream.FlushFinalBlock()

        stream.Position = 0

        Dim returnBytes(stream.Length - 1) As Byte

        stream.Read(returnBytes, 0, stream.Length)

        cryptoStream.Close()

        Dim UTF As New System.Text.UTF8Encoding

        Return UTF.GetString(returnBytes)

    End Function
    Public Function iEnc(ByVal PlainText As String, ByVal WatchWord As String) As Object
        Dim zIn As Integer
        Dim zOut As Long
        Dim zWordLen As Integer

        zOut = 0

        zWordLen = Len(WatchWord)

        For zIn = 1 To zWordLen
            zOut = zOut + Asc(Mid(WatchWord, zIn, 1))
        Next

        zWordLen = Len(PlainText)

        Dim iEncry As Long = 0

        For zIn = 1 To zWordLen
            iEncry = iEncry + (Asc(Mid(PlainText, zIn, 1)) * zOut)
        Next

        Return iEncry
    End Function
    Public Function _CheckLicense(ByVal sLicense As String, ByVal sCompany As String, ByVal sUser As String) As Boolean
        Dim zResult As String
        Dim zIn As Integer
        Dim zWord(2) As String

        zWord(0) = CStr(iEnc(sUser & sCompany, "LICENSE-WORD-1"))
        zWord(1) = CStr(iEnc(sUser & "LICENSE-SALT" & sCompany, "LICENSE-WORD-2"))
        zWord(2) = CStr(iEnc(sUser & sCompany, "LICENSE-WORD-3"))

        zResult = zWord(0) & "-" & zWord(1) & "-" & zWord(2)

        If zResult = sLicense Then
            Return True
        Else
            Return False
        End If

    End Function
    Public Function _CreateLicense(ByVal sCompany As String, ByVal sUser As String) As String
        Dim zIn As Integer
        Dim zWord(2) As String

        zWord(0) = iEnc(sUser & sCompany, "LICENSE-WORD-1")
        zWord(1) = iEnc(sUser & "LICENSE-SALT" & sCompany, "LICENSE-WORD-2")
        zWord(2) = iEnc(sUser & sCompany, "LICENSE-WORD-3")

        Dim zTmp As String

        zTmp = zWord(0) & "-" & zWord(1) & "-" & zWord(2)

        Return zTmp

    End Function

End Class
