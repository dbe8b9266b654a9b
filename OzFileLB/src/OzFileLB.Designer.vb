Partial Class OzFileLB
    Inherits System.Windows.Forms.ListBox

    'Windows フォーム デザイナーに必要です。
    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Try
            '
            'ListBox1
            '
            components = New System.ComponentModel.Container
            Me.SelectionMode = System.Windows.Forms.SelectionMode.One
            Me.IntegralHeight = False
            Me.MultiColumn = False
            Me.HorizontalScrollbar = True
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

End Class
