''' <summary>What a user does in the window, one short test each.</summary>
Public Class WindowTests
    Inherits Harness

    ''' <summary>
    ''' The first Start finds no plcCfg.xml and writes the defaults. The second Start must take
    ''' runData from the file rather than from the defaults.
    ''' </summary>
    <Fact>
    Public Sub StartWritesDefaultsAndLaterStartsReadThem()
        Start()
        Assert.Equal("PlaylistCollator 1.8", F.Text)
        Assert.Equal("列表为空，拖拽文件或文件夹到列表中.", F.tSmSG.Text)
        Assert.Contains("<fT>*.mp3;*.wav;*.m4a</fT>", File.ReadAllText(Cfg))
        Assert.True(runData.clrR)
        F.Close()
        ' Editing the file between starts shows that it is read: the defaults would set clrR back
        ' to True.
        File.WriteAllText(Cfg, File.ReadAllText(Cfg).Replace("<clrR>True", "<clrR>False"))
        Start()
        Assert.False(runData.clrR)
        Assert.Equal("*.mp3;*.wav;*.m4a", runData.fT)
    End Sub

    ''' <summary>
    ''' One dropped folder must list its own files before its subfolders' files, leave out
    ''' notes.txt, and pass over the unreadable folder without failing.
    ''' </summary>
    <Fact>
    Public Sub DropAddsFilesRecursivelyOwnFilesFirst()
        Dim deep = Mp3("a/sub/deep.mp3")
        Dim top = Mp3("a/top.mp3")
        File.WriteAllText(Music & "/a/notes.txt", "")
        Directory.CreateDirectory(Music & "/a/locked")
        ' Mode 0 leaves the folder unreadable to every user but root.
        Mono.Unix.Native.Syscall.chmod(Music & "/a/locked", 0)
        Start()
        ' Root reads every folder, so the drop runs as nobody and the locked folder is skipped.
        Mono.Unix.Native.Syscall.seteuid(65534)
        Try
            Drop(Music & "/a")
        Finally
            Mono.Unix.Native.Syscall.seteuid(0)
        End Try
        Assert.Equal({"top.mp3", "deep.mp3"}, Names())
        ' Column 8 holds the full path of the file that the row stands for.
        Assert.Equal(deep, F.ListView1.Items(1).SubItems(8).Text)
        Assert.Equal("添加完成，共添加了2个项目", F.tSmSG.Text)
    End Sub

    ''' <summary>
    ''' tC picks the tag that fills the cells. For a file with both tags, modes 0 and 2 give the v2
    ''' title and year and mode 1 gives the v1 ones. Every mode uses the only tag a file has, and a
    ''' tagless file keeps its name and an empty title.
    ''' </summary>
    <Fact>
    Public Sub TagReaderFollowsTC()
        Mp3("both.mp3", "v2 title", "v1 title")
        Mp3("v2.mp3", "only v2")
        Mp3("v1.mp3", v1:="only v1")
        Mp3("none.mp3")
        Start()
        For Each c In {New With {.tC = 0, .both = "v2 title", .year = "2001"},
                       New With {.tC = 1, .both = "v1 title", .year = "1999"},
                       New With {.tC = 2, .both = "v2 title", .year = "2001"}}
            F.ListView1.Items.Clear()
            runData.tC = c.tC
            Drop(Music & "/both.mp3", Music & "/v2.mp3", Music & "/none.mp3", Music & "/v1.mp3")
            Dim cells = F.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()).ToArray()
            ' Column 1 is the title and column 4 the year. 2001 comes from the TYER frame that Mp3
            ' writes, and 1999 from the v1 year field.
            Assert.Equal({c.both, c.year}, {cells(0)(1), cells(0)(4)})
            Assert.Equal({"only v2", "only v1"}, {cells(1)(1), cells(3)(1)})
            ' Rows follow drop order, so the tagless file is row 2.
            Assert.Equal({"none.mp3", "", Music & "/none.mp3"}, {cells(2)(0), cells(2)(1), cells(2)(8)})
        Next
    End Sub

    ''' <summary>
    ''' In folder mode a dropped folder becomes one row named after it. With fDM on, MSSONY is left
    ''' out even though this test sets no fD, so the exclusion rests on the fD value that Start put
    ''' in runData.
    ''' </summary>
    <Fact>
    Public Sub FolderModeListsFoldersButSkipsNamedOnes()
        Mp3("keep/x.mp3")
        Mp3("MSSONY/y.mp3")
        Start()
        runData.foD = True
        runData.fDM = True
        Drop(Music & "/keep", Music & "/MSSONY")
        Assert.Equal({"keep"}, Names())
        Assert.Equal(Music & "/keep", F.ListView1.Items(0).SubItems(8).Text)
    End Sub

    ''' <summary>
    ''' Selects the picked rows and drops them on the target row, at a point 5 pixels in from its
    ''' left edge and halfway down, given in screen coordinates as DragEventArgs carries them.
    ''' </summary>
    Private Sub DragOnto(ByVal target As Integer, ByVal ParamArray picked() As Integer)
        F.ListView1.SelectedItems.Clear()
        For Each i In picked : F.ListView1.Items(i).Selected = True : Next
        Dim r = F.ListView1.Items(target).Bounds
        Dim p = F.ListView1.PointToScreen(New Point(r.X + 5, r.Y + r.Height \ 2))
        ' The data is the selected items collection, not the FileDrop path list that Drop sends.
        Run("ListView1_DragDrop", New DragEventArgs(New DataObject(F.ListView1.SelectedItems), 0, p.X, p.Y, DragDropEffects.Move, DragDropEffects.Move))
    End Sub

    <Fact>
    Public Sub DragReordersSelectedItems()
        For Each n In "abcde" : Mp3(n & ".mp3") : Next
        Start()
        Drop("abcde".Select(Function(n) Music & "/" & n & ".mp3").ToArray())
        ' Moving a (row 0) onto row 3: a is taken out, leaving b c d e, then put at index 3,
        ' giving b c d a e.
        DragOnto(3, 0)
        Assert.Equal({"b", "c", "d", "a", "e"}, Names().Select(Function(n) n(0).ToString()))
        ' Rows 3 and 4 (a and e) dropped on row 0 (b) go before it in their own order.
        DragOnto(0, 3, 4)
        Assert.Equal({"a", "e", "b", "c", "d"}, Names().Select(Function(n) n(0).ToString()))
    End Sub

    ''' <summary>
    ''' Accepting the prompt removes both selected rows. With delR off, the Delete key removes the
    ''' selection with no dialog.
    ''' </summary>
    <Fact>
    Public Sub DeleteAsksThenRemovesSelected()
        Start()
        Drop(Mp3("a.mp3"), Mp3("b.mp3"), Mp3("c.mp3"))
        F.ListView1.Items(0).Selected = True
        F.ListView1.Items(1).Selected = True
        Answer()
        Run("tbDel_Click")
        Assert.Equal("删除提示", Dialog)
        Assert.Equal({"c.mp3"}, Names())
        runData.delR = False
        F.ListView1.Items(0).Selected = True
        Run("ListView1_KeyDown", New KeyEventArgs(Keys.Delete))
        Assert.Empty(Names())
    End Sub

    <Fact>
    Public Sub ClearAsksFirst()
        Mp3("a.mp3")
        Start()
        Drop(Music)
        ' Closing the prompt unaccepted must leave the list as it is. The accepted toolbar clear
        ' then empties the list and disables tbRun.
        Answer(False)
        Run("rcClr_Click")
        Assert.Equal("清空提示", Dialog)
        Assert.Single(Names())
        Answer()
        Run("tbClr_Click")
        Assert.Empty(Names())
        Assert.False(F.tbRun.Enabled)
    End Sub

    <Fact>
    Public Sub CtrlASelectsAll()
        For Each n In "abc" : Mp3(n & ".mp3") : Next
        Start()
        Drop(Music)
        ' Ctrl+A reaches the KeyDown handler and selects every row.
        Run("ListView1_KeyDown", New KeyEventArgs(Keys.Control Or Keys.A))
        Assert.Equal(3, F.ListView1.SelectedItems.Count)
    End Sub

    ''' <summary>
    ''' A list saved off the program's drive brings an error box. On the drive, the list file and aP
    ''' store paths relative to the drive root.
    ''' </summary>
    <Fact>
    Public Sub SaveWritesDriveRelativeListAndRefusesOtherDrives()
        Dim a = Mp3("a.mp3")
        Start()
        Drop(a)
        F.SaveFileDialog1.FileName = Path.GetTempPath() & "x.plcList"
        ' act queues the answer for the error box that the accepted save dialog leads to.
        Answer(act:=Sub(d) Answer())
        Run("sList_Click")
        Assert.Equal("错误", Dialog)
        F.SaveFileDialog1.FileName = Music & "/l.plcList"
        Answer()
        Run("ssList_Click")
        ' num_0 holds the first row's path with Drive stripped.
        Assert.Contains("<num_0>plcTest/a.mp3</num_0>", File.ReadAllText(Music & "/l.plcList"))
        Assert.Contains("<aP>plcTest/l.plcList</aP>", File.ReadAllText(Cfg))
    End Sub

    ''' <summary>
    ''' Opening the saved list restores the saved order b, a. Afterwards the fT change made only in
    ''' memory is gone.
    ''' </summary>
    <Fact>
    Public Sub OpenListReplacesTheListInSavedOrder()
        Mp3("a.mp3") : Mp3("b.mp3")
        Start()
        Drop(Music & "/b.mp3", Music & "/a.mp3")
        F.SaveFileDialog1.FileName = Music & "/l.plcList"
        Answer()
        Run("sList_Click")
        runData.fT = "*.wav"
        ' The open dialog's caption is checked, its file name is set, and one more answer is
        ' queued for a dialog that opening leads to.
        Answer(act:=Sub(d)
                        Assert.Equal("打开列表", d.Text)
                        F.OpenFileDialog2.FileName = Music & "/l.plcList"
                        Answer()
                    End Sub)
        Run("oList_Click")
        ' Waits for any worker that the open started before the rows are read.
        Idle()
        Assert.Equal({"b.mp3", "a.mp3"}, Names())
        Assert.Equal("*.mp3;*.wav;*.m4a", runData.fT)
    End Sub

    ''' <summary>
    ''' The aP written by the save makes the next Start load that list again.
    ''' </summary>
    <Fact>
    Public Sub StartReopensTheLastSavedList()
        Mp3("a.mp3")
        Start()
        Drop(Music & "/a.mp3")
        F.SaveFileDialog1.FileName = Music & "/l.plcList"
        Answer()
        Run("sList_Click")
        F.Close()
        Start()
        Assert.Equal({"a.mp3"}, Names())
    End Sub

    ''' <summary>
    ''' The inode change time in nanoseconds. A move out and back changes it, so these times give
    ''' the order in which the files were moved.
    ''' </summary>
    Private Shared Function Changed(ByVal p As String) As Long
        Dim st As Mono.Unix.Native.Stat
        Mono.Unix.Native.Syscall.stat(p, st)
        Return st.st_ctime * 1000000000L + st.st_ctime_nsec
    End Function

    ''' <summary>
    ''' Collating must move each item out to _TEMP and back in list order c, a, b, leaving no _TEMP.
    ''' A second run with a.mp3 deleted must stop with an error and enable tbRun again.
    ''' </summary>
    <Fact>
    Public Sub CollateMovesEachItemOutAndBackInListOrder()
        Dim files = {Mp3("c.mp3"), Mp3("a.mp3"), Mp3("b.mp3")}
        Start()
        Drop(files)
        Run("tbrCr_Click")
        Idle()
        Assert.Equal("任务完成，共整理了3个项目。", F.tSmSG.Text)
        Dim times = files.Select(AddressOf Changed).ToArray()
        ' files holds c, a, b, which is the list order, so their times must rise.
        Assert.True(times(0) < times(1) AndAlso times(1) < times(2), "moved out of list order")
        Assert.False(Directory.Exists(Application.StartupPath & "\_TEMP\"))
        File.Delete(files(1))
        Run("tbrCr_Click")
        Idle()
        ' Only c.mp3, listed before the deleted file, was collated.
        Assert.StartsWith("整理出错，已整理了1个项目：", F.tSmSG.Text)
        Assert.True(F.tbRun.Enabled)
    End Sub

    ''' <summary>
    ''' 300 items keep the worker busy long enough for tbStop to come mid-run.
    ''' </summary>
    <Fact>
    Public Sub StopEndsARunningCollate()
        Start()
        Drop(Enumerable.Range(0, 300).Select(Function(i) Mp3(i & ".mp3")).ToArray())
        Run("tbrCr_Click")
        Run("tbStop_Click")
        Idle()
        Assert.NotEqual("任务完成，共整理了300个项目。", F.tSmSG.Text)
        Assert.True(F.tbRun.Enabled)
        ' All 300 files are back in place, and none is left in _TEMP.
        Assert.Equal(300, Directory.GetFiles(Music).Length)
        Assert.False(Directory.Exists(Application.StartupPath & "\_TEMP\"))
    End Sub

    <Fact>
    Public Sub TranscodeIsNotSupportedYet()
        Start()
        Answer()
        Run("tbrCD_Click")
        Assert.Equal("很遗憾...", Dialog)
    End Sub

    ''' <summary>
    ''' The dialog shows runData, and OK saves to plcCfg.xml; with fT narrowed to *.wav, the folder
    ''' drop lists only b.wav. Once the list has rows GroupBox6 is locked, and closing without OK
    ''' leaves clrR as it was.
    ''' </summary>
    <Fact>
    Public Sub SettingsShowSaveAndLockWhileListHasItems()
        Mp3("a.mp3")
        ' An empty b.wav is enough, since listing it goes by its name.
        File.WriteAllText(Music & "/b.wav", "")
        Start()
        Answer(act:=Sub(d)
                        Dim s = CType(d, Form2)
                        Assert.Equal("*.mp3;*.wav;*.m4a", s.tFT.Text)
                        s.tFT.Text = "*.wav"
                    End Sub)
        Run("tbPro_Click")
        Assert.Contains("<fT>*.wav</fT>", File.ReadAllText(Cfg))
        Drop(Music)
        Assert.Equal({"b.wav"}, Names())
        F.ListView1.Items(0).Selected = True
        Answer(False, Sub(d)
                           Assert.False(CType(d, Form2).GroupBox6.Enabled)
                           CType(d, Form2).cClrR.Checked = False
                       End Sub)
        Run("tbPro_Click")
        Assert.True(runData.clrR)
    End Sub

    <Fact>
    Public Sub AboutShowsTheAuthorBox()
        Start()
        Answer()
        ' Accepting the About box lets the handler return, so its caption can be checked.
        Run("tbAbout_Click")
        Assert.Equal("About", Dialog)
    End Sub

    ''' <summary>
    ''' Closing the window while the collate worker runs must end it with every file back and no
    ''' _TEMP left.
    ''' </summary>
    <Fact>
    Public Sub ClosingEndsARunningWorker()
        Start()
        Drop(Enumerable.Range(0, 300).Select(Function(i) Mp3(i & ".mp3")).ToArray())
        Run("tbrCr_Click")
        Dim busy = GetType(Form1).GetField("drgC", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' Spins until drgC reads True, so the close comes while the worker is under way.
        Do Until busy.GetValue(F) : Loop
        F.Close()
        Idle()
        Assert.NotEqual("任务完成，共整理了300个项目。", F.tSmSG.Text)
        Assert.Equal(300, Directory.GetFiles(Music).Length)
        Assert.False(Directory.Exists(Application.StartupPath & "\_TEMP\"))
    End Sub
End Class
