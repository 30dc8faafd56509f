Imports System.Data.SqlClient
Imports Microsoft.Win32
Imports galsazo.My.Crystal11
''' <summary>
''' Lists the subreports of the Crystal report in oRpt. For the selected subreport, a context menu
''' lets the user store parameter values, clear them, or store a database or table login. The caller
''' must set oRpt before calling _SetUpSubReports, which fills the list, keeps the report path and
''' id, and shows the form modally. Every menu handler acts on the first selected item and passes
''' ReportID, so stored rows are tied to that report.
''' </summary>
Public Class frmSubReports
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Used both to read the subreport names and to save parameters for a selected subreport.
    ''' </summary>
    Dim oSub As clsSubReports = New clsSubReports
    Dim ReportID As Integer
    Public oRpt As CRAXDRT.Report

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frmSubReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' sReportPath becomes the window title, which mnuParameters_Click later passes to
    ''' SaveSubReportParameters. nReportID defaults to 99999 when omitted.
    ''' </summary>
    Public Sub _SetUpSubReports(ByVal sReportPath As String, Optional ByVal nReportID As Integer = 99999)
        Dim sCollect() As String
        Dim s As String
        Dim lsv As ListViewItem

        sCollect = oSub.GetSubReports(oRpt)

        For Each s In sCollect
            lsv = New ListViewItem

            lsv.Text = s
            lsv.ImageIndex = 0

            Me.lsvSubReports.Items.Add(lsv)
        Next

        Me.Text = sReportPath
        Me.ReportID = nReportID

        ' Blocks until the user closes the form; the menu handlers below run while it is open.
        Me.ShowDialog()
    End Sub

    Private Sub mnuParameters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuParameters.Click
        If Me.lsvSubReports.SelectedItems.Count = 0 Then Exit Sub

        Dim oReport As CRAXDRT.Report

        oReport = Me.oRpt.OpenSubreport(lsvSubReports.SelectedItems(0).Text)

        ' Opening the subreport first lets the handler turn away a subreport with no parameter
        ' fields before anything is saved.
        If oReport.ParameterFields.Count > 0 Then
            oSub.SaveSubReportParameters(Me.oRpt, Me.Text, Me.lsvSubReports.SelectedItems(0).Text, Me.ReportID)
        Else
            MessageBox.Show("The selected subreport does not contain any parameters", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    Private Sub mnuLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLogin.Click
        If Me.lsvSubReports.SelectedItems.Count = 0 Then Exit Sub

        Dim oFrm As New frmSubReportLogin

        oFrm._SetSubLogin(lsvSubReports.SelectedItems(0).Text, Me.ReportID)
    End Sub


    Private Sub mnuTableLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTableLogin.Click
        ' Table logins need an edition number of 6 or higher; lower editions get the ENTERPRISEPRO
        ' upgrade prompt instead.
        If gnEdition < 6 Then
            _NeedUpgrade(gEdition.ENTERPRISEPRO)
            Return
        End If

        If Me.lsvSubReports.SelectedItems.Count = 0 Then Exit Sub

        ' This local oRpt holds the opened subreport and hides the field, so Me.oRpt is needed to
        ' reach the parent report.
        Dim oRpt As CRAXDRT.Report
        Dim sSub As String

        sSub = Me.lsvSubReports.SelectedItems(0).Text

        oRpt = Me.oRpt.OpenSubreport(sSub)

        If Not Me.oSub Is Nothing Then
            Dim oFrm As New frmReportTables
            oFrm.SetTableLogins1(sSub, oRpt, Me.ReportID)
        End If

    End Sub

    Private Sub mnuRequery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRequery.Click
        If Me.lsvSubReports.SelectedItems.Count = 0 Then Exit Sub
        If Me.lsvSubReports.SelectedItems.Count = 0 Then Exit Sub

        Dim oReport As CRAXDRT.Report

        oReport = Me.oRpt.OpenSubreport(lsvSubReports.SelectedItems(0).Text)

        If oReport.ParameterFields.Count = 0 Then
            MessageBox.Show("The selected subreport does not contain any parameters", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        Dim ans As DialogResult

        ans = MessageBox.Show("Requery this report for parameters? This is will delete your stored parameter values for this subreport.", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        ' Deleting the stored SubReportParameters rows for this report id and subreport name is
        ' the whole requery; no new values are asked for here.
        If ans = Windows.Forms.DialogResult.Yes Then
            clsMarsData.WriteData("DELETE FROM SubReportParameters WHERE ReportID =" & Me.ReportID & " AND" & _
            " SubName = '" & SQLPrepare(Me.lsvSubReports.SelectedItems(0).Text) & "'", True, False)

            MessageBox.Show("The parameters for the subreport have been requeried. You may enter new values now", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub
End Class
