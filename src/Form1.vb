' Builds a list of audio files or folders from drag-and-drop or from a saved list, reads each
' file's tags into seven columns, and can then move every listed item into a _TEMP folder beside
' the program and straight back, in list order. Adding (addList, oLC) and the move pass (mMusic)
' run on a worker thread kept in dK. While that work runs, drgC is True, and stopC asks the pass
' to stop between items. Every row has the same shape: name, seven tag columns, then the full path
' in the mPath column, which the duplicate check, the pass and saveList read. Only paths on the
' program's own drive (mDrv) are accepted, so saved lists store drive-less paths. lckCommand is
' called after each list change to keep the commands in step with the list.
Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports System.DateTime
Imports System.Xml


Public Class Form1
    ''' <summary>
    ''' Holds the root of the drive the program runs from, such as "D:\", set once in Form1_Load; dC
    ''' accepts only paths that begin with it.
    ''' </summary>
    Dim mDrv As String     '定义字符串变量用于储存盘符
    ''' <summary>
    ''' addList, oLC and mMusic set this while they run. A file drop is ignored while it is True,
    ''' and FormClosing checks it.
    ''' </summary>
    Dim drgC As Boolean    '声明执行模式标志(真为忙碌,假为闲)
    ''' <summary>
    ''' mMusic reads this before each item. tbrCr_Click clears it before starting a pass, and tbStop
    ''' and FormClosing set it.
    ''' </summary>
    Dim stopC As Boolean   '停止标志(真为停止整理)
    ''' <summary>
    ''' pathC receives the dropped path array that addList walks; pathD is the list file that oLC
    ''' reads.
    ''' </summary>
    Dim pathC As Object, pathD As String
    ''' <summary>
    ''' The one worker thread reference shared by addList, oLC and mMusic, so each new start
    ''' replaces the previous reference.
    ''' </summary>
    Dim dK As Threading.Thread

