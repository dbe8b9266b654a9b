' Runs the main window of an FTP transfer tool. Selections and clicks in the host, job,
' definition, local-file and remote-folder lists are copied into shared _Cur* fields and mode
' flags, which the transfer routines such as _BatExec and _PutGet then read. Many handlers return
' early while _SfEx, _BatEx, _InWork or _DirEx is set. A timer starts the startup job once the
' form is shown, then counts down a one-shot delay in _Tr1 or a repeat cycle of _Tr2 through _Tr3.
' Two BackgroundWorkers started at load wait on _Q_Log and _Q_Prg and pass each item through
' ProgressChanged to _AddLog and _PrgVal. The public helpers at the end let other code fill the
' lists, move the progress bar and recolour buttons by name.
Imports System.Threading
Imports System.ComponentModel
Imports System.IO

Partial Public Class FormMain

    ''' <summary>
    ''' Starts both queue-draining workers. Each loops until it is cancelled, so they keep running
    ''' for the life of the form.
    ''' </summary>
    Private Sub Me_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            _BGW_Log.RunWorkerAsync()
            _BGW_Prg.RunWorkerAsync()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
#Region "タイマー"
    ''' <summary>
    ''' _StrUp makes the first timer tick take the startup-job branch in _Tim_Tick instead of a
    ''' countdown. Setting it here means that job begins only after the window has first been
    ''' displayed.
    ''' </summary>
    Private Sub Me_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        Try
            _StrUp = True
            _Tim.Start()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Ctrl+Enter opens the raw text file behind the pane that last took focus in the editor
    ''' dialog. _ActPain is 1 for hosts, 2 for jobs and 3 for definitions. Other keys go to the
    ''' base class.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim _Line As String
        Try
            ' Ctrl+Enter returns True even when the file is missing, so the key never reaches the
            ' focused control.
            If keyData = (Keys.Control Or Keys.Enter) Then
                _WkTxt = ""
                ' _WkFile is a shared field, so for any _ActPain value other than 1 to 3 it keeps
                ' whatever it last held.
                Select Case _ActPain
                    Case 1
                        _WkFile = _AppPath & "リモートホスト.txt"
                    Case 2
                        _WkFile = _AppPath & "ジョブリスト.txt"
                    Case 3
                        _WkFile = _CurDef(0)
                        ' With several jobs selected, _CurDef holds several files and no single
                        ' one can be opened, so the key is passed on as unhandled.
                        If _CurDef.Length <> 1 Then Return False
                End Select
                If File.Exists(_WkFile) Then
                    ' Code page 932 is Shift_JIS. Blank or whitespace-only lines are dropped and
                    ' each kept line ends in CRLF, so the editor shows a compacted copy of the
                    ' file.
                    Using _Sr As StreamReader = New StreamReader(_WkFile, System.Text.Encoding.GetEncoding(932))
                        Do Until _Sr.Peek < 0
                            _Line = _Sr.ReadLine()
                            If Trim(_Line) <> "" Then _WkTxt += _Line & vbCrLf
                        Loop
                    End Using
                    _FormIniEdit._RTB_IniText.Text = _WkTxt
                    _FormIniEdit.ShowDialog()
                End If
                Return True
            End If
        Catch ex As Exception
            _LogOut(ex)
        End Try
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Has three exclusive phases, checked in order: the one-shot startup pass, the _Tr1 delay and
    ''' the _Tr2 repeat cycle. Each phase ends with Exit Sub, so a tick touches only one phase, and
    ''' the repeat phase runs only once _Tr1 is 0.
    ''' </summary>
    Private Sub _Tim_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _Tim.Tick
        Try
            ' In the startup pass the timer is stopped. Only if _ExcJob names a job are the
            ' definitions read and a batch started at once, with _Tr3 primed to the repeat
            ' interval.
            If _StrUp Then
                _StrUp = False
                _Tim.Stop()
                If _ExcJob <> "" Then
                    _Tr3 = _Tr2
                    _LB_ResultList.Items.Add(Now.ToString("HH:mm:ss") & " *** 自動ｼﾞｮﾌﾞ実行開始 ***")
                    _ReadDef()
                    _B_BatExec.BackColor = Color.Cyan
                    _FormMain.Refresh()
                    _BatExec()
                End If
                Exit Sub
            End If

            ' Each tick takes 200 off the delay, and the status shows whole seconds left. For
            ' example, _Tr1 = 3000 becomes 2800 and shows 2, while a remaining 900 shows 0.
            If _Tr1 > 0 Then
                _Tr1 -= 200
                _StsMsg.Text = "あと" & Trim(Int(_Tr1 / 1000).ToString) & "秒"
                Me.Refresh()
                ' When the delay runs out, the timer is disabled and one run is made through
                ' _BatExec3 unless a batch is already running. With no repeat interval the batch
                ' then ends; otherwise _BatExec2 takes over.
                If _Tr1 <= 0 Then
                    _Tim.Enabled = False
                    _Tr1 = 0
                    _Tr3 = _Tr2
                    If _BatEx = False Then _BatExec3()
                    If _Tr2 = 0 Then
                        _BatEnd()
                    Else
                        _BatExec2()
                    End If
                End If
                Exit Sub
            End If

            ' In the repeat phase, _Tr3 counts down from _Tr2 and is reloaded each time it runs
            ' out, and _RptCnt counts those expiries even when _BatEx skips the run. With _Tr2 =
            ' 1000, a run falls due every fifth tick; with _RptT = 3, the third expiry clears the
            ' counters and ends the batch.
            If _Tr2 > 0 Then
                _Tr3 -= 200
                _StsMsg.Text = "あと" & Trim(Int(_Tr3 / 1000).ToString) & "秒"

                If _Tr3 <= 0 Then
                    _Tr3 = _Tr2
                    If _BatEx = False Then _BatExec3()

                    _RptCnt += 1
                    If _RptCnt >= _RptT Then
                        _Tim.Enabled = False
                        _RptCnt = 0
                        _RptT = 0
                        _Tr2 = 0
                        _BatEnd()
                    End If
                End If

                Exit Sub
            End If

        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

