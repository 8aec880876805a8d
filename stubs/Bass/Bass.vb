' Stands in for Un4seen.Bass (the BASS audio library through its Bass.Net wrapper): the functions the
' program calls. WAV files are decoded by this file's own code, MP3 files are handed on to NLayer. There
' is no sound device: a playing channel advances its position with the clock, and a volume slide runs
' over the requested time.
Imports System.Diagnostics

Namespace Un4seen.Bass

    <Flags()> Public Enum BASSFlag
        BASS_DEFAULT = 0
        BASS_STREAM_DECODE = &H200000
    End Enum

    Public Enum BASSInit
        BASS_DEVICE_DEFAULT = 0
    End Enum

    Public Enum BASSAttribute
        BASS_ATTRIB_VOL = 2
    End Enum

    Public Enum BASSActive
        BASS_ACTIVE_STOPPED = 0
        BASS_ACTIVE_PLAYING = 1
        BASS_ACTIVE_STALLED = 2
        BASS_ACTIVE_PAUSED = 3
    End Enum

    Public Class BASS_CHANNELINFO
        Public freq As Integer
        Public chans As Integer
    End Class

    Public NotInheritable Class Bass

        Private Shared ReadOnly m_Lock As New Object
        Private Shared ReadOnly m_Channels As New Dictionary(Of Integer, Channel)
        Private Shared m_NextHandle As Integer = &H10000
        Private Shared m_Initialised As Boolean

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Every argument is ignored and the call always returns True, even when called a second
        ''' time; the real BASS_Init opens the chosen output device and fails when no such device
        ''' exists or when the library is already initialised without an intervening BASS_Free.
        ''' </summary>
        Public Shared Function BASS_Init(ByVal device As Integer, ByVal freq As Integer, ByVal flags As BASSInit, ByVal win As IntPtr) As Boolean
            m_Initialised = True
            Return True
        End Function

        ''' <summary>
        ''' Opens a WAV or MP3 file. Returns 0 when the file cannot be read as audio. Like the real
        ''' library, a stream that is meant to be played needs BASS_Init first; a decoding stream does not.
        ''' </summary>
        Public Shared Function BASS_StreamCreateFile(ByVal file As String, ByVal offset As Long, ByVal length As Long, ByVal flags As BASSFlag) As Integer
            ' The offset and length arguments are ignored and the whole file is always opened; the
            ' real function starts reading at offset and limits the stream to length bytes when
            ' length is not 0.
            If (flags And BASSFlag.BASS_STREAM_DECODE) = 0 AndAlso Not m_Initialised Then Return 0
            ' Only WAV and MP3 content is recognised here, whereas the real library also opens OGG
            ' Vorbis, AIFF, MP1 and MP2 files.
            Dim source As PcmSource = PcmSource.Open(file)
            If source Is Nothing Then Return 0
            SyncLock m_Lock
                m_NextHandle += 1
                m_Channels(m_NextHandle) = New Channel(source, flags)
                Return m_NextHandle
            End SyncLock
        End Function

        Public Shared Function BASS_StreamFree(ByVal handle As Integer) As Boolean
            SyncLock m_Lock
                Dim c As Channel = Nothing
                If Not m_Channels.TryGetValue(handle, c) Then Return False
                m_Channels.Remove(handle)
                c.Source.Dispose()
                Return True
            End SyncLock
        End Function

        Public Shared Function BASS_ChannelGetInfo(ByVal handle As Integer) As BASS_CHANNELINFO
            Dim c As Channel = GetChannel(handle)
            If c Is Nothing Then Return Nothing
            ' Only freq and chans are filled in; the real BASS_CHANNELINFO also reports fields
            ' such as the channel type, flags and file name, which stay unset here.
            Return New BASS_CHANNELINFO With {.freq = c.Source.Frequency, .chans = c.Source.Channels}
        End Function

        ''' <summary>Length in bytes of the 16-bit output.</summary>
        Public Shared Function BASS_ChannelGetLength(ByVal handle As Integer) As Long
            Dim c As Channel = GetChannel(handle)
            If c Is Nothing Then Return -1
            Return c.Source.Length
        End Function

        Public Shared Function BASS_ChannelBytes2Seconds(ByVal handle As Integer, ByVal pos As Long) As Double
            Dim c As Channel = GetChannel(handle)
            If c Is Nothing OrElse pos < 0 Then Return -1
            Return pos / CDbl(c.Source.BytesPerSecond)
        End Function

        Public Shared Function BASS_ChannelGetPosition(ByVal handle As Integer) As Long
            Dim c As Channel = GetChannel(handle)
            If c Is Nothing Then Return -1
            Return c.Position
        End Function

        Public Shared Function BASS_ChannelSetPosition(ByVal handle As Integer, ByVal pos As Long) As Boolean
            Dim c As Channel = GetChannel(handle)
            If c Is Nothing OrElse pos < 0 OrElse pos > c.Source.Length Then Return False
            c.SetPosition(c.Align(pos))
            Return True
        End Function

        Public Shared Function BASS_ChannelPlay(ByVal handle As Integer, ByVal restart As Boolean) As Boolean
            Dim c As Channel = GetChannel(handle)
            If c Is Nothing OrElse c.IsDecoding Then Return False
            If restart Then c.SetPosition(0)
            c.Play()
            Return True
        End Function

        Public Shared Function BASS_ChannelPause(ByVal handle As Integer) As Boolean
            Dim c As Channel = GetChannel(handle)
            If c Is Nothing OrElse c.State <> BASSActive.BASS_ACTIVE_PLAYING Then Return False
            c.Pause()
            Return True
        End Function

        Public Shared Function BASS_ChannelStop(ByVal handle As Integer) As Boolean
            Dim c As Channel = GetChannel(handle)
            If c Is Nothing Then Return False
            c.StopPlaying()
            Return True
        End Function

        Public Shared Function BASS_ChannelIsActive(ByVal handle As Integer) As BASSActive
            Dim c As Channel = GetChannel(handle)
            If c Is Nothing Then Return BASSActive.BASS_ACTIVE_STOPPED
            ' This stub never reports BASS_ACTIVE_STALLED, which the real library gives when
            ' playback has run short of data; a playing channel here goes straight from playing to
            ' stopped at the end of the file.
            Return c.State
        End Function

        Public Shared Function BASS_ChannelGetAttribute(ByVal handle As Integer, ByVal attrib As BASSAttribute, ByRef value As Single) As Boolean
            Dim c As Channel = GetChannel(handle)
            If c Is Nothing Then Return False
            If attrib <> BASSAttribute.BASS_ATTRIB_VOL Then Return False
            value = c.Volume
            Return True
        End Function

        Public Shared Function BASS_ChannelSlideAttribute(ByVal handle As Integer, ByVal attrib As BASSAttribute, ByVal value As Single, ByVal time As Integer) As Boolean
            Dim c As Channel = GetChannel(handle)
            ' The target volume is clamped to 0..1 by SlideVolume, so a target of -1 just slides
            ' to silence and the channel keeps playing; in the real library a volume slide to -1
            ' fades out and then stops the channel.
            If c Is Nothing OrElse attrib <> BASSAttribute.BASS_ATTRIB_VOL Then Return False
            c.SlideVolume(value, time)
            Return True
        End Function

        Public Shared Function BASS_ChannelIsSliding(ByVal handle As Integer, ByVal attrib As BASSAttribute) As Boolean
            Dim c As Channel = GetChannel(handle)
            If c Is Nothing OrElse attrib <> BASSAttribute.BASS_ATTRIB_VOL Then Return False
            Return c.IsSliding
        End Function

        ''' <summary>
        ''' Peak level of the samples at the current position: left channel in the low word, right in
        ''' the high word, each 0 to 32768.
        ''' </summary>
        Public Shared Function BASS_ChannelGetLevel(ByVal handle As Integer) As Integer
            Dim c As Channel = GetChannel(handle)
            ' A decoding channel, or one that is paused or stopped, always gives 0 here; the real
            ' library measures a decoding channel from its current decoding position and advances
            ' that position.
            If c Is Nothing OrElse c.State <> BASSActive.BASS_ACTIVE_PLAYING Then Return 0
            Return c.PeakLevel()
        End Function

        ''' <summary>
        ''' Reads 16-bit samples from a decoding channel and moves it on. Returns the bytes read, or -1
        ''' at the end or for a channel that is not decoding.
        ''' </summary>
        Public Shared Function BASS_ChannelGetData(ByVal handle As Integer, ByVal buffer As Byte(), ByVal length As Integer) As Integer
            Dim c As Channel = GetChannel(handle)
            ' A channel that is not decoding always gives -1 here; the real function returns
            ' sample data from such a channel's playback buffer.
            If c Is Nothing OrElse Not c.IsDecoding Then Return -1
            ' The length is taken as a plain byte count, so none of the BASS_DATA flags that the
            ' real function reads from the high bits of length (FFT and similar requests) are
            ' honoured.
            Dim read As Integer = c.Source.Read(buffer, 0, Math.Min(length, buffer.Length))
            If read <= 0 Then Return -1
            Return read
        End Function

        Private Shared Function GetChannel(ByVal handle As Integer) As Channel
            SyncLock m_Lock
                Dim c As Channel = Nothing
                m_Channels.TryGetValue(handle, c)
                Return c
            End SyncLock
        End Function

        ''' <summary>
        ''' One open stream. Without a sound card the position of a playing channel is its position at
        ''' the last start plus the time since then.
        ''' </summary>
        Private Class Channel
            Public ReadOnly Source As PcmSource
            Public ReadOnly Flags As BASSFlag

            Private m_State As BASSActive = BASSActive.BASS_ACTIVE_STOPPED
            Private m_StartPosition As Long
            Private m_Clock As New Stopwatch

            Private m_VolumeFrom As Single = 1
            Private m_VolumeTo As Single = 1
            Private m_SlideTime As Integer
            Private m_SlideClock As New Stopwatch

            Public Sub New(ByVal source As PcmSource, ByVal flags As BASSFlag)
                Me.Source = source
                Me.Flags = flags
            End Sub

            Public ReadOnly Property IsDecoding As Boolean
                Get
                    Return (Flags And BASSFlag.BASS_STREAM_DECODE) <> 0
                End Get
            End Property

            Public Function Align(ByVal pos As Long) As Long
                Return pos - pos Mod Source.BlockAlign
            End Function

            Public ReadOnly Property Position As Long
                Get
                    If IsDecoding Then Return Source.Position
                    If m_State = BASSActive.BASS_ACTIVE_PLAYING Then
                        Return Math.Min(Source.Length, Align(m_StartPosition + CLng(m_Clock.Elapsed.TotalSeconds * Source.BytesPerSecond)))
                    End If
                    Return m_StartPosition
                End Get
            End Property

            Public ReadOnly Property State As BASSActive
                Get
                    ' A playing channel stops by itself at the end of the file.
                    If m_State = BASSActive.BASS_ACTIVE_PLAYING AndAlso Position >= Source.Length Then
                        m_StartPosition = Source.Length
                        m_Clock.Reset()
                        m_State = BASSActive.BASS_ACTIVE_STOPPED
                    End If
                    Return m_State
                End Get
            End Property

            Public Sub SetPosition(ByVal pos As Long)
                If IsDecoding Then
                    Source.Position = pos
                Else
                    m_StartPosition = pos
                    m_Clock.Reset()
                    If m_State = BASSActive.BASS_ACTIVE_PLAYING Then m_Clock.Start()
                End If
            End Sub

            Public Sub Play()
                If State = BASSActive.BASS_ACTIVE_PLAYING Then Return
                If m_StartPosition >= Source.Length Then m_StartPosition = 0
                m_Clock.Reset()
                m_Clock.Start()
                m_State = BASSActive.BASS_ACTIVE_PLAYING
            End Sub

            Public Sub Pause()
                m_StartPosition = Position
                m_Clock.Reset()
                m_State = BASSActive.BASS_ACTIVE_PAUSED
            End Sub

            Public Sub StopPlaying()
                m_StartPosition = Position
                m_Clock.Reset()
                m_State = BASSActive.BASS_ACTIVE_STOPPED
            End Sub

            Public ReadOnly Property Volume As Single
                Get
                    If Not IsSliding Then Return m_VolumeTo
                    Return m_VolumeFrom + (m_VolumeTo - m_VolumeFrom) * CSng(m_SlideClock.ElapsedMilliseconds / m_SlideTime)
                End Get
            End Property

            Public ReadOnly Property IsSliding As Boolean
                Get
                    Return m_SlideClock.IsRunning AndAlso m_SlideClock.ElapsedMilliseconds < m_SlideTime
                End Get
            End Property

            Public Sub SlideVolume(ByVal value As Single, ByVal time As Integer)
                m_VolumeFrom = Volume
                m_VolumeTo = Math.Max(0, Math.Min(1, value))
                m_SlideTime = Math.Max(0, time)
                m_SlideClock.Reset()
                m_SlideClock.Start()
            End Sub

            Public Function PeakLevel() As Integer
                Dim buffer(Source.BlockAlign * 441 - 1) As Byte
                Dim n As Integer
                SyncLock Source
                    Source.Position = Position
                    n = Source.Read(buffer, 0, buffer.Length)
                End SyncLock
                Dim peak(1) As Integer
                For i As Integer = 0 To n - 2 Step 2
                    Dim ch As Integer = (i \ 2) Mod Source.Channels
                    peak(Math.Min(ch, 1)) = Math.Max(peak(Math.Min(ch, 1)), Math.Abs(CInt(BitConverter.ToInt16(buffer, i))))
                Next
                If Source.Channels = 1 Then peak(1) = peak(0)
                Return peak(0) Or (peak(1) << 16)
            End Function
        End Class

    End Class

    ''' <summary>
    ''' Decoded audio as 16-bit little-endian samples, interleaved, in the file's own rate and channel
    ''' count. Positions and lengths are in bytes of that output.
    ''' </summary>
    Friend MustInherit Class PcmSource
        Implements IDisposable

        Public Frequency As Integer
        Public Channels As Integer

        Public ReadOnly Property BlockAlign As Integer
            Get
                Return 2 * Channels
            End Get
        End Property

        Public ReadOnly Property BytesPerSecond As Integer
            Get
                Return Frequency * BlockAlign
            End Get
        End Property

        Public MustOverride ReadOnly Property Length As Long
        Public MustOverride Property Position As Long
        Public MustOverride Function Read(ByVal buffer As Byte(), ByVal offset As Integer, ByVal count As Integer) As Integer
        Public MustOverride Sub Dispose() Implements IDisposable.Dispose

        ''' <summary>
        ''' Opens the file by its content: a RIFF/WAVE header means WAV, anything else is tried as MP3.
        ''' Returns Nothing when neither gives any audio.
        ''' </summary>
        Public Shared Function Open(ByVal file As String) As PcmSource
            If Not IO.File.Exists(file) Then Return Nothing
            Dim head(11) As Byte
            Using fs As New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                If fs.Read(head, 0, 12) < 12 Then Return Nothing
            End Using
            Try
                If Text.Encoding.ASCII.GetString(head, 0, 4) = "RIFF" AndAlso Text.Encoding.ASCII.GetString(head, 8, 4) = "WAVE" Then
                    Return WavSource.Open(file)
                End If
                Return Mp3Source.Open(file)
            Catch ex As Exception
                Return Nothing
            End Try
        End Function
    End Class

    ''' <summary>
    ''' PCM WAV files (8, 16, 24 or 32-bit integer, or 32-bit float), converted to 16-bit on reading.
    ''' </summary>
    Friend Class WavSource
        Inherits PcmSource

        Private m_File As FileStream
        Private m_DataStart As Long
        Private m_DataLength As Long
        Private m_SampleBytes As Integer
        Private m_IsFloat As Boolean
        Private m_Position As Long

        Public Shared Shadows Function Open(ByVal file As String) As WavSource
            Dim fs As New FileStream(file, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
            Dim r As New BinaryReader(fs)
            Dim src As New WavSource With {.m_File = fs}
            fs.Position = 12
            Dim haveFormat As Boolean
            Do While fs.Position + 8 <= fs.Length
                Dim id As String = Text.Encoding.ASCII.GetString(r.ReadBytes(4))
                Dim size As Long = r.ReadUInt32()
                Dim body As Long = fs.Position
                If id = "fmt " Then
                    Dim tag As Integer = r.ReadUInt16()
                    src.Channels = r.ReadUInt16()
                    src.Frequency = r.ReadInt32()
                    r.ReadInt32()
                    r.ReadUInt16()
                    src.m_SampleBytes = r.ReadUInt16() \ 8
                    ' WAVE_FORMAT_EXTENSIBLE names the real format in the first two bytes of its
                    ' sub-format GUID.
                    If tag = &HFFFE AndAlso size >= 26 Then
                        r.ReadBytes(8)
                        tag = r.ReadUInt16()
                    End If
                    src.m_IsFloat = (tag = 3)
                    haveFormat = (tag = 1 OrElse tag = 3) AndAlso src.Channels > 0 AndAlso src.Frequency > 0 AndAlso src.m_SampleBytes >= 1 AndAlso src.m_SampleBytes <= 4
                ElseIf id = "data" Then
                    src.m_DataStart = body
                    src.m_DataLength = Math.Min(size, fs.Length - body)
                    Exit Do
                End If
                fs.Position = body + size + (size And 1)
            Loop
            If Not haveFormat OrElse src.m_DataStart = 0 Then
                fs.Dispose()
                Return Nothing
            End If
            src.m_DataLength -= src.m_DataLength Mod (src.m_SampleBytes * src.Channels)
            Return src
        End Function

        Public Overrides ReadOnly Property Length As Long
            Get
                Return (m_DataLength \ m_SampleBytes) * 2
            End Get
        End Property

        Public Overrides Property Position As Long
            Get
                Return m_Position
            End Get
            Set(ByVal value As Long)
                m_Position = Math.Max(0, Math.Min(Length, value - value Mod BlockAlign))
            End Set
        End Property

        Public Overrides Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer) As Integer
            Dim samples As Integer = CInt(Math.Min(count \ 2, (Length - m_Position) \ 2))
            If samples <= 0 Then Return 0
            Dim raw(samples * m_SampleBytes - 1) As Byte
            m_File.Position = m_DataStart + (m_Position \ 2) * m_SampleBytes
            Dim got As Integer = 0
            Do While got < raw.Length
                Dim n As Integer = m_File.Read(raw, got, raw.Length - got)
                If n <= 0 Then Exit Do
                got += n
            Loop
            samples = got \ m_SampleBytes
            For i As Integer = 0 To samples - 1
                Dim s As Integer
                Dim p As Integer = i * m_SampleBytes
                If m_IsFloat Then
                    s = CInt(Math.Max(-32768, Math.Min(32767, BitConverter.ToSingle(raw, p) * 32767)))
                Else
                    Select Case m_SampleBytes
                        Case 1 : s = (CInt(raw(p)) - 128) << 8
                        Case 2 : s = BitConverter.ToInt16(raw, p)
                        Case 3 : s = BitConverter.ToInt16(raw, p + 1)
                        Case 4 : s = BitConverter.ToInt16(raw, p + 2)
                    End Select
                End If
                buffer(offset + 2 * i) = CByte(s And &HFF)
                buffer(offset + 2 * i + 1) = CByte((s >> 8) And &HFF)
            Next
            m_Position += samples * 2
            Return samples * 2
        End Function

        Public Overrides Sub Dispose()
            m_File.Dispose()
        End Sub
    End Class

    ''' <summary>
    ''' MP3 files through NLayer, whose float output is turned into 16-bit samples.
    ''' </summary>
    Friend Class Mp3Source
        Inherits PcmSource

        Private m_File As NLayer.MpegFile
        Private m_Length As Long

        Public Shared Shadows Function Open(ByVal file As String) As Mp3Source
            Dim mpeg As New NLayer.MpegFile(file)
            ' A file without MPEG audio frames decodes to nothing; it is not an MP3.
            Dim probe(1023) As Single
            If mpeg.SampleRate <= 0 OrElse mpeg.Channels <= 0 OrElse mpeg.ReadSamples(probe, 0, probe.Length) <= 0 Then
                mpeg.Dispose()
                Return Nothing
            End If
            mpeg.Position = 0
            Dim src As New Mp3Source With {.m_File = mpeg, .Frequency = mpeg.SampleRate, .Channels = mpeg.Channels}
            ' NLayer counts its length and position in bytes of 32-bit float samples.
            src.m_Length = (mpeg.Length \ 4) * 2
            src.m_Length -= src.m_Length Mod src.BlockAlign
            Return src
        End Function

        Public Overrides ReadOnly Property Length As Long
            Get
                Return m_Length
            End Get
        End Property

        Public Overrides Property Position As Long
            Get
                Return (m_File.Position \ 4) * 2
            End Get
            Set(ByVal value As Long)
                value = Math.Max(0, Math.Min(m_Length, value - value Mod BlockAlign))
                m_File.Position = (value \ 2) * 4
            End Set
        End Property

        Public Overrides Function Read(ByVal buffer() As Byte, ByVal offset As Integer, ByVal count As Integer) As Integer
            Dim want As Integer = CInt(Math.Min(count \ 2, (m_Length - Position) \ 2))
            If want <= 0 Then Return 0
            Dim samples(want - 1) As Single
            Dim got As Integer = 0
            Do While got < want
                Dim n As Integer = m_File.ReadSamples(samples, got, want - got)
                If n <= 0 Then Exit Do
                got += n
            Loop
            For i As Integer = 0 To got - 1
                Dim s As Integer = CInt(Math.Max(-32768, Math.Min(32767, samples(i) * 32767)))
                buffer(offset + 2 * i) = CByte(s And &HFF)
                buffer(offset + 2 * i + 1) = CByte((s >> 8) And &HFF)
            Next
            Return got * 2
        End Function

        Public Overrides Sub Dispose()
            m_File.Dispose()
        End Sub
    End Class

End Namespace
