Module soundMod

    ''' <summary>
    ''' Plays a .wav file without waiting for it to end.
    ''' </summary>
    Public Sub playSound(ByVal path As String)
        Dim player As New System.Media.SoundPlayer(path)
        player.Play()
    End Sub

End Module
