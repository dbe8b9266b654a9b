' A list box that shows the contents of one folder, either on disk or inside a zip archive
' addressed as "archive.zip::\sub\path", and reports the full path of whatever the user picks.
' Each filter or sort setter stores its flag and calls _GetFiles, which clears the items and
' rebuilds them from the current folder, extensions, file/folder-only and sort flags. Folders
' travel through the build as strings with a leading space and are shown as "[name]". With
' extension sort on, files carry an "ext\\" key prefix that is removed before display. The
' SelectedIndexChanged handler turns the shown text back into a path under the folder and raises
' OzSelectedIndexChanged with it. Exceptions in these members are caught and written to Err.log
' instead of being raised.
Imports System.IO
Imports System.Text
Imports System.Windows.Forms
Imports Ionic.Zip

''' <summary>
''' Carries the full selected path and list index from the SelectedIndexChanged handler to
''' OzSelectedIndexChanged subscribers.
''' </summary>
Public Class OzSelectedIndexChangedEventArgs
    Inherits EventArgs

    Private vFile As String
    Private vIdx As Integer

    Public Property SelectedItem() As String
        Get
            Return vFile
        End Get
        Set
            vFile = Value
        End Set
    End Property
    Public Property SelectedIndex() As Integer
        Get
            Return vIdx
        End Get
        Set
            vIdx = Value
        End Set
    End Property
End Class

Public Class OzFileLB

    ''' <summary>
    ''' Raised whenever the selection changes and at least one item stays selected. SelectedItem is
    ''' the folder path plus the shown name; for folders the brackets are removed and a trailing "\"
    ''' is added.
    ''' </summary>
    Public Event OzSelectedIndexChanged(ByVal sender As Object, ByVal e As OzSelectedIndexChangedEventArgs)

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' Defaults are name sort on and zip browsing off. Shift_JIS is the encoding DotNetZip uses
        ' to decode entry names in both archive reads in _GetFiles.
        Try
            _EnbZip = False
            _SortName = True
            _SortExt = False
            _SelIdx = 0
            _Opt.Encoding = Encoding.GetEncoding("shift_jis")
        Catch ex As Exception
            _LogOut(ex)
        End Try

    End Sub

    '基本フォルダ
    Dim _SelDir As String
    '拡張子リスト
    Dim _SelExt() As String = New String(0) {}
    '選択されたファイル
    Dim _SelFile As String
    '選択された項目のインデックス
    Dim _SelIdx As Integer
    ''' <summary>
    ''' Resolves .lnk targets, both for the listed folder itself and for shortcuts found inside it.
    ''' </summary>
    Dim _Shell As IWshRuntimeLibrary.WshShell = New IWshRuntimeLibrary.WshShellClass
    'ZIPファイル内検索用
    Dim _Zip As New Ionic.Zip.ZipFile
    ''' <summary>
    ''' Passed to both ZipFile.Read calls so that they decode entry names the same way.
    ''' </summary>
    Dim _Opt As New Ionic.Zip.ReadOptions

#Region " フォルダプロパティ "

    Public Property OzDirectory() As String
        Get
            Return _SelDir
        End Get
        Set(ByVal Value As String)
            Try
                ' An empty value is ignored, which leaves the previous folder and list untouched.
                If Value = "" Then Exit Property

                _SelDir = Value
                ' The trailing "\" is dropped because selected paths are built as folder + "\" +
                ' name, so "C:\data\" becomes "C:\data". A drive root such as "C:\" keeps it, since
                ' "C:" alone is the drive's current folder.
                If _SelDir.EndsWith("\") AndAlso _SelDir.Length > 3 Then
                    _SelDir = _SelDir.Substring(0, _SelDir.Length - 1)
                End If
                'フォルダ変更後のファイル一覧取得
                _GetFiles()

            Catch ex As Exception
                _LogOut(ex)
            End Try
        End Set
    End Property

#End Region

#Region " 拡張子プロパティ "
    Public Property OzExtensions() As String()
        Get
            Return _SelExt
        End Get
        Set(ByVal Value() As String)
            Try
                If Not Value Is Nothing Then ReDim _SelExt(Value.Length - 1)
                _SelExt = Value
                ' An empty or Nothing array becomes a one-element array holding Nothing. In VB
                ' that element compares equal to "", which _GetFiles treats as no filter. Entries
                ' are matched against Path.GetExtension results, so they need the leading dot,
                ' e.g. ".txt".
                If _SelExt Is Nothing OrElse _SelExt.Length = 0 Then
                    ReDim _SelExt(0)
                End If
                If _SelExt.Length >= 0 Then
                    ' Lowercasing matches the lowercased extensions that _GetFiles compares
                    ' against, so ".TXT" and ".txt" act as the same filter.
                    If _SelExt(0) <> "" Then
                        Dim idx As Integer
                        For idx = 0 To _SelExt.Length - 1
                            _SelExt(idx) = _SelExt(idx).ToLower
                        Next
                    End If
                End If
                'フォルダ変更後のファイル一覧取得
                _GetFiles()
            Catch ex As Exception
                _LogOut(ex)
            End Try
        End Set
    End Property
#End Region

#Region " ZIP有効 "
    Dim _EnbZip As Boolean
    ''' <summary>
    ''' Sets or gets a zip enable flag.
    ''' </summary>
    Public Property OzEnableZip() As Boolean
        Get
            Return _EnbZip
        End Get
        Set(ByVal Value As Boolean)
            Try
                ' Only paths containing "::" depend on this flag; while it is off, an archive path
                ' lists nothing.
                _EnbZip = Value
                'フォルダ変更後のファイル一覧取得
                _GetFiles()
            Catch ex As Exception
                _LogOut(ex)
            End Try
        End Set
    End Property
