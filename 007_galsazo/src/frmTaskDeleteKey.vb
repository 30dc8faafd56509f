''' <summary>
''' Task editor for a task that deletes the registry key in ProgramPath.
''' </summary>
Public Class frmTaskDeleteKey
    Inherits frmTaskFields

    Public Sub New()
        MyBase.New("Delete Registry Key", "RegistryDeleteKey")
        AddColumn("Registry Key", New TextBox, "ProgramPath")
    End Sub
End Class
