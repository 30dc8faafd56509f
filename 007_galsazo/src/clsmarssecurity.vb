' Checks credentials and licences and provides reversible encryption for the application. Windows
' logins go through LogonUserA, and application users are checked against BRILETECUsers. A
' successful check stores the user's role in the global gRole, which _HasGroupAccess later reads
' to grant or refuse features. _Encrypt and _Decrypt are a TripleDES round trip over UTF-8 text
' using the key and iv fields. Licence keys are built from iEnc checksums, and
' _EncryptDBValuesOnce rewrites stored report passwords once per machine behind a registry flag.
Imports System.Security.Cryptography
Imports System.IO
Imports System.Text
Imports System.Reflection

Public Class clsMarsSecurity
    ''' <summary>
    ''' Key shared by _Encrypt and _Decrypt. TripleDES accepts only 16- or 24-byte keys, so the
    ''' ASCII text must keep such a length, and changing it leaves earlier ciphertext undecryptable.
    ''' </summary>
    Private key() As Byte = Encoding.ASCII.GetBytes("PLACEHOLDER-KEY-24-BYTES")

    '// Initialization Vector for the DES encryption routine
    Private iv() As Byte = {65, 110, 68, 26, 69, 178, 200, 219}

    Private Const LOGON32_LOGON_INTERACTIVE As Long = 2
    Private Const LOGON32_LOGON_NETWORK As Long = 3

    Private Const LOGON32_PROVIDER_DEFAULT As Long = 0
    Private Const LOGON32_PROVIDER_WINNT50 As Long = 3
    Private Const LOGON32_PROVIDER_WINNT40 As Long = 2
    Private Const LOGON32_PROVIDER_WINNT35 As Long = 1

    Private oUI As clsMarsUI = New clsMarsUI

    ''' <summary>
    ''' Win32 LogonUserA returns nonzero on success and writes a token handle into phToken, which
    ''' the caller must release with CloseHandle.
    ''' </summary>
    Public Declare Function LogonUserA Lib "advapi32.dll" ( _
       ByVal lpszUsername As String, _
       ByVal lpszDomain As String, _
       ByVal lpszPassword As String, _
       ByVal dwLogonType As Integer, _
       ByVal dwLogonProvider As Integer, _
       ByRef phToken As IntPtr) As Integer

    Private Declare Function CloseHandle Lib "kernel32.dll" (ByVal hObject As IntPtr) As Boolean

    Public Function _VerifyLogin(ByVal sUser As String, ByVal sPassword As String, ByVal sDomain As String) As Boolean

        Dim j As Long
        Dim UserTokenHandle As IntPtr = IntPtr.Zero
        j = LogonUserA(sUser, sDomain, sPassword, LOGON32_LOGON_INTERACTIVE, LOGON32_PROVIDER_DEFAULT, UserTokenHandle)

        If j = 0 Then
            Return False
        Else
            ' Only the success of the interactive logon matters here, so the token is closed at
            ' once rather than leaking a handle on every call.
            CloseHandle(UserTokenHandle)
            Return True
        End If

    End Function


    ''' <summary>
    ''' The text is converted to UTF-8 and pushed through a TripleDES encryptor (CBC with PKCS7
    ''' padding by library default) into a memory stream. The output length is the byte count
    ''' rounded up to a multiple of 8: 5 bytes give 8, and 8 bytes give 16. An exception is
    ''' swallowed and the function returns Nothing.
    ''' </summary>
    Public Function _Encrypt(ByVal plainText As String) As Byte()

        Try
            Dim plainByte() As Byte
            Dim cryptoTransform As ICryptoTransform
            Dim cryptoStream As CryptoStream
            Dim memStream As MemoryStream
            Dim outputBytes() As Byte
            Dim tripleDES As TripleDESCryptoServiceProvider


            Dim byteConverter As System.Text.UTF8Encoding
            byteConverter = New System.Text.UTF8Encoding

            'Convert string into byte array
            plainByte = byteConverter.GetBytes(plainText)

            'Instantiate TripleDES object and using same (outer) key and IV
            tripleDES = New TripleDESCryptoServiceProvider()
            cryptoTransform = tripleDES.CreateEncryptor(key, iv)

            'Instantiate Memory and Cryptography objects
            memStream = New MemoryStream()
            cryptoStream = _
               New CryptoStream(memStream, cryptoTransform, CryptoStreamMode.Write)
            'Encrypt the byte array and write the encrypted data to 
            'the memory stream

            Dim cipherTextLength As Integer

            cryptoStream.Write(plainByte, 0, plainByte.Length)
            ' FlushFinalBlock writes the padded last block; reading the stream before it would
            ' miss up to 8 bytes.
            cryptoStream.FlushFinalBlock()


            'Reset the stream and write encrypted data to the newly 
            'initialized output byte array

            Dim cipherText() As Byte
            ' Rewinds so the read starts at the first ciphertext byte, into an array sized from
            ' the stream length.
            memStream.Position = 0
            ReDim outputBytes(memStream.Length - 1)
            memStream.Read( _
               outputBytes, _
               0, _
               memStream.Length _
            )

            'End the encryption process
            cryptoStream.Close()

            'save the encrypted byte array
            cipherText = outputBytes

            Return outputBytes

        Catch
        End Try

    End Function

    ''' <summary>
    ''' Reverses _Encrypt with the same key, iv and UTF-8 encoding. Input that is Nothing, is not a
    ''' whole number of 8-byte blocks or has bad padding throws, which becomes String.Empty, the
    ''' same result as an encrypted empty string.
    ''' </summary>
    Public Function _Decrypt(ByVal inputInBytes As Byte()) As String

        Try
            Dim cryptoTransform As ICryptoTransform
            Dim cryptoStream As CryptoStream
            Dim memStream As MemoryStream
            Dim plainByte() As Byte
            Dim tripleDES As TripleDESCryptoServiceProvider


            Dim byteConverter As System.Text.UTF8Encoding
            byteConverter = New System.Text.UTF8Encoding

            'Instantiate TripleDES object and using same (outer) key and IV
            tripleDES = New TripleDESCryptoServiceProvider()
            cryptoTransform = tripleDES.CreateDecryptor(key, iv)
            'Instantiate Memory and Cryptography objects
            memStream = New MemoryStream()
            cryptoStream = _
               New CryptoStream(memStream, cryptoTransform, CryptoStreamMode.Write)

            'Decrypt the byte array and write the decrypted data to 
            'the memory stream

            cryptoStream.Write(inputInBytes, 0, inputInBytes.Length)
            cryptoStream.FlushFinalBlock()

            'Reset the stream and write decrypted data to the newly 
            'initialized byte array
            Dim intDecryptByte() As Byte
            Dim plainText As String
            memStream.Position = 0
            ReDim plainByte(memStream.Length - 1)
            memStream.Read( _
               plainByte, _
               0, _
               memStream.Length _
            )

            'End the decryption process
            cryptoStream.Close()

            'Return the decrypted byte aray as a string equivalent 
            Dim plainTextEncoding As UTF8Encoding = New UTF8Encoding()
            plainText = plainTextEncoding.GetString(plainByte)

            Return plainText

        Catch
            Return String.Empty

        End Try
    End Function

    ''' <summary>
    ''' Decrypts the stored password for the user ID with MarsCommon.Decrypt and a fixed key string,
    ''' then compares it to the supplied one. gRole is set only on a match; an unknown user, a
    ''' Nothing recordset or a mismatch returns False.
    ''' </summary>
    Public Function _ValidatePassword(ByVal sUserID As String, ByVal sPassword As String) As Boolean

        Dim oData As New clsMarsData
        Dim SQL As String
        Dim oRs As ADODB.Recordset
        Dim oSQL As New clsMarsSecurity
        Dim retValue As String
        Dim encryptedText As String
        'validate the given password

        SQL = "SELECT Password, UserRole FROM BRILETECUsers WHERE UserID = '" & _
        MarsCommon.SQLPrepare(sUserID) & "'"

        oRs = clsMarsData.GetData(SQL)

        Try
        With oRs
            If oRs Is Nothing = False AndAlso oRs.EOF = False Then
                retValue = MarsCommon.Decrypt(MarsCommon.IsNull(.Fields(0).Value, ""), "qwer][po")

                If retValue = sPassword Then
                    gRole = .Fields(1).Value
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End With
        Finally
            ' Runs after each Return above, so an existing recordset is closed on every path.
            If oRs IsNot Nothing Then oRs.Close()
        End Try

    End Function


    ''' <summary>
    ''' SKey is the sum of WatchWord's character codes, and the result is the sum of PlainText's
    ''' codes times SKey. Example: "ab" gives 97+98 = 195, and "AB" then gives 65*195 + 66*195 =
    ''' 25935. Character order does not matter, and an empty string on either side yields 0.
    ''' </summary>
    Public Function iEnc(ByVal PlainText As String, ByVal WatchWord As String)
        Dim cLen As Integer
        Dim Num As Long
        Dim SKey As Long
        Dim x As Integer

        cLen = Len(WatchWord)

        '  "Scale" WatchWord
        For x = 1 To cLen
            SKey = SKey + Asc(Mid$(WatchWord, x, 1))
        Next x

        cLen = Len(PlainText)

        For x = 1 To cLen
            Num = Num + (Asc(Mid$(PlainText, x, 1)) * SKey)
        Next x

        iEnc = Num

    End Function


    ''' <summary>
    ''' Rebuilds the key exactly as _CreateLicense does and compares the text. Because user and
    ''' company are concatenated, a different split of the same characters gives the same key.
    ''' </summary>
    Public Function _CheckLicense(ByVal sLicense As String, ByVal sCompany As String, ByVal sUser As String) As Boolean
        'check for the  a registery to put the license in.

        Dim i As Integer
        Dim sKey As String = ""
        Dim sSub(2) As String

        ' Each part is the iEnc Long as decimal text, and parts are joined as part0-part1-part2.
        ' The parts differ by watch word, and the second part also has fixed text between user and
        ' company.
        sSub(0) = iEnc(sUser & sCompany, "mchungula")
        sSub(1) = iEnc(sUser & "blantyre" & sCompany, "chookoo")
        sSub(2) = iEnc(sUser & sCompany, "tanika")


        sKey = sSub(0) & "-" & sSub(1) & "-" & sSub(2)

        If sKey = sLicense Then
            Return True
        Else
            Return False
        End If
    End Function


    Public Function _CreateLicense(ByVal sCompany As String, ByVal sUser As String) As String
        Dim i As Integer
        Dim sKey As String
        Dim sSub(2) As String

        sSub(0) = iEnc(sUser & sCompany, "mchungula")
        sSub(1) = iEnc(sUser & "blantyre" & sCompany, "chookoo")
        sSub(2) = iEnc(sUser & sCompany, "tanika")

        sKey = sSub(0) & "-" & sSub(1) & "-" & sSub(2)

        Return sKey


    End Function

    ''' <summary>
    ''' Rewrites the password columns of ReportAttr, SubReportLogin, ReportOptions and
    ''' PackageOptions through MarsCommon._EncryptDBValue. NULLs become empty strings and are
    ''' encrypted too.
    ''' </summary>
    Public Sub _EncryptDBValuesOnce()

        Try

            'we encrypt values in the db to obscure clear text
            'we only wish to do this once on the machine

            Dim bIsEncrypted As Boolean

            bIsEncrypted = oUI.ReadRegistry("IProtect", 0)

            If bIsEncrypted = True Then Exit Sub

            Dim oData As New clsMarsData
            Dim oRs As ADODB.Recordset

            Dim nID As Integer
            Dim sVal As String
            Dim SQL As String

            'private passwords
            oRs = clsMarsData.GetData("SELECT * FROM ReportAttr")

            Do While oRs.EOF = False

                nID = oRs("reportid").Value

                sVal = IsNull(oRs("rptpassword").Value, "")


                SQL = "UPDATE ReportAttr SET RptPassword ='" & _
                MarsCommon.SQLPrepare(MarsCommon._EncryptDBValue(sVal)) & _
                "' WHERE ReportID =" & nID

                'save
                clsMarsData.WriteData(SQL)

                oRs.MoveNext()

            Loop

            oRs.Close()

            oRs = clsMarsData.GetData("SELECT * FROM SubReportLogin")

            Do While oRs.EOF = False

                nID = oRs("subloginid").Value

                sVal = IsNull(oRs("rptpassword").Value, "")


                SQL = "UPDATE SubReportLogin SET RptPassword ='" & _
                MarsCommon.SQLPrepare(MarsCommon._EncryptDBValue(sVal)) & _
                "' WHERE SubLoginID =" & nID

                'save
                clsMarsData.WriteData(SQL)

                oRs.MoveNext()

            Loop

            oRs.Close()

            'output passwords
            oRs = clsMarsData.GetData("SELECT * FROM ReportOptions")

            Do While oRs.EOF = False

                nID = oRs("optionid").Value

                Dim sPDFPwd As String
                Dim sUserPwd As String

                sPDFPwd = IsNull(oRs("pdfpassword").Value, "")
                sUserPwd = IsNull(oRs("userpassword").Value, "")

                SQL = "UPDATE ReportOptions SET PDFPassword='" & _
                MarsCommon.SQLPrepare(MarsCommon._EncryptDBValue(sPDFPwd)) & _
                "', UserPassword ='" & _
                MarsCommon.SQLPrepare(MarsCommon._EncryptDBValue(sUserPwd)) & _
                "' WHERE OptionID =" & nID

                clsMarsData.WriteData(SQL)

                oRs.MoveNext()
            Loop

            oRs.Close()

            oRs = clsMarsData.GetData("SELECT * FROM PackageOptions")

            Do While oRs.EOF = False

                nID = oRs("optionid").Value

                Dim sPDFPwd As String
                Dim sUserPwd As String

                sPDFPwd = IsNull(oRs("pdfpassword").Value, "")
                sUserPwd = IsNull(oRs("userpassword").Value, "")

                SQL = "UPDATE PackageOptions SET PDFPassword='" & _
                MarsCommon.SQLPrepare(MarsCommon._EncryptDBValue(sPDFPwd)) & _
                "', UserPassword ='" & _
                MarsCommon.SQLPrepare(MarsCommon._EncryptDBValue(sUserPwd)) & _
                "' WHERE OptionID =" & nID

                clsMarsData.WriteData(SQL)

                oRs.MoveNext()
            Loop

            oRs.Close()

            ' The flag is saved only after all four tables are done. An exception lands in the
            ' empty Catch with the flag unset, so the next call reprocesses every table, including
            ' those already rewritten.
            oUI.SaveRegistry("IProtect", 1)
            Exit Sub
        Catch : End Try
    End Sub


    ''' <summary>
    ''' Administrators pass without a query, and the user role is refused User Manager. Otherwise
    ''' the role needs a GroupPermissions row whose PermDesc equals the access name encrypted by
    ''' _EncryptDBValue and whose permvalue is 1458.
    ''' </summary>
    Public Shared Function _HasGroupAccess(ByVal sAccess As String) As Boolean
        Dim RetVal As Boolean
        Try
            Dim SQL As String
            Dim oRs As ADODB.Recordset

            If gRole.ToLower = "administrator" Then
                RetVal = True
                Return RetVal
            ElseIf gRole.ToLower = "user" And sAccess = "User Manager" Then
                RetVal = False
                Return RetVal
            End If

            SQL = "SELECT * FROM GroupAttr G INNER JOIN GroupPermissions P" & _
            " ON G.GroupID = P.GroupID " & _
            "WHERE G.GroupName ='" & SQLPrepare(gRole) & "' " & _
            "AND P.PermDesc = '" & SQLPrepare(_EncryptDBValue(sAccess)) & "'"

            oRs = clsMarsData.GetData(SQL)

            If oRs Is Nothing Then
                RetVal = False
            ElseIf oRs.EOF = True Then
                oRs.Close()
                RetVal = False
            Else
                'get the permission value
                If oRs("permvalue").Value = 1458 Then
                    RetVal = True
                Else
                    RetVal = False
                End If
                oRs.Close()
            End If

            Return RetVal
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace))
            RetVal = False
            Return RetVal
        Finally
            ' Shows the denial on every False result: the User Manager refusal, an empty lookup or
            ' a caught exception. The administrator path shows nothing.
            If RetVal = False Then
                MessageBox.Show("Access denied! The '" & gRole & "' group does not have rights to '" & sAccess & "'. Please contact your BRILETEC administrator.", _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End Try
    End Function

End Class
