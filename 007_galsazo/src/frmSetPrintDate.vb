Public Class frmSetPrintDate
    ''' <summary>
    ''' Starts True so that any way of closing the dialog other than btnOK counts as dismissal; only
    ''' btnOK_Click clears it.
    ''' </summary>
    Dim UserCancel As Boolean = True
    Private Sub frmSetPrintDate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatForWinXP(Me)
    End Sub

    ''' <summary>
    ''' The date and time panel is usable only while optOther is checked; it starts disabled because
    ''' optToday starts checked.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optOther.CheckedChanged
        pnDateTime.Enabled = optOther.Checked
    End Sub

    Public Function GetPrintDateTime() As String
        Try
            Dim promptToSave As Boolean = True
            ' The setting defaults to 1 and goes through Int32 before Boolean, so 0 turns
            ' prompting off and any other number leaves it on.
            promptToSave = Convert.ToBoolean(Convert.ToInt32(clsMarsUI.MainUI.ReadRegistry("PromptPrintDate", 1, False, "")))
            If promptToSave = False Then Return ""
            Me.ShowDialog()
            If Me.UserCancel = True Then Return ""
            If optToday.Checked = True Then Return ""
            ' Joins the date part of dtDate with the 24-hour time part of dtTime, so a picked time
            ' of 3:05 PM becomes "15:05:00".
            Return dtDate.Value.ToString("yyyy-MM-dd") & " " & dtTime.Value.ToString("HH:mm:ss")
        Catch ex As Exception
            ' After logging, the function ends without a Return, so the caller gets Nothing.
            _ErrorHandle(ex.Message, Err.Number, Reflection.MethodBase.GetCurrentMethod.Name, _GetLineNumber(ex.StackTrace), "", False)
        End Try
    End Function

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' This must be set before Close, because ShowDialog returns to GetPrintDateTime once the
        ' form closes.
        Me.UserCancel = False
        Me.Close()
    End Sub
End Class
