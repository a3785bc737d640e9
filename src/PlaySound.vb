''' <summary>
''' Plays the alarm sound of FormMain.
''' </summary>
Public Class PlaySound

    ''' <summary>
    ''' Plays the .wav file once, without waiting for it to end.
    ''' </summary>
    Public Sub Play(ByVal soundFile As String)
        Dim player As New System.Media.SoundPlayer(soundFile)
        player.Play()
    End Sub

End Class
