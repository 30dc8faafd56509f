''' <summary>
''' Reads, writes and deletes registry values of another machine (the remote installation that the
''' editor administers) through RegistryKey.OpenRemoteBaseKey.
''' </summary>
Namespace Global.RemoteRegistry

    Public Enum HKEYs
        HKEY_CURRENT_USER = Microsoft.Win32.RegistryHive.CurrentUser
        HKEY_LOCAL_MACHINE = Microsoft.Win32.RegistryHive.LocalMachine
    End Enum

    Public Class clsRegistry

        ''' <summary>
        ''' Nothing when the value is missing or the remote registry can't be reached (Mono has no
        ''' remote registry); the callers report a failed read as such.
        ''' </summary>
        Public Function GetValue(ByVal hKey As HKEYs, ByVal sKey As String, ByVal sName As String, ByVal sPC As String) As Object
            Try
                Using oBase As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(hKey, sPC)
                    Using oKey As Microsoft.Win32.RegistryKey = oBase.OpenSubKey(sKey)
                        If oKey Is Nothing Then Return Nothing

                        Return oKey.GetValue(sName)
                    End Using
                End Using
            Catch ex As Exception
                Return Nothing
            End Try
        End Function

        Public Sub SetValue(ByVal hKey As HKEYs, ByVal sKey As String, ByVal sName As String, ByVal oValue As Object, ByVal sPC As String)
            Using oBase As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(hKey, sPC)
                Using oKey As Microsoft.Win32.RegistryKey = oBase.CreateSubKey(sKey)
                    oKey.SetValue(sName, oValue)
                End Using
            End Using
        End Sub

        Public Sub DeleteValueReg(ByVal hKey As HKEYs, ByVal sKey As String, ByVal sName As String, ByVal sPC As String)
            Using oBase As Microsoft.Win32.RegistryKey = Microsoft.Win32.RegistryKey.OpenRemoteBaseKey(hKey, sPC)
                Using oKey As Microsoft.Win32.RegistryKey = oBase.OpenSubKey(sKey, True)
                    If oKey IsNot Nothing Then oKey.DeleteValue(sName, False)
                End Using
            End Using
        End Sub
    End Class
End Namespace
