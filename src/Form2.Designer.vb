<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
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
        Me.cDelR = New System.Windows.Forms.CheckBox()
        Me.cClrR = New System.Windows.Forms.CheckBox()
        Me.cAM = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cFoD = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cTC = New System.Windows.Forms.ComboBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tFT = New System.Windows.Forms.TextBox()
        Me.cFM = New System.Windows.Forms.CheckBox()
        Me.cFFM = New System.Windows.Forms.CheckBox()
        Me.tFF = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.cFDM = New System.Windows.Forms.CheckBox()
        Me.tFD = New System.Windows.Forms.TextBox()
        Me.bOK = New System.Windows.Forms.Button()
        Me.bCancel = New System.Windows.Forms.Button()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'cDelR
        '
        Me.cDelR.Location = New System.Drawing.Point(12, 12)
        Me.cDelR.Name = "cDelR"
        Me.cDelR.Size = New System.Drawing.Size(130, 20)
        Me.cDelR.Text = "删除前询问"
        '
        'cClrR
        '
        Me.cClrR.Location = New System.Drawing.Point(150, 12)
        Me.cClrR.Name = "cClrR"
        Me.cClrR.Size = New System.Drawing.Size(130, 20)
        Me.cClrR.Text = "清空前询问"
        '
        'cAM
        '
        Me.cAM.Location = New System.Drawing.Point(12, 36)
        Me.cAM.Name = "cAM"
        Me.cAM.Size = New System.Drawing.Size(268, 20)
        Me.cAM.Text = "启动时打开上次保存的列表"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cFoD)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.cTC)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 62)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(268, 74)
        Me.GroupBox3.Text = "添加模式"
        '
        'cFoD
        '
        Me.cFoD.Location = New System.Drawing.Point(8, 18)
        Me.cFoD.Name = "cFoD"
        Me.cFoD.Size = New System.Drawing.Size(250, 20)
        Me.cFoD.Text = "文件夹模式(添加文件夹本身)"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 16)
        Me.Label1.Text = "标签读取:"
        '
        'cTC
        '
        Me.cTC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cTC.Items.AddRange(New Object() {"ID3v2优先", "ID3v1优先", "taglib-sharp"})
        Me.cTC.Location = New System.Drawing.Point(84, 44)
        Me.cTC.Name = "cTC"
        Me.cTC.Size = New System.Drawing.Size(174, 20)
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.tFT)
        Me.GroupBox6.Controls.Add(Me.cFM)
        Me.GroupBox6.Controls.Add(Me.cFFM)
        Me.GroupBox6.Controls.Add(Me.tFF)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 142)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(268, 98)
        Me.GroupBox6.Text = "文件过滤(以;分隔)"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 21)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 16)
        Me.Label2.Text = "只添加:"
        '
        'tFT
        '
        Me.tFT.Location = New System.Drawing.Point(84, 18)
        Me.tFT.Name = "tFT"
        Me.tFT.Size = New System.Drawing.Size(174, 21)
        '
        'cFM
        '
        Me.cFM.Location = New System.Drawing.Point(8, 44)
        Me.cFM.Name = "cFM"
        Me.cFM.Size = New System.Drawing.Size(250, 20)
        Me.cFM.Text = "不限格式"
        '
        'cFFM
        '
        Me.cFFM.Location = New System.Drawing.Point(8, 70)
        Me.cFFM.Name = "cFFM"
        Me.cFFM.Size = New System.Drawing.Size(76, 20)
        Me.cFFM.Text = "排除:"
        '
        'tFF
        '
        Me.tFF.Location = New System.Drawing.Point(84, 69)
        Me.tFF.Name = "tFF"
        Me.tFF.Size = New System.Drawing.Size(174, 21)
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cFDM)
        Me.GroupBox7.Controls.Add(Me.tFD)
        Me.GroupBox7.Location = New System.Drawing.Point(12, 246)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(268, 50)
        Me.GroupBox7.Text = "文件夹过滤(以|分隔)"
        '
        'cFDM
        '
        Me.cFDM.Location = New System.Drawing.Point(8, 20)
        Me.cFDM.Name = "cFDM"
        Me.cFDM.Size = New System.Drawing.Size(76, 20)
        Me.cFDM.Text = "排除:"
        '
        'tFD
        '
        Me.tFD.Location = New System.Drawing.Point(84, 19)
        Me.tFD.Name = "tFD"
        Me.tFD.Size = New System.Drawing.Size(174, 21)
        '
        'bOK
        '
        Me.bOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.bOK.Location = New System.Drawing.Point(124, 304)
        Me.bOK.Name = "bOK"
        Me.bOK.Size = New System.Drawing.Size(75, 23)
        Me.bOK.Text = "确定"
        '
        'bCancel
        '
        Me.bCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.bCancel.Location = New System.Drawing.Point(205, 304)
        Me.bCancel.Name = "bCancel"
        Me.bCancel.Size = New System.Drawing.Size(75, 23)
        Me.bCancel.Text = "取消"
        '
        'Form2
        '
        Me.AcceptButton = Me.bOK
        Me.CancelButton = Me.bCancel
        Me.ClientSize = New System.Drawing.Size(292, 338)
        Me.Controls.Add(Me.cDelR)
        Me.Controls.Add(Me.cClrR)
        Me.Controls.Add(Me.cAM)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.bOK)
        Me.Controls.Add(Me.bCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form2"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "设置"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cDelR As System.Windows.Forms.CheckBox
    Friend WithEvents cClrR As System.Windows.Forms.CheckBox
    Friend WithEvents cAM As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cFoD As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cTC As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tFT As System.Windows.Forms.TextBox
    Friend WithEvents cFM As System.Windows.Forms.CheckBox
    Friend WithEvents cFFM As System.Windows.Forms.CheckBox
    Friend WithEvents tFF As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cFDM As System.Windows.Forms.CheckBox
    Friend WithEvents tFD As System.Windows.Forms.TextBox
    Friend WithEvents bOK As System.Windows.Forms.Button
    Friend WithEvents bCancel As System.Windows.Forms.Button

End Class