#End Region

#Region " ファイルのみ表示 "

    Dim _FileOnly As Boolean
    ''' <summary>
    ''' Sets or gets display file only.
    ''' </summary>
    Public Property OzFileOnly() As Boolean
        Get
            Return _FileOnly
        End Get
        Set(ByVal Value As Boolean)
            Try
                _FileOnly = Value
                ' FileOnly and FolderOnly exclude each other, so turning one on clears the other.
                ' With both off, folders and files are shown together.
                If _FileOnly = True Then
                    _DirOnly = False
                End If
                'フォルダ変更後のファイル一覧取得
                _GetFiles()
            Catch ex As Exception
                _LogOut(ex)
            End Try
        End Set
    End Property
#End Region

#Region " フォルダのみ表示 "

    Dim _DirOnly As Boolean
    ''' <summary>
    ''' フォルダのみ表示
    ''' </summary>
    Public Property OzFolderOnly() As Boolean
        Get
            Return _DirOnly
        End Get
        Set(ByVal Value As Boolean)
            Try
                _DirOnly = Value
                If _DirOnly = True Then
                    _FileOnly = False
                End If
                'フォルダ変更後のファイル一覧取得
                _GetFiles()
            Catch ex As Exception
                _LogOut(ex)
            End Try
        End Set
    End Property
#End Region

#Region " 拡張子順ソート "

    Dim _SortExt As Boolean
    Dim _SortName As Boolean

    Public Property OzSortByExtension() As Boolean
        Get
            Return _SortExt
        End Get
        Set(ByVal Value As Boolean)
            Try
                _SortExt = Value
                ' Name sort and extension sort exclude each other. If both end up off, items keep
                ' the order in which the file system or archive returns them.
                If _SortExt = True Then _SortName = False
                'フォルダ変更後のファイル一覧取得
                _GetFiles()
            Catch ex As Exception
                _LogOut(ex)
            End Try
        End Set
    End Property
#End Region

#Region " 名前順ソート "

    Public Property OzSortByName() As Boolean
        Get
            Return _SortName
        End Get
        Set(ByVal Value As Boolean)
            Try
                _SortName = Value
                If _SortName = True Then _SortExt = False
                'フォルダ変更後のファイル一覧取得
                _GetFiles()
            Catch ex As Exception
                _LogOut(ex)
            End Try
        End Set
    End Property
