' Keeps twelve on/off flags, one per pitch class, and turns them into a text printout of a
' five-string bass fretboard and a small binary scale file. Many button handlers forward clicks to
' a shared set of per-note methods, and the transpose buttons and menus pass a semitone count to
' transup. The flags are the shared state: the text export reads them to build marker strings and
' a note list, the binary save writes them as twelve bytes, and the binary load reads the same
' twelve bytes back in the same order before calling showme. Two menu handlers switch the five
' accidental buttons between sharp and flat spellings, and the export reuses those labels.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One selection flag per pitch class, E through D#, with E held in enote and the "sh" suffix
    ''' marking the sharp; the text export, binary save and binary load all read or write these
    ''' twelve flags.
    ''' </summary>
    Dim a As Boolean
    Dim ash As Boolean
    Dim b As Boolean
    Dim c As Boolean
    Dim csh As Boolean
    Dim d As Boolean
    Dim dsh As Boolean
    Dim enote As Boolean
    Dim f As Boolean
    Dim fsh As Boolean
    Dim g As Boolean
    Dim gsh As Boolean
    ''' <summary>
    ''' Per-note cell markers for the text fretboard, set to "X" when the note is selected and "|"
    ''' otherwise; they are rebuilt from the flags at the start of every export.
    ''' </summary>
    Dim ec As String
    Dim fc As String
    Dim fshc As String
    Dim gc As String
    Dim gshc As String
    Dim ac As String
    Dim ashc As String
    Dim bc As String
    Dim cc As String
    Dim cshc As String
    Dim dc As String
    Dim dshc As String

    ''' <summary>
    ''' Accidental-note buttons whose Text the spelling menus switch between sharps and flats; the
    ''' export copies that Text into the note list, so the printout follows the chosen spelling.
    ''' </summary>
    Friend WithEvents Button94 As System.Windows.Forms.Button
    Friend WithEvents Button96 As System.Windows.Forms.Button
    Friend WithEvents Button98 As System.Windows.Forms.Button
    Friend WithEvents Button101 As System.Windows.Forms.Button
    Friend WithEvents Button103 As System.Windows.Forms.Button
    ''' <summary>
    ''' Its Value is printed as the "Created" line of the text export.
    ''' </summary>
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    ''' <summary>
    ''' Both labels are made visible when a scale file is loaded, and Label18 then shows the loaded
    ''' file's path.
    ''' </summary>
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label

    ''' <summary>
    ''' Each handler in this run forwards a click to one of the twelve note methods, and several
    ''' buttons share one method; for example Button83, Button11, Button66, Button34 and Button109
    ''' all call eclicked.
    ''' </summary>
    Private Sub Button83_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button83.Click
        eclicked()
    End Sub

    Private Sub Button75_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button75.Click
        fclicked()
    End Sub

    Private Sub Button68_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button68.Click
        fshclicked()
    End Sub

    Private Sub Button61_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button61.Click
        gclicked()
    End Sub

    Private Sub Button54_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button54.Click
        gshclicked()
    End Sub

    Private Sub Button47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button47.Click
        aclicked()
    End Sub

    ''' <summary>
    ''' The only handler here that calls reset; every other button in this group goes to a single
    ''' note method.
    ''' </summary>
    Private Sub Button106_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button106.Click
        reset()
    End Sub

    Private Sub Button87_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button87.Click
        dclicked()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        dshclicked()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        eclicked()
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        fclicked()
    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        fshclicked()
    End Sub

    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button32.Click
        gclicked()
    End Sub

    Private Sub Button39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button39.Click
        gshclicked()
    End Sub

    Private Sub Button82_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button82.Click
        aclicked()
    End Sub

    Private Sub Button74_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button74.Click
        ashclicked()
    End Sub

    Private Sub Button67_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button67.Click
        bclicked()
    End Sub

    Private Sub Button60_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button60.Click
        cclicked()
    End Sub

    Private Sub Button53_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button53.Click
        cshclicked()
    End Sub

    Private Sub Button46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button46.Click
        dclicked()
    End Sub

    Private Sub Button88_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button88.Click
        gclicked()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        gshclicked()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        aclicked()
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        ashclicked()
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        bclicked()
    End Sub

    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button33.Click
        cclicked()
    End Sub

    Private Sub Button40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button40.Click
        cshclicked()
    End Sub

    Private Sub Button81_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button81.Click
        dclicked()
    End Sub

    Private Sub Button73_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button73.Click
        dshclicked()
    End Sub

    Private Sub Button66_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button66.Click
        eclicked()
    End Sub

    Private Sub Button59_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button59.Click
        fclicked()
    End Sub

    Private Sub Button52_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button52.Click
        fshclicked()
    End Sub

    Private Sub Button45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button45.Click
        gclicked()
    End Sub

    Private Sub Button89_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button89.Click
        bclicked()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        cclicked()
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        cshclicked()
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        dclicked()
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        dshclicked()
    End Sub

    Private Sub Button34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button34.Click
        eclicked()
    End Sub

    Private Sub Button41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button41.Click
        fclicked()
    End Sub

    Private Sub Button80_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button80.Click
        fshclicked()
    End Sub

    Private Sub Button72_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button72.Click
        gclicked()
    End Sub

    Private Sub Button65_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button65.Click
        gshclicked()
    End Sub

    Private Sub Button58_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button58.Click
        aclicked()
    End Sub

    Private Sub Button51_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button51.Click
        ashclicked()
    End Sub

    Private Sub Button44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button44.Click
        bclicked()
    End Sub

    ''' <summary>
    ''' This handler and the ones after it down to Button43 have no Handles clause, so these
    ''' declarations alone do not connect them to any click event.
    ''' </summary>
    Private Sub Button90_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        eclicked()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        fclicked()
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        fshclicked()
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gclicked()
    End Sub

    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        gshclicked()
    End Sub

    Private Sub Button35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        aclicked()
    End Sub

    Private Sub Button42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ashclicked()
    End Sub

    Private Sub Button79_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        bclicked()
    End Sub

    Private Sub Button71_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cclicked()
    End Sub

    Private Sub Button64_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        cshclicked()
    End Sub

    Private Sub Button57_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        dclicked()
    End Sub

    Private Sub Button50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        dshclicked()
    End Sub

    Private Sub Button43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        eclicked()
    End Sub

    ''' <summary>
    ''' Relabels the five accidental buttons with sharp names; only the labels change and the note
    ''' flags are untouched.
    ''' </summary>
    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        Button94.Text = "F#"
        Button96.Text = "G#"
        Button98.Text = "A#"
        Button101.Text = "C#"
        Button103.Text = "D#"
    End Sub

    ''' <summary>
    ''' Relabels the same five buttons with flat names, so the next export prints, for example, "Bb"
    ''' where it printed "A#" before.
    ''' </summary>
    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        Button94.Text = "Gb"
        Button96.Text = "Ab"
        Button98.Text = "Bb"
        Button101.Text = "Db"
        Button103.Text = "Eb"
    End Sub

    ''' <summary>
    ''' Button104 and MenuItem9 both pass 1 to transup, so the button and the menu entry give the
    ''' same result.
    ''' </summary>
    Private Sub Button104_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button104.Click
        transup(1)
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        transup(1)
    End Sub

    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        ' The counts passed to transup by these handlers are 1, 2, 10 and 11; Button105 and
        ' MenuItem10 share the value 11.
        transup(10)
    End Sub

    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        transup(2)
    End Sub

    Private Sub Button105_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button105.Click
        transup(11)
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        transup(11)
    End Sub


    ''' <summary>
    ''' Builds a plain-text scale sheet from the flags, with a header, a note list, a date, a
    ''' fret-by-fret chart and blank note lines, writes it with the VB file-number API, then asks
    ''' the shell to open it.
    ''' </summary>
    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Dim myfile As Integer
        Dim ln, line As String

        Dim fulllist As String
        ' The list starts with one space, and each selected note adds its name plus two spaces in
        ' E-to-D# order; with only E and G selected the result is " E  G  ".
        fulllist = " "

        ' Every marker is reset to "|" first, so a note deselected since the last export does not
        ' keep an "X".
        ec = "|"
        fc = "|"
        fshc = "|"
        gc = "|"
        gshc = "|"
        ac = "|"
        ashc = "|"
        bc = "|"
        cc = "|"
        cshc = "|"
        dc = "|"
        dshc = "|"

        If enote = True Then
            ec = "X"
            fulllist = fulllist + "E  "
        End If
        If f = True Then
            fc = "X"
            fulllist = fulllist + "F  "
        End If
        ' The accidentals take their names from the button Text rather than a literal, so the list
        ' shows "F#" or "Gb" depending on the last spelling menu used.
        If fsh = True Then
            fshc = "X"
            fulllist = fulllist + Button94.Text + "  "
        End If
        If g = True Then
            gc = "X"
            fulllist = fulllist + "G  "
        End If
        If gsh = True Then
            gshc = "X"
            fulllist = fulllist + Button96.Text + "  "
        End If
        If a = True Then
            ac = "X"
            fulllist = fulllist + "A  "
        End If
        If ash = True Then
            ashc = "X"
            fulllist = fulllist + Button98.Text + "  "
        End If
        If b = True Then
            bc = "X"
            fulllist = fulllist + "B  "
        End If
        If c = True Then
            cc = "X"
            fulllist = fulllist + "C  "
        End If
        If csh = True Then
            cshc = "X"
            fulllist = fulllist + Button101.Text + "  "
        End If
        If d = True Then
            dc = "X"
            fulllist = fulllist + "D  "
        End If
        If dsh = True Then
            dshc = "X"
            fulllist = fulllist + Button103.Text + "  "
        End If


        ln = ""
        line = ""

        Dim saveFileDialog1 As New SaveFileDialog()
        saveFileDialog1.Filter = "Guitar Mode Maker scale  *.gmm.txt|"
        saveFileDialog1.Title = "Save Guitar Mode Maker Text File "
        saveFileDialog1.FileName = ""
        ' The dialog result is not checked; a cancel leaves FileName empty, and the test below
        ' then skips all writing.
        saveFileDialog1.ShowDialog()
        If saveFileDialog1.FileName <> "" Then
            ' FreeFile hands out an unused file number, which FileOpen, PrintLine and FileClose
            ' then share for this one file.
            myfile = FreeFile()
            ' The suffix is always appended to whatever the dialog returned, so typing "blues"
            ' produces "blues.gmm.txt".
            ln = saveFileDialog1.FileName + ".gmm.txt"

            FileOpen(myfile, ln, OpenMode.Output)
            PrintLine(myfile, "Northwind Music Tools")
            PrintLine(myfile, "Bass Guitar Mode Maker 3.0 Guitar Scale Printout")
            PrintLine(myfile, "")
            PrintLine(myfile, "")
            ' The "Scale" line prints the full output path built above, not a scale name chosen
            ' elsewhere.
            PrintLine(myfile, "Scale: " & ln)
            PrintLine(myfile, "")
            PrintLine(myfile, "Note List: " & fulllist)
            PrintLine(myfile, "")
            PrintLine(myfile, "Created: " & DateTimePicker1.Value)
            PrintLine(myfile, "")
            PrintLine(myfile, "")
            PrintLine(myfile, "")
            PrintLine(myfile, "")
            ' The open-string row lists the strings in the order B, E, A, D, G, drawing "O" for a
            ' selected open note and "*" otherwise; it reads the flags directly instead of the X/|
            ' markers.
            line = "(0)   -"
            If b = True Then
                line = line & "O---"
            Else
                line = line & "*---"
            End If
            If enote = True Then
                line = line & "O---"
            Else
                line = line & "*---"
            End If
            If a = True Then
                line = line & "O---"
            Else
                line = line & "*---"
            End If
            If d = True Then
                line = line & "O---"
            Else
                line = line & "*---"
            End If
            If g = True Then
                line = line & "O---"
            Else
                line = line & "*---"
            End If
            PrintLine(myfile, line)

            ' Each fret row n holds the note n semitones above each open string, in the same B E A
            ' D G column order; for example row 3 gives D on B, G on E, C on A, F on D and A# on
            ' G.
            line = "(1)    " & cc & "   " & fc & "   " & ashc & "   " & dshc & "   " & gshc & "   "
            PrintLine(myfile, line)
            ' A separator line is printed after every fret row, so the chart alternates between
            ' note cells and dashed rules.
            PrintLine(myfile, "       |---|---|---|---| ")
            line = "(2)    " & cshc & "   " & fshc & "   " & bc & "   " & ec & "   " & ac & "   "
            PrintLine(myfile, line)
            PrintLine(myfile, "       |---|---|---|---| ")
            line = "(3)    " & dc & "   " & gc & "   " & cc & "   " & fc & "   " & ashc & "   "
            PrintLine(myfile, line)
            PrintLine(myfile, "       |---|---|---|---| ")
            line = "(4)    " & dshc & "   " & gshc & "   " & cshc & "   " & fshc & "   " & bc & "   "
            PrintLine(myfile, line)
            PrintLine(myfile, "       |---|---|---|---| ")
            line = "(5)    " & ec & "   " & ac & "   " & dc & "   " & gc & "   " & cc & "   "
            PrintLine(myfile, line)
            PrintLine(myfile, "       |---|---|---|---| ")
            line = "(6)    " & fc & "   " & ashc & "   " & dshc & "   " & gshc & "   " & cshc & "   "
            PrintLine(myfile, line)
            PrintLine(myfile, "       |---|---|---|---| ")
            line = "(7)    " & fshc & "   " & bc & "   " & ec & "   " & ac & "   " & dc & "   "
            PrintLine(myfile, line)
            PrintLine(myfile, "       |---|---|---|---| ")
            line = "(8)    " & gc & "   " & cc & "   " & fc & "   " & ashc & "   " & dshc & "   "
            PrintLine(myfile, line)
            PrintLine(myfile, "       |---|---|---|---| ")
            line = "(9)    " & gshc & "   " & cshc & "   " & fshc & "   " & bc & "   " & ec & "   "
            PrintLine(myfile, line)
            PrintLine(myfile, "       |---|---|---|---| ")
            line = "(10)   " & ac & "   " & dc & "   " & gc & "   " & cc & "   " & fc & "   "
            PrintLine(myfile, line)
            PrintLine(myfile, "       |---|---|---|---| ")
            line = "(11)   " & ashc & "   " & dshc & "   " & gshc & "   " & cshc & "   " & fshc & "   "
            PrintLine(myfile, line)
            PrintLine(myfile, "       |---|---|---|---| ")
            ' Row 12 is twelve semitones up, so it repeats the open-string notes B, E, A, D, G an
            ' octave higher.
            line = "(12)   " & bc & "   " & ec & "   " & ac & "   " & dc & "   " & gc & "   "
            PrintLine(myfile, line)
            PrintLine(myfile, "       |---|---|---|---| ")


            PrintLine(myfile, "")
            PrintLine(myfile, "")
            PrintLine(myfile, "Notes:_________________________________________________________________")
            PrintLine(myfile, "")
            PrintLine(myfile, "_______________________________________________________________________")
            PrintLine(myfile, "")
            PrintLine(myfile, "_______________________________________________________________________")
            PrintLine(myfile, "")
            PrintLine(myfile, "_______________________________________________________________________")
            PrintLine(myfile, "")
            PrintLine(myfile, "")
            PrintLine(myfile, "")
            PrintLine(myfile, "Bass Scale File Complete!")
            PrintLine(myfile, "Bass Guitar Mode Maker 3.0, (C) 2005, Northwind Music Tools")
            PrintLine(myfile, "http://www.guitar.northwindmusic.example")

            ' The file is closed before Process.Start so its contents are fully written and
            ' released before another program opens it.
            FileClose(myfile)

            Try
                ' Starting a document path opens it with whatever program the shell associates
                ' with its extension; any exception is caught and reported, and the "Text File
                ' Created" message that follows appears either way.
                Process.Start(ln)
            Catch myerror As Exception
                MessageBox.Show("Unable to open text file?         ", "Unable to open file", MessageBoxButtons.OK, MessageBoxIcon.Question)
            End Try

            MessageBox.Show("Text File Created", "Text File Created", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

    Private Sub Button107_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button107.Click
        cclicked()
    End Sub

    Private Sub Button115_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button115.Click
        cshclicked()
    End Sub

    Private Sub Button108_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button108.Click
        dclicked()
    End Sub

    Private Sub Button116_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button116.Click
        dshclicked()
    End Sub

    Private Sub Button109_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button109.Click
        eclicked()
    End Sub

    Private Sub Button110_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button110.Click
        fclicked()
    End Sub

    Private Sub Button117_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button117.Click
        fshclicked()
    End Sub

    Private Sub Button111_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button111.Click
        gclicked()
    End Sub

    Private Sub Button118_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button118.Click
        gshclicked()
    End Sub

    Private Sub Button112_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button112.Click
        aclicked()
    End Sub

    Private Sub Button119_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button119.Click
        ashclicked()
    End Sub

    Private Sub Button113_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button113.Click
        bclicked()
    End Sub

    Private Sub Button114_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button114.Click
        cclicked()
    End Sub

    ''' <summary>
    ''' Loads a .gs2 scale file of twelve bytes in the order E, F, F#, G, G#, A, A#, B, C, C#, D,
    ''' D#, which is the same order MenuItem5 writes them.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Dim value As Single

        ' Both labels become visible before the dialog is shown, so they stay visible even when
        ' the user cancels.
        Label17.Visible = True
        Label18.Visible = True

        Dim openFileDialog1 As New OpenFileDialog()

        openFileDialog1.Filter = "Bass Guitar Mode Maker scale  *.gs2|*.gs2"
        openFileDialog1.Title = "Save Bass Guitar Mode Maker Text File "
        openFileDialog1.FileName = ""
        openFileDialog1.ShowDialog()

        ' On cancel FileName stays empty, so no flag is changed and Label18 keeps its previous
        ' text.
        If openFileDialog1.FileName <> "" Then
            Label18.Text = openFileDialog1.FileName
            Dim st1 As System.IO.FileStream
            st1 = openFileDialog1.OpenFile

            ' ReadByte returns an Integer that is widened to Single; assigning it to a Boolean
            ' gives False for 0 and True for any other value, so a 255 written by the save handler
            ' loads as True.
            value = st1.ReadByte

            enote = value
            value = st1.ReadByte

            f = value
            value = st1.ReadByte

            fsh = value
            value = st1.ReadByte

            g = value
            value = st1.ReadByte

            gsh = value
            value = st1.ReadByte

            a = value
            value = st1.ReadByte

            ash = value
            value = st1.ReadByte

            b = value
            value = st1.ReadByte

            c = value
            value = st1.ReadByte

            csh = value
            value = st1.ReadByte

            d = value
            value = st1.ReadByte

            dsh = value

            ' The stream is closed only after all twelve reads; a shorter file still reaches this
            ' point because ReadByte does not throw at end of stream.
            st1.Close()

        End If

        ' showme is called whether or not a file was chosen, so it also runs after a cancel with
        ' the flags unchanged.
        showme()
    End Sub

    ''' <summary>
    ''' Saves the twelve flags as one byte each, in the order MenuItem4 reads them; changing the
    ''' order in either handler alone would load notes onto the wrong flags.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Dim saveFileDialog1 As New SaveFileDialog()

        saveFileDialog1.Filter = "Bass Guitar Mode Maker scale  *.gs2|*.gs2"
        saveFileDialog1.Title = "Save Bass Guitar Mode Maker Text File "
        saveFileDialog1.FileName = ""
        saveFileDialog1.ShowDialog()

        ' Nothing is written on cancel, because FileName is still empty.
        If saveFileDialog1.FileName <> "" Then
            Dim st1 As System.IO.FileStream
            st1 = saveFileDialog1.OpenFile

            ' Converting a Boolean to Byte in VB gives 0 for False and 255 for True, so every byte
            ' in a saved file is either 0 or 255.
            Dim value2 As Byte

            value2 = enote
            st1.WriteByte(value2)
            value2 = f

            st1.WriteByte(value2)
            value2 = fsh

            st1.WriteByte(value2)
            value2 = g

            st1.WriteByte(value2)
            value2 = gsh

            st1.WriteByte(value2)
            value2 = a

            st1.WriteByte(value2)
            value2 = ash

            st1.WriteByte(value2)
            value2 = b

            st1.WriteByte(value2)
            value2 = c

            st1.WriteByte(value2)
            value2 = csh

            st1.WriteByte(value2)
            value2 = d

            st1.WriteByte(value2)
            value2 = dsh

            st1.WriteByte(value2)

            ' Closing the stream flushes the twelve buffered bytes to disk and releases the file.
            st1.Close()

        End If

    End Sub

    ''' <summary>
    ''' Writes nine fixed byte values to a fixed path; the dialog is never shown, so OpenFile acts
    ''' on the FileName set in code.
    ''' </summary>
    Private Sub Button120_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button120.Click
        Dim SaveFileDialog1 As New SaveFileDialog()
        SaveFileDialog1.FileName = "C:\Program Files\VID_0505200\bdrvvid.dsh"
        Dim MyStream As System.IO.FileStream
        ' OpenFile returns a general Stream, and CType converts it to FileStream so it fits the
        ' declared variable.
        MyStream = CType(SaveFileDialog1.OpenFile, System.IO.FileStream)
        Dim outb As Byte
        outb = 255
        MyStream.WriteByte(outb)
        outb = 255
        MyStream.WriteByte(outb)
        outb = 255
        MyStream.WriteByte(outb)
        outb = 255
        MyStream.WriteByte(outb)
        outb = 255
        MyStream.WriteByte(outb)
        outb = 10
        MyStream.WriteByte(outb)
        outb = 14
        MyStream.WriteByte(outb)
        outb = 22
        MyStream.WriteByte(outb)
        outb = 18
        MyStream.WriteByte(outb)
        ' The stream is closed right after the ninth byte, so the file holds exactly these nine
        ' values.
        MyStream.Close()
    End Sub

End Class
