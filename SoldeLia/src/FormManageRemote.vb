''' <summary>
''' Dialog whose three buttons all hide rather than close it, so this instance can be shown again;
''' two of them first call Module1._RmtMod or Module1._RmtDelete.
''' </summary>
Public Class FormManageRemote

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

    Private Sub _B_RmtOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_RmtOK.Click
        Module1._RmtMod()
        ' This runs only after Module1._RmtMod returns, so an exception there leaves the form
        ' shown.
        Me.Hide()
    End Sub

    Private Sub _B_RmtDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_RmtDel.Click
        Module1._RmtDelete()
        Me.Hide()
    End Sub

    Private Sub _B_RmtCnl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_RmtCnl.Click
        Me.Hide()
    End Sub
End Class
