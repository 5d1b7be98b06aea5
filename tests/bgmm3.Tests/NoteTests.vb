''' <summary>
''' Drives note marking on Form1 through button and menu clicks and checks the results two ways:
''' Marked reads which of the twelve note toggles are Orchid, and Shows compares tile images with
''' the placeholder files. Each test starts a fresh form on its own drive, so marks never carry
''' over.
''' </summary>
Public Class NoteTests
    Inherits Drive

    ''' <summary>The captions of the note toggles that show a marked note, E to D#.</summary>
    Private Function Marked(ByVal form As Form1) As String
        ' The array runs from E up to D#, so Marked lists notes in that order and not in the order
        ' they were marked.
        Dim toggles() As Button = {form.Button92, form.Button93, form.Button94, form.Button95, form.Button96, form.Button97,
                                   form.Button98, form.Button99, form.Button100, form.Button101, form.Button102, form.Button103}
        Return String.Join(" ", toggles.Where(Function(t) t.BackColor = Color.Orchid).Select(Function(t) t.Text))
    End Function

    <Fact>
    Public Sub ClickingATileMarksItsNoteEverywhereAndASecondClickClearsIt()
        Dim form As Form1 = Start()
        Dim tiles() As Button = {form.Button76, form.Button17, form.Button60, form.Button33, form.Button5}
        ' Clicking one C tile marks C everywhere: all five tiles switch to dot1, and Button107 and
        ' Button114 show p2.
        form.Button33.PerformClick()
        Assert.Equal("C", Marked(form))
        Assert.All(tiles, Sub(t) Assert.True(Shows(t, "dot1.ccp")))
        Assert.True(Shows(form.Button107, "p2.ccp"))
        Assert.True(Shows(form.Button114, "p2.ccp"))

        ' A second click on a different C tile unmarks the note, so a mark belongs to the note and
        ' not to one tile.
        form.Button5.PerformClick()
        Assert.Equal("", Marked(form))
        Assert.All(tiles, Sub(t) Assert.True(Shows(t, "string.ccp")))
        Assert.True(Shows(form.Button107, "p1.ccp"))
    End Sub

    <Fact>
    Public Sub ClearUnmarksEveryNote()
        Dim form As Form1 = Start()
        form.Button85.PerformClick()
        form.Button115.PerformClick()
        form.Button97.PerformClick()
        Assert.Equal("E A C#", Marked(form))
        form.Button106.PerformClick()
        Assert.Equal("", Marked(form))
        Assert.True(Shows(form.Button85, "blank.ccp"))
        Assert.True(Shows(form.Button115, "pb1.ccp"))
    End Sub

    <Fact>
    Public Sub TransposeMovesEveryMarkedNoteAndWrapsAroundTheOctave()
        Dim form As Form1 = Start()
        form.Button92.PerformClick()
        form.Button103.PerformClick()
        form.Button104.PerformClick()
        Assert.Equal("E F", Marked(form))
        ' Button104 moved every mark up one step, with D# wrapping to E. MenuItem13 then moves
        ' down two (E F to D D#), MenuItem10 down one (C# D), and MenuItem12 up two, where D
        ' passes D# and wraps to E.
        form.MenuItem13.PerformClick()
        Assert.Equal("D D#", Marked(form))
        form.MenuItem10.PerformClick()
        Assert.Equal("C# D", Marked(form))
        form.MenuItem12.PerformClick()
        Assert.Equal("E D#", Marked(form))
    End Sub

    <Fact>
    Public Sub SaveThenOpenRestoresTheMarks()
        Dim form As Form1 = Start()
        form.Button93.PerformClick()
        form.Button98.PerformClick()
        form.Button102.PerformClick()
        FilePath = Path.Combine(Root, "scale.gs2")
        form.MenuItem5.PerformClick()
        ' One byte per toggle in E-to-D# order, 255 when marked: F, A# and D land at indexes 1, 6
        ' and 10.
        Assert.Equal(New Byte() {0, 255, 0, 0, 0, 0, 255, 0, 0, 0, 255, 0}, File.ReadAllBytes(FilePath))

        ' Clearing first means the restored marks can come only from the file.
        form.Button106.PerformClick()
        form.MenuItem4.PerformClick()
        Assert.Equal("F A# D", Marked(form))
        Assert.Equal(FilePath, form.Label18.Text)
        Assert.True(form.Label18.Visible)
    End Sub

    <Fact>
    Public Sub ExportWritesTheNoteListAndFretRowsWithTheChosenAccidentals()
        Dim form As Form1 = Start()
        For Each note As Button In {form.Button92, form.Button94, form.Button96, form.Button97, form.Button99, form.Button101, form.Button102}
            note.PerformClick()
        Next
        ' MenuItem18 picks flat names, so the A major marks read Gb, Ab and Db. MenuItem17 later
        ' switches the same marks to sharps.
        form.MenuItem18.PerformClick()
        ' The answerer types this name into the save dialog. The chart is written with .gmm.txt
        ' appended.
        FilePath = Path.Combine(Root, "amajor")
        form.MenuItem7.PerformClick()
        Dim chart() As String = File.ReadAllLines(FilePath & ".gmm.txt")
        Assert.Contains("Note List:  E  Gb  Ab  A  B  Db  D  ", chart)
        Assert.Contains("(0)   -O---O---O---O---*---", chart)
        Assert.Contains("(1)    |   |   |   |   X   ", chart)
        Assert.Contains("(2)    X   X   X   X   X   ", chart)
        Assert.Contains("(3)    X   |   |   |   |   ", chart)
        Assert.Contains("(12)   X   X   X   X   |   ", chart)
        Assert.Contains(Messages, Function(m) m.StartsWith("Text File Created"))

        form.MenuItem17.PerformClick()
        FilePath = Path.Combine(Root, "sharps")
        form.MenuItem7.PerformClick()
        Assert.Contains("Note List:  E  F#  G#  A  B  C#  D  ", File.ReadAllLines(FilePath & ".gmm.txt"))
    End Sub
End Class
