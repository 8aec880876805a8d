Namespace Controls

    ''' <summary>A caption followed by a line, to head a group of options.</summary>
    Public Class Separator
        Inherits Label

        Public Sub New()
            AutoSize = False
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim textWidth As Integer = TextRenderer.MeasureText(e.Graphics, Text, Font).Width
            Dim y As Integer = Height \ 2
            e.Graphics.DrawLine(SystemPens.ControlDark, textWidth + 4, y, Width - 1, y)
        End Sub

    End Class

End Namespace
