Namespace Controls

    ''' <summary>
    ''' A framed display line whose text scrolls from right to left while the scroller runs, for the
    ''' title of the track that is playing.
    ''' </summary>
    Public Class CDBText
        Inherits Control

        ''' <summary>
        ''' A Windows Forms timer, so Tick runs on the UI thread and may call Invalidate directly.
        ''' m_Offset counts its ticks since the last start or text change.
        ''' </summary>
        Private WithEvents m_Timer As New Timer()
        Private m_Offset As Integer
        Private m_Texts As String = String.Empty

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor, True)
            ScrollingSpeed = 25
        End Sub

        Public Property Texts() As String
            Get
                Return m_Texts
            End Get
            Set(ByVal value As String)
                ' Null becomes an empty string, and a new text restarts its scroll from the right
                ' edge.
                m_Texts = If(value, String.Empty)
                m_Offset = 0
                Invalidate()
            End Set
        End Property

        Public Property TextsColor As Color = Color.Black
        Public Property TextsFont As Font = SystemFonts.DefaultFont
        ''' <summary>An image tiled behind the text.</summary>
        Public Property TextTexture As Image
        Public Property FrameBaseColor As Color = Color.Transparent
        Public Property FrameBorderColor As Color = Color.Gray
        Public Property FrameMidColor As Color = Color.White
        Public Property FrameBorderWidth As Integer = 1

        ''' <summary>Milliseconds between two one-pixel steps.</summary>
        Public Property ScrollingSpeed() As Integer
            Get
                Return m_Timer.Interval
            End Get
            Set(ByVal value As Integer)
                ' A Windows Forms timer rejects an interval below 1, so smaller values are raised
                ' to 1.
                m_Timer.Interval = Math.Max(1, value)
            End Set
        End Property

        Public Sub StartScroller()
            m_Offset = 0
            m_Timer.Start()
        End Sub

        Public Sub StopScroller()
            m_Timer.Stop()
            m_Offset = 0
            Invalidate()
        End Sub

        Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
            m_Offset += 1
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' The frame is one pixel smaller in each direction, because DrawRectangle draws the
            ' right and bottom edges on those coordinates.
            Dim frame As New Rectangle(0, 0, Width - 1, Height - 1)
            Using b As New Drawing2D.LinearGradientBrush(frame, FrameBaseColor, FrameMidColor, Drawing2D.LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(b, frame)
            End Using
            If TextTexture IsNot Nothing Then
                Using b As New TextureBrush(TextTexture)
                    e.Graphics.FillRectangle(b, frame)
                End Using
            End If
            Using pen As New Pen(FrameBorderColor, FrameBorderWidth)
                e.Graphics.DrawRectangle(pen, frame)
            End Using

            Dim size As SizeF = e.Graphics.MeasureString(m_Texts, TextsFont)
            Dim x As Single = FrameBorderWidth + 2
            ' A text wider than the line runs through it and starts again from the right edge.
            If m_Timer.Enabled AndAlso size.Width > Width - 2 * x Then
                ' One cycle is the text width plus the control width, in pixels. A 300-pixel text
                ' in a 200-pixel control starts at x = 200, just off the right edge, reaches -299
                ' at offset 499, and is back at 200 at offset 500. A text that fits stays at the
                ' left even while the timer runs.
                x = Width - (m_Offset Mod CInt(size.Width + Width))
            End If
            Dim y As Single = (Height - size.Height) / 2
            ' The clip keeps a scrolling text from painting over the border.
            e.Graphics.SetClip(Rectangle.Inflate(frame, -FrameBorderWidth, -FrameBorderWidth))
            Using b As New SolidBrush(TextsColor)
                e.Graphics.DrawString(m_Texts, TextsFont, b, x, y)
            End Using
        End Sub

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            ' Disposing the timer stops its ticks from reaching a disposed control.
            If disposing Then m_Timer.Dispose()
            MyBase.Dispose(disposing)
        End Sub

    End Class

End Namespace