#Region "基本功能"
    '拖放事件
    Private Sub ListView1_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListView1.DragEnter
        ' Files from Explorer are accepted with any effect.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.All
        Else
            ' Other data is accepted only when it carries the ListView's own selected-item
            ' collection, which ItemDrag hands to DoDragDrop; anything else leaves the effect at
            ' None and the drop is refused.
            Dim drgC0 As Integer
            For drgC0 = 0 To e.Data.GetFormats.Length - 1
                If e.Data.GetFormats()(drgC0).Equals("System.Windows.Forms.ListView+SelectedListViewItemCollection") Then e.Effect = DragDropEffects.Move
            Next drgC0
        End If
    End Sub
    Private Sub ListView1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles ListView1.DragDrop
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Files dropped while a worker is busy are silently ignored; otherwise the paths are
            ' handed to addList on a new thread.
            If drgC = False Then
                pathC = e.Data.GetData(DataFormats.FileDrop)
                pTB.Enabled = False
                rCB.Enabled = False
                dK = New Threading.Thread(AddressOf addList)
                dK.Start()
            End If
        ElseIf Me.ListView1.SelectedItems.Count <> 0 Then
            ' This branch reorders rows dragged inside the list. The screen point is converted to
            ' client coordinates so GetItemAt can find the target row, and a drop on empty space
            ' does nothing.
            Dim dropPoint As Point = Me.ListView1.PointToClient(New Point(e.X, e.Y))
            Dim dropTo As ListViewItem = Me.ListView1.GetItemAt(dropPoint.X, dropPoint.Y)
            If dropTo Is Nothing Then Return
            Dim dropIndex As Integer = dropTo.Index

            ' The selection is copied first because inserting and removing rows changes the live
            ' SelectedItems collection while the loop runs.
            Dim moveItems(Me.ListView1.SelectedItems.Count) As ListViewItem
            Dim i, n, m As Integer 'i is index; m,n is for loop
            For i = 0 To ListView1.SelectedItems.Count - 1
                moveItems(i) = ListView1.SelectedItems.Item(i)
            Next
            For m = 0 To ListView1.SelectedItems.Count - 1
                Dim moveItem As ListViewItem = moveItems(m)
                n = dropIndex
                ' Dropping onto one of the dragged rows returns at once, so that row and every row
                ' after it in the selection stay put.
                If n = moveItem.Index Then Return
                ' Example with rows A,B,C,D: dragging A (0) onto C (2) gives n=3. The clone goes
                ' in at 3 (A,B,C,A',D), and removing A leaves B,C,A',D, so A lands after C.
                If moveItem.Index < n Then
                    n = n + 1
                Else
                    ' Rows dragged upward go before the target, offset by m to keep their order.
                    ' Dragging D (3) onto B (1) gives n=1, so the result is A,D',B,C.
                    n = dropIndex + m
                End If

                ' A clone is inserted before the original is removed, because a ListViewItem
                ' cannot sit in the list twice.
                Dim insertitem As ListViewItem = moveItem.Clone
                Me.ListView1.Items.Insert(n, insertitem)
                Me.ListView1.Items.Remove(moveItem)
            Next m
        End If
    End Sub
    Private Sub ListView1_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles ListView1.ItemDrag
        ' Passes the selected-item collection as the drag data, which DragEnter recognises by its
        ' type name.
        ListView1.DoDragDrop(ListView1.SelectedItems, DragDropEffects.Move)
    End Sub      '控件拖动

    '搜索函数
    Private Sub addList()  '监索多线程 
        ' Runs on dK. Each dropped path is kept only if it is on the program's drive. runData.foD
        ' then decides whether it is walked for files or added as a folder.
        Dim gInfo As String
        drgC = True '忙碌
        For Each gInfo In pathC
            If dC(gInfo) <> "" Then
                If runData.foD = False Then '文件
                    Call SearchDirectory(gInfo)  '搜索文件
                Else '文件夹
                    Call fdMode(gInfo)  '搜索文件夹
                End If
            End If
        Next
        ' Re-enables the controls that DragDrop disabled and clears the busy flag once all paths
        ' are done.
        tSmSG.Text = "添加完成，共添加了" & ListView1.Items.Count & "个项目"
        pTB.Enabled = True
        rCB.Enabled = True
        Call lckCommand()
        drgC = False    '关闭忙碌
        dK.Abort()
    End Sub
    Private Function dC(ByVal dir As String) As String  '分区判定
        ' Returns the path with the program's drive root removed, or "" when the path is on
        ' another drive. Example with mDrv "D:\": "D:\Music\a.mp3" splits to "D", becomes "D:\",
        ' matches, and returns "Music\a.mp3".
        dC = "" : Dim disk() As String
        disk = Split(dir, ":\")
        disk(0) = disk(0) & ":\"
        If disk(0) = mDrv Then
            dC = Replace(dir, mDrv, "", 1)
        End If
    End Function
    Private Sub SearchDirectory(ByVal Dir As String)    '文件搜索
        ' A single file goes through the filter and duplicate check before it becomes a row.
        If File.Exists(Dir) Then    '如果是文件
            If (extCase(Dir)) Then
                Dim x As Short  '索引变量
                Dim fi As New FileInfo(Dir) '嘉德文件传值
                ' x is read before Add, so it is the index of the row about to be added, which
                ' mTag then fills.
                x = ListView1.Items.Count   '起始索引x为ListView1元素数目
                ListView1.Items.Add(fi.Name)   '文件添加到表
                Call mTag(Dir, x, runData.tC)   'mp3Tag
                tSmSG.Text = "正在添加第" & ListView1.Items.Count & "个文件。"
            End If
        ElseIf Directory.Exists(Dir) Then  '如果是文件夹
            Try
                Dim myDir As String
                ' A folder's own files are added before any of its subfolders are walked, so rows
                ' follow that depth-first order.
                Dim allFile() As String = Directory.GetFiles(Dir)   '搜索文件
                For Each myDir In allFile
                    If (extCase(myDir)) Then
                        Dim x As Short  '索引变量
                        Dim fi As New FileInfo(myDir) '嘉德文件传值
                        x = ListView1.Items.Count   '起始索引x为ListView1元素数目
                        ListView1.Items.Add(fi.Name)   '文件添加到表
                        Call mTag(myDir, x, runData.tC)   'mp3Tag
                        tSmSG.Text = "正在添加第" & ListView1.Items.Count & "个文件。"
                    End If
                Next
                Dim allDir() As String = Directory.GetDirectories(Dir)  '搜索子文件夹
                For Each myDir In allDir
                    Call SearchDirectory(myDir) '迭代调用
                Next myDir
            Catch ex As UnauthorizedAccessException
                ' A folder the user may not read, such as a protected system folder, is skipped.
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Folder mode adds only the given folder itself as one row, without looking inside it or at
    ''' its subfolders.
    ''' </summary>
    Private Sub fdMode(ByVal Dir As String) '文件夹模式
        If Directory.Exists(Dir) Then    '如果是文件夹
            If (extCase(Dir)) Then
                Dim x As Short  '起始索引
                Dim fi As New DirectoryInfo(Dir) '文件夹变量
                x = ListView1.Items.Count   '增添项目
                ListView1.Items.Add(fi.Name)   '文件添加到表
                ' Seven blank columns keep the folder path in the path column (mPath), the slot files
                ' use.
                ListView1.Items(x).SubItems.Add("")
                ListView1.Items(x).SubItems.Add("")
                ListView1.Items(x).SubItems.Add("")
                ListView1.Items(x).SubItems.Add("")
                ListView1.Items(x).SubItems.Add("")
                ListView1.Items(x).SubItems.Add("")
                ListView1.Items(x).SubItems.Add("")
                ListView1.Items(x).SubItems.Add(Dir)
                Call lckCommand()
                tSmSG.Text = "正在添加第" & ListView1.Items.Count & "个文件夹。"
            End If
        End If
    End Sub

    'mp3标签
    Private Sub mTag(ByVal mp3Path As String, ByVal iX As Short, ByVal mode As Byte)
        ' Any error in tag reading jumps to erJ, which gives the row seven blank tag columns.
        On Error GoTo erJ
        ' mode is runData.tC. A value of 2 reads tags through TagLib; 0 and 1 use the ID3 reader,
        ' and a file with neither an ID3v1 nor an ID3v2 tag gets blanks.
        If mode = 2 Then
            Dim tg As TagLib.File = TagLib.File.Create(mp3Path)
            ' Every branch fills the same seven columns in the same order: title, artist, album,
            ' year, track, genre, comment.
            ListView1.Items(iX).SubItems.Add(tg.Tag.Title)
            ListView1.Items(iX).SubItems.Add(tg.Tag.FirstPerformer)
            ListView1.Items(iX).SubItems.Add(tg.Tag.Album)
            ListView1.Items(iX).SubItems.Add(tg.Tag.Year)
            ListView1.Items(iX).SubItems.Add(tg.Tag.Track)
            ListView1.Items(iX).SubItems.Add(tg.Tag.FirstGenre)
            ListView1.Items(iX).SubItems.Add(tg.Tag.Comment)
        Else
            Dim tgv1v2 As New ID3.ID3Info(mp3Path, True)
            If tgv1v2.ID3v1Info.HaveTag = False And tgv1v2.ID3v2Info.HaveTag = False Then GoTo erJ
            ' Mode 1 prefers the ID3v1 tag and uses ID3v2 only when no v1 tag exists.
            If mode = 1 Then
                If tgv1v2.ID3v1Info.HaveTag = False And tgv1v2.ID3v2Info.HaveTag = True Then
                    ' ID3v2 text frames: TIT2 title, TPE1 lead performer, TALB album, TYER year,
                    ' TRCK track, TCON genre, COMM comment.
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v2Info.GetTextFrame("TIT2"))
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v2Info.GetTextFrame("TPE1"))
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v2Info.GetTextFrame("TALB"))
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v2Info.GetTextFrame("TYER"))
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v2Info.GetTextFrame("TRCK"))
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v2Info.GetTextFrame("TCON"))
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v2Info.GetTextFrame("COMM"))
                ElseIf tgv1v2.ID3v1Info.HaveTag = True Then
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v1Info.Title)
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v1Info.Artist)
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v1Info.Album)
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v1Info.Year)
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v1Info.TrackNumber)
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v1Info.Genre)
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v1Info.Comment)
                End If
            ElseIf mode = 0 Then
                ' Mode 0 prefers the ID3v2 tag and uses ID3v1 only when no v2 tag exists.
                If tgv1v2.ID3v1Info.HaveTag = True And tgv1v2.ID3v2Info.HaveTag = False Then
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v1Info.Title)
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v1Info.Artist)
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v1Info.Album)
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v1Info.Year)
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v1Info.TrackNumber)
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v1Info.Genre)
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v1Info.Comment)
                ElseIf tgv1v2.ID3v2Info.HaveTag = True Then
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v2Info.GetTextFrame("TIT2"))
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v2Info.GetTextFrame("TPE1"))
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v2Info.GetTextFrame("TALB"))
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v2Info.GetTextFrame("TYER"))
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v2Info.GetTextFrame("TRCK"))
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v2Info.GetTextFrame("TCON"))
                    ListView1.Items(iX).SubItems.Add(tgv1v2.ID3v2Info.GetTextFrame("COMM"))
                End If
            End If
        End If
        ' A successful read skips the blanks.
        GoTo ends
