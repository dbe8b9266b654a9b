Imports System.IO
Imports System.Text
Imports SoldeLia

''' <summary>
''' Module1 and its forms as Main joins them, in a folder of their own with FormMain shown.
''' </summary>
Public Module App

  Public Dir As String

  Public Sub Start()
    If Not Dir Is Nothing Then Return
    Dir = NewDir()
    Ui.Run(Sub()
             Environment.CurrentDirectory = Dir
             _AppPath = Dir & "\"
             _LclMask = "*.*"
             _RmtMask = "*"
             _RplCnt = -1
             _LocPut = True
             _HedReqSlash = True
             _CurVer = "Ver 1.0.0"
             _FormMain.Show()
           End Sub)
    ' Shown starts the timer for the job of /j, and its first tick stops it.
    Threading.Thread.Sleep(1000)
  End Sub

  Public Sub WriteSjis(ByVal _Name As String, ByVal ParamArray _Lines() As String)
    File.WriteAllText(Path.Combine(Dir, _Name), String.Join(vbCrLf, _Lines) & vbCrLf, Encoding.GetEncoding(932))
  End Sub

  Public Function ReadSjis(ByVal _Name As String) As String
    Return File.ReadAllText(Path.Combine(Dir, _Name), Encoding.GetEncoding(932)).Replace(vbCrLf, vbLf).Replace(vbLf, "|").TrimEnd("|"c)
  End Function

  Public Function Items(ByVal _Ctl As Object) As String
    Dim _L As New List(Of String)
    For Each _I As Object In _Ctl.Items
      If TypeOf _I Is ListViewItem Then
        _L.Add(String.Join(" ", CType(_I, ListViewItem).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
      Else
        _L.Add(_I.ToString)
      End If
    Next
    Return String.Join("|", _L)
  End Function

End Module
