''' <summary>
''' A WAV file that the form plays by path. Play starts the sound and returns at once.
''' </summary>
Public Class Sound
    Private player As System.Media.SoundPlayer

    Public Sub New(ByVal path As String)
        player = New System.Media.SoundPlayer(path)
    End Sub

    Public Sub Play()
        player.Play()
    End Sub
End Class
