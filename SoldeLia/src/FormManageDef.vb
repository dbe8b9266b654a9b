''' <summary>
''' OK and delete each run their action, then hide the form; cancel only hides it.
''' </summary>
Public Class FormManageDef
    Private Sub _B_DefOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_DefOK.Click
        _DefMod()
        Me.Hide()
    End Sub

    Private Sub _B_DefDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_DefDel.Click
        _DefDelete()
        Me.Hide()
    End Sub

    Private Sub _B_DefCnl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_DefCnl.Click
        ' Hiding rather than closing leaves the form undisposed, so it can be shown again.
        Me.Hide()
    End Sub
End Class
