Namespace IO

    ''' <summary>Sizes for the user: bytes as KB, MB or GB with the translated unit names.</summary>
    Public NotInheritable Class FormatFileSize

        Public Shared GBName As String = "GB"
        Public Shared MBName As String = "MB"
        Public Shared KBName As String = "KB"
        ''' <summary>Shows every size in MB, as the option "single unit for sizes" asks.</summary>
        Public Shared UseSingleUnit As Boolean = False

        ' An audio CD plays 44100 stereo samples of 16 bits a second; a sector holds 2352 bytes of
        ' audio or 2048 bytes of data.
        Private Const AudioBytesPerSecond As Long = 176400
        Private Const AudioBlockSize As Long = 2352
        Private Const DataBlockSize As Long = 2048

        Private Sub New()
        End Sub

        Public Shared Function Format(ByVal bytes As Long) As String
            Const KB As Double = 1024, MB As Double = KB * 1024, GB As Double = MB * 1024
            If UseSingleUnit Then Return (bytes / MB).ToString("0.00") & " " & MBName
            If Math.Abs(bytes) >= GB Then Return (bytes / GB).ToString("0.00") & " " & GBName
            If Math.Abs(bytes) >= MB Then Return (bytes / MB).ToString("0.00") & " " & MBName
            Return (bytes / KB).ToString("0.00") & " " & KBName
        End Function

        Public Shared Function SecondsToBytes(ByVal seconds As Integer) As Long
            Return seconds * AudioBytesPerSecond
        End Function

        Public Shared Function BlocksToAudioBytes(ByVal blocks As Long) As Long
            Return blocks * AudioBlockSize
        End Function

        Public Shared Function BlocksToDataBytes(ByVal blocks As Long) As Long
            Return blocks * DataBlockSize
        End Function

    End Class

End Namespace
