''' <summary>
''' Checks that playing the marked notes runs to its end, takes time for each note, and leaves every
''' mark and tile as it was.
''' </summary>
Public Class PlayTests
    Inherits Drive

    <Fact>
    Public Sub PlayingLightsEachMarkedNoteInTurnAndPutsItBack()
        Dim form As Form1 = Start()
        form.Button100.PerformClick()
        form.Button92.PerformClick()
        ' No tone set chosen yet: the file names lack a folder, nothing is there and nothing plays.
        form.MenuItem23.PerformClick()
        form.MenuItem26.PerformClick()
        Dim watch As Stopwatch = Stopwatch.StartNew()
        form.MenuItem23.PerformClick()
        ' The click returns only after playback, which takes at least 4 × 750 = 3000 ms.
        Assert.InRange(watch.ElapsedMilliseconds, 4 * 750, 60000)
        Assert.Contains(Messages, Function(m) m.StartsWith("Trial Version of BGMM"))
        Assert.Equal(Color.Orchid, form.Button100.BackColor)
        Assert.Equal(Color.Orchid, form.Button92.BackColor)
        Assert.All({form.Button5, form.Button17, form.Button85, form.Button11}, Sub(t) Assert.True(Shows(t, "dot1.ccp")))
        Application.DoEvents()
        Assert.True(form.Visible)
    End Sub
End Class
