Namespace IO

    ''' <summary>
    ''' Tells which files an audio compilation takes.
    ''' </summary>
    Public Class Playlists

        ''' <summary>The file types the audio decoder reads, plus the tracks of an audio CD.</summary>
        Private Shared ReadOnly AudioExtensions As String() = {".wav", ".mp3", ".cda"}

        Public Shared Function IsAudioFile(ByVal path As String) As Boolean
            Return Array.IndexOf(AudioExtensions, System.IO.Path.GetExtension(path).ToLowerInvariant()) >= 0
        End Function

        ''' <summary>
        ''' A track of an audio CD, named like "D:\Track01.cda". It has no file behind it; it is ripped
        ''' from the disc before it can be played from the compilation or burned.
        ''' </summary>
        Public Shared Function IsCda(ByVal path As String) As Boolean
            Return String.Equals(System.IO.Path.GetExtension(path), ".cda", StringComparison.OrdinalIgnoreCase)
        End Function

    End Class

End Namespace
