Public Class frmCustomMsg
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Sets the caption and text before showing, so the window opens already filled; with
    ''' ShowDialog true the call blocks until the form is closed, otherwise the form becomes a child
    ''' of oMain and the call returns at once.
    ''' </summary>
    Public Sub ShowMsg(ByVal sMsg As String, ByVal sCaption As String, Optional ByVal ShowDialog As Boolean = False)
        Me.Text = sCaption

        Me.txtMsg.Text = sMsg

        ' Clears any selection so the message does not open highlighted.
        Me.txtMsg.SelectionLength = 0

        If ShowDialog = True Then
            Me.ShowDialog()
        Else
            Me.MdiParent = oMain
            Me.Show()
        End If
    End Sub

    Private Sub frmCustomMsg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        FormatForWinXP(Me)
    End Sub

    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click
        ' Selects all the text first, because Copy only copies the current selection.
        txtMsg.SelectAll()
        txtMsg.Copy()
    End Sub
End Class
