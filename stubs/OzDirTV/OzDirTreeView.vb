'-----------------------------------------------------------------------------
'  Stand-in for the OzDirTV directory tree control (OzDirTV.OzDirTreeView).
'  It gives only what Form1 and its designer use: a folder tree of one drive
'  (the file-system root where there are no drive letters), read a level at a
'  time as nodes are expanded, the selected folder, and its change event.
'  Hover, thumbnails and zip browsing are plain switches with nothing behind.
'-----------------------------------------------------------------------------
Public Class OzDirTreeView
    Inherits TreeView

    Public Event OzDirectoryChanged(ByVal sender As Object, _
                                   ByVal e As OzDirectoryChangedEventArgs)

    Public Property OzEnableHover As Boolean
    Public Property OzEnableThumb As Boolean
    Public Property OzEnableZip As Boolean

    Dim _Drive As String

    '-----------------------------------------------------------------------------
    '  [Name]        OzSelectedDrive
    '  [Contents]    ドライブのルートフォルダでツリーを作り直す
    '-----------------------------------------------------------------------------
    Public Property OzSelectedDrive() As String
        Get
            Return _Drive
        End Get
        Set(ByVal value As String)
            Dim _Root As String = value & ":\"
            _Drive = value
            If Path.DirectorySeparatorChar <> "\"c Then
                _Root = Path.DirectorySeparatorChar
            End If
            Nodes.Clear()
            Nodes.Add(_NewNode(_Root, _Root))
        End Set
    End Property

    '-----------------------------------------------------------------------------
    '  [Name]        OzSelectedDirectory
    '  [Contents]    選択フォルダのフルパス。設定するとそこまで展開して選択する
    '-----------------------------------------------------------------------------
    Public Property OzSelectedDirectory() As String
        Get
            If SelectedNode Is Nothing Then Return Nothing
            Return CStr(SelectedNode.Tag)
        End Get
        Set(ByVal value As String)
            Dim _Node As TreeNode = Nothing
            Dim _Dirs As New List(Of String)
            Dim _Dir As String
            If value <> "" AndAlso Nodes.Count > 0 Then
                _Dir = Path.GetFullPath(value)
                If _Dir.Length > Path.GetPathRoot(_Dir).Length Then
                    _Dir = _Dir.TrimEnd(Path.DirectorySeparatorChar)
                End If
                Do While _Dir IsNot Nothing
                    _Dirs.Insert(0, _Dir)
                    _Dir = Path.GetDirectoryName(_Dir)
                Loop
                If CStr(Nodes(0).Tag) = _Dirs(0) Then _Node = Nodes(0)
                For Each _Dir In _Dirs.Skip(1)
                    If _Node Is Nothing Then Exit For
                    _Fill(_Node)
                    _Node.Expand()
                    _Node = _Node.Nodes.Cast(Of TreeNode).FirstOrDefault(Function(n) CStr(n.Tag) = _Dir)
                Next
            End If
            SelectedNode = _Node
        End Set
    End Property

    Protected Overrides Sub OnBeforeExpand(ByVal e As TreeViewCancelEventArgs)
        _Fill(e.Node)
        MyBase.OnBeforeExpand(e)
    End Sub

    Protected Overrides Sub OnAfterSelect(ByVal e As TreeViewEventArgs)
        MyBase.OnAfterSelect(e)
        RaiseEvent OzDirectoryChanged(Me, New OzDirectoryChangedEventArgs)
    End Sub

    '-----------------------------------------------------------------------------
    '  [Name]        _NewNode
    '  [Contents]    フォルダのノード。サブフォルダがあれば仮の子ノードを付ける
    '                読めないフォルダは Nothing
    '-----------------------------------------------------------------------------
    Private Function _NewNode(ByVal _Text As String, ByVal _Dir As String) As TreeNode
        Dim _Node As New TreeNode(_Text)
        _Node.Tag = _Dir
        Try
            If Directory.EnumerateDirectories(_Dir).Any() Then _Node.Nodes.Add("")
        Catch ex As Exception When TypeOf ex Is IOException OrElse TypeOf ex Is UnauthorizedAccessException
            Return Nothing
        End Try
        Return _Node
    End Function

    '-----------------------------------------------------------------------------
    '  [Name]        _Fill
    '  [Contents]    仮の子ノードをサブフォルダのノードに置き換える
    '-----------------------------------------------------------------------------
    Private Sub _Fill(ByVal _Node As TreeNode)
        Dim _Sub As TreeNode
        If _Node.Nodes.Count <> 1 OrElse _Node.Nodes(0).Tag IsNot Nothing Then Return
        _Node.Nodes.Clear()
        Dim _Dirs() As String = Directory.GetDirectories(CStr(_Node.Tag))
        Array.Sort(_Dirs, StringComparer.Ordinal)
        For Each _Dir As String In _Dirs
            _Sub = _NewNode(Path.GetFileName(_Dir), _Dir)
            If _Sub IsNot Nothing Then _Node.Nodes.Add(_Sub)
        Next
    End Sub
End Class

'-----------------------------------------------------------------------------
'  [Name]        OzDirectoryChangedEventArgs
'  [Contents]    OzDirectoryChanged の引数
'-----------------------------------------------------------------------------
Public Class OzDirectoryChangedEventArgs
    Inherits EventArgs
End Class
