Imports System.IO
Imports System.Runtime.InteropServices
Imports RocketDivision.StarBurnX

Namespace Burning

    ''' <summary>
    ''' Writes a disc image file (an .iso, or the .mdf data file of an .mds) to the disc as one data track
    ''' and reads it back for verification. Progress is raised on the burn thread.
    ''' </summary>
    Public Class ImageBurner

        Public Event Progress(ByVal percent As Integer, ByVal secondsRemaining As Integer)
        Public Event VerifyProgress(ByVal percent As Integer, ByVal secondsRemaining As Integer)

        Private m_Drive As Drive
        Private m_WriteSpeed As Long = -1
        Private m_Cancelled As Boolean
        Private m_VerifyCancelled As Boolean
        Private m_Verifying As Boolean
        Private m_WrittenTrack As Integer
        Private m_WrittenFile As String
        Private m_LastErrorCode As STARBURN_RESULT_CODES = STARBURN_RESULT_CODES.STARBURN_ERROR_NONE

        Public Property Drive() As Drive
            Get
                Return m_Drive
            End Get
            Set(ByVal value As Drive)
                m_Drive = value
            End Set
        End Property

        Public Property NextSessionAllowed() As Boolean
        Public Property ImageFileName() As String = ""
        Public Property Mode() As STARBURN_WRITE_MODE = STARBURN_WRITE_MODE.STARBURN_WRITE_MODE_NONE

        ''' <summary>
        ''' "DVD high compatibility" pads a short DVD for old players that read past the written area. A
        ''' virtual disc has no such area, so the track is written as it is.
        ''' </summary>
        Public Property Padding() As Boolean

        ''' <summary>The write speed in KB/s; -1 or 0 leave it to the recorder. A speed it does not offer throws.</summary>
        Public Property WriteSpeed() As Long
            Get
                Return m_WriteSpeed
            End Get
            Set(ByVal value As Long)
                GenericDataBurner.CheckWriteSpeed(m_Drive, value)
                m_WriteSpeed = value
            End Set
        End Property

        Public ReadOnly Property LastErrorCode() As STARBURN_RESULT_CODES
            Get
                Return m_LastErrorCode
            End Get
        End Property

        ''' <summary>Stops the write, or only the verification once the disc is written.</summary>
        Public Sub Cancel()
            If m_Verifying Then
                m_VerifyCancelled = True
            Else
                m_Cancelled = True
            End If
        End Sub

        ''' <summary>
        ''' Writes the image. isMds takes the .mdf file beside the .mds descriptor. A Mode 2 XA track holds
        ''' the same 2048 bytes of user data per sector as Mode 1, so both are written alike.
        ''' </summary>
        Public Sub BurnEx(ByVal simulate As Boolean, ByVal isMds As Boolean, ByVal mode2XA As Boolean)
            m_Cancelled = False
            m_VerifyCancelled = False
            m_Verifying = False
            m_WrittenTrack = 0
            m_LastErrorCode = STARBURN_RESULT_CODES.STARBURN_ERROR_NONE
            m_WrittenFile = If(isMds, Path.ChangeExtension(ImageFileName, ".mdf"), ImageFileName)
            Try
                Dim recorder As VirtualRecorder.Recorder = m_Drive.Recorder
                Using image As New FileStream(m_WrittenFile, FileMode.Open, FileAccess.Read, FileShare.Read)
                    Dim started As Date = Now
                    Dim lastPercent As Integer = -1
                    Dim track As New VirtualRecorder.WriteTrack(image, False)
                    Dim written As Boolean = recorder.WriteSession(New VirtualRecorder.WriteTrack() {track}, Not NextSessionAllowed, simulate,
                        Sub(done As Long, total As Long) Report(False, done, total, started, lastPercent),
                        Function() m_Cancelled)
                    If Not written Then
                        m_LastErrorCode = STARBURN_RESULT_CODES.STARBURN_ERROR_CANCELLED
                        Return
                    End If
                End Using
                If Not simulate Then m_WrittenTrack = recorder.Tracks.Max(Function(t) t.Number)
            Catch ex As VirtualRecorder.RecorderException
                m_LastErrorCode = GenericDataBurner.ResultCodeOf(ex)
                Throw New COMException(ex.Message, GenericDataBurner.ErrorHResult(m_LastErrorCode))
            Catch ex As Exception When Not TypeOf ex Is COMException
                ' The image cannot be read; the burn windows expect every failure as a COMException.
                m_LastErrorCode = STARBURN_RESULT_CODES.STARBURN_ERROR_INVALID_FILE
                Throw New COMException(ex.Message, GenericDataBurner.ErrorHResult(m_LastErrorCode))
            End Try
        End Sub

        ''' <summary>
        ''' Reads the track just written and compares it with the image byte for byte. A difference ends
        ''' with a COMException; a cancel ends the check without one.
        ''' </summary>
        Public Sub Verify()
            If m_WrittenTrack = 0 Then Return
            m_Verifying = True
            Try
                Using image As New FileStream(m_WrittenFile, FileMode.Open, FileAccess.Read, FileShare.Read),
                      track As Stream = m_Drive.Recorder.OpenTrack(m_WrittenTrack)
                    Dim total As Long = image.Length
                    Dim done As Long = 0
                    Dim started As Date = Now
                    Dim lastPercent As Integer = -1
                    Dim imageBytes(65535) As Byte
                    Dim discBytes(65535) As Byte
                    Report(True, 0, total, started, lastPercent)
                    While done < total AndAlso Not m_VerifyCancelled
                        Dim n As Integer = GenericDataBurner.ReadFull(image, imageBytes)
                        If GenericDataBurner.ReadFull(track, discBytes) < n OrElse Not SameBytes(imageBytes, discBytes, n) Then
                            m_LastErrorCode = STARBURN_RESULT_CODES.STARBURN_ERROR_BAD_SECTOR
                            Throw New COMException(String.Format("The disc differs from the image at sector {0}.", done \ VirtualRecorder.Recorder.DataSectorSize),
                                                   GenericDataBurner.ErrorHResult(m_LastErrorCode))
                        End If
                        done += n
                        Report(True, done, total, started, lastPercent)
                    End While
                End Using
            Catch ex As VirtualRecorder.RecorderException
                m_LastErrorCode = GenericDataBurner.ResultCodeOf(ex)
                Throw New COMException(ex.Message, GenericDataBurner.ErrorHResult(m_LastErrorCode))
            Catch ex As IOException
                m_LastErrorCode = STARBURN_RESULT_CODES.STARBURN_ERROR_INVALID_FILE
                Throw New COMException(ex.Message, GenericDataBurner.ErrorHResult(m_LastErrorCode))
            Finally
                m_Verifying = False
            End Try
        End Sub

        Private Shared Function SameBytes(ByVal a As Byte(), ByVal b As Byte(), ByVal count As Integer) As Boolean
            For i As Integer = 0 To count - 1
                If a(i) <> b(i) Then Return False
            Next
            Return True
        End Function

        Private Sub Report(ByVal verifying As Boolean, ByVal done As Long, ByVal total As Long, ByVal started As Date, ByRef lastPercent As Integer)
            Dim percent As Integer = CInt(If(total > 0, done * 100 \ total, 100))
            If percent = lastPercent Then Return
            lastPercent = percent
            Dim seconds As Double = (Now - started).TotalSeconds
            Dim remaining As Integer = CInt(If(done > 0, seconds / done * (total - done), 0))
            If verifying Then
                RaiseEvent VerifyProgress(percent, remaining)
            Else
                RaiseEvent Progress(percent, remaining)
            End If
        End Sub

    End Class

End Namespace
