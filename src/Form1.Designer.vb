Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem13 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem16 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem17 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem27 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem30 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem35 As System.Windows.Forms.MenuItem
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    Private components As System.ComponentModel.IContainer

    ' Note names in the E-to-D# order that the flags, the toggles and the .gs2 file use.
    Private ReadOnly noteNames() As String = {"E", "F", "F#", "G", "G#", "A", "A#", "B", "C", "C#", "D", "D#"}

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Lays out the window: the fretboard (frets 0 to 12 left to right, strings G D A E B top to
    ''' bottom), the fret markers below it, the twelve note toggles, the piano octave, the tool
    ''' buttons, the play picture, the date, the file labels, the key entry and the menus.
    ''' </summary>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.SuspendLayout()

        ' Fretboard tiles: Tile(fret, string), strings numbered 0 E, 1 A, 2 D, 3 G, 4 B.
        Button85 = Tile(0, 0) : Button86 = Tile(0, 1) : Button87 = Tile(0, 2) : Button88 = Tile(0, 3) : Button89 = Tile(0, 4)
        Button1 = Tile(1, 0) : Button2 = Tile(1, 1) : Button3 = Tile(1, 2) : Button4 = Tile(1, 3) : Button5 = Tile(1, 4)
        Button9 = Tile(2, 0) : Button10 = Tile(2, 1) : Button11 = Tile(2, 2) : Button12 = Tile(2, 3) : Button13 = Tile(2, 4)
        Button16 = Tile(3, 0) : Button17 = Tile(3, 1) : Button18 = Tile(3, 2) : Button19 = Tile(3, 3) : Button20 = Tile(3, 4)
        Button23 = Tile(4, 0) : Button24 = Tile(4, 1) : Button25 = Tile(4, 2) : Button26 = Tile(4, 3) : Button27 = Tile(4, 4)
        Button30 = Tile(5, 0) : Button31 = Tile(5, 1) : Button32 = Tile(5, 2) : Button33 = Tile(5, 3) : Button34 = Tile(5, 4)
        Button37 = Tile(6, 0) : Button38 = Tile(6, 1) : Button39 = Tile(6, 2) : Button40 = Tile(6, 3) : Button41 = Tile(6, 4)
        Button84 = Tile(7, 0) : Button83 = Tile(7, 1) : Button82 = Tile(7, 2) : Button81 = Tile(7, 3) : Button80 = Tile(7, 4)
        Button76 = Tile(8, 0) : Button75 = Tile(8, 1) : Button74 = Tile(8, 2) : Button73 = Tile(8, 3) : Button72 = Tile(8, 4)
        Button69 = Tile(9, 0) : Button68 = Tile(9, 1) : Button67 = Tile(9, 2) : Button66 = Tile(9, 3) : Button65 = Tile(9, 4)
        Button62 = Tile(10, 0) : Button61 = Tile(10, 1) : Button60 = Tile(10, 2) : Button59 = Tile(10, 3) : Button58 = Tile(10, 4)
        Button55 = Tile(11, 0) : Button54 = Tile(11, 1) : Button53 = Tile(11, 2) : Button52 = Tile(11, 3) : Button51 = Tile(11, 4)
        Button48 = Tile(12, 0) : Button47 = Tile(12, 1) : Button46 = Tile(12, 2) : Button45 = Tile(12, 3) : Button44 = Tile(12, 4)

        ' Fret markers under frets 0, 1, 2, 3, 4, 5, 8, 9, 10, 11 and 12: Marker(fret, part, parts).
        Button91 = Marker(0, 0, 1) : Button7 = Marker(1, 0, 2) : Button8 = Marker(1, 1, 2) : Button15 = Marker(2, 0, 1)
        Button22 = Marker(3, 0, 1) : Button29 = Marker(4, 0, 1) : Button36 = Marker(5, 0, 1) : Button78 = Marker(8, 0, 2)
        Button77 = Marker(8, 1, 2) : Button70 = Marker(9, 0, 1) : Button63 = Marker(10, 0, 1) : Button56 = Marker(11, 0, 1)
        Button49 = Marker(12, 0, 1)

        ' Note toggles, E to D#.
        Button92 = Toggle(0) : Button93 = Toggle(1) : Button94 = Toggle(2) : Button95 = Toggle(3)
        Button96 = Toggle(4) : Button97 = Toggle(5) : Button98 = Toggle(6) : Button99 = Toggle(7)
        Button100 = Toggle(8) : Button101 = Toggle(9) : Button102 = Toggle(10) : Button103 = Toggle(11)

        ' Piano octave: black keys first, so they stand in front of the white keys.
        Button115 = NewButton("C#", 38, 230, 28, 80) : Button116 = NewButton("D#", 80, 230, 28, 80)
        Button117 = NewButton("F#", 164, 230, 28, 80) : Button118 = NewButton("G#", 206, 230, 28, 80)
        Button119 = NewButton("A#", 248, 230, 28, 80)
        For Each key As Button In New Button() {Button115, Button116, Button117, Button118, Button119}
            key.ForeColor = Color.White
        Next
        Button107 = NewButton("C", 10, 230, 42, 130) : Button108 = NewButton("D", 52, 230, 42, 130)
        Button109 = NewButton("E", 94, 230, 42, 130) : Button110 = NewButton("F", 136, 230, 42, 130)
        Button111 = NewButton("G", 178, 230, 42, 130) : Button112 = NewButton("A", 220, 230, 42, 130)
        Button113 = NewButton("B", 262, 230, 42, 130) : Button114 = NewButton("C", 304, 230, 42, 130)
        For Each key As Button In New Button() {Button107, Button108, Button109, Button110, Button111, Button112, Button113, Button114}
            key.TextAlign = ContentAlignment.BottomCenter
        Next

        ' Tools.
        Button104 = NewButton("Transpose up a half step", 370, 230, 170, 28)
        Button105 = NewButton("Transpose down a half step", 370, 262, 170, 28)
        Button106 = NewButton("Clear all notes", 370, 294, 170, 28)
        Button120 = NewButton("Write trial file", 370, 326, 170, 28)
        Label16 = New Label : Place(Label16, "Play the scale:", 548, 230, 90, 20)
        PictureBox1 = New PictureBox : Place(PictureBox1, "", 560, 252, 60, 60)
        PictureBox1.BackColor = Color.ForestGreen
        PictureBox1.Cursor = Cursors.Hand
        DateTimePicker1 = New DateTimePicker : Place(DateTimePicker1, "", 640, 230, 200, 24)
        DateTimePicker1.Format = DateTimePickerFormat.Short
        Label17 = New Label : Place(Label17, "Opened scale file:", 640, 262, 200, 18)
        Label18 = New Label : Place(Label18, "", 640, 280, 200, 18)
        Label19 = New Label : Place(Label19, "Registration code:", 640, 302, 200, 18)
        TextBox1 = New TextBox : Place(TextBox1, "", 640, 320, 200, 22)
        Label13 = New Label : Place(Label13, "Click here to exit; restart to register.", 640, 344, 200, 18)
        For Each hidden As Control In New Control() {Label13, Label17, Label18, Label19, TextBox1}
            hidden.Visible = False
        Next

        ' Menus.
        MenuItem4 = New MenuItem("&Open scale (.gs2)...") : MenuItem5 = New MenuItem("&Save scale (.gs2)...")
        MenuItem7 = New MenuItem("&Export text chart...") : MenuItem2 = New MenuItem("E&xit")
        MenuItem1 = New MenuItem("&File", New MenuItem() {MenuItem4, MenuItem5, MenuItem7, MenuItem2})
        MenuItem9 = New MenuItem("Up a &half step") : MenuItem10 = New MenuItem("&Down a half step")
        MenuItem12 = New MenuItem("Up a &whole step") : MenuItem13 = New MenuItem("Down a wh&ole step")
        MenuItem8 = New MenuItem("&Transpose", New MenuItem() {MenuItem9, MenuItem10, MenuItem12, MenuItem13})
        MenuItem17 = New MenuItem("&Sharps") : MenuItem18 = New MenuItem("&Flats")
        MenuItem16 = New MenuItem("&Accidentals", New MenuItem() {MenuItem17, MenuItem18})
        MenuItem23 = New MenuItem("&Play the scale")
        MenuItem22 = New MenuItem("&Play", New MenuItem() {MenuItem23})
        MenuItem26 = New MenuItem("Tone set &1") : MenuItem27 = New MenuItem("Tone set &2") : MenuItem28 = New MenuItem("Tone set &3")
        MenuItem25 = New MenuItem("T&ones", New MenuItem() {MenuItem26, MenuItem27, MenuItem28})
        MenuItem32 = New MenuItem("&Manual (PDF)") : MenuItem20 = New MenuItem("&Web site")
        MenuItem21 = New MenuItem("&Register...") : MenuItem35 = New MenuItem("&Enter registration code")
        MenuItem36 = New MenuItem("&Hide registration code entry") : MenuItem30 = New MenuItem("&About")
        MenuItem36.Visible = False
        MenuItem19 = New MenuItem("&Help", New MenuItem() {MenuItem32, MenuItem20, MenuItem21, MenuItem35, MenuItem36, MenuItem30})
        MainMenu1 = New MainMenu(New MenuItem() {MenuItem1, MenuItem8, MenuItem16, MenuItem22, MenuItem25, MenuItem19})
        Me.Menu = MainMenu1

        Me.ClientSize = New Size(850, 370)
        Me.Text = "Bass scales"
        Me.ResumeLayout(False)
    End Sub

    Private Sub Place(ByVal item As Control, ByVal caption As String, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer)
        item.Text = caption
        item.SetBounds(x, y, w, h)
        Me.Controls.Add(item)
    End Sub

    Private Function NewButton(ByVal caption As String, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal h As Integer) As Button
        NewButton = New Button
        NewButton.BackgroundImageLayout = ImageLayout.Stretch
        AddHandler NewButton.BackgroundImageChanged, AddressOf BackgroundImage_Changed
        Place(NewButton, caption, x, y, w, h)
    End Function

    Private Function Tile(ByVal fret As Integer, ByVal stringNumber As Integer) As Button
        Dim openNote() As Integer = {0, 5, 10, 3, 7}
        Dim row() As Integer = {3, 2, 1, 0, 4}
        Return NewButton(noteNames((openNote(stringNumber) + fret) Mod 12), 10 + fret * 64, 10 + row(stringNumber) * 30, 62, 28)
    End Function

    Private Function Marker(ByVal fret As Integer, ByVal part As Integer, ByVal parts As Integer) As Button
        Return NewButton("", 10 + fret * 64 + part * 62 \ parts, 162, 62 \ parts, 12)
    End Function

    Private Function Toggle(ByVal note As Integer) As Button
        Return NewButton(noteNames(note), 10 + note * 70, 185, 66, 30)
    End Function

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Stand-in for the five stored registration codes, which are the maker's and not in this
        ' source: it refuses every code, as -1 is no typed character's code.
        cvsa = Enumerable.Repeat(-1, 16).ToArray()
        cvsb = cvsa : cvsc = cvsa : cvsd = cvsa : cvse = cvsa
        checkreg()
        showme()
    End Sub

End Class
