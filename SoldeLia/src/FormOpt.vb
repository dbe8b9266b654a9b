''' <summary>
''' Options dialog that edits shared settings directly. The OK button only hides the form. The other
''' buttons open the repeat, limit and replacement dialogs; before the limit dialog is shown, it is
''' filled from the shared mask, date and today values. Checkbox and sound-picker events write
''' straight into shared fields (_WithFld, _MoveSound, _SundFile), so nothing has to be applied
''' later. Each handler except OK sends any exception to _LogOut instead of letting it escape.
''' </summary>
Public Class FormOpt
#Region " OKボタン "
    Private Sub _B_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_OK.Click
        ' Hide keeps this form instance and its control states for the next time it is shown.
        Me.Hide()
    End Sub
#End Region

#Region " 繰返し設定ボタン "
    Private Sub _B_Repeat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_Repeat.Click
        Try
            _FormRepeatOpt.Show()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
#End Region

#Region " 日時等条件ボタン "
    Private Sub _B_Limit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_Limit.Click
        Try
            ' The limit form is refilled from the shared values each time it opens, so it shows
            ' the current settings rather than leftover control contents.
            _FormLimitOpt._TB_Local_Mask.Text = _LclMask        'ローカル用マスク
            _FormLimitOpt._TB_Remote_Mask.Text = _RmtMask       'リモート用マスク

            If _LimitLclDt = True Then                          'ローカル用日付制限
                _FormLimitOpt._ChkB_Local_Date.Checked = True
                ' The date picker is set only when the limit is on; when it is off, the picker
                ' keeps whatever value it last had.
                _FormLimitOpt._DT_Local_Date.Value = _LclDt
            Else
                _FormLimitOpt._ChkB_Local_Date.Checked = False
            End If
            If _LimitRmtDt = True Then                          'リモート用日付制限
                _FormLimitOpt._ChkB_Remote_Date.Checked = True
                _FormLimitOpt._DT_Remote_Date.Value = _RmtDt
            Else
                _FormLimitOpt._ChkB_Remote_Date.Checked = False
            End If

            ' The today flags are set independently of the date-limit flags above, so a date
            ' checkbox and a today checkbox can both end up checked.
            If _LclDtToday = True Then                          'ローカル用転送日制限
                _FormLimitOpt._ChkB_Local_Date_Today.Checked = True
            Else
                _FormLimitOpt._ChkB_Local_Date_Today.Checked = False
            End If
            If _RmtDtToday = True Then                          'リモート用転送日制限
                _FormLimitOpt._ChkB_Remote_Date_Today.Checked = True
            Else
                _FormLimitOpt._ChkB_Remote_Date_Today.Checked = False
            End If

            ' Show is non-modal and returns at once; this handler reads nothing back from the
            ' limit form.
            _FormLimitOpt.Show()

        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
#End Region

#Region " 変数置換ボタン "
    Private Sub _B_Replace_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_Replace.Click
        Try
            _RplShw()
        Catch ex As Exception
            _LogOut(ex)
        End Try

    End Sub
#End Region

#Region " サブフォルダも含む設定 "
    Private Sub _ChkB_WithFolder_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _ChkB_WithFolder.CheckedChanged
        Try
            _WithFld = _ChkB_WithFolder.Checked
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
#End Region

#Region " バッチ終了音設定 "
    Private Sub _ChkB_Sound_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _ChkB_Sound.CheckedChanged
        Try
            _MoveSound = _ChkB_Sound.Checked
            ' Unchecking sets _MoveSound to False and disables both pickers, but _SundFile keeps
            ' its last value.
            _TV_Sound.Enabled = _MoveSound
            _LB_Sound.Enabled = _MoveSound
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub


    Private Sub _TV_Sound_OzDirectoryChanged(ByVal sender As Object, ByVal e As OzDirTV.OzDirectoryChangedEventArgs) _
        Handles _TV_Sound.OzDirectoryChanged
        Try
            _LB_Sound.OzDirectory = _TV_Sound.OzSelectedDirectory
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    Private Sub _LB_Sound_OzSelectedIndexChanged(ByVal sender As Object, _
                                               ByVal e As OzFileLB.OzSelectedIndexChangedEventArgs) _
        Handles _LB_Sound.OzSelectedIndexChanged

        Try
            ' If OzSelectedItem is Nothing, ToString throws; the exception is logged and _SundFile
            ' is left unchanged.
            _SundFile = _LB_Sound.OzSelectedItem.ToString()
        Catch ex As Exception
            _LogOut(ex)
        End Try

    End Sub
#End Region

End Class
