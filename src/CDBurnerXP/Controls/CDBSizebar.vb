Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace Controls

    ''' <summary>
    ''' The bar under a compilation that shows what is on the disc already, what the compilation adds and
    ''' where the disc ends. Values are in the unit of the caller (megabytes for data, seconds for audio).
    ''' </summary>
    Public Class CDBSizebar
        Inherits Control

        ''' <summary>
        ''' IsAudioScale treats CD, CD74 and CDR74 as audio and shows their values as
        ''' minutes:seconds. Automatic_Detect and eCD keep the plain number with UnitText.
        ''' </summary>
        Public Enum enmDiscType
            Automatic_Detect
            ''' <summary>
            ''' A data CD; the scale is in the plain unit.
            ''' </summary>
            eCD
            ''' <summary>
            ''' Audio CDs: the scale shows minutes.
            ''' </summary>
            CD
            CD74
            CDR74
        End Enum

        Private m_BorderStyle As BorderStyle = BorderStyle.Fixed3D

        Public Sub New()
            MyBase.New()
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        ''' <summary>
        ''' Apart from SizeBarBorderStyle these are auto-properties that do not repaint. A caller
        ''' sets the values and then calls UpdateSizeBar.
        ''' </summary>
        Public Property MinValue As Single
        Public Property MaxValue As Single = 800
        ''' <summary>
        ''' What the compilation adds.
        ''' </summary>
        Public Property BarValue As Single
        ''' <summary>
        ''' What the disc holds already.
        ''' </summary>
        Public Property OnDiscValue As Single
        ''' <summary>
        ''' The capacity of the disc.
        ''' </summary>
        Public Property OverDiscValue As Single = 700
        Public Property DiscType As enmDiscType = enmDiscType.Automatic_Detect
        ''' <summary>
        ''' The track lengths; a line is drawn where each track ends.
        ''' </summary>
        Public Property DurationArray As TimeSpan()
        Public Property NumberOfTracks As Integer
        Public Property UseWarning As Boolean = True
        Public Property WarningText As String = ""
        Public Property AdditionalWarningText As String = ""
        Public Property UnitText As String = ""
        Public Property AddedToDiscColor As Color = Color.ForestGreen
        Public Property OnDiscColor As Color = Color.CornflowerBlue
        Public Property OverDiscColor As Color = Color.Firebrick
        Public Property TrackIndicatorColor As Color = Color.Yellow
        Public Property TrackIndicatorFont As Font = New Font("Tahoma", 6.75!)
        Public Property TrackLinesColor As Color = Color.Yellow
        Public Property ValueTextFont As Font = New Font("Tahoma", 8.25!, FontStyle.Bold)
        Public Property ValueTextFontColor As Color = Color.Gold
        Public Property WarningTextFont As Font = New Font("Tahoma", 6.75!, FontStyle.Bold)
        Public Property WarningTextFontColor As Color = Color.Yellow

        Public Property SizeBarBorderStyle As BorderStyle
            Get
                Return m_BorderStyle
            End Get
            Set(ByVal value As BorderStyle)
                m_BorderStyle = value
                Invalidate()
            End Set
        End Property

        ''' <summary>
        ''' Redraws the bar after its values were changed.
        ''' </summary>
        Public Sub UpdateSizeBar()
            Invalidate()
        End Sub

        Private Function IsAudioScale() As Boolean
            Return DiscType = enmDiscType.CD OrElse DiscType = enmDiscType.CD74 OrElse DiscType = enmDiscType.CDR74
        End Function

        Private Function XOf(ByVal value As Single, ByVal area As Rectangle) As Integer
            ' The range is at least 1, so a MaxValue at or below MinValue cannot divide by zero.
            ' The fraction is held between 0 and 1, so any value lands inside the area. Example:
            ' MinValue 0, MaxValue 800, a 400-pixel area and a value of 700 give 0.875 * 400 = 350
            ' pixels from the left.
            Dim range As Single = Math.Max(1.0F, MaxValue - MinValue)
            Dim fraction As Double = Math.Max(0.0, Math.Min(1.0, (value - MinValue) / range))
            Return area.Left + CInt(fraction * area.Width)
        End Function

        Private Function FormatValue(ByVal value As Single) As String
            If IsAudioScale() Then
                ' Negative values show as 0:00. The minutes are the floored total rather than the
                ' minutes component, so 4523 seconds show as 75:23 instead of wrapping at the
                ' hour.
                Dim t As TimeSpan = TimeSpan.FromSeconds(Math.Max(0, value))
                Return String.Format("{0}:{1:00}", CInt(Math.Floor(t.TotalMinutes)), t.Seconds)
            End If
            ' Data values get one decimal, digit grouping and the unit: 1234.5 with "MB" gives
            ' "1,234.5 MB" in the current culture.
            Return value.ToString("#,##0.0") & " " & UnitText
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.Clear(Me.BackColor)
            Dim area As Rectangle = Me.ClientRectangle
            area.Inflate(-2, -2)
            ' The bottom 11 pixels stay free for the scale. A control too small to hold a bar
            ' stops here, after clearing.
            area.Height -= 11
            If area.Width <= 0 OrElse area.Height <= 0 Then Exit Sub

            Dim onDiscEnd As Integer = XOf(OnDiscValue, area)
            ' The fills follow the values: OnDiscColor up to what is on the disc, AddedToDiscColor
            ' for the added part up to capacity, and OverDiscColor for whatever runs past
            ' capacity. Example: capacity 700, 650 on disc and 100 added give the three parts
            ' 0-650, 650-700 and 700-750.
            Dim total As Single = OnDiscValue + BarValue
            Dim capacityX As Integer = XOf(OverDiscValue, area)
            Dim totalX As Integer = XOf(total, area)

            Using b As New SolidBrush(OnDiscColor)
                g.FillRectangle(b, area.Left, area.Top, onDiscEnd - area.Left, area.Height)
            End Using
            Using b As New SolidBrush(AddedToDiscColor)
                g.FillRectangle(b, onDiscEnd, area.Top, Math.Max(0, Math.Min(totalX, capacityX) - onDiscEnd), area.Height)
            End Using
            If totalX > capacityX Then
                Using b As New SolidBrush(OverDiscColor)
                    ' The overflow starts at whichever comes later, the capacity or the end of
                    ' what is on disc. A disc already past capacity therefore shows only its added
                    ' part in OverDiscColor.
                    g.FillRectangle(b, Math.Max(capacityX, onDiscEnd), area.Top, totalX - Math.Max(capacityX, onDiscEnd), area.Height)
                End Using
            End If

            ' Track ends are drawn where the running sum of the track lengths falls.
            If DurationArray IsNot Nothing Then
                ' Track ends start from what is already on the disc and add each length in
                ' seconds, so the lines only fall in the right place when the bar's unit is
                ' seconds.
                Dim sum As Single = OnDiscValue
                Using pen As New Pen(TrackLinesColor), b As New SolidBrush(TrackIndicatorColor)
                    For i As Integer = 0 To DurationArray.Length - 1
                        sum += CSng(DurationArray(i).TotalSeconds)
                        Dim x As Integer = XOf(sum, area)
                        g.DrawLine(pen, x, area.Top, x, area.Bottom)
                        ' The number is drawn 12 pixels left of its line, inside the track that
                        ' the line closes.
                        g.DrawString((i + 1).ToString(), TrackIndicatorFont, b, x - 12, area.Top)
                    Next
                End Using
            End If

            ' The end of the disc is marked with a line and its capacity.
            Using pen As New Pen(Color.White, 2)
                ' The capacity line runs 9 pixels past the bar into the scale.
                g.DrawLine(pen, capacityX, area.Top, capacityX, area.Bottom + 9)
            End Using

            ' The scale below the bar.
            Using b As New SolidBrush(Color.Silver), pen As New Pen(Color.Gray)
                ' A narrow bar, as in the dropbox, gets fewer marks so that their labels do not overlap.
                Dim steps As Integer = Math.Max(1, Math.Min(8, area.Width \ 70))
                ' There is one mark per 70 pixels, with between 1 and 8 steps. Since i runs up to
                ' steps, both ends get a mark: a 400-pixel bar gets 5 steps and 6 marks.
                For i As Integer = 0 To steps
                    Dim value As Single = MinValue + (MaxValue - MinValue) * i / steps
                    Dim x As Integer = XOf(value, area)
                    g.DrawLine(pen, x, area.Bottom, x, area.Bottom + 3)
                    ' Audio labels use minutes:seconds. Data labels are whole numbers without the
                    ' unit, to keep them short.
                    Dim label As String = If(IsAudioScale(), FormatValue(value), value.ToString("#,##0"))
                    Dim size As SizeF = g.MeasureString(label, TrackIndicatorFont)
                    ' Each label is centred under its mark but pushed back inside the bar at both
                    ' ends.
                    g.DrawString(label, TrackIndicatorFont, b, Math.Max(area.Left, Math.Min(area.Right - size.Width, x - size.Width / 2)), area.Bottom + 1)
                Next
            End Using

            ' The value text on the left shows the total, what is on disc plus what is added.
            Dim text As String = FormatValue(total)
            Using b As New SolidBrush(ValueTextFontColor)
                g.DrawString(text, ValueTextFont, b, area.Left + 4, area.Top + (area.Height - ValueTextFont.Height) / 2)
            End Using

            Dim warning As String = AdditionalWarningText
            ' The overflow test compares values, not pixels, so it still holds when both values
            ' lie beyond MaxValue and are clamped to the right edge. AdditionalWarningText shows
            ' on its own, or after WarningText and a dash.
            If UseWarning AndAlso total > OverDiscValue Then
                warning = If(String.IsNullOrEmpty(warning), WarningText, WarningText & " - " & warning)
            End If
            If Not String.IsNullOrEmpty(warning) Then
                Using b As New SolidBrush(WarningTextFontColor)
                    Dim size As SizeF = g.MeasureString(warning, WarningTextFont)
                    g.DrawString(warning, WarningTextFont, b, area.Right - size.Width - 4, area.Top + (area.Height - size.Height) / 2)
                End Using
            End If

            ' The border is drawn last so the fills and labels cannot cover it. Any other border
            ' style draws no border.
            If m_BorderStyle = BorderStyle.Fixed3D Then
                ControlPaint.DrawBorder3D(g, Me.ClientRectangle, Border3DStyle.Sunken)
            ElseIf m_BorderStyle = BorderStyle.FixedSingle Then
                ControlPaint.DrawBorder(g, Me.ClientRectangle, Color.Gray, ButtonBorderStyle.Solid)
            End If
        End Sub
    End Class

End Namespace
