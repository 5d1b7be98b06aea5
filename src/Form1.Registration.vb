' Enforces a counted trial for the form and accepts a typed registration code. checkreg reads nine
' bytes from each of two fixed-path files and checks fixed positions against constants and against
' each other, calling failreg on every mismatch. It then counts down the stored use figure and
' rewrites both files through writeusefile. Typing in TextBox1 fills cv and runs vplayer, which
' compares it with five stored code arrays and, on a match, writes the registered byte pattern
' through writevalidreg. failreg hides the form's buttons and entry controls, and MenuItem21 shows
' the entry controls again while trial is 0.
Imports System.IO
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

#Region " Component Declarations "
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents Button33 As System.Windows.Forms.Button
    Friend WithEvents Button34 As System.Windows.Forms.Button
    Friend WithEvents Button36 As System.Windows.Forms.Button
    Friend WithEvents Button37 As System.Windows.Forms.Button
    Friend WithEvents Button38 As System.Windows.Forms.Button
    Friend WithEvents Button39 As System.Windows.Forms.Button
    Friend WithEvents Button40 As System.Windows.Forms.Button
    Friend WithEvents Button41 As System.Windows.Forms.Button
    Friend WithEvents Button44 As System.Windows.Forms.Button
    Friend WithEvents Button45 As System.Windows.Forms.Button
    Friend WithEvents Button46 As System.Windows.Forms.Button
    Friend WithEvents Button48 As System.Windows.Forms.Button
    Friend WithEvents Button49 As System.Windows.Forms.Button
    Friend WithEvents Button51 As System.Windows.Forms.Button
    Friend WithEvents Button52 As System.Windows.Forms.Button
    Friend WithEvents Button53 As System.Windows.Forms.Button
    Friend WithEvents Button54 As System.Windows.Forms.Button
    Friend WithEvents Button55 As System.Windows.Forms.Button
    Friend WithEvents Button56 As System.Windows.Forms.Button
    Friend WithEvents Button58 As System.Windows.Forms.Button
    Friend WithEvents Button59 As System.Windows.Forms.Button
    Friend WithEvents Button60 As System.Windows.Forms.Button
    Friend WithEvents Button61 As System.Windows.Forms.Button
    Friend WithEvents Button62 As System.Windows.Forms.Button
    Friend WithEvents Button63 As System.Windows.Forms.Button
    Friend WithEvents Button65 As System.Windows.Forms.Button
    Friend WithEvents Button66 As System.Windows.Forms.Button
    Friend WithEvents Button67 As System.Windows.Forms.Button
    Friend WithEvents Button68 As System.Windows.Forms.Button
    Friend WithEvents Button69 As System.Windows.Forms.Button
    Friend WithEvents Button70 As System.Windows.Forms.Button
    Friend WithEvents Button72 As System.Windows.Forms.Button
    Friend WithEvents Button73 As System.Windows.Forms.Button
    Friend WithEvents Button74 As System.Windows.Forms.Button
    Friend WithEvents Button75 As System.Windows.Forms.Button
    Friend WithEvents Button76 As System.Windows.Forms.Button
    Friend WithEvents Button77 As System.Windows.Forms.Button
    Friend WithEvents Button78 As System.Windows.Forms.Button
    Friend WithEvents Button80 As System.Windows.Forms.Button
    Friend WithEvents Button81 As System.Windows.Forms.Button
    Friend WithEvents Button82 As System.Windows.Forms.Button
    Friend WithEvents Button83 As System.Windows.Forms.Button
    Friend WithEvents Button84 As System.Windows.Forms.Button
    Friend WithEvents Button85 As System.Windows.Forms.Button
    Friend WithEvents Button86 As System.Windows.Forms.Button
    Friend WithEvents Button87 As System.Windows.Forms.Button
    Friend WithEvents Button88 As System.Windows.Forms.Button
    Friend WithEvents Button89 As System.Windows.Forms.Button
    Friend WithEvents Button91 As System.Windows.Forms.Button
    Friend WithEvents Button92 As System.Windows.Forms.Button
    Friend WithEvents Button93 As System.Windows.Forms.Button
    Friend WithEvents Button95 As System.Windows.Forms.Button
    Friend WithEvents Button97 As System.Windows.Forms.Button
    Friend WithEvents Button99 As System.Windows.Forms.Button
    Friend WithEvents Button100 As System.Windows.Forms.Button
    Friend WithEvents Button102 As System.Windows.Forms.Button
    Friend WithEvents Button47 As System.Windows.Forms.Button
    Friend WithEvents Button104 As System.Windows.Forms.Button
    Friend WithEvents Button105 As System.Windows.Forms.Button
    Friend WithEvents Button106 As System.Windows.Forms.Button
    Friend WithEvents Button107 As System.Windows.Forms.Button
    Friend WithEvents Button108 As System.Windows.Forms.Button
    Friend WithEvents Button109 As System.Windows.Forms.Button
    Friend WithEvents Button110 As System.Windows.Forms.Button
    Friend WithEvents Button111 As System.Windows.Forms.Button
    Friend WithEvents Button112 As System.Windows.Forms.Button
    Friend WithEvents Button113 As System.Windows.Forms.Button
    Friend WithEvents Button114 As System.Windows.Forms.Button
    Friend WithEvents Button115 As System.Windows.Forms.Button
    Friend WithEvents Button116 As System.Windows.Forms.Button
    Friend WithEvents Button117 As System.Windows.Forms.Button
    Friend WithEvents Button118 As System.Windows.Forms.Button
    Friend WithEvents Button119 As System.Windows.Forms.Button
    Friend WithEvents Button120 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
