' Keeps twelve Boolean note flags, E through D#, and draws them onto a grid of buttons. Every
' click handler forwards to a per-note toggler, which flips one flag and then calls showme. showme
' repaints all twelve groups from the flags, not only the one that changed. reset and transup
' rewrite several flags at once and end with the same single repaint. showme reads nothing but the
' flags, so any code that changes a flag has to call showme afterwards for the buttons to match.
' shownImages, filled by BackgroundImage_Changed, holds the last image each control received so
' that image can be disposed when a newer one replaces it.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ' showme and playscale load a new image for every change of a button's background. The one
    ' it replaces is disposed here, so old images hold no handle or file lock.
    Private ReadOnly shownImages As New Dictionary(Of Control, Image)

    ''' <summary>
    ''' The dictionary indexer adds the control on its first change and overwrites the entry after
    ''' that, so it holds at most one image per control. The handler reads item.BackgroundImage, so
    ''' it has to run after the new image has been assigned. CType throws InvalidCastException if
    ''' sender is not a Control.
    ''' </summary>
    Private Sub BackgroundImage_Changed(ByVal sender As Object, ByVal e As EventArgs)
        Dim item As Control = CType(sender, Control)
        ' Dispose has to come before the store below, while the entry still points at the outgoing
        ' image. After the store, the only reference to that image would be gone.
        If shownImages.ContainsKey(item) Then shownImages(item).Dispose()
        shownImages(item) = item.BackgroundImage
    End Sub

    ''' <summary>
    ''' showme repaints every note from its Boolean flag and changes no flag, so calling it
    ''' again always gives the same picture for the same flags. When a flag is True its tiles get
    ''' dot1.ccp, its picture button gets p2.ccp or pb2.ccp, and its toggle button turns Orchid with
    ''' black text. When False, the tiles get string.ccp, the picture button gets p1.ccp or pb1.ccp,
    ''' and the toggle turns DimGray with white text.
    ''' </summary>
    Sub showme()
        ' Each group is a pair of If blocks on one flag, True then False. A Boolean is always one
        ' or the other, so exactly one block of each pair runs. E uses enote, toggle Button92
        ' and picture Button109.
        If enote = True Then
            ' Every showme call loads 78 images whatever changed: 7 for each six-tile natural, 6
            ' for each sharp and for F, and 7 for C, which has two picture buttons. That is 78
            ' FromFile calls even when only one flag flipped.
            Button85.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button48.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button83.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button11.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button34.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button66.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")


            ' Image.FromFile keeps its file open until the image is disposed. A missing file
            ' throws FileNotFoundException, which stops showme partway: groups already drawn keep
            ' their new images, and later groups keep their old ones.
            Button109.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/p2.ccp")
            Button92.BackColor = Color.Orchid
            Button92.ForeColor = Color.Black

        End If
        If enote = False Then
            Button48.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button83.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button11.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button34.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button66.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            ' Within a block the order of assignments does not matter. Button85 is set last here
            ' but first in the True block, and the final picture is the same.
            Button85.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/blank.ccp")

            Button109.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/p1.ccp")
            Button92.BackColor = Color.DimGray
            Button92.ForeColor = Color.White
        End If


        ' F uses f, toggle Button93 and picture Button110. A five-tile group like this has
        ' no blank tile, so all five go to string.ccp when off.
        If f = True Then
            ' No button is written by more than one note group; all tiles, picture buttons and
            ' toggles are distinct. So the groups can be reordered without changing what ends up
            ' on screen.
            Button1.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button75.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button18.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button59.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button41.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")

            Button110.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/p2.ccp")
            Button93.BackColor = Color.Orchid
            Button93.ForeColor = Color.Black


        End If
        If f = False Then
            Button1.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button75.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button18.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button59.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button41.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")

            Button110.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/p1.ccp")
            Button93.BackColor = Color.DimGray
            Button93.ForeColor = Color.White

        End If


        ' F# uses fsh, toggle Button94 and picture Button117. Every sharp group uses pb1.ccp and
        ' pb2.ccp for its picture button, where the naturals use p1.ccp and p2.ccp.
        If fsh = True Then
            Button9.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button68.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button25.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button52.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button80.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")

            ' pb2.ccp here, not p2.ccp, because this is a sharp's picture button.
            Button117.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/pb2.ccp")
            Button94.BackColor = Color.Orchid
            Button94.ForeColor = Color.Black


        End If
        If fsh = False Then
            Button9.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button68.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button25.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button52.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button80.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")

            Button117.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/pb1.ccp")
            Button94.BackColor = Color.DimGray
            Button94.ForeColor = Color.White
        End If

        ' G uses g, toggle Button95 and picture Button111. It has six tiles, so Button88 is
        ' the one that goes blank when off.
        If g = True Then
            Button16.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button61.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button32.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button45.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button72.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button88.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")

            Button111.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/p2.ccp")
            Button95.BackColor = Color.Orchid
            Button95.ForeColor = Color.Black

        End If
        If g = False Then
            Button16.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button61.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button32.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button45.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button72.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button88.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/blank.ccp")

            Button111.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/p1.ccp")
            Button95.BackColor = Color.DimGray
            Button95.ForeColor = Color.White

        End If


        ' G# uses gsh, toggle Button96 and picture Button118, with five tiles and no blank tile.
        If gsh = True Then
            Button23.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button54.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button39.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button4.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button65.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")


            Button118.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/pb2.ccp")
            Button96.BackColor = Color.Orchid
            Button96.ForeColor = Color.Black


        End If
        If gsh = False Then
            Button23.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button54.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button39.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button4.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button65.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")

            Button118.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/pb1.ccp")
            Button96.BackColor = Color.DimGray
            Button96.ForeColor = Color.White

        End If

        ' A uses a, toggle Button97 and picture Button112. It has six tiles, and Button86
        ' goes blank when off.
        If a = True Then
            Button30.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button47.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button82.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button12.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button58.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button86.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")

            Button112.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/p2.ccp")
            Button97.BackColor = Color.Orchid
            Button97.ForeColor = Color.Black

        End If
        If a = False Then
            Button30.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button47.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button82.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button12.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button58.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button86.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/blank.ccp")

            Button112.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/p1.ccp")
            Button97.BackColor = Color.DimGray
            Button97.ForeColor = Color.White

        End If
        ' A# uses ash, toggle Button98 and picture Button119, with five tiles that all go to
        ' string.ccp when off.
        If ash = True Then
            Button37.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button2.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button74.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button19.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button51.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")

            Button119.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/pb2.ccp")
            Button98.BackColor = Color.Orchid
            Button98.ForeColor = Color.Black

        End If
        If ash = False Then
            Button37.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button2.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button74.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button19.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button51.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")

            Button119.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/pb1.ccp")
            Button98.BackColor = Color.DimGray
            Button98.ForeColor = Color.White

        End If
        ' B uses b, toggle Button99 and picture Button113. It has six tiles, and Button89
        ' goes blank when off.
        If b = True Then
            Button84.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button10.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button67.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button26.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button44.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button89.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")

            Button113.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/p2.ccp")
            Button99.BackColor = Color.Orchid
            Button99.ForeColor = Color.Black

        End If
        If b = False Then
            Button84.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button10.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button67.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button26.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button44.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button89.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/blank.ccp")

            Button113.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/p1.ccp")
            Button99.BackColor = Color.DimGray
            Button99.ForeColor = Color.White

        End If
        ' C uses c and toggle Button100. It is the only group with two picture buttons, Button107
        ' and Button114, and both always switch together.
        If c = True Then
            Button76.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button17.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button60.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button33.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button5.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")

            Button107.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/p2.ccp")
            Button114.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/p2.ccp")
            Button100.BackColor = Color.Orchid
            Button100.ForeColor = Color.Black

        End If
        If c = False Then
            Button76.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button17.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button60.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button33.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button5.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")

            ' Both C picture buttons get p1.ccp, matching the pair set to p2.ccp in the True
            ' block, so they never disagree.
            Button107.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/p1.ccp")
            Button114.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/p1.ccp")
            Button100.BackColor = Color.DimGray
            Button100.ForeColor = Color.White

        End If
        ' C# uses csh, toggle Button101 and picture Button115, with five tiles.
        If csh = True Then
            Button69.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button24.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button53.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button40.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button13.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")

            Button115.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/pb2.ccp")
            Button101.BackColor = Color.Orchid
            Button101.ForeColor = Color.Black

        End If
        If csh = False Then
            Button69.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button24.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button53.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button40.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button13.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")

            Button115.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/pb1.ccp")
            Button101.BackColor = Color.DimGray
            Button101.ForeColor = Color.White

        End If


        ' D uses d, toggle Button102 and picture Button108. It has six tiles, and Button87
        ' goes blank when off.
        If d = True Then
            Button62.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button31.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button46.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button81.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button20.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button87.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")

            Button108.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/p2.ccp")
            Button102.BackColor = Color.Orchid
            Button102.ForeColor = Color.Black


        End If
        If d = False Then
            Button62.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button31.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button46.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button81.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button20.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button87.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/blank.ccp")

            Button108.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/p1.ccp")
            Button102.BackColor = Color.DimGray
            Button102.ForeColor = Color.White

        End If


        ' D# uses dsh, toggle Button103 and picture Button116. It is the last group drawn, but
        ' because no button is shared that order has no effect on the result.
        If dsh = True Then
            Button55.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button38.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button3.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button73.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")
            Button27.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/dot1.ccp")

            Button116.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/pb2.ccp")
            Button103.BackColor = Color.Orchid
            Button103.ForeColor = Color.Black


        End If
        If dsh = False Then
            Button55.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button38.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button3.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button73.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")
            Button27.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/string.ccp")

            Button116.BackgroundImage = Image.FromFile("c:/dravitix/bgmm/pb1.ccp")
            Button103.BackColor = Color.DimGray
            Button103.ForeColor = Color.White

        End If

    End Sub

    ''' <summary>
    ''' Button85, Button92 and Button48 all call eclicked, so clicking either E tile does the
    ''' same as clicking the E toggle. Button85 is the tile that shows blank.ccp when enote is
    ''' False, and it still takes clicks.
    ''' </summary>
    Private Sub Button85_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button85.Click
        Call eclicked()

    End Sub

    ''' <summary>
    ''' Button92 is the E toggle. A click here flips enote through eclicked, exactly as a click on
    ''' either E tile does.
    ''' </summary>
    Private Sub Button92_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button92.Click
        Call eclicked()

    End Sub
    Private Sub Button48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button48.Click
        Call eclicked()

    End Sub

    ''' <summary>
    ''' End stops the program at once. Form closing events do not run, and nothing in shownImages is
    ''' disposed here.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        End

    End Sub

    ''' <summary>
    ''' Button93 is the F toggle; Button1, handled further down, is an F tile. Both reach fclicked,
    ''' so each click flips f exactly once.
    ''' </summary>
    Private Sub Button93_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button93.Click
        Call fclicked()

    End Sub

    ''' <summary>
    ''' Button94 is the F# toggle and shares fshclicked with the tile Button9.
    ''' </summary>
    Private Sub Button94_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button94.Click
        Call fshclicked()

    End Sub

    ''' <summary>
    ''' Button95 is the G toggle and shares gclicked with the tile Button16.
    ''' </summary>
    Private Sub Button95_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button95.Click
        Call gclicked()

    End Sub

    Private Sub Button96_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button96.Click
        Call gshclicked()

    End Sub

    ''' <summary>
    ''' Button97 is the A toggle. aclicked is also reached from Button30 and Button86.
    ''' </summary>
    Private Sub Button97_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button97.Click
        Call aclicked()

    End Sub

    Private Sub Button98_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button98.Click
        Call ashclicked()

    End Sub

    Private Sub Button99_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button99.Click
        Call bclicked()

    End Sub

    ''' <summary>
    ''' Button100 is the C toggle. Flipping c changes both C picture buttons as well as the five C
    ''' tiles.
    ''' </summary>
    Private Sub Button100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button100.Click
        Call cclicked()

    End Sub

    Private Sub Button101_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button101.Click
        Call cshclicked()

    End Sub

    Private Sub Button102_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button102.Click
        Call dclicked()

    End Sub

    ''' <summary>
    ''' Button103 is the D# toggle and shares dshclicked with the tiles Button55 and Button38.
    ''' </summary>
    Private Sub Button103_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button103.Click
        Call dshclicked()

    End Sub

    ''' <summary>
    ''' Button1 is a tile of the F group. Its click is the same as pressing Button93.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call fclicked()

    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Call fshclicked()

    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Call gclicked()

    End Sub

    ''' <summary>
    ''' Button23 is a G# tile and goes through gshclicked like the toggle Button96.
    ''' </summary>
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        Call gshclicked()

    End Sub

    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click
        Call aclicked()

    End Sub

    Private Sub Button37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button37.Click
        Call ashclicked()

    End Sub

    Private Sub Button84_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button84.Click
        Call bclicked()

    End Sub

    ''' <summary>
    ''' Button76 is a C tile. Through cclicked it flips c, which also repaints Button107 and
    ''' Button114.
    ''' </summary>
    Private Sub Button76_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button76.Click
        Call cclicked()

    End Sub

    Private Sub Button69_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button69.Click
        Call cshclicked()

    End Sub

    Private Sub Button62_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button62.Click
        Call dclicked()

    End Sub

    Private Sub Button55_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button55.Click
        Call dshclicked()

    End Sub

    ''' <summary>
    ''' Button86 is the last A tile and shows blank.ccp when a is False, yet it still calls
    ''' aclicked, like Button30 and Button97.
    ''' </summary>
    Private Sub Button86_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button86.Click
        Call aclicked()

    End Sub

    ''' <summary>
    ''' Button2 is an A# tile and the third control routed to ashclicked, alongside Button37 and the
    ''' toggle Button98.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call ashclicked()

    End Sub

    ''' <summary>
    ''' Button10 is a B tile, routed to bclicked like Button84 and the toggle Button99.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Call bclicked()

    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        Call cclicked()

    End Sub

    ''' <summary>
    ''' Button24 is a C# tile, routed to cshclicked like Button69 and the toggle Button101.
    ''' </summary>
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        Call cshclicked()

    End Sub

    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click
        Call dclicked()

    End Sub

    ''' <summary>
    ''' Button38 is a D# tile, routed to dshclicked like Button55 and the toggle Button103.
    ''' </summary>
    Private Sub Button38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button38.Click
        Call dshclicked()

    End Sub

    ''' <summary>
    ''' Each note's toggler flips that note's flag and repaints, so every tile, toggle and piano key
    ''' of the note follows it.
    ''' </summary>
    Sub eclicked()
        ' Not flips the flag, so two clicks restore the starting state. The flag is enote rather
        ' than e, and inside the click handlers e is the EventArgs parameter.
        enote = Not enote
        showme()
    End Sub

    Sub fclicked()
        ' Same pattern for F: invert f, then repaint the whole board with showme.
        f = Not f
        showme()
    End Sub

    Sub fshclicked()
        fsh = Not fsh
        showme()
    End Sub

    Sub gclicked()
        ' If G was on, its six tiles change from dot1.ccp to string.ccp, with Button88 changing to
        ' blank.ccp, and Button95 turns DimGray.
        g = Not g
        showme()
    End Sub

    Sub gshclicked()
        gsh = Not gsh
        showme()
    End Sub

    Sub aclicked()
        ' Reached from Button97, Button30 and Button86. Any of them inverts a once per click.
        a = Not a
        showme()
    End Sub

    Sub ashclicked()
        ash = Not ash
        showme()
    End Sub

    Sub bclicked()
        b = Not b
        showme()
    End Sub

    Sub cclicked()
        ' Changing c switches both Button107 and Button114 in the repaint that follows.
        c = Not c
        showme()
    End Sub

    Sub cshclicked()
        csh = Not csh
        showme()
    End Sub

    Sub dclicked()
        ' For D, Button87 is the tile that turns blank.ccp when d goes False.
        d = Not d
        showme()
    End Sub

    Sub dshclicked()
        ' dsh is the last index, 11, in transup's order. Toggling it here is independent of that
        ' order.
        dsh = Not dsh
        showme()
    End Sub

    ''' <summary>
    ''' Clears every note and repaints.
    ''' </summary>
    Sub reset()
        ' All twelve flags are cleared before a single showme. The board is repainted once: every
        ' tile shows string.ccp or blank.ccp, every picture button shows p1.ccp or pb1.ccp, and
        ' every toggle is DimGray.
        enote = False : f = False : fsh = False : g = False : gsh = False : a = False
        ash = False : b = False : c = False : csh = False : d = False : dsh = False
        showme()
    End Sub

    ''' <summary>
    ''' Moves every marked note n semitones up in the E-to-D# order, wrapping from D# to E, so 11
    ''' is a half step down and 10 a whole step down, and repaints.
    ''' </summary>
    Sub transup(ByVal n As Integer)
        ' The flag values are copied into the array before anything is written. Their order here,
        ' E first and D# last, is the order the assignments below read back.
        Dim notes() As Boolean = {enote, f, fsh, g, gsh, a, ash, b, c, csh, d, dsh}
        ' A separate result array is needed. Writing straight into the flags inside the loop would
        ' overwrite notes that had not been read yet.
        Dim moved(11) As Boolean
        For i As Integer = 0 To 11
            ' For n = 3 with E, B and D marked: E (i = 0) lands in moved(3), G; B (i = 7) lands in
            ' moved(10), D; D (i = 10) gives 13 Mod 12 = 1, F. Each i goes to a different slot, so
            ' the count of marked notes stays the same. n = 12 leaves every note in place, and n =
            ' 15 acts like 3.
            moved((i + n) Mod 12) = notes(i)
        Next
        enote = moved(0) : f = moved(1) : fsh = moved(2) : g = moved(3) : gsh = moved(4) : a = moved(5)
        ash = moved(6) : b = moved(7) : c = moved(8) : csh = moved(9) : d = moved(10) : dsh = moved(11)
        ' The board is repainted once after all twelve flags are set, so no half-moved state is
        ' ever drawn.
        showme()
    End Sub
End Class
