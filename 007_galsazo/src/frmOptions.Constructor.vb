#Region " Imports "
Imports Microsoft.Win32
#End Region

Partial Public Class frmOptions
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Calls the base Form constructor first and then InitializeComponent. Every control field
    ''' declared below without New stays Nothing until InitializeComponent assigns it, so no control
    ''' can be touched earlier in this constructor.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Disposes the components container only when disposing is True, meaning an explicit Dispose
    ''' call and not finalization, when other managed objects may already be gone. The base call
    ''' runs in both cases so the form releases its own handle.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

    Private oUI As New clsMarsUI
    Private oMsg As New clsMarsMessaging
    ''' <summary>
    ''' Settings live under HKEY_LOCAL_MACHINE, which is machine-wide. Writing there normally needs
    ''' administrative rights on Windows, and without them registry writes can fail.
    ''' </summary>
    Private oReg As RegistryKey = Registry.LocalMachine
    ''' <summary>
    ''' A path relative to oReg, built once as the form is constructed. Application.ProductName
    ''' comes from the entry assembly's product attribute, so changing that attribute changes which
    ''' registry key is read and written.
    ''' </summary>
    Private sKey As String = "Software\SelreTor\" & Application.ProductName
    ''' <summary>
    ''' Created together with the form and declared WithEvents, so this SMTP object's events reach
    ''' Handles clauses in this class for as long as the form holds it.
    ''' </summary>
    Private WithEvents oSMTP As New Quiksoft.EasyMail.SMTP.SMTP
    ''' <summary>
    ''' Like the two flags after it, this starts False for every new instance of the form, because
    ''' field initializers run each time the constructor runs.
    ''' </summary>
    Private UpdateAutoCompact As Boolean = False
    Private ShowCompactMsg As Boolean = False
    Private isLoaded As Boolean = False
    Private sCrystalKey As String = ""
End Class
