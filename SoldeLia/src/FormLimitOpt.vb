''' <summary>
''' Copies the user's mask text and optional local and remote date limits into shared fields when OK
''' is clicked, then hides rather than closes, so the form keeps its control values for the next
''' showing; Cancel hides without writing anything.
''' </summary>
Public Class FormLimitOpt
    Private Sub _B_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_OK.Click
        Try
            ' Masks are copied exactly as typed, so an empty box gives an empty mask.
            _LclMask = _TB_Local_Mask.Text
            _RmtMask = _TB_Remote_Mask.Text

            If _ChkB_Local_Date.Checked = True Then
                _LimitLclDt = True
                ' The date is stored only when the limit is on, so unchecking leaves the previous
                ' date in place.
                _LclDt = _DT_Local_Date.Value
            Else
                _LimitLclDt = False
            End If

            If _ChkB_Remote_Date.Checked = True Then
                _LimitRmtDt = True
                _RmtDt = _DT_Remote_Date.Value
            Else
                _LimitRmtDt = False
            End If

            ' This flag is stored separately from the date limit, although the handlers below tick
            ' the date box whenever this box is checked.
            If _ChkB_Local_Date_Today.Checked = True Then
                _LclDtToday = True
            Else
                _LclDtToday = False
            End If

            If _ChkB_Remote_Date_Today.Checked = True Then
                _RmtDtToday = True
            Else
                _RmtDtToday = False
            End If

            Me.Hide()
        Catch ex As Exception
            ' If anything throws, the error is logged and Hide is skipped, so the form stays open.
            _LogOut(ex)
        End Try
    End Sub

    Private Sub _B_Cnl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_Cnl.Click
        Me.Hide()
    End Sub

    Private Sub _ChkB_Local_Date_Today_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _ChkB_Local_Date_Today.CheckedChanged
        Try
            ' Only checking propagates: unchecking today leaves the date limit ticked.
            If _ChkB_Local_Date_Today.Checked = True Then
                _ChkB_Local_Date.Checked = True
            End If
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    Private Sub _ChkB_Remote_Date_Today_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _ChkB_Remote_Date_Today.CheckedChanged
        Try
            If _ChkB_Remote_Date_Today.Checked = True Then
                _ChkB_Remote_Date.Checked = True
            End If
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
End Class
