' Lists the files of one folder in a ListView, optionally walking its subfolders, filtered by the
' patterns typed in the text box, and exports the list to a CSV or plain text file. The scan
' folder comes from the first command-line argument at startup or from the directory tree's change
' event, and is held in _CurFold. Start clears the list and hands each file, directly and through
' the recursive _GetSubfolders, to _MkList, which decides inclusion, adds the row and updates the
' shared count and byte total. Every row has six columns (extension, name, folder, size, date,
' full path), and the double-click, sorting and export handlers read them by index.
Imports OzDirTV.OzDirTreeView

Public Class Form1
    ''' <summary>
    ''' Running total in bytes of the listed files; Start resets it and _MkList adds to it.
    ''' </summary>
    Dim _TtlSize As Single
    ''' <summary>
    ''' Number of rows added since the last Start.
    ''' </summary>
    Dim _Cnt As Single
    ''' <summary>
    ''' Folder to scan; Nothing until a command-line argument or a tree selection sets it, in which
    ''' case Start does nothing.
    ''' </summary>
    Dim _CurFold As String
    ''' <summary>
    ''' Filter entries from the last Start with a non-empty text box; they are kept between runs and
    ''' also give the export's default file name.
    ''' </summary>
    Dim _ExtList() As String
    ''' <summary>
    ''' Quote characters wrapped around each CSV field, chosen by the radio buttons at export time.
    ''' </summary>
    Private Const _SQ As String = "'"
    Private Const _DQ As String = """"

    '-----------------------------------------------------------------------------
    '  [Name]        Me_Load
    '  [Return]      無し
    '  [Contents]    起動時の処理
    '  [Date]        2006/05/08
    '-----------------------------------------------------------------------------
    Private Sub Me_Load(ByVal sender As Object, _
                        ByVal e As System.EventArgs) _
                        Handles Me.Load
        Dim _Msg As String
        _Msg = "PrideRio Ver " & System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString
        _Msg = _Msg.Substring(0, _Msg.Length - 2)
        Me.Text = _Msg

        ' A non-empty first argument becomes both the tree's selection and the scan folder, so
        ' Start can run at once.
        If My.Application.CommandLineArgs.Count > 0 Then
            If My.Application.CommandLineArgs.Item(0) <> "" Then
                _TV_Dir.OzSelectedDirectory = My.Application.CommandLineArgs.Item(0)
                _CurFold = My.Application.CommandLineArgs.Item(0)
                _StsMsg.Text = _CurFold
            End If
        End If

    End Sub
    '-----------------------------------------------------------------------------
    '  [Name]        _LV_ColumnClick
    '  [Return]      無し
    '  [Contents]    ListViewソートの処理
    '  [Date]        2006/05/08
    '-----------------------------------------------------------------------------
    Private Sub _LV_ColumnClick(ByVal sender As Object, _
                                ByVal e As System.Windows.Forms.ColumnClickEventArgs) _
                                Handles _LV.ColumnClick

        ' Assigning a sorter makes the ListView re-sort its items with a comparer built for the
        ' clicked column index.
        _LV.ListViewItemSorter = New ListViewItemComparer(e.Column)

    End Sub
    '-----------------------------------------------------------------------------
    '  [Name]        _LV_DoubleClick
    '  [Return]      無し
    '  [Contents]    ListViewダブルクリックの処理
    '  [Date]        2006/05/08
    '-----------------------------------------------------------------------------
    Private Sub _LV_DoubleClick(ByVal sender As Object, _
                                ByVal e As System.EventArgs) _
                                Handles _LV.DoubleClick
        Dim cWin As New System.Diagnostics.Process()
        ' The path is rebuilt from the folder column (2) and the name column (1), which gives the
        ' same path as the hidden full-path column.
        cWin.StartInfo.FileName = _LV.SelectedItems.Item(0).SubItems(2).Text & "\" & _
                                  _LV.SelectedItems.Item(0).SubItems(1).Text

        'ファイルを開く
        cWin.Start()
    End Sub
    '-----------------------------------------------------------------------------
    '  [Name]        _B_Str_Click
    '  [Return]      無し
    '  [Contents]    選択されたフォルダ内のファイル一覧を作成
    '  [Date]        2005/06/20
    '-----------------------------------------------------------------------------
    Private Sub _B_Str_Click(ByVal sender As Object, _
                             ByVal e As System.EventArgs) _
                             Handles _B_Str.Click

        Dim _File As String
        Dim _ColHd As ColumnHeader

        ' With no folder picked yet, or a path containing ".zip" in any case, it returns before the
        ' list is cleared, so the previous results stay on screen.
        If _CurFold Is Nothing OrElse _CurFold.ToLower.IndexOf(".zip") > -1 Then '20060518
            Return
        End If

        _StsMsg.Text = "開始"

        ' With an empty box the old _ExtList is left alone, because _MkList then accepts every
        ' file without reading it. "txt, .log" gives the entries "txt" and " .log", which _MkList
        ' trims.
        If Trim(_TB.Text) <> "" Then
            '引数の拡張子をｶﾝﾏで分離してString型配列へ　20060725
            _ExtList = Trim(_TB.Text).ToLower.Split(","c)
        End If

        Me._LV.Items.Clear() : _Cnt = 0 : _TtlSize = 0

        ' Files directly in the chosen folder are listed first, then the subfolders if the box is
        ' checked.
        For Each _File In System.IO.Directory.GetFiles(_CurFold)
            Call _MkList(_File)
        Next

        If _CkBx_Sub.Checked = True Then
            '引数で指定されたフォルダ内のサブフォルダも検索　20060723
            Call _GetSubfolders(_CurFold)
        End If

        For Each _ColHd In _LV.Columns
            ' A width of -2 tells the ListView to size each column automatically.
            _ColHd.Width = -2
        Next

        ' Units are picked by size and truncated with Int: 2,048 bytes shows "2 KB", and 1,536,000
        ' bytes is at least 1,048,576, so 1,536,000/1,048,576 = 1.46 gives "1 MB".
        If _TtlSize < 1024 Then
            _StsMsg.Text = "終了 " & _Cnt.ToString("#,##0") & _
                           " Files " & _TtlSize.ToString("#,##0") & _
                           " B"
        ElseIf _TtlSize < 1048576 Then
            _StsMsg.Text = "終了 " & _Cnt.ToString("#,##0") & _
                           " Files " & Int(_TtlSize / 1024).ToString("#,##0") & _
                           " KB"
        Else
            _StsMsg.Text = "終了 " & _Cnt.ToString("#,##0") & _
                           " Files " & Int(_TtlSize / 1024 / 1024).ToString("#,##0") & _
                           " MB"
        End If
    End Sub
    '-----------------------------------------------------------------------------
    '  [Name]        _B_End_Click
    '  [Return]      なし
    '  [Contents]    プログラムの終了
    '  [Date]        2006/05/08
    '-----------------------------------------------------------------------------
    Private Sub _B_End_Click(ByVal sender As Object, _
                             ByVal e As System.EventArgs) _
                             Handles _B_End.Click
        End
    End Sub
    '-----------------------------------------------------------------------------
    '  [Name]        _B_Wrt_Click
    '  [Return]      なし
    '  [Contents]    外部ファイルへ書き込み
    '  [Date]        2006/06/15
    '-----------------------------------------------------------------------------
    Private Sub _B_Wrt_Click(ByVal sender As Object, _
                             ByVal e As System.EventArgs) _
                             Handles _B_Wrt.Click

        Dim _CurRow As ListViewItem
        Dim _Encoding As System.Text.Encoding
        Dim _Dlm As String '20100529

        If Trim(_TB.Text) <> "" Then
            ' The suggested file name comes from the first filter entry of the last Start click.
            ' For example, "txt,log" gives "txt.csv". Before the first Start there is none.
            If _ExtList IsNot Nothing Then _SFD.FileName = _ExtList(0) & ".csv"
        End If

        ' The export quote is read when Write is clicked, so it can differ from run to run.
        If _RB_SQ.Checked = True Then '20100529
            _Dlm = _SQ
        Else
            _Dlm = _DQ
        End If

        ' On Cancel nothing is created or written.
        If _SFD.ShowDialog() = DialogResult.OK Then
            Dim _File As String
            Dim _FST As System.IO.StreamWriter
            Dim i As Integer
            _File = _SFD.FileName
            ' Code page 932 is Shift-JIS and 65001 is UTF-8.
            If _RB_SJis.Checked = True Then
                _Encoding = System.Text.Encoding.GetEncoding(932)
            Else
                _Encoding = System.Text.Encoding.GetEncoding(65001)
            End If
            ' False means an existing file is overwritten, not appended to.
            _FST = New System.IO.StreamWriter(_File, False, _Encoding)

            ' In full-path mode each line is just the path from column 5, with no header and no
            ' quotes.
            If _ChkB_Full.Checked = False Then
                _FST.WriteLine("Ext,FileName,Path,FullPath,Size,DateTime")
            End If

            ' Rows are written in their current display order, so a column sort carries into the
            ' file.
            For i = 0 To _LV.Items.Count - 1
                _CurRow = _LV.Items(i)
                If _ChkB_Full.Checked = True Then
                    _FST.WriteLine(_CurRow.SubItems(5).Text)
                Else
                    ' The CSV order puts FullPath fourth, ahead of Size, which differs from the
                    ' list columns. Commas are removed from Size, so "1,234" is written as 1234.
                    ' The quote inside a value is doubled, so with ' the name it's is written as 'it''s'.
                    _FST.WriteLine(_Dlm & _CurRow.SubItems(0).Text.Replace(_Dlm, _Dlm & _Dlm) & _Dlm & "," & _
                                   _Dlm & _CurRow.SubItems(1).Text.Replace(_Dlm, _Dlm & _Dlm) & _Dlm & "," & _
                                   _Dlm & _CurRow.SubItems(2).Text.Replace(_Dlm, _Dlm & _Dlm) & _Dlm & "," & _
                                   _Dlm & _CurRow.SubItems(5).Text.Replace(_Dlm, _Dlm & _Dlm) & _Dlm & "," & _
                                   _Dlm & _CurRow.SubItems(3).Text.Replace(",", "") & _Dlm & "," & _
                                   _Dlm & _CurRow.SubItems(4).Text & _Dlm) '20060701
                End If                                                     '20100529
            Next

            _FST.Close()
        End If
    End Sub
    '-----------------------------------------------------------------------------
    '  [Name]        _TV_Dir_OzDirectoryChanged
    '  [Arguments]   (in   )  sender          
    '  (in   )  e             
    '  [Return]      なし
    '  [Contents]    Dir選択されたフォルダの名前をセット
    '  [Date]        2006/05/08
    '-----------------------------------------------------------------------------

    Private Sub _TV_Dir_OzDirectoryChanged(ByVal sender As System.Object, _
                                           ByVal e As OzDirTV.OzDirectoryChangedEventArgs) _
                                           Handles _TV_Dir.OzDirectoryChanged
        ' Only the folder is recorded here; the scan waits for Start.
        _CurFold = _TV_Dir.OzSelectedDirectory
        _StsMsg.Text = _CurFold
    End Sub
    '-----------------------------------------------------------------------------
    '  [Name]        _GetSubfolders
    '  [Arguments]   (in   )  _Folder       
    '  [Return]      なし
    '  [Contents]    選択されたフォルダ内のサブフォルダを再帰処理
    '  [Date]        2006/ /08
    '-----------------------------------------------------------------------------
    Sub _GetSubfolders(ByVal _Folder As String)
        Dim _SubFolder As String
        Dim _File As String
        ' The walk is depth-first: each subfolder's files are listed, then its own subfolders,
        ' before the next sibling.
        For Each _SubFolder In System.IO.Directory.GetDirectories(_Folder)
            ' The status shows the parent folder, and Refresh repaints the status strip because
            ' the scan runs on the UI thread without yielding.
            _StsMsg.Text = _Folder
            _Sts.Refresh()
            ' If a nested GetDirectories call is refused, the exception is caught here, so the
            ' files of that subfolder already added stay in the list.
            Try
                For Each _File In System.IO.Directory.GetFiles(_SubFolder)
                    _MkList(_File)
                Next
                _GetSubfolders(_SubFolder) 'さらにサブフォルダを再帰処理
            Catch ex As UnauthorizedAccessException
                ' A folder that can't be read is skipped, and the walk goes on.
            End Try
        Next
    End Sub
    '-----------------------------------------------------------------------------
    '  [Name]        _MkList
    '  [Arguments]   (in   )  _File         対象となるファイル名
    '  [Return]      なし
    '  [Contents]    選択されたフォルダ内のファイル一覧を作成
    '  [Date]        2006/06/08
    '-----------------------------------------------------------------------------
    Public Sub _MkList(ByVal _File As String)
        Dim _Ex As String
        Dim i As Integer
        Dim _Flg As Boolean = False

        ' An empty name or a file that no longer exists adds nothing.
        If _File <> "" Then
            If Not System.IO.File.Exists(_File) Then
                Return
            End If

            ' A file with no extension keeps "" here. It is listed only when the filter box is
            ' empty, since the filter branch needs an extension.
            _Ex = "" '20100529
            If Trim(_TB.Text) = "" Then
                If System.IO.Path.GetExtension(_File) <> "" Then '20060806拡張子なしを追加 ''20090621
                    ' Substring(1) removes the dot, so "Report.TXT" gives "txt".
                    _Ex = System.IO.Path.GetExtension(_File).ToLower.Substring(1)
                End If
                _Flg = True
            Else
                If System.IO.Path.GetExtension(_File) <> "" Then '20060806拡張子なしを追加 ''20090621
                    Dim _CurBase As String   '20060820
                    Dim _1Ex As String       '20060820
                    Dim _BaseNm As String    '20060820
                    ' Lowercased base name, compared with the part of an entry before its first
                    ' dot.
                    _CurBase = System.IO.Path.GetFileNameWithoutExtension(_File).ToLower '20060820
                    _Ex = System.IO.Path.GetExtension(_File).ToLower.Substring(1)
                    ' Entries are tried in order and combined as OR; the first match ends the
                    ' loop.
                    For i = 0 To Me._ExtList.Length - 1
                        _BaseNm = ""    '20060820
                        _1Ex = Trim(_ExtList(i)).ToLower
                        ' ".txt" becomes "txt". "data.csv" splits at the first dot into base
                        ' "data" and extension "csv", and "a.b.c" splits into base "a" and
                        ' extension "b.c".
                        If _1Ex.IndexOf(".") = 0 Then
                            _1Ex = _1Ex.Substring(1)
                        ElseIf _1Ex.IndexOf(".") > 0 Then          '2006/08/20
                            _BaseNm = _1Ex.Substring(0, _1Ex.IndexOf(".")) '2006/08/20
                            _1Ex = _1Ex.Substring(_1Ex.IndexOf(".") + 1)   '2006/08/20
                        End If
                        ' A leading "!" accepts any extension except the one named, and any base
                        ' name is ignored, so "x.!bak" lists every non-bak file.
                        If _1Ex.StartsWith("!") Then  '20090621
                            If _1Ex.Substring(1) <> _Ex Then
                                _Flg = True
                            End If
                        ElseIf (_1Ex.IndexOf("?") > -1) Or (_1Ex.IndexOf("*") > -1) Then
                            If _Ex Like _1Ex Then
                                If _BaseNm <> "" Then '20060820
                                    ' A base with a wildcard is matched with Like, otherwise it
                                    ' must be equal. "data*.csv" accepts "Data2024.CSV".
                                    If (_BaseNm.IndexOf("?") > -1) Or (_BaseNm.IndexOf("*") > -1) Then
                                        If _CurBase Like _BaseNm Then '20060820
                                            _Flg = True
                                        End If
                                    ElseIf _BaseNm = _CurBase Then    '20060820
                                        _Flg = True
                                    End If
                                Else
                                    _Flg = True
                                End If
                            End If
                        ElseIf _Ex = _1Ex Then '20090621
                            If _BaseNm <> "" Then '20060820
                                If (_BaseNm.IndexOf("?") > -1) Or (_BaseNm.IndexOf("*") > -1) Then
                                    If _CurBase Like _BaseNm Then
                                        _Flg = True
                                    End If
                                ElseIf _BaseNm = _CurBase Then    '20060820
                                    _Flg = True
                                End If
                            Else
                                _Flg = True
                            End If
                        End If
                        If _Flg = True Then Exit For
                    Next
                End If
            End If
            ' The column order is what the other handlers rely on: the double-click reads 1 and 2,
            ' and the export reads 0 to 5 with the full path at 5. The size text carries group
            ' separators, which the export strips.
            If _Flg = True Then
                _Cnt += 1
                _LV.Items.Add(New ListViewItem( _
                           New String() {_Ex, _
                           System.IO.Path.GetFileName(_File), _
                           System.IO.Path.GetDirectoryName(_File), _
                           FileLen(_File).ToString("#,##0"), _
                           FileDateTime(_File).ToString("yyyy/MM/dd HH:mm:ss"), _
                           _File})) '20060701 FullPase追加
                ' The file length is read again here to add the bytes to the total shown by Start.
                _TtlSize += FileLen(_File)
            End If
        End If
    End Sub

End Class
