''' <summary>
''' Settings dialog. It shows runDate each time it opens; OK keeps the changes in runDate and
''' plcCfg.xml, Cancel drops them. GroupBox3, 6 and 7 hold the settings that change what the list
''' holds; Form1.lckCommand locks them while the list has items.
''' </summary>
Public Class Form2
    Private Sub Form2_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged  '显示当前设置
        If Me.Visible = False Then Exit Sub
        cDelR.Checked = runDate.delR
        cClrR.Checked = runDate.clrR
        cAM.Checked = runDate.aM
        cFoD.Checked = runDate.foD
        cTC.SelectedIndex = runDate.tC
        tFT.Text = runDate.fT
        cFM.Checked = runDate.fM
        cFFM.Checked = runDate.fFM
        tFF.Text = runDate.fF
        cFDM.Checked = runDate.fDM
        tFD.Text = runDate.fD
    End Sub
    Private Sub bOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOK.Click  '保存设置
        runDate.delR = cDelR.Checked
        runDate.clrR = cClrR.Checked
        runDate.aM = cAM.Checked
        runDate.foD = cFoD.Checked
        runDate.tC = cTC.SelectedIndex
        runDate.fT = tFT.Text
        runDate.fM = cFM.Checked
        runDate.fFM = cFFM.Checked
        runDate.fF = tFF.Text
        runDate.fDM = cFDM.Checked
        runDate.fD = tFD.Text
        Call createXML(runDate)
    End Sub
End Class
