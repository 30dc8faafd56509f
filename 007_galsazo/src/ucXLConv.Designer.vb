Partial Public Class ucXLConv
    Inherits System.Windows.Forms.UserControl

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'ucXLConv overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.   
    'Do not modify it using the code editor.
    Friend WithEvents XLConv As AxXLSConverterX.AxXLSConverterXCtrl
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ucXLConv))
        Me.XLConv = New AxXLSConverterX.AxXLSConverterXCtrl
        CType(Me.XLConv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XLConv
        '
        Me.XLConv.Enabled = True
        Me.XLConv.Location = New System.Drawing.Point(56, 80)
        Me.XLConv.Name = "XLConv"
        Me.XLConv.OcxState = CType(resources.GetObject("XLConv.OcxState"), System.Windows.Forms.AxHost.State)
        Me.XLConv.Size = New System.Drawing.Size(32, 32)
        Me.XLConv.TabIndex = 0
        '
        'ucXLConv
        '
        Me.Controls.Add(Me.XLConv)
        Me.Name = "ucXLConv"
        CType(Me.XLConv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
