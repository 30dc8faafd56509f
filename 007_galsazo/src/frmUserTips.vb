''' <summary>
''' Shows a random tip from the '|'-separated tips file and avoids repeating the last one. ShowTips
''' loads the first tip and shows the form, and Next calls GetTip again. GetTip splits the file, and
''' GetTipNumber picks an index using the previous one kept in currentVal.
''' </summary>
Public Class frmUserTips
    ''' <summary>
    ''' Last index shown, passed back in by GetTip so the next pick differs.
    ''' </summary>
    Dim currentVal As Integer = 0

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Redraws while the pick equals currentValue; maxValue &gt; 1 prevents an endless loop when
    ''' only 0 is possible.
    ''' </summary>
    Private Function GetTipNumber(ByVal maxValue As Integer, Optional ByVal currentValue As Integer = 0) As Integer
        Dim r As New Random
        Dim value As Integer

        value = r.Next(0, maxValue)

        Try
            Integer.Parse(CStr(currentValue))

            If currentValue = value AndAlso maxValue > 1 Then
                Do
                    value = r.Next(0, maxValue)

                Loop While currentValue = value
            End If
        Catch : End Try

        currentVal = value

        Return value
    End Function

    Public Sub ShowTips()
        ' Without a tips file the form never appears.
        If IO.File.Exists(MarsGlobal.sAppPath & "\tips.xml") = False Then Return
        Me.txtTip.Text = GetTip()
        Me.txtTip.SelectionStart = 0
        Me.txtTip.SelectionLength = 0

        Me.Height = 306

        Me.Show()
    End Sub

    Private Function GetTip() As String
        Dim tips As String

        tips = MarsCommon.ReadTextFromFile(MarsGlobal.sAppPath & "\tips.xml")

        Dim sep() As Char = {"|"c}

        Dim values() As String = tips.Split(sep)

        ' The tip count is the exclusive maximum, so "a|b|c" yields 0, 1 or 2 and every segment
        ' can be shown.
        Return values(GetTipNumber(values.Length, currentVal))
    End Function

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Me.txtTip.Text = GetTip()
    End Sub

    Private Sub frmUserTips_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        MarsGlobal.FormatForWinXP(Me)
    End Sub

    Private Sub chkTips_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTips.CheckedChanged
        ' Saves 1 when checked and 0 when cleared.
        clsMarsUI.MainUI.SaveRegistry("ShowTips", Convert.ToInt32(Me.chkTips.Checked), False, "")
    End Sub
End Class
