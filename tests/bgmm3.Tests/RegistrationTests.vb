Imports System.Reflection

''' <summary>
''' Exercises the key entry opened by MenuItem35. Typing fills Form1's private cv array, read here
''' by reflection, and MenuItem36 hides and empties the entry. A refused code must leave both trial
''' files unchanged and write no Bregval.dsh.
''' </summary>
Public Class RegistrationTests
    Inherits Drive

    <Fact>
    Public Sub TypedCodesAreCheckedAndRefused()
        Dim form As Form1 = Start()
        Dim trial() As Byte = File.ReadAllBytes(DataFile("bdrvvid.dsh"))
        Dim typed As FieldInfo = GetType(Form1).GetField("cv", BindingFlags.NonPublic Or BindingFlags.Instance)
        form.MenuItem35.PerformClick()

        form.TextBox1.Text = "AB3"
        Dim codes() As Integer = CType(typed.GetValue(form), Integer())
        ' Slot 0 is skipped: "AB3" lands as codes 65, 66, 51 in slots 1 to 3, and every later slot
        ' stays 0.
        Assert.Equal({65, 66, 51}, codes.Skip(1).Take(3))
        Assert.All(codes.Skip(4), Sub(code) Assert.Equal(0, code))

        form.TextBox1.Text = "ABCDE-FGHIJ-KLM"
        codes = CType(typed.GetValue(form), Integer())
        ' The dashes take slots too, so the fifteenth character, M, sits in slot 15.
        Assert.Equal(AscW("M"c), codes(15))

        Assert.DoesNotContain(Messages, Function(m) m.StartsWith("Registration Accepted"))
        Assert.False(File.Exists(ProgramFile("Bregval.dsh")))
        Assert.Equal(trial, File.ReadAllBytes(DataFile("bdrvvid.dsh")))
        Assert.Equal(trial, File.ReadAllBytes(ProgramFile("bdrvvid.dsh")))
    End Sub

    <Fact>
    Public Sub TheKeyEntryIsShownAndHiddenAndEmptied()
        Dim form As Form1 = Start()
        form.MenuItem35.PerformClick()
        Assert.True(form.TextBox1.Visible)
        Assert.True(form.Label19.Visible)
        Assert.True(form.MenuItem36.Visible)

        form.TextBox1.Text = "half typed"
        form.MenuItem36.PerformClick()
        Assert.False(form.TextBox1.Visible)
        Assert.False(form.Label19.Visible)
        Assert.False(form.MenuItem36.Visible)
        Assert.Equal("", form.TextBox1.Text)
    End Sub
End Class
