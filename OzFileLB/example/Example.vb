' OzFileLB example: one list box on a form.
' Usage: OzFileLBExample.exe FOLDER [.ext ...]   (FOLDER may be "x.zip::" or "x.zip::sub")
Module Example

  Private WithEvents _LB As New OzFileLB.OzFileLB

  <STAThread()> _
  Sub Main(ByVal _Args() As String)
    Dim _Form As New Form
    _Form.Text = "OzFileLB"
    _LB.Dock = DockStyle.Fill
    _Form.Controls.Add(_LB)
    _LB.OzEnableZip = True
    If _Args.Length > 1 Then
      _LB.OzExtensions = _Args.Skip(1).ToArray
    End If
    If _Args.Length > 0 Then
      _LB.OzDirectory = _Args(0)
    End If
    For Each _Item As Object In _LB.Items
      Console.WriteLine(_Item)
    Next
    Application.Run(_Form)
  End Sub

  Private Sub _LB_OzSelectedIndexChanged(ByVal sender As Object, ByVal e As OzFileLB.OzSelectedIndexChangedEventArgs) Handles _LB.OzSelectedIndexChanged
    Console.WriteLine(e.SelectedIndex & ": " & e.SelectedItem)
  End Sub

End Module
