Imports Un4seen.Bass

Namespace Burning

    Partial Public Class BurningEngine

        ''' <summary>
        ''' Starts the audio library on the default output device, once per process. Returns False
        ''' when there is no usable output, so that the audio window can hide its player.
        ''' </summary>
        Public Shared Function InitialiseBass() As Boolean
            If Not m_BassInitialised Then
                m_BassInitialised = Bass.BASS_Init(-1, 44100, BASSInit.BASS_DEVICE_DEFAULT, IntPtr.Zero)
            End If
            Return m_BassInitialised
        End Function

        Private Shared m_BassInitialised As Boolean

    End Class

End Namespace
