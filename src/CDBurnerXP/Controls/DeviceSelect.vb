Imports RocketDivision.StarBurnX

Namespace Controls

    ''' <summary>
    ''' A drop-down list of the recorders. SelectedDevice is a StarBurnX Drive, which is also the NMSDVDX
    ''' DeviceX of the same recorder, so windows written against either SDK take it as the type they hold.
    ''' </summary>
    Public Class DeviceSelect
        Inherits ComboBox

        ''' <summary>The text shown when there is no recorder.</summary>
        Public Shared TranslationNoDrives As String = "No Compatible Drives"

        Private m_IncludeReadonly As Boolean

        ''' <summary>One entry of the list: the drive and its text.</summary>
        Private Class DeviceItem
            Public ReadOnly Drive As Drive

            Public Sub New(drive As Drive)
                Me.Drive = drive
            End Sub

            Public Overrides Function ToString() As String
                Return Drive.DriveInfo.Letter & ": " & Drive.DriveInfo.Vendor & " " & Drive.DriveInfo.Product
            End Function
        End Class

        Public Sub New()
            DropDownStyle = ComboBoxStyle.DropDownList
            FillDrives()
        End Sub

        ''' <summary>Whether drives that only read are listed too.</summary>
        Public Property IncludeReadonly As Boolean
            Get
                Return m_IncludeReadonly
            End Get
            Set(value As Boolean)
                If value = m_IncludeReadonly Then Return
                m_IncludeReadonly = value
                FillDrives()
            End Set
        End Property

        ' Nothing is selected while the list is filled, so that the first selection (made by the window
        ' through SelectedDevice, or when the list is shown) raises SelectedIndexChanged for the window.
        Private Sub FillDrives()
            Items.Clear()
            For Each recorder As VirtualRecorder.Recorder In VirtualRecorder.Recorder.All()
                If m_IncludeReadonly OrElse recorder.CanWrite(VirtualRecorder.MediumKind.CDR) Then Items.Add(New DeviceItem(New Drive(recorder)))
            Next
            If Items.Count = 0 Then
                Items.Add(TranslationNoDrives)
                MyBase.SelectedIndex = 0
                Enabled = False
            End If
        End Sub

        Protected Overrides Sub OnHandleCreated(e As EventArgs)
            MyBase.OnHandleCreated(e)
            If SelectedIndex < 0 AndAlso Items.Count > 0 Then SelectedIndex = 0
        End Sub

        ''' <summary>The chosen drive, or Nothing when there is none. Reading it selects the first drive if none is.</summary>
        Public Property SelectedDevice As Drive
            Get
                If SelectedIndex < 0 AndAlso Items.Count > 0 AndAlso TypeOf Items(0) Is DeviceItem Then SelectedIndex = 0
                Dim item As DeviceItem = TryCast(SelectedItem, DeviceItem)
                Return If(item Is Nothing, Nothing, item.Drive)
            End Get
            Set(value As Drive)
                If value IsNot Nothing Then SelectedDeviceLetter = value.DriveInfo.Letter
            End Set
        End Property

        ''' <summary>The chosen drive's letter without colon ("E"), or "" when there is none.</summary>
        Public Property SelectedDeviceLetter As String
            Get
                Dim drive As Drive = SelectedDevice
                Return If(drive Is Nothing, "", drive.DriveInfo.Letter)
            End Get
            Set(value As String)
                If String.IsNullOrEmpty(value) Then Return
                For i As Integer = 0 To Items.Count - 1
                    Dim item As DeviceItem = TryCast(Items(i), DeviceItem)
                    If item IsNot Nothing AndAlso String.Equals(item.Drive.DriveInfo.Letter, value.Substring(0, 1), StringComparison.OrdinalIgnoreCase) Then
                        SelectedIndex = i
                        Return
                    End If
                Next
            End Set
        End Property

    End Class

End Namespace
