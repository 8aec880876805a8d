Namespace Controls

    ''' <summary>The recorder list followed by the speed list of the chosen recorder.</summary>
    Public Class DeviceAndSpeedSelect
        Inherits SpeedSelect

        ''' <summary>
        ''' WithEvents lets DeviceChanged receive this list's SelectedIndexChanged.
        ''' </summary>
        Private WithEvents m_DeviceSelect As New DeviceSelect

        Public Sub New()
            m_DeviceSelect.Width = 200
            m_Layout.Controls.Add(m_DeviceSelect)
            ' Child index 1 places the recorder list second among m_Layout's controls.
            m_Layout.Controls.SetChildIndex(m_DeviceSelect, 1)
            ' Reading SelectedDeviceLetter selects the first drive if none is selected. It gives
            ' "" when there is no recorder.
            BurnSpeedDeviceLetter = m_DeviceSelect.SelectedDeviceLetter
        End Sub

        Public ReadOnly Property DeviceSelect As DeviceSelect
            Get
                Return m_DeviceSelect
            End Get
        End Property

        Private Sub DeviceChanged(sender As Object, e As EventArgs) Handles m_DeviceSelect.SelectedIndexChanged
            ' The speed list follows whichever recorder is now chosen.
            BurnSpeedDeviceLetter = m_DeviceSelect.SelectedDeviceLetter
        End Sub

    End Class

End Namespace
