''' <summary>
''' Turns a path on a mapped network drive into its UNC form (\\server\share\...), from the
''' drive's mapping as Windows reports it (Win32_LogicalDisk.ProviderName). A path on a drive that
''' maps nothing, or where no mapping can be read, comes back as it is.
''' </summary>
Namespace Global.GetUNC

    Public Class clsUNC

        Public Function GetUncFullPathFromMappedDrive(ByVal sPath As String) As String
            If sPath.Length < 2 OrElse sPath.Chars(1) <> ":"c Then Return sPath

            ' WQL takes no parameters: the drive goes in as a quoted literal, \ and ' escaped.
            Dim sDrive As String = sPath.Substring(0, 2).ToUpper

            Try
                Using oSearch As New System.Management.ManagementObjectSearcher("SELECT ProviderName FROM Win32_LogicalDisk WHERE DeviceID = '" & sDrive.Replace("\", "\\").Replace("'", "\'") & "'")
                    For Each oDisk As System.Management.ManagementObject In oSearch.Get()
                        Dim sShare As String = Convert.ToString(oDisk("ProviderName"))

                        If sShare.StartsWith("\\") Then Return sShare.TrimEnd("\"c) & sPath.Substring(2)
                    Next
                End Using
            Catch
            End Try

            Return sPath
        End Function
    End Class
End Namespace
