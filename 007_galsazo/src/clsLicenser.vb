''' <summary>
''' Encodes a customer ID and an eight-digit start date into a hexadecimal key tied to a name and
''' company, and decodes and verifies such keys. CreateLicense joins the ID and date into one Int64,
''' multiplies it by the absolute value of (length of name+company minus twice its vowel count) and
''' returns the Hex text. GetLicenseInfo reverses this: it parses the hex, divides by the same
''' multiplier and splits off the last eight digits. CheckLicense decodes the key, compares the
''' customer ID, then re-encodes and requires the same key text.
''' </summary>
Public Class clsLicenser
    ''' <summary>
    ''' A shared instance, so callers can use the methods without creating their own.
    ''' </summary>
    Public Shared m_licenser As New clsLicenser

    Public Function CheckLicense(ByVal license As String, _
    ByVal firstName As String, ByVal lastName As String, _
    ByVal company As String, ByVal custID As String) As Boolean
        Dim licenseInfo As String
        Dim infoCustID As String
        Dim infoStartDate As String

        Try
            license = license.Replace("-", "")

            licenseInfo = GetLicenseInfo(license, firstName & lastName, company)
            infoStartDate = licenseInfo.Split(",")(1).Trim
            infoCustID = licenseInfo.Split(",")(0).Trim

            ' The re-encode check below catches keys that decode cleanly but were not produced
            ' from these inputs. This matters because the division in GetLicenseInfo rounds a
            ' remainder instead of failing.
            If infoCustID <> custID Then Return False
            If CreateLicense(firstName & lastName, company, _
                custID, infoStartDate) <> license Then Return False

            Return True

        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function CreateLicense(ByVal fullName As String, _
        ByVal companyName As String, ByVal custID As String, _
        ByVal startDate As String) As String

        Try
            Dim licenseInfo As String
            Dim temp As String
            Dim calculatedNumber As Int64
            Dim nameCompanyStr As String
            Dim vowels As Integer
            Dim multiplier As Integer

            'Date is in YYYYMMDD format
            temp = custID & startDate
            temp = temp.Trim
            calculatedNumber = Convert.ToInt64(temp)


            nameCompanyStr = fullName & companyName
            vowels = HowManyVowels(nameCompanyStr)
            ' Example: "BobSmith" + "Acme" has 12 characters and 4 vowels (o, i, a, e), giving 12
            ' - 4 - 4 = 4. A text with exactly twice as many characters as vowels gives 0, so the
            ' key becomes "0".
            multiplier = nameCompanyStr.Length - vowels - vowels

            If multiplier < 0 Then
                multiplier *= -1
            End If

            calculatedNumber *= multiplier

            'Create the key
            licenseInfo = Hex(calculatedNumber)

            'Return the info
            Return licenseInfo

        Catch ex As Exception
            Return "XXX"
        End Try
    End Function

    Public Function GetLicenseInfo(ByVal license As String, _
            ByVal fullName As String, ByVal companyName As String) As String

        Try
            Dim licenseInfo As String
            Dim temp As String
            Dim multiplier As Integer
            Dim totalLength As Integer
            Dim startDate As String
            Dim vowels As Integer
            Dim nameCompanyStr As String
            Dim calculatedNumber As Int64

            license = license.Replace("-", "")

            nameCompanyStr = fullName & companyName
            vowels = HowManyVowels(nameCompanyStr)
            multiplier = nameCompanyStr.Length - vowels - vowels

            If multiplier < 0 Then
                multiplier *= -1
            End If

            calculatedNumber = Convert.ToInt64(license, 16)
            ' With Int64 operands, / divides as Double and the result is converted back to Int64.
            ' A zero multiplier therefore makes the conversion fail, and the catch returns " , ".
            calculatedNumber /= multiplier

            'Date is in YYYYMMDD format
            temp = Convert.ToString(calculatedNumber)
            ' Everything before the final eight digits is the customer ID; for a quotient of
            ' 4512345678 that gives "45" and "12345678". A quotient with fewer than eight digits
            ' makes Substring throw.
            licenseInfo = temp.Substring(0, temp.Length - 8)
            startDate = temp.Substring(licenseInfo.Length, 8)

            Return licenseInfo & "," & startDate

        Catch ex As Exception
            Return " , "
        End Try
    End Function


    ''' <summary>
    ''' Counts a, e, i, o and u case-insensitively. Y and accented letters are not counted.
    ''' </summary>
    Public Function HowManyVowels(ByVal sIn As String)
        Dim sIndex(4) As String
        Dim iVowels As Integer
        Dim temp As String

        sIndex(0) = "a"
        sIndex(1) = "e"
        sIndex(2) = "i"
        sIndex(3) = "o"
        sIndex(4) = "u"

        Dim i As Integer

        sIn = sIn.ToLower

        For i = 0 To sIn.Length - 1
            temp = sIn(i)
            If Array.IndexOf(sIndex, temp) > -1 Then
                iVowels += 1
            End If
        Next

        Return iVowels

    End Function
End Class
