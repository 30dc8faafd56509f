Partial Public Class frmPreview
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
    Friend WithEvents crp As AxCrystalActiveXReportViewerLib11.AxCrystalActiveXReportViewer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPreview))
        Me.crp = New AxCrystalActiveXReportViewerLib11.AxCrystalActiveXReportViewer
        CType(Me.crp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'crp
        '
        Me.crp.Enabled = True
        Me.crp.Location = New System.Drawing.Point(8, 8)
        Me.crp.Name = "crp"
        Me.crp.OcxState = CType(resources.GetObject("crp.OcxState"), System.Windows.Forms.AxHost.State)
        Me.crp.Size = New System.Drawing.Size(192, 192)
        Me.crp.TabIndex = 0
        '
        'frmPreview
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(518, 511)
        Me.Controls.Add(Me.crp)
        Me.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmPreview"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report Preview"
        CType(Me.crp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
