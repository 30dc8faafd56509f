''' <summary>
''' Task editor for a task that unzips the file in ProgramPath into the folder in FileList.
''' </summary>
Public Class frmTaskUnzip
    Inherits frmTaskFields

    Public Sub New()
        MyBase.New("Unzip File", "UnzipFile")
        AddColumn("Zip File", New TextBox, "ProgramPath")
        AddColumn("Unzip To", New TextBox, "FileList")
    End Sub
End Class
