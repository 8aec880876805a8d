Imports System.Collections.ObjectModel
Imports System.Drawing.Drawing2D

Namespace Controls

    ''' <summary>
    ''' A pie chart with a title and a legend. Each slice takes its share of MaxValue; the legend lists each
    ''' slice as "text: value unit", so the texts need no placeholder for the value.
    ''' </summary>
    Public Class CDBChart
        Inherits Control

        ''' <summary>
        ''' The alpha fields hold opacities from 0 to 255. OnPaint passes each one through Clamp, so
        ''' a setter may store any integer without making Color.FromArgb fail.
        ''' </summary>
        Private m_AlphaValue As Integer = 255
        Private m_ChartTitle As String = ""
        Private m_ChartTitleColor As Color = Color.Black
        Private m_ChartTitleColorAlpha As Integer = 255
        Private m_ChartTitleFont As Font = New Font("Tahoma", 10.0!, FontStyle.Bold, GraphicsUnit.Pixel)
        Private m_MaxValue As Double = 100
        Private m_PanelBackColor As Color = SystemColors.ButtonFace
        Private m_PanelBackColorAlpha As Integer = 255
        Private m_PanelFont As Font = New Font("Tahoma", 9.0!, FontStyle.Bold, GraphicsUnit.Pixel)
        Private m_PanelFontColor As Color = Color.Black
        Private m_PanelFontColorAlpha As Integer = 255
        Private m_SeparatorColor As Color = Color.Black
        Private m_SeparatorThickness As Integer = 1
        Private m_UnitText As String = ""
        Private m_UsePieSeparators As Boolean = True
        ''' <summary>
        ''' Created in the constructor with a reference back to this chart, so the collection can
        ''' hook each added slice's Changed event to PieChanged.
        ''' </summary>
        Private ReadOnly m_Pies As PieCollection

        ''' <summary>The slices; adding one makes the chart follow its changes.</summary>
        Public Class PieCollection
            Inherits Collection(Of MyPie)

            Private ReadOnly m_Chart As CDBChart

            Friend Sub New(chart As CDBChart)
                m_Chart = chart
            End Sub

            ''' <summary>
            ''' The slice is inserted first and subscribed after, so each slice added here carries a
            ''' handler to PieChanged. The Invalidate makes the new slice and its legend line
            ''' appear.
            ''' </summary>
            Protected Overrides Sub InsertItem(index As Integer, item As MyPie)
                MyBase.InsertItem(index, item)
                AddHandler item.Changed, AddressOf m_Chart.PieChanged
                m_Chart.Invalidate()
            End Sub

            ''' <summary>
            ''' The handler is detached before the base call, while the item can still be read at
            ''' index. This keeps a slice that lives on elsewhere from repainting this chart.
            ''' </summary>
            Protected Overrides Sub RemoveItem(index As Integer)
                RemoveHandler Me(index).Changed, AddressOf m_Chart.PieChanged
                MyBase.RemoveItem(index)
                m_Chart.Invalidate()
            End Sub
        End Class

        Public Sub New()
            m_Pies = New PieCollection(Me)
            ' SupportsTransparentBackColor must be set before the next line, since a control
            ' without that style rejects a transparent BackColor with an ArgumentException.
            ' ResizeRedraw repaints the whole pie when the control changes size.
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)
            BackColor = Color.Transparent
        End Sub

        ''' <summary>
        ''' Raised by any slice in Pies. A changed value or colour only needs a repaint, because
        ''' OnPaint reads everything anew.
        ''' </summary>
        Private Sub PieChanged(sender As Object, e As EventArgs)
            Invalidate()
        End Sub

        Public ReadOnly Property Pies As PieCollection
            Get
                Return m_Pies
            End Get
        End Property

        ''' <summary>Opacity (0-255) of the slices.</summary>
        Public Property AlphaValue As Integer
            Get
                Return m_AlphaValue
            End Get
            Set(value As Integer)
                m_AlphaValue = value : Invalidate()
            End Set
        End Property

        Public Property ChartTitle As String
            Get
                Return m_ChartTitle
            End Get
            Set(value As String)
                m_ChartTitle = value : Invalidate()
            End Set
        End Property

        Public Property ChartTitleColor As Color
            Get
                Return m_ChartTitleColor
            End Get
            Set(value As Color)
                m_ChartTitleColor = value : Invalidate()
            End Set
        End Property

        Public Property ChartTitleColorAlpha As Integer
            Get
                Return m_ChartTitleColorAlpha
            End Get
            Set(value As Integer)
                m_ChartTitleColorAlpha = value : Invalidate()
            End Set
        End Property

        Public Property ChartTitleFont As Font
            Get
                Return m_ChartTitleFont
            End Get
            Set(value As Font)
                m_ChartTitleFont = value : Invalidate()
            End Set
        End Property

        ''' <summary>The value of the whole pie.</summary>
        Public Property MaxValue As Double
            Get
                Return m_MaxValue
            End Get
            Set(value As Double)
                m_MaxValue = value : Invalidate()
            End Set
        End Property

        Public Property PanelBackColor As Color
            Get
                Return m_PanelBackColor
            End Get
            Set(value As Color)
                m_PanelBackColor = value : Invalidate()
            End Set
        End Property

        Public Property PanelBackColorAlpha As Integer
            Get
                Return m_PanelBackColorAlpha
            End Get
            Set(value As Integer)
                m_PanelBackColorAlpha = value : Invalidate()
            End Set
        End Property

        Public Property PanelFont As Font
            Get
                Return m_PanelFont
            End Get
            Set(value As Font)
                m_PanelFont = value : Invalidate()
            End Set
        End Property

        Public Property PanelFontColor As Color
            Get
                Return m_PanelFontColor
            End Get
            Set(value As Color)
                m_PanelFontColor = value : Invalidate()
            End Set
        End Property

        Public Property PanelFontColorAlpha As Integer
            Get
                Return m_PanelFontColorAlpha
            End Get
            Set(value As Integer)
                m_PanelFontColorAlpha = value : Invalidate()
            End Set
        End Property

        Public Property SeparatorColor As Color
            Get
                Return m_SeparatorColor
            End Get
            Set(value As Color)
                m_SeparatorColor = value : Invalidate()
            End Set
        End Property

        Public Property SeparatorThickness As Integer
            Get
                Return m_SeparatorThickness
            End Get
            Set(value As Integer)
                m_SeparatorThickness = value : Invalidate()
            End Set
        End Property

        ''' <summary>The unit written after each value in the legend.</summary>
        Public Property UnitText As String
            Get
                Return m_UnitText
            End Get
            Set(value As String)
                m_UnitText = value : Invalidate()
            End Set
        End Property

        Public Property UsePieSeparators As Boolean
            Get
                Return m_UsePieSeparators
            End Get
            Set(value As Boolean)
                m_UsePieSeparators = value : Invalidate()
            End Set
        End Property

        ''' <summary>The legend lines, one per slice.</summary>
        Friend Function LegendLines() As List(Of String)
            ' Gives one line per slice in collection order, including slices too small to draw, so
            ' line i matches Pies(i) in OnPaint. The value always has two decimals in the current
            ' culture, and TrimEnd drops the trailing space when UnitText is empty: a slice "Free"
            ' of 12.5 with unit "MB" gives "Free: 12.50 MB", and without a unit "Free: 12.50".
            Return m_Pies.Select(Function(p) String.Format("{0}: {1} {2}", p.PieText, p.PieValue.ToString("0.00"), m_UnitText).TrimEnd()).ToList()
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.SmoothingMode = SmoothingMode.AntiAlias

            ' Title on top, the legend panel at the bottom, the pie in the square between them.
            Dim titleHeight As Integer = CInt(Math.Ceiling(m_ChartTitleFont.GetHeight(g))) + 4
            ' Each legend line is the font height plus 2 pixels. The panel keeps room for at least
            ' one line, plus 4 pixels of padding above and below.
            Dim lineHeight As Integer = CInt(Math.Ceiling(m_PanelFont.GetHeight(g))) + 2
            Dim panelHeight As Integer = lineHeight * Math.Max(1, m_Pies.Count) + 8
            Using titleBrush As New SolidBrush(Color.FromArgb(Clamp(m_ChartTitleColorAlpha), m_ChartTitleColor))
                Dim format As New StringFormat With {.Alignment = StringAlignment.Center}
                g.DrawString(m_ChartTitle, m_ChartTitleFont, titleBrush, New RectangleF(0, 2, Width, titleHeight), format)
            End Using

            ' The pie is the largest square that fits both the width and the height left between
            ' title and panel, but never smaller than 10 pixels. Example: a 200 x 300 control with
            ' a 16-pixel title and three 13-pixel legend lines (panel 47) gives min(192, 229) =
            ' 192, placed at x = 4.
            Dim size As Integer = Math.Max(10, Math.Min(Width - 8, Height - titleHeight - panelHeight - 8))
            Dim pie As New Rectangle((Width - size) \ 2, titleHeight + 2, size, size)
            ' A light grey disc at half the slice opacity shows the part of the whole that no
            ' slice takes.
            Using back As New SolidBrush(Color.FromArgb(Clamp(m_AlphaValue \ 2), Color.LightGray))
                g.FillEllipse(back, pie)
            End Using

            ' GDI+ measures angles clockwise from three o'clock, so -90 starts the first slice at
            ' twelve o'clock.
            Dim angle As Single = -90
            Dim starts As New List(Of Single)
            ' With a MaxValue of zero or less no slice is drawn, which also avoids dividing by it.
            If m_MaxValue > 0 Then
                For Each slice As MyPie In m_Pies
                    ' Each sweep is the slice's share of 360 degrees, cut to what is left of the
                    ' circle and never negative, so slices summing past MaxValue cannot wrap
                    ' around. Example: MaxValue 100 with slices 30, 50 and 40 gives 108, then 180,
                    ' then 72 instead of 144 degrees.
                    Dim sweep As Single = CSng(Math.Max(0, Math.Min(360 - (angle + 90), slice.PieValue / m_MaxValue * 360)))
                    If sweep > 0 Then
                        Using brush As New SolidBrush(Color.FromArgb(Clamp(m_AlphaValue), slice.PieColor))
                            g.FillPie(brush, pie, angle, sweep)
                        End Using
                        ' Only drawn slices record a start angle, so a zero-sized slice gets no
                        ' separator line.
                        starts.Add(angle)
                        angle += sweep
                    End If
                Next
            End If
            ' Separators need two or more visible slices. One line is drawn at each start and one
            ' at the final angle, which for a full pie points the same way as the first.
            If m_UsePieSeparators AndAlso starts.Count > 1 Then
                Using pen As New Pen(m_SeparatorColor, m_SeparatorThickness)
                    Dim centre As New PointF(pie.X + size / 2.0F, pie.Y + size / 2.0F)
                    For Each edgeAngle As Single In starts.Concat({angle})
                        Dim rad As Double = edgeAngle * Math.PI / 180
                        ' The end point uses cos and sin with y growing downward, which matches
                        ' the clockwise angles that FillPie uses.
                        g.DrawLine(pen, centre, New PointF(CSng(centre.X + Math.Cos(rad) * size / 2), CSng(centre.Y + Math.Sin(rad) * size / 2)))
                    Next
                End Using
            End If
            ' The outline is drawn after the slices and separators so it covers their outer edges.
            Using pen As New Pen(m_SeparatorColor, m_SeparatorThickness)
                g.DrawEllipse(pen, pie)
            End Using

            Dim panel As New Rectangle(2, Height - panelHeight - 2, Width - 5, panelHeight)
            Using brush As New SolidBrush(Color.FromArgb(Clamp(m_PanelBackColorAlpha), m_PanelBackColor))
                g.FillRectangle(brush, panel)
            End Using
            ' Computed once and indexed by i below, which relies on LegendLines returning one line
            ' per slice in the same order.
            Dim lines As List(Of String) = LegendLines()
            Using textBrush As New SolidBrush(Color.FromArgb(Clamp(m_PanelFontColorAlpha), m_PanelFontColor))
                For i As Integer = 0 To m_Pies.Count - 1
                    Dim y As Integer = panel.Y + 4 + i * lineHeight
                    Using brush As New SolidBrush(m_Pies(i).PieColor)
                        ' The colour swatch is a square 4 pixels smaller than a line. It uses the
                        ' slice colour as it is, without AlphaValue applied.
                        g.FillRectangle(brush, panel.X + 4, y + 1, lineHeight - 4, lineHeight - 4)
                    End Using
                    g.DrawString(lines(i), m_PanelFont, textBrush, panel.X + lineHeight + 2, y)
                Next
            End Using
        End Sub

        ''' <summary>
        ''' Color.FromArgb throws for an alpha outside 0 to 255, so every alpha passes through here.
        ''' The halved AlphaValue used for the backdrop is clamped the same way.
        ''' </summary>
        Private Shared Function Clamp(alpha As Integer) As Integer
            Return Math.Max(0, Math.Min(255, alpha))
        End Function

    End Class

End Namespace
