Imports System.IO

''' <summary>
''' Event data for OzDirectoryChanged. For a shortcut node DirectoryLink is True and LinkDirectory
''' holds the shortcut's target folder.
''' </summary>
Public Class OzDirectoryChangedEventArgs
    Inherits EventArgs

    Public SelectedDirectory As String
    Public DirectoryLink As Boolean
    Public LinkDirectory As String
End Class

''' <summary>
''' A tree of folders. The roots are the logical drives, and a node reads its subfolders when it
''' expands. Each node's Tag holds its path; a .lnk shortcut to a folder is a node of its own.
''' </summary>
Public Class OzDirTreeView
    Inherits TreeView

    Public Event OzDirectoryChanged(ByVal sender As Object, ByVal e As OzDirectoryChangedEventArgs)

    'ショートカットの参照先取得用
    Dim _Shell As IWshRuntimeLibrary.WshShell = New IWshRuntimeLibrary.WshShellClass
    Dim _SelDrv As String

    Public Property OzEnableHover As Boolean
    Public Property OzEnableThumb As Boolean
    Public Property OzEnableZip As Boolean

    Public Sub New()
        MyBase.New()
        Try
            'ドライブ一覧
            For Each _Drv As String In Directory.GetLogicalDrives
                Me.Nodes.Add(_NewNode(_Drv, _Drv))
            Next
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

#Region " フォルダプロパティ "

    Public Property OzSelectedDirectory() As String
        Get
            If Me.SelectedNode Is Nothing Then Return ""
            Return CStr(Me.SelectedNode.Tag)
        End Get
        Set(ByVal Value As String)
            Try
                ' Nothing, "" or a folder that does not exist leave the tree as it was. A name
                ' that is not rooted is taken relative to the selected folder.
                If Value = "" Then Exit Property
                If Not Path.IsPathRooted(Value) Then
                    If Me.SelectedNode Is Nothing Then Exit Property
                    Value = Path.Combine(_Target(Me.SelectedNode), Value)
                End If
                If Not Directory.Exists(Value) Then Exit Property
                Value = Path.GetFullPath(Value)
                Dim _Node As TreeNode = _FindNode(Me.Nodes, Value)
                If Not _Node Is Nothing Then Me.SelectedNode = _Node
            Catch ex As Exception
                _LogOut(ex)
            End Try
        End Set
    End Property

#End Region

#Region " ドライブプロパティ "

    Public Property OzSelectedDrive() As String
        Get
            Return _SelDrv
        End Get
        Set(ByVal Value As String)
            Try
                _SelDrv = Value
                If Value = "" Then Exit Property
                For Each _Node As TreeNode In Me.Nodes
                    If _Node.Text.StartsWith(Value, StringComparison.OrdinalIgnoreCase) Then
                        Me.SelectedNode = _Node
                        Exit For
                    End If
                Next
            Catch ex As Exception
                _LogOut(ex)
            End Try
        End Set
    End Property

#End Region

#Region " ノード "

    Private Function _NewNode(ByVal _Text As String, ByVal _Path As String) As TreeNode
        Dim _Node As New TreeNode(_Text)
        _Node.Tag = _Path
        ' 展開用のダミー
        _Node.Nodes.Add("")
        Return _Node
    End Function

    ' The folder a node stands for: a shortcut node's target, else its own path.
    Private Function _Target(ByVal _Node As TreeNode) As String
        Dim _Path As String = CStr(_Node.Tag)
        If Path.GetExtension(_Path).ToLower = ".lnk" Then
            Return CType(_Shell.CreateShortcut(_Path), IWshRuntimeLibrary.IWshShortcut).TargetPath
        End If
        Return _Path
    End Function

    'サブフォルダ読込
    Private Sub _Fill(ByVal _Node As TreeNode)
        Try
            _Node.Nodes.Clear()
            Dim _Dir As String = _Target(_Node)
            For Each _Sub As String In Directory.GetDirectories(_Dir)
                _Node.Nodes.Add(_NewNode(Path.GetFileName(_Sub), _Sub))
            Next
            ' フォルダへのショートカット
            For Each _Lnk As String In Directory.GetFiles(_Dir, "*.lnk")
                Dim _LnkNode As TreeNode = _NewNode(Path.GetFileName(_Lnk), _Lnk)
                If Directory.Exists(_Target(_LnkNode)) Then _Node.Nodes.Add(_LnkNode)
            Next
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

    ' Opens the tree down to _Full, one level at a time.
    Private Function _FindNode(ByVal _Nodes As TreeNodeCollection, ByVal _Full As String) As TreeNode
        Dim _Sep As Char = Path.DirectorySeparatorChar
        For Each _Node As TreeNode In _Nodes
            Dim _Path As String = CStr(_Node.Tag).TrimEnd(_Sep)
            If String.Compare(_Path, _Full.TrimEnd(_Sep), True) = 0 Then Return _Node
            If _Full.StartsWith(_Path & _Sep, StringComparison.OrdinalIgnoreCase) Then
                _Fill(_Node)
                _Node.Expand()
                Return _FindNode(_Node.Nodes, _Full)
            End If
        Next
        Return Nothing
    End Function

    Protected Overrides Sub OnBeforeExpand(ByVal e As TreeViewCancelEventArgs)
        _Fill(e.Node)
        MyBase.OnBeforeExpand(e)
    End Sub

    ' Windows のツリーと同じく、選択がなければ最初のドライブを選択する
    Protected Overrides Sub OnHandleCreated(ByVal e As EventArgs)
        MyBase.OnHandleCreated(e)
        If Me.SelectedNode Is Nothing AndAlso Me.Nodes.Count > 0 Then Me.SelectedNode = Me.Nodes(0)
    End Sub

    Protected Overrides Sub OnAfterSelect(ByVal e As TreeViewEventArgs)
        MyBase.OnAfterSelect(e)
        Try
            Dim _Arg As New OzDirectoryChangedEventArgs
            _Arg.SelectedDirectory = CStr(e.Node.Tag)
            _Arg.LinkDirectory = _Target(e.Node)
            _Arg.DirectoryLink = (_Arg.LinkDirectory <> _Arg.SelectedDirectory)
            RaiseEvent OzDirectoryChanged(Me, _Arg)
        Catch ex As Exception
            _LogOut(ex)
        End Try
    End Sub

#End Region

#Region " ログ "

    '例外ログ
    Public Sub _LogOut(ByVal _OutEx As Exception)
        Try
            Using _sw As IO.StreamWriter = New IO.StreamWriter("Err.log", False, System.Text.Encoding.GetEncoding(932))
                _sw.WriteLine(Now.ToString)
                _sw.WriteLine(_OutEx.ToString)
            End Using
        Catch ex As Exception
            'ログ出力自体の失敗は無視する
        End Try
    End Sub
#End Region

End Class
