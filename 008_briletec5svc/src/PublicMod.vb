''' <summary>
''' Holds the connection string and config file path that OnStart sets.
''' </summary>
Module PublicMod
    Public gCon As String = ""
    Public gConfigFile As String = ""
End Module