#End Region
#Region "OzTV-Region"

    ''' <summary>
    ''' When the event flags a link, its LinkDirectory is used instead of SelectedDirectory.
    ''' </summary>
    Private Sub _TV_Lcl_DirectoryChanged(ByVal sender As Object, ByVal e As OzDirTV.OzDirectoryChangedEventArgs) Handles _TV_Local.OzDirectoryChanged
        Try
            If e.DirectoryLink Then
                _CurLclDir = e.LinkDirectory
            Else
                _CurLclDir = e.SelectedDirectory
            End If
            ' Later code appends file names directly to _CurLclDir, so it must end with a
            ' backslash, or with the "/" of a root such as "/".
            If _CurLclDir.EndsWith("\") = False AndAlso _CurLclDir.EndsWith("/") = False Then _CurLclDir += "\"
            ' Changing folder clears the chosen file before the list is rebuilt, so no path from
            ' the old folder survives.
            _CurLclFile = ""
            _MakFileList()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
#End Region

#Region "ジョブ定義リスト"
    Private Sub _LB_JobList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _LB_JobList.SelectedIndexChanged
        Dim _WkIdx As System.Collections.IEnumerator
        Dim _Dx As Integer
        Dim _WkI As Integer
        Try
            ' An empty selection leaves _CurDef as it was.
            If _LB_JobList.SelectedItems.Count < 1 Then Exit Sub
            _WkI = -1
            ' _CurDef is rebuilt from the selected rows in index order, and list row n maps to
            ' _JobAry(n + 1). ReDim Preserve grows it by one slot per row. Because the first pass
            ' resizes it to a single slot, entries left over from a longer earlier selection are
            ' dropped.
            _WkIdx = _LB_JobList.SelectedIndices.GetEnumerator
            Do While _WkIdx.MoveNext
                _Dx = _WkIdx.Current
                _WkI += 1
                ReDim Preserve _CurDef(_WkI)
                _CurDef(_WkI) = _JobAry(_Dx + 1)._File
            Loop
            ' _ReadDef is called only after _CurDef holds the complete new set of files.
            _ReadDef()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
    ''' <summary>
    ''' A double-click edits one job: _CurDef is narrowed to that job's file and the job form is
    ''' opened. It is ignored while _SfEx or _BatEx is set.
    ''' </summary>
    Private Sub _LB_JobList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _LB_JobList.DoubleClick
        Dim _WkFileNm As String
        Dim _WkfIF As FileInfo
        Try
            If _SfEx Or _BatEx Then Exit Sub
            ReDim _CurDef(0)
            _CurDef(0) = _JobAry(_LB_JobList.SelectedIndex + 1)._File
            ' The "*追加*" row only sets _NewDef and leaves the job form fields as they were. Other
            ' rows fill the name, the file and the folder tree from _JobAry.
            If _LB_JobList.SelectedItem.ToString = "*追加*" Then
                _NewDef = True
            Else
                _NewDef = False
                _FormManageJob._TB_JobName.Text = _JobAry(_LB_JobList.SelectedIndex + 1)._Ttl
                _WkFileNm = _JobAry(_LB_JobList.SelectedIndex + 1)._File
                _WkfIF = New FileInfo(_WkFileNm)
                _FormManageJob._TB_JobFile.Text = _WkFileNm
                _FormManageJob._TV_Job.OzSelectedDirectory = _WkfIF.DirectoryName
            End If
            _FormManageJob.Show()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
    ''' <summary>
    ''' _ActPain records the last focused pane so that Ctrl+Enter knows which file to open.
    ''' </summary>
    Private Sub _LB_JobList_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _LB_JobList.Enter
        _ActPain = 2
    End Sub

#End Region

#Region "リモートホストリスト"
    ''' <summary>
    ''' Copies the chosen host's settings into the _Cur* fields, which the double-click and the edit
    ''' menu use to fill the host form. List row n maps to _RmtAry(n + 1).
    ''' </summary>
    Private Sub _LB_RemoteList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _LB_RemoteList.SelectedIndexChanged
        Try
            If _LB_RemoteList.SelectedItems.Count < 1 Then Exit Sub
            _CurRmtHst = _RmtAry(_LB_RemoteList.SelectedIndex + 1)._Name
            _CurAdr = _RmtAry(_LB_RemoteList.SelectedIndex + 1)._Adr
            _CurPort = _RmtAry(_LB_RemoteList.SelectedIndex + 1)._Port
            _CurUsr = _RmtAry(_LB_RemoteList.SelectedIndex + 1)._Usr
            _CurPass = _RmtAry(_LB_RemoteList.SelectedIndex + 1)._Pass
            _CurRoot = _RmtAry(_LB_RemoteList.SelectedIndex + 1)._Root
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
    Private Sub _LB_RemoteList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _LB_RemoteList.DoubleClick
        Try
            If _SfEx Or _BatEx Then Exit Sub
            ' A new host starts with port 21, the standard FTP control port, and root "/". An
            ' existing host shows the _Cur* values stored when it was selected.
            If _LB_RemoteList.SelectedItem.ToString = "*追加*" Then
                _NewRmt = True
                _FormManageRemort._TB_RemoteName.Text = ""
                _FormManageRemort._TB_RemoteAddress.Text = ""
                _FormManageRemort._TB_RemotePort.Text = "21"
                _FormManageRemort._TB_RemoteUser.Text = ""
                _FormManageRemort._TB_RemotePass.Text = ""
                _FormManageRemort._TB_RemoteRoot.Text = "/"
            Else
                _NewRmt = False
                _FormManageRemort._TB_RemoteName.Text = _CurRmtHst
                _FormManageRemort._TB_RemoteAddress.Text = _CurAdr
                _FormManageRemort._TB_RemotePort.Text = _CurPort
                _FormManageRemort._TB_RemoteUser.Text = _CurUsr
                _FormManageRemort._TB_RemotePass.Text = _CurPass
                _FormManageRemort._TB_RemoteRoot.Text = _CurRoot
            End If
            _FormManageRemort.Show()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    Private Sub _LB_RemoteList_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _LB_RemoteList.Enter
        _ActPain = 1
    End Sub
