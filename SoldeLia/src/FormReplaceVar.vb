''' <summary>
''' A form with ten numbered text boxes whose text is copied into the zero-based slots of _RplValue
''' as the user types. Entering a box records it in _ActTB, and the date and time buttons then write
''' into that recorded box. Other buttons clear that box or all ten boxes, or hide the form. _TB_Chk
''' reports whether a given numbered box is empty.
''' </summary>
Public Class FormReplaceVar

    Private Sub _B01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B01.Click
        _ActTB.Text = Year(Today).ToString
    End Sub

    Private Sub _B02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B02.Click
        ' Substring(2) keeps only the last two digits of the four-digit year.
        _ActTB.Text = Year(Today).ToString.Substring(2)
    End Sub

    Private Sub _B03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B03.Click
        ' The "00" format pads to two digits, so month 3 becomes "03".
        _ActTB.Text = Month(Today).ToString("00")
    End Sub

    Private Sub _B04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B04.Click
        _ActTB.Text = Today.Day.ToString("00")
    End Sub

    Private Sub _B05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B05.Click
        ' Hour returns 0 to 23, padded to two digits the same way.
        _ActTB.Text = Hour(Now).ToString("00")
    End Sub

    Private Sub _B06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B06.Click
        _ActTB.Text = Minute(Now).ToString("00")
    End Sub

    Private Sub _B07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B07.Click
        ' Clears only the box last entered, not all ten.
        _ActTB.Text = ""
    End Sub

    Private Sub _B08_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B08.Click
        ' Each assignment raises TextChanged, so the matching _RplValue slot is emptied as well.
        _TB_V_01.Text = ""
        _TB_V_02.Text = ""
        _TB_V_03.Text = ""
        _TB_V_04.Text = ""
        _TB_V_05.Text = ""
        _TB_V_06.Text = ""
        _TB_V_07.Text = ""
        _TB_V_08.Text = ""
        _TB_V_09.Text = ""
        _TB_V_10.Text = ""

    End Sub

    Private Sub _B09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B09.Click
        ' Hide keeps the form instance and its values for the next time it is shown.
        Me.Hide()
    End Sub

    Private Sub _TB_V_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        _TB_V_10.TextChanged, _
        _TB_V_09.TextChanged, _
        _TB_V_08.TextChanged, _
        _TB_V_07.TextChanged, _
        _TB_V_06.TextChanged, _
        _TB_V_05.TextChanged, _
        _TB_V_04.TextChanged, _
        _TB_V_03.TextChanged, _
        _TB_V_02.TextChanged, _
        _TB_V_01.TextChanged
        Try
            Dim _Tool As TextBox = sender
            ' Maps each box name to a zero-based slot: _TB_V_01 goes to 0 and _TB_V_10 goes to 9.
            Select Case _Tool.Name
                Case "_TB_V_01" : _RplValue(0) = _Tool.Text
                Case "_TB_V_02" : _RplValue(1) = _Tool.Text
                Case "_TB_V_03" : _RplValue(2) = _Tool.Text
                Case "_TB_V_04" : _RplValue(3) = _Tool.Text
                Case "_TB_V_05" : _RplValue(4) = _Tool.Text
                Case "_TB_V_06" : _RplValue(5) = _Tool.Text
                Case "_TB_V_07" : _RplValue(6) = _Tool.Text
                Case "_TB_V_08" : _RplValue(7) = _Tool.Text
                Case "_TB_V_09" : _RplValue(8) = _Tool.Text
                Case "_TB_V_10" : _RplValue(9) = _Tool.Text
            End Select

        Catch ex As Exception
            ' Errors are logged through _LogOut and not raised.
            _LogOut(ex)
        End Try

    End Sub

    Private Sub _TB_V_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
          _TB_V_01.Enter, _
          _TB_V_02.Enter, _
          _TB_V_03.Enter, _
          _TB_V_04.Enter, _
          _TB_V_05.Enter, _
          _TB_V_06.Enter, _
          _TB_V_07.Enter, _
          _TB_V_08.Enter, _
          _TB_V_09.Enter, _
          _TB_V_10.Enter
        ' Records the focused box so that _B01 to _B07 act on it.
        _ActTB = sender
    End Sub

    Public Function _TB_Chk(ByVal _Obj As String) As Boolean
        Try
            ' _Obj is the two-digit suffix, so "03" looks up "_TB_V_03". If the lookup or the text
            ' read throws, the error is logged and the function returns False.
            Dim _Chi As TextBox = Me.Controls("_TB_V_" + _Obj)
            If _Chi.Text = "" Then
                Return True
            End If
            Return False
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Function

End Class
