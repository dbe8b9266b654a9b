Imports System.IO
Imports System.Text
Imports Xunit

''' <summary>
''' Each test builds a fresh temp folder and drives an OzFileLB through its Oz properties on the
''' shared UI thread, then compares the listed texts as one "|"-joined string.
''' </summary>
Public Class OzFileLBTests

  ''' <summary>
  ''' A .lnk file per MS-SHLLINK: header, then LinkInfo with LocalBasePath.
  ''' </summary>
  Public Shared Sub MakeLnk(ByVal _Lnk As String, ByVal _Target As String)
    ' The target becomes the LocalBasePath as bytes in the default ANSI code page, with its
    ' terminating NUL included in the byte count used for the offsets below.
    Dim _Base() As Byte = Encoding.Default.GetBytes(_Target & Chr(0))
    Dim _Ms As New MemoryStream
    Dim _W As New BinaryWriter(_Ms)
    ' BinaryWriter writes each Integer as 4 little-endian bytes, so the header is 4 (size &H4C) +
    ' 16 zero bytes + 4 (flags = 2, only LinkInfo present) + 52 zero bytes = 76 = &H4C bytes, and
    ' LinkInfo starts right after it.
    _W.Write(&H4C) : _W.Write(New Byte(15) {}) : _W.Write(2) : _W.Write(New Byte(51) {})
    ' LinkInfo: header &H1C, VolumeID (&H11 bytes), LocalBasePath, CommonPathSuffix ""
    _W.Write(&H1C + &H11 + _Base.Length + 1) : _W.Write(&H1C) : _W.Write(1) : _W.Write(&H1C)
    ' The LinkInfo header is 7 Integers = 28 = &H1C bytes. LocalBasePath follows it and the
    ' 17-byte VolumeID at offset 45. The suffix comes after the base path and its NUL: for a
    ' 5-byte "C:\x" plus NUL it is at 45 + 5 = 50, and LinkInfoSize is 51.
    _W.Write(&H1C + &H11) : _W.Write(0) : _W.Write(&H1C + &H11 + _Base.Length)
    ' VolumeID is four Integers (size 17, drive type 3, serial 0, label offset 16) plus one zero
    ' byte as an empty label: 16 + 1 = 17 bytes.
    _W.Write(&H11) : _W.Write(3) : _W.Write(0) : _W.Write(&H10) : _W.Write(CByte(0))
    ' The extra zero byte is the empty CommonPathSuffix, the "+ 1" counted in LinkInfoSize.
    _W.Write(_Base) : _W.Write(CByte(0))
    File.WriteAllBytes(_Lnk, _Ms.ToArray)
  End Sub

  ''' <summary>
  ''' Joining the display texts lets one assertion check both which items are listed and their
  ''' order.
  ''' </summary>
  Private Shared Function Items(ByVal _LB As OzFileLB.OzFileLB) As String
    Return String.Join("|", _LB.Items.Cast(Of Object).Select(Function(x) x.ToString))
  End Function

  ' A list box on a shown form, over a folder with b.txt, a.log, C.TXT and the folder sub.
  Private Shared Function NewList(ByRef _Dir As String) As OzFileLB.OzFileLB
    ' ByRef hands the new folder's path back to the caller, which needs it to set OzDirectory.
    _Dir = NewDir()
    Directory.CreateDirectory(Path.Combine(_Dir, "sub"))
    File.WriteAllText(Path.Combine(_Dir, "b.txt"), "b")
    File.WriteAllText(Path.Combine(_Dir, "a.log"), "a")
    File.WriteAllText(Path.Combine(_Dir, "C.TXT"), "c")
    Dim _LB As New OzFileLB.OzFileLB
    Dim _F As New Form
    _F.Controls.Add(_LB)
    ' The list box sits on a shown form, so its handle exists before the tests set any property.
    _F.Show()
    Return _LB
  End Function

  <Fact>
  Public Sub ListsFoldersThenFilesAndRereadsOnSet()
    Ui.Run(Sub()
             Dim _Dir As String = Nothing
             Dim _LB = NewList(_Dir)
             ' Folders come first in brackets. a.log, b.txt and C.TXT are in name order with case
             ' ignored; ordinal order would put C.TXT first.
             _LB.OzDirectory = _Dir
             Assert.Equal("[sub]|a.log|b.txt|C.TXT", Items(_LB))
             File.WriteAllText(Path.Combine(_Dir, "d.txt"), "d")
             ' The trailing backslash names the same folder, and setting the property again
             ' rereads it, which picks up d.txt.
             _LB.OzDirectory = _Dir & "\"
             Assert.Equal("[sub]|a.log|b.txt|C.TXT|d.txt", Items(_LB))
             ' An empty value leaves the list as it was.
             _LB.OzDirectory = ""
             ' Five items are [sub] plus the four files.
             Assert.Equal(5, _LB.Items.Count)
           End Sub)
  End Sub

  <Fact>
  Public Sub FiltersByExtensionWhateverItsCase()
    Ui.Run(Sub()
             Dim _Dir As String = Nothing
             Dim _LB = NewList(_Dir)
             ' ".TXT" matches both b.txt and C.TXT, drops a.log and keeps the folder.
             _LB.OzExtensions = New String() {".TXT"}
             _LB.OzDirectory = _Dir
             Assert.Equal("[sub]|b.txt|C.TXT", Items(_LB))
           End Sub)
  End Sub

  <Fact>
  Public Sub FileOnlyAndFolderOnlyExcludeEachOther()
    Ui.Run(Sub()
             Dim _Dir As String = Nothing
             Dim _LB = NewList(_Dir)
             _LB.OzDirectory = _Dir
             _LB.OzFolderOnly = True
             Assert.Equal("[sub]", Items(_LB))
             ' Turning on OzFileOnly clears OzFolderOnly and relists without [sub].
             _LB.OzFileOnly = True
             Assert.False(_LB.OzFolderOnly)
             Assert.Equal("a.log|b.txt|C.TXT", Items(_LB))
           End Sub)
  End Sub

  <Fact>
  Public Sub SortsByExtensionOrNameOrNotAtAll()
    Ui.Run(Sub()
             Dim _Dir As String = Nothing
             Dim _LB = NewList(_Dir)
             _LB.OzDirectory = _Dir
             ' Turning on OzSortByExtension clears OzSortByName; ".log" sorts before ".txt", so
             ' this order matches name order too.
             _LB.OzSortByExtension = True
             Assert.False(_LB.OzSortByName)
             Assert.Equal("[sub]|a.log|b.txt|C.TXT", Items(_LB))
             File.WriteAllText(Path.Combine(_Dir, "z.aaa"), "z")
             ' Setting the flag again rereads the folder, and z.aaa moves ahead of a.log because
             ' ".aaa" sorts first.
             _LB.OzSortByExtension = True
             Assert.Equal("[sub]|z.aaa|a.log|b.txt|C.TXT", Items(_LB))
             _LB.OzSortByName = True
             Assert.Equal("[sub]|a.log|b.txt|C.TXT|z.aaa", Items(_LB))
             ' With neither sort on, only the count is checked, not the order.
             _LB.OzSortByName = False
             Assert.Equal(5, _LB.Items.Count)
           End Sub)
  End Sub

  <Fact>
  Public Sub BrowsesInsideZipWithShiftJisNames()
    Ui.Run(Sub()
             Dim _Dir As String = Nothing
             Dim _LB = NewList(_Dir)
             Dim _Zip As String = Path.Combine(_Dir, "x.zip")
             ' Entry names are stored in Shift-JIS, so the list has to decode them with that code
             ' page.
             Using _Z As New Ionic.Zip.ZipFile(Encoding.GetEncoding("shift_jis"))
               _Z.AddEntry("日本語.txt", "j")
               _Z.AddEntry("b.log", "b")
               _Z.AddDirectoryByName("sub")
               _Z.AddEntry("sub/c.txt", "c")
               _Z.Save(_Zip)
             End Using
             ' A "::" suffix names the inside of the zip. While zip browsing is off, nothing is
             ' listed.
             _LB.OzDirectory = _Zip & "::"
             Assert.Equal(0, _LB.Items.Count)
             _LB.OzEnableZip = True
             Assert.Equal("[sub]|b.log|日本語.txt", Items(_LB))
             _LB.OzSortByExtension = True
             Assert.Equal("[sub]|b.log|日本語.txt", Items(_LB))
             _LB.OzSortByExtension = False
             Assert.Equal(3, _LB.Items.Count)
             _LB.OzSelectedItem = "b.log"
             ' Reading the selection back yields the full path, the zip and entry joined by "::\".
             Assert.Equal(_Zip & "::\b.log", _LB.OzSelectedItem)
             _LB.OzDirectory = _Zip & "::\sub"
             Assert.Equal("c.txt", Items(_LB))
           End Sub)
  End Sub

  <Fact>
  Public Sub FollowsShortcuts()
    Ui.Run(Sub()
             Dim _Dir As String = Nothing
             Dim _LB = NewList(_Dir)
             Dim _Other As String = NewDir()
             File.WriteAllText(Path.Combine(_Other, "t.wav"), "w")
             ' One shortcut points at a folder and one at a file, each written by MakeLnk.
             MakeLnk(Path.Combine(_Dir, "fold.lnk"), _Other)
             MakeLnk(Path.Combine(_Dir, "song.lnk"), Path.Combine(_Other, "t.wav"))
             _LB.OzExtensions = New String() {".txt"}
             _LB.OzDirectory = _Dir
             ' fold.lnk is bracketed like a folder because its target is one. song.lnk is left out
             ' because .wav is not in the filter.
             Assert.Equal("[fold.lnk]|[sub]|b.txt|C.TXT", Items(_LB))
             _LB.OzExtensions = New String() {".wav"}
             ' Changing OzExtensions relists without setting the folder again.
             Assert.Equal("[fold.lnk]|[sub]|song.lnk", Items(_LB))
             ' A folder shortcut used as the directory lists its target folder.
             _LB.OzDirectory = Path.Combine(_Dir, "fold.lnk")
             Assert.Equal("t.wav", Items(_LB))
           End Sub)
  End Sub

  <Fact>
  Public Sub SelectionReportsTheFullPath()
    Ui.Run(Sub()
             Dim _Dir As String = Nothing
             Dim _LB = NewList(_Dir)
             Dim _Got As New List(Of String)
             AddHandler _LB.OzSelectedIndexChanged, Sub(s, e) _Got.Add(e.SelectedIndex & " " & e.SelectedItem)
             _LB.OzDirectory = _Dir
             _LB.OzSelectedIndex = 0
             _LB.OzSelectedItem = "b.txt"
             ' Index 0 is [sub], reported with a trailing backslash. b.txt is index 2, after [sub]
             ' and a.log.
             Assert.Equal(New String() {"0 " & _Dir & "\sub\", "2 " & _Dir & "\b.txt"}, _Got.ToArray)
             Assert.Equal(_Dir & "\b.txt", _LB.OzSelectedItem)
             ' Out of range: stored, nothing selected.
             _LB.OzSelectedIndex = 9
             ' The count is still 2, so the out-of-range index raised no event.
             Assert.Equal(2, _Got.Count)
           End Sub)
  End Sub

End Class
