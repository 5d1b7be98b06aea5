' Plays the enabled notes of a scale on a bass fretboard, and handles the menu commands around it.
' A set of Boolean note flags (b, c, csh through ash) decides which notes playscale sounds. The
' starttone prefix, set by one of three menu items, decides which set of WAV files is heard.
' playscale lights each note's toggle and fret button, plays its file, waits, and resets them, all
' on the UI thread. Other handlers show product information, open the manual with the shell, and
' show or hide a text entry area. keylogreg writes regvalue into a fixed text file.
Imports System.Drawing
Imports System.Windows.Forms

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' keylogreg writes this value, unchanged, on three consecutive lines of its output file.
    ''' </summary>
    Dim regvalue As String
    ''' <summary>
    ''' Path prefix that every sound file name is appended to with no separator, e.g.
    ''' "C:\dravitix\bgmm\2" &amp; "b0.wav" gives "C:\dravitix\bgmm\2b0.wav". Until a menu item
    ''' sets it, it is Nothing, and Nothing &amp; "b0.wav" is just "b0.wav", which resolves against
    ''' the current directory.
    ''' </summary>
    Dim starttone As String



    ''' <summary>
    ''' Hidden and shown only in step with TextBox1 and MenuItem36, by the MenuItem35 and MenuItem36
    ''' handlers.
    ''' </summary>
    Friend WithEvents Label19 As System.Windows.Forms.Label
    ''' <summary>
    ''' MenuItem35 makes this item visible. Clicking it hides it again, so it can only be reached
    ''' once per MenuItem35 click.
    ''' </summary>
    Friend WithEvents MenuItem36 As System.Windows.Forms.MenuItem


    ''' <summary>
    ''' Plays every enabled pitch class twice, ascending from B to A#. The first pass uses files b0
    ''' through as1 and the second uses b1 through as2, for 24 possible steps in fixed order. Each
    ''' step lights the note's toggle (Button92 to Button103) yellow and puts stringplay.ccp on
    ''' that step's own fret button, plays the sound, waits, and then puts both back to Orchid and
    ''' dot1.ccp. All of it runs on the UI thread, so the form takes no input until the scale ends.
    ''' </summary>
    Public Sub playscale()

        ' When trial is 0, this modal box blocks before any note plays, and the scale starts only
        ' after the user closes it.
        If trial = 0 Then MessageBox.Show("This is a Trial Version of BGMM.  Please take time to register this software for functions without this anoying pop up window.  Registration allows Redwood Lane Studio to continue to create this excellent software!", "Trial Version of BGMM")

        ' Every block below has the same shape, gated by one flag. A disabled note is skipped with
        ' no delay, and each enabled note costs one 750 ms pause per pass. For example, five
        ' enabled notes give 10 steps, about 7.5 seconds of frozen UI.
        If b = True Then
            Button99.BackColor = Color.Yellow
            Button99.Show()
            ' Refresh forces a repaint now. The Sleep below blocks the message loop, so without it
            ' the yellow toggle would only be painted after the whole scale had finished.
            Button99.Refresh()
            ' Image.FromFile throws if the image file is missing. That would end playscale at this
            ' point, with this toggle still yellow.
            Button89.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button89.Refresh()
            Dim myPlayer As New SoundClass
            ' The file name digit doesn't follow the pass alone. In this pass B to D# use digit 0
            ' and E to A# use digit 1, so a complete sound set needs b0 to ds0, e1 to as2, and b1
            ' to ds1 as well.
            myPlayer.PlaySoundFile(starttone & "b0.wav")
            ' This pause is the only spacing between notes and so sets the tempo. Sleep also stops
            ' message processing, which is why each visual change is followed by Refresh.
            Sleep(750)
            ' Resets the toggle and fret before the next step, so only one toggle and one fret
            ' are lit at a time.
            Button99.BackColor = Color.Orchid
            Button99.Show()
            Button99.Refresh()
            Button89.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button89.Refresh()
        End If

        ' The fret button differs per pass: C lights Button5 here and Button17 in the second pass.
        ' Moving a note on the fretboard therefore means editing both of its blocks.
        If c = True Then
            Button100.BackColor = Color.Yellow
            Button100.Show()
            Button100.Refresh()
            Button5.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button5.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "c0.wav")
            Sleep(750)
            Button100.BackColor = Color.Orchid
            Button100.Show()
            Button100.Refresh()
            Button5.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button5.Refresh()
        End If

        If csh = True Then
            Button101.BackColor = Color.Yellow
            Button101.Show()
            Button101.Refresh()
            Button13.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button13.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "cs0.wav")
            Sleep(750)
            Button101.BackColor = Color.Orchid
            Button101.Show()
            Button101.Refresh()
            Button13.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button13.Refresh()
        End If

        If d = True Then
            Button102.BackColor = Color.Yellow
            Button102.Show()
            Button102.Refresh()
            Button20.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button20.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "d0.wav")
            Sleep(750)
            Button102.BackColor = Color.Orchid
            Button102.Show()
            Button102.Refresh()
            Button20.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button20.Refresh()
        End If


        ' D# is the last note of this pass that uses digit 0 (ds0). The next block switches to e1.
        If dsh = True Then
            Button103.BackColor = Color.Yellow
            Button103.Show()
            Button103.Refresh()
            Button27.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button27.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "ds0.wav")
            Sleep(750)
            Button103.BackColor = Color.Orchid
            Button103.Show()
            Button103.Refresh()
            Button27.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button27.Refresh()
        End If

        ' E is where the file digit rises: after ds0 comes e1. With starttone "C:\dravitix\bgmm\1"
        ' this step plays C:\dravitix\bgmm\1e1.wav.
        If enote = True Then
            Button92.BackColor = Color.Yellow
            Button92.Show()
            Button92.Refresh()
            Button85.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button85.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "e1.wav")
            Sleep(750)
            Button92.BackColor = Color.Orchid
            Button92.Show()
            Button92.Refresh()
            Button85.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button85.Refresh()
        End If

        ' F lights Button1 on the fretboard in this pass and Button18 in the second.
        If f = True Then
            Button93.BackColor = Color.Yellow
            Button93.Show()
            Button93.Refresh()
            Button1.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button1.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "f1.wav")
            Sleep(750)
            Button93.BackColor = Color.Orchid
            Button93.Show()
            Button93.Refresh()
            Button1.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button1.Refresh()
        End If


        If fsh = True Then
            Button94.BackColor = Color.Yellow
            Button94.Show()
            Button94.Refresh()
            Button9.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button9.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "fs1.wav")
            Sleep(750)
            Button94.BackColor = Color.Orchid
            Button94.Show()
            Button94.Refresh()
            Button9.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button9.Refresh()
        End If

        ' G pairs toggle Button95 with fret Button16 here. The second pass pairs it with Button88.
        If g = True Then
            Button95.BackColor = Color.Yellow
            Button95.Show()
            Button95.Refresh()
            Button16.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button16.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "g1.wav")
            Sleep(750)
            Button95.BackColor = Color.Orchid
            Button95.Show()
            Button95.Refresh()
            Button16.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button16.Refresh()
        End If

        If gsh = True Then
            Button96.BackColor = Color.Yellow
            Button96.Show()
            Button96.Refresh()
            Button23.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button23.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "gs1.wav")
            Sleep(750)
            Button96.BackColor = Color.Orchid
            Button96.Show()
            Button96.Refresh()
            Button23.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button23.Refresh()
        End If

        ' A lights fret Button86 here and Button12 in the second pass, keeping toggle Button97 for
        ' both.
        If a = True Then
            Button97.BackColor = Color.Yellow
            Button97.Show()
            Button97.Refresh()
            Button86.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button86.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "a1.wav")
            Sleep(750)
            Button97.BackColor = Color.Orchid
            Button97.Show()
            Button97.Refresh()
            Button86.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button86.Refresh()
        End If

        ' A# closes the first pass. If it is the only enabled note, the whole scale is two steps:
        ' as1 here, then as2 at the end.
        If ash = True Then
            Button98.BackColor = Color.Yellow
            Button98.Show()
            Button98.Refresh()
            Button2.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button2.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "as1.wav")
            Sleep(750)
            Button98.BackColor = Color.Orchid
            Button98.Show()
            Button98.Refresh()
            Button2.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button2.Refresh()
        End If

        ' Second pass. The same toggles light again, but each note uses a different fret
        ' button and the file digit is one higher (b1, c1 ... as2).
        If b = True Then
            Button99.BackColor = Color.Yellow
            Button99.Show()
            Button99.Refresh()
            ' B's second-pass fret is Button10 in place of Button89, while toggle Button99 stays
            ' the same. Only the fret highlight moves between passes.
            Button10.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button10.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "b1.wav")
            Sleep(750)
            Button99.BackColor = Color.Orchid
            Button99.Show()
            Button99.Refresh()
            Button10.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button10.Refresh()
        End If

        If c = True Then
            Button100.BackColor = Color.Yellow
            Button100.Show()
            Button100.Refresh()
            Button17.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button17.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "c1.wav")
            Sleep(750)
            Button100.BackColor = Color.Orchid
            Button100.Show()
            Button100.Refresh()
            Button17.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button17.Refresh()
        End If

        If csh = True Then
            Button101.BackColor = Color.Yellow
            Button101.Show()
            Button101.Refresh()
            Button24.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button24.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "cs1.wav")
            Sleep(750)
            Button101.BackColor = Color.Orchid
            Button101.Show()
            Button101.Refresh()
            Button24.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button24.Refresh()
        End If

        If d = True Then
            Button102.BackColor = Color.Yellow
            Button102.Show()
            Button102.Refresh()
            Button87.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button87.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "d1.wav")
            Sleep(750)
            Button102.BackColor = Color.Orchid
            Button102.Show()
            Button102.Refresh()
            Button87.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button87.Refresh()
        End If

        ' D# closes the low half of the second pass with ds1. The next block jumps to e2, the same
        ' digit rise as in the first pass.
        If dsh = True Then
            Button103.BackColor = Color.Yellow
            Button103.Show()
            Button103.Refresh()
            Button3.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button3.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "ds1.wav")
            Sleep(750)
            Button103.BackColor = Color.Orchid
            Button103.Show()
            Button103.Refresh()
            Button3.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button3.Refresh()
        End If

        ' E's second pass uses e2 and fret Button11. With starttone "C:\dravitix\bgmm\3" the file
        ' is C:\dravitix\bgmm\3e2.wav.
        If enote = True Then
            Button92.BackColor = Color.Yellow
            Button92.Show()
            Button92.Refresh()
            Button11.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button11.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "e2.wav")
            Sleep(750)
            Button92.BackColor = Color.Orchid
            Button92.Show()
            Button92.Refresh()
            Button11.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button11.Refresh()
        End If

        If f = True Then
            Button93.BackColor = Color.Yellow
            Button93.Show()
            Button93.Refresh()
            Button18.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button18.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "f2.wav")
            Sleep(750)
            Button93.BackColor = Color.Orchid
            Button93.Show()
            Button93.Refresh()
            Button18.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button18.Refresh()
        End If


        If fsh = True Then
            Button94.BackColor = Color.Yellow
            Button94.Show()
            Button94.Refresh()
            Button25.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button25.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "fs2.wav")
            Sleep(750)
            Button94.BackColor = Color.Orchid
            Button94.Show()
            Button94.Refresh()
            Button25.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button25.Refresh()
        End If


        ' G's second pass plays g2 and lights fret Button88.
        If g = True Then
            Button95.BackColor = Color.Yellow
            Button95.Show()
            Button95.Refresh()
            Button88.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button88.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "g2.wav")
            Sleep(750)
            Button95.BackColor = Color.Orchid
            Button95.Show()
            Button95.Refresh()
            Button88.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button88.Refresh()
        End If

        If gsh = True Then
            Button96.BackColor = Color.Yellow
            Button96.Show()
            Button96.Refresh()
            Button4.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button4.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "gs2.wav")
            Sleep(750)
            Button96.BackColor = Color.Orchid
            Button96.Show()
            Button96.Refresh()
            Button4.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button4.Refresh()
        End If


        If a = True Then
            Button97.BackColor = Color.Yellow
            Button97.Show()
            Button97.Refresh()
            Button12.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button12.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "a2.wav")
            Sleep(750)
            Button97.BackColor = Color.Orchid
            Button97.Show()
            Button97.Refresh()
            Button12.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button12.Refresh()
        End If

        ' The final step of the scale. After its reset every toggle is Orchid and every fret shows
        ' dot1.ccp, the same state the board has between steps.
        If ash = True Then
            Button98.BackColor = Color.Yellow
            Button98.Show()
            Button98.Refresh()
            Button19.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/stringplay.ccp")
            Button19.Refresh()
            Dim myPlayer As New SoundClass
            myPlayer.PlaySoundFile(starttone & "as2.wav")
            Sleep(750)
            Button98.BackColor = Color.Orchid
            Button98.Show()
            Button98.Refresh()
            Button19.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button19.Refresh()
        End If
    End Sub


    ''' <summary>
    ''' Each of the three sound-set items stores a prefix ending in a digit, with no trailing
    ''' backslash. The digit joins each file name directly: "2" plus "c1.wav" is 2c1.wav inside
    ''' C:\dravitix\bgmm. A choice lasts until another of these items is clicked.
    ''' </summary>
    Private Sub MenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        starttone = "C:\dravitix\bgmm\2"
    End Sub

    ''' <summary>
    ''' Selects the sound set whose file names begin with 3, for example C:\dravitix\bgmm\3b0.wav.
    ''' </summary>
    Private Sub MenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem28.Click
        starttone = "C:\dravitix\bgmm\3"
    End Sub

    ''' <summary>
    ''' Selects the sound set whose file names begin with 1, for example C:\dravitix\bgmm\1as2.wav.
    ''' </summary>
    Private Sub MenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem26.Click
        starttone = "C:\dravitix\bgmm\1"
    End Sub

    ''' <summary>
    ''' Shows a fixed information box and changes no state.
    ''' </summary>
    Private Sub MenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem30.Click
        MessageBox.Show("Bass Guitar Mode Maker 3.0, " & _
        vbNewLine & "Redwood Lane Studio" & _
        vbNewLine & _
        vbNewLine & "Bass Guitar Mode Maker was created to help the guitar player learn scales and chord patterns, and to be creative, BGMM 3.0 allows the user to change the notes that are played in the scales" & _
        vbNewLine & _
        vbNewLine & "BGMM 3.0 has a new interface that is much easier to use and allows the user to click on the actual fret board to select notes. BGMM 3.0 also has a piano octave to assist piano teachers and players help bass guitar players learn new chords and scales.  " & _
        vbNewLine & _
        vbNewLine & "For more information visit us on the web at guitar.redwoodlane.example" _
        , "Bass Guitar Mode Maker 3.0", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub MenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
        ' Process.Start with a document path lets the shell open it in whatever program is
        ' associated with .pdf files. It throws if the file is missing or no program is
        ' associated.
        System.Diagnostics.Process.Start("C:/dravitix/bgmm/bmanual.pdf")
    End Sub


    ''' <summary>
    ''' Writes an eight-line text file: a marker line, a blank, a title, a blank, regvalue three
    ''' times, and the marker again. Each call replaces the whole file.
    ''' </summary>
    Sub keylogreg()
        Dim SaveFile As New SaveFileDialog
        Dim fnum As Integer

        SaveFile.Filter = "Guitar Mode Maker scale  *.gmm.txt|"
        SaveFile.Title = "Save Guitar Mode Maker Text File "
        SaveFile.FileName = "C:\Program Files\VID_0505200\Bregval.ccp"


        ' FreeFile returns a file number not currently in use. The later FileOpen, PrintLine and
        ' FileClose calls all need that same number.
        fnum = FreeFile()
        ' OpenMode.Output creates the file or truncates an existing one. It throws if the folder
        ' doesn't exist or can't be written.
        FileOpen(fnum, "C:\Program Files\VID_0505200\Bregval.dsh", OpenMode.Output)
        PrintLine(fnum, "**-BREGVAL.dsh-**")
        PrintLine(fnum, "")
        PrintLine(fnum, "Dash Registration Key File")
        PrintLine(fnum, "")
        PrintLine(fnum, regvalue)
        PrintLine(fnum, regvalue)
        PrintLine(fnum, regvalue)
        PrintLine(fnum, "**-BREGVAL.dsh-**")
        ' Closing flushes the lines to disk and frees fnum for later FreeFile calls.
        FileClose(fnum)

    End Sub

    ''' <summary>
    ''' Reveals the text entry area: the closing menu item, TextBox1 and its label. Any text left in
    ''' TextBox1 stays as it was.
    ''' </summary>
    Private Sub MenuItem35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem35.Click

        MenuItem36.Visible = True
        TextBox1.Visible = True
        Label19.Visible = True

    End Sub

    ''' <summary>
    ''' Reverses MenuItem35. It clears TextBox1 so old input doesn't show the next time the area
    ''' opens, then hides itself along with the box and label.
    ''' </summary>
    Private Sub MenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem36.Click
        TextBox1.Visible = False
        TextBox1.Text = ""
        Label19.Visible = False
        MenuItem36.Visible = False

    End Sub

End Class
