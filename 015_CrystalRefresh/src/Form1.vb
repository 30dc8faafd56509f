Imports Microsoft.Win32
Public Class Form1
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Set through ProgressShow before any message; when False, _ShowProgress does nothing and the
    ''' window never appears.
    ''' </summary>
    Private oShow As Boolean

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Property ProgressShow() As Boolean
        Get
            Return oShow
        End Get
        Set(ByVal Value As Boolean)
            oShow = Value
        End Set
    End Property

    Public Sub _ShowProgress(ByVal sMsg As String)
        If Not oShow Then Exit Sub
        Me.Show()
        Label1.Text = sMsg
        ' Main never calls Application.Run, so DoEvents is what lets the form paint the new text.
        Application.DoEvents()
    End Sub

End Class
