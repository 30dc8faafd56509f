Public Class ShutDown

    ''' <summary>
    ''' Takes SessionEndingEventArgs, raised when a logoff or shutdown starts, and sets the shared
    ''' frmMain.m_ShutDown flag.
    ''' </summary>
    Public Shared Sub OnShuttingdown( _
    ByVal sender As Object, _
    ByVal e As Microsoft.Win32.SessionEndingEventArgs)
        ' Do whatever you want to do before your 
        ' application is shutting down.
        frmMain.m_ShutDown = True

    End Sub
    ''' <summary>
    ''' Sets the same flag again with SessionEndedEventArgs, after the session has ended.
    ''' </summary>
    Public Shared Sub OnShutdown( _
    ByVal sender As Object, _
    ByVal e As Microsoft.Win32.SessionEndedEventArgs)
        ' Do whatever you want to do before your 
        ' application is shut down.
        frmMain.m_ShutDown = True

    End Sub

End Class
