''' <summary>
''' Settings dialog. It shows runData each time it opens; OK keeps the changes in runData and
''' plcCfg.xml, Cancel drops them. GroupBox3, 6 and 7 hold the settings that change what the list
''' holds; Form1.lckCommand locks them while the list has items.
''' </summary>
Public Class Form2
    Private Sub Form2_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged  '显示当前设置
        If Me.Visible = False Then Exit Sub
        cDelR.Checked = runData.delR
        cClrR.Checked = runData.clrR
        cAM.Checked = runData.aM
        cFoD.Checked = runData.foD
        cTC.SelectedIndex = runData.tC
        tFT.Text = runData.fT
        cFM.Checked = runData.fM
        cFFM.Checked = runData.fFM
        tFF.Text = runData.fF
        cFDM.Checked = runData.fDM
        tFD.Text = runData.fD
    End Sub
    Private Sub bOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bOK.Click  '保存设置
        runData.delR = cDelR.Checked
        runData.clrR = cClrR.Checked
        runData.aM = cAM.Checked
        runData.foD = cFoD.Checked
        runData.tC = cTC.SelectedIndex
        runData.fT = tFT.Text
        runData.fM = cFM.Checked
        runData.fFM = cFFM.Checked
        runData.fF = tFF.Text
        runData.fDM = cFDM.Checked
        runData.fD = tFD.Text
        Call createXML(runData)
    End Sub
End Class
