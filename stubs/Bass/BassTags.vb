' Stands in for Un4seen.Bass.AddOn.Tags (the tag reader of the Bass.Net wrapper): BASS_TAG_GetFromFile and
' its TAG_INFO. The tags are read by TagLibSharp; length and bitrate come from the decoded stream.

Namespace Un4seen.Bass.AddOn.Tags

    Public Class TAG_INFO
        Public filename As String = String.Empty
        Public title As String = String.Empty
        Public artist As String = String.Empty
        Public album As String = String.Empty
        Public albumartist As String = String.Empty
        Public year As String = String.Empty
        Public genre As String = String.Empty
        Public comment As String = String.Empty
        Public track As String = String.Empty
        ''' <summary>Kilobits per second.</summary>
        Public bitrate As Integer
        ''' <summary>Seconds.</summary>
        Public duration As Double

        Public Sub New(ByVal file As String)
            filename = file
        End Sub

        Public Overrides Function ToString() As String
            If artist <> "" AndAlso title <> "" Then Return artist & " - " & title
            If title <> "" Then Return title
            Return IO.Path.GetFileName(filename)
        End Function
    End Class

    Public NotInheritable Class BassTags

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Returns Nothing when the file cannot be opened as an audio stream.
        ''' </summary>
        Public Shared Function BASS_TAG_GetFromFile(ByVal file As String) As TAG_INFO
            Dim handle As Integer = Global.Un4seen.Bass.Bass.BASS_StreamCreateFile(file, 0, 0, Global.Un4seen.Bass.BASSFlag.BASS_STREAM_DECODE)
            If handle = 0 Then Return Nothing
            Dim info As New TAG_INFO(file)
            Try
                Dim length As Long = Global.Un4seen.Bass.Bass.BASS_ChannelGetLength(handle)
                info.duration = Global.Un4seen.Bass.Bass.BASS_ChannelBytes2Seconds(handle, length)
            Finally
                Global.Un4seen.Bass.Bass.BASS_StreamFree(handle)
            End Try

            Try
                Using tf As TagLib.File = TagLib.File.Create(file)
                    Dim t As TagLib.Tag = tf.Tag
                    info.title = If(t.Title, "")
                    info.artist = If(t.JoinedPerformers, "")
                    ' The artist of a WAV file (RIFF INFO "IART") is an album artist to TagLib.
                    If info.artist = "" Then info.artist = If(t.JoinedAlbumArtists, "")
                    info.album = If(t.Album, "")
                    info.albumartist = If(t.JoinedAlbumArtists, "")
                    info.genre = If(t.JoinedGenres, "")
                    info.comment = If(t.Comment, "")
                    If t.Year > 0 Then info.year = t.Year.ToString()
                    If t.Track > 0 Then info.track = t.Track.ToString()
                    If tf.Properties IsNot Nothing Then info.bitrate = tf.Properties.AudioBitrate
                End Using
            Catch ex As Exception
                ' Files TagLib cannot parse simply carry no tags.
            End Try

            ' Without a bitrate from the headers, the average over the file is used.
            If info.bitrate <= 0 AndAlso info.duration > 0 Then
                info.bitrate = CInt(New FileInfo(file).Length * 8 / info.duration / 1000)
            End If
            Return info
        End Function

    End Class

End Namespace
