Imports Un4seen.Bass.AddOn.Tags

Namespace Controls

    ''' <summary>
    ''' One track of an audio compilation: the file it is made from, what its tags say, and the CD-Text
    ''' that is written for it. Serializable, because Mono's clipboard serializes every format of the data
    ''' copied, the tracks beside their file list, whenever a program asks what the clipboard holds.
    ''' </summary>
    <Serializable()> _
    Public Class AudioTrack

        ''' <summary>
        ''' Thrown for a file that cannot be decoded as audio. The message text is set once by the
        ''' program in its own language.
        ''' </summary>
        Public Class TrackInvalidException
            Inherits Exception

            Public Shared MessageText As String = "The audio file has an invalid format."

            Public Sub New(ByVal fileName As String)
                MyBase.New(MessageText)
                Me.FileName = fileName
            End Sub

            Public ReadOnly FileName As String
        End Class

        Private m_FileName As String
        Private m_Duration As TimeSpan
        Private m_Bitrate As Integer
        Private m_Album As String
        Private m_TagTrackNumber As String

        ''' <summary>CD-Text of this track; it starts with the title and artist tags.</summary>
        Public Title As String
        Public Artist As String

        ''' <summary>
        ''' Reads the file's length, bitrate and tags. A file without tags gets its name (without the
        ''' extension) as title.
        ''' </summary>
        Public Sub New(ByVal fileName As String)
            Dim info As TAG_INFO = BassTags.BASS_TAG_GetFromFile(fileName)
            If info Is Nothing OrElse info.duration <= 0 Then
                Throw New TrackInvalidException(fileName)
            End If
            m_FileName = fileName
            m_Duration = TimeSpan.FromSeconds(info.duration)
            m_Bitrate = info.bitrate
            m_Album = info.album
            AlbumArtist = info.albumartist
            m_TagTrackNumber = info.track
            Artist = info.artist
            Title = info.title
            If String.IsNullOrEmpty(Title) Then Title = System.IO.Path.GetFileNameWithoutExtension(fileName)
        End Sub

        Public ReadOnly Property FileName() As String
            Get
                Return m_FileName
            End Get
        End Property

        Public ReadOnly Property Duration() As TimeSpan
            Get
                Return m_Duration
            End Get
        End Property

        ''' <summary>
        ''' The length as written to disc: a CD sector holds 1/75 second, and the last sector of a
        ''' track is filled up with silence.
        ''' </summary>
        Public ReadOnly Property DiscDuration() As TimeSpan
            Get
                Return TimeSpan.FromSeconds(Math.Ceiling(m_Duration.TotalSeconds * 75 - 0.000001) / 75)
            End Get
        End Property

        ''' <summary>Kilobits per second.</summary>
        Public ReadOnly Property Bitrate() As Integer
            Get
                Return m_Bitrate
            End Get
        End Property

        Public ReadOnly Property Album() As String
            Get
                Return m_Album
            End Get
        End Property

        Public ReadOnly Property AlbumArtist() As String

        Public ReadOnly Property TagTrackNumber() As String
            Get
                Return m_TagTrackNumber
            End Get
        End Property

        ''' <summary>The file type as the user knows it, from the extension (MP3, WAV).</summary>
        Public ReadOnly Property TypeName() As String
            Get
                Return System.IO.Path.GetExtension(m_FileName).TrimStart("."c).ToUpperInvariant()
            End Get
        End Property

        ''' <summary>
        ''' "Artist - Title" from the tags, the title alone without an artist, and "" when the file has
        ''' no title tag (the caller then shows the file name).
        ''' </summary>
        Public Shared Function FormatAudioTags(ByVal tags As TAG_INFO) As String
            If tags Is Nothing OrElse String.IsNullOrEmpty(tags.title) Then Return String.Empty
            If String.IsNullOrEmpty(tags.artist) Then Return tags.title
            Return tags.artist & " - " & tags.title
        End Function

    End Class

End Namespace
