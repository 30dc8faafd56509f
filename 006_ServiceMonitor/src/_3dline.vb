''' <summary>
''' Adds no members of its own; it takes everything from UserControl and the designer-generated
''' part.
''' </summary>
Friend Class _3dline

End Class
