Namespace Controls

    ''' <summary>
    ''' Shows the play time of the current track as m:ss, either elapsed or remaining; a click switches
    ''' between the two.
    ''' </summary>
    Public Class CDBTimer
        Inherits Control

        ''' <summary>
        ''' The time is kept in milliseconds. CurrentTimeInSeconds is derived from it by integer
        ''' division, so 1999 ms reads as 1 second.
        ''' </summary>
        Private m_CurrentMilliseconds As Long
        ''' <summary>
        ''' While this is zero or less, the digits are drawn in NotActiveColor instead of
        ''' InnerColor.
        ''' </summary>
        Private m_TotalSeconds As Integer
        ''' <summary>
        ''' Each click flips this. It chooses the label, the label colour, and whether TimeText
        ''' counts down from the total.
        ''' </summary>
        Private m_ShowRemaining As Boolean

        Public Sub New()
            ' OnPaint draws everything itself. Double buffering avoids flicker from the frequent
            ' Invalidate calls made by the time setters.
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Public Property CurrentTimeInSeconds() As Integer
            Get
                Return CInt(m_CurrentMilliseconds \ 1000)
            End Get
            Set(ByVal value As Integer)
                ' The 1000L literal widens the product to Long, so large second values cannot
                ' overflow Integer. Going through the millisecond setter also repaints.
                CurrentTimeInMilliSeconds = value * 1000L
            End Set
        End Property

        Public Property CurrentTimeInMilliSeconds() As Long
            Get
                Return m_CurrentMilliseconds
            End Get
            Set(ByVal value As Long)
                m_CurrentMilliseconds = value
                ' Every time change repaints, so the shown time follows the player.
                Invalidate()
            End Set
        End Property

        Public Property TotalTimeInSeconds() As Integer
            Get
                Return m_TotalSeconds
            End Get
            Set(ByVal value As Integer)
                m_TotalSeconds = value
                Invalidate()
            End Set
        End Property

        Public Property ElapsedText As String = "Elapsed"
        Public Property RemainingText As String = "Remaining"
        Public Property ElapsedTextColor As Color = Color.ForestGreen
        Public Property RemainingTextColor As Color = Color.DarkRed
        ''' <summary>The colour of the digits.</summary>
        Public Property InnerColor As Color = Color.Black
        Public Property OuterColor As Color = Color.Gray
        ''' <summary>The colour of the digits while no track is loaded.</summary>
        Public Property NotActiveColor As Color = Color.LightGray
        Public Property ElapsedRemainingFont As Font = SystemFonts.DefaultFont
        Public Property DigitWidth As Integer = 12
        Public Property DigitHeight As Integer = 18

        ''' <summary>The time shown, as m:ss.</summary>
        Private ReadOnly Property TimeText() As String
            Get
                Dim seconds As Integer = CurrentTimeInSeconds
                ' The remaining time is clamped at zero. With a 180 s total and 200 s played, it
                ' shows 0:00 rather than a negative time.
                If m_ShowRemaining Then seconds = Math.Max(0, m_TotalSeconds - seconds)
                ' Minutes are unpadded and seconds take two digits: 605 s gives "10:05", and 65 s
                ' gives "1:05".
                Return (seconds \ 60).ToString() & ":" & (seconds Mod 60).ToString("00")
            End Get
        End Property

        Protected Overrides Sub OnClick(ByVal e As EventArgs)
            MyBase.OnClick(e)
            m_ShowRemaining = Not m_ShowRemaining
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim label As String = If(m_ShowRemaining, RemainingText, ElapsedText)
            Using b As New SolidBrush(If(m_ShowRemaining, RemainingTextColor, ElapsedTextColor))
                e.Graphics.DrawString(label, ElapsedRemainingFont, b, 0, 0)
            End Using
            ' The digits start one line of the label font lower, so they sit beneath the
            ' Elapsed/Remaining text.
            Dim top As Single = ElapsedRemainingFont.GetHeight(e.Graphics)
            ' The digit font is 0.6 × DigitHeight pixels, so the default 18 gives a 10.8 px font.
            Using digits As New Font(FontFamily.GenericMonospace, DigitHeight * 0.6F, FontStyle.Bold, GraphicsUnit.Pixel)
                Using b As New SolidBrush(If(m_TotalSeconds > 0, InnerColor, NotActiveColor))
                    e.Graphics.DrawString(TimeText, digits, b, 0, top)
                End Using
            End Using
        End Sub

    End Class

End Namespace
