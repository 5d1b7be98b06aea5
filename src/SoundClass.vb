''' <summary>
''' Plays the scale's sound files. PlaySoundFile starts a WAV file and returns without waiting for
''' it to end. A file that is not there plays nothing, as the Windows PlaySound call does.
''' </summary>
Public Class SoundClass
    Public Sub PlaySoundFile(ByVal filename As String)
        Dim sound() As Byte
        Try
            ' Read through a file stream, which takes the Windows-style paths that the program uses.
            sound = System.IO.File.ReadAllBytes(filename)
        Catch ex As System.IO.IOException
            Return
        End Try
        Dim player As New System.Media.SoundPlayer(New System.IO.MemoryStream(sound))
        player.Play()
    End Sub
End Class
