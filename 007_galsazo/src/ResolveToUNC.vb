''' <summary>
''' Finds the UNC name of a local path: the path under a folder this machine shares
''' (Win32_Share) becomes \\machine\share\rest. A path under no share comes back as it is.
''' </summary>
Namespace Global.ResolveToUNC

    Public Class clsUNCName

        Public Function GetUncName(ByVal sPath As String) As String
            Dim sBest As String = ""
            Dim sName As String = ""

            Try
                Using oSearch As New System.Management.ManagementObjectSearcher("SELECT Name, Path FROM Win32_Share WHERE Type = 0")
                    For Each oShare As System.Management.ManagementObject In oSearch.Get()
                        Dim sSharePath As String = Convert.ToString(oShare("Path")).TrimEnd("\"c)

                        If sSharePath.Length > sBest.Length AndAlso _
                        (String.Compare(sPath, sSharePath, True) = 0 OrElse sPath.StartsWith(sSharePath & "\", StringComparison.OrdinalIgnoreCase)) Then
                            sBest = sSharePath
                            sName = Convert.ToString(oShare("Name"))
                        End If
                    Next
                End Using
            Catch
            End Try

            If sBest.Length = 0 Then Return sPath

            Return "\\" & Environment.MachineName & "\" & sName & sPath.Substring(sBest.Length)
        End Function
    End Class
End Namespace
