' Runs the client end to end against a local FtpServer that each test seeds and inspects through
' its Root folder, while _Lcl is a fresh local folder. The constructor writes two hosts, local
' (start folder /pub on the test server) and down (port 1, which refuses). It then selects local
' and points the local tree at _Lcl. Tests act through FormMain's buttons or call its _PutSub,
' _GetSub and _MilSub routines directly, then check files on both sides and the result log.
' Dispose closes any open session and restores the shared options before stopping the server.
Imports System.IO
Imports SoldeLia
Imports Xunit

''' <summary>
''' Definitions, connection, remote commands, direct and batch runs against pyftpdlib, through
''' FormMain as the program joins them, and the rules they rest on.
''' </summary>
Public Class FtpTests
  Implements IDisposable

  ''' <summary>
  ''' xUnit makes a new FtpTests for each test, so every test gets its own server and local folder.
  ''' </summary>
  Private ReadOnly _Srv As New FtpServer
  Private ReadOnly _Lcl As String = NewDir()

  Public Sub New()
    App.Start()
    ' Server tree: pub/r.txt (3 bytes) and pub/in/i.txt; local tree: a.txt and sub/b.txt.
    Directory.CreateDirectory(Path.Combine(_Srv.Root, "pub", "in"))
    File.WriteAllText(Path.Combine(_Srv.Root, "pub", "r.txt"), "abc")
    File.WriteAllText(Path.Combine(_Srv.Root, "pub", "in", "i.txt"), "i")
    Directory.CreateDirectory(Path.Combine(_Lcl, "sub"))
    File.WriteAllText(Path.Combine(_Lcl, "a.txt"), "a")
    File.WriteAllText(Path.Combine(_Lcl, "sub", "b.txt"), "b")
    ' Fields are name, address, port, user, password and start folder; down uses port 1 so that
    ' connecting to it fails.
    WriteSjis("リモートホスト.txt", "local,127.0.0.1," & _Srv.Port & ",user,pass,/pub", "down,127.0.0.1,1,user,pass,/")
    Ui.Run(Sub()
             _InWork = False
             _ReadRmt()
             _FormMain._LB_RemoteList.SelectedItem = "local"
             _FormMain._TV_Local.OzSelectedDirectory = _Lcl
             _FormMain._LB_ResultList.Items.Clear()
           End Sub)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    Ui.Run(Sub()
             ' Disconnects only if a test left a session open; the flags below are shared by every
             ' test, so they go back to their defaults here.
             If _IsConnect Then _DisCon()
             _WithFld = False
             _LclMask = "*.*"
             _RmtMask = "*"
             _LimitLclDt = False
             _LimitRmtDt = False
             _RplCnt = -1
             _DirEx = False
           End Sub)
    _Srv.Dispose()
  End Sub

  Private Sub Click(ByVal _Btn As Button)
    Ui.Run(Sub() Fire(_Btn, "Click"))
  End Sub

  Private Sub SelectRows(ByVal _LV As ListView, ByVal ParamArray _Names() As String)
    Ui.Run(Sub()
             For Each _I As ListViewItem In _LV.Items
               ' Every row is assigned, so rows not named become deselected.
               _I.Selected = _Names.Contains(_I.Text)
             Next
           End Sub)
  End Sub

  Private Function Log() As String
    Return Ui.Eval(Function() Items(_FormMain._LB_ResultList))
  End Function

  ' The log shows lines through FormMain's worker, a moment after they are sent.
  Private Sub LogHas(ByVal _Text As String)
    WaitFor(Function() Items(_FormMain._LB_ResultList).Contains(_Text))
  End Sub

  Private Function Srv(ByVal ParamArray _Parts() As String) As String
    ' Maps path parts onto the server's root folder, such as Srv("pub", "a.txt").
    Return Path.Combine({_Srv.Root}.Concat(_Parts).ToArray)
  End Function

  ' Answers an InputBox with _Text.
  Private Sub Answer(ByVal _Title As String, ByVal _Text As String)
    ' The prompt is found by its title. Its first TextBox is filled and its AcceptButton pressed,
    ' which hands the answer back to the posted handler.
    WaitFor(Function() Not OpenForm(_Title) Is Nothing)
    Ui.Run(Sub()
             Dim _F As Form = OpenForm(_Title)
             _F.Controls.OfType(Of TextBox).First.Text = _Text
             _F.AcceptButton.PerformClick()
           End Sub)
  End Sub

  <Fact>
  Public Sub ConnectListBrowseAndDisconnect()
    ' The first click connects and changes the caption; the second click disconnects, empties the
    ' remote list and sends QUIT.
    Click(_FormMain._B_Con)
    Ui.Run(Sub()
             Assert.True(_IsConnect)
             Assert.Equal("切断", _FormMain._B_Con.Text)
             Assert.Equal("/pub", _FormMain._L_RemoteCurDir.Text)
             ' Folders list before files, each row showing name, then <DIR> or size, then a
             ' yyyy/MM/dd HH:mm time.
             Assert.Matches("^in <DIR> \d{4}/\d\d/\d\d \d\d:\d\d\|r.txt 3 \d{4}/", Items(_FormMain._LV_RemoteDir))
           End Sub)
    SelectRows(_FormMain._LV_RemoteDir, "in")
    Ui.Run(Sub() Fire(_FormMain._LV_RemoteDir, "DoubleClick"))
    Assert.StartsWith("i.txt 1 ", Ui.Eval(Function() Items(_FormMain._LV_RemoteDir)))
    Click(_FormMain._B_BackRemoteDir)
    Assert.Equal("/pub", Ui.Eval(Function() _CurRmtDir))
    Click(_FormMain._B_Con)
    Ui.Run(Sub()
             Assert.False(_IsConnect)
             Assert.Equal("接続", _FormMain._B_Con.Text)
             Assert.Equal(0, _FormMain._LV_RemoteDir.Items.Count)
           End Sub)
    LogHas("--> QUIT")
    ' The PASS line is logged without the password and is followed by the 230 reply.
    Assert.Matches("\d\d:\d\d:\d\d --> PASS\|\d\d:\d\d:\d\d <-- 230 ", Log())
    Assert.Contains("--> CWD /pub", Log())
  End Sub

  <Fact>
  Public Sub RefusedConnectionIsReported()
    Ui.Run(Sub()
             ' After the refused attempt the button keeps its caption, and the log names the host
             ' in angle brackets.
             _FormMain._LB_RemoteList.SelectedItem = "down"
             Fire(_FormMain._B_Con, "Click")
             Assert.False(_IsConnect)
             Assert.Equal("接続", _FormMain._B_Con.Text)
           End Sub)
    LogHas("接続できません <down>")
  End Sub

  <Fact>
  Public Sub DeleteMakeFolderAndRename()
    Click(_FormMain._B_Con)
    ' Both prompts are modal, so each button is posted and Answer fills the prompt from the test
    ' thread.
    Ui.Post(Sub() Fire(_FormMain._B_MkDirRemote, "Click"))
    Answer("作成するﾃﾞｨﾚｸﾄﾘ名を入力して下さい", "neu")
    WaitFor(Function() Items(_FormMain._LV_RemoteDir).Contains("neu <DIR>"))
    Assert.True(Directory.Exists(Srv("pub", "neu")))
    SelectRows(_FormMain._LV_RemoteDir, "r.txt")
    Ui.Post(Sub() Fire(_FormMain._B_RenRemote, "Click"))
    Answer("変更するﾌｧｨﾙ名を入力して下さい", "s.txt")
    WaitFor(Function() Items(_FormMain._LV_RemoteDir).Contains("s.txt 3"))
    Assert.True(File.Exists(Srv("pub", "s.txt")))
    ' Deleting in removes the folder along with its file, leaving only neu, whose row starts with
    ' these 9 characters.
    SelectRows(_FormMain._LV_RemoteDir, "in", "s.txt")
    Click(_FormMain._B_DelRemote)
    Assert.Equal("neu <DIR>", Ui.Eval(Function() Items(_FormMain._LV_RemoteDir)).Substring(0, 9))
    Assert.False(Directory.Exists(Srv("pub", "in")))
  End Sub

  <Fact>
  Public Sub DirectRunInEachMode()
    Click(_FormMain._B_Con)
    ' With _WithFld set, PUT carries the folder across, so sub arrives as pub/sub/b.txt.
    Ui.Run(Sub() _WithFld = True)
    ' PUT of a file and a <DIR> folder with its subfolders
    Click(_FormMain._B_Put)
    SelectRows(_FormMain._LV_LocalFile, "a.txt", "sub")
    Click(_FormMain._B_DirectExec)
    Assert.Equal("b", File.ReadAllText(Srv("pub", "sub", "b.txt")))
    Assert.True(File.Exists(Srv("pub", "a.txt")))
    ' MIL uploads what is newer
    File.WriteAllText(Path.Combine(_Lcl, "a.txt"), "a2")
    File.SetLastWriteTime(Srv("pub", "a.txt"), New Date(2020, 1, 1))
    Click(_FormMain._B_Mil)
    SelectRows(_FormMain._LV_LocalFile, "a.txt")
    Click(_FormMain._B_DirectExec)
    Assert.Equal("a2", File.ReadAllText(Srv("pub", "a.txt")))
    ' GET of a file and a folder, MOV of a file
    Click(_FormMain._B_Get)
    SelectRows(_FormMain._LV_RemoteDir, "in", "r.txt")
    Click(_FormMain._B_DirectExec)
    Assert.Equal("i", File.ReadAllText(Path.Combine(_Lcl, "in", "i.txt")))
    ' MOV downloads r.txt, removes it from the server and refreshes the local list.
    Click(_FormMain._B_Mov)
    SelectRows(_FormMain._LV_RemoteDir, "r.txt")
    Click(_FormMain._B_DirectExec)
    Assert.Equal("abc", File.ReadAllText(Path.Combine(_Lcl, "r.txt")))
    Assert.False(File.Exists(Srv("pub", "r.txt")))
    Assert.Contains("r.txt", Ui.Eval(Function() Items(_FormMain._LV_LocalFile)))
    Click(_FormMain._B_Put)
    ' The STOR from the first PUT is still in the log, and the title is back to its normal text
    ' after the runs.
    LogHas("--> STOR a.txt")
    Assert.Equal("SoldeLia Ver 1.0.0", Ui.Eval(Function() _FormMain.Text))
  End Sub

  <Fact>
  Public Sub MasksAndDateLimits()
    ' Locally, a.txt is backdated and c.log falls outside *.txt, so only n.txt goes up. Remotely,
    ' r.txt is backdated and g.log falls outside _RmtMask, so only g.txt and the just-uploaded
    ' n.txt come down, even though _GetSub is given *.
    File.WriteAllText(Path.Combine(_Lcl, "c.log"), "c")
    File.WriteAllText(Path.Combine(_Lcl, "n.txt"), "n")
    File.SetLastWriteTime(Path.Combine(_Lcl, "a.txt"), New Date(2020, 1, 1))
    File.WriteAllText(Srv("pub", "g.txt"), "g")
    File.WriteAllText(Srv("pub", "g.log"), "g")
    File.SetLastWriteTime(Srv("pub", "r.txt"), New Date(2020, 1, 1))
    Click(_FormMain._B_Con)
    Ui.Run(Sub()
             _LimitLclDt = True
             _LclDt = Today
             _LimitRmtDt = True
             _RmtDt = Today
             _RmtMask = "*.txt"
             Directory.CreateDirectory(_Lcl & "/in")
             ' Called directly inside Ui.Run, so both transfers finish before the checks run.
             _PutSub("", _Lcl, "*.txt", "/pub")
             _GetSub("", "/pub", "*", _Lcl & "\in")
           End Sub)
    Assert.False(File.Exists(Srv("pub", "a.txt")))
    Assert.False(File.Exists(Srv("pub", "c.log")))
    Assert.Equal("n", File.ReadAllText(Srv("pub", "n.txt")))
    Assert.Equal({"g.txt", "n.txt"}, Directory.GetFiles(Path.Combine(_Lcl, "in")).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray)
  End Sub

  <Fact>
  Public Sub MirrorUploadsSkipsAndDeletes()
    ' Server a.txt is older than local a.txt and is replaced. Local b.txt copies sub/b.txt dated
    ' 2019, older than the server b.txt just written, so it is skipped with a logged message.
    ' r.txt and in exist only on the server, so mirroring removes them.
    File.WriteAllText(Srv("pub", "a.txt"), "old")
    File.SetLastWriteTime(Srv("pub", "a.txt"), New Date(2020, 1, 1))
    File.WriteAllText(Srv("pub", "b.txt"), "kept")
    File.SetLastWriteTime(Path.Combine(_Lcl, "sub", "b.txt"), New Date(2019, 1, 1))
    File.Copy(Path.Combine(_Lcl, "sub", "b.txt"), Path.Combine(_Lcl, "b.txt"))
    File.SetLastWriteTime(Path.Combine(_Lcl, "b.txt"), New Date(2019, 1, 1))
    Click(_FormMain._B_Con)
    Ui.Run(Sub() _MilSub("", _Lcl, "*", "/pub"))
    Assert.Equal("a", File.ReadAllText(Srv("pub", "a.txt")))
    Assert.Equal("kept", File.ReadAllText(Srv("pub", "b.txt")))
    Assert.Equal("b", File.ReadAllText(Srv("pub", "sub", "b.txt")))
    Assert.False(File.Exists(Srv("pub", "r.txt")))
    Assert.False(Directory.Exists(Srv("pub", "in")))
    LogHas("をｽｷｯﾌﾟします")
  End Sub

  <Fact>
  Public Sub BatchRunsTheJobWithVariables()
    Dim _Def As String = Path.Combine(_Lcl, "job.txt")
    ' Each line reads local path, mode, host, remote path. <v> becomes x from the replacement
    ' table, so sub is uploaded into /pub/x. r* matches r.txt, in is fetched as a folder, and
    ' m.txt is moved.
    File.WriteAllLines(_Def, {
      _Lcl & "\sub\,PUT,local,/pub/<v>",
      _Lcl & "\dl,GET,local,/pub/r*",
      _Lcl & "\dl,GET,local,/pub/in",
      _Lcl & "\dl,MOV,local,/pub/m.txt"})
    File.WriteAllText(Srv("pub", "m.txt"), "m")
    Directory.CreateDirectory(Path.Combine(_Lcl, "dl"))
    Directory.CreateDirectory(Srv("pub", "x"))
    WriteSjis("ジョブリスト.txt", "[j]," & _Def)
    Ui.Run(Sub()
             _RplCnt = 0
             _RplName = {"<v>"}
             _RplValue = {"x"}
             _ReadJob()
             _FormMain._LB_JobList.SelectedItem = "[j]"
             ' An abort left from an earlier batch does not stop this one.
             _Abt = True
             Fire(_FormMain._B_BatExec, "Click")
           End Sub)
    ' The batch carries on after the click; it is over once _BatEx is off, the caption is back and
    ' the session is closed.
    WaitFor(Function() Not _BatEx AndAlso _FormMain._B_BatExec.Text = "バッチ実行" AndAlso Not _IsConnect)
    Assert.Equal("abc", File.ReadAllText(Path.Combine(_Lcl, "dl", "r.txt")))
    Assert.Equal("i", File.ReadAllText(Path.Combine(_Lcl, "dl", "in", "i.txt")))
    Assert.Equal("b", File.ReadAllText(Srv("pub", "x", "b.txt")))
    Assert.Equal("m", File.ReadAllText(Path.Combine(_Lcl, "dl", "m.txt")))
    Assert.False(File.Exists(Srv("pub", "m.txt")))
    Assert.Equal("SoldeLia Ver 1.0.0", Ui.Eval(Function() _FormMain.Text))
    LogHas("ﾊﾞｯﾁ実行終了")
    ' The folder GET logs RETR with the full remote path of each file.
    LogHas("--> RETR /pub/in/i.txt")
  End Sub

  <Fact>
  Public Sub BatchRunsOnlyTheSelectedRows()
    Dim _Def As String = Path.Combine(_Lcl, "job2.txt")
    File.WriteAllLines(_Def, {_Lcl & "\a.txt,PUT,local,/pub", _Lcl & "\sub,PUT,local,/pub"})
    WriteSjis("ジョブリスト.txt", "[k]," & _Def)
    Ui.Run(Sub()
             _ReadJob()
             _FormMain._LB_JobList.SelectedItem = "[k]"
             ' Only row 1 is selected, so only the sub line runs and a.txt on row 0 is not
             ' uploaded.
             _FormMain._LV_DefList.Items(1).Selected = True
             Fire(_FormMain._B_BatExec, "Click")
           End Sub)
    WaitFor(Function() Not _BatEx AndAlso _FormMain._B_BatExec.Text = "バッチ実行")
    Assert.True(File.Exists(Srv("pub", "sub", "b.txt")))
    Assert.False(File.Exists(Srv("pub", "a.txt")))
  End Sub

  <Fact>
  Public Sub TimerRepeatsTheBatch()
    Dim _Def As String = Path.Combine(_Lcl, "job3.txt")
    File.WriteAllLines(_Def, {_Lcl & "\a.txt,PUT,local,/pub"})
    WriteSjis("ジョブリスト.txt", "[r]," & _Def)
    Ui.Run(Sub()
             _ReadJob()
             _FormMain._LB_JobList.SelectedItem = "[r]"
             ' _Tr2 is in milliseconds, as 1 h 30 min giving 5,400,000 in the option test shows.
             ' With 400 ms and _RptT at 2, the wait ends when _Tr2 is back to 0 and the log holds
             ' two STOR a.txt lines.
             _Tr2 = 400
             _RptT = 2
             Fire(_FormMain._B_BatExec, "Click")
           End Sub)
    WaitFor(Function() _Tr2 = 0 AndAlso Not _BatEx AndAlso _FormMain._B_BatExec.Text = "バッチ実行")
    WaitFor(Function() Log().Split("|"c).Count(Function(s) s.Contains("--> STOR a.txt")) = 2)
  End Sub

  <Fact>
  Public Sub DefinitionsAreAddedSortedEditedAndDeleted()
    Dim _Def As String = Path.Combine(_Lcl, "defs.txt")
    ' The file starts with a single GET line for down; the PUT line for local is added from the
    ' selected a.txt.
    File.WriteAllLines(_Def, {"/x\,GET,down,/d"})
    WriteSjis("ジョブリスト.txt", "[d]," & _Def)
    Click(_FormMain._B_Con)
    Ui.Run(Sub()
             _ReadJob()
             _FormMain._LB_JobList.SelectedItem = "[d]"
             Fire(_FormMain._B_Put, "Click")
             _FormMain._LV_LocalFile.Items.Cast(Of ListViewItem).First(Function(i) i.Text = "a.txt").Selected = True
             Fire(_FormMain._B_AddDef, "Click")
             ' Sorted by the host's place in the host list: local before down.
             Assert.Equal(_Lcl & "\a.txt ＞ local /pub|/x\ ＜ down /d", Items(_FormMain._LV_DefList))
             ' Host, mode and local folder are moved away on purpose; selecting definition row 0
             ' brings back PUT, local and _Lcl from that line.
             _FormMain._LB_RemoteList.SelectedItem = "down"
             Fire(_FormMain._B_Get, "Click")
             _FormMain._TV_Local.OzSelectedDirectory = "/"
             _FormMain._LV_DefList.Items(0).Selected = True
             Assert.True(_LocPut AndAlso Not _LocGet)
             Assert.Equal("local", _CurRmtHst)
             Assert.Equal(_Lcl, _FormMain._TV_Local.OzSelectedDirectory)
             ' Editing row 0 changes its remote folder to /pub/in. Row 1, the down line, is then
             ' deleted, leaving one line in the file.
             Fire(_FormMain._LV_DefList, "DoubleClick")
             _FormManageDef._TB_DefRemoteDir.Text = "/pub/in"
             Fire(_FormManageDef._B_DefOK, "Click")
             _FormMain._LV_DefList.Items(1).Selected = True
             Fire(_FormMain._LV_DefList, "DoubleClick")
             Fire(_FormManageDef._B_DefDel, "Click")
           End Sub)
    Assert.Equal(New String() {_Lcl & "\a.txt,PUT,local,/pub/in"}, File.ReadAllLines(_Def))
  End Sub

  <Fact>
  Public Sub ClientRulesAbsentFileRefusedCommandAndMultiLineReply()
    ' A second server is started with a 90-character string, and clsFTP is driven without the
    ' form.
    Using _Long As New FtpServer(New String("x"c, 90))
      Dim _Ftp As New clsFTP
      Assert.True(_Ftp.Login("127.0.0.1", _Long.Port.ToString, "user", "pass"))
      ' For absent names the size is -1 and delete raises nothing. Changing into a missing folder
      ' returns False, and listing an empty folder gives no rows.
      Assert.Equal(-1L, _Ftp.GetFileSize("none.txt"))
      _Ftp.DeleteFile("none.txt")
      Assert.False(_Ftp.SetDirectory("/none"))
      Assert.Empty(_Ftp.GetFileList("*.txt"))
      File.WriteAllText(Path.Combine(_Long.Root, "a.txt"), "a")
      File.WriteAllText(Path.Combine(_Long.Root, "b.log"), "b")
      ' The mask keeps a.txt and drops b.log, and the row ends with a space and the name.
      Assert.EndsWith(" a.txt", Assert.Single(_Ftp.GetFileList("*.txt")))
      ' With _RqPASV set, an empty mask lists both files; the flag is switched back for later
      ' tests.
      _RqPASV = True
      Assert.Equal(2, _Ftp.GetFileList("").Length)
      _RqPASV = False
      ' GetFileDate matches the server file's write time to the second.
      Assert.Equal(File.GetLastWriteTime(Path.Combine(_Long.Root, "a.txt")).ToString("yyyyMMddHHmmss"), _Ftp.GetFileDate("a.txt").ToString("yyyyMMddHHmmss"))
      _Ftp.CloseConnection()
      ' A wrong password makes Login return False, while a refused port throws SocketException
      ' instead.
      Assert.False(_Ftp.Login("127.0.0.1", _Long.Port.ToString, "user", "wrong"))
      Assert.Throws(Of Net.Sockets.SocketException)(Sub() _Ftp.Login("127.0.0.1", "1", "user", "pass").ToString())
    End Using
  End Sub

End Class