#End Region

#Region "リザルトリスト"
    Private Sub _LB_RsltList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _LB_ResultList.DoubleClick
        Try
            _LB_ResultList.Items.Clear()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Result rows are owner-drawn and coloured by the layout _AddLog gives them. "HH:mm:ss " fills
    ''' positions 0 to 8, a direction arrow sits at 9 to 11, and the FTP command or reply starts at
    ''' 13.
    ''' </summary>
    Private Sub _LB_RsltList_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles _LB_ResultList.DrawItem
        Dim _Str As String
        Dim _Brh As Brush
        Try
            e.DrawBackground()


            '非対象か判定
            If e.Index < 0 OrElse _LB_ResultList Is Nothing Then
                ' When there is no item to draw (Index -1), only the background has been painted.
                Exit Sub
            Else
                'アイテムを描画する文字列色設定---------------------------------------------

                'リスト項目を取得
                _Str = CType(sender, ListBox).Items(e.Index).ToString()
                _Brh = Nothing

                '選択アイテムでないか判定
                If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                    ' The selected row uses e.ForeColor, the highlight text colour supplied by the
                    ' system.
                    _Brh = New SolidBrush(e.ForeColor)
                Else
                    ' Rows of 11 characters or fewer cannot hold the arrow, so they keep the
                    ' default colour.
                    If Len(_Str) > 11 Then
                        Select Case _Str.Substring(9, 3)
                            ' Outgoing commands RETR and STOR, which start a download or upload,
                            ' are pink; other commands are green. For example, "12:34:56 --> RETR
                            ' a.txt" has "RETR " at position 13.
                            Case "-->"
                                If Len(_Str) > 17 AndAlso _
                                    (_Str.Substring(13, 5).ToUpper = "RETR " OrElse _
                                     _Str.Substring(13, 5).ToUpper = "STOR ") Then
                                    _Brh = New SolidBrush(Color.DeepPink)
                                Else
                                    _Brh = New SolidBrush(Color.Green)
                                End If
                            Case "<--"
                                ' Reply 226, the FTP reply for a finished transfer, is pink. Any
                                ' 4xx or 5xx failure reply is red, and other replies are blue.
                                If Len(_Str) > 16 AndAlso _Str.Substring(13, 3).StartsWith("226") Then
                                    _Brh = New SolidBrush(Color.DeepPink)
                                ElseIf Len(_Str) > 14 AndAlso _
                                        (_Str.Substring(13, 1) = "4" OrElse _
                                         _Str.Substring(13, 1) = "5") Then
                                    _Brh = New SolidBrush(Color.Red)
                                Else
                                    _Brh = New SolidBrush(Color.Blue)
                                End If
                            ' Lines without an arrow, such as the "***" start banners, are drawn
                            ' in violet.
                            Case Else
                                _Brh = New SolidBrush(Color.DarkViolet)
                        End Select
                    Else
                        _Brh = New SolidBrush(e.ForeColor)
                    End If
                End If
                'アイテムを描画する文字列色設定---------------------------------------------
            End If
            e.Graphics.DrawString(_Str, e.Font, _
            _Brh, e.Bounds.X, e.Bounds.Y)
            ' A new brush is created for each row, so it is disposed right after drawing.
            _Brh.Dispose()
            e.DrawFocusRectangle()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
#End Region

#Region "ローカルファイルリスト"
    ''' <summary>
    ''' _LclDirChk runs before the path is joined, and the full local path of the clicked row
    ''' becomes _CurLclFile.
    ''' </summary>
    Private Sub _LV_LclFile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _LV_LocalFile.SelectedIndexChanged
        Try
            If _LV_LocalFile.SelectedItems.Count < 1 Then Exit Sub
            _LclDirChk()
            _CurLclFile = _CurLclDir & _LV_LocalFile.SelectedItems(0).SubItems(0).Text
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    Private Sub _LV_LclFile_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _LV_LocalFile.DoubleClick
        Dim _WkIF As IO.FileInfo
        Try
            ' Only rows whose second column reads "<dir>" navigate. File rows, and any
            ' double-click during a run, are ignored.
            If _LV_LocalFile.SelectedItems.Count = 0 Then Exit Sub
            If _LV_LocalFile.SelectedItems(0).SubItems(1).Text.ToLower <> "<dir>" Then Exit Sub
            If _SfEx Or _BatEx Then Exit Sub
            _LclDirChk()
            ' The folder name is appended directly, which relies on _CurLclDir ending in a
            ' separator.
            _CurLclDir += _LV_LocalFile.SelectedItems(0).SubItems(0).Text
            _CurLclFile = ""
            ' For "..", the path now ends in "\..". Dropping those three characters and taking the
            ' parent gives the folder above: C:\a\b\.. becomes C:\a\b, whose parent is C:\a. The
            ' result has no trailing backslash.
            If _LV_LocalFile.SelectedItems(0).SubItems(0).Text = ".." Then
                _WkIF = New FileInfo(_CurLclDir.Substring(0, Len(_CurLclDir) - 3))
                _CurLclDir = _WkIF.Directory.ToString
            End If
            ' The tree is moved to the new folder and the file list is rebuilt from _CurLclDir.
            _TV_Local.OzSelectedDirectory = _CurLclDir
            _MakFileList()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
#End Region

#Region "リモートディレクトリ"
    ''' <summary>
    ''' Rereads the current remote folder and stores in _CurRmtTyp whether the clicked row is a
    ''' folder ("d") or a file ("f"). It then builds that row's full remote path in _CurRmtFile.
    ''' </summary>
    Private Sub _LV_RmtDir_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _LV_RemoteDir.SelectedIndexChanged
        Try
            If _LV_RemoteDir.SelectedItems.Count < 1 Then Exit Sub
            _GetCurDir()
            If _LV_RemoteDir.SelectedItems(0).SubItems(1).Text.ToLower = "<dir>" Then
                _CurRmtTyp = "d"
            Else
                _CurRmtTyp = "f"
            End If
            _RmtDirChk()
            _CurRmtFile = _CurRmtDir & _LV_RemoteDir.SelectedItems(0).SubItems(0).Text
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Opening a remote folder changes the server directory through _Ftp, then rereads the current
    ''' path and redraws the listing. Files, and double-clicks during a run, are skipped.
    ''' </summary>
    Private Sub _LV_RmtDir_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _LV_RemoteDir.DoubleClick
        Try
            If _LV_RemoteDir.SelectedItems.Count = 0 Then Exit Sub
            If _LV_RemoteDir.SelectedItems(0).SubItems(1).Text.ToLower <> "<dir>" Then Exit Sub
            If _SfEx Or _BatEx Then Exit Sub
            _RmtDirChk()
            _CurRmtDir += _LV_RemoteDir.SelectedItems(0).SubItems(0).Text
            _Ftp.SetDirectory(_CurRmtDir)
            _GetCurDir()
            _ShowFolder()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
#End Region

#Region "転送定義リスト"
    ''' <summary>
    ''' Mirrors the clicked definition into the controls. The marker column picks one of the four
    ''' transfer modes, and the local path sets the drive, folder tree, file list and host
    ''' selection.
    ''' </summary>
    Private Sub _LV_DefList_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _LV_DefList.SelectedIndexChanged
        Dim _WkIdx As Integer
        Dim _WkDir As String
        Dim _WkFil As String
        Try
            If _LV_DefList.SelectedItems.Count < 1 Then Exit Sub
            _WkIdx = _LV_DefList.SelectedItems(0).Index
            ' These markers are the ones _LVDefAdd writes: ≫ for MIL, ＞ for PUT, ＜ for GET and ≪
            ' for MOV. A row with any other marker leaves the current mode unchanged.
            If _LV_DefList.Items(_WkIdx).SubItems(1).Text = "≫" Then
                _LocMil = True
                _LocPut = False
                _LocGet = False
                _LocMov = False
                _B_Mil.BackColor = Color.Cyan
                _B_Put.BackColor = SystemColors.Control
                _B_Get.BackColor = SystemColors.Control
                _B_Mov.BackColor = SystemColors.Control
            ElseIf _LV_DefList.Items(_WkIdx).SubItems(1).Text = "＞" Then
                _LocMil = False
                _LocPut = True
                _LocGet = False
                _LocMov = False
                _B_Mil.BackColor = SystemColors.Control
                _B_Put.BackColor = Color.Cyan
                _B_Get.BackColor = SystemColors.Control
                _B_Mov.BackColor = SystemColors.Control
            ElseIf _LV_DefList.Items(_WkIdx).SubItems(1).Text = "＜" Then
                _LocMil = False
                _LocPut = False
                _LocGet = True
                _LocMov = False
                _B_Mil.BackColor = SystemColors.Control
                _B_Put.BackColor = SystemColors.Control
                _B_Get.BackColor = Color.Cyan
                _B_Mov.BackColor = SystemColors.Control
            ElseIf _LV_DefList.Items(_WkIdx).SubItems(1).Text = "≪" Then
                _LocMil = False
                _LocPut = False
                _LocGet = False
                _LocMov = True
                _B_Mil.BackColor = SystemColors.Control
                _B_Put.BackColor = SystemColors.Control
                _B_Get.BackColor = SystemColors.Control
                _B_Mov.BackColor = Color.Cyan
            End If
            ' The drive is the first character of the local path, for example "C" from
            ' C:\data\out\x.csv.
            _TV_Local.OzSelectedDrive = _LV_DefList.Items(_WkIdx).SubItems(0).Text.Substring(0, 1)
            ' _WkDir is the folder of the local path and _WkFil is that folder's last segment: for
            ' C:\data\out\x.csv they are C:\data\out and out. A path directly under a drive root
            ' gives an empty _WkFil, so the folder, file list and host stay unchanged.
            _WkDir = Path.GetDirectoryName(_LV_DefList.Items(_WkIdx).SubItems(0).Text)
            _WkFil = Path.GetFileName(_WkDir)
            If _WkFil <> "" Then
                _TV_Local.OzSelectedDirectory = _WkDir
                _CurLclDir = _WkDir
                _CurLclFile = _WkFil
                _MakFileList()
                ' The host column is matched against the item text of the remote host list.
                _LB_RemoteList.SelectedItem = _LV_DefList.Items(_WkIdx).SubItems(2).Text
            End If

        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the definition form filled from _DefAry, where list row n maps to _DefAry(n + 1).
    ''' </summary>
    Private Sub _LV_DefList_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles _LV_DefList.DoubleClick
        Try
            If _SfEx Or _BatEx Then Exit Sub
            _FormManageDef._TB_DefLocal.Text = _DefAry(_LV_DefList.SelectedItems(0).Index + 1)._Loc
            _FormManageDef._TB_DefOpe.Text = _DefAry(_LV_DefList.SelectedItems(0).Index + 1)._Ope
            _FormManageDef._TB_DefRemoteHost.Text = _DefAry(_LV_DefList.SelectedItems(0).Index + 1)._Hst
            _FormManageDef._TB_DefRemoteDir.Text = _DefAry(_LV_DefList.SelectedItems(0).Index + 1)._Rmt
            _FormManageDef.Show()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    Private Sub _LV_DefList_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _LV_DefList.Enter
        _ActPain = 3
    End Sub

#End Region

#Region "ボタンクリック"
    ''' <summary>
    ''' Connecting or disconnecting is refused while any of _SfEx, _BatEx, _InWork or _DirEx is set.
    ''' </summary>
    Private Sub _B_ConClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_Con.Click
        Try
            If _SfEx OrElse _BatEx Then Exit Sub
            If _InWork OrElse _DirEx Then Exit Sub
            _ConDisCon()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The same button starts a batch or, while _BatEx is set, aborts it by raising _Abt and
    ''' calling _BatEnd. Starting primes _Tr3 with the repeat interval, marks the button and the
    ''' title, relabels the button as "中止" and disables direct run.
    ''' </summary>
    Private Sub _B_BatExec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_BatExec.Click
        Try
            If _BatEx = False Then
                If _SfEx Or _InWork Or _DirEx Then Exit Sub
                _Tr3 = _Tr2
                _StsMsg.Text = "*** ﾊﾞｯﾁ実行開始"
                _LB_ResultList.Items.Add(Now.ToString("HH:mm:ss") & " *** ﾊﾞｯﾁ実行開始")
                _B_BatExec.BackColor = Color.Cyan
                _B_BatExec.Text = "中止"
                _B_DirectExec.Enabled = False
                Me.Text = "SoldeLia ﾊﾞｯﾁ実行中"
                Me.Refresh()
                _BatExec()
            Else
                _Abt = True
                _BatEnd()
            End If
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Direct run calls _PutGet on the UI thread, then restores the button colour and the title
    ''' with _CurVer when it returns. While _DirEx is set, a click aborts instead.
    ''' </summary>
    Private Sub _B_DirectExec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_DirectExec.Click
        Try
            If _DirEx = False Then
                If _BatEx Or _SfEx Or _InWork Then Exit Sub
                _B_DirectExec.BackColor = Color.Cyan
                Me.Text = "SoldeLia 直接実行中"
                Me.Refresh()
                _PutGet()
                _B_DirectExec.BackColor = SystemColors.Control
                Me.Text = "SoldeLia " & _CurVer
            Else
                _Abt = True
                _BatEnd()
            End If

        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    Private Sub _B_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_Exit.Click
        Try
            _IniOut()
            Me.Close()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
    ''' <summary>
    ''' The remote-folder buttons share one pattern: refuse while busy, act through _Ftp or a
    ''' helper, then reread the current folder with _GetCurDir and redraw it with _ShowFolder so the
    ''' listing shows the change.
    ''' </summary>
    Private Sub _B_BackDir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_BackRemoteDir.Click
        Try
            If _SfEx OrElse _BatEx Then Exit Sub
            If _InWork OrElse _DirEx Then Exit Sub
            _Ftp.SetDirectory("..")
            _GetCurDir()
            _ShowFolder()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
    Private Sub _B_DelRmt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_DelRemote.Click
        Try
            If _SfEx OrElse _BatEx Then Exit Sub
            If _InWork OrElse _DirEx Then Exit Sub
            _DelRmtSub()
            _GetCurDir()
            _ShowFolder()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
    Private Sub _B_MkDirRmt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_MkDirRemote.Click
        Try
            If _SfEx OrElse _BatEx Then Exit Sub
            If _InWork OrElse _DirEx Then Exit Sub
            _MkDir()
            _GetCurDir()
            _ShowFolder()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
    Private Sub _B_RenRmt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_RenRemote.Click
        Try
            If _SfEx OrElse _BatEx Then Exit Sub
            If _InWork OrElse _DirEx Then Exit Sub
            _RenRmtSub()
            _GetCurDir()
            _ShowFolder()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The four mode buttons keep exactly one of _LocMil, _LocPut, _LocGet and _LocMov set and
    ''' highlight only that mode's button in cyan. Changes are refused during a run.
    ''' </summary>
    Private Sub _B_Mil_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_Mil.Click
        Try
            If _SfEx Or _BatEx Then Exit Sub
            _LocMil = True
            _LocPut = False
            _LocGet = False
            _LocMov = False
            _B_Mil.BackColor = Color.Cyan
            _B_Put.BackColor = SystemColors.Control
            _B_Get.BackColor = SystemColors.Control
            _B_Mov.BackColor = SystemColors.Control
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    Private Sub _B_Put_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_Put.Click
        Try
            If _SfEx Or _BatEx Then Exit Sub
            _LocMil = False
            _LocPut = True
            _LocGet = False
            _LocMov = False
            _B_Mil.BackColor = SystemColors.Control
            _B_Put.BackColor = Color.Cyan
            _B_Get.BackColor = SystemColors.Control
            _B_Mov.BackColor = SystemColors.Control
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    Private Sub _B_Get_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_Get.Click
        Try
            If _SfEx Or _BatEx Then Exit Sub
            _LocMil = False
            _LocPut = False
            _LocGet = True
            _LocMov = False
            _B_Mil.BackColor = SystemColors.Control
            _B_Put.BackColor = SystemColors.Control
            _B_Get.BackColor = Color.Cyan
            _B_Mov.BackColor = SystemColors.Control
        Catch ex As Exception
        End Try
    End Sub

    Private Sub _B_Mov_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_Mov.Click
        Try
            If _SfEx Or _BatEx Then Exit Sub
            _LocMil = False
            _LocPut = False
            _LocGet = False
            _LocMov = True
            _B_Mil.BackColor = SystemColors.Control
            _B_Put.BackColor = SystemColors.Control
            _B_Get.BackColor = SystemColors.Control
            _B_Mov.BackColor = Color.Cyan
        Catch ex As Exception
            _LogOut(ex)
        End Try

    End Sub

    Private Sub _B_AddDef_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_AddDef.Click
        Try
            If _SfEx Or _BatEx Then Exit Sub
            _AdDef()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Loads the current options into the settings form. When a sound file is set, its folder is
    ''' selected in the tree and the list, and its name is selected in the list.
    ''' </summary>
    Private Sub _B_Setting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _B_Setting.Click
        Try
            _FormOpt._ChkB_WithFolder.Checked = _WithFld
            _FormOpt._ChkB_Sound.Checked = _MoveSound
            If _SundFile <> "" Then
                _FormOpt._TV_Sound.OzSelectedDirectory = Path.GetDirectoryName(_SundFile)
                _FormOpt._LB_Sound.OzDirectory = Path.GetDirectoryName(_SundFile)
                _FormOpt._LB_Sound.OzSelectedItem = Path.GetFileName(_SundFile)
            End If
            _FormOpt.Show()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub


