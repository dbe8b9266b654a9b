'########################################################################
'## 繰り返しオプション （Form）
'########################################################################
Public Class FormRepeatOpt

#Region " Initialize "

    Public Sub New()
        MyBase.New()

        '-----
        'この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        '-----
    End Sub
#End Region

#Region "初期時"
    '########################################################################
    '## Form shown
    '########################################################################
    Private Sub Me_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        _TB_CurTime.Text = Now.ToString("HH:mm:ss")

    End Sub
#End Region

#Region "OK / Cancel"
    Private Sub _B_RptOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_RptOK.Click
        Try
            ' Hours and minutes become milliseconds, so 1 h 30 m gives 3600000 + 1800000 =
            ' 5400000; Val yields 0 for non-numeric text.
            _Tr2 = Val(_TB_DiffH.Text) * 3600000 + Val(_TB_DiffM.Text) * 60000
            '開始時刻
            _StrTime = CDate("#" & _TB_StartTime.Text & "#")

            ' Seconds from the current time of day to the start time, scaled to milliseconds.
            _Tr1 = DateDiff(DateInterval.Second, TimeOfDay, _StrTime) * 1000

            ' A start time already passed gives a negative delay, which is clamped to start
            ' immediately.
            If _Tr1 < 0 Then _Tr1 = 0

            _RqTrm = _ChkB_RqTerm.Checked

            Me.Hide()
        Catch ex As Exception
            ' An unparsable start time lands here, skipping Hide, so the form stays open.
            Call _LogOut(ex)
        End Try

    End Sub
    Private Sub _B_RptCnl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_RptCnl.Click
        ' Cancel hides without touching the stored values.
        Me.Hide()
    End Sub
#End Region

End Class
