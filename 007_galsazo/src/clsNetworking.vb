''' <summary>
''' Dials a named dial-up connection through the DialUpComponent library and blocks until it ends,
''' reporting progress through oUI.BusyProgress. _DialConnection starts the dial and pumps messages
''' until the Connected or Disconnected handler sets IsDone. The Error handler records the message
''' and code that decide the return value.
''' </summary>
Public Class clsNetworking
#Region "Private variables and properties"
    Private WithEvents connection As DialUpComponent.DialUpConnection
    Private session As DialUpComponent.DialUpSession = New DialUpComponent.DialUpSessionClass()
    Private oUI As New clsMarsUI
    Private sError As String = ""
    Private nError As Integer = 0
    ''' <summary>
    ''' Set to True only by the Connected and Disconnected handlers; nothing in this class sets it
    ''' back to False.
    ''' </summary>
    Private IsDone As Boolean = False

#End Region
    Sub New()
        session.LicenseKey = "YOUR_LICENSE_KEY"

    End Sub
    Public Sub _Disconnect()
        Try
            If connection Is Nothing = False Then
                connection.HangUp()
                oUI.BusyProgress(, "Ready", True)
            End If
        Catch : End Try
    End Sub

    Public Function _DialConnection(ByVal sName As String, Optional ByVal ScheduleInfo As String = "") As Boolean
        Try
            connection = session.OpenConnection(sName)

            ' If OpenConnection returns Nothing, no dial happens and, with sError still empty, the
            ' function returns True.
            If connection Is Nothing = False Then
                AppStatus(True)
                connection.Dial()

                ' The loop keeps processing window messages with Application.DoEvents until a
                ' handler sets IsDone; there is no timeout.
                Do
                    Application.DoEvents()
                Loop Until IsDone = True

                oUI.BusyProgress(, "Ready", True)

                AppStatus(False)
            End If

            ' Any error recorded by the Error handler makes the call fail and copies its text,
            ' prefixed with ScheduleInfo, and its code into the global error fields.
            If sError.Length = 0 Then Return True

            gErrorDesc = ScheduleInfo & " " & sError
            gErrorSource = "_DialConnection"
            gErrorLine = 14
            gErrorNumber = nError

            Return False
        Catch ex As Exception
            gErrorDesc = ScheduleInfo & " " & ex.Message
            gErrorSource = System.Reflection.MethodBase.GetCurrentMethod().Name
            gErrorLine = _GetLineNumber(ex.StackTrace)
            gErrorNumber = Err.Number

            Return False
        End Try
    End Function

    Private Sub connection_Authenticating() Handles connection.Authenticating
        oUI.BusyProgress(50, "Authenticating...", False)
    End Sub

    Private Sub connection_Connected() Handles connection.Connected
        oUI.BusyProgress(50, "Connected to: " & connection.IPAddress, False)
        IsDone = True
    End Sub

    Private Sub connection_Dialing() Handles connection.Dialing
        oUI.BusyProgress(50, "Dialing " & connection.PhoneNumber & "...", False)
    End Sub

    Private Sub connection_Disconnected() Handles connection.Disconnected
        IsDone = True
    End Sub

    Private Sub connection_Error(ByVal Code As Integer, ByVal Description As String) Handles connection.Error
        sError = "Error - " & Description & " (" & Code & ")"
        nError = Code
    End Sub
End Class
