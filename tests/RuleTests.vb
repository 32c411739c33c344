''' <summary>The rules that adding rests on: extCase's name filters, dC's drive check, duplicates.</summary>
Public Class RuleTests
    Inherits Harness

    <Fact>
    Public Sub NameFiltersKeepListedPatternsOrDropExcludedOnesOrPassAll()
        Dim files = {Mp3("a.mp3"), Mp3("b.wav"), Mp3("c.txt")}
        Start()
        ' With fM False only fT's patterns count, so c.txt is dropped and the *.wav exclusion has
        ' no effect. With fM and fFM on, fF drops b.wav and c.txt passes. With only fM on, all
        ' three pass.
        For Each c In {New With {.fM = False, .fFM = True, .kept = {"a.mp3", "b.wav"}},
                       New With {.fM = True, .fFM = True, .kept = {"a.mp3", "c.txt"}},
                       New With {.fM = True, .fFM = False, .kept = {"a.mp3", "b.wav", "c.txt"}}}
            F.ListView1.Items.Clear()
            runData.fM = c.fM
            runData.fFM = c.fFM
            runData.fF = "*.wav"
            Drop(files)
            Assert.Equal(c.kept, Names())
        Next
    End Sub

    <Fact>
    Public Sub ListedAndOffDrivePathsAreSkipped()
        Dim elsewhere = Path.GetTempFileName() & ".mp3"
        File.WriteAllText(elsewhere, "")
        Start()
        Drop(Mp3("a.mp3"))
        ' a.mp3 is already listed and elsewhere lies off the program's drive, so only b.mp3 joins.
        Drop(Music & "/a.mp3", elsewhere, Mp3("b.mp3"))
        File.Delete(elsewhere)
        Assert.Equal({"a.mp3", "b.mp3"}, Names())
    End Sub
End Class
