Namespace Controls

    ''' <summary>
    ''' A NumericUpDown hosted in a tool strip.
    ''' </summary>
    Public Class NumericUpDownToolstrip
        Inherits ToolStripControlHost

        Public Sub New()
            MyBase.New(New NumericUpDown())
            DockArrowsFirst(NumericUpDown)
        End Sub

        ''' <summary>
        ''' Mono docks the number box of a NumericUpDown before the arrows, so it runs on under them and a
        ''' right-aligned number is hidden; the arrows take their place first.
        ''' </summary>
        Public Shared Sub DockArrowsFirst(ByVal box As NumericUpDown)
            box.Controls.OfType(Of Control)().First(Function(c) Not TypeOf c Is TextBox).SendToBack()
        End Sub

        Public ReadOnly Property NumericUpDown As NumericUpDown
            Get
                Return DirectCast(Me.Control, NumericUpDown)
            End Get
        End Property

        ''' <summary>Mono's tool strip lays a hosted control out at its preferred size even when AutoSize is off.</summary>
        Public Overrides Function GetPreferredSize(ByVal constrainingSize As Size) As Size
            If AutoSize Then Return MyBase.GetPreferredSize(constrainingSize)
            Return Size
        End Function
    End Class

End Namespace