erJ:    '错误处理
        ListView1.Items(iX).SubItems.Add("")
        ListView1.Items(iX).SubItems.Add("")
        ListView1.Items(iX).SubItems.Add("")
        ListView1.Items(iX).SubItems.Add("")
        ListView1.Items(iX).SubItems.Add("")
        ListView1.Items(iX).SubItems.Add("")
        ListView1.Items(iX).SubItems.Add("")
ends:
        ' The path always goes last, in the path column (mPath), after exactly seven tag columns.
        ' extCase, saveList and mMusic read it from there.
        ListView1.Items(iX).SubItems.Add(mp3Path)
    End Sub

    '表项管理-增添、删除、清空
    Private Sub lckCommand() '弹起/关闭命令
        ' On an empty list the delete, clear, run, stop and save commands are disabled. GroupBox3,
        ' GroupBox6 and GroupBox7 on Form2 can be changed only in this state.
        If ListView1.Items.Count = 0 Then
            tbDel.Enabled = False
            tbClr.Enabled = False
            tbRun.Enabled = False
            tbStop.Enabled = False
            rcDel.Enabled = False
            rcClr.Enabled = False
            Form2.GroupBox3.Enabled = True
            Form2.GroupBox6.Enabled = True
            Form2.GroupBox7.Enabled = True
            tSmSG.Text = "列表为空，拖拽文件或文件夹到列表中."
            ssList.Enabled = False
            sList.Enabled = False
        Else
            Form2.GroupBox3.Enabled = False
            Form2.GroupBox6.Enabled = False
            Form2.GroupBox7.Enabled = False
            ssList.Enabled = True
            sList.Enabled = True
            tbClr.Enabled = True
            tbRun.Enabled = True
            rcClr.Enabled = True
            ' The delete commands follow the selection, which is why ItemSelectionChanged calls
            ' this.
            If ListView1.SelectedItems.Count > 0 Then
                tbDel.Enabled = True
                rcDel.Enabled = True
            Else
                rcDel.Enabled = False
                tbDel.Enabled = False
            End If
        End If
    End Sub
    Private Sub delCommand()  '删除项目
        Dim lItem As ListViewItem   '项目传值变量
        ' runData.delR set to True asks before deleting; False deletes the selected rows at once.
        If runData.delR = False Then
            For Each lItem In ListView1.SelectedItems   '直接删除项目
                ListView1.Items.Remove(lItem)
            Next lItem
            Call lckCommand()
        Else
            If MsgBox("是否删除选中项？", MsgBoxStyle.YesNo, "删除提示") = MsgBoxResult.Yes Then
                For Each lItem In ListView1.SelectedItems          '询问后删除项目
                    ListView1.Items.Remove(lItem)
                Next lItem
                Call lckCommand()
            End If
        End If
        tSmSG.Text = "列表项目数：" & ListView1.Items.Count
    End Sub
    Private Sub lstClear()    '清空项目
        ' runData.clrR chooses between clearing at once and asking first. Answering No leaves the
        ' list unchanged.
        If runData.clrR = False Then    '直接清空
            ListView1.Items.Clear()
            Call lckCommand()
        ElseIf MsgBox("是否清空列表？", MsgBoxStyle.YesNo, "清空提示") = MsgBoxResult.Yes Then
            ListView1.Items.Clear() '询问后清空
            Call lckCommand()
        End If
        tSmSG.Text = "列表项目数：" & ListView1.Items.Count
    End Sub

    '规制
    Private Function extCase(ByVal fileN As String) As Boolean  '文件格式判断-函数加载
        ' Returns True when the path passes the active filter and is not already listed.
        extCase = False
        Dim lvI As ListViewItem
        Dim ext() As String, lifI As Byte
        Dim fi As FileInfo
        Dim dii As DirectoryInfo
        If runData.foD = False Then
            fi = New FileInfo(fileN)  '文件模式
            ' Include mode keeps only names that match one of the ";"-separated Like patterns in
            ' runData.fT. With the default "*.mp3;*.wav;*.m4a", "song.mp3" matches the first
            ' pattern and is kept.
            If runData.fM = False Then '过滤模式
                extCase = False
                ext = Split(runData.fT, ";")
                For lifI = 0 To UBound(ext)
                    If fi.Name Like ext(lifI) Then
                        extCase = True  '过滤模式中包含
                    End If
                Next
            ElseIf runData.fFM Then '非过滤
                extCase = True
                ext = Split(runData.fF, ";")
                For lifI = 0 To UBound(ext)
                    If fi.Name Like ext(lifI) Then
                        extCase = False '过滤模式中包含
                    End If
                Next
            Else    '无过滤不限制
                extCase = True
            End If
        ElseIf runData.fDM Then
            extCase = True  '文件夹过滤模式
            dii = New DirectoryInfo(fileN)
            ext = Split(runData.fD, "|")
            For lifI = 0 To UBound(ext)
                If dii.Name = ext(lifI) Then
                    extCase = False  '文件夹过滤
                End If
            Next
        Else
            extCase = True  '不过滤
        End If

        ' The duplicate check compares the full path with the mPath column of every row, so the
        ' same file or folder is never listed twice, whatever the filter said.
        For Each lvI In ListView1.Items '检测重复文件
            If fileN = lvI.SubItems(mPath.Index).Text Then
                extCase = False
            End If
        Next
    End Function

