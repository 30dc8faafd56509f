Public Class frmDefaultTasks

    ''' <summary>
    ''' Starts True, so closing the form by any route other than a successful OK, including the
    ''' window's close box, makes GetDefaultTask return Nothing.
    ''' </summary>
    Dim userCancel As Boolean = True
    Dim ep As New ErrorProvider

    Public Function GetDefaultTask() As ListView.SelectedListViewItemCollection
        Me.UcTasks.m_ShowImportExport = False
        UcTasks.ScheduleID = 2777

        UcTasks.LoadTasks()
        ' ShowDialog blocks until the form closes, so userCancel and the selection are read only
        ' after the dialog has ended.
        Me.ShowDialog()

        If userCancel = True Then
            Return Nothing
        Else
            Return UcTasks.m_SelItems
        End If

    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' With nothing selected, the error icon is placed on the list and the form stays open.
        If UcTasks.m_SelItems.Count = 0 Then
            ep.SetError(UcTasks.lsvTasks, "Please select a custom task")
            UcTasks.lsvTasks.Focus()
            Exit Sub
        End If
        userCancel = False
        Me.Close()
    End Sub


End Class
