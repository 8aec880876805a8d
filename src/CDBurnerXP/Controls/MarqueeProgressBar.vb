Namespace Controls

    ''' <summary>A progress bar that switches between a running marquee and a percentage.</summary>
    Public Class MarqueeProgressBar
        Inherits ProgressBar

        Public Property ShowMarquee() As Boolean
            Get
                Return Style = ProgressBarStyle.Marquee
            End Get
            Set(ByVal value As Boolean)
                Style = If(value, ProgressBarStyle.Marquee, ProgressBarStyle.Continuous)
            End Set
        End Property

    End Class

End Namespace
