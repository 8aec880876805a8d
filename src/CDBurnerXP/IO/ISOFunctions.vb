Imports System.IO
Imports System.Text

Namespace IO

    ''' <summary>
    ''' Reads the track list of a Nero image (.nrg). The track data lies at the start of the file; a chunk
    ''' list at its end (found through the "NER5" or "NERO" footer) says where each track lies and how
    ''' its sectors are stored.
    ''' </summary>
    Public NotInheritable Class ISOFunctions

        ''' <summary>One track of a Nero image: where its sectors lie in the file and their layout.</summary>
        Friend Class NrgTrack
            Public Offset As Long
            Public Length As Long
            Public SectorSize As Integer
            Public IsAudio As Boolean
        End Class

        Private Sub New()
        End Sub

        ''' <summary>
        ''' True when the file is a Nero image that holds no data track (an audio disc). Other files give
        ''' False. A missing file throws FileNotFoundException, one that cannot be read IOException.
        ''' </summary>
        Public Shared Function IsNrgAudioImage(ByVal path As String) As Boolean
            Using stream As New FileStream(path, FileMode.Open, FileAccess.Read, FileShare.Read)
                Dim tracks As List(Of NrgTrack) = ReadNrgTracks(stream)
                Return tracks IsNot Nothing AndAlso tracks.Count > 0 AndAlso tracks.All(Function(t) t.IsAudio)
            End Using
        End Function

        ''' <summary>The tracks of a Nero image, or Nothing when the stream is not one.</summary>
        Friend Shared Function ReadNrgTracks(ByVal stream As Stream) As List(Of NrgTrack)
            If stream.Length < 12 Then Return Nothing
            Dim reader As New BinaryReader(stream)
            Dim chunkStart As Long
            stream.Position = stream.Length - 12
            Dim footer As Byte() = reader.ReadBytes(12)
            If Encoding.ASCII.GetString(footer, 0, 4) = "NER5" Then
                chunkStart = CLng(BigEndian(footer, 4, 8))
            ElseIf Encoding.ASCII.GetString(footer, 4, 4) = "NERO" Then
                chunkStart = CLng(BigEndian(footer, 8, 4))
            Else
                Return Nothing
            End If
            If chunkStart < 0 OrElse chunkStart >= stream.Length Then Return Nothing

            Dim tracks As New List(Of NrgTrack)
            stream.Position = chunkStart
            While stream.Position + 8 <= stream.Length
                Dim id As String = Encoding.ASCII.GetString(reader.ReadBytes(4))
                Dim size As Integer = CInt(BigEndian(reader.ReadBytes(4), 0, 4))
                If id = "END!" Then Exit While
                Dim body As Byte() = reader.ReadBytes(size)
                Select Case id
                    Case "DAOX", "DAOI"
                        ' A 22-byte header, then one entry per track: ISRC, sector size, mode, and the
                        ' pregap, start and end offsets (8 bytes each in DAOX, 4 in DAOI).
                        Dim fieldSize As Integer = If(id = "DAOX", 8, 4)
                        Dim entrySize As Integer = 18 + 3 * fieldSize
                        For entryStart As Integer = 22 To body.Length - entrySize Step entrySize
                            Dim sectorSize As Integer = CInt(BigEndian(body, entryStart + 12, 2))
                            Dim start As Long = CLng(BigEndian(body, entryStart + 18 + fieldSize, fieldSize))
                            Dim finish As Long = CLng(BigEndian(body, entryStart + 18 + 2 * fieldSize, fieldSize))
                            tracks.Add(New NrgTrack With {.Offset = start, .Length = finish - start, .SectorSize = sectorSize, .IsAudio = IsAudioMode(body(entryStart + 14))})
                        Next
                    Case "ETN2", "ETNF"
                        ' Track-at-once images: offset, length, mode and start sector per track.
                        Dim fieldSize As Integer = If(id = "ETN2", 8, 4)
                        Dim entrySize As Integer = If(id = "ETN2", 32, 20)
                        For entryStart As Integer = 0 To body.Length - entrySize Step entrySize
                            Dim offset As Long = CLng(BigEndian(body, entryStart, fieldSize))
                            Dim length As Long = CLng(BigEndian(body, entryStart + fieldSize, fieldSize))
                            Dim mode As Integer = CInt(BigEndian(body, entryStart + 2 * fieldSize, 4))
                            tracks.Add(New NrgTrack With {.Offset = offset, .Length = length, .SectorSize = SectorSizeOfMode(mode), .IsAudio = IsAudioMode(mode)})
                        Next
                End Select
            End While
            Return tracks
        End Function

        ' Nero's sector modes: 0 Mode 1, 2 Mode 2 Form 1, 3 Mode 2 (2336 bytes), 5/6 raw Mode 1/2,
        ' 7 audio; 0x0F to 0x11 are the raw ones with 96 subchannel bytes.
        Private Shared Function IsAudioMode(ByVal mode As Integer) As Boolean
            Return mode = 7 OrElse mode = &H10
        End Function

        Private Shared Function SectorSizeOfMode(ByVal mode As Integer) As Integer
            Select Case mode
                Case 0, 2 : Return 2048
                Case 3 : Return 2336
                Case &HF, &H10, &H11 : Return 2448
                Case Else : Return 2352
            End Select
        End Function

        Private Shared Function BigEndian(ByVal bytes As Byte(), ByVal offset As Integer, ByVal count As Integer) As ULong
            Dim value As ULong = 0
            For i As Integer = 0 To count - 1
                value = (value << 8) Or bytes(offset + i)
            Next
            Return value
        End Function

    End Class

End Namespace
