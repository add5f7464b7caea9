''' <summary>
''' Plays the alarm's wave file.
''' </summary>
Public Class PlaySound

    Public Sub Play(ByVal file As String)
        Dim player As New System.Media.SoundPlayer(file)
        player.Play()
    End Sub
End Class
