''' <summary>
''' Task editor for a task that opens the web address in ProgramPath.
''' </summary>
Public Class frmTaskWebBrowse
    Inherits frmTaskFields

    Public Sub New()
        MyBase.New("Web Browse", "WebBrowse")
        AddColumn("Web Address", New TextBox, "ProgramPath")
    End Sub
End Class
