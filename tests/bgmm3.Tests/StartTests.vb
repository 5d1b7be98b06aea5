''' <summary>
''' Checks the trial counter run by Form1's Load. Each start lowers the count in both copies of
''' bdrvvid.dsh, and the expired file hides the tools.
''' </summary>
Public Class StartTests
    Inherits Drive

    Private Function UsesLeft() As Byte()
        ' Byte 5 of each copy holds the uses left: the data-folder copy first, then the
        ' program-folder copy.
        Return {File.ReadAllBytes(DataFile("bdrvvid.dsh"))(5), File.ReadAllBytes(ProgramFile("bdrvvid.dsh"))(5)}
    End Function

    <Fact>
    Public Sub EachStartCountsBothTrialFilesDownAndPaintsTheFretboard()
        Dim form As Form1 = Start()
        ' The message shows the count before this start, 10, and both files then hold 9. A second
        ' start shows 9 and stores 8.
        Assert.Contains(Messages, Function(m) m.Contains("You have 10 uses left."))
        Assert.Equal(New Byte() {9, 9}, UsesLeft())
        Assert.True(Shows(form.Button85, "blank.ccp"))
        Assert.True(Shows(form.Button48, "string.ccp"))
        Assert.True(Shows(form.Button109, "p1.ccp"))
        Assert.True(Shows(form.Button115, "pb1.ccp"))
        Assert.True(form.Button1.Visible)

        Messages.Clear()
        Start()
        Assert.Contains(Messages, Function(m) m.Contains("You have 9 uses left."))
        Assert.Equal(New Byte() {8, 8}, UsesLeft())
    End Sub

    <Fact>
    Public Sub ExpiredTrialShowsTheExpiredMessageAndHidesTheTools()
        Dim expired() As Byte = {255, 255, 255, 255, 255, 0, 14, 22, 18}
        File.WriteAllBytes(DataFile("bdrvvid.dsh"), expired)
        File.WriteAllBytes(ProgramFile("bdrvvid.dsh"), expired)
        Dim form As Form1 = Start()
        Assert.Contains(Messages, Function(m) m.StartsWith("Guitar Mode Maker TRIAL USES EXPIRED"))
        Assert.False(form.Button1.Visible)
        Assert.False(form.Button92.Visible)
        Assert.False(form.Button104.Visible)
        Assert.Equal(New Byte() {0, 0}, UsesLeft())
    End Sub
End Class