#End Region

    '選択項目インデックス
    Public Property OzSelectedIndex() As Integer
        Get
            Return _SelIdx
        End Get
        Set(ByVal Value As Integer)
            Try
                ' The index is stored even when it is out of range. _SelectIdx only selects an
                ' index inside the current items, so setting this before a folder is listed
                ' selects nothing.
                _SelIdx = Value
                '指定インデックスの選択
                _SelectIdx(_SelIdx)
            Catch ex As Exception
                _LogOut(ex)
            End Try
        End Set
    End Property

    '選択項目アイテム
    Public Property OzSelectedItem() As String
        Get
            Return _SelFile
        End Get
        Set(ByVal Value As String)
            Try
                ' Items hold display text such as "a.txt" or "[sub]", not the full path the event
                ' reports, so the value must equal one of those texts to select it.
                _SelFile = Value
                '指定ファイルの選択
                _SelectFile(_SelFile)
            Catch ex As Exception
                _LogOut(ex)
            End Try
        End Set
    End Property

    'ファイル一覧取得
    Private Sub _GetFiles()
        ' FList holds sort keys: " " + path for folders, and for files either the bare path or
        ' "ext\\" + path, depending on extension sort. In VB the literal "\\" is two backslash
        ' characters.
        Dim FList As New List(Of String)
        Dim FStr As String
        Dim FExt As String
        Try
            ' Clearing first means that any early exit below leaves an empty list.
            Me.Items.Clear()
            If _SelDir = "" Then Exit Sub
            '<<<ZIP内パス変更>>>
            If _SelDir.IndexOf("::") = -1 Then  'IndexOf:-1=なし -1以外=ZIPファイル内
                Dim tmpDir As String = _SelDir

                '指定フォルダがショートカット
                Dim _Shcut As IWshRuntimeLibrary.IWshShortcut
                ' When the folder path is itself a shortcut, its target's contents are listed, but
                ' _SelDir keeps the .lnk path, so selected paths are built under the shortcut.
                If System.IO.Path.GetExtension(tmpDir).ToLower = ".lnk" Then
                    'ショートカットの参照パスを取得
                    _Shcut = CType(_Shell.CreateShortcut(tmpDir), IWshRuntimeLibrary.IWshShortcut)
                    tmpDir = _Shcut.TargetPath
                End If

                'フォルダが存在しない→終了
                If IO.Directory.Exists(tmpDir) = False Then Exit Sub

                'フォルダ一覧取得
                If _FileOnly = False Then
                    For Each FoundDirName As String In System.IO.Directory.GetDirectories(tmpDir)
                        ' The leading space marks the entry as a folder for the display loop.
                        FList.Add(" " & FoundDirName)
                    Next FoundDirName
                End If
                'ファイル一覧取得
                For Each FoundFileName As String In System.IO.Directory.GetFiles(tmpDir)
                    '拡張子を取得
                    FExt = System.IO.Path.GetExtension(FoundFileName).ToLower
                    If FExt = ".lnk" Then
                        '拡張子がショートカットの場合
                        'ショートカットの参照パスを取得
                        _Shcut = CType(_Shell.CreateShortcut(FoundFileName), IWshRuntimeLibrary.IWshShortcut)
                        ' A shortcut to a folder is listed as a folder under the shortcut's own
                        ' name, e.g. "[docs.lnk]". A shortcut to a file is filtered by its
                        ' target's extension but shown under the .lnk name.
                        If _FileOnly = False AndAlso IO.Directory.Exists(_Shcut.TargetPath) = True Then
                            '指定ファイルがフォルダの場合追加
                            FList.Add(" " & FoundFileName)
                        ElseIf _DirOnly = False AndAlso IO.File.Exists(_Shcut.TargetPath) = True Then
                            '参照先がファイルの場合
                            '拡張子を切り出す
                            Dim targetExt As String = System.IO.Path.GetExtension(_Shcut.TargetPath).ToLower
                            '拡張子が空または配列インデックスが-1より大きい場合該当拡張子と判断
                            If _SelExt(0) = "" Or Array.IndexOf(_SelExt, targetExt) > -1 Then
                                If _SortExt Then
                                    FList.Add(targetExt + "\\" + FoundFileName)
                                Else
                                    FList.Add(FoundFileName)
                                End If
                            End If
                        End If
                        'ショートカットとフォルダ以外を追加する場合追加 ただしフォルダフィルタONの場合スキップ
                    ElseIf _DirOnly = False Then
                        '拡張子が空または配列インデックスが-1より大きい場合該当拡張子と判断
                        If _SelExt(0) = "" Or Array.IndexOf(_SelExt, FExt) > -1 Then
                            If _SortExt = True Then
                                FList.Add(FExt + "\\" + FoundFileName)
                            Else
                                FList.Add(FoundFileName)
                            End If
                        End If
                    End If

                Next FoundFileName

                'ファイル一覧を拡張子順でソート
                If _SortExt = True Or _SortName = True Then
                    ' With extension sort on, the keys start with the extension, so files group by
                    ' extension and then by path; with name sort on, the plain paths are sorted.
                    FList.Sort()
                End If
                '一覧にデータをセット
                If FList.Count > 0 Then
                    For Each AddStr In FList
                        If AddStr.Substring(0, 1) = " " Then
                            '頭に括弧をつけてフォルダ表示
                            FStr = "[" & IO.Path.GetFileName(AddStr) & "]"
                        Else
                            ' GetFileName drops everything up to the last backslash, so the
                            ' extension-sorted ".txt\\C:\data\a.txt" shows as "a.txt".
                            FStr = System.IO.Path.GetFileName(AddStr)
                        End If
                        Me.Items.Add(FStr)
                    Next AddStr
                End If
            Else
                'ZIPの場合Zip処理
                'OzEnableZip=False ならば終了
                If Not _EnbZip Then Exit Sub

                ' The archive file path is everything before "::".
                Dim tmpDir As String = _SelDir.Substring(0, _SelDir.IndexOf("::"))
                'ZIPファイル存在なしなら終了
                If IO.File.Exists(tmpDir) = False Then Exit Sub

                '検索語句取得
                Dim tmpSearch As String
                ' When nothing follows "::", the root of the archive is listed; for "C:\a.zip::"
                ' (length 10, "::" at 8 > 7) the search is "". Otherwise the three characters
                ' "::\" are skipped, so "C:\a.zip::\docs\img" gives "docs/img/", which matches
                ' DotNetZip's "/"-separated directory entry names. The selection handler produces
                ' exactly this form, "C:\a.zip::" + "\docs\", and OzDirectory then trims the final
                ' "\".
                If _SelDir.IndexOf("::") > _SelDir.Length - 3 Then
                    tmpSearch = ""
                Else
                    '<<<ZIP内バグ修正>>> 英数混じりのZIPが検索できない。検索文字列の区切りをスラッシュに統一。
                    tmpSearch = _SelDir.Substring(_SelDir.IndexOf("::") + 3).Replace("\", "/") + "/"
                End If

                ' This first pass only confirms that the folder exists. The root qualifies as soon
                ' as the archive has any entry, while a subfolder needs an explicit directory
                ' entry named tmpSearch. An empty archive, or a folder that appears only inside
                ' file names, lists nothing.
                Dim _IsFounded As Boolean = False
                'ZIP内にカレントフォルダが存在するかどうか調べる。
                Using VtmpZip = Ionic.Zip.ZipFile.Read(tmpDir, _Opt)
                    If Not VtmpZip Is Nothing Then
                        For Each Ventry As Ionic.Zip.ZipEntry In VtmpZip
                            If Not Ventry Is Nothing Then
                                '検索語句が空欄またはフォルダかつ見つかった場合有効とする
                                If tmpSearch = "" Or (Ventry.IsDirectory AndAlso Ventry.FileName = tmpSearch) Then
                                    'フォルダまたはカレントフォルダ
                                    _IsFounded = True
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End Using
                '見つからなかったので終了

                If Not _IsFounded Then Exit Sub

                Using _Zip = ZipFile.Read(tmpDir, _Opt)


                    If Not _Zip Is Nothing Then

                        For Each _Entry As Ionic.Zip.ZipEntry In _Zip

                            If Not _Entry Is Nothing Then
                                FStr = _Entry.FileName

                                '一般的なディレクトリツリー表示
                                '配下にある場合
                                If tmpSearch = "" OrElse (FStr.StartsWith(tmpSearch) AndAlso FStr.Length > tmpSearch.Length) Then

                                    If _Entry.IsDirectory Then

                                        ' A directory is a direct child only when the first "/"
                                        ' after tmpSearch is its last character. With "docs/",
                                        ' "docs/img/" (slash at 8, length 9) is listed as "img",
                                        ' but "docs/img/x/" is not.
                                        If _FileOnly = False AndAlso FStr.IndexOf("/", tmpSearch.Length) > -1 AndAlso FStr.Length = FStr.IndexOf("/", tmpSearch.Length) + 1 Then

                                            FStr = FStr.Substring(tmpSearch.Length)
                                            '最後が"/"ならば除去
                                            If FStr.EndsWith("/") Then FStr = FStr.Substring(0, FStr.Length - 1)
                                            FList.Add(" " & FStr)
                                        End If
                                    ElseIf _DirOnly = False AndAlso FStr.IndexOf("/", tmpSearch.Length) = -1 Then

                                        FStr = FStr.Substring(tmpSearch.Length)
                                        '拡張子を切り出す
                                        FExt = System.IO.Path.GetExtension(FStr).ToLower
                                        '拡張子が空または配列インデックスが-1より大きい場合該当拡張子と判断
                                        If _SelExt(0) = "" Or Array.IndexOf(_SelExt, FExt) > -1 Then
                                            If _SortExt = True Then
                                                FList.Add(FExt + "\\" + FStr)
                                            Else
                                                FList.Add(FStr)
                                            End If
                                        End If

                                    End If

                                End If


                            End If

                        Next

                    End If

                End Using


                'ファイル一覧を拡張子順でソート
                If _SortExt = True OrElse _SortName = True Then FList.Sort()


                '一覧にデータをセット
                If FList.Count > 0 Then
                    For Each AddStr In FList
                        ' Archive folder keys already hold only the relative name, so the brackets
                        ' wrap the text after the space.
                        If AddStr.Substring(0, 1) = " " Then
                            '頭に括弧をつけてフォルダ表示
                            FStr = "[" & AddStr.Substring(1, AddStr.Length - 1) & "]"
                        Else
                            If _SortExt = True Then
                                ' Removes the "ext\\" key prefix. An extension-less "readme" is
                                ' keyed "\\readme" and is shown as "readme".
                                FStr = AddStr.Substring(AddStr.IndexOf("\\") + 2)
                            Else
                                FStr = AddStr

                            End If
                        End If
                        Me.Items.Add(FStr)
                    Next AddStr
                End If

            End If


        Catch ex As Exception
            _LogOut(ex)
        End Try

    End Sub

#Region " 指定ファイルの選択 "

    Private Sub _SelectFile(ByVal _File As String)
        Try
            Me.SelectedItem = _File
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
#End Region

#Region " 指定インデックスの選択 "

    Private Sub _SelectIdx(ByVal _Idx As Integer)
        Try
            ' An index of -1 or one past the end is ignored instead of throwing.
            If _Idx > -1 AndAlso _Idx < Me.Items.Count Then
                Me.SetSelected(_Idx, True)
            End If
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
#End Region

#Region " ログ "

    '例外ログ
    Public Sub _LogOut(ByVal _OutEx As Exception)
        Try
            ' The log is opened without append in the current working directory, so each logged
            ' exception replaces the previous one. Code page 932 is Shift_JIS.
            Using _sw As IO.StreamWriter = New IO.StreamWriter("Err.log", False, System.Text.Encoding.GetEncoding(932))
                _sw.WriteLine(Now.ToString)
                _sw.WriteLine(_OutEx.ToString)
            End Using
        Catch ex As Exception
            'ログ出力自体の失敗は無視する
        End Try
    End Sub
#End Region

#Region " インデックス変更イベント "

    Private Sub Me_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SelectedIndexChanged
        Dim SelStr As String

        Try
            If Me.Items.Count = 0 Then Exit Sub
            If Me.SelectedItems.Count = 0 Then Exit Sub
            '選択インデックスとアイテムをセット
            _SelIdx = Me.SelectedIndex
            SelStr = Trim(Me.SelectedItem.ToString)
            ' Text ending in "]" is treated as a folder: the brackets are cut off and a trailing
            ' "\" is added. For example, "[img]" under "C:\data" gives "C:\data\img\", while
            ' "a.txt" gives "C:\data\a.txt". Assigning the folder path back to OzDirectory drops
            ' that "\" and lists the folder.
            If Me.SelectedItem.ToString.EndsWith("]") Then
                _SelFile = _SelDir + "\" + SelStr.Substring(1, SelStr.Length - 2) + "\"
            Else
                _SelFile = _SelDir + "\" + SelStr
            End If
            Dim ChangedArg As New OzSelectedIndexChangedEventArgs
            ChangedArg.SelectedItem = _SelFile
            ChangedArg.SelectedIndex = _SelIdx
            RaiseEvent OzSelectedIndexChanged(Me, ChangedArg)
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub
#End Region

End Class
