Public Class ucDSN
    Inherits System.Windows.Forms.UserControl
    Public sTemp As String = ""

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub ucDSN_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim oMars As New clsMarsData
        oMars.GetDsns(Me.cmbDSN)
    End Sub

    ''' <summary>
    ''' Returns False at once when no DSN is chosen; otherwise it is True only if an ADODB
    ''' connection opens with the chosen DSN and the typed user name and password, either of which
    ''' may be blank.
    ''' </summary>
    Public Function _Validate() As Boolean
        MarsCommon.AppStatus(True)

        Dim cn As ADODB.Connection = New ADODB.Connection

        If cmbDSN.Text = "" Then
            ep.SetError(cmbDSN, "Please select the datasource name")
            Return False
        End If
        Try
            cn.Open(cmbDSN.Text, txtUserID.Text, txtPassword.Text)
            _Validate = True
            cn.Close()
        Catch ex As Exception
            ' The connection error is shown beside the DSN box rather than thrown, so callers only
            ' see False.
            ep.SetError(cmbDSN, ex.Message)
            _Validate = False
        End Try

    End Function

    Private Sub cmbDSN_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDSN.SelectedIndexChanged
        ' Clears any earlier error so a new choice starts without one.
        ep.SetError(cmbDSN, "")

        If cmbDSN.Text = "<New>" Then
            Dim sb() As Object
            Dim oProc As New Process

            Process.Start("odbcad32.exe")

            ' Polls until no odbcad32 process is left, so the list is reloaded only after every
            ' administrator window closes.
            Do
                sb = Process.GetProcessesByName("odbcad32")
            Loop Until sb.Length = 0 Or sb Is Nothing

            Dim oMars As New clsMarsData
            oMars.GetDsns(cmbDSN)
        End If
    End Sub
End Class
