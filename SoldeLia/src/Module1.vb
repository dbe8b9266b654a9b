' Holds the shared state and most of the logic of a file-transfer tool as public module fields
' that the forms, the batch thread and these routines all read and write. Main reads command-line
' switches and the window settings file, then loads the remote host list, the job list and the
' definition files into 1-based arrays and runs the main form. _PutGet hands each selected item to
' _PutSub, _MilSub, _GetSub or _MovSub. These expand folders through _ExpLclDir or _ExpRmtDir into
' the shared _All* arrays and pass each file to a *ThrStr routine through the _Tmp* fields, so
' those fields must be set just before every call. Edits to hosts, jobs and definitions change the
' arrays, rewrite the whole text file and reload it. Most routines catch their own exceptions and
' hand them to _LogOut.
Imports System.Threading
Imports System.IO
Imports System.Reflection
Imports System.Text
Imports System.Media

Partial Module Module1

  ''' <summary>
  ''' The forms are created as module fields before Main runs and live for the whole run. The
  ''' routines below read and set their controls directly, so these are the instances the user sees.
  ''' </summary>
  Public _FormMain As New FormMain
  Public _FormManageRemort As New FormManageRemote
  Public _FormManageJob As New FormManageJob
  Public _FormManageDef As New FormManageDef
  Public _FormIniEdit As New FormIniEdit
  Public _FormRepeatOpt As New FormRepeatOpt
  Public _FormLimitOpt As New FormLimitOpt
  Public _FormReplaceVar As New FormReplaceVar
  Public _FormOpt As New FormOpt

  ''' <summary>
  ''' Shared connection object that every transfer, listing and delete routine below calls directly;
  ''' nothing in this module checks it for Nothing before use.
  ''' </summary>
  Public _Ftp As clsFTP
  Public _Asm As Assembly
  Public _LVI As ListViewItem

  Public _LocX As Integer
  Public _LocY As Integer
  ''' <summary>
  ''' Main sets it False at start-up, and _ConDisCon reads it to choose between disconnecting and
  ''' connecting.
  ''' </summary>
  Public _IsConnect As Boolean

  ''' <summary>
  ''' Direction flags. _PutGet tests PUT before MIL and MOV before GET, and _AdDef tests MOV, GET,
  ''' PUT, MIL in that order, so when several are True the earlier one wins. Main starts with only
  ''' _LocPut set.
  ''' </summary>
  Public _LocPut As Boolean
  Public _LocGet As Boolean
  Public _LocMil As Boolean
  Public _LocMov As Boolean

  ''' <summary>
  ''' Pick between appending a new entry and updating the selected one: _NewRmt in _RmtMod, _NewDef
  ''' in _JobMod.
  ''' </summary>
  Public _NewRmt As Boolean
  Public _NewDef As Boolean

  ''' <summary>
  ''' When True, _RmtDirChk forces a leading slash onto _CurRmtDir, and when False it strips one.
  ''' Main sets it True.
  ''' </summary>
  Public _HedReqSlash As Boolean
  ''' <summary>
  ''' _BatExec2 starts the batch thread only while _BatEx is False; _DirEx is raised for the
  ''' duration of _PutGet.
  ''' </summary>
  Public _BatEx As Boolean
  Public _DirEx As Boolean
  Public _SfEx As Boolean
  Public _StRq As Boolean
  Public _RqTrm As Boolean
  Public _StrUp As Boolean

  ''' <summary>
  ''' Abort flag polled between items and between files by every transfer loop; when set, the loop
  ''' calls _BatEnd and leaves at once, skipping the rest of its routine.
  ''' </summary>
  Public _Abt As Boolean
  ''' <summary>
  ''' When a limit flag is set, only files whose short-date text is not before _LclDt or _RmtDt are
  ''' sent. The *Today flags make each run reload the limit from Today, so a repeating batch follows
  ''' the calendar across midnight.
  ''' </summary>
  Public _LimitLclDt As Boolean
  Public _LimitRmtDt As Boolean
  Public _LclDtToday As Boolean
  Public _RmtDtToday As Boolean

  ''' <summary>
  ''' Raised by each transfer routine on entry and lowered at its end.
  ''' </summary>
  Public _InWork As Boolean

  Public _AscMode As Boolean
  ''' <summary>
  ''' Makes folder expansion recurse into subfolders when expansion is not forced; it is set by /w
  ''' or by the settings file.
  ''' </summary>
  Public _WithFld As Boolean
  Public _Tran As Boolean

  ''' <summary>
  ''' Per-entry decisions made by _MilSub, indexed like _AllLclDir, _AllLclFile, _AllRmtDir and
  ''' _AllRmtFile: create the remote folder, upload the file, remove the remote folder, delete the
  ''' remote file.
  ''' </summary>
  Public _PutLclDir() As Boolean
  Public _PutLclFile() As Boolean
  Public _RmvRmtDir() As Boolean
  Public _RmvRmtFile() As Boolean
  ''' <summary>
  ''' Turns True only after Main has applied every setting, just before the message loop starts.
  ''' </summary>
  Public _InzDone As Boolean

  ''' <summary>
  ''' Selects what _IniWrt reloads after saving the editor text: 1 reloads hosts, 2 jobs and 3
  ''' definitions.
  ''' </summary>
  Public _ActPain As Integer
  Public _RqPASV As Boolean
  Public _DefFile As String

  ''' <summary>
  ''' Repeat settings parsed from /h, /m and /r; _RptCnt starts at zero.
  ''' </summary>
  Public _RptH As Integer
  Public _RptM As Integer
  Public _RptT As Integer
  Public _RptCnt As Integer

  Public _StrTime As Date
  ''' <summary>
  ''' _Tr1 is the wait before the first run and _Tr2 the repeat interval, both in milliseconds.
  ''' _BatExec and _BatExec2 enable the form timer whenever the matching one is above zero.
  ''' </summary>
  Public _Tr1 As Double
  Public _Tr2 As Double
  Public _Tr3 As Double
  Public _Thr As Thread
  Public _LockObjLog As New Object
  Public _LockObjPrg As New Object
  ''' <summary>
  ''' Queues of log text and of progress numbers, each paired with its own lock object above.
  ''' </summary>
  Public _Q_Log As New Queue(Of String)
  Public _Q_Prg As New Queue(Of Integer)

  Public _ActTB As Control

  ''' <summary>
  ''' The host, definition and job tables are 1-based. _Max1, _Max3 and _Max2 hold their counts and
  ''' slot 0 stays unused, which is why every loop over them runs from 1.
  ''' </summary>
  Public _RmtAry() As _Rmt
  Public _DefAry() As _Def
  Public _JobAry() As _Job
  ''' <summary>
  ''' Paths of the definition files that _ReadDef merges into one table. The edit routines act only
  ''' when it holds exactly one path.
  ''' </summary>
  Public _CurDef(0) As String
  Public _FileAry() As _FileList
  Public _Enc As Encoding
  Public _LclDt As Date
  Public _RmtDt As Date
  Public _TmpDt As Date
  Public _CmdLine As String
  Public _ExcJob As String
  Public rc As Integer

  Public _Player As SoundPlayer = Nothing
  ''' <summary>
  ''' _LclMask filters local names in _MilSub and _RmtMask filters remote names in _ExpRmtDir; Main
  ''' defaults them to *.* and *.
  ''' </summary>
  Public _LclMask As String
  Public _RmtMask As String
  Public _Wk As String
  Public _WkFile As String
  Public _WkTxt As String
  Public _AppPath As String
  Public _CurVer As String
  Public _CurUsr As String
  Public _CurPass As String
  Public _CurAdr As String
  Public _CurPort As String
  Public _CurRoot As String
  Public _CurJob As String
  Public _CurRmtHst As String
  Public _CurRmtDir As String
  Public _CurRmtFile As String
  Public _CurLclDir As String
  Public _CurLclFile As String
  Public _CurRmtTyp As String
  ''' <summary>
  ''' Scratch array shared by the file readers, _SpltSize, _SpltDate and _ExpRmtDir; each of them
  ''' overwrites it, so its contents last only until the next such call.
  ''' </summary>
  Public _WkStr() As String
  Public _Pos As Integer
  Public _Max1 As Integer
  Public _Max2 As Integer
  Public _Max3 As Integer
  Public _Max4 As Integer

  ''' <summary>
  ''' Describe the one file in flight. The *Sub routines set them and the *ThrStr and *Thr routines
  ''' read them, so they must be filled just before each call.
  ''' </summary>
  Public _TmpRmtDir As String
  Public _TmpRmtFile As String
  Public _TmpLclDir As String
  Public _TmpLclFile As String
  Public _TmpSize As Integer

  ''' <summary>
  ''' Results of _ExpLclDir and _ExpRmtDir: full paths, with size and date arrays kept in step by
  ''' index. _LclDirCnt and the other counts hold the last used index, -1 when empty.
  ''' </summary>
  Public _AllLclDir() As String
  Public _AllLclFile() As String
  Public _AllLclSize() As Long
  Public _AllLclDate() As Date
  Public _AllRmtDir() As String
  Public _AllRmtFile() As String
  Public _AllRmtSize() As Long
  Public _AllRmtDate() As Date
  Public _SundFile As String

  Public _LclDirCnt As Integer
  Public _LclFileCnt As Integer
  Public _RmtDirCnt As Integer
  Public _RmtFileCnt As Integer
  ''' <summary>
  ''' Replacement pairs taken from &lt;name&gt;=value arguments. Names keep their angle brackets,
  ''' and _RplCnt is the last used index, -1 when there are none.
  ''' </summary>
  Public _RplName() As String
  Public _RplValue() As String
  Public _RplCnt As Integer
  Public _MoveSound As Boolean

  ''' <summary>
  ''' Bit flags of the Windows PlaySound function, combined with Or.
  ''' </summary>
  <Flags()> _
  Public Enum PlaySoundFlags As Integer
    SND_SYNC = &H0
    SND_ASYNC = &H1
    SND_NODEFAULT = &H2
    SND_MEMORY = &H4
    SND_LOOP = &H8
    SND_NOSTOP = &H10
    SND_NOWAIT = &H2000
    SND_ALIAS = &H10000
    SND_ALIAS_ID = &H110000
    SND_FILENAME = &H20000
    SND_RESOURCE = &H40004
    SND_PURGE = &H40
    SND_APPLICATION = &H80
  End Enum ' PlaySoundFlags

  ''' <summary>
  ''' String overload: the first argument names a sound file or alias, as chosen by the flags. Ansi
  ''' marshals it as an ANSI string.
  ''' </summary>
  Public Declare Ansi Function PlaySound Lib "winmm.dll" (ByVal pszSound As String, ByVal hmod As Int32, ByVal fdwSound As PlaySoundFlags) As Boolean

  ''' <summary>
  ''' Byte-array overload, for a sound held in memory and played with SND_MEMORY.
  ''' </summary>
  Public Declare Ansi Function PlaySound Lib "winmm.dll" (ByVal pszSound As Byte(), ByVal hmod As Int32, ByVal fdwSound As PlaySoundFlags) As Boolean

  Public Delegate Sub _Dlg()
  Public Delegate Sub _DlgBool(ByVal _Bol As Boolean)
  Public Delegate Function _DlgFncIntBool(ByVal _Int As Integer) As Boolean
  Public Delegate Function _DlgFncIntStr(ByVal _Int As Integer) As String
  Public Delegate Function _DlgFncStrBool(ByVal _Str As String) As Boolean
  Public Delegate Sub _DlgInt(ByVal _Int As Integer)
  Public Delegate Sub _DlgStr(ByVal _Str As String)
  Public Delegate Sub _DlgStr3Int(ByVal _Itm1 As String, ByVal _Itm2 As String, ByVal _Itm3 As String, ByVal _Itm4 As Integer)
  Public Delegate Sub _DlgStrBool(ByVal _Obj As String, ByVal _Sts As Boolean)
  Public Delegate Sub _DlgStrCol(ByVal _Obj As String, ByVal _Col As Color)
  Public Delegate Sub _DlgStrStr(ByVal _Obj As String, ByVal _Str As String)

  ''' <summary>
  ''' The fields follow the comma order of one line of the remote host file: name, address, port,
  ''' user, password, root.
  ''' </summary>
  Public Structure _Rmt
    Dim _Name As String
    Dim _Adr As String
    Dim _Port As String
    Dim _Usr As String
    Dim _Pass As String
    Dim _Root As String
  End Structure

  ''' <summary>
  ''' One job-list line: a title, then the path of its definition file.
  ''' </summary>
  Public Structure _Job
    Dim _Ttl As String
    Dim _File As String
  End Structure

  ''' <summary>
  ''' One definition row. In the file the order is local, operation, host, remote; _AdDef writes the
  ''' operations PUT, GET, MOV and MIL.
  ''' </summary>
  Public Structure _Def
    Dim _Ope As String
    Dim _Loc As String
    Dim _Hst As String
    Dim _Rmt As String
  End Structure

  Public Structure _FileList
    Dim _F1 As String
    Dim _F2 As String
    Dim _F3 As String
    Dim _F4 As String
    Dim _F5 As String
    Dim _F6 As String
    Dim _F7 As String
    Dim _F8 As String
    Dim _F9 As String
  End Structure

  ''' <summary>
  ''' Orders definition rows first by where their host sits in _RmtAry, then by host, remote,
  ''' operation and local text.
  ''' </summary>
  Public Class MyComparer
    Implements IComparer

    Public Enum SortKey
      operation
      localfile
      hostname
      remotefile
    End Enum

    ''' <summary>
    ''' Descending simply negates the result of Compare.
    ''' </summary>
    Public Order As SortOrder = SortOrder.Ascending
    Public Key As SortKey = SortKey.hostname

    ''' <summary>
    ''' Both arguments must be boxed _Def values. For each, the host is looked up case-insensitively
    ''' in _RmtAry, and the two-digit index is prefixed to a key built from the fields.
    ''' </summary>
    Public Function Compare(ByVal _X As Object, ByVal _Y As Object) As Integer Implements IComparer.Compare
      Try
        Dim _Res As Integer = 0
        Dim _Tmp1 As _Def = CType(_X, _Def)
        Dim _Tmp2 As _Def = CType(_Y, _Def)
        Dim _II As Integer
        Dim _I1 As Integer
        Dim _I2 As Integer
        ' A host that is not in _RmtAry leaves its index at 0.
        For _II = 1 To _Max1
          If _Tmp1._Hst.ToLower = _RmtAry(_II)._Name.ToLower Then
            _I1 = _II
            Exit For
          End If
        Next
        For _II = 1 To _Max1
          If _Tmp2._Hst.ToLower = _RmtAry(_II)._Name.ToLower Then
            _I2 = _II
            Exit For
          End If
        Next
        ' Example: a row whose host sits at slot 3 gets the key "03" + host + ..., so it sorts
        ' before a row at slot 12 ("12..."), and rows with unknown hosts ("00") sort first.
        _Res = _
              String.Compare( _
                               Format(_I1, "00") & _Tmp1._Hst & " " & _Tmp1._Rmt & " " & _Tmp1._Ope & " " & _Tmp1._Loc, _
                               Format(_I2, "00") & _Tmp2._Hst & " " & _Tmp2._Rmt & " " & _Tmp2._Ope & " " & _Tmp2._Loc
                             )
        If Order = SortOrder.Descending Then
          _Res = -_Res
        End If
        Return _Res
      Catch _Ex As Exception
        ' On a failed cast or lookup the error is logged and the function falls through returning
        ' 0, so the pair counts as equal.
        _LogOut(_Ex)
      End Try
    End Function

  End Class

  ''' <summary>
  ''' Start-up order matters. Switches are read first, then the settings file, which needs the form
  ''' controls. Hosts must be loaded before the saved host is selected, and jobs before a job is
  ''' selected. Definitions come next, then the fixed layout, and finally the message loop.
  ''' </summary>
  <STAThread()> _
  Sub Main()
    Try
      Dim _Wks() As String
      Dim _II As Integer
      Dim _Wk As String

      ' Element 0 is the program path, which is why the loop below only acts from the second entry
      ' on.
      _Wks = System.Environment.GetCommandLineArgs
      _ExcJob = ""
      _LclMask = "*.*"
      _RmtMask = "*"
      _SundFile = ""
      _RptH = 0
      _RptM = 0
      _RptT = 0
      _RptCnt = 0
      _RqTrm = False
      _WithFld = False
      _MoveSound = False
      _StrTime = Nothing
      _Tr1 = 0
      _Tr2 = 0
      _Tr3 = 0
      ' -1 marks "no replacement pairs" for _RplSet.
      _RplCnt = -1
      _II = 0
      For Each _Wk In _Wks
        _II = _II + 1
        If _II >= 2 Then
          ' Switches are compared lower-cased and by prefix, so /J and /j behave the same. /jName
          ' gives the job to select.
          If _Wk.ToLower.StartsWith("/j") Then
            _ExcJob = _Wk.Substring(2)
          ElseIf _Wk.ToLower.StartsWith("/h") Then
            ' /h and /m add up into _Tr2 in milliseconds. For example, /h2 /m30 gives 2*3600000 +
            ' 30*60000 = 9000000. A non-numeric value makes CInt throw and ends Main through its
            ' Catch.
            _RptH = CInt(_Wk.Substring(2))
            _Tr2 = _Tr2 + (_RptH * 3600000)
          ElseIf _Wk.ToLower.StartsWith("/m") Then
            _RptM = CInt(_Wk.Substring(2))
            _Tr2 = _Tr2 + (_RptM * 60000)
          ElseIf _Wk.ToLower.StartsWith("/r") Then
            _RptT = CInt(_Wk.Substring(2))
          ElseIf _Wk.ToLower.StartsWith("/s") Then
            ' /sHH:mm sets the start time. _Tr1 is the number of seconds from now to that time,
            ' times 1000: at 22:30, /s23:00 gives 1800000. A time already past gives a negative
            ' value, which is clamped to 0, meaning "start now".
            _StrTime = CDate("#" & _Wk.Substring(2) & "#")
            _Tr1 = DateDiff(DateInterval.Second, TimeOfDay, _StrTime) * 1000
            If _Tr1 < 0 Then
              _Tr1 = 0
            End If
          ElseIf _Wk.ToLower.StartsWith("/t") Then
            _RqTrm = True
          ElseIf _Wk.ToLower.StartsWith("/w") Then
            _WithFld = True
          ElseIf _Wk.ToLower = "/n" Then
            _LimitLclDt = True
            _LclDtToday = True
            _LclDt = Today
          ElseIf _Wk.StartsWith("<") Then
            If _Wk.IndexOf(">") > -1 Then
              _RplCnt = _RplCnt + 1
              ReDim Preserve _RplName(_RplCnt)
              ReDim Preserve _RplValue(_RplCnt)
              _RplName(_RplCnt) = _Wk.Substring(0, _Wk.IndexOf("="))
              _RplValue(_RplCnt) = _Wk.Substring(_Wk.IndexOf("=") + 1)
            End If
          End If
        End If
      Next
      ' Copies the parsed pairs into the replacement form before any form is shown.
      Call _RplSet()
      _AppPath = Application.StartupPath
      ' A trailing backslash lets every file name below be appended directly.
      If Not _AppPath.EndsWith("\") Then
        _AppPath = _AppPath & "\"
      End If
      Dim _Ttl As String
      _Ttl = "SoldeLia Ver " & Assembly.GetExecutingAssembly.GetName.Version.ToString
      _Ttl = _Ttl.Substring(0, _Ttl.Length - 2)
      _CurVer = _Ttl.Substring(9)
      _FormMain.Text = _Ttl
      _CurDef(0) = ""
      ' Mono scales the form from AutoScaleBaseSize on Load, after the saved sizes read below: it is
      ' scaled once here instead, and the panes follow the window.
      _FormMain.Scale(Form.GetAutoScaleSize(_FormMain.Font).Width / _FormMain.AutoScaleBaseSize.Width, Form.GetAutoScaleSize(_FormMain.Font).Height / _FormMain.AutoScaleBaseSize.Height)
      _FormMain.AutoScale = False
      _FormMain.AutoSize = False
      ' The settings file comes in two forms: 23 positional lines, or key=value lines as written
      ' by _IniOut. The first pass reads positions and stops early if it finds the key form.
      If File.Exists(_AppPath & "SoldeLia.txt") Then
        ' IniファイルからのOzFTPの設定読込
        _FormMain._StsMsg.Text = "*** SoldeLia.txt読込中"
        Dim _Str1 As String
        Dim _Str2 As String
        Dim _KeyValue As Boolean
        ' Code page 932 (Shift_JIS) is used for every text file this module reads and writes.
        Using _Reader As New StreamReader(_AppPath & "SoldeLia.txt", Encoding.GetEncoding(932))
          Dim _Cnt As Integer = 1
          ' Every line counts toward a position, blank or not, so a blank line keeps the default
          ' for its slot. At end of file ReadLine returns Nothing, which Trim turns into "", so a
          ' short file simply runs out its 23 positions.
          Do
            _Wk = _Reader.ReadLine
            _Wk = Trim(_Wk)
            If _Wk <> "" Then
              ' A first line starting with Left= marks the key=value form. The file is then reread
              ' from the top in the second pass below.
              If _Cnt = 1 AndAlso _Wk.StartsWith("Left=") Then
                _KeyValue = True
                Exit Do
              End If
              Select Case _Cnt
                Case 1 ' 1行目=現在のジョブ
                  _CurJob = _Wk
                Case 2 ' 2行目=現在のフォルダ
                  ' The first two characters must name an existing drive. Otherwise the saved
                  ' folder is ignored and the local view keeps its default.
                  If _ChkDrv(Trim(_Wk.Substring(0, 2))) Then
                    _FormMain._TV_Local.OzSelectedDirectory = Trim(_Wk)
                    _CurLclDir = Trim(_Wk)
                    _CurLclFile = ""
                    If Not _CurLclDir.EndsWith("\") Then
                      _CurLclDir = _CurLclDir & "\"
                    End If
                    Call _MakFileList()
                  End If
                Case 3 ' 3行目=ローカルマスク
                  _LclMask = _Wk
                Case 4 ' 4行目=リモートマスク
                  _RmtMask = _Wk
                Case 5 ' 5行目=現在のホスト名
                  _CurRmtHst = _Wk
                Case 6 ' 6行目=現在のリモートディレクトリ
                  _CurRmtDir = _Wk
                Case 7 ' 7行目=現在のデフォルト名
                  _CurDef(0) = _Wk
                Case 8 ' 8行目=ローカルファイル
                  _CurLclFile = _Wk
                Case 9 ' 9行目=FormMainの左位置
                  ' The numeric positions rely on implicit conversion from text. A non-numeric
                  ' value throws and ends start-up through Main's Catch.
                  _LocX = _Wk
                Case 10 ' 10行目FormMainの上位置
                  _LocY = _Wk
                Case 11 ' 11行目ローカル日付制限
                  ' NONE clears the limit; TODAY pins it to the current day and sets the Today
                  ' flag; any other text is parsed as a date.
                  If _Wk.ToUpper = "NONE" Then
                    _LimitLclDt = False
                  Else
                    _LimitLclDt = True
                    If _Wk.ToUpper = "TODAY" Then
                      _LclDt = Today
                      _LclDtToday = True
                    Else
                      _LclDt = DateValue(_Wk)
                    End If
                  End If
                Case 12 ' 12行目リモート日付制限
                  If _Wk.ToUpper = "NONE" Then
                    _LimitRmtDt = False
                  Else
                    _LimitRmtDt = True
                    If _Wk.ToUpper = "TODAY" Then
                      _RmtDt = Today
                      _RmtDtToday = True
                    Else
                      _RmtDt = DateValue(_Wk)
                    End If
                  End If
                Case 13 ' 13行目フォルダーを含む
                  ' The text must read True or False to convert to Boolean.
                  _WithFld = _Wk
                  _FormOpt._ChkB_WithFolder.Checked = _WithFld
                Case 14 ' 14行目FormMainのWidth
                  _FormMain.Width = _Wk
                Case 15 ' 15行目FormMainのHeight
                  _FormMain.Height = _Wk
                Case 16 ' 16行目FormMainのSplitterDistance02
                  _FormMain._SC02.SplitterDistance = _Wk
                Case 17 ' 17行目FormMainのSplitterDistance10
                  _FormMain._SC10.SplitterDistance = _Wk
                Case 18 ' 18行目FormMainのSplitterDistance03
                  _FormMain._SC03.SplitterDistance = _Wk
                Case 19 ' 19行目サウンドファイル
                  _SundFile = _Wk
                Case 20 ' 20行目移動サウンド
                  _MoveSound = _Wk
                Case 21 ' 21行目FormMainのSplitterDistance04
                  _FormMain._SC04.SplitterDistance = _Wk
                Case 22 ' 22行目FormMainのSplitterDistance05
                  _FormMain._SC05.SplitterDistance = _Wk
                Case 23 ' 23行目FormMainのSplitterDistance07
                  _FormMain._SC07.SplitterDistance = _Wk
              End Select
            End If
            _Cnt = _Cnt + 1
            If _Cnt > 23 Then
              Exit Do
            End If
          Loop
        End Using
        ' Second pass: each non-blank line is split at its first "=". Keys are matched exactly,
        ' case included, and unknown keys are ignored.
        If _KeyValue Then
          Using _Reader2 As New StreamReader(_AppPath & "\SoldeLia.txt", Encoding.GetEncoding(932))
            Do While _Reader2.Peek >= 0
              _Wk = Trim(_Reader2.ReadLine)
              If _Wk = "" Then
                ' ブランク読込み時
              Else
                _Str1 = Trim(_Wk.Substring(0, _Wk.IndexOf("=")))
                _Str2 = Trim(_Wk.Substring(_Wk.IndexOf("=") + 1))
                Select Case _Str1
                  Case "Left" ' 左
                    _LocX = _Str2
                  Case "Top" ' 上
                    _LocY = _Str2
                  Case "Width" ' 幅
                    _FormMain.Width = _Str2
                  Case "Height" ' 高さ
                    _FormMain.Height = _Str2
                  ' Both spellings of the key are accepted; _IniOut writes the "Selected" forms.
                  Case "Current Job", "Selected Job" ' 選択されたジョブ
                    _CurJob = _Str2
                  Case "Current Folder", "Selected Folder" ' 選択されたフォルダ
                    If _ChkDrv(Trim(Left(_Str2, 2))) Then
                      _FormMain._TV_Local.OzSelectedDirectory = Trim(_Str2)
                      _CurLclDir = Trim(_Str2)
                      _CurLclFile = ""
                      ' A trailing "/" is accepted as well, matching how _IniOut saves a root such
                      ' as "/".
                      If Not _CurLclDir.EndsWith("\") AndAlso Not _CurLclDir.EndsWith("/") Then
                        _CurLclDir = _CurLclDir & "\"
                      End If
                      Call _MakFileList()
                    End If
                  Case "Local Mask" ' ローカルマスク
                    _LclMask = _Str2
                  Case "Remote Mask" ' リモートマスク
                    _RmtMask = _Str2
                  Case "Remote Host" ' リモートホスト
                    _CurRmtHst = _Str2
                  Case "Remote Dir" ' リモートディレクトリ
                    _CurRmtDir = _Str2
                  Case "Current Def" ' 選択されたデフォルト
                    _CurDef(0) = _Str2
                  Case "Local File" ' ローカルファイル
                    _CurLclFile = _Str2
                  Case "Local Date Limit" ' ローカル日付制限
                    If _Str2.ToUpper = "NONE" Then
                      _LimitLclDt = False
                    ElseIf _Str2.ToUpper = "TODAY" Then
                      _LimitLclDt = True
                      _LclDtToday = True
                      _LclDt = Today
                    Else
                      _LimitLclDt = True
                      _LclDt = DateValue(_Str2)
                    End If
                  Case "Remote Date Limit" ' リモート日付制限
                    If _Str2.ToUpper = "NONE" Then
                      _LimitRmtDt = False
                    ElseIf _Str2.ToUpper = "TODAY" Then
                      _LimitRmtDt = True
                      _RmtDtToday = True
                      _RmtDt = Today
                    Else
                      _LimitRmtDt = True
                      _RmtDt = DateValue(_Str2)
                    End If
                  Case "With Folder" ' フォルダーを含む
                    _WithFld = _Str2
                    _FormOpt._ChkB_WithFolder.Checked = _WithFld
                  Case "Sound File" ' サウンドファイル
                    _SundFile = _Str2
                  Case "Move Sound" ' 移動サウンド
                    _MoveSound = _Str2
                  Case "Splitter02" ' スプリッター２
                    _FormMain._SC02.SplitterDistance = _Str2
                  Case "Splitter03" ' スプリッター３
                    _FormMain._SC03.SplitterDistance = _Str2
                  Case "Splitter04" ' スプリッター４
                    _FormMain._SC04.SplitterDistance = _Str2
                  Case "Splitter05" ' スプリッター５
                    _FormMain._SC05.SplitterDistance = _Str2
                  Case "Splitter07" ' スプリッター７
                    _FormMain._SC07.SplitterDistance = _Str2
                  Case "Splitter10" ' スプリッター１０
                    _FormMain._SC10.SplitterDistance = _Str2
                End Select
              End If
            Loop
          End Using
        End If
        _FormMain._StsMsg.Text = "*** SoldeLia.txt読込終了"
      End If
      ' Half-width katakana file names are renamed to their full-width forms, but only when the
      ' new name is free, so an existing new-style file is never overwritten.
      If File.Exists(_AppPath & "ｼﾞｮﾌﾞﾘｽﾄ.txt") _
      AndAlso Not File.Exists(_AppPath & "ジョブリスト.txt") Then
        File.Move(_AppPath & "ｼﾞｮﾌﾞﾘｽﾄ.txt", _AppPath & "ジョブリスト.txt")
      End If
      If File.Exists(_AppPath & "ﾘﾓｰﾄﾎｽﾄ.txt") _
      AndAlso Not File.Exists(_AppPath & "リモートホスト.txt") Then
        File.Move(_AppPath & "ﾘﾓｰﾄﾎｽﾄ.txt", _AppPath & "リモートホスト.txt")
      End If
      ' リモートホスト情報読込
      Call _ReadRmt()
      ' The host list must already be filled by _ReadRmt for the saved host to be selected.
      _FormMain._LB_RemoteList.SelectedItem = _CurRmtHst
      ' ジョブ定義情報読込
      Call _ReadJob()
      ' /j takes priority over the saved job. A name without brackets is wrapped, so /jDaily
      ' selects the list entry "[Daily]".
      _ExcJob = Trim(_ExcJob)
      If _ExcJob <> "" Then
        If Not _ExcJob.StartsWith("[") Then
          _ExcJob = "[" & _ExcJob & "]"
        End If
        _FormMain._LB_JobList.SelectedItem = _ExcJob
      Else
        _FormMain._LB_JobList.SelectedItem = _CurJob
      End If
      ' デフォルト情報読込
      Call _ReadDef()
      ' Start disconnected and in PUT mode, with the PUT button highlighted cyan and GET reset to
      ' the default colour.
      _IsConnect = False
      _LocPut = True
      _HedReqSlash = True
      _FormMain._B_Put.BackColor = Color.Cyan
      _FormMain._B_Get.BackColor = SystemColors.Control
      ' The location applied here is the one read from the settings file.
      _FormMain.Location = New Point(_LocX, _LocY)
      ' These four splitters are reset to fixed widths on every start, while the others come from
      ' SoldeLia.txt.
      _FormMain._SC01.SplitterDistance = 25
      _FormMain._SC06.SplitterDistance = 20
      _FormMain._SC08.SplitterDistance = 23
      _FormMain._SC09.SplitterDistance = 33
      _FormMain._StsMsg.Text = "*** 初期化終了"
      ' Mono sizes a dialog before its caption is set, and would take the caption off its client area.
      For Each _Frm As Form In New Form() {_FormManageRemort, _FormManageJob, _FormManageDef, _FormIniEdit, _FormRepeatOpt, _FormLimitOpt, _FormReplaceVar, _FormOpt}
        _Frm.ClientSize = _Frm.ClientSize
      Next
      _InzDone = True
      Application.Run(_FormMain)
      ' Mono aborts the log and progress workers, still in Monitor.Wait, at a normal exit.
      Environment.Exit(0)
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Rebuilds _RmtAry and the host list box from the remote host file. If the file is missing, the
  ''' table and the list are left as they were.
  ''' </summary>
  Public Sub _ReadRmt()
    Try
      ' リモートホスト情報ファイル読込
      Dim _Str As String
      If Not File.Exists(_AppPath & "リモートホスト.txt") Then
        _FormMain._StsMsg.Text = "*** リモートホスト.txtがありません"
        Exit Sub
      End If
      _FormMain._StsMsg.Text = "*** リモートホスト.txt読込中"
      Using _Reader As New StreamReader(_AppPath & "リモートホスト.txt", Encoding.GetEncoding(932))
        ' The count restarts at zero, and ReDim Preserve grows the array by one slot per non-blank
        ' line.
        _Max1 = 0
        Do While _Reader.Peek >= 0
          _Str = _Reader.ReadLine
          If Trim(_Str) <> "" Then
            _Max1 = _Max1 + 1
            ReDim Preserve _RmtAry(_Max1)
            ' Name,Adr,Port,Usr,Pass,Root
            _WkStr = Split(_Str, ",", -1, CompareMethod.Text)
            ' A line with fewer than five comma fields makes the index throw. The Catch logs it,
            ' leaving the rest of the file unread and the list box unrefreshed. The root field is
            ' optional and becomes "" when absent.
            _RmtAry(_Max1)._Name = Trim(_WkStr(0))
            _RmtAry(_Max1)._Adr = Trim(_WkStr(1))
            _RmtAry(_Max1)._Port = Trim(_WkStr(2))
            _RmtAry(_Max1)._Usr = Trim(_WkStr(3))
            _RmtAry(_Max1)._Pass = Trim(_WkStr(4))
            If _WkStr.Length > 5 Then
              _RmtAry(_Max1)._Root = Trim(_WkStr(5))
            Else
              _RmtAry(_Max1)._Root = ""
            End If
          End If
        Loop
      End Using
      _FormMain._StsMsg.Text = "*** リモートホスト.txt読込終了"
      ' The DataSource is cleared first, because Items cannot be edited while a DataSource is
      ' bound.
      _FormMain._LB_RemoteList.DataSource = Nothing
      _FormMain._LB_RemoteList.Items.Clear()
      For _II As Integer = 1 To _Max1
        _FormMain._LB_RemoteList.Items.Add(_RmtAry(_II)._Name)
      Next
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _RmtMod()
    Try
      ' In new mode the form values go into the last slot, which holds the placeholder row. A
      ' fresh placeholder named "*追加*" with port 21 and root "/" is then appended after it. The
      ' placeholder is written to the file with the rest, so the table keeps ending in it.
      Dim _II As Integer
      ' リモートホスト情報ファイル更新・登録
      If _NewRmt Then
        ' 新規登録
        _RmtAry(_Max1)._Name = Trim(_FormManageRemort._TB_RemoteName.Text)
        _RmtAry(_Max1)._Adr = Trim(_FormManageRemort._TB_RemoteAddress.Text)
        _RmtAry(_Max1)._Port = Trim(_FormManageRemort._TB_RemotePort.Text)
        _RmtAry(_Max1)._Usr = Trim(_FormManageRemort._TB_RemoteUser.Text)
        _RmtAry(_Max1)._Pass = Trim(_FormManageRemort._TB_RemotePass.Text)
        _RmtAry(_Max1)._Root = Trim(_FormManageRemort._TB_RemoteRoot.Text)
        _Max1 = _Max1 + 1
        ReDim Preserve _RmtAry(_Max1)
        _RmtAry(_Max1)._Name = "*追加*"
        _RmtAry(_Max1)._Adr = "address"
        _RmtAry(_Max1)._Port = "21"
        _RmtAry(_Max1)._Usr = "usr"
        _RmtAry(_Max1)._Pass = "password"
        _RmtAry(_Max1)._Root = "/"
      Else
        ' 更新
        For _II = 1 To _Max1
          ' Update mode matches the selected host by exact name and changes only the first match.
          ' With no match, the file is rewritten unchanged.
          If _RmtAry(_II)._Name = _CurRmtHst Then
            _RmtAry(_II)._Name = Trim(_FormManageRemort._TB_RemoteName.Text)
            _RmtAry(_II)._Adr = Trim(_FormManageRemort._TB_RemoteAddress.Text)
            _RmtAry(_II)._Port = Trim(_FormManageRemort._TB_RemotePort.Text)
            _RmtAry(_II)._Usr = Trim(_FormManageRemort._TB_RemoteUser.Text)
            _RmtAry(_II)._Pass = Trim(_FormManageRemort._TB_RemotePass.Text)
            _RmtAry(_II)._Root = Trim(_FormManageRemort._TB_RemoteRoot.Text)
            Exit For
          End If
        Next
      End If
      _FormMain._StsMsg.Text = "*** リモートホスト.txt出力中"
      ' The whole table overwrites the file and is read back, so _Max1, _RmtAry and the list box
      ' all agree with the file.
      Using _Writer As New StreamWriter(_AppPath & "リモートホスト.txt", False, Encoding.GetEncoding(932))
        For _II = 1 To _Max1
          _Writer.WriteLine( _
                            _RmtAry(_II)._Name & "," & _
                            _RmtAry(_II)._Adr & "," & _
                            _RmtAry(_II)._Port & "," & _
                            _RmtAry(_II)._Usr & "," & _
                            _RmtAry(_II)._Pass & "," & _
                            _RmtAry(_II)._Root _
                          )
        Next
      End Using
      _FormMain._StsMsg.Text = "*** リモートホスト.txt出力終了"
      Call _ReadRmt()
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _RmtDelete()
    Try
      Dim _II As Integer
      ' Deletion blanks the first entry whose name matches the selected host.
      For _II = 1 To _Max1
        If _RmtAry(_II)._Name = _CurRmtHst Then
          _RmtAry(_II)._Name = ""
          _RmtAry(_II)._Adr = ""
          _RmtAry(_II)._Port = ""
          _RmtAry(_II)._Usr = ""
          _RmtAry(_II)._Pass = ""
          _RmtAry(_II)._Root = ""
          Exit For
        End If
      Next
      _FormMain._StsMsg.Text = "*** リモートホスト.txt出力中"
      Using _Writer As New StreamWriter(_AppPath & "リモートホスト.txt", False, Encoding.GetEncoding(932))
        For _II = 1 To _Max1
          ' Blank names are left out on write, and the reread renumbers the remaining slots.
          If _RmtAry(_II)._Name <> "" Then
            _Writer.WriteLine( _
                              _RmtAry(_II)._Name & "," & _
                              _RmtAry(_II)._Adr & "," & _
                              _RmtAry(_II)._Port & "," & _
                              _RmtAry(_II)._Usr & "," & _
                              _RmtAry(_II)._Pass & "," & _
                              _RmtAry(_II)._Root _
                              )
          End If
        Next
      End Using
      _FormMain._StsMsg.Text = "*** リモートホスト.txt出力終了"
      Call _ReadRmt()
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Follows the same pattern as _ReadRmt. Each non-blank line needs at least two comma fields,
  ''' title then file, and the list box shows the titles.
  ''' </summary>
  Public Sub _ReadJob()
    Try
      ' ジョブ定義情報ファイル読込
      Dim _Str As String
      If Not File.Exists(_AppPath & "ジョブリスト.txt") Then
        _FormMain._StsMsg.Text = "*** ジョブリスト.txtがありません"
        Exit Sub
      End If
      _FormMain._StsMsg.Text = "*** ジョブリスト.txt読込中"
      Using _Reader As New StreamReader(_AppPath & "ジョブリスト.txt", Encoding.GetEncoding(932))
        _Max2 = 0
        Do While _Reader.Peek >= 0
          _Str = _Reader.ReadLine
          If Trim(_Str) <> "" Then
            _Max2 = _Max2 + 1
            ReDim Preserve _JobAry(_Max2)
            ' Title,File
            _WkStr = Split(_Str, ",", -1, CompareMethod.Text)
            _JobAry(_Max2)._Ttl = Trim(_WkStr(0))
            _JobAry(_Max2)._File = Trim(_WkStr(1))
          End If
        Loop
      End Using
      _FormMain._StsMsg.Text = "*** ジョブリスト.txt読込終了"
      _FormMain._LB_JobList.DataSource = Nothing
      _FormMain._LB_JobList.Items.Clear()
      For _II As Integer = 1 To _Max2
        _FormMain._LB_JobList.Items.Add(_JobAry(_II)._Ttl)
      Next
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _JobMod()
    Try
      ' Acts only when exactly one definition file is selected, because update mode finds the job
      ' by that file's path.
      If _CurDef.Length <> 1 Then
        Exit Sub
      End If
      Dim _II As Integer
      ' ジョブリスト定義情報ファイル更新・登録
      If _NewDef Then
        ' New mode mirrors _RmtMod: the last slot takes the form values, and a placeholder whose
        ' file is "_" is appended after it.
        _JobAry(_Max2)._Ttl = Trim(_FormManageJob._TB_JobName.Text)
        _JobAry(_Max2)._File = Trim(_FormManageJob._TB_JobFile.Text)
        _Max2 = _Max2 + 1
        ReDim Preserve _JobAry(_Max2)
        _JobAry(_Max2)._Ttl = "*追加*"
        _JobAry(_Max2)._File = "_"
        ' Opening a writer with append False creates the typed file, or empties it if it exists,
        ' so the new job starts with no definitions. The untrimmed text is used as the path.
        Using _Writer As New StreamWriter(_FormManageJob._TB_JobFile.Text, False, Encoding.GetEncoding(932))
          ' 何もしない
        End Using
      Else
        For _II = 1 To _Max2
          ' Update mode finds the job whose file path equals _CurDef(0), compared as exact text.
          If _JobAry(_II)._File = _CurDef(0) Then
            _JobAry(_II)._Ttl = Trim(_FormManageJob._TB_JobName.Text)
            _JobAry(_II)._File = Trim(_FormManageJob._TB_JobFile.Text)
            Exit For
          End If
        Next
      End If
      _FormMain._StsMsg.Text = "*** ジョブリスト.txt出力中"
      Using _Writer As New StreamWriter(_AppPath & "ジョブリスト.txt", False, Encoding.GetEncoding(932))
        For _II = 1 To _Max2
          _Writer.WriteLine(_JobAry(_II)._Ttl & "," & _JobAry(_II)._File)
        Next
      End Using
      _FormMain._StsMsg.Text = "*** ジョブリスト.txt出力終了"
      Call _ReadJob()
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _JobDelete()
    Try
      Dim _II As Integer
      If _CurDef.Length <> 1 Then
        Exit Sub
      End If
      ' Blanks the job that points at the selected definition file. The writer below drops rows
      ' with an empty title, and the reread renumbers the rest.
      For _II = 1 To _Max2
        If _JobAry(_II)._File = _CurDef(0) Then
          _JobAry(_II)._Ttl = ""
          _JobAry(_II)._File = ""
          Exit For
        End If
      Next
      _FormMain._StsMsg.Text = "*** ジョブリスト.txt出力中"
      Using _Writer As New StreamWriter(_AppPath & "ジョブリスト.txt", False, Encoding.GetEncoding(932))
        For _II = 1 To _Max2
          If _JobAry(_II)._Ttl <> "" Then
            _Writer.WriteLine(_JobAry(_II)._Ttl & "," & _JobAry(_II)._File)
          End If
        Next
      End Using
      _FormMain._StsMsg.Text = "*** ジョブリスト.txt出力終了"
      Call _ReadJob()
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Merges every file listed in _CurDef into one _DefAry, in list order, and rebuilds the
  ''' definition view from it.
  ''' </summary>
  Public Sub _ReadDef()
    Try
      If _CurDef.Length = 0 Then
        Exit Sub
      End If

      _Max3 = 0
      Dim _Str As String
      Dim _II As Integer
      For _II = 0 To _CurDef.Length - 1
        ' Blank entries and missing files are skipped silently.
        If Trim(_CurDef(_II)) <> "" AndAlso File.Exists(_CurDef(_II)) Then
          _FormMain._StsMsg.Text = "*** " & _CurDef(_II) & "読込中"
          Using _Reader As New StreamReader(_CurDef(_II), Encoding.GetEncoding(932))
            Do While _Reader.Peek >= 0
              _Str = _Reader.ReadLine
              If Trim(_Str) <> "" Then
                _Max3 = _Max3 + 1
                ReDim Preserve _DefAry(_Max3)
                ' Local,Operation,Host,Remote
                _WkStr = Split(_Str, ",", -1, CompareMethod.Text)
                ' Fields missing from the end of a line stay Nothing. Fields are not trimmed here,
                ' unlike host and job fields.
                If _WkStr.Length > 0 Then
                  _DefAry(_Max3)._Loc = _WkStr(0)
                End If
                If _WkStr.Length > 1 Then
                  _DefAry(_Max3)._Ope = _WkStr(1)
                End If
                If _WkStr.Length > 2 Then
                  _DefAry(_Max3)._Hst = _WkStr(2)
                End If
                If _WkStr.Length > 3 Then
                  _DefAry(_Max3)._Rmt = _WkStr(3)
                End If
              End If
            Loop
          End Using
          _FormMain._StsMsg.Text = "*** " & _CurDef(_II) & "読込終了"
        End If
      Next
      ' _MakDefList is called only when at least one row was read.
      If _Max3 > 0 Then
        Call _MakDefList()
      End If
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _DefMod()
    Try
      ' Both guards matter. Rows are written back only to _CurDef(0), which matches the list only
      ' when a single file was loaded, and an empty path has no file to write.
      If _CurDef.Length <> 1 Then
        Exit Sub
      End If
      If _CurDef(0) = "" Then
        Exit Sub
      End If

      Dim _II As Integer
      _FormMain._StsMsg.Text = "*** 定義更新開始"
      ' List rows are 0-based while _DefAry is 1-based, hence the +1. With no row selected,
      ' SelectedItems(0) throws and the Catch logs it.
      _DefAry(_FormMain._LV_DefList.SelectedItems(0).Index + 1)._Ope = _FormManageDef._TB_DefOpe.Text
      _DefAry(_FormMain._LV_DefList.SelectedItems(0).Index + 1)._Loc = _FormManageDef._TB_DefLocal.Text
      _DefAry(_FormMain._LV_DefList.SelectedItems(0).Index + 1)._Hst = _FormManageDef._TB_DefRemoteHost.Text
      _DefAry(_FormMain._LV_DefList.SelectedItems(0).Index + 1)._Rmt = _FormManageDef._TB_DefRemoteDir.Text
      ' Rows are written as local, operation, host, remote, the order _ReadDef reads them back.
      Using _Writer As New StreamWriter(_CurDef(0), False, Encoding.GetEncoding(932))
        For _II = 1 To _Max3
          _Writer.WriteLine( _
                            _DefAry(_II)._Loc & "," & _
                            _DefAry(_II)._Ope & "," & _
                            _DefAry(_II)._Hst & "," & _
                            _DefAry(_II)._Rmt _
                          )
        Next
      End Using
      _FormMain._StsMsg.Text = "*** 定義更新終了"
      Call _ReadDef()
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _DefDelete()
    Try
      If _CurDef.Length <> 1 Then
        Exit Sub
      End If
      If _CurDef(0) = "" Then
        Exit Sub
      End If
      Dim _II As Integer
      _FormMain._StsMsg.Text = "*** 定義削除開始"
      ' Clears the selected row. The writer below drops every row whose operation is empty,
      ' including any such rows already in the file.
      _DefAry(_FormMain._LV_DefList.SelectedItems(0).Index + 1)._Ope = ""
      _DefAry(_FormMain._LV_DefList.SelectedItems(0).Index + 1)._Loc = ""
      _DefAry(_FormMain._LV_DefList.SelectedItems(0).Index + 1)._Hst = ""
      _DefAry(_FormMain._LV_DefList.SelectedItems(0).Index + 1)._Rmt = ""
      Using _Writer As New StreamWriter(_CurDef(0), False, Encoding.GetEncoding(932))
        For _II = 1 To _Max3
          If _DefAry(_II)._Ope <> "" Then
            _Writer.WriteLine( _
                              _DefAry(_II)._Loc & "," & _
                              _DefAry(_II)._Ope & "," & _
                              _DefAry(_II)._Hst & "," & _
                              _DefAry(_II)._Rmt _
                            )
          End If
        Next
      End Using
      _FormMain._StsMsg.Text = "*** 定義削除終了"
      Call _ReadDef()
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _AdDef()
    Try
      If _CurDef.Length <> 1 Then
        Exit Sub
      End If
      If _CurDef(0) = "" Then
        Exit Sub
      End If
      Dim _II As Integer
      _FormMain._StsMsg.Text = "*** 定義追加開始"
      _Max3 = _Max3 + 1
      ReDim Preserve _DefAry(_Max3)
      ' GET and MOV rows store the local folder and the remote file; PUT and MIL rows store the
      ' local file and the remote folder. If no mode flag is set, the new row keeps an empty
      ' operation and a later _DefDelete drops it.
      If _LocMov Then
        _DefAry(_Max3)._Ope = "MOV"
        _DefAry(_Max3)._Loc = _CurLclDir
        _DefAry(_Max3)._Rmt = _CurRmtFile
      ElseIf _LocGet Then
        _DefAry(_Max3)._Ope = "GET"
        _DefAry(_Max3)._Loc = _CurLclDir
        _DefAry(_Max3)._Rmt = _CurRmtFile
      ElseIf _LocPut Then
        _DefAry(_Max3)._Ope = "PUT"
        ' A rooted name is taken as already absolute. C:\data\a.txt is stored as is, while a.txt
        ' gets _CurLclDir in front.
        If Not Path.IsPathRooted(_CurLclFile) Then
          _DefAry(_Max3)._Loc = _CurLclDir & _CurLclFile
        Else
          _DefAry(_Max3)._Loc = _CurLclFile
        End If
        _DefAry(_Max3)._Rmt = _CurRmtDir
      ElseIf _LocMil Then
        _DefAry(_Max3)._Ope = "MIL"
        If Not Path.IsPathRooted(_CurLclFile) Then
          _DefAry(_Max3)._Loc = _CurLclDir & _CurLclFile
        Else
          _DefAry(_Max3)._Loc = _CurLclFile
        End If
        _DefAry(_Max3)._Rmt = _CurRmtDir
      End If
      ' The host is always the current remote host, whatever the mode.
      _DefAry(_Max3)._Hst = _CurRmtHst
      Using _Writer As New StreamWriter(_CurDef(0), False, Encoding.GetEncoding(932))
        For _II = 1 To _Max3
          _Writer.WriteLine( _
                            _DefAry(_II)._Loc & "," & _
                            _DefAry(_II)._Ope & "," & _
                            _DefAry(_II)._Hst & "," & _
                            _DefAry(_II)._Rmt _
                          )
        Next
      End Using
      _FormMain._StsMsg.Text = "*** 定義追加終了"
      Call _ReadDef()
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _IniOut()
    Try
      _FormMain._StsMsg.Text = "*** SoldeLia.txt出力中"
      ' Writes the key=value form that Main's second pass reads, so a file in the positional form
      ' is converted on its first save.
      Using _Writer As New StreamWriter(_AppPath & "SoldeLia.txt", False, Encoding.GetEncoding(932))
        With _Writer
          .WriteLine("Left=" & Trim(_FormMain.Left.ToString))
          .WriteLine("Top=" & Trim(_FormMain.Top.ToString))
          .WriteLine("Width=" & Trim(_FormMain.Width.ToString))
          .WriteLine("Height=" & Trim(_FormMain.Height.ToString))
          ' When no job is selected, the line is written with an empty value.
          If _FormMain._LB_JobList.SelectedItems.Count > 0 Then
            .WriteLine("Selected Job=" & Trim(_FormMain._LB_JobList.SelectedItem.ToString))
          Else
            .WriteLine("Selected Job=")
          End If
          ' The folder is always saved with a trailing backslash, a root such as "/" as it is.
          If _FormMain._TV_Local.OzSelectedDirectory.EndsWith("\") OrElse _FormMain._TV_Local.OzSelectedDirectory.EndsWith("/") Then
            .WriteLine("Selected Folder=" & Trim(_FormMain._TV_Local.OzSelectedDirectory))
          Else
            .WriteLine("Selected Folder=" & Trim(_FormMain._TV_Local.OzSelectedDirectory & "\"))
          End If
          .WriteLine("Local Mask=" & Trim(_LclMask))
          .WriteLine("Remote Mask=" & Trim(_RmtMask))
          .WriteLine("Remote Host=" & Trim(_CurRmtHst))
          .WriteLine("Remote Dir=" & Trim(_CurRmtDir))
          .WriteLine("Current Def=" & Trim(_CurDef(0)))
          .WriteLine("Local File=" & Trim(_CurLclFile))
          ' Mirrors the three cases Main accepts: None, Today, or a date.
          If Not _LimitLclDt Then
            .WriteLine("Local Date Limit=None")
          Else
            If _LclDtToday Then
              .WriteLine("Local Date Limit=Today")
            Else
              ' The "/" in the pattern stands for the culture's date separator, and Main's
              ' DateValue reads it back under the same culture.
              .WriteLine("Local Date Limit=" & _LclDt.ToString("yyyy/MM/dd"))
            End If
          End If
          If Not _LimitRmtDt Then
            .WriteLine("Remote Date Limit=None")
          Else
            If _RmtDtToday Then
              .WriteLine("Remote Date Limit=Today")
            Else
              .WriteLine("Remote Date Limit=" & _RmtDt.ToString("yyyy/MM/dd"))
            End If
          End If
          .WriteLine("With Folder=" & _WithFld.ToString())
          .WriteLine("Sound File=" & _SundFile)
          .WriteLine("Move Sound=" & _MoveSound.ToString())
          ' Only these six splitters are saved; the other four are given fixed widths in Main on
          ' every start.
          .WriteLine("Splitter02=" & Trim(_FormMain._SC02.SplitterDistance.ToString))
          .WriteLine("Splitter03=" & Trim(_FormMain._SC03.SplitterDistance.ToString))
          .WriteLine("Splitter04=" & Trim(_FormMain._SC04.SplitterDistance.ToString))
          .WriteLine("Splitter05=" & Trim(_FormMain._SC05.SplitterDistance.ToString))
          .WriteLine("Splitter07=" & Trim(_FormMain._SC07.SplitterDistance.ToString))
          .WriteLine("Splitter10=" & Trim(_FormMain._SC10.SplitterDistance.ToString))
        End With
      End Using
      _FormMain._StsMsg.Text = "*** SoldeLia.txt出力終了"
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Saves the editor text to _WkFile, then reloads whichever table _ActPain names, so the lists
  ''' match the saved file.
  ''' </summary>
  Public Sub _IniWrt()
    Try
      ' FormIniEditで作った内容をファイルに書き込む
      If _FormIniEdit._RTB_IniText.Text <> "" Then
        Using _Writer As New StreamWriter(_WkFile, False, Encoding.GetEncoding(932))
          ' The last character of the editor text is dropped and WriteLine adds a line break, so
          ' "a,b" followed by one newline is written as "a,b" plus one line break. An empty editor
          ' leaves the file untouched, but the reload still runs.
          _Writer.WriteLine(_FormIniEdit._RTB_IniText.Text.Substring( _
                                                                      0, _
                                                                      Len(_FormIniEdit._RTB_IniText.Text) - 1 _
                                                                      ) _
                                                            )
          _Writer.Close()
        End Using
      End If
      Select Case _ActPain
        Case 1
          Call _ReadRmt()
        Case 2
          Call _ReadJob()
        Case 3
          Call _ReadDef()
      End Select
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _ConDisCon()
    Try
      ' Refuses to act without a selected host name.
      If _CurRmtHst = "" Then
        _FormMain._StsMsg.Text = "*** <<警告>> ｻｰﾊﾞｰ名を入れて下さい"
        Exit Sub
      End If
      ' Toggles on _IsConnect: connected means disconnect, otherwise connect through _ConSub.
      If _IsConnect = True Then
        Call _DisCon()
        _FormMain._StsMsg.Text = "*** 切断終了"
      Else
        _FormMain._StsMsg.Text = "*** 接続開始 <" & _CurRmtHst & "><" & _CurAdr & "><" & _CurPort & "><" & _CurUsr & "><" & _CurRoot & ">"
        Call _ConSub()
        _FormMain._StsMsg.Text = "*** 接続終了"
      End If
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _PutGet()
    Try
      Dim _Item As ListViewItem
      _DirEx = True
      ' PUT and MIL act on the selected local items; GET and MOV act on the selected remote items.
      If _LocPut = True OrElse _LocMil = True Then
        ' *** PUT・MIL ***
        If _FormMain._LV_LocalFile.SelectedItems.Count = 0 Then
          Exit Sub
        End If
        For Each _Item In _FormMain._LV_LocalFile.SelectedItems
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          End If
          ' Column 1 of each row is passed as the type. "<DIR>" expands that folder, an empty
          ' value makes the name a pattern over the whole folder, and any other value sends the
          ' single file.
          _CurLclFile = _CurLclDir & _Item.Text
          If _LocPut = True Then
            ' PUT時
            _FormMain._StsMsg.Text = "*** PUT開始"
            Call _PutSub( _
                         _Item.SubItems(1).Text, _
                         _CurLclDir, _
                         _Item.Text, _
                         _CurRmtDir _
                         )
            _FormMain._StsMsg.Text = "*** PUT終了"
          ElseIf _LocMil = True Then
            ' MIL時
            _FormMain._StsMsg.Text = "*** MIL開始"
            Call _MilSub( _
                         _Item.SubItems(1).Text, _
                         _CurLclDir, _
                         _Item.Text, _
                         _CurRmtDir _
                         )
            _FormMain._StsMsg.Text = "*** MIL終了"
          End If
        Next
        ' The expansion routines call SetDirectory on every folder they visit, so the current
        ' folder is set again before the view is refreshed.
        _Ftp.SetDirectory(_CurRmtDir)
        Call _ShowFolder()
      Else
        ' *** GET・MOV ***
        If _FormMain._LV_RemoteDir.SelectedItems.Count = 0 Then
          Exit Sub
        End If
        For Each _Item In _FormMain._LV_RemoteDir.SelectedItems
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          End If
          _CurRmtFile = _CurRmtDir & _Item.Text
          If _LocMov = True Then
            ' MOV時
            _FormMain._StsMsg.Text = "*** MOV開始"
            Call _MovSub( _
                         _Item.SubItems(1).Text, _
                         _CurRmtDir, _
                         _Item.Text, _
                         _CurLclDir _
                         )
            _FormMain._StsMsg.Text = "*** MOV終了"
          ElseIf _LocGet = True Then
            ' GET時
            _FormMain._StsMsg.Text = "*** GET開始"
            Call _GetSub( _
                         _Item.SubItems(1).Text, _
                         _CurRmtDir, _
                         _Item.Text, _
                         _CurLclDir _
                         )
            _FormMain._StsMsg.Text = "*** GET終了"
          End If
        Next
        _Ftp.SetDirectory(_CurRmtDir)
        Call _ShowFolder()
        ' GET and MOV also change local files, so the local list is rebuilt as well.
        Call _MakFileList()
      End If
      _DirEx = False
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' With a start delay from /s the form timer is enabled and the run is left to it. Otherwise the
  ''' repeat check in _BatExec2 follows at once.
  ''' </summary>
  Public Sub _BatExec()
    Try
      If _Tr1 > 0 Then
        _FormMain.Text = "SoldeLia 待機中"
        _FormMain._StsMsg.Text = "*** 開始時間待機"
        _FormMain._AddLog(" *** 開始時間待機")
        _FormMain._Tim.Enabled = True
      Else
        Call _BatExec2()
      End If
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' With a repeat interval the timer takes over again. Otherwise _BatExec3 runs on a new thread,
  ''' unless _BatEx is already True.
  ''' </summary>
  Public Sub _BatExec2()
    Try
      If _Tr2 > 0 Then
        _FormMain.Text = "SoldeLia 待機中"
        _FormMain._StsMsg.Text = "*** 繰返し時間待機"
        _FormMain._AddLog(" *** 繰返し時間待機")
        _FormMain._Tim.Enabled = True
      Else
        If Not _BatEx Then
          _Thr = New Thread(AddressOf _BatExec3)
          _Thr.Start()
        End If
      End If
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Uploads one item: a pattern over a folder, a whole folder, or a single file. It maps each
  ''' local folder below the base to a remote folder below _WkRmtDir.
  ''' </summary>
  Public Sub _PutSub( _
                     ByVal _type As String, _
                     ByVal _WkLclDir As String, _
                     ByVal _WkLclFile As String, _
                     ByVal _WkRmtDir As String _
                     )
    Try
      ' An empty file, local folder or remote folder means nothing is sent.
      If _WkLclFile = "" OrElse _WkLclDir = "" OrElse _WkRmtDir = "" Then
        Exit Sub
      End If
      Dim _P As Integer
      _InWork = True
      ' Trailing separators are stripped so the code below can join with exactly one. A remote
      ' root "/" becomes "", so folders are built as "/sub".
      If _WkRmtDir.EndsWith("/") Then
        _WkRmtDir = _WkRmtDir.Substring(0, Len(_WkRmtDir) - 1)
      End If
      If _WkLclDir.EndsWith("\") Then
        _WkLclDir = _WkLclDir.Substring(0, Len(_WkLclDir) - 1)
      End If
      _TmpLclDir = _WkLclDir
      _TmpRmtDir = _WkRmtDir
      _TmpLclFile = _WkLclFile
      ' Pattern mode: the list row's name is used as a Like pattern against every file found below
      ' the local folder.
      If _type = "" Then
        ' 複数選択
        _AllLclDir = New String(0) {}
        _AllLclFile = New String(0) {}
        _AllLclSize = New Long(0) {}
        _AllLclDate = New Date(0) {}
        _LclDirCnt = -1
        _LclFileCnt = -1
        ' Lists the files in the folder, and its subfolders only when _WithFld is set.
        Call _ExpLclDir(_WkLclDir, False)
        For _P = 0 To _LclDirCnt
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          Else
          End If
          _TmpRmtDir = _AllLclDir(_P)
          ' Relative path example: with local base C:\data and folder C:\data\a\b, the Substring
          ' keeps "a\b", which becomes "/pub/a/b" under remote base /pub.
          _TmpRmtDir = _TmpRmtDir.Substring(Len(_WkLclDir) + 1)
          If _WkRmtDir.EndsWith("/") Then
            _TmpRmtDir = _WkRmtDir & _TmpRmtDir.Replace("\", "/")
          Else
            _TmpRmtDir = _WkRmtDir & "/" & _TmpRmtDir.Replace("\", "/")
          End If
          ' A folder that SetDirectory cannot enter is created. Parents precede their subfolders
          ' in _AllLclDir, so each parent already exists when a child is made.
          If Not _Ftp.SetDirectory(_TmpRmtDir) Then
            _Ftp.CreateDirectory(_TmpRmtDir)
          End If
        Next
        For _P = 0 To _LclFileCnt
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          End If
          _TmpLclFile = Path.GetFileName(_AllLclFile(_P))
          _TmpLclDir = Path.GetDirectoryName(_AllLclFile(_P))
          ' Files directly in the base folder go to the base remote folder; the test ignores case.
          If _TmpLclDir.ToLower = _WkLclDir.ToLower Then
            _TmpRmtDir = _WkRmtDir
          Else
            _TmpRmtDir = _TmpLclDir.Substring(Len(_WkLclDir) + 1)
            If _WkRmtDir.EndsWith("/") Then
              _TmpRmtDir = _WkRmtDir & _TmpRmtDir.Replace("\", "/")
            Else
              _TmpRmtDir = _WkRmtDir & "/" & _TmpRmtDir.Replace("\", "/")
            End If
          End If
          ' Both name and pattern are lower-cased, so *.TXT also matches a.txt.
          If _TmpLclFile.ToLower Like _WkLclFile.ToLower Then
            If _LimitLclDt Then
              ' The Today flag reloads the limit on every run.
              If _LclDtToday Then
                _LclDt = Today
              End If
              _TmpDt = _
                  New FileInfo( _
                                _TmpLclDir & "\" & _TmpLclFile _
                               ).LastWriteTime
              ' The comparison uses short-date text only, so the time of day plays no part.
              If _LclDt.ToShortDateString <= _TmpDt.ToShortDateString Then
                Call _PutThrStr()
              End If
            Else
              Call _PutThrStr()
            End If
          End If
        Next
      ElseIf _type.ToUpper = "<DIR>" Then
        ' ディレクトリー単位
        _AllLclDir = New String(0) {}
        _AllLclFile = New String(0) {}
        _AllLclSize = New Long(0) {}
        _AllLclDate = New Date(0) {}
        ' <DIR> mode puts the chosen folder itself first in the list, so it is created remotely
        ' under its own name: C:\data\proj goes to /pub/proj. Every file found is sent, with no
        ' pattern or date filter.
        _LclDirCnt = 0
        _LclFileCnt = -1
        _AllLclDir(0) = _WkLclDir & "\" & _WkLclFile
        ' Goes below the chosen folder's own files only when _WithFld is set.
        Call _ExpLclDir(_WkLclDir & "\" & _WkLclFile, False)
        For _P = 0 To _LclDirCnt
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          Else
          End If
          _TmpRmtDir = _AllLclDir(_P)
          _TmpRmtDir = _TmpRmtDir.Substring(Len(_WkLclDir) + 1)
          If _WkRmtDir.EndsWith("/") Then
            _TmpRmtDir = _WkRmtDir & _TmpRmtDir.Replace("\", "/")
          Else
            _TmpRmtDir = _WkRmtDir & "/" & _TmpRmtDir.Replace("\", "/")
          End If
          If Not _Ftp.SetDirectory(_TmpRmtDir) Then
            _Ftp.CreateDirectory(_TmpRmtDir)
          End If
        Next
        For _P = 0 To _LclFileCnt
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          Else
          End If
          _TmpLclFile = Path.GetFileName(_AllLclFile(_P))
          _TmpLclDir = Path.GetDirectoryName(_AllLclFile(_P))
          _TmpRmtDir = _TmpLclDir.Substring(Len(_WkLclDir) + 1)
          If _WkRmtDir.EndsWith("/") Then
            _TmpRmtDir = _WkRmtDir & _TmpRmtDir.Replace("\", "/")
          Else
            _TmpRmtDir = _WkRmtDir & "/" & _TmpRmtDir.Replace("\", "/")
          End If
          Call _PutThrStr()
        Next
      Else
        ' Single-file mode: _Tmp* already name the file and the target folder.
        Call _PutThrStr()
      End If
      ' Leaves the server at the base folder after all uploads.
      _Ftp.SetDirectory(_WkRmtDir)
      _Ftp.SetDirectory(_WkRmtDir)
      _InWork = False
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Uploads the file named by _TmpLclDir and _TmpLclFile into _TmpRmtDir, so callers set those
  ''' fields first. The progress bar is reset to the file size before the upload and to 0 after it.
  ''' </summary>
  Public Sub _PutThrStr()
    Try
      Dim _File As String = _TmpLclDir & "\" & _TmpLclFile
      _FormMain._AddLog(" *** <" & _File & ">PUT<" & _TmpRmtDir & ">")
      ' A file larger than Int32.MaxValue bytes makes CInt throw, and the Catch logs it without
      ' uploading.
      _FormMain._PrgRst(CInt(New FileInfo(_File).Length))
      _InWork = True
      _Ftp.SetDirectory(_TmpRmtDir)
      _Ftp.UploadFile(_TmpLclDir & "\" & _TmpLclFile)
      _FormMain._PrgRst(0)
      _InWork = False
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub


  ''' <summary>
  ''' Mirrors a local folder onto the server. It uploads what is missing or newer, and in pattern
  ''' mode it also deletes remote files and folders that have no local counterpart.
  ''' </summary>
  Public Sub _MilSub( _
                     ByVal _type As String, _
                     ByVal _WkLclDir As String, _
                     ByVal _WkLclFile As String, _
                     ByVal _WkRmtDir As String _
                     )

    Try
      If _WkLclFile = "" OrElse _WkLclDir = "" OrElse _WkRmtDir = "" Then
        Exit Sub
      End If
      _InWork = True
      If _WkRmtDir.EndsWith("/") Then
        _WkRmtDir = _WkRmtDir.Substring(0, Len(_WkRmtDir) - 1)
      End If
      If _WkLclDir.EndsWith("\") Then
        _WkLclDir = _WkLclDir.Substring(0, Len(_WkLclDir) - 1)
      End If
      _TmpLclDir = _WkLclDir
      _TmpRmtDir = _WkRmtDir
      _TmpLclFile = _WkLclFile
      ' This local string hides the module's _WkStr array of the same name.
      Dim _WkStr As String
      Dim _Param As String
      Dim _Param2 As String
      Dim _Pos1, _Pos2, _Pos3, _Pos4 As Integer
      If _type = "" Then
        ' 複数選択
        _AllLclDir = New String(0) {}
        _AllLclFile = New String(0) {}
        _AllLclSize = New Long(0) {}
        _AllLclDate = New Date(0) {}
        _AllRmtDir = New String(0) {}
        _AllRmtFile = New String(0) {}
        _AllRmtSize = New Long(0) {}
        _AllRmtDate = New Date(0) {}
        _LclDirCnt = -1
        _LclFileCnt = -1
        _RmtDirCnt = -1
        _RmtFileCnt = -1
        ' Both sides are listed with Force True, so every subfolder and every remote name is
        ' included regardless of _WithFld and _RmtMask.
        Call _ExpLclDir(_WkLclDir, True)
        Call _ExpRmtDir(_WkRmtDir, True)
        ' Decision arrays are sized to the counts; a count of -1 gives an empty array.
        ReDim _PutLclDir(_LclDirCnt)
        ReDim _PutLclFile(_LclFileCnt)
        ReDim _RmvRmtDir(_RmtDirCnt)
        ReDim _RmvRmtFile(_RmtFileCnt)
        ' Each local folder is turned into the remote path it would have and looked up as exact,
        ' case-sensitive text. C:\site\img under base C:\site, with remote base /www, gives
        ' "/www/img".
        For _Pos1 = 0 To _LclDirCnt
          _WkStr = _
           _TmpRmtDir & "/" & _AllLclDir(_Pos1).Substring(Len(_WkLclDir) + 1).Replace("\", "/")
          If Array.IndexOf(_AllRmtDir, _WkStr) = -1 Then
            _PutLclDir(_Pos1) = True
          Else
            _PutLclDir(_Pos1) = False
          End If
        Next
        ' A local file is sent when its name matches _LclMask and it is either missing remotely or
        ' has a later write time than the date parsed from the listing.
        For _Pos2 = 0 To _LclFileCnt
          _WkStr = _
          _TmpRmtDir & "/" & _AllLclFile(_Pos2).Substring(Len(_WkLclDir) + 1).Replace("\", "/")
          If Path.GetFileName(_AllLclFile(_Pos2)).ToLower Like _LclMask.ToLower Then
            _Pos3 = Array.IndexOf(_AllRmtFile, _WkStr)
            If _Pos3 = -1 Then
              _PutLclFile(_Pos2) = True
            Else
              If _AllLclDate(_Pos2) > _AllRmtDate(_Pos3) Then
                _PutLclFile(_Pos2) = True
              Else
                _PutLclFile(_Pos2) = False
              End If
            End If
          Else
            _PutLclFile(_Pos2) = False
          End If
        Next
        ' Remote paths are mapped back to local ones the same way. Anything with no local
        ' counterpart is marked for removal, whatever the mask.
        For _Pos3 = 0 To _RmtDirCnt
          _WkStr = _
            _TmpLclDir & Path.DirectorySeparatorChar & _AllRmtDir(_Pos3).Substring(Len(_WkRmtDir) + 1).Replace("/", Path.DirectorySeparatorChar)
          If Array.IndexOf(_AllLclDir, _WkStr) = -1 Then
            _RmvRmtDir(_Pos3) = True
          Else
            _RmvRmtDir(_Pos3) = False
          End If
        Next
        For _Pos4 = 0 To _RmtFileCnt
          _WkStr = _
          _TmpLclDir & Path.DirectorySeparatorChar & _AllRmtFile(_Pos4).Substring(Len(_WkRmtDir) + 1).Replace("/", Path.DirectorySeparatorChar)
          If Array.IndexOf(_AllLclFile, _WkStr) = -1 Then
            _RmvRmtFile(_Pos4) = True
          Else
            _RmvRmtFile(_Pos4) = False
          End If
        Next
        ' Order of work: create folders, upload files, delete remote files, then remove remote
        ' folders, so each folder is empty before it is removed.
        For _Pos1 = 0 To _LclDirCnt
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          Else
          End If
          If _PutLclDir(_Pos1) Then
            _TmpRmtDir = _AllLclDir(_Pos1)
            _TmpRmtDir = _TmpRmtDir.Substring(Len(_WkLclDir) + 1)
            If _WkRmtDir.EndsWith("/") Then
              _TmpRmtDir = _WkRmtDir & _TmpRmtDir.Replace("\", "/")
            Else
              _TmpRmtDir = _WkRmtDir & "/" & _TmpRmtDir.Replace("\", "/")
            End If
            _Ftp.CreateDirectory(_TmpRmtDir)
          End If
        Next
        For _Pos2 = 0 To _LclFileCnt
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          Else
          End If
          If _PutLclFile(_Pos2) Then
            _TmpLclFile = Path.GetFileName(_AllLclFile(_Pos2))
            _TmpLclDir = Path.GetDirectoryName(_AllLclFile(_Pos2))
            If _TmpLclDir = _WkLclDir Then
              _TmpRmtDir = _WkRmtDir
            Else
              _TmpRmtDir = _TmpLclDir.Substring(Len(_WkLclDir) + 1)
              If _WkRmtDir.EndsWith("/") Then
                _TmpRmtDir = _WkRmtDir & _TmpRmtDir.Replace("\", "/")
              Else
                _TmpRmtDir = _WkRmtDir & "/" & _TmpRmtDir.Replace("\", "/")
              End If
            End If
            _Param = _TmpRmtDir & "/" & _TmpLclFile
            _Param2 = _TmpLclDir & "\" & _TmpLclFile
            _Ftp.SetDirectory(_TmpRmtDir)
            Call _MilThrStr()
          Else
            _FormMain._AddLog(" *** <" & _AllLclFile(_Pos2) & "> をｽｷｯﾌﾟします")
          End If
        Next
        For _Pos4 = 0 To _RmtFileCnt
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          Else
          End If
          If _RmvRmtFile(_Pos4) Then
            _Ftp.DeleteFile(_AllRmtFile(_Pos4))
          End If
        Next
        For _Pos3 = 0 To _RmtDirCnt
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          Else
          End If
          ' Folders are removed from the end of the list back to the start. _ExpRmtDir records a
          ' parent before its subfolders, so the deepest go first.
          If _RmvRmtDir(_RmtDirCnt - _Pos3) Then
            _Ftp.RemoveDirectory(_AllRmtDir(_RmtDirCnt - _Pos3))
          End If
        Next
      ElseIf _type.ToUpper = "<DIR>" Then
        ' ディレクトリー単位
        _AllLclDir = New String(0) {}
        _AllLclFile = New String(0) {}
        _AllLclSize = New Long(0) {}
        _AllLclDate = New Date(0) {}
        _AllRmtDir = New String(0) {}
        _AllRmtFile = New String(0) {}
        _AllRmtSize = New Long(0) {}
        _AllRmtDate = New Date(0) {}
        ' <DIR> mode creates any missing remote folders and sends each file that is absent from
        ' the server or older there. Nothing is deleted in this mode.
        _LclDirCnt = 0
        _LclFileCnt = -1
        _RmtDirCnt = 0
        _RmtFileCnt = -1
        _AllLclDir(0) = _WkLclDir & "\" & _WkLclFile
        Call _ExpLclDir(_WkLclDir & "\" & _WkLclFile, True)
        Call _ExpRmtDir(_WkRmtDir, True)
        For _Pos1 = 0 To _LclDirCnt
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          Else
          End If
          _TmpRmtDir = _AllLclDir(_Pos1)
          _TmpRmtDir = _TmpRmtDir.Substring(Len(_WkLclDir) + 1)
          If _WkRmtDir.EndsWith("/") Then
            _TmpRmtDir = _WkRmtDir & _TmpRmtDir.Replace("\", "/")
          Else
            _TmpRmtDir = _WkRmtDir & "/" & _TmpRmtDir.Replace("\", "/")
          End If
          If Not _Ftp.SetDirectory(_TmpRmtDir) Then
            _Ftp.CreateDirectory(_TmpRmtDir)
          End If
        Next
        For _Pos2 = 0 To _LclFileCnt
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          Else
          End If
          _TmpLclFile = Path.GetFileName(_AllLclFile(_Pos2))
          _TmpLclDir = Path.GetDirectoryName(_AllLclFile(_Pos2))
          _TmpRmtDir = _TmpLclDir.Substring(Len(_WkLclDir) + 1)
          If _WkRmtDir.EndsWith("/") Then
            _TmpRmtDir = _WkRmtDir & _TmpRmtDir.Replace("\", "/")
          Else
            _TmpRmtDir = _WkRmtDir & "/" & _TmpRmtDir.Replace("\", "/")
          End If
          _Param = _TmpRmtDir & "/" & _TmpLclFile
          _Param2 = _TmpLclDir & "\" & _TmpLclFile
          _Ftp.SetDirectory(_TmpRmtDir)
          ' A size of -1 from GetFileSize is taken to mean the file is not on the server.
          If _Ftp.GetFileSize(_TmpLclFile) = -1 Then
            Call _MilThrStr()
          Else
            If File.GetLastWriteTime(_Param2) > _Ftp.GetFileDate(_TmpLclFile) Then
              Call _MilThrStr()
            Else
              _FormMain._AddLog(" *** <" & _TmpLclFile & "> をｽｷｯﾌﾟします")
            End If
          End If
        Next
      Else
        _Param = _TmpRmtDir & "/" & _TmpLclFile
        _Param2 = _TmpLclDir & "\" & _TmpLclFile
        _Ftp.SetDirectory(_TmpRmtDir)
        ' Single-file mode applies the same absent-or-newer test to the one file.
        If _Ftp.GetFileSize(_TmpLclFile) = -1 Then
          Call _MilThrStr()
        Else
          If File.GetLastWriteTime(_Param2) > _Ftp.GetFileDate(_TmpLclFile) Then
            Call _MilThrStr()
          Else
            _FormMain._AddLog(" *** <" & _TmpLclFile & "> をｽｷｯﾌﾟします")
          End If
        End If
      End If
      _Ftp.SetDirectory(_WkRmtDir)
      _InWork = False
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Runs the upload on a background thread but Joins it at once, so the caller still waits and
  ''' only one transfer runs at a time. _Thr is cleared afterwards.
  ''' </summary>
  Public Sub _MilThrStr()
    Try
      Dim _File As String = _TmpLclDir & "\" & _TmpLclFile
      _FormMain._AddLog(" *** <" & _File & ">MIL<" & _TmpRmtDir & ">")
      _FormMain._PrgRst(CInt(New FileInfo(_File).Length))
      _InWork = True
      _Thr = New Thread(AddressOf _MilThr)
      _Thr.IsBackground = True
      _Thr.Start()
      _Thr.Join()
      _FormMain._PrgRst(0)
      _Thr = Nothing
      _InWork = False
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _MilThr()
    Try
      _Ftp.SetDirectory(_TmpRmtDir)
      _Ftp.UploadFile(_TmpLclDir & "\" & _TmpLclFile)
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Deletes _TmpRmtDir/_TmpRmtFile, taking its input only from the shared _Tmp fields.
  ''' </summary>
  Public Sub _MilThr2()
    Try
      _Ftp.SetDirectory(_TmpRmtDir)
      _Ftp.DeleteFile(_TmpRmtDir & "/" & _TmpRmtFile)
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Removes the folder _TmpRmtDir itself, after entering it.
  ''' </summary>
  Public Sub _MilThr3()
    Try
      _Ftp.SetDirectory(_TmpRmtDir)
      _Ftp.RemoveDirectory(_TmpRmtDir)
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Downloads one remote item: a pattern over a remote folder, a whole remote folder, or a single
  ''' file. Every local target is kept inside _WkLclDir by _InLclDir.
  ''' </summary>
  Public Sub _GetSub( _
                     ByVal _type As String, _
                     ByVal _WkRmtDir As String, _
                     ByVal _WkRmtFile As String, _
                     ByVal _WkLclDir As String _
                     )
    Try
      If _WkRmtFile = "" OrElse _WkLclDir = "" OrElse _WkRmtDir = "" Then
        Exit Sub
      End If
      Dim _P As Integer
      _InWork = True
      If _WkRmtDir.EndsWith("/") Then
        _WkRmtDir = _WkRmtDir.Substring(0, Len(_WkRmtDir) - 1)
      End If
      If _WkLclDir.EndsWith("\") Then
        _WkLclDir = _WkLclDir.Substring(0, Len(_WkLclDir) - 1)
      End If
      _TmpLclDir = _WkLclDir
      _TmpRmtDir = _WkRmtDir
      _TmpRmtFile = _WkRmtFile
      ' Pattern mode: the row's name is matched with Like against every file listed below the
      ' remote folder, which is itself filtered by _RmtMask.
      If _type = "" Then
        ' 複数選択
        _AllRmtDir = New String(0) {}
        _AllRmtFile = New String(0) {}
        _AllRmtSize = New Long(0) {}
        _AllRmtDate = New Date(0) {}
        _RmtDirCnt = -1
        _RmtFileCnt = -1
        Call _ExpRmtDir(_WkRmtDir, False)
        For _P = 0 To _RmtDirCnt
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          Else
          End If
          _TmpLclDir = _AllRmtDir(_P)
          _TmpLclDir = _TmpLclDir.Substring(Len(_WkRmtDir) + 1)
          If _WkLclDir.EndsWith("\") Then
            _TmpLclDir = _WkLclDir & _TmpLclDir.Replace("/", "\")
          Else
            _TmpLclDir = _WkLclDir & "\" & _TmpLclDir.Replace("/", "\")
          End If
          ' A folder that resolves outside the local base, for example C:\dl\..\x for base C:\dl,
          ' is skipped and logged instead of being created.
          If Not _InLclDir(_WkLclDir, _TmpLclDir) Then
            ' 対象フォルダ外は作成しない
          ElseIf Not Directory.Exists(_TmpLclDir) Then
            Call Directory.CreateDirectory(_TmpLclDir)
          End If
        Next
        For _P = 0 To _RmtFileCnt
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          Else
          End If
          _TmpRmtFile = _AllRmtFile(_P)
          ' Splitting at the last "/": "/pub/a/b.txt" gives the name "b.txt" and the folder
          ' "/pub/a", which maps to C:\dl\a under local base C:\dl.
          _TmpRmtFile = _TmpRmtFile.Substring(_TmpRmtFile.LastIndexOf("/") + 1)
          _TmpRmtDir = _AllRmtFile(_P)
          _TmpRmtDir = _TmpRmtDir.Substring(0, _TmpRmtDir.LastIndexOf("/"))
          If _TmpRmtDir = _WkRmtDir Then
            _TmpLclDir = _WkLclDir
          Else
            _TmpLclDir = _TmpRmtDir.Substring(Len(_WkRmtDir) + 1)
            If _WkLclDir.EndsWith("\") Then
              _TmpLclDir = _WkLclDir & _TmpLclDir.Replace("/", "\")
            Else
              _TmpLclDir = _WkLclDir & "\" & _TmpLclDir.Replace("/", "\")
            End If
          End If
          ' Unlike the PUT side, the pattern here is applied without lower-casing.
          If _TmpRmtFile Like _WkRmtFile Then
            If _LimitRmtDt Then
              If _RmtDtToday Then
                _RmtDt = Today
              End If
              _TmpDt = _Ftp.GetFileDate(_TmpRmtDir & "/" & _TmpRmtFile)
              ' With a date limit, each candidate costs one extra GetFileDate call, and it must
              ' also pass the containment check.
              If _RmtDt.ToShortDateString <= _TmpDt.ToShortDateString AndAlso _InLclDir(_WkLclDir, _TmpLclDir & "\" & _TmpRmtFile) Then
                Call _GetThrStr()
              End If
            ElseIf _InLclDir(_WkLclDir, _TmpLclDir & "\" & _TmpRmtFile) Then
              Call _GetThrStr()
            End If
          End If
        Next
      ElseIf _type.ToUpper = "<DIR>" Then
        ' ディレクトリー単位
        _AllRmtDir = New String(0) {}
        _AllRmtFile = New String(0) {}
        _AllRmtSize = New Long(0) {}
        _AllRmtDate = New Date(0) {}
        ' <DIR> mode puts the chosen remote folder first, so it is created locally under its own
        ' name, and downloads every file found.
        _RmtDirCnt = 0
        _RmtFileCnt = -1
        _AllRmtDir(0) = _WkRmtDir & "/" & _WkRmtFile
        Call _ExpRmtDir(_WkRmtDir & "/" & _WkRmtFile, False)
        For _P = 0 To _RmtDirCnt
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          Else
          End If
          _TmpLclDir = _AllRmtDir(_P)
          _TmpLclDir = _TmpLclDir.Substring(Len(_WkRmtDir) + 1)
          If _WkLclDir.EndsWith("\") Then
            _TmpLclDir = _WkLclDir & _TmpLclDir.Replace("/", "\")
          Else
            _TmpLclDir = _WkLclDir & "\" & _TmpLclDir.Replace("/", "\")
          End If
          If Not _InLclDir(_WkLclDir, _TmpLclDir) Then
            ' 対象フォルダ外は作成しない
          ElseIf Not Directory.Exists(_TmpLclDir) Then
            Call Directory.CreateDirectory(_TmpLclDir)
          End If
        Next
        For _P = 0 To _RmtFileCnt
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          Else
          End If
          _TmpRmtFile = _AllRmtFile(_P)
          _TmpRmtFile = _TmpRmtFile.Substring(_TmpRmtFile.LastIndexOf("/") + 1)
          _TmpRmtDir = _AllRmtFile(_P)
          _TmpRmtDir = _TmpRmtDir.Substring(0, _TmpRmtDir.LastIndexOf("/"))
          _TmpLclDir = _TmpRmtDir.Substring(Len(_WkRmtDir) + 1)
          If _WkLclDir.EndsWith("\") Then
            _TmpLclDir = _WkLclDir & _TmpLclDir.Replace("/", "\")
          Else
            _TmpLclDir = _WkLclDir & "\" & _TmpLclDir.Replace("/", "\")
          End If
          If _InLclDir(_WkLclDir, _TmpLclDir & "\" & _TmpRmtFile) Then
            Call _GetThrStr()
          End If
        Next
      Else
        ' Single-file mode still checks that the target stays inside the local folder.
        If _InLclDir(_WkLclDir, _TmpLclDir & "\" & _TmpRmtFile) Then
          Call _GetThrStr()
        End If
      End If
      _InWork = False
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _GetThrStr()
    Try
      Dim _File As String = _TmpRmtDir & "/" & _TmpRmtFile
      _FormMain._AddLog(" *** <" & _TmpLclDir & ">GET<" & _File & ">")
      ' The progress bar is sized from the server's reported size before the download. The same
      ' CInt limit applies as on upload.
      _FormMain._PrgRst(CInt(_Ftp.GetFileSize(_File)))
      _InWork = True
      _Ftp.SetDirectory(_TmpRmtDir)
      _Ftp.DownloadFile(_TmpRmtDir, _TmpRmtFile, _TmpLclDir)
      _FormMain._PrgRst(0)
      _InWork = False
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Follows the same expansion, filters and containment checks as _GetSub, but each file goes
  ''' through _MovThrStr, which removes the server copy after downloading it.
  ''' </summary>
  Public Sub _MovSub( _
                     ByVal _type As String, _
                     ByVal _WkRmtDir As String, _
                     ByVal _WkRmtFile As String, _
                     ByVal _WkLclDir As String _
                     )
    Try
      If _WkRmtFile = "" OrElse _WkLclDir = "" OrElse _WkRmtDir = "" Then
        Exit Sub
      End If
      Dim _P As Integer
      _InWork = True
      If _WkRmtDir.EndsWith("/") Then
        _WkRmtDir = _WkRmtDir.Substring(0, Len(_WkRmtDir) - 1)
      End If
      If _WkLclDir.EndsWith("\") Then
        _WkLclDir = _WkLclDir.Substring(0, Len(_WkLclDir) - 1)
      End If
      _TmpLclDir = _WkLclDir
      _TmpRmtDir = _WkRmtDir
      _TmpRmtFile = _WkRmtFile
      If _type = "" Then
        ' 複数選択
        _AllRmtDir = New String(0) {}
        _AllRmtFile = New String(0) {}
        _AllRmtSize = New Long(0) {}
        _AllRmtDate = New Date(0) {}
        _RmtDirCnt = -1
        _RmtFileCnt = -1
        Call _ExpRmtDir(_WkRmtDir, False)
        For _P = 0 To _RmtDirCnt
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          Else
          End If
          _TmpLclDir = _AllRmtDir(_P)
          _TmpLclDir = _TmpLclDir.Substring(Len(_WkRmtDir) + 1)
          If _WkLclDir.EndsWith("\") Then
            _TmpLclDir = _WkLclDir & _TmpLclDir.Replace("/", "\")
          Else
            _TmpLclDir = _WkLclDir & "\" & _TmpLclDir.Replace("/", "\")
          End If
          If Not _InLclDir(_WkLclDir, _TmpLclDir) Then
            ' 対象フォルダ外は作成しない
          ElseIf Not Directory.Exists(_TmpLclDir) Then
            Call Directory.CreateDirectory(_TmpLclDir)
          End If
        Next
        For _P = 0 To _RmtFileCnt
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          Else
          End If
          _TmpRmtFile = _AllRmtFile(_P)
          _TmpRmtFile = _TmpRmtFile.Substring(_TmpRmtFile.LastIndexOf("/") + 1)
          _TmpRmtDir = _AllRmtFile(_P)
          _TmpRmtDir = _TmpRmtDir.Substring(0, _TmpRmtDir.LastIndexOf("/"))
          If _TmpRmtDir = _WkRmtDir Then
            _TmpLclDir = _WkLclDir
          Else
            _TmpLclDir = _TmpRmtDir.Substring(Len(_WkRmtDir) + 1)
            If _WkLclDir.EndsWith("\") Then
              _TmpLclDir = _WkLclDir & _TmpLclDir.Replace("/", "\")
            Else
              _TmpLclDir = _WkLclDir & "\" & _TmpLclDir.Replace("/", "\")
            End If
          End If
          If _TmpRmtFile Like _WkRmtFile Then
            If _LimitRmtDt Then
              If _RmtDtToday Then
                _RmtDt = Today
              End If
              _TmpDt = _Ftp.GetFileDate(_TmpRmtDir & "/" & _TmpRmtFile)
              If _RmtDt.ToShortDateString <= _TmpDt.ToShortDateString AndAlso _InLclDir(_WkLclDir, _TmpLclDir & "\" & _TmpRmtFile) Then
                Call _MovThrStr()
              End If
            ElseIf _InLclDir(_WkLclDir, _TmpLclDir & "\" & _TmpRmtFile) Then
              Call _MovThrStr()
            End If
          End If
        Next
      ElseIf _type.ToUpper = "<DIR>" Then
        ' ディレクトリー単位
        _AllRmtDir = New String(0) {}
        _AllRmtFile = New String(0) {}
        _AllRmtSize = New Long(0) {}
        _AllRmtDate = New Date(0) {}
        _RmtDirCnt = 0
        _RmtFileCnt = -1
        _AllRmtDir(0) = _WkRmtDir & "/" & _WkRmtFile
        Call _ExpRmtDir(_WkRmtDir & "/" & _WkRmtFile, False)
        For _P = 0 To _RmtDirCnt
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          Else
          End If
          _TmpLclDir = _AllRmtDir(_P)
          _TmpLclDir = _TmpLclDir.Substring(Len(_WkRmtDir) + 1)
          If _WkLclDir.EndsWith("\") Then
            _TmpLclDir = _WkLclDir & _TmpLclDir.Replace("/", "\")
          Else
            _TmpLclDir = _WkLclDir & "\" & _TmpLclDir.Replace("/", "\")
          End If
          If Not _InLclDir(_WkLclDir, _TmpLclDir) Then
            ' 対象フォルダ外は作成しない
          ElseIf Not Directory.Exists(_TmpLclDir) Then
            Call Directory.CreateDirectory(_TmpLclDir)
          End If
        Next
        For _P = 0 To _RmtFileCnt
          If _Abt Then
            Call _BatEnd()
            Exit Sub
          Else
          End If
          _TmpRmtFile = _AllRmtFile(_P)
          _TmpRmtFile = _TmpRmtFile.Substring(_TmpRmtFile.LastIndexOf("/") + 1)
          _TmpRmtDir = _AllRmtFile(_P)
          _TmpRmtDir = _TmpRmtDir.Substring(0, _TmpRmtDir.LastIndexOf("/"))
          _TmpLclDir = _TmpRmtDir.Substring(Len(_WkRmtDir) + 1)
          If _WkLclDir.EndsWith("\") Then
            _TmpLclDir = _WkLclDir & _TmpLclDir.Replace("/", "\")
          Else
            _TmpLclDir = _WkLclDir & "\" & _TmpLclDir.Replace("/", "\")
          End If
          If _InLclDir(_WkLclDir, _TmpLclDir & "\" & _TmpRmtFile) Then
            Call _MovThrStr()
          End If
        Next
      Else
        If _InLclDir(_WkLclDir, _TmpLclDir & "\" & _TmpRmtFile) Then
          Call _MovThrStr()
        End If
      End If
      _Ftp.SetDirectory(_WkRmtDir)
      _InWork = False
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _MovThrStr()
    Try
      Dim _File As String = _TmpRmtDir & "/" & _TmpRmtFile
      _FormMain._AddLog(" *** <" & _TmpLclDir & ">MOV<" & _File & ">")
      _FormMain._PrgRst(CInt(_Ftp.GetFileSize(_File)))
      _InWork = True
      _Ftp.SetDirectory(_TmpRmtDir)
      _Ftp.DownloadFile(_TmpRmtDir, _TmpRmtFile, _TmpLclDir)
      ' If DownloadFile throws, the Catch skips this delete, so the server copy stays.
      _Ftp.DeleteFile(_TmpRmtDir & "/" & _TmpRmtFile)
      _FormMain._PrgRst(0)
      _InWork = False
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Creates a remote folder named by the user inside the current remote folder. An empty answer or
  ''' Cancel does nothing.
  ''' </summary>
  Public Sub _MkDir()
    Try
      Dim _Dir As String
      _Dir = InputBox("ﾌｫﾙﾀﾞ作成", "作成するﾃﾞｨﾚｸﾄﾘ名を入力して下さい")
      If _Dir <> "" Then
        _InWork = True
        Call _RmtDirChk()
        If _Dir.EndsWith("/") Then
          _Dir = _Dir.Substring(0, Len(_Dir) - 1)
        End If
        ' The name is appended to _CurRmtDir itself. "/pub/" plus "new" leaves _CurRmtDir as
        ' "/pub/new", with no trailing slash until _RmtDirChk runs again.
        _CurRmtDir &= _Dir
        _FormMain._AddLog(" *** ﾌｫﾙﾀﾞ作成 " & _CurRmtDir)
        _Ftp.CreateDirectory(_CurRmtDir)
        _InWork = False
      End If
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _DelRmtSub()
    Try
      ' リモートディレクトリから指定されたﾃﾞｨﾚｸﾄﾘではないリモートFileを削除する
      ' ﾃﾞｨﾚｸﾄﾘならば、当該ディレクトリにあるファイルをすべて削除し、当該ﾃﾞｨﾚｸﾄﾘを削除する
      ' このとき次のディレクトリに対して再帰的に対処する
      Dim _Item As ListViewItem
      Dim _Pos1, _Pos2 As Integer
      _InWork = True
      Call _RmtDirChk()
      For Each _Item In _FormMain._LV_RemoteDir.SelectedItems
        If _Abt Then
          Call _BatEnd()
          Exit Sub
        Else
        End If
        _CurRmtFile = _CurRmtDir & _Item.Text
        ' _CurRmtTyp ends up holding the type of the last selected item, and _RenRmtSub reads it.
        If _Item.SubItems(1).Text.ToLower = "<dir>" Then
          _CurRmtTyp = "d"
          ' リモートディレクトリにあるすべてのファイルを削除し、すべてのリモートディレクトリを削除する
          _FormMain._AddLog(" *** ﾌｫﾙﾀﾞ削除 " & _CurRmtFile)
          _AllRmtDir = New String(0) {}
          _AllRmtFile = New String(0) {}
          _AllRmtSize = New Long(0) {}
          _AllRmtDate = New Date(0) {}
          _RmtDirCnt = -1
          _RmtFileCnt = -1
          ' This listing uses Force False, so it follows _RmtMask and recurses only when _WithFld
          ' is set.
          Call _ExpRmtDir(_CurRmtFile, False)
          For _Pos1 = 0 To _RmtFileCnt
            _Ftp.DeleteFile(_AllRmtFile(_Pos1))
          Next
          ' Files are deleted first, then subfolders from deepest to shallowest, and finally the
          ' chosen folder itself from its parent.
          For _Pos2 = 0 To _RmtDirCnt
            _Ftp.RemoveDirectory(_AllRmtDir(_RmtDirCnt - _Pos2))
          Next
          _Ftp.SetDirectory(_CurRmtDir)
          _Ftp.RemoveDirectory(_CurRmtFile)
        Else
          ' 指定されたファイルをｻｰﾊﾞー削除する
          _CurRmtTyp = "f"
          _FormMain._AddLog(" *** ﾌｧｲﾙ削除 " & _CurRmtFile)
          _Ftp.DeleteFile(_CurRmtFile)
        End If
      Next
      _FormMain._StsMsg.Text = "*** 削除終了"
      _InWork = False
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _RenRmtSub()
    Try
      Dim _Tmp As String
      ' Acts only when _CurRmtTyp is "f". The new name is placed in the current remote folder, so
      ' a rename cannot move a file elsewhere.
      If _CurRmtTyp = "f" Then
        _Tmp = InputBox("名前変更", "変更するﾌｧｨﾙ名を入力して下さい")
        If _Tmp <> "" Then
          _InWork = True
          Call _RmtDirChk()
          _FormMain._AddLog(" *** ﾌｧｲﾙ名変更 " & _CurRmtFile & "→" & _CurRmtDir & _Tmp)
          _Ftp.RenameFile(_CurRmtFile, _CurRmtDir & _Tmp)
          _InWork = False
        End If
      End If
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _LclDirChk()
    Try
      ' Adds a trailing backslash unless the path already ends in either separator.
      If Not _CurLclDir.EndsWith("\") AndAlso Not _CurLclDir.EndsWith("/") Then
        _CurLclDir = _CurLclDir & "\"
      End If
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  Public Sub _RmtDirChk()
    Try
      ' "pub" becomes "/pub/" when _HedReqSlash is True and "pub/" when it is False. Errors such
      ' as a Nothing _CurRmtDir are swallowed.
      If _HedReqSlash Then
        If Not _CurRmtDir.StartsWith("/") Then
          _CurRmtDir = "/" & _CurRmtDir
        End If
      Else
        If _CurRmtDir.StartsWith("/") Then
          _CurRmtDir = _CurRmtDir.Substring(1)
        End If
      End If
      If Not _CurRmtDir.EndsWith("/") Then
        _CurRmtDir = _CurRmtDir & "/"
      End If
    Catch
    End Try
  End Sub

  ''' <summary>
  ''' Takes the size from one listing line after collapsing runs of spaces. It returns 0 for an
  ''' empty line, and also when an error is logged.
  ''' </summary>
  Public Function _SpltSize(ByVal _ResStr As String) As Integer
    Try
      ' サイズの取得
      _SpltSize = 0
      If _ResStr = "" Then
        Exit Function
      End If
      Dim _II As Integer
      Dim _WkAry() As String
      _II = -1
      ReDim _WkAry(0)
      _WkStr = Split(Trim(_ResStr), " ", -1, CompareMethod.Text)
      For Each _Wk In _WkStr
        If _Wk <> "" Then
          _II = _II + 1
          ReDim Preserve _WkAry(_II)
          _WkAry(_II) = _Wk
        End If
      Next
      ' A time in token 1 marks the DOS form, "12-16-94 11:10AM 235 a.txt", whose size is token 2
      ' (235). Otherwise it is the Unix form, "-rw-r--r-- 1 ftp ftp 188 Feb 7 1998 x", whose size
      ' is token 4 (188).
      If _WkAry(1).IndexOf(":") > -1 Then
        _SpltSize = CInt(_WkAry(2))
      Else
        _SpltSize = CInt(_WkAry(4))
      End If
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Function

  ''' <summary>
  ''' Parses the modification time from one listing line in the DOS or Unix form. It returns Nothing
  ''' for an empty line and on a logged error.
  ''' </summary>
  Public Function _SpltDate(ByVal _ResStr As String) As Date
    Try
      ' 更新日時の取得
      _SpltDate = Nothing
      If _ResStr = "" Then
        Exit Function
      End If
      Dim _II As Integer
      Dim _WkAry() As String
      _II = -1
      ReDim _WkAry(0)
      _WkStr = Split(Trim(_ResStr), " ", -1, CompareMethod.Text)
      For Each _Wk In _WkStr
        If _Wk <> "" Then
          _II = _II + 1
          ReDim Preserve _WkAry(_II)
          _WkAry(_II) = _Wk
        End If
      Next

      If _WkAry(1).IndexOf(":") > -1 Then
        'MM-dd-yy  hh:mmp
        _SpltDate = DateValue(_WkAry(0).Replace("-", "/").Insert(6, "20") & " 00:00")
        ' PM with an hour other than 12 adds 12, so 03:45PM gives 15:45. Any other PM, or any hour
        ' other than 12, adds the hour as is, so 12:30PM gives 12:30 and 12:10AM gives 00:10.
        If _WkAry(1).IndexOf("PM") > -1 AndAlso _WkAry(1).Substring(0, 2) <> "12" Then
          _SpltDate = DateAdd("H", Val(_WkAry(1).Substring(0, 2)) + 12, _SpltDate)
        ElseIf _WkAry(1).IndexOf("PM") > -1 OrElse _WkAry(1).Substring(0, 2) <> "12" Then
          _SpltDate = DateAdd("H", Val(_WkAry(1).Substring(0, 2)), _SpltDate)
        End If
        _SpltDate = DateAdd("N", Val(_WkAry(1).Substring(3, 2)), _SpltDate)
      ElseIf _WkAry(7).IndexOf(":") > -1 Then
        'Nov 29 19:09
        _SpltDate = DateValue(_WkAry(5) & " " & _WkAry(6) & " " & Trim(Year(Today).ToString) & " 00:00")
        ' A Unix line with a time carries no year, so the current year is used. In "9:05" the
        ' colon sits at index 1 and the hour has one digit; in "19:09" it sits at index 2.
        If _WkAry(7).IndexOf(":") = 1 Then
          _SpltDate = DateAdd("H", Val(_WkAry(7).Substring(0, 1)), _SpltDate)
          _SpltDate = DateAdd("N", Val(_WkAry(7).Substring(2, 2)), _SpltDate)
        Else
          _SpltDate = DateAdd("H", Val(_WkAry(7).Substring(0, 2)), _SpltDate)
          _SpltDate = DateAdd("N", Val(_WkAry(7).Substring(3, 2)), _SpltDate)
        End If
      Else
        'Apr-26 2001
        _SpltDate = DateValue(_WkAry(5) & " " & _WkAry(6) & " " & _WkAry(7))
      End If
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Function

  ''' <summary>
  ''' Replaces every &lt;name&gt; token whose full bracketed text is a known name with its value.
  ''' Unknown tokens are left as they are, and an error returns "".
  ''' </summary>
  Public Function _RplFile(ByVal _RqsStr As String) As String
    Try
      _RplFile = ""
      Dim _Pos1 As Integer
      Dim _Pos2 As Integer
      Dim _Pos3 As Integer
      Dim _Wk As String
      Dim _Wk2 As String
      _Wk2 = _RqsStr
      _Pos2 = 0
      ' Example: with the pair "<D>" = "0101", "log<D>.txt" becomes "log0101.txt".
      _Pos1 = _Wk2.IndexOf("<", _Pos2)
      Do While _Pos1 <> -1
        _Pos2 = _Wk2.IndexOf(">", _Pos1)
        If _Pos2 > -1 Then
          _Wk = _Wk2.Substring(_Pos1, (_Pos2 - _Pos1) + 1)
          _Pos3 = Array.IndexOf(_RplName, _Wk)
          If _Pos3 > -1 Then
            _Wk2 = _Wk2.Remove(_Pos1, (_Pos2 - _Pos1) + 1)
            _Wk2 = _Wk2.Insert(_Pos1, _RplValue(_Pos3))
          End If
        End If
        ' Scanning resumes one past the "<" just handled, so text inserted from a value is scanned
        ' as well.
        _Pos2 = _Pos1 + 1
        _Pos1 = _Wk2.IndexOf("<", _Pos2)
      Loop
      _RplFile = _Wk2
    Catch _Ex As Exception
      Call _LogOut(_Ex)
      _RplFile = ""
    End Try
  End Function

  ''' <summary>
  ''' Appends the files below _BaseDir, with size and write time, and their folders to the shared
  ''' local arrays. It adds to the existing counts, so callers reset them first.
  ''' </summary>
  Public Sub _ExpLclDir(ByVal _BaseDir As String, ByVal _Force As Boolean)
    Try
      Dim _Dir, _File As String
      ' Folders are recorded before recursing, so a parent always precedes its subfolders. A
      ' folder's own files are added after those of its subfolders.
      If _WithFld OrElse _Force Then
        For Each _Dir In Directory.GetDirectories(_BaseDir)
          _LclDirCnt = _LclDirCnt + 1
          ReDim Preserve _AllLclDir(_LclDirCnt)
          _AllLclDir(_LclDirCnt) = _Dir
          Call _ExpLclDir(_Dir, _Force)
        Next
      End If
      For Each _File In Directory.GetFiles(_BaseDir)
        _LclFileCnt = _LclFileCnt + 1
        ReDim Preserve _AllLclFile(_LclFileCnt)
        ReDim Preserve _AllLclSize(_LclFileCnt)
        ReDim Preserve _AllLclDate(_LclFileCnt)
        _AllLclFile(_LclFileCnt) = _File
        _AllLclSize(_LclFileCnt) = New FileInfo(_File).Length
        _AllLclDate(_LclFileCnt) = File.GetLastWriteTime(_File)
      Next
    Catch _Ex As Exception
      ' An error in one folder, such as denied access, is logged there, and the caller's loop
      ' carries on with its next folder.
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Appends the entries of a remote folder to the shared remote arrays, recursing into subfolders.
  ''' It calls SetDirectory on each folder visited, so callers set their own folder again
  ''' afterwards.
  ''' </summary>
  Public Sub _ExpRmtDir(ByVal _BaseDir As String, ByVal _Force As Boolean)
    Try
      Dim _AryWk As Array
      Dim _Str As String
      _Ftp.SetDirectory(_BaseDir)
      ' Force lists every name; otherwise the listing is requested with _RmtMask, and file names
      ' are matched against it again below.
      If _Force Then
        _AryWk = _Ftp.GetFileList("")
      Else
        _AryWk = _Ftp.GetFileList(_RmtMask)
      End If
      Dim _II As Integer
      Dim _Dat1, _Dat2, _Dat3, _Dat4 As String
      Dim _Dat5, _Dat6, _Dat7, _Dat8 As String
      Dim _Dat9 As String
      For Each _Str In _AryWk
        _Dat1 = ""
        _Dat2 = ""
        _Dat3 = ""
        _Dat4 = ""
        _Dat5 = ""
        _Dat6 = ""
        _Dat7 = ""
        _Dat8 = ""
        _Dat9 = ""
        _II = 0
        ' Line breaks are removed so that each entry is one line of tokens.
        _Str = Trim(_Str.Replace(vbCrLf, "").Replace(vbCr, "").Replace(vbLf, ""))
        ' 応答文字列の125を除く
        If _Str.StartsWith("125") Then
          _Str = Trim(_Str.Substring(53))
        End If
        If _Str <> "" Then
          ' The first eight non-empty tokens go into _Dat1 to _Dat8; the name is cut from the full
          ' line later, so names with spaces survive.
          _WkStr = Split(Trim(_Str), " ", -1, CompareMethod.Text)
          ' LIST情報の例
          ' -rwxrwxrwx 1 owner group 304 Apr 26 2001 filename
          ' -rw-r--r-- 1 ftp ftp 188 Feb 7 1998 ls-lR.Z
          ' drwsrwsr-x   2 ftp      public       120 Jun  7  1996 pub
          ' 05-20-97  03:45PM       <DIR>          pub
          ' 12-16-94   11:10AM                 235 Final_Report.txt
          For Each _Wk In _WkStr
            If _Wk <> "" Then
              _II = _II + 1
              Select Case _II
                Case 1
                  ' 記述を調べる(この場合はパーミッション)
                  _Dat1 = _Wk
                Case 2
                  ' 2番目の欄を調べる
                  _Dat2 = _Wk
                Case 3
                  ' オーナーを調べる
                  _Dat3 = _Wk
                Case 4
                  ' グループを調べる
                  _Dat4 = _Wk
                Case 5
                  ' ファイルサイズを調べる
                  _Dat5 = _Wk
                Case 6
                  ' 月を調べる
                  _Dat6 = _Wk
                Case 7
                  ' 日を調べる
                  _Dat7 = _Wk
                Case 8
                  ' 年を調べる
                  _Dat8 = _Wk
                Case Is > 8
                  Exit For
              End Select
            End If
          Next
          ' A time in token 2 marks the DOS form. There token 3 is "<DIR>" or the size, and the
          ' name is all the text after it.
          If _Dat2.IndexOf(":") > -1 Then
            ' 05-20-97  03:45PM       <DIR>          pub
            _Dat4 = _
                          Trim( _
                               _Str.Substring( _
                                              _Str.IndexOf(_Dat3) + Len(_Dat3) _
                                              ) _
                              )
            If _Dat4 <> "." AndAlso _Dat4 <> ".." Then
              If _Dat3 = "<DIR>" Then
                If _WithFld OrElse _Force Then
                  _RmtDirCnt = _RmtDirCnt + 1
                  ReDim Preserve _AllRmtDir(_RmtDirCnt)
                  _AllRmtDir(_RmtDirCnt) = _BaseDir & "/" & _Dat4
                  Call _ExpRmtDir(_BaseDir & "/" & _Dat4, _Force)
                End If
              Else
                If _Force OrElse _Dat4 Like _RmtMask Then
                  _RmtFileCnt = _RmtFileCnt + 1
                  ReDim Preserve _AllRmtFile(_RmtFileCnt)
                  ReDim Preserve _AllRmtSize(_RmtFileCnt)
                  ReDim Preserve _AllRmtDate(_RmtFileCnt)
                  _AllRmtFile(_RmtFileCnt) = _BaseDir & "/" & _Dat4
                  _AllRmtSize(_RmtFileCnt) = CInt(_Dat3)
                  ' The date is built the same way as in _SpltDate: "03-05-24 03:45PM" gives
                  ' 2024-03-05 15:45.
                  _AllRmtDate(_RmtFileCnt) = DateValue(_Dat1.Replace("-", "/").Insert(6, "20") & " 00:00")
                  If _Dat2.IndexOf("PM") > -1 AndAlso _Dat2.Substring(0, 2) <> "12" Then
                    _AllRmtDate(_RmtFileCnt) = DateAdd("H", Val(_Dat2.Substring(0, 2)) + 12, _AllRmtDate(_RmtFileCnt))
                  ElseIf _Dat2.IndexOf("PM") > -1 OrElse _Dat2.Substring(0, 2) <> "12" Then
                    _AllRmtDate(_RmtFileCnt) = DateAdd("H", Val(_Dat2.Substring(0, 2)), _AllRmtDate(_RmtFileCnt))
                  End If
                  _AllRmtDate(_RmtFileCnt) = DateAdd("N", Val(_Dat2.Substring(3, 2)), _AllRmtDate(_RmtFileCnt))
                End If
              End If
            End If
          Else
            ' The name starts 13 characters after the month token. That is the width of the padded
            ' month, day and year-or-time columns with their spaces, as in "Nov 29 19:09 ". Trim
            ' removes any extra padding.
            _Dat9 = Trim(_Str.Substring(_Str.IndexOf(_Dat6) + 13))
            If _Dat9 <> "." AndAlso _Dat9 <> ".." Then
              ' A permission string starting with "d" marks a folder.
              If _Dat1.StartsWith("d") Then
                If _WithFld OrElse _Force Then
                  _RmtDirCnt = _RmtDirCnt + 1
                  ReDim Preserve _AllRmtDir(_RmtDirCnt)
                  _AllRmtDir(_RmtDirCnt) = _BaseDir & "/" & _Dat9
                  Call _ExpRmtDir(_BaseDir & "/" & _Dat9, _Force)
                End If
              Else
                If _Force OrElse _Dat9 Like _RmtMask Then
                  _RmtFileCnt = _RmtFileCnt + 1
                  ReDim Preserve _AllRmtFile(_RmtFileCnt)
                  ReDim Preserve _AllRmtSize(_RmtFileCnt)
                  ReDim Preserve _AllRmtDate(_RmtFileCnt)
                  _AllRmtFile(_RmtFileCnt) = _BaseDir & "/" & _Dat9
                  _AllRmtSize(_RmtFileCnt) = CInt(_Dat5)
                  ' A time in token 8 means the current year is used; otherwise token 8 is the
                  ' year and the time is midnight.
                  If _Dat8.IndexOf(":") > -1 Then
                    _AllRmtDate(_RmtFileCnt) = DateValue(_Dat6 & " " & _Dat7 & " " & Trim(Year(Today).ToString) & " 00:00")
                    If _Dat8.IndexOf(":") = 1 Then
                      _AllRmtDate(_RmtFileCnt) = DateAdd("H", Val(_Dat8.Substring(0, 1)), _AllRmtDate(_RmtFileCnt))
                      _AllRmtDate(_RmtFileCnt) = DateAdd("N", Val(_Dat8.Substring(2, 2)), _AllRmtDate(_RmtFileCnt))
                    Else
                      _AllRmtDate(_RmtFileCnt) = DateAdd("H", Val(_Dat8.Substring(0, 2)), _AllRmtDate(_RmtFileCnt))
                      _AllRmtDate(_RmtFileCnt) = DateAdd("N", Val(_Dat8.Substring(3, 2)), _AllRmtDate(_RmtFileCnt))
                    End If
                  Else
                    _AllRmtDate(_RmtFileCnt) = DateValue(_Dat6 & " " & _Dat7 & " " & _Dat8)
                  End If
                End If
              End If
            End If
          End If
        End If
      Next
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' True when _Target resolves inside _BaseDir. Otherwise the target is logged as skipped and
  ''' False is returned.
  ''' </summary>
  Private Function _InLclDir(ByVal _BaseDir As String, ByVal _Target As String) As Boolean
    Try
      ' Both paths get exactly one trailing backslash, so base C:\data accepts C:\data\x but not
      ' C:\data2\x. GetFullPath resolves ".." before the test.
      Dim _Base As String = Path.GetFullPath(_BaseDir.TrimEnd("\"c) & "\")
      Dim _Full As String = Path.GetFullPath(_Target).TrimEnd("\"c) & "\"
      If _Full.StartsWith(_Base, StringComparison.OrdinalIgnoreCase) Then
        Return True
      End If
    Catch
    End Try
    ' Reached on a failed test or on any exception from GetFullPath.
    _FormMain._AddLog(" *** <" & _Target & "> をｽｷｯﾌﾟします")
    Return False
  End Function

  ''' <summary>
  ''' True when tstdrv names, or starts with, a logical drive that currently exists. With no match
  ''' the function returns its default of False.
  ''' </summary>
  Public Function _ChkDrv(ByVal tstdrv As String) As Boolean
    Try
      Dim drives() As String
      Dim drive As String
      drives = System.IO.Directory.GetLogicalDrives()
      For Each drive In drives
        ' tstdrv is a drive such as "C:", while GetLogicalDrives returns "C:\", or the start of a
        ' path on a root such as "/". A drive with no medium fails the Exists test and counts as
        ' absent.
        If drive.ToLower = tstdrv.ToLower & "\" OrElse tstdrv.StartsWith(drive) Then
          If System.IO.Directory.Exists(drive) Then
            _ChkDrv = True
            Exit Function
          End If
        End If
      Next
    Catch _Ex As Exception
      _LogOut(_Ex)
      _ChkDrv = False
    End Try
  End Function

  Public Sub _RplShw()
    Try
      _FormReplaceVar.Show()
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' With fewer than two bytes the loop does not run and code page 932 is returned. A Nothing array
  ''' throws, and Nothing is returned.
  ''' </summary>
  Public Function _GetCode(ByVal byts As Byte()) As Encoding
    Try
      ' エンコーディングを調べるメソッド
      Dim n As Integer = byts.Length
      ' 変数宣言
      Dim b0 As Byte
      Dim b1 As Byte
      ' バイト配列のすべての要素に対して、以下の処理を実行
      For i As Integer = 0 To n - 2
        ' 現在の要素と次の要素を取得
        b0 = byts(i)
        b1 = byts(i + 1)
        ' ISO-2022-JP関連の文字コードが使われているかを調べる
        If b0 = &H1B Then
          If b1 < &H80 Then
            ' バイト数を増減させるエンコーディングのため、ASCII扱い
            Return Encoding.ASCII
          End If
        End If
      Next

      ' ループを抜けた場合、このファイルはShift_JIS。
      Return Encoding.GetEncoding(932)
    Catch _Ex As Exception
      Return Nothing
    End Try
  End Function ' _GetCode()

  ''' <summary>
  ''' Empties and disables all ten name/value box pairs, so only pairs filled afterwards are
  ''' editable.
  ''' </summary>
  Public Sub _RplClr()
    Try
      _FormReplaceVar._TB_N_01.Text = ""
      _FormReplaceVar._TB_N_02.Text = ""
      _FormReplaceVar._TB_N_03.Text = ""
      _FormReplaceVar._TB_N_04.Text = ""
      _FormReplaceVar._TB_N_05.Text = ""
      _FormReplaceVar._TB_N_06.Text = ""
      _FormReplaceVar._TB_N_07.Text = ""
      _FormReplaceVar._TB_N_08.Text = ""
      _FormReplaceVar._TB_N_09.Text = ""
      _FormReplaceVar._TB_N_10.Text = ""
      _FormReplaceVar._TB_V_01.Text = ""
      _FormReplaceVar._TB_V_02.Text = ""
      _FormReplaceVar._TB_V_03.Text = ""
      _FormReplaceVar._TB_V_04.Text = ""
      _FormReplaceVar._TB_V_05.Text = ""
      _FormReplaceVar._TB_V_06.Text = ""
      _FormReplaceVar._TB_V_07.Text = ""
      _FormReplaceVar._TB_V_08.Text = ""
      _FormReplaceVar._TB_V_09.Text = ""
      _FormReplaceVar._TB_V_10.Text = ""
      _FormReplaceVar._TB_N_01.Enabled = False
      _FormReplaceVar._TB_N_02.Enabled = False
      _FormReplaceVar._TB_N_03.Enabled = False
      _FormReplaceVar._TB_N_04.Enabled = False
      _FormReplaceVar._TB_N_05.Enabled = False
      _FormReplaceVar._TB_N_06.Enabled = False
      _FormReplaceVar._TB_N_07.Enabled = False
      _FormReplaceVar._TB_N_08.Enabled = False
      _FormReplaceVar._TB_N_09.Enabled = False
      _FormReplaceVar._TB_N_10.Enabled = False
      _FormReplaceVar._TB_V_01.Enabled = False
      _FormReplaceVar._TB_V_02.Enabled = False
      _FormReplaceVar._TB_V_03.Enabled = False
      _FormReplaceVar._TB_V_04.Enabled = False
      _FormReplaceVar._TB_V_05.Enabled = False
      _FormReplaceVar._TB_V_06.Enabled = False
      _FormReplaceVar._TB_V_07.Enabled = False
      _FormReplaceVar._TB_V_08.Enabled = False
      _FormReplaceVar._TB_V_09.Enabled = False
      _FormReplaceVar._TB_V_10.Enabled = False
    Catch _Ex As Exception
      Call _LogOut(_Ex)
    End Try
  End Sub

  ''' <summary>
  ''' Fills pairs 0 to 9 into the ten box pairs and enables them; pairs past index 9 are not shown.
  ''' Errors are ignored.
  ''' </summary>
  Public Sub _RplSet()
    Try
      Dim _II As Integer
      If _RplCnt < 0 Then
        Exit Sub
      End If
      Call _RplClr()
      For _II = 0 To _RplCnt
        Select Case _II
          Case 0
            _FormReplaceVar._TB_N_01.Text = _RplName(_II)
            _FormReplaceVar._TB_V_01.Text = _RplValue(_II)
            _FormReplaceVar._TB_N_01.Enabled = True
            _FormReplaceVar._TB_V_01.Enabled = True
          Case 1
            _FormReplaceVar._TB_N_02.Text = _RplName(_II)
            _FormReplaceVar._TB_V_02.Text = _RplValue(_II)
            _FormReplaceVar._TB_N_02.Enabled = True
            _FormReplaceVar._TB_V_02.Enabled = True
          Case 2
            _FormReplaceVar._TB_N_03.Text = _RplName(_II)
            _FormReplaceVar._TB_V_03.Text = _RplValue(_II)
            _FormReplaceVar._TB_N_03.Enabled = True
            _FormReplaceVar._TB_V_03.Enabled = True
          Case 3
            _FormReplaceVar._TB_N_04.Text = _RplName(_II)
            _FormReplaceVar._TB_V_04.Text = _RplValue(_II)
            _FormReplaceVar._TB_N_04.Enabled = True
            _FormReplaceVar._TB_V_04.Enabled = True
          Case 4
            _FormReplaceVar._TB_N_05.Text = _RplName(_II)
            _FormReplaceVar._TB_V_05.Text = _RplValue(_II)
            _FormReplaceVar._TB_N_05.Enabled = True
            _FormReplaceVar._TB_V_05.Enabled = True
          Case 5
            _FormReplaceVar._TB_N_06.Text = _RplName(_II)
            _FormReplaceVar._TB_V_06.Text = _RplValue(_II)
            _FormReplaceVar._TB_N_06.Enabled = True
            _FormReplaceVar._TB_V_06.Enabled = True
          Case 6
            _FormReplaceVar._TB_N_07.Text = _RplName(_II)
            _FormReplaceVar._TB_V_07.Text = _RplValue(_II)
            _FormReplaceVar._TB_N_07.Enabled = True
            _FormReplaceVar._TB_V_07.Enabled = True
          Case 7
            _FormReplaceVar._TB_N_08.Text = _RplName(_II)
            _FormReplaceVar._TB_V_08.Text = _RplValue(_II)
            _FormReplaceVar._TB_N_08.Enabled = True
            _FormReplaceVar._TB_V_08.Enabled = True
          Case 8
            _FormReplaceVar._TB_N_09.Text = _RplName(_II)
            _FormReplaceVar._TB_V_09.Text = _RplValue(_II)
            _FormReplaceVar._TB_N_09.Enabled = True
            _FormReplaceVar._TB_V_09.Enabled = True
          Case 9
            _FormReplaceVar._TB_N_10.Text = _RplName(_II)
            _FormReplaceVar._TB_V_10.Text = _RplValue(_II)
            _FormReplaceVar._TB_N_10.Enabled = True
            _FormReplaceVar._TB_V_10.Enabled = True
        End Select
      Next
    Catch
    End Try
  End Sub

  ''' <summary>
  ''' Writes to Err.log in the current working directory, not _AppPath, and overwrites it on every
  ''' call, so the file holds only the latest exception and its time. It has no Try of its own, so a
  ''' failure to write escapes from the caller's Catch.
  ''' </summary>
  Public Sub _LogOut(ByVal _OutEx As Exception)
    Using _Writer As New StreamWriter("Err.log", False, Encoding.GetEncoding(932))
      _Writer.WriteLine(Now.ToString)
      _Writer.WriteLine(_OutEx.ToString)
    End Using
    Debug.WriteLine(_OutEx.ToString)
  End Sub

End Module
