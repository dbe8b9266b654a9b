Imports System.IO
Imports System.Media

''' <summary>
''' Connection, listing, definition-list and batch routines. Those that may run on the batch
''' thread reach FormMain only through _FormMain.Invoke.
''' </summary>
Partial Module Module1

  ''' <summary>
  ''' True while _BatExec3 runs, so that an abort is reset only once the batch has seen it.
  ''' </summary>
  Private _InBat As Boolean
  ''' <summary>
  ''' The host the batch connection is open to.
  ''' </summary>
  Private _BatHst As String

  Public Sub _ConSub()
    Try
      _IsConnect = False
      _Ftp = New clsFTP
      If _Ftp.Login(_CurAdr, _CurPort, _CurUsr, _CurPass) Then
        _IsConnect = True
        _FormMain.Invoke(New _DlgStrStr(AddressOf _FormMain._BtnTxt), "_B_Con", "切断")
        If _CurRoot <> "" Then
          _Ftp.SetDirectory(_CurRoot)
        End If
        Call _GetCurDir()
        Call _ShowFolder()
      Else
        _Ftp.CloseConnection()
      End If
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
    Try
      If Not _IsConnect Then
        _FormMain.Invoke(New _DlgStr(AddressOf _FormMain._MainSts), "*** <<警告>> 接続できません <" & _CurRmtHst & ">")
        _FormMain.Invoke(New _DlgStr(AddressOf _FormMain._AddLog), " *** 接続できません <" & _CurRmtHst & "><" & _CurAdr & "><" & _CurPort & ">")
      End If
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _DisCon()
    Try
      _IsConnect = False
      _Ftp.CloseConnection()
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
    Try
      _FormMain.Invoke(New _DlgStrStr(AddressOf _FormMain._BtnTxt), "_B_Con", "接続")
      _FormMain.Invoke(New _Dlg(AddressOf _FormMain._LVRmtDirClr))
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _GetCurDir()
    Try
      _CurRmtDir = _Ftp.GetCurrentDirectory()
      _FormMain.Invoke(New _DlgStr(AddressOf _FormMain._LRmtCurDirTxt), _CurRmtDir)
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Lists the current remote folder: name, "&lt;DIR&gt;" or the size, the date. Only files are
  ''' filtered by _RmtMask.
  ''' </summary>
  Public Sub _ShowFolder()
    Try
      Dim _Tok() As String
      Dim _Name As String
      _FormMain.Invoke(New _Dlg(AddressOf _FormMain._LVRmtDirClr))
      For Each _Str As String In _Ftp.GetFileList("")
        _Tok = _Str.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
        ' 05-20-97  03:45PM       <DIR>          pub
        ' drwsrwsr-x   2 ftp      public       120 Jun  7  1996 pub
        If _Tok(1).IndexOf(":") > -1 Then
          _Name = Trim(_Str.Substring(_Str.IndexOf(_Tok(2)) + _Tok(2).Length))
        Else
          _Name = Trim(_Str.Substring(_Str.IndexOf(_Tok(5)) + 13))
        End If
        If _Name = "." OrElse _Name = ".." Then
          ' 表示しない
        ElseIf _Tok(2) = "<DIR>" OrElse _Tok(0).StartsWith("d") Then
          _FormMain.Invoke(New _DlgStr3Int(AddressOf _FormMain._LVRmtDirAdd), _Name, "<DIR>", _SpltDate(_Str).ToString("yyyy/MM/dd HH:mm"), 2)
        ElseIf _Name Like _RmtMask Then
          _FormMain.Invoke(New _DlgStr3Int(AddressOf _FormMain._LVRmtDirAdd), _Name, _SpltSize(_Str).ToString, _SpltDate(_Str).ToString("yyyy/MM/dd HH:mm"), 3)
        End If
      Next
      _FormMain.Invoke(New _Dlg(AddressOf _FormMain._LVRmtDirCHW))
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Lists _CurLclDir: ".." unless at a root, folders as "&lt;DIR&gt;", then the files that match
  ''' _LclMask with size and date.
  ''' </summary>
  Public Sub _MakFileList()
    Try
      Dim _Dir As String = _CurLclDir
      Dim _Dirs() As String = Directory.GetDirectories(_Dir)
      Dim _Files() As String = Directory.GetFiles(_Dir)
      Array.Sort(_Dirs)
      Array.Sort(_Files)
      _FormMain._MainSuspend()
      _FormMain._LVLclClr()
      If Path.GetPathRoot(_Dir).TrimEnd("\"c, "/"c) <> _Dir.TrimEnd("\"c, "/"c) Then
        _FormMain._LVLclAdd("..", "<DIR>", "", 0)
      End If
      For Each _Str As String In _Dirs
        _FormMain._LVLclAdd(Path.GetFileName(_Str), "<DIR>", Directory.GetLastWriteTime(_Str).ToString("yyyy/MM/dd HH:mm"), 0)
      Next
      For Each _Str As String In _Files
        If Path.GetFileName(_Str).ToLower Like _LclMask.ToLower Then
          _FormMain._LVLclAdd(Path.GetFileName(_Str), New FileInfo(_Str).Length.ToString, File.GetLastWriteTime(_Str).ToString("yyyy/MM/dd HH:mm"), 1)
        End If
      Next
      _FormMain._LVLclCHW()
      _FormMain._MainResume()
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Sorts _DefAry(1 to _Max3) with MyComparer and lists it, so that row n is _DefAry(n + 1).
  ''' </summary>
  Public Sub _MakDefList()
    Try
      Array.Sort(_DefAry, 1, _Max3, New MyComparer)
      _FormMain._LVDefClr()
      For _II As Integer = 1 To _Max3
        _FormMain._LVDefAdd(_II)
      Next
      _FormMain._LVDefCHW()
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Runs every definition in the list, or only the selected rows when some are selected.
  ''' </summary>
  Public Sub _BatExec3()
    Try
      _BatEx = True
      _InBat = True
      _Abt = False
      Dim _Sel As Boolean = False
      Dim _II As Integer
      For _II = 1 To _Max3
        If _FormMain.Invoke(New _DlgFncIntBool(AddressOf _FormMain._LVDefChk), _II) Then
          _Sel = True
        End If
      Next
      For _II = 1 To _Max3
        If _Abt Then
          Exit For
        End If
        If _Sel AndAlso Not _FormMain.Invoke(New _DlgFncIntBool(AddressOf _FormMain._LVDefChk), _II) Then
          Continue For
        End If
        Call _BatDef(_DefAry(_II))
      Next
      If _IsConnect Then
        Call _DisCon()
      End If
      _BatHst = ""
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
    _InBat = False
    ' With a start time or a repeat still pending, _Tim_Tick ends the batch.
    If _Abt OrElse (_Tr1 <= 0 AndAlso _Tr2 <= 0) Then
      Call _BatEnd()
    End If
    _BatEx = False
    _Abt = False
  End Sub

  ''' <summary>
  ''' One definition: its host selected and connected, the variables replaced, and the transfer
  ''' called with the type that _AdDef's rows imply.
  ''' </summary>
  Private Sub _BatDef(ByVal _Def As _Def)
    Try
      Dim _Loc As String = _RplFile(_Def._Loc)
      Dim _Rmt As String = _RplFile(_Def._Rmt)
      Dim _Msg As String = "<" & _Loc & ">" & _Def._Ope & "<" & _Def._Hst & "><" & _Rmt & ">"
      _FormMain.Invoke(New _DlgStr(AddressOf _FormMain._AddLog), " *** 定義開始 " & _Msg)
      _FormMain.Invoke(New _DlgStr(AddressOf _FormMain._MainSts), "*** " & _Def._Ope & "開始")
      If Not _IsConnect OrElse _BatHst <> _Def._Hst Then
        If _IsConnect Then
          Call _DisCon()
        End If
        _FormMain.Invoke(New _DlgStr(AddressOf _FormMain._LBRmtLstSel), _Def._Hst)
        If _CurRmtHst <> _Def._Hst Then
          _FormMain.Invoke(New _DlgStr(AddressOf _FormMain._AddLog), " *** <" & _Def._Hst & "> がありません")
          Exit Sub
        End If
        Call _ConSub()
        If Not _IsConnect Then
          Exit Sub
        End If
        _BatHst = _Def._Hst
      End If
      Dim _Type As String = "FILE"
      Dim _Dir As String
      Dim _Name As String
      If _Def._Ope = "PUT" OrElse _Def._Ope = "MIL" Then
        ' C:\data\ は _LclMask、C:\data\*.txt はそのパターン、C:\data\sub はフォルダ
        _Name = _Loc.Substring(_Loc.LastIndexOfAny("\/".ToCharArray) + 1)
        _Dir = Path.GetFullPath(_Loc.Substring(0, Math.Max(_Loc.Length - _Name.Length - 1, 0)))
        If _Name = "" Then
          _Type = ""
          _Name = _LclMask
        ElseIf _Name.IndexOfAny("*?".ToCharArray) > -1 Then
          _Type = ""
        ElseIf Directory.Exists(_Loc) Then
          _Type = "<DIR>"
        End If
        If _Def._Ope = "PUT" Then
          Call _PutSub(_Type, _Dir, _Name, _Rmt)
        Else
          Call _MilSub(_Type, _Dir, _Name, _Rmt)
        End If
      ElseIf _Def._Ope = "GET" OrElse _Def._Ope = "MOV" Then
        _Dir = _Rmt.Substring(0, _Rmt.LastIndexOf("/") + 1)
        _Name = _Rmt.Substring(_Dir.Length)
        If _Name = "" Then
          _Type = ""
          _Name = _RmtMask
        ElseIf _Name.IndexOfAny("*?".ToCharArray) > -1 Then
          _Type = ""
        ElseIf _Ftp.SetDirectory(_Rmt) Then
          _Type = "<DIR>"
        End If
        If _Def._Ope = "GET" Then
          Call _GetSub(_Type, _Dir, _Name, _Loc)
        Else
          Call _MovSub(_Type, _Dir, _Name, _Loc)
        End If
      End If
      _FormMain.Invoke(New _DlgStr(AddressOf _FormMain._AddLog), " *** 定義終了 " & _Msg)
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Ends a batch or a direct run, from any thread. A second call only logs the end again: the
  ''' program is ended (/t) once.
  ''' </summary>
  Public Sub _BatEnd()
    Try
      _BatEx = False
      _DirEx = False
      If Not _InBat Then
        _Abt = False
      End If
      _FormMain.Invoke(New _Dlg(AddressOf _FormMain._Tim.Stop))
      _FormMain.Invoke(New _DlgStrStr(AddressOf _FormMain._BtnTxt), "_B_BatExec", "バッチ実行")
      _FormMain.Invoke(New _DlgStrCol(AddressOf _FormMain._BtnCol), "_B_BatExec", SystemColors.Control)
      _FormMain.Invoke(New _DlgStrBool(AddressOf _FormMain._BtnEnb), "_B_DirectExec", True)
      _FormMain.Invoke(New _DlgStr(AddressOf _FormMain._MainTxt), "SoldeLia " & _CurVer)
      _FormMain.Invoke(New _DlgStr(AddressOf _FormMain._MainSts), "*** ﾊﾞｯﾁ実行終了")
      _FormMain.Invoke(New _DlgStr(AddressOf _FormMain._AddLog), " *** ﾊﾞｯﾁ実行終了")
      If _MoveSound AndAlso _SundFile <> "" Then
        _Player = New SoundPlayer(_SundFile)
        _Player.Play()
      End If
      ' /t: the program ends as 終了 ends it, after this call has returned
      If _RqTrm Then
        _RqTrm = False
        _FormMain.Invoke(New _Dlg(AddressOf _IniOut))
        _FormMain.BeginInvoke(New _Dlg(AddressOf _FormMain.Close))
      End If
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

End Module
