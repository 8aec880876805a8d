Namespace Controls

    ''' <summary>
    ''' Shows the frames of an image list one after the other: FirstFrame to LastFrame with Delay
    ''' milliseconds between frames, then Pause milliseconds on the last frame before it starts over.
    ''' </summary>
    Public Class Animation
        Inherits Control

        Private m_ImageList As ImageList
        Private m_FirstFrame As Integer
        Private m_LastFrame As Integer
        Private m_Delay As Integer = 100
        Private m_Pause As Integer
        Private m_CurrentFrame As Integer
        Private WithEvents m_Timer As New Timer

        Public Sub New()
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
            BackColor = Color.Transparent
        End Sub

        Public Property ImageList() As ImageList
            Get
                Return m_ImageList
            End Get
            Set(ByVal value As ImageList)
                m_ImageList = value
                Invalidate()
            End Set
        End Property

        Public Property FirstFrame() As Integer
            Get
                Return m_FirstFrame
            End Get
            Set(ByVal value As Integer)
                m_FirstFrame = value
            End Set
        End Property

        Public Property LastFrame() As Integer
            Get
                Return m_LastFrame
            End Get
            Set(ByVal value As Integer)
                m_LastFrame = value
            End Set
        End Property

        ''' <summary>Milliseconds between two frames.</summary>
        Public Property Delay() As Integer
            Get
                Return m_Delay
            End Get
            Set(ByVal value As Integer)
                m_Delay = value
            End Set
        End Property

        ''' <summary>Milliseconds the last frame stays before the animation starts over.</summary>
        Public Property Pause() As Integer
            Get
                Return m_Pause
            End Get
            Set(ByVal value As Integer)
                m_Pause = value
            End Set
        End Property

        ''' <summary>Stops any running animation and shows one frame.</summary>
        Public Sub ShowFrame(ByVal frame As Integer)
            m_Timer.Stop()
            m_CurrentFrame = frame
            Invalidate()
        End Sub

        Public Sub StartAnimation()
            m_CurrentFrame = m_FirstFrame
            Invalidate()
            m_Timer.Interval = Math.Max(1, m_Delay)
            m_Timer.Start()
        End Sub

        Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
            If m_CurrentFrame >= m_LastFrame Then
                m_CurrentFrame = m_FirstFrame
            Else
                m_CurrentFrame += 1
            End If
            ' The last frame stays up for the pause, every other one for the delay.
            m_Timer.Interval = Math.Max(1, If(m_CurrentFrame >= m_LastFrame, m_Pause, m_Delay))
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            If m_ImageList Is Nothing OrElse m_CurrentFrame < 0 OrElse m_CurrentFrame >= m_ImageList.Images.Count Then Return
            m_ImageList.Draw(e.Graphics, (Width - m_ImageList.ImageSize.Width) \ 2, (Height - m_ImageList.ImageSize.Height) \ 2, m_CurrentFrame)
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then m_Timer.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
