Imports System.Reflection

' Every test shares the program's folder and runData, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs Form1 as the program joins it, its handlers reached the way the window's events reach
''' them. The drive is the one Form1_Load takes from Application.StartupPath (the test host's
''' folder): every path under Drive is on the program's drive. Each test starts with no plcCfg.xml
''' and removes what it wrote.
''' </summary>
Public MustInherit Class Harness
    Implements IDisposable
    Protected ReadOnly Drive As String = Application.StartupPath & ":\"
    Protected ReadOnly Music As String = Drive & "plcTest"
    Protected ReadOnly Cfg As String = Application.StartupPath & "\plcCfg.xml"
    Protected F As PlaylistCollator.Form1
    ''' <summary>The caption of the last modal dialog.</summary>
    Protected Dialog As String
    Private ReadOnly Answers As New Queue(Of Action(Of Form))
    Private ReadOnly Guard As New Timer With {.Interval = 50}

    Protected Sub New()
        Dispose()
        Directory.CreateDirectory(Music)
        AddHandler Guard.Tick, AddressOf AnswerDialog
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Guard.Stop()
        If F IsNot Nothing Then F.Close() : F.Dispose()
        For Each p In Directory.GetFileSystemEntries(Path.GetDirectoryName(Application.StartupPath))
            If p.StartsWith(Drive) OrElse p.StartsWith(Application.StartupPath & "\") Then
                If Directory.Exists(p) Then Directory.Delete(p, True) Else File.Delete(p)
            End If
        Next
    End Sub

    ''' <summary>Opens Form1 as the program starts it and waits for a worker that its Load began.</summary>
    Protected Sub Start()
        Guard.Start()
        F = New PlaylistCollator.Form1
        F.Show()
        Idle()
    End Sub

    Protected Sub Run(ByVal handler As String, Optional ByVal e As EventArgs = Nothing)
        GetType(PlaylistCollator.Form1).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(F, {F, If(e, EventArgs.Empty)})
    End Sub

    Protected Function Worker() As Threading.Thread
        Return GetType(PlaylistCollator.Form1).GetField("dK", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(F)
    End Function

    ''' <summary>
    ''' Waits until Form1's worker has ended. No messages are pumped meanwhile: Mono's controls
    ''' are not safe to paint while the worker changes them.
    ''' </summary>
    Protected Sub Idle()
        If Worker() IsNot Nothing Then Assert.True(Worker().Join(20000), "worker still running")
        Application.DoEvents()
    End Sub

    Protected Sub Drop(ByVal ParamArray paths() As String)
        Run("ListView1_DragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, paths), 0, 0, 0, DragDropEffects.All, DragDropEffects.All))
        Idle()
    End Sub

    ''' <summary>
    ''' Queues the answer to the next modal dialog: act sees it first, then its accept button (OK,
    ''' Yes, Save) is pressed, or with accept False the dialog is closed.
    ''' </summary>
    Protected Sub Answer(Optional ByVal accept As Boolean = True, Optional ByVal act As Action(Of Form) = Nothing)
        Answers.Enqueue(Sub(d)
                            If act IsNot Nothing Then act(d)
                            If accept Then CType(d.AcceptButton, IButtonControl).PerformClick() Else d.Close()
                        End Sub)
    End Sub

    ''' <summary>Answers each modal dialog that opens; one that no test expects is closed, so none waits.</summary>
    Private Sub AnswerDialog(ByVal sender As Object, ByVal e As EventArgs)
        Dim d As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
        If d Is Nothing Then Return
        Dialog = d.Text
        If Answers.Count = 0 Then d.Close() : Return
        ' The answer runs after this tick, so that the guard also answers a dialog that it opens.
        Dim answer = Answers.Dequeue()
        Guard.Stop()
        d.BeginInvoke(Sub()
                          Guard.Start()
                          answer(d)
                      End Sub)
    End Sub

    Protected Function Names() As String()
        Return F.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>
    ''' Writes an mp3 (one MPEG frame of silence) with an ID3v2.3 tag whose title is v2 and an
    ''' ID3v1.1 tag whose title is v1; Nothing leaves that tag out.
    ''' </summary>
    Protected Function Mp3(ByVal name As String, Optional ByVal v2 As String = Nothing, Optional ByVal v1 As String = Nothing) As String
        Dim b As New List(Of Byte)
        Dim ascii As Func(Of String, Byte()) = AddressOf System.Text.Encoding.ASCII.GetBytes
        If v2 IsNot Nothing Then
            Dim body As New List(Of Byte)
            For Each fr In {"TIT2" & v2, "TYER2001", "COMMeng" & ChrW(0) & "v2 note"}
                Dim data = ascii(ChrW(0) & fr.Substring(4))
                body.AddRange(ascii(fr.Substring(0, 4)))
                body.AddRange(New Byte() {0, 0, 0, data.Length, 0, 0})
                body.AddRange(data)
            Next
            b.AddRange(ascii("ID3"))
            b.AddRange(New Byte() {3, 0, 0, 0, 0, 0, body.Count})
            b.AddRange(body)
        End If
        b.AddRange(New Byte() {&HFF, &HFB, &H90, &H64})
        b.AddRange(New Byte(413) {})
        If v1 IsNot Nothing Then
            b.AddRange(ascii("TAG" & v1.PadRight(90, ChrW(0)) & "1999" & New String(ChrW(0), 29)))
            b.AddRange(New Byte() {7, 17})
        End If
        Dim p As String = Music & "/" & name
        Directory.CreateDirectory(Path.GetDirectoryName(p))
        File.WriteAllBytes(p, b.ToArray())
        Return p
    End Function
End Class
