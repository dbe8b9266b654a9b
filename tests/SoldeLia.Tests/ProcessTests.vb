Imports System.IO
Imports System.Text
Imports Xunit

''' <summary>
''' Start-up and the command line: SoldeLia.exe started from its own folder, its text files
''' beside it.
''' </summary>
Public Class ProcessTests

  ''' <summary>
  ''' xUnit creates a new instance for each test, so each test gets its own program folder.
  ''' </summary>
  Private ReadOnly _Dir As String = NewDir()

  Public Sub New()
    Dim _Bin As String = Path.GetDirectoryName(GetType(SoldeLia.clsFTP).Assembly.Location)
    ' "SoldeLia.exe*" also matches files named after the exe, and they are copied along with every
    ' dll.
    For Each _F As String In Directory.GetFiles(_Bin, "*.dll").Concat(Directory.GetFiles(_Bin, "SoldeLia.exe*"))
      File.Copy(_F, Path.Combine(_Dir, Path.GetFileName(_F)))
    Next
  End Sub

  Private Sub Write(ByVal _Name As String, ByVal ParamArray _Lines() As String)
    ' The program's text files are written and read in code page 932 (Shift-JIS).
    File.WriteAllLines(Path.Combine(_Dir, _Name), _Lines, Encoding.GetEncoding(932))
  End Sub

  Private Function Ini() As String()
    Return File.ReadAllLines(Path.Combine(_Dir, "SoldeLia.txt"), Encoding.GetEncoding(932))
  End Function

  ' Runs the program to its end (/t) and returns the seconds it took.
  Private Function Run(ByVal _Args As String) As Double
    ' The program runs under mono from the copied folder, so its text files are found beside it.
    Dim _Si As New ProcessStartInfo("mono", "SoldeLia.exe " & _Args)
    _Si.WorkingDirectory = _Dir
    _Si.UseShellExecute = False
    _Si.RedirectStandardError = True
    Dim _Start As Date = Now
    Using _P As Process = Process.Start(_Si)
      ' Reading stderr asynchronously keeps a full pipe from blocking the program before it exits.
      _P.BeginErrorReadLine()
      Assert.True(_P.WaitForExit(60000), "SoldeLia did not end")
    End Using
    ' A run that wrote Err.log fails the test even if it exited in time.
    Assert.False(File.Exists(Path.Combine(_Dir, "Err.log")))
    Return (Now - _Start).TotalSeconds
  End Function

  <Fact>
  Public Sub StartsFromBothSettingFormsAndRenamesOldFiles()
    Dim _Job As String = Path.Combine(_Dir, "job.txt")
    File.WriteAllText(_Job, "")
    ' The half-width katakana names are the old file names. After a run the full-width names exist
    ' and the old one is gone.
    Write("ﾘﾓｰﾄﾎｽﾄ.txt", "local,localhost,21,u,p,/")
    Write("ｼﾞｮﾌﾞﾘｽﾄ.txt", "[daily]," & _Job)
    ' This is the positional form of SoldeLia.txt, one value per line with no keys.
    Write("SoldeLia.txt", "[daily]", _Dir, "*.txt", "*", "local", "/pub", _Job, "a.txt", "10", "20", _
          "2026/01/02", "TODAY", "True", "", "", "", "", "", "/s/end.wav", "False")
    Run("/j[daily] /t")
    Assert.False(File.Exists(Path.Combine(_Dir, "ﾘﾓｰﾄﾎｽﾄ.txt")))
    Assert.True(File.Exists(Path.Combine(_Dir, "リモートホスト.txt")))
    Assert.True(File.Exists(Path.Combine(_Dir, "ジョブリスト.txt")))
    Dim _Ini() As String = Ini()
    Assert.Equal("Left=10", _Ini(0))
    Assert.Equal({"Selected Job=[daily]", "Selected Folder=" & _Dir & "\", "Local Mask=*.txt", "Remote Mask=*",
                  "Remote Host=local", "Remote Dir=/pub", "Current Def=" & _Job, "Local File=a.txt",
                  "Local Date Limit=2026/01/02", "Remote Date Limit=Today", "With Folder=True",
                  "Sound File=/s/end.wav", "Move Sound=False"}, _Ini.Skip(4).Take(13).ToArray)
    ' The Key=value form written at the end is read back at the next start.
    _Ini(6) = "Local Mask=*.csv"
    Write("SoldeLia.txt", _Ini)
    ' "/jdaily" is given without brackets and still has to select the same job.
    Run("/jdaily /t")
    Assert.Equal(_Ini.Skip(4).Take(13), Ini().Skip(4).Take(13))
  End Sub

  <Fact>
  Public Sub CommandLineRunsTheJobAtItsStartTime()
    Using _Srv As New FtpServer
      Directory.CreateDirectory(Path.Combine(_Srv.Root, "pub"))
      Dim _Lcl As String = NewDir()
      Directory.CreateDirectory(Path.Combine(_Lcl, "sub"))
      File.WriteAllText(Path.Combine(_Lcl, "a.txt"), "a")
      File.WriteAllText(Path.Combine(_Lcl, "sub", "b.txt"), "b")
      File.WriteAllText(Path.Combine(_Lcl, "old.txt"), "o")
      ' old.txt gets a 2020 date, and the assertion below expects it not to be uploaded.
      File.SetLastWriteTime(Path.Combine(_Lcl, "old.txt"), New Date(2020, 1, 1))
      Write("リモートホスト.txt", "local,127.0.0.1," & _Srv.Port & ",user,pass,/")
      Write("ジョブリスト.txt", "[j]," & _Dir & "\job.txt")
      Write("job.txt", _Lcl & "\,PUT,local,/<d>")
      ' /s sets a start time 4 seconds ahead, so the run should take at least about 2 seconds.
      ' "<d>=pub" fills the remote folder "/<d>".
      Dim _Sec As Double = Run("/jj /t /w /n /s" & Now.AddSeconds(4).ToString("HH:mm:ss") & " <d>=pub")
      Assert.InRange(_Sec, 2.0, 30.0)
      Assert.Equal("a", File.ReadAllText(Path.Combine(_Srv.Root, "pub", "a.txt")))
      Assert.Equal("b", File.ReadAllText(Path.Combine(_Srv.Root, "pub", "sub", "b.txt")))
      Assert.False(File.Exists(Path.Combine(_Srv.Root, "pub", "old.txt")))
    End Using
  End Sub

  <Fact>
  Public Sub SecondStartAfterNoFolderWasChosenRunsItsJob()
    Using _Srv As New FtpServer
      Dim _Lcl As String = NewDir()
      File.WriteAllText(Path.Combine(_Lcl, "a.txt"), "a")
      Write("リモートホスト.txt", "local,127.0.0.1," & _Srv.Port & ",user,pass,/")
      Write("ジョブリスト.txt", "[j]," & _Dir & "\job.txt")
      Write("job.txt", _Lcl & "\,PUT,local,/")
      Run("/jj /t")
      ' Deleting the upload shows that the second run transferred the file again and did not just
      ' find it still there.
      File.Delete(Path.Combine(_Srv.Root, "a.txt"))
      Run("/jj /t")
      Assert.Equal("a", File.ReadAllText(Path.Combine(_Srv.Root, "a.txt")))
    End Using
  End Sub

End Class