#End Region

#Region "メニュー"
    ''' <summary>
    ''' Saves the result log through a file dialog. CheckFileExists is off so that a new file name
    ''' can be typed.
    ''' </summary>
    Private Sub _MI_Wrt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _MI_Wrt.Click
        Dim _Ofd As OpenFileDialog
        Dim _WkFile As String
        Dim _Ix As Integer
        Try
            _Ofd = New OpenFileDialog
            _Ofd.CheckFileExists = False
            _Ofd.ShowDialog()
            If _Ofd.FileName <> "" Then
                _WkFile = _Ofd.FileName
            Else
                ' If the dialog is cancelled, the log goes to _AppPath as "SoldeLia_" plus a yyMMdd
                ' date. Any file from the same day is overwritten.
                _WkFile = _AppPath & "SoldeLia_" & Today.ToString("yyMMdd") & ".log"
            End If
            ' Each row is written with a four-digit line number, for example "0001 12:34:56 -->
            ' USER x". The file uses code page 932 and replaces any existing file.
            Using _Sw As StreamWriter = New StreamWriter(_WkFile, False, System.Text.Encoding.GetEncoding(932))
                For _Ix = 0 To _LB_ResultList.Items.Count - 1
                    _Sw.WriteLine((_Ix + 1).ToString("0000") & " " & _LB_ResultList.Items(_Ix).ToString)
                Next
            End Using
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    Private Sub _MI_Clr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _MI_Clr.Click
        Try
            _LB_ResultList.Items.Clear()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The context menu's source control decides which list is meant. With a row selected, the same
    ''' form as a double-click opens; with none, the list's raw text file is shown in the editor, as
    ''' Ctrl+Enter does.
    ''' </summary>
    Private Sub _MI_Edit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _MI_Edit.Click
        Dim _Line As String
        Dim _FilInf As FileInfo
        Try
            _WkTxt = ""
            Select Case _FormMain._CMS1.SourceControl.Name
                Case "_LB_RemoteList"
                    If _LB_RemoteList.SelectedIndices.Count > 0 Then
                        If _LB_RemoteList.SelectedItem.ToString = "*追加*" Then
                            _NewRmt = True
                            _FormManageRemort._TB_RemoteName.Text = ""
                            _FormManageRemort._TB_RemoteAddress.Text = ""
                            _FormManageRemort._TB_RemotePort.Text = "21"
                            _FormManageRemort._TB_RemoteUser.Text = ""
                            _FormManageRemort._TB_RemotePass.Text = ""
                            _FormManageRemort._TB_RemoteRoot.Text = "/"
                        Else
                            _NewRmt = False
                            _FormManageRemort._TB_RemoteName.Text = _CurRmtHst
                            _FormManageRemort._TB_RemoteAddress.Text = _CurAdr
                            _FormManageRemort._TB_RemotePort.Text = _CurPort
                            _FormManageRemort._TB_RemoteUser.Text = _CurUsr
                            _FormManageRemort._TB_RemotePass.Text = _CurPass
                            _FormManageRemort._TB_RemoteRoot.Text = _CurRoot
                        End If
                        _FormManageRemort.Show()
                        Exit Sub
                    Else
                        _ActPain = 1
                        _WkFile = _AppPath & "リモートホスト.txt"
                    End If
                Case "_LB_JobList"
                    If _LB_JobList.SelectedIndices.Count > 0 Then
                        ReDim _CurDef(0)
                        _CurDef(0) = _JobAry(_LB_JobList.SelectedIndex + 1)._File
                        If _LB_JobList.SelectedItem.ToString = "*追加*" Then
                            _NewDef = True
                        Else
                            _NewDef = False
                            _FormManageJob._TB_JobName.Text = _JobAry(_LB_JobList.SelectedIndex + 1)._Ttl
                            _WkFile = _JobAry(_LB_JobList.SelectedIndex + 1)._File
                            _FilInf = New FileInfo(_WkFile)
                            _FormManageJob._TB_JobFile.Text = _WkFile
                            _FormManageJob._TV_Job.OzSelectedDirectory = _FilInf.DirectoryName
                        End If
                        _FormManageJob.Show()
                        Exit Sub
                    Else
                        _ActPain = 2
                        _WkFile = _AppPath & "ジョブリスト.txt"
                    End If
                Case "_LV_DefList"
                    If _LV_DefList.SelectedIndices.Count > 0 Then
                        _FormManageDef._TB_DefLocal.Text = _DefAry(_LV_DefList.SelectedItems(0).Index + 1)._Loc
                        _FormManageDef._TB_DefOpe.Text = _DefAry(_LV_DefList.SelectedItems(0).Index + 1)._Ope
                        _FormManageDef._TB_DefRemoteHost.Text = _DefAry(_LV_DefList.SelectedItems(0).Index + 1)._Hst
                        _FormManageDef._TB_DefRemoteDir.Text = _DefAry(_LV_DefList.SelectedItems(0).Index + 1)._Rmt
                        _FormManageDef.Show()
                        Exit Sub
                    Else
                        _ActPain = 3
                        ' With no definition row selected, the first file in _CurDef is opened.
                        _WkFile = _CurDef(0)
                    End If
            End Select
            ' If the source control is none of the three lists, _WkFile keeps its previous value.
            If _WkFile <> "" AndAlso File.Exists(_WkFile) Then
                Using _Sr As StreamReader = New StreamReader(_WkFile, System.Text.Encoding.GetEncoding(932))
                    Do Until _Sr.Peek < 0
                        _Line = _Sr.ReadLine()
                        If Trim(_Line) <> "" Then _WkTxt += _Line & vbCrLf
                    Loop
                End Using
                _FormIniEdit._RTB_IniText.Text = _WkTxt
                _FormIniEdit.ShowDialog()
            End If
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
#End Region


    ''' <summary>
    ''' Appends one timestamped line to the result log and scrolls to the bottom. Empty or
    ''' whitespace-only input adds nothing.
    ''' </summary>
    Public Sub _AddLog(ByVal _Text As String)
        Try
            ' From the batch thread the line is handed to the UI thread, which alone draws the list.
            If Me.InvokeRequired Then
                Me.Invoke(New _DlgStr(AddressOf _AddLog), _Text)
                Exit Sub
            End If
            _Text = Trim(_Text)
            If _Text <> "" Then
                ' A password command is cut right after PASS, so the password never reaches the
                ' list. For "--> PASS abc", " PASS " is found at 3 and the first 8 characters,
                ' "--> PASS", are kept.
                If _Text.Contains("--> PASS ") Then _Text = _Text.Substring(0, _Text.IndexOf(" PASS ") + 5)
                ' Embedded CR and LF characters are removed so each entry stays on one row, which
                ' the fixed positions used in row colouring depend on.
                _Text = Trim(Trim(_Text).Replace(vbCr, "").Replace(vbLf, "").Replace(vbCrLf, ""))
                If _Text <> "" Then
                    _LB_ResultList.Items.Add(Now.ToString("HH:mm:ss") & " " & _Text)
                    ' Setting TopIndex to the last item keeps the newest line in view.
                    _LB_ResultList.TopIndex = _LB_ResultList.Items.Count - 1
                    _LB_ResultList.Refresh()
                End If
            End If
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Values outside the bar's current range are ignored rather than thrown, and the status then
    ''' reads, for example, "1,234 / 5,000". It is reached through _BGW_Prg_ProgressChanged.
    ''' </summary>
    Public Sub _PrgVal(ByVal _Pct As Integer)
        Try
            If _Pct >= _StsPrgB.Minimum AndAlso _Pct <= _StsPrgB.Maximum Then
                _StsPrgB.Value = _Pct
                _StsMsg.Text = _StsPrgB.Value.ToString("#,##0") & " / " & _StsPrgB.Maximum.ToString("#,##0")
            End If
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Resets the progress bar to 0 of _Max, on the UI thread. An invalid _Max throws to the caller.
    ''' </summary>
    Public Sub _PrgRst(ByVal _Max As Integer)
        If Me.InvokeRequired Then
            Me.Invoke(New _DlgInt(AddressOf _PrgRst), _Max)
        Else
            _StsPrgB.Maximum = _Max
            _StsPrgB.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' Each call must be paired with _MainResume, or the four controls stay suspended.
    ''' </summary>
    Public Sub _MainSuspend()
        Try
            _TV_Local.SuspendLayout()
            _LV_LocalFile.SuspendLayout()
            _LV_DefList.SuspendLayout()
            _LB_JobList.SuspendLayout()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Counterpart of _MainSuspend, resuming the same four controls.
    ''' </summary>
    Public Sub _MainResume()
        Try
            _TV_Local.ResumeLayout()
            _LV_LocalFile.ResumeLayout()
            _LV_DefList.ResumeLayout()
            _LB_JobList.ResumeLayout()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    Public Sub _MainTxt(ByVal _Str As String)
        Try
            Me.Text = _Str
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
    Public Sub _MainSts(ByVal _Str As String)
        Try
            _StsMsg.Text = _Str
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    Public Sub _LVDefClr()
        Try
            _LV_DefList.Items.Clear()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' _Idx is 1-based to match _DefAry, so 1 reads the first row. An out-of-range index is logged
    ''' and reported as not selected.
    ''' </summary>
    Public Function _LVDefChk(ByVal _Idx As Integer) As Boolean
        Try
            Return _LV_DefList.Items(_Idx - 1).Selected
        Catch ex As Exception
            _LogOut(ex)
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Uses the same 1-based index. An out-of-range index is logged and returns an empty string.
    ''' </summary>
    Public Function _LVDefStr(ByVal _Idx As Integer) As String
        Try
            Return _LV_DefList.Items(_Idx - 1).SubItems(0).Text
        Catch ex As Exception
            _LogOut(ex)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' A width of -1 sizes each column to its longest item.
    ''' </summary>
    Public Sub _LVDefCHW()
        Dim _CHx As ColumnHeader
        Try
            For Each _CHx In _LV_DefList.Columns
                _CHx.Width = -1
            Next
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a row from _DefAry(i): local path, operation marker, host and remote folder. An
    ''' operation other than the four codes adds no marker, so the host and folder shift one column
    ''' to the left.
    ''' </summary>
    Public Sub _LVDefAdd(ByVal i As Integer)
        Dim _ItmAdd As ListViewItem
        Try
            _ItmAdd = New ListViewItem(_DefAry(i)._Loc)
            If _DefAry(i)._Ope = "MIL" Then
                _ItmAdd.SubItems.Add("≫")
            ElseIf _DefAry(i)._Ope = "PUT" Then
                _ItmAdd.SubItems.Add("＞")
            ElseIf _DefAry(i)._Ope = "GET" Then
                _ItmAdd.SubItems.Add("＜")
            ElseIf _DefAry(i)._Ope = "MOV" Then
                _ItmAdd.SubItems.Add("≪")
            End If
            _ItmAdd.SubItems.Add(_DefAry(i)._Hst)
            _ItmAdd.SubItems.Add(_DefAry(i)._Rmt)
            _LV_DefList.Items.Add(_ItmAdd)
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the definition accessors, _Idx here is 0-based. An out-of-range index is logged and
    ''' returns an empty string.
    ''' </summary>
    Public Function _LBRsltStr(ByVal _Idx As Integer) As String
        Try
            Return _LB_ResultList.Items(_Idx).ToString
        Catch ex As Exception
            _LogOut(ex)
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Selects a host by its display text.
    ''' </summary>
    Public Sub _LBRmtLstSel(ByVal _Str As String)
        Try
            _LB_RemoteList.SelectedItem = _Str
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    Public Sub _LVLclClr()
        Try
            _LV_LocalFile.Items.Clear()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Row layout: the name, then a second column that must hold "&lt;dir&gt;" for folders as the
    ''' double-click handlers expect, then a third field. _Itm4 picks the icon from the list view's
    ''' image list.
    ''' </summary>
    Public Sub _LVLclAdd(ByVal _Itm1 As String, ByVal _Itm2 As String, _
                  ByVal _Itm3 As String, ByVal _Itm4 As Integer)
        Dim _ItmAdd As ListViewItem
        Try
            _ItmAdd = New ListViewItem(_Itm1)
            _ItmAdd.SubItems.Add(_Itm2)
            _ItmAdd.SubItems.Add(_Itm3)
            _ItmAdd.ImageIndex = _Itm4
            _LV_LocalFile.Items.Add(_ItmAdd)
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    Public Sub _LVLclCHW()
        Dim _CHx As ColumnHeader
        Try
            For Each _CHx In _LV_LocalFile.Columns
                _CHx.Width = -1
            Next
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    Public Sub _LVRmtDirClr()
        Try
            _LV_RemoteDir.Items.Clear()
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same row layout as _LVLclAdd, for the remote listing.
    ''' </summary>
    Public Sub _LVRmtDirAdd(ByVal _Itm1 As String, ByVal _Itm2 As String, _
                  ByVal _Itm3 As String, ByVal _Itm4 As Integer)
        Dim _ItmAdd As ListViewItem
        Try
            _ItmAdd = New ListViewItem(_Itm1)
            _ItmAdd.SubItems.Add(_Itm2)
            _ItmAdd.SubItems.Add(_Itm3)
            _ItmAdd.ImageIndex = _Itm4
            _LV_RemoteDir.Items.Add(_ItmAdd)
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    Public Sub _LVRmtDirCHW()
        Dim _CHx As ColumnHeader
        Try
            For Each _CHx In _LV_RemoteDir.Columns
                _CHx.Width = -1
            Next
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    Public Sub _LRmtCurDirTxt(ByVal _Txt As String)
        Try
            _L_RemoteCurDir.Text = _Txt
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Finds a control by name anywhere in the form's control tree and uses the first match. An
    ''' empty or unknown name does nothing, and a match that is not a Button raises a cast error,
    ''' which is logged. Refresh repaints at once, so the colour shows even while the UI thread is
    ''' busy.
    ''' </summary>
    Public Sub _BtnCol(ByVal _Obj As String, ByVal _Col As Color)
        Dim _Bts() As Control
        Dim _Btn As Button
        Try
            If _Obj <> "" Then
                _Bts = Me.Controls.Find(_Obj, True)
                If _Bts.Length > 0 Then
                    _Btn = _Bts(0)
                    _Btn.BackColor = _Col
                    _Btn.Refresh()
                End If
            End If
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same lookup as _BtnCol, setting the caption instead.
    ''' </summary>
    Public Sub _BtnTxt(ByVal _Obj As String, ByVal _Txt As String)
        Dim _Bts() As Control
        Dim _Btn As Button
        Try
            If _Obj <> "" Then
                _Bts = Me.Controls.Find(_Obj, True)
                If _Bts.Length > 0 Then
                    _Btn = _Bts(0)
                    _Btn.Text = _Txt
                    _Btn.Refresh()
                End If
            End If
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Uses the same lookup, toggling Enabled without a repaint.
    ''' </summary>
    Public Sub _BtnEnb(ByVal _Obj As String, ByVal _Sts As Boolean)
        Dim _Bts() As Control
        Dim _Btn As Button
        Try
            If _Obj <> "" Then
                _Bts = Me.Controls.Find(_Obj, True)
                If _Bts.Length > 0 Then
                    _Btn = _Bts(0)
                    _Btn.Enabled = _Sts
                End If
            End If
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Runs for the life of the form. A pass that finds the queue empty sleeps in Monitor.Wait
    ''' until another thread pulses _LockObjLog. It then hands every queued line to ReportProgress,
    ''' which raises ProgressChanged on the thread that started the worker. CancellationPending is
    ''' checked only at the top of a pass, so a cancel request is seen only after the next pulse
    ''' wakes the wait.
    ''' </summary>
    Private Sub _BGW_Log_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _BGW_Log.DoWork
        Dim _Cancel As Boolean
        Try
            _Cancel = False

            Do
                If _BGW_Log.CancellationPending Then
                    _Cancel = True
                    e.Cancel = True
                    Exit Do
                End If
                ' Monitor.Wait releases _LockObjLog while waiting, so other threads can take the
                ' lock to enqueue and pulse. On waking, the lock is held again before the queue is
                ' drained.
                SyncLock _LockObjLog '同期処理
                    If _Q_Log.Count = 0 Then Monitor.Wait(_LockObjLog) 'Waitの開始

                    ' ReportProgress is called with the lock still held, so any thread needing
                    ' _LockObjLog waits until the queue has been emptied.
                    Do While _Q_Log.Count > 0
                        _BGW_Log.ReportProgress(0, _Q_Log.Dequeue)
                    Loop
                End SyncLock
            Loop While Not _Cancel
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same wait-and-drain loop as the log worker, but for progress values in _Q_Prg under
    ''' _LockObjPrg, each passed on with ReportProgress.
    ''' </summary>
    Private Sub _BGW_Prg_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles _BGW_Prg.DoWork
        Dim _Cancel As Boolean
        Try
            _Cancel = False

            Do
                If _BGW_Prg.CancellationPending Then
                    _Cancel = True
                    e.Cancel = True
                    Exit Do
                End If

                SyncLock _LockObjPrg '同期処理
                    If _Q_Prg.Count = 0 Then Monitor.Wait(_LockObjPrg) 'Waitの開始

                    Do While _Q_Prg.Count > 0
                        _BGW_Prg.ReportProgress(0, _Q_Prg.Dequeue)
                    Loop
                End SyncLock
            Loop While Not _Cancel
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Unboxes the queued string and passes it to _AddLog. The Invoke branch covers a call that
    ''' arrives off the UI thread.
    ''' </summary>
    Private Sub _BGW_Log_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles _BGW_Log.ProgressChanged
        Dim _WkStr As String
        Try
            _WkStr = CType(e.UserState, String)
            If Me.InvokeRequired Then
                Me.Invoke(New _DlgStr(AddressOf _AddLog), _WkStr)
            Else
                _AddLog(_WkStr)
            End If
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Unboxes the queued Integer and passes it to _PrgVal, using Invoke when the call arrives off
    ''' the UI thread.
    ''' </summary>
    Private Sub _BGW_Prg_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles _BGW_Prg.ProgressChanged
        Dim _WkInt As Integer
        Try
            _WkInt = CType(e.UserState, Integer)
            If Me.InvokeRequired Then
                Me.Invoke(New _DlgInt(AddressOf _PrgVal), _WkInt)
            Else
                _PrgVal(_WkInt)
            End If
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

End Class
