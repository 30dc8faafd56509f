Partial Public Class clsMarsReport

    ''' <summary>
    ''' Keeps per-job report state and, when built, starts the report engine only if none exists
    ''' yet, sending any startup failure to the shared error handler instead of throwing.
    ''' </summary>
    Dim sTempPath As String = m_OutputFolder
    Dim sKeyParameter As String = ""
    Public sKeyValue As String = ""
    Dim HTMLPath As String = ""
    Public sDynamicError As String = ""

    Dim EmbedPath As String = ""
    Dim IsDynamicSchedule As Boolean = False

    Dim DynamicCancelled As Boolean = False

    Sub New()
        Try
            ' Creation is skipped whenever oApp already holds an engine, so jobs built after
            ' it is set reuse that engine.
            If oApp Is Nothing Then _CreateCrystal()
        Catch ex As Exception
            ' The exception is logged rather than rethrown, so construction still completes
            ' and the job object exists even when the engine could not be started.
            _ErrorHandle(ex.Message, Err.Number, System.Reflection.MethodInfo.GetCurrentMethod.Name, 0, "", False)
        End Try

    End Sub

    ''' <summary>
    ''' Delegate signature for a Boolean-returning SMTP send, carrying recipients, attachments,
    ''' format options and a prebuilt EmailMessage.
    ''' </summary>
    Private Delegate Function SendSMTP_A _
                (ByVal Addresses As String, ByVal Subject As String, ByVal Body As String, _
                 ByVal SendType As String, ByVal Attach As String, ByVal Numattach As Integer, _
                 ByVal Extras As String, ByVal SendCC As String, ByVal SendBCC As String, _
                 ByVal sName As String, ByVal InBody As Boolean, ByVal sFormat As String, _
                  ByVal LogFailure As Boolean, _
                  ByVal IncludeAttach As Boolean, _
                 ByVal MailFormat As String, _
                  ByVal SMTPName As String, ByVal sEmbedFile As String, _
                 ByVal SenderAddress As String, ByVal SenderName As String, _
                ByVal customMsg As Quiksoft.EasyMail.SMTP.EmailMessage) As Boolean

End Class
