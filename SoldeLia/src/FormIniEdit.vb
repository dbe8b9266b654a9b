' Buttons rebuild the text box from its first line and the _RmtAry names, call _IniWrt and then
' hide the form, or only hide it.
Option Compare Text
Option Explicit On 
Option Strict On

Public Class FormIniEdit

    Private Sub _B_IniAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_IniAll.Click
        Try
            ' The first line needs at least four comma fields; with fewer, the empty Catch leaves
            ' the text unchanged.
            Dim word() As String = Split(Me._RTB_IniText.Lines(0), ",")

            _WkTxt = ""
            For i As Integer = 1 To _Max1
                ' Fields 0, 1 and 3 repeat on each line, so "a,b,c,d" with names X and Y gives
                ' "a,b,X,d" and "a,b,Y,d".
                _WkTxt &= word(0) & "," & word(1) & "," & Trim(_RmtAry(i)._Name) & "," & word(3) & vbCrLf
            Next i

            Me._RTB_IniText.Clear()
            Me._RTB_IniText.Text = _WkTxt

        Catch ex As Exception
        End Try
    End Sub

    Private Sub _B_IniOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_IniOK.Click
        _IniWrt()
        Me.Hide()
    End Sub

    Private Sub _B_IniCnl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_IniCnl.Click
        Me.Hide()
    End Sub
End Class
