''' <summary>
''' Task editor for a task that moves the folder in ProgramPath into the folder in FileList.
''' </summary>
Public Class frmTaskFolderMove
    Inherits frmTaskFields

    Public Sub New()
        MyBase.New("Move Folder", "MoveFolder")
        AddColumn("Folder", New TextBox, "ProgramPath")
        AddColumn("Move To", New TextBox, "FileList")
    End Sub
End Class
