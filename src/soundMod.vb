Module soundMod

    ''' <summary>
    ''' Plays a .wav file without waiting for it to end. A file that can't be read plays nothing.
    ''' </summary>
    Public Sub playSound(ByVal path As String)
        Dim player As New System.Media.SoundPlayer(path)
        Try
            player.Load()
        Catch ex As Exception
            Exit Sub
        End Try
        player.Play()
    End Sub

End Module
