Imports System.ComponentModel
Imports System.IO
Imports System.Text
Imports VirtualRecorder

Namespace IO

    ''' <summary>
    ''' Rips tracks of an audio CD to WAV files in the temporary rip folder. A CD track is named like a
    ''' file, "E:\Track01.cda": the drive letter of the recorder and the track number.
    ''' </summary>
    Public Class AudioConverter

        Private Const HeaderSize As Integer = 44

        ''' <summary>Raised during RipAudioTrack with the percentage of the track done.</summary>
        Public Shared Event ProgressChanged As ProgressChangedEventHandler

        Private Shared m_Cancelled As Boolean

        ''' <summary>True when the last rip was stopped by CancelRipping.</summary>
        Public Shared ReadOnly Property IsCancelled() As Boolean
            Get
                Return m_Cancelled
            End Get
        End Property

        Public Shared Sub CancelRipping()
            m_Cancelled = True
        End Sub

        ''' <summary>The audio tracks on the disc in the recorder with this drive letter, in disc order.</summary>
        Public Shared Function GetAudioTracks(ByVal driveLetter As String) As String()
            Dim r As Recorder = Recorder.ByLetter(driveLetter)
            If r Is Nothing OrElse Not r.HasMedium Then Return New String() {}
            Return r.Tracks.Where(Function(t) t.IsAudio).Select(Function(t) String.Format("{0}\Track{1:00}.cda", r.Letter, t.Number)).ToArray()
        End Function

        ''' <summary>The size of the WAV file a rip of this track gives, or 0 for a path that is no CD track.</summary>
        Public Shared Function GetAudioTrackSize(ByVal path As String) As Long
            Dim r As Recorder = Nothing
            Dim track As TrackEntry = FindTrack(path, r)
            If track Is Nothing Then Return 0
            Return track.Sectors * Recorder.AudioSectorSize + HeaderSize
        End Function

        ''' <summary>
        ''' Rips the track to a new WAV file and returns its path. The disc's CD-Text goes into the
        ''' file's tags, so the track keeps its title when it is burned again. Returns "" when the path is
        ''' no audio track on a disc in a recorder, or when the rip was cancelled.
        ''' </summary>
        Public Shared Function RipAudioTrack(ByVal path As String) As String
            m_Cancelled = False
            Dim r As Recorder = Nothing
            Dim track As TrackEntry = FindTrack(path, r)
            If track Is Nothing Then Return String.Empty

            Dim folder As String = ApplicationSettings.GetTempRipPath()
            Directory.CreateDirectory(folder)
            Dim target As String = System.IO.Path.Combine(folder, String.Format("Track{0:00} {1}.wav", track.Number, Guid.NewGuid().ToString("N").Substring(0, 8)))

            Using source As Stream = r.OpenTrack(track.Number), output As New FileStream(target, FileMode.Create, FileAccess.Write)
                Dim length As Long = source.Length
                WriteWavHeader(output, length, track.Title, track.Performer, r.DiscPerformer, r.DiscTitle)
                Dim buffer(Recorder.AudioSectorSize * 75 - 1) As Byte
                Dim done As Long = 0
                Do
                    Dim bytesRead As Integer = source.Read(buffer, 0, buffer.Length)
                    If bytesRead <= 0 Then Exit Do
                    output.Write(buffer, 0, bytesRead)
                    done += bytesRead
                    RaiseEvent ProgressChanged(Nothing, New ProgressChangedEventArgs(CInt(done * 100 \ Math.Max(1, length)), path))
                    If m_Cancelled Then Exit Do
                Loop
            End Using

            If m_Cancelled Then
                File.Delete(target)
                Return String.Empty
            End If
            Return target
        End Function

        ''' <summary>
        ''' A 16-bit 44.1 kHz stereo WAV header, with a LIST/INFO chunk for title (INAM), artist (ISTR),
        ''' album artist (IART) and album (DIRC), where the tag reader looks for them, in front of the samples.
        ''' </summary>
        Private Shared Sub WriteWavHeader(ByVal output As Stream, ByVal dataLength As Long, ByVal title As String, ByVal artist As String, ByVal albumArtist As String, ByVal album As String)
            Dim info As New MemoryStream()
            Dim infoWriter As New BinaryWriter(info)
            infoWriter.Write(Encoding.ASCII.GetBytes("INFO"))
            For Each pair As KeyValuePair(Of String, String) In {New KeyValuePair(Of String, String)("INAM", title), New KeyValuePair(Of String, String)("ISTR", artist), New KeyValuePair(Of String, String)("IART", albumArtist), New KeyValuePair(Of String, String)("DIRC", album)}
                If String.IsNullOrEmpty(pair.Value) Then Continue For
                Dim text As Byte() = Encoding.UTF8.GetBytes(pair.Value & ChrW(0))
                infoWriter.Write(Encoding.ASCII.GetBytes(pair.Key))
                infoWriter.Write(text.Length)
                infoWriter.Write(text)
                If text.Length Mod 2 = 1 Then infoWriter.Write(CByte(0))
            Next
            infoWriter.Flush()
            Dim infoBytes As Byte() = info.ToArray()
            Dim listSize As Integer = If(infoBytes.Length > 4, 8 + infoBytes.Length, 0)

            Dim headerWriter As New BinaryWriter(output)
            headerWriter.Write(Encoding.ASCII.GetBytes("RIFF"))
            headerWriter.Write(CInt(36 + listSize + dataLength))
            headerWriter.Write(Encoding.ASCII.GetBytes("WAVEfmt "))
            headerWriter.Write(16)
            headerWriter.Write(CShort(1))
            headerWriter.Write(CShort(2))
            headerWriter.Write(44100)
            headerWriter.Write(44100 * 4)
            headerWriter.Write(CShort(4))
            headerWriter.Write(CShort(16))
            If listSize > 0 Then
                headerWriter.Write(Encoding.ASCII.GetBytes("LIST"))
                headerWriter.Write(infoBytes.Length)
                headerWriter.Write(infoBytes)
            End If
            headerWriter.Write(Encoding.ASCII.GetBytes("data"))
            headerWriter.Write(CInt(dataLength))
            headerWriter.Flush()
        End Sub

        ''' <summary>The audio track a path like "E:\Track01.cda" names, and the recorder it is in.</summary>
        Private Shared Function FindTrack(ByVal path As String, ByRef recorder As Recorder) As TrackEntry
            If Not Playlists.IsCda(path) OrElse path.Length < 2 OrElse path.Chars(1) <> ":"c Then Return Nothing
            recorder = VirtualRecorder.Recorder.ByLetter(path.Substring(0, 1))
            If recorder Is Nothing OrElse Not recorder.HasMedium Then Return Nothing
            Dim number As Integer
            Dim digits As String = New String(System.IO.Path.GetFileNameWithoutExtension(path.Replace("\"c, "/"c)).Where(Function(c) Char.IsDigit(c)).ToArray())
            If Not Integer.TryParse(digits, number) Then Return Nothing
            Return recorder.Tracks.FirstOrDefault(Function(t) t.Number = number AndAlso t.IsAudio)
        End Function

    End Class

End Namespace
