''' <summary>
''' Global connection string and configuration file path, both starting empty.
''' </summary>
Module PublicMod
    Public gCon As String = ""
    Public gConfigFile As String = ""
End Module