#End Region

#End Region

#Region " Declarations "
    ''' <summary>
    ''' Character codes of the typed text in slots 1 to 15; vplayer never reads slot 0.
    ''' </summary>
    Dim cv() As Integer
    ''' <summary>
    ''' Form-level loop counter shared by all five loops in vplayer.
    ''' </summary>
    Dim x As Integer
    ''' <summary>
    ''' checkreg sets this to 0 before its last branch, and both that branch and MenuItem21 act only
    ''' when it is 0.
    ''' </summary>
    Dim trial As Int16
    ''' <summary>
    ''' Five code arrays, each compared with cv slot by slot from 1 to 15 in vplayer.
    ''' </summary>
    Dim cvsa() As Integer
    Dim cvsb() As Integer
    Dim cvsc() As Integer
    Dim cvsd() As Integer
    Dim cvse() As Integer
    ''' <summary>
    ''' Match flags for vplayer's five comparisons: 1 while every slot so far matches, 0 after the
    ''' first mismatch.
    ''' </summary>
    Dim noone As Integer
    Dim noonf As Integer
    Dim noong As Integer
    Dim noonh As Integer
    Dim nooni As Integer

#End Region


#Region " Registration "
    ''' <summary>
    ''' Bytes a to i, in file order, from C:\dravitix\bgmm\bdrvvid.dsh; all become 0 if that file
    ''' can't be read in full.
    ''' </summary>
    Dim cka1 As Byte
    Dim ckb1 As Byte
    Dim ckc1 As Byte
    Dim ckd1 As Byte
    Dim cke1 As Byte
    Dim ckf1 As Byte
    Dim ckg1 As Byte
    Dim ckh1 As Byte
    Dim cki1 As Byte
    ''' <summary>
    ''' Bytes a to i, in the same order, from the copy under C:\Program Files\VID_0505200.
    ''' </summary>
    Dim cka2 As Byte
    Dim ckb2 As Byte
    Dim ckc2 As Byte
    Dim ckd2 As Byte
    Dim cke2 As Byte
    Dim ckf2 As Byte
    Dim ckg2 As Byte
    Dim ckh2 As Byte
    Dim cki2 As Byte
    ''' <summary>
    ''' Uses remaining after this run: byte f of the first file minus one, clamped to at least 0
    ''' before it is written back.
    ''' </summary>
    Dim usesleft As Int16

    ''' <summary>
    ''' Checks both files and counts down one use. A read failure on the first file is caught and
    ''' zeroes its bytes, so every later constant check on them fails. The second file is read
    ''' outside the Try, so a failure there throws out of checkreg. Each failed check calls failreg
    ''' separately and execution then continues, so several mismatches show the message several
    ''' times.
    ''' </summary>
    Sub checkreg()
        Try

            ' Only FileName is set and ShowDialog is never called, so OpenFile opens that fixed
            ' path for reading without showing any dialog.
            Dim regambient As New OpenFileDialog
            Dim scaleback As String = ""
            regambient.FileName = "C:\dravitix\bgmm\bdrvvid.dsh"
            Dim afile As FileStream = regambient.OpenFile()
            ' ReadByte returns -1 at end of file and CByte(-1) throws an OverflowException, so a
            ' file shorter than nine bytes lands in the Catch below.
            cka1 = CByte(afile.ReadByte)
            ckb1 = CByte(afile.ReadByte)
            ckc1 = CByte(afile.ReadByte)
            ckd1 = CByte(afile.ReadByte)
            cke1 = CByte(afile.ReadByte)
            ckf1 = CByte(afile.ReadByte)
            ckg1 = CByte(afile.ReadByte)
            ckh1 = CByte(afile.ReadByte)
            cki1 = CByte(afile.ReadByte)
            afile.Close()
        Catch ex As Exception
            cka1 = 0
            ckb1 = 0
            ckc1 = 0
            ckd1 = 0
            cke1 = 0
            ckf1 = 0
            ckg1 = 0
            ckh1 = 0
            cki1 = 0
        End Try
        Dim regprog As New OpenFileDialog
        regprog.FileName = "C:\Program Files\VID_0505200\bdrvvid.dsh"
        ' No Try here, so a missing file or one shorter than nine bytes raises an exception to
        ' checkreg's caller.
        Dim progfile As FileStream = regprog.OpenFile()
        cka2 = CByte(progfile.ReadByte)
        ckb2 = CByte(progfile.ReadByte)
        ckc2 = CByte(progfile.ReadByte)
        ckd2 = CByte(progfile.ReadByte)
        cke2 = CByte(progfile.ReadByte)
        ckf2 = CByte(progfile.ReadByte)
        ckg2 = CByte(progfile.ReadByte)
        ckh2 = CByte(progfile.ReadByte)
        cki2 = CByte(progfile.ReadByte)
        progfile.Close()

        ' Bytes a, b, d and e must be 255 in both files; bytes c, f and h are never compared with
        ' a constant.
        If cka1 <> 255 Then
            failreg()
        End If
        If cka2 <> 255 Then
            failreg()
        End If

        If ckb1 <> 255 Then
            failreg()
        End If
        If ckb2 <> 255 Then
            failreg()
        End If
        If ckd1 <> 255 Then
            failreg()
        End If
        If ckd2 <> 255 Then
            failreg()
        End If
        If cke1 <> 255 Then
            failreg()
        End If
        If cke2 <> 255 Then
            failreg()
        End If

        ' Byte g must be 14 and byte i must be 18 in both files.
        If ckg1 <> 14 Then
            failreg()
        End If
        If ckg2 <> 14 Then
            failreg()
        End If

        If cki1 <> 18 Then
            failreg()
        End If
        If cki2 <> 18 Then
            failreg()
        End If

        ' Bytes c, f and g must match between the files; for g this repeats the constant checks
        ' above.
        If ckc1 <> ckc2 Then
            failreg()
        End If
        If ckf1 <> ckf2 Then
            failreg()
        End If
        If ckg1 <> ckg2 Then
            failreg()
        End If
        trial = 0
        ' Worked example: f = 5 gives usesleft 4, the message reports 5 uses and writeusefile
        ' stores 4. f = 0 gives -1, which calls failreg, and writeusefile then stores 0.
        usesleft = ckf1
        ' The subtraction yields an Integer, and CShort narrows it back to Int16.
        usesleft = CShort(usesleft - 1)
        If usesleft = -1 Then
            failreg()
        End If

        ' trial was set to 0 just above, so this branch runs on every call that reaches it,
        ' including after failreg.
        If trial = 0 Then
            writeusefile()


            ' usesleft + 1 shows the count from before this run's decrement.
            MessageBox.Show("Trial Version of Guitar Mode Maker 3.0 detected!" & vbCrLf & vbCrLf & "You have " & usesleft + 1 & " uses left.  Once these uses have expired, the program will not fuction.  This program does have all functions available during the trial version and all gs2 files saved during the trial will be accessable with the full version." & vbCrLf & "" & vbCrLf & "For more information please contact Fretline Labs." & vbCrLf & "" & vbCrLf & "", "Guitar Mode Maker Trial Version Detected", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
    ''' <summary>
    ''' Shows the expired-trial message, then hides each listed button plus Label13, TextBox1 and
    ''' Label16. It only changes visibility and returns, so checkreg keeps running its remaining
    ''' checks and still rewrites the files.
    ''' </summary>
    Sub failreg()
        MessageBox.Show("Trial Version of Guitar Mode Maker 3.0 detected!" & vbCrLf & vbCrLf & "Your trial uses are finished!" & vbCrLf & vbCrLf & "This error is also generated when you try to uninstall the program and reinstall the program to increase the length of use, or when registration files are not located in the directory C:\dravitix\bgmm.  Trying to edit the ccp files with a text or hex editor will also generate this error." & vbCrLf & vbCrLf & "If you are registered, re-enter your registration code at the next window and restart the program.  The program will reactivate.  If you are unable to enter the registration code, contact Fretline Labs. " & vbCrLf & vbCrLf & "For more information please contact Fretline Labs." & vbCrLf & vbCrLf, "Guitar Mode Maker TRIAL USES EXPIRED", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Button1.Visible = False
        Button2.Visible = False
        Button3.Visible = False
        Button4.Visible = False
        Button5.Visible = False
        Button7.Visible = False
        Button8.Visible = False
        Button9.Visible = False
        Button10.Visible = False
        Button11.Visible = False
        Button12.Visible = False
        Button13.Visible = False
        Button15.Visible = False
        Button16.Visible = False
        Button17.Visible = False
        Button18.Visible = False
        Button19.Visible = False
        Button20.Visible = False
        Button22.Visible = False
        Button23.Visible = False
        Button24.Visible = False
        Button25.Visible = False
        Button26.Visible = False
        Button27.Visible = False
        Button29.Visible = False
        Button30.Visible = False
        Button31.Visible = False
        Button32.Visible = False
        Button33.Visible = False
        Button34.Visible = False
        Button36.Visible = False
        Button37.Visible = False
        Button38.Visible = False
        Button39.Visible = False
        Button40.Visible = False
        Button41.Visible = False
        Button44.Visible = False
        Button45.Visible = False
        Button46.Visible = False
        Button47.Visible = False
        Button48.Visible = False
        Button49.Visible = False
        Button51.Visible = False
        Button52.Visible = False
        Button53.Visible = False
        Button54.Visible = False
        Button55.Visible = False
        Button56.Visible = False
        Button58.Visible = False
        Button59.Visible = False
        Button60.Visible = False
        Button61.Visible = False
        Button62.Visible = False
        Button63.Visible = False
        Button65.Visible = False
        Button66.Visible = False
        Button67.Visible = False
        Button68.Visible = False
        Button69.Visible = False
        Button70.Visible = False
        Button72.Visible = False
        Button73.Visible = False
        Button74.Visible = False
        Button75.Visible = False
        Button76.Visible = False
        Button77.Visible = False
        Button78.Visible = False
        Button80.Visible = False
        Button81.Visible = False
        Button82.Visible = False
        Button83.Visible = False
        Button84.Visible = False
        Button85.Visible = False
        Button86.Visible = False
        Button87.Visible = False
        Button88.Visible = False
        Button89.Visible = False
        Button91.Visible = False
        Button92.Visible = False
        Button93.Visible = False
        Button94.Visible = False
        Button95.Visible = False
        Button96.Visible = False
        Button97.Visible = False
        Button98.Visible = False
        Button99.Visible = False
        Button100.Visible = False
        Button101.Visible = False
        Button102.Visible = False
        Button103.Visible = False
        Button104.Visible = False
        Button105.Visible = False
        Button106.Visible = False
        Button107.Visible = False
        Button108.Visible = False
        Button109.Visible = False
        Button110.Visible = False
        Button111.Visible = False
        Button112.Visible = False
        Button113.Visible = False
        Button114.Visible = False
        Button115.Visible = False
        Button116.Visible = False
        Button117.Visible = False
        Button118.Visible = False
        Button119.Visible = False
        Button120.Visible = False
        Label13.Visible = False
        TextBox1.Visible = False
        Label16.Visible = False

    End Sub
    ''' <summary>
    ''' Rewrites both files with the nine bytes 255, 255, 255, 255, 255, usesleft, 14, 22, 18. That
    ''' pattern passes every constant and cross-file check in checkreg, and byte f becomes the next
    ''' run's starting count.
    ''' </summary>
    Sub writeusefile()
        ' Clamping keeps CByte below from throwing on -1; a stored 0 then makes the next checkreg
        ' compute -1 and call failreg.
        If usesleft < 0 Then
            usesleft = 0
        End If
        Dim gcode As Byte
        Dim bfile As FileStream
        ' SaveFileDialog.OpenFile with FileName set creates or overwrites that file without
        ' showing a dialog, so the previous nine bytes are replaced.
        Dim regprog As New SaveFileDialog
        regprog.FileName = "C:\Program Files\VID_0505200\bdrvvid.dsh"
        bfile = regprog.OpenFile()
        gcode = 255
        bfile.WriteByte(gcode)
        gcode = 255
        bfile.WriteByte(gcode)
        gcode = 255
        bfile.WriteByte(gcode)
        gcode = 255
        bfile.WriteByte(gcode)
        gcode = 255
        bfile.WriteByte(gcode)
        ' Byte f carries the remaining count; it fits in a byte because it is at least 0 and came
        ' from a byte minus one.
        gcode = CByte(usesleft)
        bfile.WriteByte(gcode)
        gcode = 14
        bfile.WriteByte(gcode)
        gcode = 22
        bfile.WriteByte(gcode)
        gcode = 18
        bfile.WriteByte(gcode)
        bfile.Close()
        Dim regamb As New SaveFileDialog
        Dim cfile As FileStream
        ' The same nine bytes go to the second path, so bytes c, f and g match between the files
        ' on the next read.
        regamb.FileName = "C:\dravitix\bgmm\bdrvvid.dsh"
        cfile = regamb.OpenFile()
        gcode = 255
        cfile.WriteByte(gcode)
        gcode = 255
        cfile.WriteByte(gcode)
        gcode = 255
        cfile.WriteByte(gcode)
        gcode = 255
        cfile.WriteByte(gcode)
        gcode = 255
        cfile.WriteByte(gcode)
        gcode = CByte(usesleft)
        cfile.WriteByte(gcode)
        gcode = 14
        cfile.WriteByte(gcode)
        gcode = 22
        cfile.WriteByte(gcode)
        gcode = 18
        cfile.WriteByte(gcode)
        cfile.Close()
    End Sub
#End Region

#Region " Events "
    ''' <summary>
    ''' Shows the code-entry controls. Because checkreg leaves trial at 0, this also brings them
    ''' back after failreg has hidden them.
    ''' </summary>
    Private Sub MenuItem21_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        If trial = 0 Then
            Label13.Visible = True
            TextBox1.Visible = True
            Label13.Show()
            TextBox1.Show()
        End If
    End Sub
    ''' <summary>
    ''' End stops the application immediately.
    ''' </summary>
    Private Sub Label13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label13.Click
        End
    End Sub


#End Region

#Region " Registering Code "


    ''' <summary>
    ''' Writes the registered byte pattern to both files, runs keylogreg, then tells the user to
    ''' restart. Nothing on the current form is re-enabled here.
    ''' </summary>
    Sub onchomycosis()
        writevalidreg()
        keylogreg()
        MessageBox.Show("Thank you for purchasing and registering Guitar Mode Maker 3.0" & vbCrLf & vbCrLf & "This program will become fully functional after you exit and restart the program" & vbCrLf, "Registration Accepted", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
    End Sub
    ''' <summary>
    ''' Compares cv with each of the five stored arrays in turn. Each loop keeps its flag at 1 only
    ''' while every slot matches, and once a slot differs later slots are skipped. Each array that
    ''' matches in full triggers onchomycosis, so text matching two arrays runs it twice.
    ''' </summary>
    Sub vplayer()

        noone = 1
        ' Example: if cv(3) differs from cvsa(3), noone drops to 0 at x = 3 and slots 4 to 15 are
        ' not compared.
        For x = 1 To 15
            If noone = 1 Then
                If cvsa(x) = cv(x) Then
                    noone = 1
                Else
                    noone = 0
                End If
            End If
        Next
        If noone = 1 Then
            onchomycosis()
        End If
        noonf = 1
        For x = 1 To 15
            If noonf = 1 Then
                If cvsb(x) = cv(x) Then
                    noonf = 1
                Else
                    noonf = 0
                End If
            End If
        Next
        If noonf = 1 Then
            onchomycosis()
        End If
        noong = 1
        For x = 1 To 15
            If noong = 1 Then
                If cvsc(x) = cv(x) Then
                    noong = 1
                Else
                    noong = 0
                End If
            End If
        Next
        If noong = 1 Then
            onchomycosis()
        End If
        noonh = 1
        For x = 1 To 15
            If noonh = 1 Then
                If cvsd(x) = cv(x) Then
                    noonh = 1
                Else
                    noonh = 0
                End If
            End If
        Next
        If noonh = 1 Then
            onchomycosis()
        End If
        nooni = 1
        For x = 1 To 15
            If nooni = 1 Then
                If cvse(x) = cv(x) Then
                    nooni = 1
                Else
                    nooni = 0
                End If
            End If
        Next
        If nooni = 1 Then
            onchomycosis()
        End If
    End Sub
    ''' <summary>
    ''' Checks the typed code at every change: regvalue keeps the text, cv(1 to 15) its characters'
    ''' codes (0 past its end), and vplayer compares them with the stored codes.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        regvalue = TextBox1.Text
        ' ReDim without Preserve allocates slots 0 to 15 as zeros, so codes from earlier
        ' keystrokes don't linger. For the text AB, cv(1) = 65, cv(2) = 66 and slots 3 to 15 stay
        ' 0.
        ReDim cv(15)
        ' Math.Min caps the loop at 15, so characters past the 15th are ignored. An empty box runs
        ' no iterations and leaves cv all zero.
        For i As Integer = 1 To Math.Min(15, Len(regvalue))
            cv(i) = AscW(Mid(regvalue, i, 1))
        Next
        vplayer()
    End Sub
    ''' <summary>
    ''' Rewrites both files with 255, 255, 185, 255, 255, 10, 14, 185, 18, which passes checkreg's
    ''' constant and cross-file checks with byte f = 10. Traced through checkreg, the next run
    ''' reports 10 uses left and writeusefile then stores the other pattern with 9.
    ''' </summary>
    Sub writevalidreg()
        If usesleft < 0 Then
            usesleft = 0
        End If
        Dim gcode As Byte
        Dim bfile As FileStream
        Dim regprog As New SaveFileDialog
        regprog.FileName = "C:\Program Files\VID_0505200\bdrvvid.dsh"
        bfile = regprog.OpenFile()
        gcode = 255
        bfile.WriteByte(gcode)
        gcode = 255
        bfile.WriteByte(gcode)
        gcode = 185
        bfile.WriteByte(gcode)
        gcode = 255
        bfile.WriteByte(gcode)
        gcode = 255
        bfile.WriteByte(gcode)
        gcode = 10
        bfile.WriteByte(gcode)
        gcode = 14
        bfile.WriteByte(gcode)
        gcode = 185
        bfile.WriteByte(gcode)
        gcode = 18
        bfile.WriteByte(gcode)
        bfile.Close()
        Dim regamb As New SaveFileDialog
        Dim cfile As FileStream
        ' The second file is opened through the first dialog object once its FileName is changed.
        regprog.FileName = "C:\dravitix\bgmm\bdrvvid.dsh"
        cfile = regprog.OpenFile()
        gcode = 255
        cfile.WriteByte(gcode)
        gcode = 255
        cfile.WriteByte(gcode)
        gcode = 185
        cfile.WriteByte(gcode)
        gcode = 255
        cfile.WriteByte(gcode)
        gcode = 255
        cfile.WriteByte(gcode)
        gcode = 10
        cfile.WriteByte(gcode)
        gcode = 14
        cfile.WriteByte(gcode)
        gcode = 185
        cfile.WriteByte(gcode)
        gcode = 18
        cfile.WriteByte(gcode)
        cfile.Close()
    End Sub

#End Region

    ''' <summary>
    ''' Clicking the picture and choosing MenuItem23 both run playscale.
    ''' </summary>
    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        playscale()
    End Sub

    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        ' Process.Start with a file path opens it in whatever program is associated with .html
        ' files.
        System.Diagnostics.Process.Start("C:\dravitix\bgmm\redir.html")
    End Sub

    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        playscale()
    End Sub

End Class
