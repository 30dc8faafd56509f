#Region "Imports"
Imports System.Data.OleDb
Imports Microsoft.Win32
Imports System.Security.Cryptography.X509Certificates.X509Certificate
Imports System.Windows.Forms
Imports galsazo.clsMarsUI
Imports galsazo.clsMarsScheduler
#End Region

Partial Public Class frmDestinationSelect
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the state and control references for the report destination dialog, where a report's
    ''' output target and its settings are chosen. The top fields set the dialog's starting state:
    ''' both IDs at 99999, mode "Add", field "to", and not yet loaded or event-based. The
    ''' m_eventBased property exposes one of these flags to callers. Helper objects for data,
    ''' security and networking are created once per form instance and shared by all its methods.
    ''' The constructor builds the form, and Dispose releases the designer's component container.
    ''' </summary>
    Dim oData As New clsMarsData
    Dim sField As String = "to"
    Dim sTitle As String = ""
    ''' <summary>
    ''' Starts at 99999, the same value that xReportID and eventID start with, so all three IDs
    ''' share this one initial value.
    ''' </summary>
    Dim xDestinationID As Integer = 99999
    Dim xReportID As Integer = 99999
    ''' <summary>
    ''' Every flag here starts False, so a new dialog is neither static, loaded nor event-based
    ''' until code in the class sets it.
    ''' </summary>
    Dim IsStatic As Boolean = False
    Dim oSec As New clsMarsSecurity
    ''' <summary>
    ''' A new dialog starts in "Add" mode; only an assignment elsewhere in the class changes it.
    ''' </summary>
    Dim sMode As String = "Add"
    Dim formLoaded As Boolean = False
    ''' <summary>
    ''' Created with New, apart from the designer's components container that Dispose releases.
    ''' </summary>
    Dim ep As New ErrorProvider
    Dim oNet As New clsNetworking
    Dim eventBased As Boolean = False
    Friend eventID As Integer = 99999
    ''' <summary>
    ''' Reads and writes eventBased directly, with no checks or side effects, so callers can set it
    ''' before or after the form loads.
    ''' </summary>
    Public Property m_eventBased() As Boolean
        Get
            Return Me.eventBased
        End Get
        Set(ByVal value As Boolean)
            Me.eventBased = value
        End Set
    End Property

    ''' <summary>
    ''' In VB, field initializers run after MyBase.New and before the rest of the constructor, so
    ''' oData, oSec, ep and oNet already exist when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' disposing is True only when called through Dispose(), so the component container is released
    ''' only on that path. components may be Nothing when no container was created, hence the check.
    ''' The base call always runs, on both paths.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
