Imports System.IO
''' <summary>
''' Encrypts a file for one delivery destination using that destination's PGPAttr row. The encoder
''' writes to a temporary .pgp file in the same folder, which is then moved over the original name
''' or onto that name plus ".pgp". EncryptFile returns a two-element array: element 0 is the success
''' flag and element 1 is the suffix added to the name. On failure it fills the gError fields and
''' returns False.
''' </summary>
Public Class clsMarsPGP
    Public Function EncryptFile(ByVal inFile As String, ByVal nDestinationID As Integer) As Object()
        Dim result(1) As Object
        Dim oRs As ADODB.Recordset
        Dim PGP As PGPEncode.PGPEncode
        Dim sKey As String
        Dim nPGPID As String
        Dim oSecRing As String
        Dim oPubRing As String
        Dim outFile As String
        Dim sPGP As String
        Dim sResult As String
        Dim bResult As Boolean
        Dim bBinary As Boolean

        Try
10:
            PGP = New PGPEncode.PGPEncode

20:
            oRs = clsMarsData.GetData("SELECT * FROM PGPAttr WHERE DestinationID = " & nDestinationID, ADODB.CursorTypeEnum.adOpenForwardOnly)


30:
            ' The encoder writes to a freshly generated name rather than to inFile, and the result
            ' only takes inFile's place after encoding succeeds.
            outFile = GetDirectory(inFile) & clsMarsData.CreateDataID("", "") & ".pgp"


            bBinary = False

40:
            If oRs.EOF = False Then
50:
                nPGPID = oRs("pgpid").Value

60:
                sKey = oRs("keylocation").Value

                Try
61:
                    ' pgpext may be absent or null; the empty Catch then leaves bBinary False, so
                    ' no extension is added.
                    bBinary = oRs("pgpext").Value
                Catch : End Try

                If bBinary = True Then
62:
                    result(1) = ".pgp"
                Else
                    result(1) = ""
                End If

70:
                ' A value like "pub|sec" gives both ring paths directly; otherwise it is a folder,
                ' so "C:\Keys" becomes "C:\Keys\pubring.pkr" and "C:\Keys\secring.skr".
                If sKey.IndexOf("|") > -1 Then
80:
                    oPubRing = sKey.Split("|")(0)

90:
                    oSecRing = sKey.Split("|")(1)
                Else
100:
                    'make sure we put a backslash at the end
                    If sKey.EndsWith("\") = False Then sKey &= "\"

110:
                    oPubRing = sKey & "pubring.pkr"

120:
                    oSecRing = sKey & "secring.skr"
                End If

121:
                sPGP = PGP.EncodeFile(inFile, outFile, nPGPID, oPubRing, oSecRing)

122:
                ' The encoder replies "flag|message", and the flag text converts to Boolean, as in
                ' "True|Done".
                bResult = sPGP.Split("|")(0) 'result

123:
                sResult = sPGP.Split("|")(1) '(could be either a success or a failure message)

130:
                If bResult = True Then
140:
                    ' File.Move throws if the target exists, so any existing file at that name is
                    ' deleted first.
                    If IO.File.Exists(inFile & result(1)) = True Then
141:
                        IO.File.Delete(inFile & result(1))
142:
                    End If

150:
                    IO.File.Move(outFile, inFile & result(1))

151:
                    result(0) = True

160:
                    Return result
                Else
                    'the encoder reported a failure
180:
                    gErrorDesc = sResult

190:
                    gErrorNumber = -214765890

200:
                    gErrorSource = "clsMarsPGP.EncryptFile"

210:
                    gErrorLine = 9

211:
                    result(0) = False

220:
                    Return result
                End If
            Else
230:
                ' With no PGPAttr row, the file is left unencrypted and still reported as
                ' delivered successfully.
                result(0) = True

231:
                result(1) = ""

232:
                Return result
            End If

        Catch ex As Exception
            gErrorDesc = ex.Message
            gErrorSource = System.Reflection.MethodBase.GetCurrentMethod().Name
            ' Erl gives the numeric label last passed, such as 121 if EncodeFile threw.
            gErrorLine = Erl()
            gErrorNumber = Err.Number

            result(0) = False
            result(1) = ""

            Return result
        Finally
            If oRs IsNot Nothing AndAlso oRs.State = ADODB.ObjectStateEnum.adStateOpen Then oRs.Close()
        End Try
    End Function
End Class
