Imports CDBurnerXP.Forms

Namespace Burning

    ''' <summary>
    ''' Watches the recorders and tells every open window of the program when a disc is inserted or
    ''' removed, through BaseForm's OnMediaChanged, OnMediaInserted and OnMediaRemoved.
    ''' </summary>
    Public NotInheritable Class MediaNotifier

        Private Shared m_Enabled As Boolean
        Private Shared m_DriveLetter As String = ""

        Private Sub New()
        End Sub

        ''' <summary>Switched off while the program changes the disc itself (erasing, burning) or sits in the tray.</summary>
        Public Shared Property Enabled As Boolean
            Get
                Return m_Enabled
            End Get
            Set(value As Boolean)
                If value = m_Enabled Then Return
                m_Enabled = value
                If value Then
                    AddHandler VirtualRecorder.Recorder.MediaChanged, AddressOf RecorderChanged
                Else
                    RemoveHandler VirtualRecorder.Recorder.MediaChanged, AddressOf RecorderChanged
                End If
            End Set
        End Property

        ''' <summary>The watched recorder (letter without colon); with none set, every recorder is watched.</summary>
        Public Shared Property DriveLetter As String
            Get
                Return m_DriveLetter
            End Get
            Set(value As String)
                m_DriveLetter = If(value, "")
            End Set
        End Property

        Private Shared Sub RecorderChanged(sender As Object, e As EventArgs)
            Dim recorder As VirtualRecorder.Recorder = DirectCast(sender, VirtualRecorder.Recorder)
            If m_DriveLetter <> "" AndAlso Not recorder.Letter.StartsWith(m_DriveLetter.Substring(0, 1), StringComparison.OrdinalIgnoreCase) Then Return
            Dim inserted As Boolean = recorder.HasMedium
            Dim label As String = ""
            Try
                If inserted Then label = recorder.VolumeLabel
            Catch ex As System.IO.IOException
                ' A disc being written or taken out right now has no label yet.
            End Try
            ' The recorder may report from its own thread; each window passes the notice on to its own thread.
            ' A window that opens or closes meanwhile makes the list or the window refuse: an exception here
            ' would end the program, and the window is not there to be told anyway.
            If Not m_Enabled Then Return
            Try
                For Each form As BaseForm In Application.OpenForms.OfType(Of BaseForm)().ToList()
                    form.NotifyMediaChange(inserted, label)
                Next
            Catch ex As InvalidOperationException
            End Try
        End Sub

    End Class

End Namespace
