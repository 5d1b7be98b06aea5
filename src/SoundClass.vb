''' <summary>
''' Plays the scale's sound files. PlaySoundFile starts a WAV file and returns without waiting for
''' it to end. A file that is not there plays nothing, as the Windows PlaySound call does.
''' </summary>
Public Class SoundClass
    Public Sub PlaySoundFile(ByVal filename As String)
        If System.IO.File.Exists(filename) Then
            Dim player As New System.Media.SoundPlayer(filename)
            player.Play()
        End If
    End Sub
End Class
