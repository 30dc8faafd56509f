Namespace My.Resources

    ''' <summary>
    ''' The project's resources (Resources.resx): strip is the header panel's background art.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("ServiceMonitor.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property strip() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("strip"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
