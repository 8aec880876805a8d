Namespace Controls

    ''' <summary>
    ''' A label and a list of the write speeds that the recorder offers for the disc in it. The values are
    ''' in KB/s; the first entry, "Maximum", has the value 0 and leaves the speed to the recorder.
    ''' </summary>
    Public Class SpeedSelect
        Inherits UserControl

        Public Shared MaximumSpeedLabel As String = "Maximum"

        Protected ReadOnly m_Layout As New FlowLayoutPanel
        Private ReadOnly m_Label As New Label
        Private ReadOnly m_Speeds As New ComboBox
        Private m_DeviceLetter As String = ""
        Private m_WantedSpeed As Long

        ''' <summary>One entry of the speed list.</summary>
        Private Class SpeedItem
            Public ReadOnly KBPerSecond As Integer
            Public ReadOnly Factor As Short

            Public Sub New(kb As Integer, factor As Short)
                KBPerSecond = kb
                Me.Factor = factor
            End Sub

            Public Overrides Function ToString() As String
                If KBPerSecond = 0 Then Return MaximumSpeedLabel
                Return String.Format("{0}x ({1} KB/s)", Factor, KBPerSecond)
            End Function
        End Class

        Public Sub New()
            m_Layout.AutoSize = True
            m_Layout.AutoSizeMode = AutoSizeMode.GrowAndShrink
            m_Layout.WrapContents = False
            m_Layout.Dock = DockStyle.Fill
            m_Label.AutoSize = True
            m_Label.Anchor = AnchorStyles.Left
            m_Label.TextAlign = ContentAlignment.MiddleLeft
            m_Speeds.DropDownStyle = ComboBoxStyle.DropDownList
            m_Speeds.Width = 130
            m_Layout.Controls.Add(m_Label)
            m_Layout.Controls.Add(m_Speeds)
            Controls.Add(m_Layout)
            UpdateBurningSpeeds()
        End Sub

        Public Property BurnSpeedLabel As String
            Get
                Return m_Label.Text
            End Get
            Set(value As String)
                m_Label.Text = value
            End Set
        End Property

        ''' <summary>Whether the label before the list is shown.</summary>
        Public Property ShowText As Boolean
            Get
                Return m_Label.Visible
            End Get
            Set(value As Boolean)
                m_Label.Visible = value
            End Set
        End Property

        ''' <summary>The recorder (letter without colon) whose speeds are listed.</summary>
        Public Property BurnSpeedDeviceLetter As String
            Get
                Return m_DeviceLetter
            End Get
            Set(value As String)
                m_DeviceLetter = If(value, "")
                UpdateBurningSpeeds()
            End Set
        End Property

        ''' <summary>Selects this speed (KB/s) now and after the list is filled again, if the disc offers it.</summary>
        Public WriteOnly Property SetLastWriteSpeed As Long
            Set(value As Long)
                m_WantedSpeed = value
                SelectSpeed(value)
            End Set
        End Property

        ''' <summary>Fills the list again for the disc now in the recorder, keeping the chosen speed if offered.</summary>
        Public Sub UpdateBurningSpeeds()
            Dim keep As Long = If(m_Speeds.SelectedItem Is Nothing, m_WantedSpeed, WriteSpeedLongValue)
            m_Speeds.Items.Clear()
            m_Speeds.Items.Add(New SpeedItem(0, 0))
            Dim recorder As VirtualRecorder.Recorder = VirtualRecorder.Recorder.ByLetter(m_DeviceLetter)
            If recorder IsNot Nothing Then
                Dim oneX As Integer = VirtualRecorder.Recorder.OneXSpeedKB(recorder.Medium)
                For Each kb As Integer In recorder.WriteSpeedsKB()
                    m_Speeds.Items.Add(New SpeedItem(kb, CShort(Math.Round(kb / oneX))))
                Next
            End If
            m_Speeds.SelectedIndex = 0
            SelectSpeed(keep)
        End Sub

        Private Sub SelectSpeed(kb As Long)
            For i As Integer = 0 To m_Speeds.Items.Count - 1
                If DirectCast(m_Speeds.Items(i), SpeedItem).KBPerSecond = kb Then m_Speeds.SelectedIndex = i
            Next
        End Sub

        ''' <summary>The chosen speed in KB/s; 0 means the fastest the recorder can.</summary>
        Public ReadOnly Property WriteSpeedLongValue As Long
            Get
                Dim item As SpeedItem = TryCast(m_Speeds.SelectedItem, SpeedItem)
                Return If(item Is Nothing, 0, item.KBPerSecond)
            End Get
        End Property

        ''' <summary>The chosen speed as a factor of 1x (e.g. 16); 0 means the fastest.</summary>
        Public ReadOnly Property WriteSpeedShortValue As Short
            Get
                Dim item As SpeedItem = TryCast(m_Speeds.SelectedItem, SpeedItem)
                Return If(item Is Nothing, 0S, item.Factor)
            End Get
        End Property

        Public ReadOnly Property WriteSpeedDescription As String
            Get
                Return If(m_Speeds.SelectedItem Is Nothing, MaximumSpeedLabel, m_Speeds.SelectedItem.ToString())
            End Get
        End Property

    End Class

End Namespace
