' Lets the user pick a job file by browsing folders: a folder chosen in _TV_Job fills
' _LB_JobFileList, and an entry chosen there puts its full path in _TB_JobFile. OK runs _JobMod,
' delete runs _JobDelete, and every button then hides the form rather than closing it.
Imports System.Windows.Forms

Public Class FormManageJob

    Private Sub _B_JobOK_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
                               Handles _B_JobOK.Click
        _JobMod()
        Me.Hide()
    End Sub

    Private Sub _B_JobDel_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles _B_JobDel.Click
        _JobDelete()
        Me.Hide()
    End Sub

    Private Sub _B_JobCnl_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) _
                                Handles _B_JobCnl.Click
        ' 処理なし
        Me.Hide()
    End Sub

    Private Sub _TV_Job_DirectoryChanged(ByVal sender As Object, _
                                         ByVal e As OzDirTV.OzDirectoryChangedEventArgs) _
                                         Handles _TV_Job.OzDirectoryChanged
        Try
            ' For a link, the list shows the folder the link points to instead of the node's own
            ' path.
            If e.DirectoryLink Then
                ' ショートカットの場合、ジャンクションに差し替える
                _LB_JobFileList.OzDirectory = e.LinkDirectory
            Else
                _LB_JobFileList.OzDirectory = e.SelectedDirectory
            End If
        Catch expt As Exception
            ' Errors are only logged, so none reaches the tree view's event.
            _LogOut(expt)
        End Try
    End Sub

    Private Sub _LB_JobFileList_SelectedIndexChanged(ByVal sender As Object, _
                                                     ByVal e As System.EventArgs) _
                                                     Handles _LB_JobFileList.SelectedIndexChanged
        Try
            ' A separator is added only if missing, so C:\ with a.job gives C:\a.job, and C:\Jobs
            ' gives C:\Jobs\a.job.
            If _LB_JobFileList.OzDirectory.EndsWith("\") Then
                _TB_JobFile.Text = _LB_JobFileList.OzDirectory & _LB_JobFileList.SelectedItem.ToString
            Else
                _TB_JobFile.Text = _LB_JobFileList.OzDirectory & "\" & _LB_JobFileList.SelectedItem.ToString
            End If
        Catch expt As Exception
            ' A cleared selection leaves SelectedItem as Nothing, so the error is logged and the
            ' text box keeps its old path.
            _LogOut(expt)
        End Try
    End Sub

End Class
