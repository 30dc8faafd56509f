''' <summary>
''' Modal message box with a checkbox. Its caller supplies a registry value name that records the
''' user's "do not show again" choice.
''' </summary>
Public Class frmMarsMsg
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub frmMarsMsg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    Public Sub ShowMsg(ByVal sMsg As String, _
    ByVal sParamKey As String, _
        Optional ByVal nWidth As Integer = 376, _
        Optional ByVal nHeight As Integer = 256, _
        Optional ByVal sCaption As String = "BRILETEC")

        Me.lblMsg.Text = sMsg
        Me.Text = sCaption


        ' Blocks until OK closes the form.
        Me.ShowDialog()

        Dim sKey As String = "Software\SelreTor\" & Application.ProductName


        ' Writes "0" under sParamKey only when the box is ticked. If it is left unticked, any
        ' existing value is left as it was.
        If Me.chkNeverAgain.Checked = True Then
            Dim oUI As New clsMarsUI
            oUI.SaveRegistry(sParamKey, "0", False, "")
        End If
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub
End Class
