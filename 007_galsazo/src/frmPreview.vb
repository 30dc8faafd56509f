Imports galsazo.My.Crystal11

Partial Public Class frmPreview
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Set by PreviewReport before the form is shown, because Load reads it to choose between an
    ''' MDI child window and a standalone modal window.
    ''' </summary>
    Private oDialog As Boolean = False
    Private oCrystal As CRAXDRT.Report
    ''' <summary>
    ''' Both fields must be assigned before Show or ShowDialog, because those calls raise Load,
    ''' which reads them.
    ''' </summary>
    Public Function PreviewReport(ByVal oRpt As CRAXDRT.Report, Optional ByVal MeShowDialog As Boolean = False)
        Try
            oDialog = MeShowDialog
            oCrystal = oRpt
           
                ' Show returns at once, while ShowDialog blocks until the user closes the preview.
                If oDialog = False Then
                    Me.Show()
                Else
                    Me.ShowDialog()
                End If
        Catch ex As Exception
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodInfo.GetCurrentMethod.Name, _
                                    0, "Please make sure that your Crystal runtime files are up to date" & _
                                    " by applying all available hotfixes.", False)
        End Try
    End Function

    Private Sub frmPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
        ' A modal form cannot be an MDI child, so the main window becomes the parent only in the
        ' non-dialog case.
        If oDialog = False Then Me.MdiParent = oMain

        With Me.crp
            ' Fill docking replaces the designer's fixed 192 by 192 size, so the viewer resizes
            ' with the form.
            .Dock = DockStyle.Fill
            .ReportSource = oCrystal
            .DisplayGroupTree = True
            .DisplayToolbar = True
            .EnableAnimationCtrl = True
            .EnableCloseButton = True
            .EnableDrillDown = True
            .EnableExportButton = True
            .EnableGroupTree = True
            .EnableNavigationControls = True
            .EnablePopupMenu = True
            .EnablePrintButton = True
            .EnableProgressControl = True
            .EnableRefreshButton = True
            .EnableSearchControl = True
            .EnableSearchExpertButton = True
            .EnableStopButton = True
            .EnableToolbar = True
            .EnableZoomControl = True
            .Zoom(81)
            ' Called last so the report source and every toolbar setting are already in place when
            ' the report renders.
            .ViewReport()

        End With
        Me.Text = "Report Preview - " & oCrystal.ReportTitle
    End Sub
End Class
