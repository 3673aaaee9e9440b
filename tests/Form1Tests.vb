Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'-----------------------------------------------------------------------------
'  [Name]        Form1Tests
'  [Contents]    Form1 のジョブのテスト。テスト毎にフォルダを作り、
'                Form1 を開いてツリーでそのフォルダを選ぶ
'-----------------------------------------------------------------------------
Public Class Form1Tests
    Implements IDisposable

    Dim _Top As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Dim _Form As New PrideRio.Form1

    Public Sub New()
        ' Sizes 3 to 9 and 2000 give 2042 bytes over eight files, two of them in sub. Through _Put
        ' the larger file is also the older one, so report.csv is the oldest and a.txt the newest.
        _Put("a.txt", 3) : _Put("日本.txt", 4) : _Put("c.log", 5) : _Put("report.csv", 2000)
        _Put("rep1.cpp", 6) : _Put("noext", 7) : _Put("sub/d.txt", 8) : _Put("sub/e.cfg", 9)
        ' A folder with a zip name but no files in it, picked at the end of
        ' Start_ListsByFilterAndSubDir.
        Directory.CreateDirectory(Path.Combine(_Top, "arch.zip"))
        _Form.Show()
        ' Set after Show. Through the stub this expands the tree from the root down to _Top and
        ' selects that node, which raises OzDirectoryChanged for the form.
        _Form._TV_Dir.OzSelectedDirectory = _Top
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _Form.Dispose()
        ' Lets the window go from the display, so that the End test finds only the program's.
        Application.DoEvents()
        ' Recursive, so the random folder goes with everything the tests wrote into it.
        Directory.Delete(_Top, True)
    End Sub

    ' A file of _Size bytes, the larger the older.
    Private Sub _Put(ByVal _Name As String, ByVal _Size As Integer)
        Dim _File As String = Path.Combine(_Top, _Name)
        Directory.CreateDirectory(Path.GetDirectoryName(_File))
        File.WriteAllBytes(_File, New Byte(_Size - 1) {})
        ' Dated back _Size days from a fixed day: size 3 is three days before it and size 2000 is
        ' 2000 days before. So sorting by date puts the sizes in descending order.
        File.SetLastWriteTime(_File, New DateTime(2020, 1, 1).AddDays(-_Size))
    End Sub

    ' The texts of one column, top to bottom.
    Private Function _Col(ByVal _Index As Integer) As String
        ' Joined with single spaces, which _List splits again, so this holds only for names
        ' without spaces, as all names here are.
        Return String.Join(" ", _Form._LV.Items.Cast(Of ListViewItem).Select(Function(r) r.SubItems(_Index).Text))
    End Function

    ' Start with a filter: the listed file names in ordinal order.
    Private Function _List(ByVal _Filter As String) As String
        _Form._TB.Text = _Filter
        _Form._B_Str.PerformClick()
        ' Sorted so the assertions don't rest on the listing order. Ordinal order puts 日本.txt
        ' last, since its code points are above ASCII.
        Return String.Join(" ", _Col(1).Split(" "c).OrderBy(Function(n) n, StringComparer.Ordinal))
    End Function

    ' Sets the file-system user of this thread alone, which the form's handlers run on.
    <DllImport("libc")>
    Private Shared Function setfsuid(ByVal _Uid As Integer) As Integer
    End Function

    Private Sub _Raise(ByVal _Ctl As Control, ByVal _On As String, ByVal _Args As EventArgs)
        ' Calls the protected On... method by reflection to raise the event directly. GetMethod is
        ' given the name alone, so a name with several overloads throws AmbiguousMatchException.
        _Ctl.GetType().GetMethod(_On, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(_Ctl, {_Args})
    End Sub

    <Fact>
    Public Sub Start_OpensTitledWindowWithTreeAtRoot()
        Assert.Equal("PrideRio Ver 1.0.0", _Form.Text)
        ' On Linux the path root of _Top is "/", which is the node the stub builds where there are
        ' no drive letters.
        Assert.Equal(Path.GetPathRoot(_Top), _Form._TV_Dir.Nodes(0).Tag)
    End Sub

    <Fact>
    Public Sub Start_WithFolderArgument_SelectsAndListsIt()
        ' This uses the program's own default Form1, started with _Top as its command-line
        ' argument. Run blocks until that form closes, so the timer checks it from inside the
        ' message loop after 200 ms and then closes it to let Run return.
        Dim _App = PrideRio.My.MyProject.Application
        Dim _Timer As New Timer With {.Interval = 200}
        Dim _Seen As String = ""
        AddHandler _Timer.Tick, Sub()
                                    Dim _Main As PrideRio.Form1 = PrideRio.My.MyProject.Forms.Form1
                                    _Timer.Stop()
                                    _Seen = _Main._TV_Dir.OzSelectedDirectory & "|" & _Main._StsMsg.Text
                                    _Main._B_Str.PerformClick()
                                    _Seen &= "|" & _Main._LV.Items.Count
                                    _Main.Close()
                                End Sub
        _Timer.Start()
        _App.Run({_Top})
        ' Expects the tree and the status both to show _Top, with all eight files listed and none
        ' added by arch.zip.
        Assert.Equal(_Top & "|" & _Top & "|8", _Seen)
    End Sub

    <Fact>
    Public Sub PickInTree_ShowsAndListsTheFolder()
        Dim _Node As TreeNode = _Form._TV_Dir.SelectedNode
        ' Expanding fills the children through OnBeforeExpand. Setting SelectedNode then goes
        ' through OnAfterSelect and OzDirectoryChanged to the form.
        _Node.Expand()
        _Form._TV_Dir.SelectedNode = _Node.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "sub")
        Assert.Equal(Path.Combine(_Top, "sub"), _Form._StsMsg.Text)
        Assert.Equal("d.txt e.cfg", _List(""))
    End Sub

    <Fact>
    Public Sub Start_ListsByFilterAndSubDir()
        Assert.Equal("a.txt c.log d.txt e.cfg noext rep1.cpp report.csv 日本.txt", _List(""))
        ' The 2042 bytes show as 1 KB, while the 15 bytes of the three txt files below stay in B.
        Assert.Equal("終了 8 Files 1 KB", _Form._StsMsg.Text)
        ' A filter without a dot or wildcard matches the extension, with or without a leading dot
        ' and regardless of case, as "LOG" shows. Commas join several filters.
        Assert.Equal("a.txt d.txt 日本.txt", _List("txt"))
        Assert.Equal("終了 3 Files 15 B", _Form._StsMsg.Text)
        Assert.Equal("a.txt d.txt 日本.txt", _List(".txt"))
        Assert.Equal("a.txt c.log d.txt 日本.txt", _List("LOG, .txt"))
        ' "!" excludes, and noext is left out too, so a file without an extension doesn't match
        ' the negated filter.
        Assert.Equal("c.log e.cfg rep1.cpp report.csv", _List("!txt"))
        Assert.Equal("a.txt d.txt 日本.txt", _List("t?t"))
        ' A wildcard without a dot also applies to the extension: c.log starts with c but isn't
        ' listed. With a dot, as in rep*.c*, the pattern is matched against the whole name.
        Assert.Equal("e.cfg rep1.cpp report.csv", _List("c*"))
        Assert.Equal("rep1.cpp report.csv", _List("rep*.c*"))
        ' A subfolder that can't be read is skipped. Root reads every folder, so the listing runs
        ' as the user nobody.
        _Put("locked/f.txt", 1)
        ' With mode 000 only root can read locked, so the thread switches to uid 65534. It then
        ' expects the same eight files, without locked/f.txt.
        Process.Start("chmod", "000 " & Path.Combine(_Top, "locked")).WaitForExit()
        setfsuid(65534)
        Try
            Assert.Equal("a.txt c.log d.txt e.cfg noext rep1.cpp report.csv 日本.txt", _List(""))
        Finally
            ' In Finally, so root and the folder's mode are back even when the assertion fails,
            ' before Dispose deletes the tree.
            setfsuid(0)
            Process.Start("chmod", "700 " & Path.Combine(_Top, "locked")).WaitForExit()
        End Try
        _Form._CkBx_Sub.Checked = False
        Assert.Equal("a.txt c.log noext rep1.cpp report.csv 日本.txt", _List(""))
        ' Picking arch.zip must still give the six top-level names of _Top.
        _Form._TV_Dir.OzSelectedDirectory = Path.Combine(_Top, "arch.zip")
        Assert.Equal("a.txt c.log noext rep1.cpp report.csv 日本.txt", _List(""))
        ' Start before a folder is picked lists nothing.
        Using _New As New PrideRio.Form1
            ' PerformClick does nothing on a form that was never shown, since its button can't be
            ' selected, so OnClick is called directly.
            _Raise(_New._B_Str, "OnClick", EventArgs.Empty)
            Assert.Equal(0, _New._LV.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ColumnClick_SortsAscendingByThatColumn()
        _List("")
        _Raise(_Form._LV, "OnColumnClick", New ColumnClickEventArgs(1))
        Assert.Equal("a.txt c.log d.txt e.cfg noext rep1.cpp report.csv 日本.txt", _Col(1))
        ' Sizes sort as text with the comparer, so "2,000" comes first.
        _Raise(_Form._LV, "OnColumnClick", New ColumnClickEventArgs(3))
        Assert.Equal("2,000 3 4 5 6 7 8 9", _Col(3))
        ' Sorting by the date column gives oldest first: "2,000" still leads, then the rest from 9
        ' down to 3.
        _Raise(_Form._LV, "OnColumnClick", New ColumnClickEventArgs(4))
        Assert.Equal("2,000 9 8 7 6 5 4 3", _Col(3))
    End Sub

    <Fact>
    Public Sub DoubleClick_StartsTheFile()
        Dim _Script As String = Path.Combine(_Top, "run.sh")
        ' $0 is the script's own path, so a run leaves run.sh.started beside it.
        File.WriteAllText(_Script, "#!/bin/sh" & vbLf & "touch ""$0.started""" & vbLf)
        Process.Start("chmod", "+x " & _Script).WaitForExit()
        ' Only run.sh ends in sh, so it is item 0.
        _List("sh")
        _Form._LV.Items(0).Selected = True
        _Raise(_Form._LV, "OnDoubleClick", EventArgs.Empty)
        Dim _Wait As Integer = 0
        ' Waits up to about ten seconds, as 101 waits of 100 ms.
        Do Until File.Exists(_Script & ".started") OrElse _Wait > 100
            Threading.Thread.Sleep(100) : _Wait += 1
        Loop
        Assert.True(File.Exists(_Script & ".started"))
    End Sub

    ' Write through the save dialog as _Out/out.csv; the dialog must suggest _Suggest.
    Private Function _Write(ByVal _Out As String, ByVal _Enc As Text.Encoding, _
                            Optional ByVal _Suggest As String = "txt.csv") As String()
        Dim _Timer As New Timer With {.Interval = 200}
        Dim _Name As String = ""
        AddHandler _Timer.Tick, Sub()
                                    ' The save dialog is modal inside the click, so the timer
                                    ' handles it. The last open form is the dialog, and its
                                    ' focused control holds the suggested name, which is replaced
                                    ' with the target path before accepting.
                                    Dim _Dlg As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                                    _Timer.Stop()
                                    _Name = _Dlg.ActiveControl.Text
                                    _Dlg.ActiveControl.Text = Path.Combine(_Out, "out.csv")
                                    _Dlg.AcceptButton.PerformClick()
                                End Sub
        Directory.CreateDirectory(_Out)
        _Timer.Start()
        _Form._B_Wrt.PerformClick()
        Assert.Equal(_Suggest, _Name)
        ' Sorted ordinally, so the header, starting with E, comes after rows that start with a
        ' quote char, " or '.
        Return File.ReadAllLines(Path.Combine(_Out, "out.csv"), _Enc).OrderBy(Function(l) l, StringComparer.Ordinal).ToArray()
    End Function

    Private Function _Row(ByVal _Name As String, ByVal _Q As String) As String
        Dim _File As String = Path.Combine(_Top, _Name)
        ' Each field is wrapped in _Q, with _Q doubled inside: it's.txt under single quotes
        ' becomes 'it''s.txt'. The size is raw bytes, not the list's "2,000" form.
        Return String.Join(",", {"txt", Path.GetFileName(_File), Path.GetDirectoryName(_File), _File, _
                                 New FileInfo(_File).Length.ToString, _
                                 File.GetLastWriteTime(_File).ToString("yyyy/MM/dd HH:mm:ss")}.Select(Function(v) _Q & v.Replace(_Q, _Q & _Q) & _Q))
    End Function

    <Fact>
    Public Sub Write_SavesTheListAsCsv()
        Dim _SJis As Text.Encoding = Text.Encoding.GetEncoding(932)
        _Form._TB.Text = "txt"
        ' The filter is typed but never run, giving a header only and no suggested name. So the
        ' suggestion follows the last listing, not the text box.
        Assert.Equal({"Ext,FileName,Path,FullPath,Size,DateTime"}, _Write(Path.Combine(_Top, "o0"), _SJis, ""))
        _Put("it's.txt", 1)
        _List("txt")
        Assert.Equal({_Row("a.txt", """"), _Row("sub/d.txt", """"), _Row("it's.txt", """"), _Row("日本.txt", """"), _
                      "Ext,FileName,Path,FullPath,Size,DateTime"}, _Write(Path.Combine(_Top, "o1"), _SJis))
        _Form._RB_SQ.Checked = True
        _Form._RB_Uni.Checked = True
        Assert.Equal({_Row("a.txt", "'"), _Row("sub/d.txt", "'"), _Row("it's.txt", "'"), _Row("日本.txt", "'"), _
                      "Ext,FileName,Path,FullPath,Size,DateTime"}, _Write(Path.Combine(_Top, "o2"), Text.Encoding.UTF8))
        _Form._RB_SJis.Checked = True
        _Form._ChkB_Full.Checked = True
        ' Full-path mode writes bare paths, with neither a header nor quotes.
        Assert.Equal({Path.Combine(_Top, "a.txt"), Path.Combine(_Top, "it's.txt"), Path.Combine(_Top, "sub/d.txt"), Path.Combine(_Top, "日本.txt")}, _
                     _Write(Path.Combine(_Top, "o3"), _SJis))
    End Sub

End Class

'-----------------------------------------------------------------------------
'  [Name]        EndTests
'  [Contents]    終了のテスト。プログラムを別プロセスで起動する
'-----------------------------------------------------------------------------
Public Class EndTests
    <Fact>
    Public Sub End_EscEndsTheProgram()
        ' Run as a separate process, since Esc ends the whole program and would end the test host
        ' with it.
        Dim _Prog As Process = Process.Start("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PrideRio.exe") & """")
        ' Esc is sent once a second until the window, once up, takes it.
        Dim _Tries As Integer = 0
        ' Up to 20 tries about a second apart, stopping as soon as the program exits.
        Do Until _Prog.WaitForExit(1000) OrElse _Tries = 20
            Process.Start("xdotool", "search --onlyvisible --name ""^PrideRio Ver"" windowfocus key Escape").WaitForExit()
            _Tries += 1
        Loop
        Assert.True(_Prog.HasExited)
        Assert.Equal(0, _Prog.ExitCode)
    End Sub
End Class