#End Region

#Region "整理与转码"
    ''' <summary>
    ''' Runs on dK. Each row's item is moved into _TEMP under its list name and then back to its
    ''' original path, one row at a time in list order. _TEMP sits beside the program and every
    ''' listed path is on that same drive, so each move stays on one drive.
    ''' </summary>
    Private Sub mMusic()    '文件整理（移动望自身位置）
        drgC = True
        Dim tempD As String
        Dim lifI As Short
        Dim fiT As String
        tempD = Application.StartupPath & "\_TEMP\"
        If Directory.Exists(tempD) = False Then
            Directory.CreateDirectory(tempD)
        End If   '创建临时文件夹
        Try
            If runData.foD = False Then
                For lifI = 0 To ListView1.Items.Count - 1
                    ' A stop request is checked only between rows. The current row always finishes
                    ' its round trip first.
                    If stopC Then Exit For  '停止
                    fiT = tempD & ListView1.Items(lifI).Text
                    File.Move(ListView1.Items(lifI).SubItems(mPath.Index).Text, fiT)  '移至临时文件夹
                    tSmSG.Text = "正在移动第" & lifI & "个项目。"
                    File.Move(fiT, ListView1.Items(lifI).SubItems(mPath.Index).Text)  '移回源文件
                    tSmSG.Text = "正在还原第" & lifI & "个项目。"
                Next
            Else
                For lifI = 0 To ListView1.Items.Count - 1
                    If stopC Then Exit For  '停止
                    fiT = tempD & ListView1.Items(lifI).Text
                    Directory.Move(ListView1.Items(lifI).SubItems(mPath.Index).Text, fiT)  '移至临时文件夹
                    tSmSG.Text = "正在移动第" & lifI & "个项目。"
                    Directory.Move(fiT, ListView1.Items(lifI).SubItems(mPath.Index).Text)  '移回源文件
                    tSmSG.Text = "正在还原第" & lifI & "个项目。"
                Next
            End If
            ' Deleting without recursion works only when _TEMP is empty, which holds once every
            ' row has come back.
            Directory.Delete(tempD) '删除临时文件夹
            ' lifI counts the rows done. After a full loop over 5 rows it ends at 5; after Exit
            ' For before row 2 it holds 2, which is also the number already moved.
            tSmSG.Text = "任务完成，共整理了" & lifI & "个项目。"
        Catch ex As Exception
            ' A move that fails (a missing or locked item, or one of the same name left in _TEMP)
            ' ends the pass. The items before it are back in place.
            tSmSG.Text = "整理出错，已整理了" & lifI & "个项目：" & ex.Message
        End Try
        ' Restores the commands that tbrCr_Click disabled, and the pass ends with drgC cleared.
        Call lckCommand()
        tbPro.Enabled = True
        rCB.Enabled = True
        tbStop.Enabled = False
        oList.Enabled = True
        ooList.Enabled = True
        drgC = False    '关闭忙碌
        dK.Abort()
    End Sub
    Private Sub tbrCr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrCr.Click
        ' Blocks every command that could change the list or the settings while the pass runs, and
        ' leaves only stop available.
        tbRun.Enabled = False   '按钮控制
        tbDel.Enabled = False
        tbClr.Enabled = False
        tbPro.Enabled = False
        rCB.Enabled = False
        ssList.Enabled = False
        sList.Enabled = False
        oList.Enabled = False
        ooList.Enabled = False
        tbStop.Enabled = True
        stopC = False
        dK = New Threading.Thread(AddressOf mMusic)
        dK.Start()
    End Sub

#End Region

#Region "窗体加载与关闭"
    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing '窗体关闭
        ' Closing the window while busy aborts an add. A running pass is asked to stop instead, so
        ' it ends once the item it is moving is back in place.
        If drgC = True Then
            If tbStop.Enabled Then stopC = True Else dK.Abort()
        End If
    End Sub
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load  '窗体加载事件
        ' addList, oLC and mMusic update controls from their worker thread, which this setting
        ' allows without an exception.
        Control.CheckForIllegalCrossThreadCalls = False '允许控件跨线程访问
        drgC = False    '初始化标志为假
        ' On first run a config with default settings is written, so GetXML always has a file to
        ' read.
        If (Not File.Exists(Application.StartupPath & "\plcCfg.xml")) Then '加载配置文件xml
            Dim Mode As xmlData
            Mode.delR = True
            Mode.clrR = True
            Mode.foD = False
            Mode.fM = False
            Mode.fT = "*.mp3;*.wav;*.m4a"
            Mode.aM = True
            Mode.aP = ""
            Mode.fFM = False
            Mode.fDM = False
            Mode.fF = "*.plcList"
            Mode.fD = "MSSONY"
            Mode.tC = 0
            Call createXML(Mode)
        End If
        runData = GetXML()
        Dim drV() As String
        ' The program's drive root is taken from its startup path. All accepted items and saved
        ' lists must share this drive.
        drV = Split(Application.StartupPath, ":\") : mDrv = drV(0) & ":\"   '尝试获取盘符
        ' With auto-open on and a saved list path in runData.aP, the list at mDrv & aP is loaded
        ' on a worker thread. A missing file is skipped without a message.
        If runData.aM = True Then
            pathD = mDrv & runData.aP
            If runData.aP <> "" Then
                If Not File.Exists(pathD) = True Then   '打开列表
                Else
                    dK = New Threading.Thread(AddressOf oLC)
                    dK.Start()
                End If
            End If
        End If
        Call lckCommand()
    End Sub
#End Region

#Region "菜单与工具栏"
    Private Sub tbAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbAbout.Click  '关于菜单
        MsgBox("By Example Author for Example Client" & vbCrLf & "Email:author@mail.example", MsgBoxStyle.OkOnly, "About")
    End Sub
    Private Sub tbClr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbClr.Click '清空项目
        Call lstClear()
    End Sub
    Private Sub rcClr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rcClr.Click
        Call lstClear()
    End Sub
    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged '选择更改
        Call lckCommand()
    End Sub
    Private Sub rcDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rcDel.Click
        Call delCommand()
    End Sub
    Private Sub tbDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbDel.Click   '删除项目
        Call delCommand()
    End Sub
    Private Sub tbrCD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbrCD.Click
        MsgBox("暂不支持此项功能。", MsgBoxStyle.OkOnly, "很遗憾...")
    End Sub
    ''' <summary>
    ''' Setting the flag does not wait for the worker; mMusic itself re-enables the commands when it
    ''' ends.
    ''' </summary>
    Private Sub tbStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbStop.Click
        ' The pass stops before its next item, so no item is left in _TEMP.
        stopC = True
    End Sub
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If (e.KeyCode = Keys.Delete) Then
            Call delCommand()
        End If
        ' Ctrl+A selects every row in the list.
        If e.Control And e.KeyCode = Keys.A Then
            Dim lifI As Short
            For lifI = 0 To ListView1.Items.Count - 1
                ListView1.Items(lifI).Selected = True
            Next
        End If
    End Sub

    '列表存取
    Private Sub saveList()
        SaveFileDialog1.InitialDirectory = Application.StartupPath
        If SaveFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            If SaveFileDialog1.FileName IsNot Nothing Then
                ' A list file on another drive is refused, because stored paths drop their drive
                ' and are later rebuilt from mDrv.
                If dC(SaveFileDialog1.FileName) = "" Then
                    MsgBox("请选择与程序及音乐文件相同的分区来存储", MsgBoxStyle.OkOnly, "错误")
                Else
                    Dim iT As ListViewItem
                    If File.Exists(SaveFileDialog1.FileName) Then File.Delete(SaveFileDialog1.FileName)
                    Dim GY As New Xml.XmlTextWriter(SaveFileDialog1.FileName, System.Text.Encoding.GetEncoding("utf-8"))
                    GY.Formatting = Xml.Formatting.Indented
                    GY.WriteRaw("<?xml version=""1.0"" encoding=""utf-8"" ?>")
                    GY.WriteStartElement("plcList")
                    GY.WriteStartElement("Mode")
                    GY.WriteElementString("foD", runData.foD)
                    GY.WriteElementString("fM", runData.fM)
                    GY.WriteElementString("fT", runData.fT)
                    ' itemNUM is the last row index, not the count. With 3 rows it is 2, and oLC
                    ' reads num_0 through num_2.
                    GY.WriteElementString("itemNUM", ListView1.Items.Count - 1)
                    GY.WriteEndElement()
                    GY.WriteStartElement("List")
                    For Each iT In ListView1.Items
                        ' Each entry is named num_ plus the row index and holds the path without
                        ' its drive, as dC returns it.
                        GY.WriteElementString("num_" & iT.Index, dC(iT.SubItems(mPath.Index).Text))
                    Next
                    GY.WriteEndElement()
                    GY.WriteFullEndElement()
                    GY.Close()
                    ' The list's drive-less path is written to the config, so with auto-open on,
                    ' Form1_Load loads this list on the next start.
                    runData.aP = dC(SaveFileDialog1.FileName)
                    Call createXML(runData)
                End If
            End If
        End If
    End Sub
    Private Sub oLC()  '打开列表
        pTB.Enabled = False : rCB.Enabled = False : drgC = True
        Dim gInfo As String
        Dim lifI As Short
        ' Runs on dK. ReadToFollowing moves only forward, so the elements must come in the order
        ' saveList writes them: foD, fM, fT, itemNUM, then num_0 upward.
        Dim drG As New XmlTextReader(File.OpenRead(pathD))
        drG.XmlResolver = Nothing
        drG.ReadToFollowing("foD")
        ' Loading a list replaces foD, fM and fT in runData, so items are filtered as they were
        ' when saved. A later saveList also writes these values to the config.
        runData.foD = CBool(drG.ReadString)
        drG.ReadToFollowing("fM")
        runData.fM = CBool(drG.ReadString)
        drG.ReadToFollowing("fT")
        runData.fT = drG.ReadString
        drG.ReadToFollowing("itemNUM")
        Dim itemNUM As Short : itemNUM = CShort(drG.ReadString)
        For lifI = 0 To itemNUM
            drG.ReadToFollowing("num_" & lifI)
            gInfo = drG.ReadString
            ' Empty entries are skipped. Every other entry gets the current drive root back and
            ' goes through the same filter and duplicate check as a drop, so items that no longer
            ' exist add no row.
            If gInfo <> "" Then
                gInfo = mDrv & gInfo
                If runData.foD = False Then
                    Call SearchDirectory(gInfo)  '搜索文件
                Else
                    Call fdMode(gInfo)  '搜索文件夹
                End If
            End If
        Next lifI
        drG.Close() : pTB.Enabled = True : rCB.Enabled = True : tSmSG.Text = "添加完成，共添加了" & ListView1.Items.Count & "个项目"
        drgC = False    '关闭忙碌
        Call lckCommand()
        dK.Abort()
    End Sub
    Private Sub openList()
        OpenFileDialog2.Title = "打开列表..." : OpenFileDialog2.Multiselect = False : OpenFileDialog2.Filter = "plcList|*.plcList" : OpenFileDialog2.InitialDirectory = Application.StartupPath
        ' Opening a list replaces the current one. If the user declines, the list and dialog are
        ' left untouched.
        If ListView1.Items.Count > 0 Then
            If MsgBox("文件列表不为空，是否打开新的列表", MsgBoxStyle.YesNo, "打开列表") = MsgBoxResult.Yes Then
                ListView1.Items.Clear()
                Call lckCommand()
            Else
                Exit Sub
            End If
        End If
        If OpenFileDialog2.ShowDialog = Windows.Forms.DialogResult.OK Then
            If OpenFileDialog2.FileName IsNot Nothing Then
                pathD = OpenFileDialog2.FileName
                ' The chosen file is loaded on a worker thread by oLC, which reads pathD.
                dK = New Threading.Thread(AddressOf oLC)
                dK.Start()
            End If
        End If
    End Sub

    Private Sub sList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sList.Click    '保存列表
        Call saveList()
    End Sub
    Private Sub oList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles oList.Click    '打开列表
        Call openList()
    End Sub
    Private Sub ssList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ssList.Click
        Call saveList()
    End Sub
    Private Sub ooList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ooList.Click
        Call openList()
    End Sub
    Private Sub tbPro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbPro.Click '打开选项
        ' Form2 opens modally, so this window waits until it is closed.
        Form2.ShowDialog()
    End Sub

#End Region

End Class
