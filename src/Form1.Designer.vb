<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tSmSG = New System.Windows.Forms.ToolStripStatusLabel()
        Me.pTB = New System.Windows.Forms.ToolStrip()
        Me.sList = New System.Windows.Forms.ToolStripButton()
        Me.oList = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbDel = New System.Windows.Forms.ToolStripButton()
        Me.tbClr = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbRun = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tbrCr = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbrCD = New System.Windows.Forms.ToolStripMenuItem()
        Me.tbStop = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbPro = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tbAbout = New System.Windows.Forms.ToolStripButton()
        Me.ListView1 = New System.Windows.Forms.ListView()
        Me.fName = New System.Windows.Forms.ColumnHeader()
        Me.fAud = New System.Windows.Forms.ColumnHeader()
        Me.fAst = New System.Windows.Forms.ColumnHeader()
        Me.fAlb = New System.Windows.Forms.ColumnHeader()
        Me.fYear = New System.Windows.Forms.ColumnHeader()
        Me.fInx = New System.Windows.Forms.ColumnHeader()
        Me.fGen = New System.Windows.Forms.ColumnHeader()
        Me.fOther = New System.Windows.Forms.ColumnHeader()
        Me.mPath = New System.Windows.Forms.ColumnHeader()
        Me.rCB = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ssList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ooList = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.rcDel = New System.Windows.Forms.ToolStripMenuItem()
        Me.rcClr = New System.Windows.Forms.ToolStripMenuItem()
        Me.rcIF = New System.Windows.Forms.ToolStripMenuItem()
        Me.rcID = New System.Windows.Forms.ToolStripMenuItem()
        Me.rcI = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog2 = New System.Windows.Forms.OpenFileDialog()
        Me.StatusStrip1.SuspendLayout()
        Me.pTB.SuspendLayout()
        Me.rCB.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.tSmSG})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 312)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(437, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(41, 17)
        Me.ToolStripStatusLabel1.Text = "状态："
        '
        'tSmSG
        '
        Me.tSmSG.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tSmSG.Name = "tSmSG"
        Me.tSmSG.Size = New System.Drawing.Size(95, 17)
        Me.tSmSG.Text = "文件列表为空..."
        '
        'pTB
        '
        Me.pTB.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sList, Me.oList, Me.ToolStripSeparator1, Me.tbDel, Me.tbClr, Me.ToolStripSeparator7, Me.tbRun, Me.tbStop, Me.ToolStripSeparator3, Me.tbPro, Me.ToolStripSeparator2, Me.tbAbout})
        Me.pTB.Location = New System.Drawing.Point(0, 0)
        Me.pTB.Name = "pTB"
        Me.pTB.Size = New System.Drawing.Size(437, 25)
        Me.pTB.TabIndex = 1
        Me.pTB.Text = "停止"
        '
        'sList
        '
        Me.sList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.sList.Image = CType(resources.GetObject("sList.Image"), System.Drawing.Image)
        Me.sList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.sList.Name = "sList"
        Me.sList.Size = New System.Drawing.Size(57, 22)
        Me.sList.Text = "保存列表"
        '
        'oList
        '
        Me.oList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.oList.Image = CType(resources.GetObject("oList.Image"), System.Drawing.Image)
        Me.oList.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.oList.Name = "oList"
        Me.oList.Size = New System.Drawing.Size(57, 22)
        Me.oList.Text = "打开列表"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tbDel
        '
        Me.tbDel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbDel.Image = CType(resources.GetObject("tbDel.Image"), System.Drawing.Image)
        Me.tbDel.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbDel.Name = "tbDel"
        Me.tbDel.Size = New System.Drawing.Size(33, 22)
        Me.tbDel.Text = "删除"
        '
        'tbClr
        '
        Me.tbClr.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbClr.Image = CType(resources.GetObject("tbClr.Image"), System.Drawing.Image)
        Me.tbClr.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbClr.Name = "tbClr"
        Me.tbClr.Size = New System.Drawing.Size(33, 22)
        Me.tbClr.Text = "清空"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'tbRun
        '
        Me.tbRun.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbRun.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tbrCr, Me.tbrCD})
        Me.tbRun.Image = CType(resources.GetObject("tbRun.Image"), System.Drawing.Image)
        Me.tbRun.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbRun.Name = "tbRun"
        Me.tbRun.Size = New System.Drawing.Size(42, 22)
        Me.tbRun.Text = "运行"
        '
        'tbrCr
        '
        Me.tbrCr.Name = "tbrCr"
        Me.tbrCr.Size = New System.Drawing.Size(94, 22)
        Me.tbrCr.Text = "整理"
        '
        'tbrCD
        '
        Me.tbrCD.Name = "tbrCD"
        Me.tbrCD.Size = New System.Drawing.Size(94, 22)
        Me.tbrCD.Text = "转码"
        '
        'tbStop
        '
        Me.tbStop.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbStop.Image = CType(resources.GetObject("tbStop.Image"), System.Drawing.Image)
        Me.tbStop.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbStop.Name = "tbStop"
        Me.tbStop.Size = New System.Drawing.Size(33, 22)
        Me.tbStop.Text = "停止"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'tbPro
        '
        Me.tbPro.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbPro.Image = CType(resources.GetObject("tbPro.Image"), System.Drawing.Image)
        Me.tbPro.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbPro.Name = "tbPro"
        Me.tbPro.Size = New System.Drawing.Size(33, 22)
        Me.tbPro.Text = "设置"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tbAbout
        '
        Me.tbAbout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tbAbout.Image = CType(resources.GetObject("tbAbout.Image"), System.Drawing.Image)
        Me.tbAbout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tbAbout.Name = "tbAbout"
        Me.tbAbout.Size = New System.Drawing.Size(33, 22)
        Me.tbAbout.Text = "关于"
        '
        'ListView1
        '
        Me.ListView1.AllowDrop = True
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.BackgroundImageTiled = True
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.fName, Me.fAud, Me.fAst, Me.fAlb, Me.fYear, Me.fInx, Me.fGen, Me.fOther, Me.mPath})
        Me.ListView1.ContextMenuStrip = Me.rCB
        Me.ListView1.FullRowSelect = True
        Me.ListView1.GridLines = True
        Me.ListView1.LabelWrap = False
        Me.ListView1.Location = New System.Drawing.Point(-1, 28)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(438, 286)
        Me.ListView1.TabIndex = 2
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'fName
        '
        Me.fName.Text = "文件名"
        Me.fName.Width = 152
        '
        'fAud
        '
        Me.fAud.Text = "曲目"
        Me.fAud.Width = 127
        '
        'fAst
        '
        Me.fAst.Text = "创作者"
        Me.fAst.Width = 92
        '
        'fAlb
        '
        Me.fAlb.Text = "专辑"
        Me.fAlb.Width = 111
        '
        'fYear
        '
        Me.fYear.DisplayIndex = 6
        Me.fYear.Text = "年份"
        '
        'fInx
        '
        Me.fInx.DisplayIndex = 4
        Me.fInx.Text = "音轨"
        '
        'fGen
        '
        Me.fGen.DisplayIndex = 5
        Me.fGen.Text = "流派"
        '
        'fOther
        '
        Me.fOther.Text = "备注"
        '
        'mPath
        '
        Me.mPath.Text = "路径"
        '
        'rCB
        '
        Me.rCB.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ssList, Me.ooList, Me.ToolStripSeparator6, Me.rcDel, Me.rcClr})
        Me.rCB.Name = "ContextMenuStrip1"
        Me.rCB.Size = New System.Drawing.Size(119, 98)
        '
        'ssList
        '
        Me.ssList.Name = "ssList"
        Me.ssList.Size = New System.Drawing.Size(118, 22)
        Me.ssList.Text = "保存列表"
        '
        'ooList
        '
        Me.ooList.Name = "ooList"
        Me.ooList.Size = New System.Drawing.Size(118, 22)
        Me.ooList.Text = "打开列表"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(115, 6)
        '
        'rcDel
        '
        Me.rcDel.Name = "rcDel"
        Me.rcDel.Size = New System.Drawing.Size(118, 22)
        Me.rcDel.Text = "删除"
        '
        'rcClr
        '
        Me.rcClr.Name = "rcClr"
        Me.rcClr.Size = New System.Drawing.Size(118, 22)
        Me.rcClr.Text = "清空"
        '
        'rcIF
        '
        Me.rcIF.Name = "rcIF"
        Me.rcIF.Size = New System.Drawing.Size(106, 22)
        Me.rcIF.Text = "文件"
        '
        'rcID
        '
        Me.rcID.Name = "rcID"
        Me.rcID.Size = New System.Drawing.Size(106, 22)
        Me.rcID.Text = "文件夹"
        '
        'rcI
        '
        Me.rcI.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.rcIF, Me.rcID})
        Me.rcI.Name = "rcI"
        Me.rcI.Size = New System.Drawing.Size(152, 22)
        Me.rcI.Text = "插入"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.Filter = "plcList|*.plcList"
        Me.SaveFileDialog1.Title = "保存列表..."
        '
        'OpenFileDialog2
        '
        Me.OpenFileDialog2.Multiselect = True
        Me.OpenFileDialog2.SupportMultiDottedExtensions = True
        Me.OpenFileDialog2.Title = "打开文件..."
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(437, 334)
        Me.Controls.Add(Me.pTB)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ListView1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "PlaylistCollator 1.8"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.pTB.ResumeLayout(False)
        Me.pTB.PerformLayout()
        Me.rCB.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tSmSG As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents pTB As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbStop As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbAbout As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents fName As System.Windows.Forms.ColumnHeader
    Friend WithEvents fAud As System.Windows.Forms.ColumnHeader
    Friend WithEvents fAst As System.Windows.Forms.ColumnHeader
    Friend WithEvents fAlb As System.Windows.Forms.ColumnHeader
    Friend WithEvents fInx As System.Windows.Forms.ColumnHeader
    Friend WithEvents fGen As System.Windows.Forms.ColumnHeader
    Friend WithEvents fYear As System.Windows.Forms.ColumnHeader
    Friend WithEvents fOther As System.Windows.Forms.ColumnHeader
    Friend WithEvents mPath As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbRun As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tbrCr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tbrCD As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rCB As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents rcDel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tbDel As System.Windows.Forms.ToolStripButton
    Friend WithEvents tbClr As System.Windows.Forms.ToolStripButton
    Friend WithEvents rcClr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rcIF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rcID As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rcI As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sList As System.Windows.Forms.ToolStripButton
    Friend WithEvents oList As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ssList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ooList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenFileDialog2 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tbPro As System.Windows.Forms.ToolStripButton

End Class
