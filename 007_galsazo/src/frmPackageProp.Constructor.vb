Partial Public Class frmPackageProp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These three helpers are created by field initializers, which VB runs right after MyBase.New
    ''' and before InitializeComponent, so they exist before any control does and each form instance
    ''' gets its own set.
    ''' </summary>
    Dim oUI As New clsMarsUI
    Dim oData As New clsMarsData
    Dim oMsg As New clsMarsMessaging
    ''' <summary>
    ''' Both flags start False for every new form instance, and nothing in this class sets either of
    ''' them.
    ''' </summary>
    Dim m_ParametersRead As Boolean = False
    Dim IsLoaded As Boolean = False

    ''' <summary>
    ''' The order matters: MyBase.New runs first, then the field initializers, then
    ''' InitializeComponent builds the controls. Any code that touches a control field must come
    ''' after that call, because the fields are Nothing until it assigns them.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only on an explicit Dispose call. On the finalizer path the component
        ' list is left alone, because those objects may already have been finalized.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base form is disposed on both paths, after this class's own components.
        MyBase.Dispose(disposing)
    End Sub


End Class
