Namespace Global.WizardFooter
''' <summary>
''' Its only behaviour comes from the designer-built label and line.
''' </summary>
Public Class Footer

End Class
End Namespace
