' Drives FormMain and its dialogs on the UI thread through Ui.Run, raising control events with
' Fire and reading lists through Items, which joins the rows with "|". Each test seeds files under
' Dir or a fresh NewDir folder and works the controls as a user would. It then checks either the
' controls or the files the program writes back, read with ReadSjis. Program state sits in shared
' globals, so tests that change options such as _LclMask, _Tr2 or _RplCnt set them back before
' leaving. Handlers that open a blocking dialog are queued with Ui.Post, and the test thread waits
' for the dialog with WaitFor.
Imports System.IO
Imports SoldeLia
Imports Xunit

''' <summary>
''' Hosts, jobs, raw editing, local browsing, option dialogs, the result log and exit, through
''' FormMain and the dialogs it opens.
''' </summary>
Public Class FormTests

  ''' <summary>
  ''' App.Start runs before every test, because xUnit builds a new FormTests instance for each one.
  ''' </summary>
  Public Sub New()
    App.Start()
  End Sub

  ' The host and job lists as a fresh build ships them, with only their *追加* rows.
  Private Sub CopyShipped(ByVal _Name As String)
    ' Copies the file from the folder holding the clsFTP assembly over any copy in Dir, so the
    ' test starts from the shipped list and not from one an earlier test left behind.
    File.Copy(Path.Combine(Path.GetDirectoryName(GetType(clsFTP).Assembly.Location), _Name), Path.Combine(Dir, _Name), True)
  End Sub

  <Fact>
  Public Sub HostsAreAddedEditedAndDeleted()
    CopyShipped("リモートホスト.txt")
    Ui.Run(Sub()
             ' _ReadRmt loads the copied file into _LB_RemoteList so that its *追加* row can be
             ' double-clicked.
             _ReadRmt()
             For Each _Name As String In {"a", "b"}
               _FormMain._LB_RemoteList.SelectedItem = "*追加*"
               Fire(_FormMain._LB_RemoteList, "DoubleClick")
               Assert.Equal("21", _FormManageRemort._TB_RemotePort.Text)
               _FormManageRemort._TB_RemoteName.Text = _Name
               _FormManageRemort._TB_RemoteAddress.Text = "localhost"
               _FormManageRemort._TB_RemoteUser.Text = "v"
               Fire(_FormManageRemort._B_RmtOK, "Click")
             Next
             Assert.Equal("a|b|*追加*", Items(_FormMain._LB_RemoteList))
             _FormMain._LB_RemoteList.SelectedItem = "b"
             Fire(_FormMain._LB_RemoteList, "DoubleClick")
             Assert.Equal("v", _FormManageRemort._TB_RemoteUser.Text)
             ' Editing b keeps its user and changes only the port, which then appears as 2121 in
             ' the saved file.
             _FormManageRemort._TB_RemotePort.Text = "2121"
             Fire(_FormManageRemort._B_RmtOK, "Click")
             _FormMain._LB_RemoteList.SelectedItem = "a"
             Fire(_FormMain._LB_RemoteList, "DoubleClick")
             ' Deleting a from its own dialog leaves b and the *追加* row.
             Fire(_FormManageRemort._B_RmtDel, "Click")
           End Sub)
    ' Saved fields run name, address, port, user, password and remote folder. b has an empty
    ' password because none was typed, and the *追加* row keeps its shipped defaults.
    Assert.Equal("b,localhost,2121,v,,/|*追加*,address,21,usr,password,/", ReadSjis("リモートホスト.txt"))
  End Sub

  <Fact>
  Public Sub JobsAreAddedWithTheirFilePickedEditedAndDeleted()
    Dim _Jobs As String = NewDir()
    ' Of the three files only the two .txt ones should appear in the job file list. new.txt is
    ' given content so that the final check can show the job dialog rewrote it.
    File.WriteAllText(Path.Combine(_Jobs, "x.log"), "")
    File.WriteAllText(Path.Combine(_Jobs, "a.txt"), "")
    File.WriteAllText(Path.Combine(_Jobs, "new.txt"), "/tmp\,PUT,h,/r")
    CopyShipped("ジョブリスト.txt")
    Ui.Run(Sub()
             _ReadJob()
             For Each _Name As String In {"a", "new"}
               ' The list is cleared first, so only the row set next is selected.
               _FormMain._LB_JobList.ClearSelected()
               _FormMain._LB_JobList.SelectedItem = "*追加*"
               Fire(_FormMain._LB_JobList, "DoubleClick")
               _FormManageJob._TB_JobName.Text = "[" & _Name & "]"
               _FormManageJob._TV_Job.OzSelectedDirectory = _Jobs
               Assert.Equal("a.txt|new.txt", Items(_FormManageJob._LB_JobFileList))
               _FormManageJob._LB_JobFileList.OzSelectedItem = _Name & ".txt"
               ' Picking a file fills _TB_JobFile with the folder and the name joined by a
               ' backslash.
               Assert.Equal(_Jobs & "\" & _Name & ".txt", _FormManageJob._TB_JobFile.Text)
               Fire(_FormManageJob._B_JobOK, "Click")
             Next
             Assert.Equal("[a]|[new]|*追加*", Items(_FormMain._LB_JobList))
             ' a.txt is rewritten after its job exists, so selecting [a] must read the definitions
             ' afresh; a GET line is shown with ＜ between the local and remote sides.
             File.WriteAllText(Path.Combine(_Jobs, "a.txt"), "/tmp\,GET,h,/r/f")
             _FormMain._LB_JobList.ClearSelected()
             _FormMain._LB_JobList.SelectedItem = "[a]"
             Assert.Equal("/tmp\ ＜ h /r/f", Items(_FormMain._LV_DefList))
             Fire(_FormMain._LB_JobList, "DoubleClick")
             ' Under Mono a double-click on the selected row raises SelectedIndexChanged again.
             Fire(_FormMain._LB_JobList, "SelectedIndexChanged")
             ' Renaming [a] to [c] keeps its file, as the saved list shows.
             _FormManageJob._TB_JobName.Text = "[c]"
             Fire(_FormManageJob._B_JobOK, "Click")
             _FormMain._LB_JobList.ClearSelected()
             _FormMain._LB_JobList.SelectedItem = "[new]"
             Fire(_FormMain._LB_JobList, "DoubleClick")
             Fire(_FormManageJob._B_JobDel, "Click")
           End Sub)
    ' [new] has been deleted, leaving [c] with a.txt's full path and the *追加* row with its shipped
    ' placeholder.
    Assert.Equal("[c]," & _Jobs & "\a.txt|*追加*,_", ReadSjis("ジョブリスト.txt"))
    ' A new job's file is created empty.
    Assert.Equal("", File.ReadAllText(Path.Combine(_Jobs, "new.txt")))
  End Sub

  <Fact>
  Public Sub RawTextIsEditedWithCtrlEnterAndAllHosts()
    ' Two hosts are written so that the all-hosts button has a second host, b, to copy the line
    ' for.
    WriteSjis("リモートホスト.txt", "a,localhost,21,u,p,/", "b,localhost,21,u,p,/")
    Dim _Def As String = Path.Combine(Dir, "def6.txt")
    File.WriteAllText(_Def, "/tmp\,PUT,a,/r" & vbCrLf)
    Ui.Run(Sub()
             _ReadRmt()
             ReDim _CurDef(0)
             _CurDef(0) = _Def
             _ActPain = 3
           End Sub)
    Ui.Post(Sub()
              Dim _Msg As New Message
              ' ProcessCmdKey is protected, so reflection calls it with an empty Message and
              ' Control+Enter. The call is posted so the test thread is free to wait for the
              ' editor to appear.
              _FormMain.GetType.GetMethod("ProcessCmdKey", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic) _
                .Invoke(_FormMain, New Object() {_Msg, Keys.Control Or Keys.Enter})
            End Sub)
    WaitFor(Function() _FormIniEdit.Visible)
    Ui.Run(Sub()
             ' Line endings are brought to CRLF and doubled CRs collapsed, so the check holds
             ' whichever ending the text box uses.
             Assert.Equal("/tmp\,PUT,a,/r" & vbCrLf, _FormIniEdit._RTB_IniText.Text.Replace(vbLf, vbCrLf).Replace(vbCr & vbCr, vbCr))
             ' All hosts repeats the line once per listed host: the line for a gains a copy naming
             ' b, and OK writes both to the file and to _LV_DefList.
             Fire(_FormIniEdit._B_IniAll, "Click")
             Fire(_FormIniEdit._B_IniOK, "Click")
           End Sub)
    WaitFor(Function() Not _FormIniEdit.Visible)
    Assert.Equal("/tmp\,PUT,a,/r" & vbCrLf & "/tmp\,PUT,b,/r" & vbCrLf, File.ReadAllText(_Def).Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf))
    Assert.Equal(2, Ui.Eval(Function() _FormMain._LV_DefList.Items.Count))
  End Sub

  <Fact>
  Public Sub LocalFolderTreeAndFileList()
    ' _Root holds a.txt of 1 byte and a folder sub containing b.txt of 2 bytes.
    Dim _Root As String = NewDir()
    Directory.CreateDirectory(Path.Combine(_Root, "sub"))
    File.WriteAllText(Path.Combine(_Root, "sub", "b.txt"), "bb")
    File.WriteAllText(Path.Combine(_Root, "a.txt"), "a")
    Ui.Run(Sub()
             Assert.Equal("/", _FormMain._TV_Local.Nodes(0).Text)
             _FormMain._TV_Local.OzSelectedDirectory = _Root
             ' Choosing a folder sets _CurLclDir with a trailing backslash.
             Assert.Equal(_Root & "\", _CurLclDir)
             ' Each row reads name, then <DIR> or size, then a time stamp. The .. row keeps its
             ' first 9 characters and every other row loses its last 17, so the check does not
             ' depend on file times.
             Assert.Equal(".. <DIR> |sub <DIR>|a.txt 1", String.Join("|", Items(_FormMain._LV_LocalFile).Split("|"c).Select(Function(s) s.Substring(0, If(s.StartsWith(".."), 9, s.Length - 17)))))
             _FormMain._LV_LocalFile.Items(1).Selected = True
             ' Row 1 is sub, after the .. row; double-clicking it moves the tree into sub, and
             ' double-clicking row 0 moves back up.
             Fire(_FormMain._LV_LocalFile, "DoubleClick")
             Assert.Equal(Path.Combine(_Root, "sub"), _FormMain._TV_Local.OzSelectedDirectory)
             Assert.StartsWith(".. <DIR> |b.txt 2 ", Items(_FormMain._LV_LocalFile))
             _FormMain._LV_LocalFile.Items(0).Selected = True
             Fire(_FormMain._LV_LocalFile, "DoubleClick")
             Assert.Equal(_Root, _FormMain._TV_Local.OzSelectedDirectory)
           End Sub)
  End Sub

  <Fact>
  Public Sub OptionDialogsSetTheirOptions()
    Dim _Snd As String = NewDir()
    File.WriteAllText(Path.Combine(_Snd, "end.wav"), "")
    File.WriteAllText(Path.Combine(_Snd, "x.txt"), "")
    Ui.Run(Sub()
             ' One replacement variable, <day>, is set up through _RplSet so the replace dialog
             ' has a row to show.
             _RplCnt = 0
             _RplName = New String() {"<day>"}
             _RplValue = New String() {"1"}
             _RplSet()
             Fire(_FormMain._B_Setting, "Click")
             _FormOpt._ChkB_WithFolder.Checked = True
             _FormOpt._ChkB_Sound.Checked = True
             ' Ticking the sound box enables the folder tree. Only the .wav file is listed, and
             ' choosing it sets _SundFile to its full path.
             Assert.True(_FormOpt._TV_Sound.Enabled)
             _FormOpt._TV_Sound.OzSelectedDirectory = _Snd
             Assert.Equal("end.wav", Items(_FormOpt._LB_Sound))
             _FormOpt._LB_Sound.OzSelectedIndex = 0
             Assert.Equal(_Snd & "\end.wav", _SundFile)
             ' Both checkboxes take effect at once, before OK is pressed.
             Assert.True(_WithFld AndAlso _MoveSound)
             Fire(_FormOpt._B_Repeat, "Click")
             ' An interval of 1 h 30 min gives _Tr2 = 1×3,600,000 + 30×60,000 = 5,400,000 ms, and
             ' the 00:00 start leaves _Tr1 at 0.
             _FormRepeatOpt._TB_DiffH.Text = "1"
             _FormRepeatOpt._TB_DiffM.Text = "30"
             _FormRepeatOpt._TB_StartTime.Text = "00:00"
             Fire(_FormRepeatOpt._B_RptOK, "Click")
             Assert.Equal(5400000.0, _Tr2)
             Assert.Equal(0.0, _Tr1)
             ' Reset so that later tests do not start with a repeat interval set.
             _Tr2 = 0
             Fire(_FormOpt._B_Limit, "Click")
             ' Checks the layout: the OK button sits below the last checkbox.
             Assert.True(_FormLimitOpt._B_OK.Top >= _FormLimitOpt._ChkB_Remote_Date_Today.Bottom)
             _FormLimitOpt._TB_Local_Mask.Text = "*.txt"
             _FormLimitOpt._ChkB_Remote_Date_Today.Checked = True
             Fire(_FormLimitOpt._B_OK, "Click")
             Assert.Equal("*.txt", _LclMask)
             Assert.True(_LimitRmtDt AndAlso _RmtDtToday)
             _LclMask = "*.*"
             _LimitRmtDt = False
             Fire(_FormOpt._B_Replace, "Click")
             Assert.Equal("<day>", _FormReplaceVar._TB_N_01.Text)
             ' _TB_V_01 is focused and its Enter event raised before _B04 is clicked. The check
             ' after it shows today's day, as two digits (07 on the 7th), written into
             ' _RplValue(0).
             _FormReplaceVar._TB_V_01.Focus()
             Fire(_FormReplaceVar._TB_V_01, "Enter")
             Fire(_FormReplaceVar._B04, "Click")
             Assert.Equal(Today.Day.ToString("00"), _RplValue(0))
             Fire(_FormReplaceVar._B09, "Click")
             ' Both boxes are cleared before OK so _WithFld and _MoveSound do not carry into later
             ' tests; _RplCnt then goes back to -1.
             _FormOpt._ChkB_WithFolder.Checked = False
             _FormOpt._ChkB_Sound.Checked = False
             Fire(_FormOpt._B_OK, "Click")
             _RplCnt = -1
           End Sub)
  End Sub

  <Fact>
  Public Sub ResultLogIsSavedAndCleared()
    Ui.Run(Sub()
             ' The list is emptied first, so the saved log holds only these two lines, numbered
             ' from 0001.
             _FormMain._LB_ResultList.Items.Clear()
             ' The text after PASS is dropped when the log is written to the file, as the first
             ' saved line shows.
             _FormMain._AddLog("--> PASS secret")
             _FormMain._AddLog("<-- 230 ok")
           End Sub)
    ' The menu item opens a modal file dialog, so it is posted. The loop below finds that dialog
    ' as the one visible modal form other than _FormMain.
    Ui.Post(Sub() _FormMain._MI_Wrt.PerformClick())
    ' The file dialog is cancelled: the log goes to SoldeLia_yyMMdd.log beside the program.
    Dim _Dlg As Form = Nothing
    WaitFor(Function()
              For Each _F As Form In Application.OpenForms
                If Not _F Is _FormMain AndAlso _F.Visible AndAlso _F.Modal Then _Dlg = _F
              Next
              Return Not _Dlg Is Nothing
            End Function)
    Ui.Run(Sub() _Dlg.DialogResult = DialogResult.Cancel)
    Dim _Log As String = Path.Combine(Dir, "SoldeLia_" & Today.ToString("yyMMdd") & ".log")
    ' The file is written after the dialog closes, so the test waits until it holds two lines.
    WaitFor(Function() File.Exists(_Log) AndAlso File.ReadAllLines(_Log).Length = 2)
    Dim _Lines() As String = File.ReadAllLines(_Log)
    Assert.Matches("^0001 \d\d:\d\d:\d\d --> PASS$", _Lines(0))
    Assert.Matches("^0002 \d\d:\d\d:\d\d <-- 230 ok$", _Lines(1))
    Ui.Run(Sub()
             _FormMain._MI_Clr.PerformClick()
             Assert.Equal(0, _FormMain._LB_ResultList.Items.Count)
           End Sub)
  End Sub

  <Fact>
  Public Sub ExitSavesTheSettings()
    Ui.Run(Sub()
             _LclMask = "*.csv"
             ' Cancelling FormClosing keeps _FormMain open for the other tests while the exit
             ' button still saves the settings.
             Dim _Keep As FormClosingEventHandler = Sub(s, e) e.Cancel = True
             AddHandler _FormMain.FormClosing, _Keep
             Fire(_FormMain._B_Exit, "Click")
             RemoveHandler _FormMain.FormClosing, _Keep
             _LclMask = "*.*"
           End Sub)
    ' The settings file, read with its lines joined by |, starts with Left= and holds the mask set
    ' just before exit.
    Dim _Ini As String = ReadSjis("SoldeLia.txt")
    Assert.StartsWith("Left=", _Ini)
    Assert.Contains("|Local Mask=*.csv|", _Ini)
  End Sub

End Class
