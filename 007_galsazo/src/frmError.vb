Option Strict Off
Option Explicit On 
''' <summary>
''' Fills the read-only report boxes and shows itself as a modal dialog through ShowError; the user
''' then copies the report or closes it.
''' </summary>
Public Class frmError
	Inherits System.Windows.Forms.Form

    Private Sub cmdCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCopy.Click

        ' Builds five labelled lines in display order, each ending with a newline, and puts them
        ' on the clipboard as plain text only.
        Dim do1 As New DataObject
        Dim Report As String = "Error Number: " & txtErrorNumber.Text & Environment.NewLine & _
            "Module Name: " & txtModuleName.Text & Environment.NewLine & _
            "Line Number: " & txtLineNumber.Text & Environment.NewLine & _
            "Error Description: " & txtErrorDesc.Text & Environment.NewLine & _
            "Suggestion: " & txtFix.Text & Environment.NewLine
        do1.SetData(DataFormats.Text, Report)
        Clipboard.SetDataObject(do1)

    End Sub

    Public Sub ShowError(ByVal nError As Long, ByVal sModule As String, ByVal sDesc As String, Optional ByVal sLine As String = "Unavailable", Optional ByVal sFix As String = "Unavailable")

        ' The Long error number becomes text by implicit conversion, which Option Strict Off
        ' allows.
        txtErrorNumber.Text = nError
        txtModuleName.Text = sModule
        txtLineNumber.Text = sLine
        txtErrorDesc.Text = sDesc
        txtFix.Text = sFix

        Beep()

        ' Blocks until the dialog closes, so ShowError returns only after the user dismisses it.
        ShowDialog()

    End Sub


    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

		Me.Close()

	End Sub

	Private Sub frmError_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

	End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Selects only the error description text, not the other boxes.
        txtErrorDesc.SelectAll()
    End Sub

End Class
